''' <summary>
''' Drives the form in edit-alerts mode against a data folder holding a unit and an Alerts.txt. The
''' tests check the listed subscriptions, the alert choices, the decrypted password and the IN USE
''' marker. They then cover adding a subscription, saving, and refusal when another editor's marker
''' is present. Each test builds its own folder and closes the form in Finally, so a failed
''' assertion still releases it. The save test instead relies on the save itself disposing the form.
''' </summary>
Public Class EditAlertsTests

    <Fact>
    Sub EditModeListsTheSubscriptionsAndOffersTheUnitsAlerts()
        Dim strFolder As String = NewDataFolder()
        WriteUnitAndAlerts(strFolder)
        Dim frm As frmMain = ShowForm()
        Try
            Assert.EndsWith("(edit alerts)", frm.Text)
            ' A listed subscription joins email, alert, from-days @time and to-days @time with
            ' four spaces, while Alerts.txt stores the same fields separated by " /".
            Assert.Equal({"boss@example.com    Unit1 ALERT Door open    Mon Tue @0830    Mon Tue @1700"}, frm.lstAlerts.Items.Cast(Of String))
            ' Each choice is the unit name followed by one of its alert texts.
            Assert.Equal({"Unit1 ALERT Door open", "Unit1 ALERT Belt stopped"}, frm.cmbAlerts.Items.Cast(Of String))
            Assert.Equal("secret", frm.txtPassword.Text)
            ' tmrInUse keeps this editor's marker present.
            Assert.True(WaitFor(Function() File.Exists(strCurrentDirectory & "IN USE- Tracker Alerts (edit alerts) by " & Environment.MachineName & " (" & Environment.UserName & ").txt")))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Sub AddAlertRefusesAnEmptyEmailAndAddsAFilledPanel()
        Dim strFolder As String = NewDataFolder()
        WriteUnitAndAlerts(strFolder)
        Dim frm As frmMain = ShowForm()
        Try
            frm.btnAddAlert.PerformClick()
            Assert.True(frm.pnlAddAlert.Visible)
            ' Index 1 picks the second alert, so the added line differs from the existing
            ' subscription.
            frm.cmbAlerts.SelectedIndex = 1
            frm.btnAdd.PerformClick()
            ' A refused add is reported through lblError and leaves the list at its single entry.
            Assert.True(WaitFor(Function() frm.lblError.Visible))
            Assert.Contains("No email address entered", frm.lblError.Text)
            Assert.Equal(1, frm.lstAlerts.Items.Count)

            frm.txtEmailAddress.Text = "night@example.com"
            ' Weekday index 0 gives Sun, 1 Mon, 5 Fri and 6 Sat, as the expected line shows; hour
            ' and minutes combine into @2230 and @0605.
            frm.lstFromWeekday.SetSelected(0, True) : frm.lstFromWeekday.SetSelected(5, True)
            frm.lstToWeekday.SetSelected(1, True) : frm.lstToWeekday.SetSelected(6, True)
            frm.cmbFromHour.Text = "22" : frm.cmbFromMinutes.Text = "30"
            frm.cmbToHour.Text = "06" : frm.cmbToMinutes.Text = "05"
            frm.btnAdd.PerformClick()
            ' A successful add hides the panel and appends the new line after the existing one.
            Assert.False(frm.pnlAddAlert.Visible)
            Assert.Equal("night@example.com    Unit1 ALERT Belt stopped    Sun Fri @2230    Mon Sat @0605", frm.lstAlerts.Items(1))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Sub SaveAlertsWritesTheFileTheMonitorReadsAndRemovesTheMarker()
        Dim strFolder As String = NewDataFolder()
        Dim strPassword As String = ""
        WriteUnitAndAlerts(strFolder)
        Dim frm As frmMain = ShowForm()
        ' The marker has to exist before saving, so the later check proves that the save removed
        ' it.
        Assert.True(WaitFor(Function() File.Exists(strCurrentDirectory & strIDENTIFIER)))
        frm.lstAlerts.Items.Add("night@example.com    Unit1 ALERT Belt stopped    Sun @2230    Mon @0605")
        frm.btnSaveAlerts.PerformClick()

        ' Splitting with StringSplitOptions.None keeps empty pieces: five header lines, a blank
        ' separator, one line per subscription, and the empty text after the last line break.
        Dim strLines() As String = File.ReadAllText(Path.Combine(strFolder, "Alerts.txt")).Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal({"127.0.0.1", "2525", "False", "ops@example.com"}, strLines.Take(4))
        ' The password line is checked by decrypting it, because a fresh IV makes its text differ
        ' on each save.
        Assert.True(DecryptString("test", strLines(4), strPassword))
        Assert.Equal("secret", strPassword)
        Assert.Equal({"", "boss@example.com /Unit1 ALERT Door open /Mon Tue @0830 /Mon Tue @1700",
                      "night@example.com /Unit1 ALERT Belt stopped /Sun @2230 /Mon @0605", ""}, strLines.Skip(5))
        Assert.False(File.Exists(strCurrentDirectory & strIDENTIFIER))
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Sub AnotherEditorsMarkerRefusesTheForm()
        Dim strFolder As String = NewDataFolder()
        WriteUnitAndAlerts(strFolder)
        ' A marker left by another machine and user makes the form refuse to edit, and the message
        ' names them as they appear in the marker's file name.
        File.WriteAllText(Path.Combine(strFolder, "IN USE- Tracker Alerts (edit alerts) by PC1 (ops).txt"), "")
        Dim frm As frmMain = ShowForm()
        Try
            Assert.False(frm.lstAlerts.Visible)
            Assert.True(WaitFor(Function() frm.lblError.Visible))
            Assert.Contains("ABORT: Alerts are already being edited " & vbNewLine & "by PC1 (ops)", frm.lblError.Text)
        Finally
            frm.Close()
        End Try
    End Sub

End Class
