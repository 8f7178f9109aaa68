''' <summary>
''' Runs the form with an SMTP server writing to a maildir and the Tracker Monitor window running,
''' then follows ALERT files end to end. The ALERT file already present is deleted unmailed. A new
''' one is mailed once, deleted, and sent only to subscribers whose day-and-time window covers now.
''' The day folder is named in yyyyMMdd form and the ALERT file starts with a yyyyMMddHHmmss
''' timestamp, matching DatePathByDate and the prefix that SortFiles reads.
''' </summary>
Public Class MonitorTests

    <Fact>
    Sub ANewAlertFileIsMailedOnceToTheOpenSubscribersOnly()
        Dim strFolder As String = NewDataFolder()
        Dim strMaildir As String = Path.Combine(strFolder, "maildir")
        Dim strPassword As String = ""
        Dim strDay As String = Path.Combine(strFolder, "Unit1", "[0000001]@Press", Now.ToString("yyyyMMdd"))
        ' Gives the invariant three-letter day name a number of days from today, such as Mon, for
        ' building subscription windows.
        Dim strDayName As Func(Of Integer, String) = Function(intDays) Now.AddDays(intDays).ToString("ddd", Globalization.CultureInfo.InvariantCulture)
        Dim SmtpServer As Process = Nothing
        Dim intPort As Integer = StartSmtpServer(strMaildir, SmtpServer)

        Directory.CreateDirectory(strDay)
        File.WriteAllText(Path.Combine(strFolder, "Unit1", "Fields.txt"), "Line1=ALERT Door open" & vbCrLf)
        File.WriteAllText(Path.Combine(strFolder, "Unit1", "CommonNames.txt"), "[0000001] --> Press 1" & vbCrLf)
        ' Snapshot.txt begins with the line's key, which CommonNames.txt maps to "Press 1" for the
        ' mail body.
        File.WriteAllText(Path.Combine(strFolder, "Unit1", "[0000001]@Press", "Snapshot.txt"), "[0000001]" & vbCrLf & "running" & vbCrLf)
        File.WriteAllText(Path.Combine(strDay, Now.AddMinutes(-5).ToString("yyyyMMddHHmmss") & " ALERT Door open.txt"), "")
        ' An empty password still encrypts to a non-empty line, so Alerts.txt keeps its fifth
        ' line.
        EncryptString("test", "", strPassword)
        ' The first window runs from today 00:00 to tomorrow 00:00, the second from tomorrow to the day after,
        ' the third from Saturday 23:59 across the week's end to today 23:59 (a whole week on a Saturday).
        File.WriteAllText(Path.Combine(strFolder, "Alerts.txt"), "127.0.0.1" & vbCrLf & intPort & vbCrLf & "False" & vbCrLf & "ops@example.com" & vbCrLf & strPassword & vbCrLf & vbCrLf &
                          "open@example.com /Unit1 ALERT Door open /" & strDayName(0) & " @0000 /" & strDayName(1) & " @0000" & vbCrLf &
                          "closed@example.com /Unit1 ALERT Door open /" & strDayName(1) & " @0000 /" & strDayName(2) & " @0000" & vbCrLf &
                          "wrap@example.com /Unit1 ALERT Door open /Sat @2359 /" & strDayName(0) & " @2359" & vbCrLf)

        ' Started before the form, so the monitor window is already running when the form loads.
        Dim TrackerMonitor As Process = StartTrackerMonitor(strFolder)
        Dim frm As frmMain = ShowForm()
        Try
            Assert.True(frm.txtResponses.Visible)
            ' The first pass deletes the ALERT file already present without mailing it.
            Assert.True(WaitFor(Function() Directory.GetFiles(strDay).Length = 0))
            Dim strAlertFile As String = Path.Combine(strDay, Now.ToString("yyyyMMddHHmmss") & " ALERT Door open.txt")
            File.WriteAllText(strAlertFile, "")
            Assert.True(WaitFor(Function() frm.txtResponses.Text.Contains("Message sent"), 30))
            Assert.False(File.Exists(strAlertFile))
            Dim strMails() As String = Directory.GetFiles(Path.Combine(strMaildir, "new"))
            Assert.Single(strMails)
            Dim strMail As String = File.ReadAllText(strMails(0))
            ' Both subscribers whose window covers now share one message; the wrap window covers
            ' now by running across the week's end.
            Assert.Contains("X-RcptTo: open@example.com, wrap@example.com" & vbLf, strMail)
            Assert.DoesNotContain("closed@example.com", strMail)
            Assert.Contains("Subject: Unit1 ALERT Door open", strMail)
            ' The body names the tracker line by its common name followed by " @ ".
            Assert.Contains("Press 1 @ ", strMail)
        Finally
            frm.Close()
            TrackerMonitor.Kill()
            SmtpServer.Kill()
        End Try
    End Sub

End Class
