' Runs the built program under Mono as a user does, and drives its windows with xdotool (under xvfb-run).
Public Class CipherTests
    ''' <summary>
    ''' The path climbs four directories from the test output directory to the program's Debug
    ''' build, and GetFullPath folds the ".." segments into an absolute path.
    ''' </summary>
    Private Shared ReadOnly Program As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../src/bin/Debug/net48/EasyCipher.exe"))

    Private Shared Function Xdo(ByVal args As String) As String
        ' Running xdotool under "timeout 60" bounds each call, so a "search --sync" that never
        ' finds its window ends after 60 seconds.
        Dim p As Process = Process.Start(New ProcessStartInfo("timeout", "60 xdotool " & args) With {.RedirectStandardOutput = True})
        Dim output As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' Only the first output line is returned; for a search, that is the first matching window
        ' id, which callers splice into the next command.
        Return output.Split(ChrW(10))(0)
    End Function

    ' Waits for the EasyCipher message box and presses OK.
    Private Shared Sub CloseMessageBox()
        Xdo("windowfocus --sync " & Xdo("search --sync --onlyvisible --name ^EasyCipher$") & " key Return")
    End Sub

    ' Starts the program on file, types password into the dialog and presses OK.
    Private Shared Function Start(ByVal file As String, ByVal title As String, ByVal password As String) As Process
        Dim p As Process = Process.Start("mono", """" & Program & """ """ & file & """")
        ' The dialog title is the title argument plus " - Enter Password", so the title chosen
        ' here decides which dialog the program must show.
        Dim dialog As String = Xdo("search --sync --onlyvisible --name """ & title & " - Enter Password""")
        Xdo("windowfocus --sync " & dialog & " type " & password)
        Xdo("key Return")
        Return p
    End Function

    ' Each byte plus the key, wrapping mod 256; the key is the sum of the password's codes mod 128, 0 becoming 128.
    Private Shared Function Shift(ByVal data() As Byte, ByVal password As String) As Byte()
        ' For "ab": 97+98=195, and 195 mod 128 gives key 67. For "@@": 64+64=128, and 128 mod 128
        ' gives 0, so the key becomes 128.
        Dim key As Integer = password.Sum(Function(c) AscW(c)) Mod 128
        If key = 0 Then key = 128
        ' The sum is an Integer, so it can exceed 255 before the Mod. For example, 189+67=256
        ' becomes 0, and 255+128=383 becomes 127.
        Return data.Select(Function(b) CByte((b + key) Mod 256)).ToArray()
    End Function

    Private Shared Function NewFile(ByVal name As String, ByVal data() As Byte) As String
        ' Each file gets a fresh temporary directory, so output files from different tests never
        ' collide.
        Dim file As String = Path.Combine(Directory.CreateTempSubdirectory().FullName, name)
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    <Fact>
    Public Sub NoFileAsksForOneAndEnds()
        ' No file argument is passed.
        Dim p As Process = Process.Start("mono", """" & Program & """")
        CloseMessageBox()
        Assert.True(p.WaitForExit(30000))
    End Sub

    <Fact>
    Public Sub EncryptWritesCipFile()
        Dim data() As Byte = {0, 1, 127, 189, 255}
        Dim file As String = NewFile("data.bin", data)
        ' A 10-byte .cip file already exists, so the equality check below shows it is replaced,
        ' not appended to or partly overwritten.
        IO.File.WriteAllBytes(file & ".cip", New Byte(9) {})
        Dim p As Process = Start(file, "encrypt", "ab")
        CloseMessageBox()
        Assert.True(p.WaitForExit(30000))
        Assert.Equal(Shift(data, "ab"), IO.File.ReadAllBytes(file & ".cip"))
    End Sub

    <Fact>
    Public Sub DecryptWritesFileBack()
        Dim data() As Byte = {0, 5, 127, 128, 255}
        ' "@@" exercises the key-0-becomes-128 case, with bytes 128 and 255 wrapping.
        Dim file As String = NewFile("data.bin.cip", Shift(data, "@@"))
        Dim p As Process = Start(file, "decrypt", "@@")
        CloseMessageBox()
        Assert.True(p.WaitForExit(30000))
        ' Dropping the ".cip" extension gives the data.bin path in the same directory.
        Assert.Equal(data, IO.File.ReadAllBytes(Path.ChangeExtension(file, Nothing)))
    End Sub

    <Fact>
    Public Sub EmptyPasswordWarnsAndKeepsDialog()
        Dim data() As Byte = {10, 20, 250}
        Dim file As String = NewFile("data.bin", data)
        Dim p As Process = Start(file, "encrypt", "")
        CloseMessageBox()
        ' Finding the same dialog again after the warning shows that it stayed open.
        Dim dialog As String = Xdo("search --sync --onlyvisible --name ""encrypt - Enter Password""")
        Assert.False(p.HasExited)
        Xdo("mousemove --window " & dialog & " 100 20 click 1 type xyz")
        Xdo("key Return")
        CloseMessageBox()
        Assert.True(p.WaitForExit(30000))
        ' For "xyz": 120+121+122=363, and 363 mod 128 gives key 107, so byte 250 becomes 101.
        Assert.Equal(Shift(data, "xyz"), IO.File.ReadAllBytes(file & ".cip"))
    End Sub
End Class
