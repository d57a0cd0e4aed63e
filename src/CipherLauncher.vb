''' <summary>
''' Reads the dropped file path from the first argument and stops without one. A name ending in .cip
''' selects decrypt, and Main derives the output path before showing Form1.
''' </summary>
Public Class CipherLauncher
    <STAThread()> Public Shared Sub Main(ByVal CmdArgs() As String)
        If UBound(CmdArgs) > -1 Then
            loadpath = CmdArgs(0)
        Else
            MsgBox("Please drop file.")
            End
        End If

        ' Case-insensitive. Decrypting strips the four-character extension and encrypting appends
        ' it, so the two modes restore each other's file names.
        If Right(loadpath, 4).ToLower = ".cip" Then
            cipher = True
            savepath = Left(loadpath, Len(loadpath) - 4)
        Else
            cipher = False
            savepath = loadpath & ".cip"
        End If

        Application.Run(New Form1)
    End Sub
End Class
