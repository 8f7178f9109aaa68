''' <summary>
''' Creates the main form the way the application framework does, through OnCreateMainForm. It then
''' checks that in an empty data folder the form shows the version title and the clock, but none of
''' the SMTP, monitor or edit views.
''' </summary>
Public Class StartTests

    <Fact>
    Sub ProgramCreatesTheFormWhichShowsHeaderAndClockInAnEmptyFolder()
        NewDataFolder()
        Dim App As New Tracker_Alerts.My.MyApplication()
        GetType(Tracker_Alerts.My.MyApplication).GetMethod("OnCreateMainForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(App, Nothing)
        Dim frm As frmMain = Tracker_Alerts.My.MyProject.Forms.frmMain
        frm.Show()
        Try
            Assert.True(WaitFor(Function() frm.lblDateTime.Text <> ""))
            ' The clock shows the date and the time on two lines joined by CRLF.
            Assert.Matches("^\d{4}/\d\d/\d\d\r\n\d\d:\d\d:\d\d$", frm.lblDateTime.Text)
            Assert.StartsWith("Tracker Alerts v", frm.Text)
            Assert.False(frm.pnlSMTP.Visible Or frm.txtResponses.Visible Or frm.lstAlerts.Visible)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
