' One program's Form1 in a child process (tests/Helper) with its own command line, temp folder
' (temp, TMPDIR) and home, so its settings start empty. PATH starts with the folder's bin.
Public Class Driven
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "driven-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Child As Process

    ' {folder} in the command line stands for Folder. With streams, the stream files are there at the start.
    Public Sub New(ByVal commandLine As String, Optional ByVal streams As Boolean = False)
        Directory.CreateDirectory(Path.Combine(Folder, "home"))
        If streams Then WriteStreams()
        Dim start As New ProcessStartInfo("mono", "Helper.exe " & commandLine.Replace("{folder}", Folder)) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True,
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        start.EnvironmentVariables("temp") = Folder
        start.EnvironmentVariables("TMPDIR") = Folder
        start.EnvironmentVariables("HOME") = Path.Combine(Folder, "home")
        start.EnvironmentVariables("PATH") = Path.Combine(Folder, "bin") & ":" & Environment.GetEnvironmentVariable("PATH")
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Child = Process.Start(start)
    End Sub

    ' The folder that the suite's main program writes for the media ID "m1", with its stream files.
    Public ReadOnly Property MediaFolder As String
        Get
            Return Path.Combine(Folder, "MEDIA-DOWNLOAD-LIST2", "m1")
        End Get
    End Property

    Private Sub WriteStreams()
        Directory.CreateDirectory(MediaFolder)
        For i = 1 To 3
            File.WriteAllText(Path.Combine(MediaFolder, i & ".txt"), "http://127.0.0.1/stream" & i)
        Next
    End Sub

    Public Sub Send(ByVal command As String)
        Child.StandardInput.WriteLine(command)
    End Sub

    Public Function [Get](ByVal path As String) As String
        Send("get " & path)
        Dim line = Child.StandardOutput.ReadLineAsync()
        Assert.True(line.Wait(20000), "no answer to get " & path)
        Return line.Result
    End Function

    ' expected is a Like pattern.
    Public Sub WaitFor(ByVal path As String, ByVal expected As String)
        Dim value As String = Nothing
        For i = 1 To 100
            value = [Get](path)
            If value Like expected Then Return
            Threading.Thread.Sleep(200)
        Next
        Assert.Equal(expected, value)
    End Sub

    ' Writes a program into bin/ or the install folder that records its command line in a file.
    Public Function Recorder(ByVal folderName As String, ByVal name As String) As String
        Dim record = Path.Combine(Folder, name & ".args")
        Directory.CreateDirectory(Path.Combine(Folder, folderName))
        Dim program = Path.Combine(Folder, folderName, name)
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo ""$*"" > '" & record & "'" & vbLf)
        Process.Start("chmod", "+x """ & program & """").WaitForExit()
        Return record
    End Function

    Public Shared Function WaitForFile(ByVal file As String) As String
        For i = 1 To 100
            If IO.File.Exists(file) AndAlso New FileInfo(file).Length > 0 Then Return file
            Threading.Thread.Sleep(200)
        Next
        Throw New FileNotFoundException(file)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Child.HasExited Then Child.Kill()
        Directory.Delete(Folder, True)
    End Sub
End Class
