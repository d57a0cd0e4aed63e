''' <summary>
''' Prompts for a password and shifts every byte of the file chosen in Main by an amount derived
''' from it. Paths and mode come from Module1, and the program ends after one run.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If cipher Then
            Me.Text = "[EasyCipher]decrypt - Enter Password"
        Else
            Me.Text = "[EasyCipher]encrypt - Enter Password"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim key As Long = 0
        Dim bt As Byte
        If TextBox1.Text = "" Then
            MsgBox("No Password. Input Password!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        For i = 1 To Len(TextBox1.Text)
            key = key + (Asc(Mid(TextBox1.Text, i, 1)))
        Next
        ' The shift is always 1 to 128. For example, password "AB" sums to 131, which gives a
        ' shift of 3.
        i = key Mod 128
        If i = 0 Then
            i = 128
        End If
        ' Negating the same shift lets decryption undo encryption when the same password is used.
        If cipher Then
            i = i * -1
        End If

        ' A record length of 1 makes each FileGet and FilePut move exactly one byte.
        FileOpen(1, loadpath, OpenMode.Random, OpenAccess.Read, OpenShare.Default, 1)
        Try
            IO.File.Delete(savepath)
            FileOpen(2, savepath, OpenMode.Random, OpenAccess.Write, OpenShare.Default, 1)
            While Not EOF(1)
                FileGet(1, bt)
                ' Wraps modulo 256. With a shift of 3, byte 254 becomes 1, and decrypting
                ' subtracts 3 from 1 to get -2, which wraps back to 254.
                key = bt + i
                If key > 255 Then
                    key = key - 256
                End If
                If key < 0 Then
                    key = key + 256
                End If
                bt = key
                FilePut(2, bt)
            End While
        Finally
            FileClose(1)
            FileClose(2)
        End Try

        MsgBox("Finished!")
        End
    End Sub

End Class
