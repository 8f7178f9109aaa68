''' <summary>
''' With no Alerts.txt the form opens its SMTP panel. The test first sends a test mail through a
''' local SMTP server and then saves the settings. Saving writes only the header: four plain lines
''' and the encrypted password.
''' </summary>
Public Class SmtpSetupTests

    <Fact>
    Sub TestSendsAMailThenSaveWritesTheHeader()
        Dim strFolder As String = NewDataFolder()
        Dim strMaildir As String = Path.Combine(strFolder, "maildir")
        Dim strPassword As String = ""
        Dim SmtpServer As Process = Nothing
        Dim intPort As Integer = StartSmtpServer(strMaildir, SmtpServer)
        Dim TrackerMonitor As Process = StartTrackerMonitor(strFolder)
        Dim frm As frmMain = ShowForm()
        Try
            Assert.True(frm.pnlSMTP.Visible)
            frm.btnTest.PerformClick()
            Assert.True(WaitFor(Function() frm.lblError.Visible))
            ' Without a test address the test is refused, and the refusal is reported in lblError.
            Assert.Contains("no test email address entered.", frm.lblError.Text)

            frm.txtServer.Text = "127.0.0.1" : frm.txtPort.Text = intPort.ToString : frm.cmbSSL.SelectedItem = "False"
            frm.txtUsername.Text = "ops@example.com" : frm.txtPassword.Text = "secret" : frm.txtTest.Text = "boss@example.com"
            frm.btnTest.PerformClick()
            ' A test with every field filled in enables the save button.
            Assert.True(frm.btnSaveSMTP.Enabled)
            Assert.True(WaitFor(Function() Directory.Exists(Path.Combine(strMaildir, "new")) AndAlso Directory.GetFiles(Path.Combine(strMaildir, "new")).Length = 1))
            Dim strMail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(strMaildir, "new"))(0))
            Assert.Contains("From: ops@example.com", strMail)
            Assert.Contains("To: boss@example.com", strMail)
            Assert.Contains("Subject: test subject", strMail)

            frm.btnSaveSMTP.PerformClick()
            Dim strLines() As String = File.ReadAllText(Path.Combine(strFolder, "Alerts.txt")).Split({vbCrLf}, StringSplitOptions.None)
            Assert.Equal({"127.0.0.1", intPort.ToString, "False", "ops@example.com"}, strLines.Take(4))
            Assert.True(DecryptString("test", strLines(4), strPassword))
            Assert.Equal("secret", strPassword)
            ' The split gives six pieces, the five header lines and the empty text after the last
            ' line break, so no subscription line is written.
            Assert.Equal(6, strLines.Length)
        Finally
            frm.Close()
            TrackerMonitor.Kill()
            SmtpServer.Kill()
        End Try
    End Sub

End Class
