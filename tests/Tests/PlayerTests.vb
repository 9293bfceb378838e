' What the player does, through its Form1 as the suite starts it: <mediaID>---TITLE---<title>---TITLE---<seconds>.
Public Class PlayerTests
    ''' <summary>
    ''' Percent-decoded, then with &amp;amp; read as &amp;, the title is A "clip": b&amp;c, as the
    ''' start test checks; the seconds field is 125.
    ''' </summary>
    Private Const Start = "m1---TITLE---A%20%22clip%22%3A%20b%26amp%3Bc---TITLE---125"

    Private Shared Function Playing() As Driven
        Dim player As New Driven(Start, streams:=True)
        ' stream1 means the player has read the stream files and started the first one.
        player.WaitFor("AxWindowsMediaPlayer1.URL", "http://127.0.0.1/stream1")
        Return player
    End Function

    <Fact>
    Public Sub StartShowsTheTitleAndWaitsForTheStreams()
        ' No streams here, so the files never appear and Timer2 keeps waiting with saving
        ' disabled.
        Using player As New Driven(Start)
            Assert.Equal("A ""clip"": b&c", player.Get("Text"))
            Assert.Equal("m1", player.Get("Label1.Text"))
            Assert.Equal("125", player.Get("Label2.Text"))
            Assert.Equal("True", player.Get("Timer2.Enabled"))
            Assert.Equal("False", player.Get("DownloadToComputerToolStripMenuItem.Enabled"))
        End Using
    End Sub

    <Fact>
    Public Sub PlayTakesTheFirstStreamAndEnablesSaving()
        Using player = Playing()
            Assert.Equal("False", player.Get("Timer2.Enabled"))
            Assert.Equal("Save video (MP4)", player.Get("DownloadToComputerToolStripMenuItem.Text"))
            Assert.Equal("True", player.Get("DownloadToComputerToolStripMenuItem.Enabled"))
            Assert.Equal("Save audio (MP3)", player.Get("SaveAudioToolStripMenuItem.Text"))
            Assert.Equal("True", player.Get("SaveAudioToolStripMenuItem.Enabled"))
            Assert.Equal("True", player.Get("ToolStripLabel1.Enabled"))
            Assert.Equal("True", player.Get("ToolStripLabel3.Enabled"))
            ' The player has taken 3.txt out of the media folder by the time stream1 plays.
            Assert.False(File.Exists(Path.Combine(player.MediaFolder, "3.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub QualityLabelsSwitchTheStreamAndKeepThePosition()
        Using player = Playing()
            ' Setting URL resets currentPosition to 0 in the control, so reading 42 after a switch
            ' shows the player put the position back.
            player.Send("set AxWindowsMediaPlayer1.Ctlcontrols.currentPosition 42")
            ' ToolStripLabel1 gives stream2, ToolStripLabel2 stream1 and ToolStripLabel3 stream3;
            ' the label of the stream now playing is disabled.
            player.Send("click ToolStripLabel1")
            Assert.Equal("http://127.0.0.1/stream2", player.Get("AxWindowsMediaPlayer1.URL"))
            Assert.Equal("42", player.Get("AxWindowsMediaPlayer1.Ctlcontrols.currentPosition"))
            Assert.Equal("False", player.Get("ToolStripLabel1.Enabled"))
            Assert.Equal("True", player.Get("ToolStripLabel2.Enabled"))
            player.Send("click ToolStripLabel3")
            Assert.Equal("http://127.0.0.1/stream3", player.Get("AxWindowsMediaPlayer1.URL"))
            Assert.Equal("True", player.Get("ToolStripLabel1.Enabled"))
            player.Send("click ToolStripLabel2")
            Assert.Equal("http://127.0.0.1/stream1", player.Get("AxWindowsMediaPlayer1.URL"))
            Assert.Equal("42", player.Get("AxWindowsMediaPlayer1.Ctlcontrols.currentPosition"))
            Assert.Equal("False", player.Get("ToolStripLabel2.Enabled"))
        End Using
    End Sub

    <Theory>
    <InlineData("DownloadToComputerToolStripMenuItem", "download_mp4.exe", "Save MP4 as...", ".mp4")>
    <InlineData("SaveAudioToolStripMenuItem", "download_mp3.exe", "Save MP3 as...", ".mp3")>
    Public Sub SaveStartsTheDownloaderFromTheInstallFolder(ByVal item As String, ByVal downloader As String, ByVal title As String, ByVal extension As String)
        Using player = Playing()
            ' The recorder takes the downloader's name in the install folder, so launching it
            ' records the fields instead of downloading.
            Dim record = player.Recorder(":/Dorneren", downloader)
            player.Send("click " & item)
            player.WaitFor("dialog.Text", title)
            ' Shown once the dialog has put its default name in; until then a name set would be lost.
            player.WaitFor("dialog.Visible", "True")
            Dim target = Path.Combine(player.Folder, "clip")
            ' The file name box is the dialog's active control; the name is set without an
            ' extension, and the recorded target ends with one.
            player.Send("set dialog.ActiveControl.Text " & target)
            player.Send("click dialog.AcceptButton")
            Dim fields = Split(File.ReadAllText(Driven.WaitForFile(record)).TrimEnd(), "@@@@")
            ' The title passed on has the quotes turned to ' and the colon to -, unlike the form's
            ' own title.
            Assert.Equal({"http://127.0.0.1/stream1", "m1", "A 'clip'- b&c", target & extension}, fields.Take(4))
            ' The stamp field varies, so only its digits are checked; length and seconds are both
            ' 125.
            Assert.Matches("^[0-9]+$", fields(4))
            Assert.Equal({"125", "125"}, fields.Skip(5))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheTrialAndStoresItsCount()
        Using player As New Driven(Start)
            ' Home starts empty, so the first About shows 99 views left and the second shows 0,
            ' the count having been stored between them.
            For Each viewsLeft In {"99", "0"}
                player.Send("click AboutToolStripMenuItem")
                player.WaitFor("dialog.Text", "Dorneren")
                ' msgbox_text is read by reflection from the message box form itself, as Member
                ' also searches non-public fields.
                Dim message = player.Get("dialog.msgbox_text")
                Assert.Contains("This is a trial version. (Views left: " & viewsLeft & ")", message)
                Assert.DoesNotContain("Registered", message)
                player.Send("click dialog.AcceptButton")
            Next
        End Using
    End Sub

    <Theory>
    <InlineData("ExitToolStripMenuItem")>
    <InlineData("Button1")>
    Public Sub ExitAndEscDeleteTheStreamFilesAndEnd(ByVal closer As String)
        ' Button1 is the Esc button; both closers must delete the stream folder and end the
        ' process within 20 seconds.
        Using player = Playing()
            player.Send("click " & closer)
            Assert.True(player.Child.WaitForExit(20000))
            Assert.False(Directory.Exists(player.MediaFolder))
        End Using
    End Sub
End Class
