''' <summary>
''' Checks how the form handles the shared strError. A message is shown in lblError, appended to the
''' log file and then cleared from strError. A log of 5000001 bytes is moved to LogFile2 before the
''' new message is written. A file-in-use message is dropped, and later messages still show.
''' </summary>
Public Class ErrorLogTests

    <Fact>
    Sub AMessageIsShownAndLogged()
        Dim strFolder As String = NewDataFolder()
        Dim frm As frmMain = ShowForm()
        Try
            ' Setting strError from outside is enough, since the form picks it up on its own; the
            ' assertions therefore wait.
            strError = "Missing SMTP server"
            Assert.True(WaitFor(Function() frm.lblError.Visible))
            Assert.Contains("Missing SMTP server", frm.lblError.Text)
            Assert.Contains("Missing SMTP server", File.ReadAllText(Path.Combine(strFolder, "LogFile- Alerts.txt")))
            Assert.Equal("", strError)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Sub AFullLogIsMovedToLogFile2()
        Dim strFolder As String = NewDataFolder()
        File.WriteAllText(Path.Combine(strFolder, "LogFile- Alerts.txt"), New String("x"c, 5000001))
        Dim frm As frmMain = ShowForm()
        Try
            strError = "after the rotation"
            Assert.True(WaitFor(Function() strError = ""))
            ' The moved log keeps its full length, and the new log holds only the new message, so
            ' it contains no x.
            Assert.Equal(5000001, New FileInfo(Path.Combine(strFolder, "LogFile2- Alerts.txt")).Length)
            Assert.DoesNotContain("x", File.ReadAllText(Path.Combine(strFolder, "LogFile- Alerts.txt")))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Sub AFileInUseMessageIsDroppedAndLaterMessagesStillShow()
        Dim strFolder As String = NewDataFolder()
        Dim frm As frmMain = ShowForm()
        Try
            strError = "The process cannot access the file 'Snapshot.txt' because it is being used by another process."
            ' strError empties even though nothing is shown; the next message must then appear
            ' without the dropped one.
            Assert.True(WaitFor(Function() strError = ""))
            strError = "Missing SMTP port number"
            Assert.True(WaitFor(Function() frm.lblError.Visible))
            Assert.DoesNotContain("Snapshot.txt", frm.lblError.Text)
            Assert.Contains("Missing SMTP port number", frm.lblError.Text)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
