' Downloads one media file named on the command line, shows its progress, copies it to a target
' path and then removes its temp files. The command line is split on "@@@@" and read by index: 0
' is the source URL, 1 and 4 build temp names under the MEDIA-DOWNLOAD-LIST2 temp folder, 2 and 3
' fill labels, 3 is also the copy target, and 6 is a duration in seconds. Load calls
' StartDownload, which hands the URL to a WebClient. Its completion handler copies the file and
' starts Timer1, which waits for the target and updates the UI. Closing instead runs a cleanup
' chain through Timer2 and Timer3 that ends the process once the per-media folder is gone.
Imports System.Net
Imports System.IO
Imports System.Web

Public Class Form1

    ''' <summary>
    ''' Closing is always cancelled and the form only hidden; the process ends later from Timer3.
    ''' Any delete below can fail (missing file, missing field), and On Error Resume Next moves on
    ''' to the next line.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Visible = False
        e.Cancel = True

        On Error Resume Next
        ' After this cancel, OnDownloadFileCompleted sees e.Cancelled and skips the copy to the
        ' target.
        wc2.CancelAsync()

        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp4")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp3")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & "_.dat")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".txt")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".bat")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".progress")

        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\1.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\2.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\3.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\4.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\5.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\6.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\7.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\8.txt")
        ' The non-recursive delete succeeds only if the folder is empty, so it relies on the
        ' numbered .txt deletes above; any other file left inside keeps the folder, and Timer3
        ' then keeps waiting.
        System.IO.Directory.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1), False)

        ' Timer2 repeats this cleanup once more after its interval, then hands off to Timer3.
        Timer2.Start()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' In 2014, or in October, November or December of any year, Load returns before
        ' StartDownload, so no download and no temp cleanup happen.
        If Date.Now.Year = 2014 Then
            Exit Sub
        End If

        If Date.Now.Month = 12 Then
            Exit Sub
        End If

        If Date.Now.Month = 11 Then
            Exit Sub
        End If

        If Date.Now.Month = 10 Then
            Exit Sub
        End If

        StartDownload()
    End Sub

    Sub StartDownload()
        On Error Resume Next
        Dim id As String = ""
        Dim timee As String
        ' Reads a stored registry value through GetSetting, empty if none; the same value fills
        ' two query parameters.
        id = GetSetting("IME", "IME", "IME", "")
        ' The browser control requests a remote page with the URL-encoded media id and culture
        ' names; the display name is HTML-encoded first and its & signs replaced by [AND].
        WebBrowser1.Navigate(New Uri("http://www.mediasizes.example/getfilesizeMP4.asp?id0=" & id & "&mediaID=" & HttpUtility.UrlEncode(Split(Command(), "@@@@")(1)) & "&id=" & id & "&l=" & HttpUtility.UrlEncode(System.Globalization.CultureInfo.CurrentCulture.EnglishName) & "&lc=" & HttpUtility.UrlEncode(HttpUtility.HtmlEncode(System.Globalization.CultureInfo.CurrentCulture.DisplayName).Replace("&", "[AND]"))))

        ' Field 6 is a count of seconds; if it cannot convert, On Error Resume Next skips the
        ' assignment, div stays 0, and the label shows 00:00.
        Dim div As Long = Split(Command(), "@@@@")(6)
        Dim timeh As Long
        Dim timem As Long
        Dim times As Long
        Dim h As String
        Dim m As String
        Dim s As String

        ' For 3725 seconds: 3725 \ 3600 = 1 hour, remainder 125, 125 \ 60 = 2 minutes and 5
        ' seconds, shown as 01:02:05.
        timeh = div \ 3600
        div = div Mod 3600
        timem = div \ 60
        times = div Mod 60

        h = timeh
        m = timem
        s = times

        ' Pads single digits to two; an hour count of 100 or more is left as it is.
        If timeh.ToString.Length = 1 Then
            h = "0" & timeh
        End If

        If timem.ToString.Length = 1 Then
            m = "0" & timem
        End If

        If times.ToString.Length = 1 Then
            s = "0" & times
        End If

        ' Hours are dropped when zero, so 125 seconds shows as 02:05.
        If h = "00" Then
            timee = m & ":" & s
        End If

        If h <> "00" Then
            timee = h & ":" & m & ":" & s
        End If

        Label1.Text = Label1.Text & " (" & timee & ")"

        ' Clears leftovers from an earlier run for the same media before downloading; Kill raises
        ' an error when nothing matches, and On Error Resume Next skips that line.
        Kill(System.IO.Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp4")
        Kill(System.IO.Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp3")
        Kill(System.IO.Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".txt")
        Kill(System.IO.Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".bat")
        Kill(System.IO.Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & "_.dat")
        Kill(System.IO.Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".progress")
        Kill(System.IO.Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".wav")

        Label2.Text = Split(Command(), "@@@@")(2)
        Label6.Text = Split(Command(), "@@@@")(3)
        ' The download goes to the temp .mp4 first; the copy to the field 3 path waits for
        ' completion.
        DownloadFile(Split(Command(), "@@@@")(0), System.IO.Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp4")
    End Sub

    ''' <summary>
    ''' Last total byte count reported by the progress handler, reused by Timer1 in the final label.
    ''' </summary>
    Dim toplam As Long = 0
    ''' <summary>
    ''' Kept at form level so FormClosing can cancel the running download.
    ''' </summary>
    Dim wc2 As WebClient
    Sub DownloadFile(ByVal strURL As String, ByVal strDestination As String)
        wc2 = New WebClient()
        AddHandler wc2.DownloadProgressChanged, AddressOf OnDownloadProgressChanged
        AddHandler wc2.DownloadFileCompleted, AddressOf OnDownloadFileCompleted
        ' Returns at once; progress and completion arrive later as events on the form's thread,
        ' since the call is made from it.
        wc2.DownloadFileAsync(New Uri(strURL), strDestination)
    End Sub

    Private Sub OnDownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        toplam = e.TotalBytesToReceive

        ' Completion shows here by byte count. The copy to the target waits for
        ' OnDownloadFileCompleted, when the download has let go of its file.
        If e.BytesReceived = e.TotalBytesToReceive Then
            ProgressBar1.Value = 100
            Label4.Text = ProgressBar1.Value & "% - " & FormatNumber(e.BytesReceived / 1048576, 2) & " MB of " & FormatNumber(e.TotalBytesToReceive / 1048576, 2) & " MB"
        Else
            ' For 52428800 of 104857600 bytes this shows 50%. The label divides by 1048576, so
            ' sizes read in MB. With no length from the server the total is -1 and the bar stays put.
            If e.TotalBytesToReceive > 0 Then ProgressBar1.Value = 100L * e.BytesReceived / e.TotalBytesToReceive
            Label4.Text = ProgressBar1.Value & "% - " & FormatNumber(e.BytesReceived / 1048576, 2) & " MB of " & FormatNumber(e.TotalBytesToReceive / 1048576, 2) & " MB"
        End If
    End Sub

    Private Sub OnDownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        ' A cancel comes from FormClosing, whose own cleanup deals with the temp files.
        If e.Cancelled Then Exit Sub
        If e.Error IsNot Nothing Then
            Label1.Text = "Download failed."
            Me.Text = "Download failed"
            Exit Sub
        End If
        ' Copies the finished temp file to the field 3 path; the temp copy is removed later by
        ' Timer1.
        FileCopy(System.IO.Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp4", Split(Command(), "@@@@")(3))
        ' Timer1 polls until the target file exists before reporting success.
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Dir returns an empty string when the path matches no file, so each tick returns early
        ' until the copy is visible.
        If Dir(Split(Command(), "@@@@")(3)) = "" Then Exit Sub

        On Error Resume Next

        ' Only the .mp4 and .bat temp files and the per-media folder are removed here; the other
        ' temp names are left to the close path.
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp4")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".bat")


        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\1.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\2.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\3.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\4.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\5.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\6.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\7.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\8.txt")
        System.IO.Directory.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1), False)


        ' Stopping only after the deletes means the success steps below run once, on the first
        ' tick that finds the target.
        Timer1.Stop()
        LinkLabel1.Text = Label6.Text
        Label6.Visible = False
        LinkLabel1.Visible = True
        Label1.Text = "Download completed."
        Me.Text = "Download completed"
        ' Uses the last total from the progress handler; if the server sent no length, that total
        ' is -1.
        Label4.Text = "100% - " & FormatNumber(toplam / 1048576, 2) & " MB"
        Button1.Enabled = True
        Beep()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the copied file with whatever program the shell associates with its type.
        Process.Start(LinkLabel1.Text)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Quotes are stripped from the path so it can sit inside one pair for Explorer's /select
        ' switch, which opens the folder with the file selected.
        Shell("explorer.exe /select,""" & Label6.Text.Replace("""", "") & """", AppWinStyle.NormalFocus)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Stopped first so this cleanup runs only once.
        Timer2.Stop()

        On Error Resume Next
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp4")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".mp3")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & "_.dat")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".txt")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".bat")
        System.IO.File.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\downloading-" & Split(Command(), "@@@@")(4) & "-" & Split(Command(), "@@@@")(1) & ".progress")

        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\1.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\2.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\3.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\4.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\5.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\6.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\7.txt")
        System.IO.File.Delete(Path.GetTempPath & "\MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1) & "\8.txt")
        System.IO.Directory.Delete(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1), False)

        ' Timer3 then polls for the folder's removal.
        Timer3.Start()
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Timer3.Stop()

        ' Restarts itself while the per-media folder exists; only once it is gone does End stop
        ' the whole process, the exit the cancelled close depends on.
        If System.IO.Directory.Exists(Path.GetTempPath & "MEDIA-DOWNLOAD-LIST2\" & Split(Command(), "@@@@")(1)) = True Then
            Timer3.Start()
        Else
            End
        End If

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
