' Runs one program's Form1 with this process's command line, and lets a test drive it through
' stdin: "get PATH", "set PATH VALUE" and "click PATH", where PATH starts at Form1, or at the
' dialog that is open now ("dialog."). Only "get" answers, with one line.
Module Helper
    Private form As Form

    Sub Main()
        If InStr(Command(), "@@@@") > 0 Then
            ' download_mp4: tests begin behind the expiry check, with the part of Form1_Load after it,
            ' so the form is not shown. That part runs in the message loop, as Load does, so the
            ' download's events come back to that thread; the handle lets it be invoked there.
            Dim downloader As New MP4.Form1
            Dim handle = downloader.Handle
            downloader.BeginInvoke(New MethodInvoker(AddressOf downloader.StartDownload))
            form = downloader
        Else
            form = New player.Form1
            form.Show()
        End If
        Dim reader As New Threading.Thread(AddressOf ReadCommands) With {.IsBackground = True}
        reader.Start()
        Application.Run()
    End Sub

    Private Sub ReadCommands()
        Do
            Dim line = Console.ReadLine()
            If line Is Nothing Then Environment.Exit(0)
            form.BeginInvoke(New Action(Of String)(AddressOf RunCommand), line)
        Loop
    End Sub

    Private Sub RunCommand(ByVal line As String)
        Dim words = line.Split(New Char() {" "c}, 3)
        Dim names = words(1).Split("."c)
        Dim target As Object = If(names(0) = "dialog", Application.OpenForms(Application.OpenForms.Count - 1), form)
        For i = If(names(0) = "dialog", 1, 0) To names.Length - 2
            target = Member(target, names(i)).GetValue(target)
        Next
        Dim last = Member(target, names(names.Length - 1))
        Select Case words(0)
            Case "get"
                Console.WriteLine(Replace(CStr(last.GetValue(target)), vbCrLf, " "))
            Case "set"
                last.SetValue(target, Convert.ChangeType(words(2), last.GetValue(target).GetType()))
            Case "click"
                ' OnClick, as PerformClick skips the buttons of a form that is not shown.
                Dim control = last.GetValue(target)
                control.GetType().GetMethod("OnClick", all, Nothing, {GetType(EventArgs)}, Nothing).Invoke(control, {EventArgs.Empty})
        End Select
    End Sub

    Private Const all = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ' A property or field of any access, so Form1's controls and a dialog's own text are found.
    Private Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim type = target.GetType()
        Do
            Dim found As Object = If(CObj(type.GetProperty(name, all)), type.GetField(name, all))
            If found IsNot Nothing Then Return found
            type = type.BaseType
        Loop
    End Function
End Module
