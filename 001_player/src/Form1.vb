''' <summary>
''' A player window that takes a media id, an encoded title and a size value from the command line
''' and reports them to a web page. It then waits for URL files to appear in a per-media temp folder
''' and loads the first one into the embedded player. Up to three stream URLs can then be switched
''' between while keeping the playback position. Saving as MP4 or MP3 starts an external downloader,
''' with the fields joined by "@@@@", and Timer1 watches for its output file to copy to the chosen
''' path. Closing the form removes the temp files and ends the application.
''' </summary>
Public Class Form1
''' <summary>
''' Each DownloadFile call replaces this with a new WebClient, and the handlers are attached to that
''' new instance.
''' </summary>
Private wc2 As System.Net.WebClient
''' <summary>
''' Timestamp key shared by the shell command and Timer1's file names, so it must be set before
''' dialoggoster1/2 run. Parts are joined without padding, so 9:05:07 starts it with "957".
''' </summary>
Private now1 As String = ""
    Private Sub AxWindowsMediaPlayer1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub
    ''' <summary>
    ''' Asks for an MP4 target path, stores it in Label3, then launches the downloader without
    ''' waiting for it.
    ''' </summary>
    Private Sub dialoggoster1()
        Label3.Text = ""
        Dim xm As String
        Dim objSaveCommonDialog As New SaveFileDialog


        xm = "MP4"
        With objSaveCommonDialog
            ' Stays active for the rest of the method, so errors in the dialog or in Shell are
            ' skipped silently.
            On Error Resume Next
            .FileName = ""
            .DefaultExt = "." & xm
            ' Prefills the name with the window title, which Form1_Load decoded from the command
            ' line.
            .FileName = Me.Text
            .OverwritePrompt = True
            .ValidateNames = False
            .Filter = ("MP4 file|*.mp4")
            .FilterIndex = 1
            .OverwritePrompt = True
            .Title = "Save " & UCase(xm) & " as..."
            .DefaultExt = "." & UCase(xm)
            ' The dialog adds no extension here; the check below appends ".mp4" instead.
            .AddExtension = False
        End With

        Dim DR As Long
        With objSaveCommonDialog
            DR = .ShowDialog
            ' On cancel Label3 stays empty and no downloader is started.
            If DR = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Label3.Text = .FileName
        End With
        ' Compares the last four characters, lower-cased. "Clip" becomes "Clip.mp4", while "a.MP4"
        ' is kept as is.
        If Mid(LCase(Label3.Text), Len(Label3.Text) - 3, 4) <> ".mp4" Then
            Label3.Text = Label3.Text & ".mp4"
        End If


        ' The executable is found on the temp path's drive. The argument fields are the TextBox2
        ' URL, Label1, the title, the target path, now1 and Label2 twice. In the title, \ / : * ?
        ' < > | become "-", the double quote becomes an apostrophe and @ is dropped so no extra
        ' separator appears, so "A/B: C@D" becomes "A-B- CD".
        Shell(System.IO.Path.GetTempPath().Split(":")(0) & ":\Dorneren\download_mp4.exe " & TextBox2.Text & "@@@@" & Label1.Text & "@@@@" & Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Me.Text, "\", "-"), "/", "-"), ":", "-"), "*", "-"), "?", "-"), Chr(34), "'"), "<", "-"), ">", "-"), "|", "-"), "@", "") & "@@@@" & Label3.Text & "@@@@" & now1 & "@@@@" & Label2.Text & "@@@@" & Label2.Text, vbNormalNoFocus, False)
    End Sub
    ''' <summary>
    ''' Same flow as dialoggoster1, but for MP3 and the download_mp3 helper.
    ''' </summary>
    Private Sub dialoggoster2()
        Label3.Text = ""
        Dim xm As String
        Dim objSaveCommonDialog As New SaveFileDialog


        xm = "MP3"
        With objSaveCommonDialog
            On Error Resume Next
            .FileName = ""
            .DefaultExt = "." & xm
            .FileName = Me.Text
            .OverwritePrompt = True
            .ValidateNames = False
            .Filter = ("MP3 file|*.mp3")
            .FilterIndex = 1
            .OverwritePrompt = True
            .Title = "Save " & UCase(xm) & " as..."
            .DefaultExt = "." & UCase(xm)
            ' Here the dialog may add ".MP3" itself, and the check below then leaves the name
            ' unchanged.
            .AddExtension = True
        End With

        Dim DR As Long
        With objSaveCommonDialog
            DR = .ShowDialog
            If DR = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Label3.Text = .FileName
        End With
        If Mid(LCase(Label3.Text), Len(Label3.Text) - 3, 4) <> ".mp3" Then
            Label3.Text = Label3.Text & ".mp3"
        End If


        Shell(System.IO.Path.GetTempPath().Split(":")(0) & ":\Dorneren\download_mp3.exe " & TextBox2.Text & "@@@@" & Label1.Text & "@@@@" & Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Me.Text, "\", "-"), "/", "-"), ":", "-"), "*", "-"), "?", "-"), Chr(34), "'"), "<", "-"), ">", "-"), "|", "-"), "@", "") & "@@@@" & Label3.Text & "@@@@" & now1 & "@@@@" & Label2.Text & "@@@@" & Label2.Text, vbNormalNoFocus, False)
    End Sub
    ''' <summary>
    ''' Returns at once; progress and completion arrive later through the two handlers.
    ''' </summary>
    Public Sub DownloadFile(ByVal strURL As String, _
                      ByVal strDestination As String)

        ' Instantiate a WebClient control to manage the download.
        wc2 = New System.Net.WebClient

        ' Add the handler for the ProgressChanged event. 
        AddHandler wc2. _
               DownloadProgressChanged, _
               AddressOf OnDownloadProgressChanged

        ' Add the handler for the DownloadFileCompleted event.
        AddHandler wc2.DownloadFileCompleted, AddressOf OnFileDownloadCompleted

        ' Begin an asynchronous file download.
        wc2.DownloadFileAsync(New Uri(strURL), strDestination)

    End Sub ' DownloadFile

    ''' <summary>
    ''' TotalBytesToReceive is -1 when the server sends no length, so the equality cannot hold in
    ''' that case.
    ''' </summary>
    Private Sub OnDownloadProgressChanged( _
         ByVal sender As Object, _
         ByVal e As System.Net.DownloadProgressChangedEventArgs)

        ' When download completes, the value of BytesReceived should
        ' match the value of TotalBytesToReceive.
        If e.BytesReceived = e.TotalBytesToReceive Then

        Else

        End If
    End Sub ' OnDownloadProgressChanged

    ''' <summary>
    ''' Raised once the asynchronous download ends, whether it succeeded, failed or was cancelled.
    ''' </summary>
    Private Sub OnFileDownloadCompleted( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    End Sub ' OnFileDownloadCompleted
    
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Missing files raise errors that are ignored, so every Kill and the RmDir are still
        ' attempted.
        On Error Resume Next
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\1.txt")
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\2.txt")
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\3.txt")
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\4.txt")
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\5.txt")
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\6.txt")
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\7.txt")
        Kill(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\8.txt")
        ' RmDir succeeds only if the folder is empty by now. End then terminates the whole
        ' application, not just this form.
        RmDir(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text)
        End
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        Dim idd2 As String = ""

        ' Returns an empty string if the setting was never saved; showabout creates it.
        idd2 = GetSetting("IME", "IME", "IME")

        On Error Resume Next
        ' The command line is split on "---TITLE---" into at least three parts.
        ' "abc---TITLE---My%20Song---TITLE---4096" gives Label1 "abc", title "My Song" and Label2
        ' "4096". With fewer parts, the index error is skipped and the label keeps its text.
        Label1.Text = (Split(Microsoft.VisualBasic.Command(), "---TITLE---")(0))
        Label2.Text = (Split(Microsoft.VisualBasic.Command(), "---TITLE---")(2))
        ' For lc, the culture display name is HTML-encoded, its "&" characters become "[AND]", and
        ' the result is URL-encoded.
        WebBrowser1.Navigate(New System.Uri("http://www.mediastream.example/getfilesizeMediaStream.asp?id0=" & Label2.Text & "&mediaID=" & System.Web.HttpUtility.UrlEncode(Label1.Text) & "&id=" & idd2 & "&l=" & System.Web.HttpUtility.UrlEncode(System.Globalization.CultureInfo.CurrentCulture.EnglishName) & "&lc=" & System.Web.HttpUtility.UrlEncode(System.Web.HttpUtility.HtmlEncode(System.Globalization.CultureInfo.CurrentCulture.DisplayName).Replace("&", "[AND]"))))

        ' Polling starts before the title is set. Timer2 only needs Label1, which is already
        ' filled.
        Timer2.Start()
        ' The title is URL-decoded first, then HTML-decoded: "Tom%26amp%3BJerry" becomes
        ' "Tom&amp;Jerry" and then "Tom&Jerry".
        Me.Text = System.Web.HttpUtility.HtmlDecode(System.Web.HttpUtility.UrlDecode(Split(Microsoft.VisualBasic.Command(), "---TITLE---")(1)))
        AxWindowsMediaPlayer1.uiMode = "full"
        AxWindowsMediaPlayer1.stretchToFit = True
        ' Together with the +2 width in Resize, the -1 offset pushes the player's edges just
        ' outside the client area.
        AxWindowsMediaPlayer1.Left = -1
        AxWindowsMediaPlayer1.Top = 0

    End Sub

    Private Sub Form1_QueryAccessibilityHelp(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryAccessibilityHelpEventArgs) Handles Me.QueryAccessibilityHelp

    End Sub

    ''' <summary>
    ''' With an 800x600 client area and a 25-pixel toolstrip, the player is 802x577 and the strip's
    ''' top is 577.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        AxWindowsMediaPlayer1.Width = ClientRectangle.Width + 2
        AxWindowsMediaPlayer1.Height = ClientRectangle.Height - ToolStrip1.Height + 2

        ToolStrip1.Width = ClientRectangle.Width + 1
        ToolStrip1.Left = 0
        ToolStrip1.Top = ClientRectangle.Height - ToolStrip1.Height + 2
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next

        ' Dir returns "" while 1.txt does not exist yet.
        If Not Dir(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\1.txt") = "" Then

            ' Disabling first makes the loading below run only once, even if it is slow.
            Timer2.Enabled = False
            Dim str As String = Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\1.txt"
            Using sReader As New System.IO.StreamReader(str)
                Dim strText As String = sReader.ReadToEnd
                TextBox1.Text = strText
                ' TextBox2 keeps the primary URL for ToolStripLabel2 and for the downloader
                ' argument; TextBox1 holds whichever URL is playing.
                TextBox2.Text = strText
            End Using


            str = Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\2.txt"
            Using sReader As New System.IO.StreamReader(str)
                Dim strText As String = sReader.ReadToEnd
                TextBox3.Text = strText
                ToolStripLabel1.Enabled = True
            End Using


            str = Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\3.txt"
            Using sReader As New System.IO.StreamReader(str)
                Dim strText As String = sReader.ReadToEnd
                TextBox4.Text = strText
                ToolStripLabel3.Enabled = True
            End Using
            ' Only 3.txt is deleted here. If 1.txt and 2.txt remain, the RmDir below fails
            ' silently and FormClosing removes them.
            Kill(str)

            RmDir(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text)

            ' Line breaks are stripped so the file text works as a player URL.
            TextBox1.Text = Replace(TextBox1.Text, vbLf, "")
            TextBox1.Text = Replace(TextBox1.Text, vbCr, "")
            AxWindowsMediaPlayer1.URL = TextBox1.Text
            ' Saving becomes possible only after the URLs have arrived.
            DownloadToComputerToolStripMenuItem.Enabled = True
            DownloadToComputerToolStripMenuItem.Text = "Save video (MP4)"
            SaveAudioToolStripMenuItem.Text = "Save audio (MP3)"
            SaveAudioToolStripMenuItem.Enabled = True

        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub DownloadToComputerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadToComputerToolStripMenuItem.Click
        ' Must run before dialoggoster1, because its command line and Timer1 both use now1.
        now1 = System.DateTime.Now.Hour & System.DateTime.Now.Minute & System.DateTime.Now.Second & System.DateTime.Now.Day & System.DateTime.Now.Month & System.DateTime.Now.Year
        dialoggoster1()
    End Sub

    ''' <summary>
    ''' Polls for the downloader's finished file and copies it to the chosen path. Until then, it
    ''' reads a byte count from the "_.dat" file.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        If Dir(System.IO.Path.GetTempPath() & "MEDIA-DOWNLOAD-LIST2\downloading-" & now1 & "-" & Label1.Text & ".txt") = "" Then
        Else
            Timer1.Stop()
            ' The source extension comes from Label3's last four characters, lower-cased, so
            ' "Song.MP3" reads the ".mp3" file.
            FileCopy(System.IO.Path.GetTempPath() & "\MEDIA-DOWNLOAD-LIST2\downloading-" & now1 & "-" & Label1.Text & LCase(Microsoft.VisualBasic.Right(Label3.Text, 4)), Label3.Text)
            Exit Sub
        End If
        Dim str As String = System.IO.Path.GetTempPath() & "MEDIA-DOWNLOAD-LIST2\downloading-" & now1 & "-" & Label1.Text & "_.dat"
        Using sReader As New System.IO.StreamReader(str)
            Dim strText As String = sReader.ReadToEnd
            ' Percentage of Label2's total: 2048 of 4096 gives 50. A non-numeric or zero total
            ' raises an error that is skipped.
            Dim percent = CLng(100.0# * strText / Label2.Text)
        End Using

    End Sub

    Private Sub SaveAudioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAudioToolStripMenuItem.Click
        now1 = System.DateTime.Now.Hour & System.DateTime.Now.Minute & System.DateTime.Now.Second & System.DateTime.Now.Day & System.DateTime.Now.Month & System.DateTime.Now.Year
        dialoggoster2()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        showabout()
    End Sub

    ''' <summary>
    ''' Shows the version box. A missing setting is stored as "100" but treated as "1" for this
    ''' call.
    ''' </summary>
    Private Sub showabout()

        Dim aaa As String
        Dim sonuc3 As String
        Dim sonuc As String = ""
        Dim sonuc2 As String = ""
        On Error Resume Next
        aaa = GetSetting("IME", "IME", "IME")
        If aaa = "" Then
            SaveSetting("IME", "IME", "IME", "100")
            aaa = "1"
        End If
        sonuc = Environ$("computername")
        sonuc2 = Environment.UserName
        ' "-1" selects the registered message with the user name. Any other value selects the
        ' trial message, showing 100 minus the value; "40" shows 60.
        If aaa = "-1" Then
            sonuc3 = "no"
        End If
        If Not aaa = "-1" Then
            sonuc3 = "yes"
        End If

        If sonuc3 = "yes" Then
            MsgBox("Dorneren" & vbCrLf & "Version 1.0" & vbCrLf & vbCrLf & "This is a trial version." & vbCrLf & "(Views left: " & (100 - aaa) & ")" & vbCrLf & vbCrLf & "For updates, visit" & vbCrLf & "www.mediastream.example", MsgBoxStyle.Information, "Dorneren")
        End If
        If sonuc3 = "no" Then
            MsgBox("Dorneren" & vbCrLf & "Version 1.0" & vbCrLf & vbCrLf & "Registered to:" & vbCrLf & sonuc2 & vbCrLf & vbCrLf & "For updates, visit" & vbCrLf & "www.mediastream.example", MsgBoxStyle.Information, "Dorneren")
        End If
    End Sub

    ''' <summary>
    ''' Switches to the 2.txt stream and restores the playback position read before the URL change.
    ''' </summary>
    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click
        TextBox1.Text = TextBox3.Text
        TextBox1.Text = Replace(TextBox1.Text, vbLf, "")
        TextBox1.Text = Replace(TextBox1.Text, vbCr, "")
        Dim cs As String = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
        AxWindowsMediaPlayer1.URL = TextBox1.Text
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = cs

        ToolStripLabel2.Enabled = True
        ToolStripLabel1.Enabled = False
        ' The third stream button is enabled only if 3.txt had text.
        If TextBox4.Text.Length > 0 Then ToolStripLabel3.Enabled = True
    End Sub

    ''' <summary>
    ''' Same as ToolStripLabel1_Click, but for the 3.txt stream.
    ''' </summary>
    Private Sub ToolStripLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel3.Click
        TextBox1.Text = TextBox4.Text
        TextBox1.Text = Replace(TextBox1.Text, vbLf, "")
        TextBox1.Text = Replace(TextBox1.Text, vbCr, "")
        Dim cs As String = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
        AxWindowsMediaPlayer1.URL = TextBox1.Text
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = cs
        ToolStripLabel2.Enabled = True
        ToolStripLabel3.Enabled = False
        If TextBox3.Text.Length > 0 Then ToolStripLabel1.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns to the primary stream from 1.txt and enables each alternate that has a URL.
    ''' </summary>
    Private Sub ToolStripLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel2.Click
        TextBox1.Text = TextBox2.Text
        TextBox1.Text = Replace(TextBox1.Text, vbLf, "")
        TextBox1.Text = Replace(TextBox1.Text, vbCr, "")
        Dim cs As String = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
        AxWindowsMediaPlayer1.URL = TextBox1.Text
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = cs
        ToolStripLabel2.Enabled = False
        If TextBox4.Text.Length > 0 Then ToolStripLabel3.Enabled = True
        If TextBox3.Text.Length > 0 Then ToolStripLabel1.Enabled = True


    End Sub


    Private Sub AxWindowsMediaPlayer1_Enter_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxWindowsMediaPlayer1.Enter

    End Sub
End Class
