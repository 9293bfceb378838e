' What download_mp4 does, through its Form1 in tests/Helper, which starts the download behind the
' expiry check, with the fields the player passes: URL, mediaID, title, target, stamp, length, seconds.
Public Class DownloaderTests
    ''' <summary>
    ''' Bytes repeat every 251, so a block written at the wrong offset would not match; 1,500,000
    ''' bytes is 1,500,000 / 1,048,576 = 1.43 MB on the form.
    ''' </summary>
    Private Shared ReadOnly Media As Byte() = Enumerable.Range(0, 1500000).Select(Function(i) CByte(i Mod 251)).ToArray()
    Private Shared ReadOnly Sized As String = "200 OK" & vbCrLf & "Content-Length: " & Media.Length
    Private Shared ReadOnly Served As String = Serve(Sized)
    Private Shared ReadOnly Held As String = Serve(Sized, held:=True)
    ''' <summary>
    ''' Without Content-Length, an HTTP/1.0 body ends only when the connection closes, so the size
    ''' stays unknown while it is held.
    ''' </summary>
    Private Shared ReadOnly HeldWithoutLength As String = Serve("200 OK", held:=True)
    Private Shared ReadOnly Missing As String = Serve("404 Not Found")

    ' Answers every request on 127.0.0.1 with the status and headers given, then Media; held, it
    ' sends half of it and then waits.
    Private Shared Function Serve(ByVal status As String, Optional ByVal held As Boolean = False) As String
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim answer = Sub()
                         Do
                             ' A client that drops the connection raises IOException, which is
                             ' caught so the loop goes on accepting.
                             Try
                                 Using client = listener.AcceptTcpClient(), stream = client.GetStream(), reader As New StreamReader(stream)
                                     ' Skips the request headers; in Visual Basic Nothing compares
                                     ' equal to an empty string, so a closed connection also ends
                                     ' the loop.
                                     Do While reader.ReadLine() <> ""
                                     Loop
                                     Dim header = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & vbCrLf)
                                     stream.Write(header, 0, header.Length)
                                     stream.Write(Media, 0, If(held, Media.Length \ 2, Media.Length))
                                     ' Sleeping inside Using keeps the connection open, so the
                                     ' download neither finishes nor fails on its own.
                                     If held Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
                                 End Using
                             Catch ex As IOException
                             End Try
                         Loop
                     End Sub
        ' Background, so the endless accept loop does not keep the test process alive.
        Dim thread As New Threading.Thread(answer) With {.IsBackground = True}
        thread.Start()
        Return "http://127.0.0.1:" & CType(listener.LocalEndpoint, Net.IPEndPoint).Port & "/clip.mp4"
    End Function

    Private Shared Function Downloading(ByVal url As String, Optional ByVal seconds As Integer = 125) As Driven
        ' Fields as Helper splits them on @@@@: 1200 is the stamp, the first 125 the length, and
        ' seconds the value shown as the duration; streams gives the media folder that completion
        ' and cancel must delete.
        Return New Driven(url & "@@@@m1@@@@My clip@@@@{folder}/saved clip.mp4@@@@1200@@@@125@@@@" & seconds, streams:=True)
    End Function

    <Theory>
    <InlineData(125, "(02:05)")>
    <InlineData(3725, "(01:02:05)")>
    Public Sub DownloadShowsTitleLengthAndProgressAndWritesTheTarget(ByVal seconds As Integer, ByVal length As String)
        ' 125 s is 2 min 5 s, so (02:05); 3725 s is 1 h 2 min 5 s, so (01:02:05).
        Using downloader = Downloading(Served, seconds)
            Assert.Equal("Downloading media (MP4)... " & length, downloader.Get("Label1.Text"))
            Assert.Equal("My clip", downloader.Get("Label2.Text"))
            Assert.Equal(Media, File.ReadAllBytes(Driven.WaitForFile(downloader.Folder & "/saved clip.mp4")))
            Assert.Equal("100", downloader.Get("ProgressBar1.Value"))
            Assert.StartsWith("100% - 1.43 MB", downloader.Get("Label4.Text"))
        End Using
    End Sub

    ' With no length from the server the total is unknown (-1) while the download runs.
    <Fact>
    Public Sub DownloadWithoutLengthShowsTheSizeSoFar()
        Using downloader = Downloading(HeldWithoutLength)
            ' Half of Media is 750,000 bytes, 0.715 MB, shown as 0.72, and with the total unknown
            ' the percent stays 0; the * matches whatever follows.
            downloader.WaitFor("Label4.Text", "0% - 0.72 MB*")
        End Using
    End Sub

    <Fact>
    Public Sub CompletionDeletesTheTempFilesAndLinksTheTarget()
        Using downloader = Downloading(Served)
            downloader.WaitFor("Label1.Text", "Download completed.")
            Assert.Equal("Download completed", downloader.Get("Text"))
            Assert.Equal(downloader.Folder & "/saved clip.mp4", downloader.Get("LinkLabel1.Text"))
            Assert.Equal("True", downloader.Get("Button1.Enabled"))
            ' Empty means both the temp download and the m1 stream folder are gone.
            Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(downloader.Folder, "MEDIA-DOWNLOAD-LIST2")))
        End Using
    End Sub

    <Fact>
    Public Sub FailedDownloadIsReported()
        Using downloader = Downloading(Missing)
            downloader.WaitFor("Text", "Download failed")
            Assert.Equal("Download failed.", downloader.Get("Label1.Text"))
            Assert.False(File.Exists(downloader.Folder & "/saved clip.mp4"))
        End Using
    End Sub

    <Fact>
    Public Sub OpenFolderAsksExplorerToSelectTheTarget()
        Using downloader = Downloading(Served)
            ' bin comes first on PATH, so the form's explorer.exe call reaches the recorder, which
            ' writes its arguments.
            Dim record = downloader.Recorder("bin", "explorer.exe")
            downloader.WaitFor("Button1.Enabled", "True")
            downloader.Send("click Button1")
            Assert.Equal("/select," & downloader.Folder & "/saved clip.mp4", File.ReadAllText(Driven.WaitForFile(record)).TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub CancelDeletesTheTempFilesAndEndsOnceTheMediaFolderIsGone()
        Using downloader = Downloading(Held)
            ' The held server sends half and then waits, so this temp file, named from the stamp
            ' 1200 and the ID m1, is mid-download when cancel is clicked.
            Dim download = Driven.WaitForFile(downloader.Folder & "/MEDIA-DOWNLOAD-LIST2/downloading-1200-m1.mp4")
            downloader.Send("click Button2")
            Assert.True(downloader.Child.WaitForExit(20000))
            Assert.False(File.Exists(download))
            Assert.False(Directory.Exists(downloader.MediaFolder))
            Assert.False(File.Exists(downloader.Folder & "/saved clip.mp4"))
        End Using
    End Sub
End Class
