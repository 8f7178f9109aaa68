' Runs in one of three modes chosen when the form loads. The first is an SMTP setup panel that
' test-sends a message and writes the mail settings to Alerts.txt. The second is a monitor that
' gathers ALERT files from tracker line folders every five seconds and emails them to matching
' subscribers. The third is an editor for the subscription list kept in Alerts.txt. Alerts.txt
' holds server, port, SSL text, username and an encrypted password on its first five non-blank
' lines, then one subscription per line joined by " /"; tmrMonitor_Tick and EditAlerts parse it,
' and btnSaveAlerts_Click writes it back from lstAlerts. Handlers report problems only by putting
' text in the shared strError, which tmrError_Tick shows, logs and clears, closing the form after
' any "ABORT:" message.
Imports System.IO

Public Class frmMain
    ''' <summary>
    ''' Prefix for the messages the Catch blocks put in strError.
    ''' </summary>
    Private Const MODULENAME As String = "frmMain"

    Private Structure structAlert
        Dim strAlert As String
        Dim strEmail As String
        Dim strFrom As String
        Dim strTo As String
        Dim intFrom() As Integer
        Dim intTo() As Integer
    End Structure

    ''' <summary>
    ''' Initialized from the mail settings in btnTest_Click and each time the monitor rereads
    ''' Alerts.txt; SendSMTP and Response are used after that.
    ''' </summary>
    Public SMTP As New clsSMTP
    ''' <summary>
    ''' One message object reused for every send; From, Subject and Body are overwritten and To is
    ''' cleared before each use, so recipients do not carry over between alerts.
    ''' </summary>
    Public MessageSMTP As New System.Net.Mail.MailMessage
    ''' <summary>
    ''' Last write time of Alerts.txt already parsed by the monitor. It starts at the default Date,
    ''' so the first pass always reads the file and later passes reread it only when it is newer.
    ''' </summary>
    Private dteAlertFile As Date
    ''' <summary>
    ''' Starts with one empty slot; the first subscription line fills slot 0 and each later one
    ''' appends, so with no subscription lines slot 0 stays empty.
    ''' </summary>
    Private structAlerts(0) As structAlert

    ''' <summary>
    ''' Holds the whole log file while tmrError_Tick copies it to LogFile2 during rotation.
    ''' </summary>
    Private strErrorLogfile As String = ""

    ''' <summary>
    ''' Picks the mode from three facts: whether Alerts.txt exists, whether a Tracker Monitor in-use
    ''' marker belongs to this machine and user, and which program windows are open. If Tracker
    ''' Monitor is open and Tracker Alerts is not, the form shows the SMTP panel when Alerts.txt is
    ''' missing and the monitor when it exists. Any other case with Alerts.txt gives the editor, and
    ''' with neither no panel is shown.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim str As String = ""
        Dim i As Integer
        Dim blnEditAlerts As Boolean = False
        Dim blnTrackerMonitorRunning As Boolean = False, blnTrackerAlertsRunning As Boolean = False
        Dim blnAlertsFileExists As Boolean = False

        Me.Text = Me.Text & " v" & Application.ProductVersion

        lblError.Dock = DockStyle.Fill
        lblError.Text = ""
        lblDateTime.Text = ""

        'form layout
        With pnlBearPawAndCompanyName
            ' Centres the bottom panel horizontally and rests it on the bottom edge of the client
            ' area; the SMTP panel is placed relative to it.
            .Left = (Me.ClientSize.Width - .Width) / 2
            .Top = Me.ClientSize.Height - .Height
        End With 'pnlBearPawAndCompanyName

        'Is Alerts file there?
        blnAlertsFileExists = File.Exists(strCurrentDirectory & "Alerts.txt")

        'IN USE identifier check
        If GetFilesWithSearch("frmMain.frmMain_Load", strCurrentDirectory, "IN USE- Tracker Monitor*", str) Then
            ' str stays empty when no marker matches, so window titles are checked only when such
            ' a marker exists.
            If str <> "" Then
                ' Removing each ".txt" followed by a tab strips the extensions from the
                ' tab-separated list, so the EndsWith test sees "MACHINE (user)" at the very end
                ' of the last name.
                str = str.Replace(".txt" & vbTab, "")
                If str.EndsWith(Environment.MachineName & " (" & Environment.UserName & ")") Then
                    blnEditAlerts = True
                    ' GetProcessWindowTitles overwrites str with the open window titles; comparing
                    ' in upper case finds each title whatever its case.
                    If GetProcessWindowTitles("frmMain.frmMain_Load", str) Then
                        If str.ToUpper.Contains("TRACKER MONITOR V") Then
                            blnTrackerMonitorRunning = True
                        End If
                        If str.ToUpper.Contains("TRACKER ALERTS V") Then
                            blnTrackerAlertsRunning = True
                        End If
                    End If
                End If
            End If
        End If

        ' SMTP setup: Tracker Monitor is up but no mail settings exist yet.
        If blnTrackerMonitorRunning And Not blnTrackerAlertsRunning And Not blnAlertsFileExists Then
            Me.Width = 700 : Me.Height = 400
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            ' Defaults the SSL choice to the first entry so CBool(cmbSSL.Text) in btnTest_Click
            ' has text to convert.
            If cmbSSL.Text = "" Then
                cmbSSL.SelectedIndex = 0
            End If
            With pnlSMTP
                ' Centres the SMTP panel vertically in the gap between pnlAlerts and the bottom
                ' panel.
                .Top = pnlAlerts.Bottom + (pnlBearPawAndCompanyName.Top - pnlAlerts.Bottom - .Height) / 2
                .Left = (Me.ClientSize.Width - pnlSMTP.Width) / 2
                .Visible = True
            End With 'pnlSMTP
        ElseIf blnTrackerMonitorRunning And Not blnTrackerAlertsRunning And blnAlertsFileExists Then
            Me.Width = 500 : Me.Height = 300
            txtResponses.Visible = True
            ' An interval of 1 makes the first monitor pass run almost at once; tmrMonitor_Tick
            ' sets 5000 for the passes after it.
            tmrMonitor.Interval = 1 : tmrMonitor.Enabled = True
        ElseIf blnAlertsFileExists Then
            ' Names this instance's in-use marker with the "edit alerts" tag plus machine and
            ' user, the same text the search below looks for in other markers.
            strIDENTIFIER = "IN USE- " & My.Application.Info.Title & " (edit alerts) by " & Environment.MachineName & " (" & Environment.UserName & ").txt"
            Me.Text = Me.Text & "  (edit alerts)"
            GetFilesWithSearch("frmMain.frmMain_Load", strCurrentDirectory, "IN USE-*", str)
            If str.Contains("edit alerts") Then
                ' InStr is 1-based, so subtracting 1 from the position of "by " gives its 0-based
                ' start for Substring. The length stops at the character before ".txt", which
                ' leaves text such as "by MACHINE (user)".
                i = InStr(str, "edit alerts")
                i = InStr(i, str, "by ") - 1
                ' The ABORT: prefix makes tmrError_Tick keep this message up for ten seconds and
                ' then close the form.
                strError = "ABORT: Alerts are already being edited " & vbNewLine & str.Substring(i, InStr(i, str, ".txt") - i - 1)
            Else
                EditAlerts()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes the in-use marker when the form closes, so a later start does not find this instance
    ''' still listed.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        InUseFileDelete("frmMain.frmMain_FormClosing")
    End Sub

    ''' <summary>
    ''' Polls the shared strError. A tick that finds a message puts it above older ones in lblError,
    ''' appends it to the log and clears strError. The next tick with no message hides the label, or
    ''' closes the form if the label holds an ABORT message. The interval grows to 5 s (10 s for
    ''' ABORT) so a message stays readable, and drops to 100 ms once the label is cleared.
    ''' </summary>
    Private Sub tmrError_Tick(sender As Object, e As EventArgs) Handles tmrError.Tick
        Dim lngFileLength As Long
        Try
            If strError <> "" Then
                ' Messages about a file used by another process are neither shown nor logged; they
                ' are cleared so that later messages still show.
                If strError.Contains("because it is being used by another process.") Then strError = "" : Exit Try
                With lblError
                    .Text = Now() & vbNewLine & strError & vbNewLine & .Text
                    ' Caps the label at 2000 characters; new text is placed in front, so the
                    ' oldest messages are the ones cut.
                    If .Text.Length > 2000 Then .Text = .Text.Substring(0, 2000)
                    lblError.BringToFront()
                    lblError.Visible = True
                End With 'lblError
                ' Log rotation: past 5,000,000 bytes the log is copied to LogFile2 and deleted, so
                ' the append below starts a new file. When no log exists, any old LogFile2 is
                ' removed too.
                If Not File.Exists(Directory.GetCurrentDirectory & "\LogFile- Alerts.txt") Then
                    File.Delete(Directory.GetCurrentDirectory & "\LogFile2- Alerts.txt")
                Else
                    GetFileLength("frmMain.tmrError_Tick", Directory.GetCurrentDirectory & "\LogFile- Alerts.txt", lngFileLength)
                    If lngFileLength > 5000000 Then
                        ReadFile("frmMain.tmrError_Tick", Directory.GetCurrentDirectory & "\LogFile- Alerts.txt", strErrorLogfile)
                        File.WriteAllText(Directory.GetCurrentDirectory & "\LogFile2- Alerts.txt", strErrorLogfile)
                        File.Delete(Directory.GetCurrentDirectory & "\LogFile- Alerts.txt")
                    End If
                End If
                File.AppendAllText(strCurrentDirectory & "\LogFile- Alerts.txt", Now() & vbNewLine & strError & vbNewLine)
                strError = ""
                tmrError.Interval = 5000
                ' The 10 s interval keeps an ABORT message visible longer before the next quiet
                ' tick closes the form.
                If lblError.Text.Contains("ABORT:") Then
                    tmrError.Interval = 10000
                    Exit Sub
                End If
            ElseIf lblError.Visible Then
                ' Reached only on a tick with no new message, so errors queued meanwhile are shown
                ' before an abort closes the form.
                If lblError.Text.Contains("ABORT:") Then
                    InUseFileDelete("frmMain.tmrError_Tick")
                    Me.Dispose()
                    Me.Close()
                End If
                With lblError
                    .Text = ""
                    lblError.Visible = False
                End With 'lblError
                tmrError.Interval = 100
            End If
        Catch ex As Exception
            ' Errors in this handler go into strError itself, so the next tick reports them.
            strError = MODULENAME & ".tmrError_Tick: " & ex.Message & vbNewLine & strError
        End Try
    End Sub

    Private Sub tmrClock_Tick(sender As Object, e As EventArgs) Handles tmrClock.Tick
        Dim str As String = ""
        Try
            str = Format(Now(), "yyyy/MM/dd HH:mm:ss")
            ' Turning the space into a line break shows the date and the time on two lines.
            lblDateTime.Text = str.Replace(" ", vbNewLine)
        Catch ex As Exception
            strError = MODULENAME & ".tmrClock_Tick: " & ex.Message & vbNewLine & strError
        End Try
    End Sub

    Private Sub tmrInUse_Tick(sender As Object, e As EventArgs) Handles tmrInUse.Tick
        InUseFileCreate("frmMain.tmrInUse_Tick")
    End Sub

    ''' <summary>
    ''' Enter moves through the SMTP fields in the order server, port, SSL, username, password, test
    ''' address; setting Handled keeps the key from going further.
    ''' </summary>
    Private Sub txtServer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtServer.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtPort.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPort_TextChanged(sender As Object, e As EventArgs) Handles txtPort.TextChanged
        ' Strips every non-digit so CInt(txtPort.Text) sees only digits; assigning Text raises
        ' this event again, but the second pass finds nothing to remove.
        Dim rgx As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^\d]")
        txtPort.Text = rgx.Replace(txtPort.Text, "")
    End Sub

    Private Sub txtPort_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPort.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cmbSSL.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub cmbSSL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbSSL.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtUsername.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtUsername_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUsername.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtPassword.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPassword_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPassword.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtTest.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sends a test message with the entered settings. btnSaveSMTP stays disabled unless this send
    ''' succeeds, so settings can be saved only after one good send. Failed conversions from CInt or
    ''' CBool end in the Catch, and Finally hides the sending label on every exit, Exit Sub
    ''' included.
    ''' </summary>
    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        Try
            If txtTest.Text = "" Then
                strError = "no test email address entered."
                Exit Sub
            End If
            btnSaveSMTP.Enabled = False
            lblSendingMessage.Visible = True
            If Not SMTP.Initialize("frmMain.btnTest_Click", txtServer.Text, CInt(txtPort.Text), CBool(cmbSSL.Text), txtUsername.Text, txtPassword.Text) Then
                strError = SMTP.Response()
                Exit Sub
            Else
                ' The SMTP username is used as the sender address, so an username that is not an
                ' address makes MailAddress throw into the Catch.
                MessageSMTP.From = New System.Net.Mail.MailAddress(txtUsername.Text)
                MessageSMTP.To.Clear()
                MessageSMTP.To.Add(txtTest.Text)
                MessageSMTP.Subject = "test subject"
                MessageSMTP.Body = "this is a test alert"
                If SMTP.SendSMTP("frmMain.btnTest_Click", MessageSMTP) Then
                    btnSaveSMTP.Enabled = True
                Else
                    strError = SMTP.Response()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            strError = ex.Message
        Finally
            lblSendingMessage.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Writes the five settings lines of Alerts.txt (server, port, SSL text, username, encrypted
    ''' password) with no subscription lines, then closes. Nothing is written if EncryptString
    ''' reports failure. Once the file exists, the next start chooses the monitor or the editor.
    ''' </summary>
    Private Sub btnSaveSMTP_Click(sender As Object, e As EventArgs) Handles btnSaveSMTP.Click
        Dim str As String = ""
        Try
            If EncryptString("frmMain.btnSaveSMTP_Click", txtPassword.Text, str) Then
                If txtServer.Text <> "" And txtPort.Text <> "" Then
                    File.WriteAllText(strCurrentDirectory & "Alerts.txt", txtServer.Text & vbNewLine & txtPort.Text & vbNewLine & cmbSSL.Text & vbNewLine & txtUsername.Text & vbNewLine & str & vbNewLine)
                    Me.Close()
                Else
                    If txtServer.Text = "" Then
                        strError = "Missing SMTP server"
                    End If
                    ' When both fields are empty the port message is the one kept, because it is
                    ' assigned last.
                    If txtPort.Text = "" Then
                        strError = "Missing SMTP port number"
                    End If
                End If
            End If
        Catch ex As Exception
            strError = MODULENAME & ".btnSaveSMTP_Click: " & vbNewLine & ex.Message & vbNewLine & strError
        End Try
    End Sub

    ''' <summary>
    ''' One monitor pass. It refreshes tracker unit, line and common-name data and reparses
    ''' Alerts.txt if the file changed. It then collects and deletes the ALERT files in each tracker
    ''' line's today and yesterday folders. Each collected alert is then mailed, in the order
    ''' SortFiles returns, to every subscriber whose alert prefix matches the subject and whose time
    ''' window holds the current time.
    ''' </summary>
    Private Sub tmrMonitor_Tick(sender As Object, e As EventArgs) Handles tmrMonitor.Tick
        ' Static, so it is True only on the first pass after start; that pass clears leftover
        ' ALERT files instead of mailing them.
        Static blnInitialEvent As Boolean = True

        Dim strAllSubdirectories() As String
        Dim strAllAlertFilenames() As String
        Dim intI As Integer
        Dim strDisplay As String, strDisplayTimestamp As String
        Dim strText As String
        Dim strAllText As String
        Dim strTrackerUnit As String, strTrackerLine As String, strTrackerLineCommon As String
        Dim strAlertFilenames As String
        Dim msgText() As String
        Dim strLine As String
        Dim strF As String, strT As String
        Dim strDayDirectory As String
        Dim dteFile As Date
        Dim structAlertItem As structAlert
        Dim blnAlertTriggerTime As Boolean
        Dim blnAlertSent As Boolean
        Dim intTimeNOWddhhmm As Integer

        strText = "" : strTrackerLineCommon = ""
        strDayDirectory = "" : strAlertFilenames = ""
        strAllText = "" : strDisplayTimestamp = ""
        strDisplay = ""

        Try

            ' Stopped for the whole pass so another tick cannot begin while this one is still
            ' working; Finally turns it back on with a 5 s interval even after an exception.
            tmrMonitor.Enabled = False

            'read tracker data
            GetAllTrackerUnits("frmMain.tmrMonitor_Tick", strCurrentDirectory)
            ' strAllCommonNames, searched below for each line's full common name, is handled as a
            ' tab-separated list.
            GetAllTrackerLines("frmMain.tmrMonitor_Tick", strCurrentDirectory, strAllUnits)
            GetAllTrackerCommonNames("frmMain.tmrMonitor_Tick", strCurrentDirectory, strAllUnits)

            'read Alerts file only if changes made
            If File.Exists(strCurrentDirectory & "Alerts.txt") Then
                dteFile = File.GetLastWriteTime(strCurrentDirectory & "Alerts.txt")
                ' Comparing with greater-than means an unchanged file is not reparsed and an
                ' edited one is reparsed once.
                If dteFile > dteAlertFile Then
                    dteAlertFile = dteFile
                    ' Drops all earlier subscriptions so a reparse does not keep lines that were
                    ' removed from the file.
                    ReDim structAlerts(0)
                    ReadFile("frmMain.tmrMonitor_Tick", strCurrentDirectory & "Alerts.txt", strText)
                    ' Removing LF and splitting on CR handles CRLF and bare CR endings. Blank
                    ' lines, such as the one after the password, are skipped and not counted, so
                    ' intI 0 to 4 are the mail settings and 5 onward are subscriptions.
                    strText = strText.Replace(vbLf, "")
                    msgText = strText.Split(vbCr)
                    For Each strLine In msgText
                        If strLine <> "" And strLine <> " " Then
                            Select Case intI
                                Case 0
                                    txtServer.Text = strLine
                                Case 1
                                    txtPort.Text = strLine
                                Case 2
                                    cmbSSL.Text = strLine
                                Case 3
                                    txtUsername.Text = strLine
                                Case 4
                                    ' "(none)" is what btnSaveAlerts_Click stores for an empty
                                    ' password, so it is turned back into an empty password here.
                                    DecryptString("frmMain.tmrMonitor_Tick", strLine, txtPassword.Text)
                                    If txtPassword.Text = "(none)" Then txtPassword.Text = ""
                                Case Else
                                    ' The subscription at intI 5 reuses the empty slot 0; each
                                    ' later one grows the array by one.
                                    If intI <> 5 Then ReDim Preserve structAlerts(UBound(structAlerts) + 1)
                                    With structAlerts(UBound(structAlerts))
                                        ReDim .intFrom(0)
                                        ReDim .intTo(0)
                                        ' Splits at each " /" in turn, cutting off the part taken
                                        ' and its separator before finding the next. "addr /UNIT
                                        ' ALERT X /Mon Wed @0830 /Tue Thu @1700" gives email
                                        ' "addr", alert "UNIT ALERT X", from "Mon Wed @0830" and
                                        ' to "Tue Thu @1700".
                                        .strEmail = strLine.Substring(0, InStr(strLine, " /") - 1)
                                        strLine = strLine.Replace(.strEmail & " /", "")
                                        .strAlert = strLine.Substring(0, InStr(strLine, " /") - 1)
                                        strLine = strLine.Replace(.strAlert & " /", "")
                                        .strFrom = strLine.Substring(0, InStr(strLine, " /") - 1)
                                        .strTo = strLine.Replace(.strFrom & " /", "")
                                        ' Day order follows the weekday list's items, not the
                                        ' order in the text. Slot 0 is written first, and later
                                        ' days append once it is nonzero. Each value is the day
                                        ' number times 10000 plus the last four characters read as
                                        ' HHMM: "Mon Wed @0830" gives 20830 and 40830.
                                        For Each strF In lstFromWeekday.Items
                                            If .strFrom.Contains(strF) Then
                                                If .intFrom(0) <> 0 Then ReDim Preserve .intFrom(UBound(.intFrom) + 1)
                                                Select Case strF
                                                    Case "Sun"
                                                        .intFrom(UBound(.intFrom)) = 1
                                                    Case "Mon"
                                                        .intFrom(UBound(.intFrom)) = 2
                                                    Case "Tue"
                                                        .intFrom(UBound(.intFrom)) = 3
                                                    Case "Wed"
                                                        .intFrom(UBound(.intFrom)) = 4
                                                    Case "Thu"
                                                        .intFrom(UBound(.intFrom)) = 5
                                                    Case "Fri"
                                                        .intFrom(UBound(.intFrom)) = 6
                                                    Case "Sat"
                                                        .intFrom(UBound(.intFrom)) = 7
                                                End Select
                                                .intFrom(UBound(.intFrom)) = (.intFrom(UBound(.intFrom)) * 10000) + CInt(.strFrom.Substring(.strFrom.Length - 4, 4))
                                            End If
                                        Next 'strF
                                        ' TO days are also matched against lstFromWeekday's items
                                        ' and encoded the same way, so "Tue Thu @1700" gives 31700
                                        ' and 51700, paired with intFrom by index.
                                        For Each strT In lstFromWeekday.Items
                                            If .strTo.Contains(strT) Then
                                                If .intTo(0) <> 0 Then ReDim Preserve .intTo(UBound(.intTo) + 1)
                                                Select Case strT
                                                    Case "Sun" : .intTo(UBound(.intTo)) = 1
                                                    Case "Mon" : .intTo(UBound(.intTo)) = 2
                                                    Case "Tue" : .intTo(UBound(.intTo)) = 3
                                                    Case "Wed" : .intTo(UBound(.intTo)) = 4
                                                    Case "Thu" : .intTo(UBound(.intTo)) = 5
                                                    Case "Fri" : .intTo(UBound(.intTo)) = 6
                                                    Case "Sat" : .intTo(UBound(.intTo)) = 7
                                                End Select
                                                .intTo(UBound(.intTo)) = (.intTo(UBound(.intTo)) * 10000) + CInt(.strTo.Substring(.strTo.Length - 4, 4))
                                            End If
                                        Next 'strT
                                    End With 'structAlerts(UBound(structAlerts))
                            End Select
                            intI += 1
                        End If
                    Next 'strLine
                    ' The mail client is reinitialized only when the settings were reread; a port
                    ' or SSL text that will not convert throws into the Catch, and the timer is
                    ' still turned back on.
                    SMTP.Initialize("frmMain.tmrMonitor_Tick", txtServer.Text, CInt(txtPort.Text), CBool(cmbSSL.Text), txtUsername.Text, txtPassword.Text)
                End If
            End If

            'find all monitored directories
            GetDirectories("frmMain.tmrMonitor_Tick", strCurrentDirectory, strText)
            ' Folder listings come back tab separated; a unit folder counts only when it holds
            ' Fields.txt.
            strAllSubdirectories = strText.Split(vbTab)
            For Each strTrackerUnit In strAllSubdirectories
                If strTrackerUnit <> "" AndAlso File.Exists(strCurrentDirectory & strTrackerUnit & "\Fields.txt") Then
                    If GetDirectories("frmMain.tmrMonitor_Tick", strCurrentDirectory & strTrackerUnit & "\", strText) Then
                        strAllSubdirectories = strText.Split(vbTab)
                        For Each strTrackerLine In strAllSubdirectories
                            ' A tracker line folder name must start with "[" followed by something
                            ' other than "]", contain "]" without ending in it, and have "@" as
                            ' its tenth character.
                            If strTrackerLine <> "" AndAlso (Not strTrackerLine.StartsWith("[]")) And strTrackerLine.StartsWith("[") And strTrackerLine.Contains("]") And Not strTrackerLine.EndsWith("]") Then
                                If strTrackerLine.Substring(9, 1) = "@" Then
                                    If blnInitialEvent Then
                                        'find name of most current directory & delete any JMPs and TRIPs (may not have completed)
                                        dteFile = Now().Date
                                        ' Walks back one day at a time from today, deleting ALERT
                                        ' files in each day folder it finds; the loop ends at the
                                        ' first day with no folder.
                                        Do
                                            DatePathByDate("frmMain.tmrMonitor_Tick", dteFile, strText)
                                            strDayDirectory = strCurrentDirectory & strTrackerUnit & "\" & strTrackerLine & "\" & strText
                                            If Not Directory.Exists(strDayDirectory) Then Exit Do
                                            DeleteFiles("frmMain.tmrMonitor_Tick", strDayDirectory, "* ALERT *")
                                            dteFile = DateAdd(DateInterval.Day, -1, dteFile)
                                        Loop While strText <> "" Or DateDiff(DateInterval.Day, dteFile, Now().Date) < 2
                                    End If
                                    ' Lines with BUILDING.txt or REBUILD.txt present, or with no
                                    ' Snapshot.txt, are skipped on this pass, and their ALERT
                                    ' files are left for a later one.
                                    If Not File.Exists(strCurrentDirectory & strTrackerUnit & "\" & strTrackerLine & "\BUILDING.txt") Then
                                        If Not File.Exists(strCurrentDirectory & strTrackerUnit & "\" & strTrackerLine & "\REBUILD.txt") Then
                                            If File.Exists(strCurrentDirectory & strTrackerUnit & "\" & strTrackerLine & "\Snapshot.txt") Then
                                                If ReadFile("frmMain.tmrMonitor_Tick", strCurrentDirectory & strTrackerUnit & "\" & strTrackerLine & "\Snapshot.txt", strText) Then
                                                    ' The first line of Snapshot.txt is the short common
                                                    ' name; InStr gives the 1-based position of the line
                                                    ' break, so subtracting 1 gives the length before
                                                    ' it.
                                                    strTrackerLineCommon = strText.Substring(0, InStr(strText, vbNewLine) - 1)

                                                    intI = InStr(strAllCommonNames, strTrackerLineCommon)
                                                    ' When found, the name is widened to the whole
                                                    ' tab-delimited entry of strAllCommonNames that
                                                    ' starts at the match, running up to the character
                                                    ' before the next tab.
                                                    If intI Then strTrackerLineCommon = strAllCommonNames.Substring(intI - 1, InStr(intI, strAllCommonNames, vbTab) - intI)

                                                    dteFile = Now().Date
                                                    strAlertFilenames = ""

                                                    'JUMPED ALERT check
                                                    DatePathByDate("frmMain.tmrMonitor_Tick", dteFile, strText)
                                                    ' Today's day folder: the ALERT file names are kept
                                                    ' and the files then deleted, so the next pass does
                                                    ' not pick them up again.
                                                    strDayDirectory = strCurrentDirectory & strTrackerUnit & "\" & strTrackerLine & "\" & strText
                                                    If Directory.Exists(strDayDirectory) Then
                                                        If GetFilesWithSearch("frmMain.tmrMonitor_Tick", strDayDirectory, "* ALERT *", strText) Then
                                                            If strText <> "" Then
                                                                ' The leading tab separates this line's names from
                                                                ' those already in strAllText.
                                                                strAlertFilenames = vbTab & strText
                                                                DeleteFiles("frmMain.tmrMonitor_Tick", strDayDirectory, "* ALERT *")
                                                            End If
                                                        End If
                                                    End If

                                                    ' The previous day's folder is checked too, so
                                                    ' alerts left there after the date changes are still
                                                    ' sent.
                                                    dteFile = DateAdd(DateInterval.Day, -1, dteFile)
                                                    DatePathByDate("frmMain.tmrMonitor_Tick", dteFile, strText)
                                                    strDayDirectory = strCurrentDirectory & strTrackerUnit & "\" & strTrackerLine & "\" & strText
                                                    If Directory.Exists(strDayDirectory) Then
                                                        If GetFilesWithSearch("frmMain.tmrMonitor_Tick", strDayDirectory, "* ALERT *", strText) Then
                                                            If strText <> "" Then
                                                                ' Gets a leading tab only when today gave no names.
                                                                strAlertFilenames = strAlertFilenames & IIf(strAlertFilenames = "", vbTab & strText, strText)
                                                                DeleteFiles("frmMain.tmrMonitor_Tick", strDayDirectory, "* ALERT *")
                                                            End If
                                                        End If
                                                    End If
                                                    If strAlertFilenames <> "" Then
                                                        ' Turns each file name into mail text: the unit goes
                                                        ' before "ALERT" and ".txt" becomes "*" plus the
                                                        ' common name, so "TS ALERT X.txt" becomes "TS UNIT
                                                        ' ALERT X*NAME". The "*" later splits the subject
                                                        ' from the body.
                                                        strAlertFilenames = strAlertFilenames.Replace("ALERT", strTrackerUnit & " ALERT")
                                                        strAlertFilenames = strAlertFilenames.Replace(".txt", "*" & strTrackerLineCommon)
                                                        strAllText = strAllText & strAlertFilenames
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next 'strTrackerLine
                    End If
                End If
            Next 'strTrackerUnit

            ' Cleared after the first full pass, so the startup deletion runs only once.
            blnInitialEvent = False

            'sort by timestamp (consolidated alert filenames)
            If strAllText <> "" Then
                ' Orders the gathered names by their timestamp prefix; the split leaves empty
                ' entries from the leading tabs, which are skipped.
                SortFiles("frmMain.tmrMonitor_Tick", strAllText, False, strAllText)
                strAllAlertFilenames = strAllText.Split(vbTab)

                For Each strLine In strAllAlertFilenames
                    If strLine <> "" Then
                        strDisplay = strLine
                        ' ExtractTimestampPrefix returns the timestamp at the start of the name;
                        ' removing it and its space leaves "UNIT ALERT X*NAME".
                        ExtractTimestampPrefix("frmMain.tmrMonitor_Tick", strDisplay, strDisplayTimestamp)
                        strDisplay = strDisplay.Replace(strDisplayTimestamp & " ", "")

                        ' "[Q at ]" extract common name
                        strText = strDisplay.Substring(InStr(strDisplay, "*"), strDisplay.Length - InStr(strDisplay, "*"))
                        If strAllCommonNames.Contains(strText) Then
                            strDisplay = strDisplay.Replace(strText, "")
                            ' For a known common name, the text kept is what follows the first
                            ' hyphen and the three characters after it: InStr gives the hyphen's
                            ' 1-based position p, and Substring(p + 3) skips the hyphen plus three
                            ' more.
                            strText = strText.Substring(InStr(strText, "-") + 3, strText.Length - (InStr(strText, "-") + 3))
                            strDisplay = strDisplay & strText
                        End If

                        ConvertTimestampToDate("frmMain.tmrMonitor_Tick", strDisplayTimestamp, dteFile)
                        ' The time is appended after the common name, so it appears only in the
                        ' body; the subject is the text before the first "*" (for example "UNIT
                        ' ALERT X"), and each "*" becomes a line break in the body.
                        strDisplay = strDisplay & " @ " & dteFile.ToString
                        MessageSMTP.From = New System.Net.Mail.MailAddress(txtUsername.Text)
                        MessageSMTP.Subject = strDisplay.Substring(0, InStr(strDisplay, "*") - 1)
                        strDisplay = strDisplay.Replace("*", vbNewLine)
                        MessageSMTP.Body = strDisplay
                        MessageSMTP.To.Clear()
                        blnAlertSent = False
                        For Each structAlertItem In structAlerts
                            ' Matching is by subject prefix. A cmbAlerts entry is the unit name, a
                            ' space, then the Fields.txt text from "ALERT" on, which is how the
                            ' subject begins after the unit is inserted before "ALERT". The empty
                            ' slot 0 of an Alerts.txt with no subscription lines matches nothing.
                            If structAlertItem.strAlert <> "" AndAlso MessageSMTP.Subject.StartsWith(structAlertItem.strAlert) Then
                                blnAlertTriggerTime = False
                                ' The current time is encoded like intFrom, with (DayOfWeek + 1)
                                ' making Sunday 1, so Tuesday 14:05 becomes 3*10000 + 1405 =
                                ' 31405.
                                intTimeNOWddhhmm = (CInt(Now.DayOfWeek) + 1) * 10000 + (Now.Hour * 100) + Now.Minute
                                ' Each FROM value is checked with its TO partner by index; the
                                ' first window that holds the current time ends the loop.
                                For intI = 0 To UBound(structAlertItem.intFrom)
                                    ' A window inside the week matches when from <= now < to:
                                    ' 20830 to 21700 holds 21405 (Monday 14:05) but not 21700.
                                    If structAlertItem.intFrom(intI) < structAlertItem.intTo(intI) Then
                                        If intTimeNOWddhhmm >= structAlertItem.intFrom(intI) And intTimeNOWddhhmm < structAlertItem.intTo(intI) Then
                                            blnAlertTriggerTime = True
                                            Exit For
                                        End If
                                    ElseIf intI < UBound(structAlertItem.intFrom) Then
                                        If intTimeNOWddhhmm >= structAlertItem.intFrom(intI) And intTimeNOWddhhmm < structAlertItem.intTo(intI + 1) Then
                                            blnAlertTriggerTime = True
                                            Exit For
                                        End If
                                    Else
                                        ' The last window runs past Saturday into next week, so a
                                        ' time before its start is taken one week later.
                                        If intTimeNOWddhhmm < structAlertItem.intFrom(intI) Then intTimeNOWddhhmm += 70000
                                        ' With from Sat 22:00 = 72200 and intTo(0) Sun 06:00 =
                                        ' 10600, Sunday 03:00 is 10300; that is below 72200, so it
                                        ' becomes 80300, which lies between 72200 and 80600 and
                                        ' triggers.
                                        If intTimeNOWddhhmm >= structAlertItem.intFrom(intI) And intTimeNOWddhhmm < (structAlertItem.intTo(0) + 70000) Then
                                            blnAlertTriggerTime = True
                                            Exit For
                                        End If
                                    End If
                                Next 'intI
                                If blnAlertTriggerTime Then
                                    ' Every matching subscription adds its address, so a single
                                    ' send reaches all of them; the addresses are also listed in
                                    ' the on-screen text.
                                    MessageSMTP.To.Add(structAlertItem.strEmail)
                                    strDisplay = strDisplay & vbNewLine & structAlertItem.strEmail
                                    blnAlertSent = True
                                End If
                            End If
                        Next 'structAlertItem
                        ' Nothing is sent when no subscriber matched; the alert file is already
                        ' deleted at this point, so that alert goes to no one.
                        If blnAlertSent Then
                            blnAlertSent = SMTP.SendSMTP("frmMain.tmrMonitor_Tick", MessageSMTP)
                            strDisplay = strDisplay & vbNewLine & SMTP.Response() & "==========" & vbNewLine
                            txtResponses.Text = strDisplay & txtResponses.Text
                            ' Newest results go on top; the box is capped at 4000 characters,
                            ' which cuts the oldest.
                            If txtResponses.Text.Length > 4000 Then txtResponses.Text = txtResponses.Text.Substring(0, 4000)
                            ' A failed send also waits Delay 10 before the Delay 1 that follows
                            ' every send, spacing out calls to the server.
                            If Not blnAlertSent Then Delay("frmMain.tmrMonitor_Tick", 10)
                            Delay("frmMain.tmrMonitor_Tick", 1)
                        End If
                    End If
                Next 'strLine
            End If

        Catch ex As Exception
            strError = MODULENAME & ".tmrMonitor_Tick: " & vbNewLine & ex.Message & vbNewLine & strError
        Finally
            ' Runs after success or exception, so monitoring goes on at a 5 s interval.
            tmrMonitor.Interval = 5000
            tmrMonitor.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Switches the form to the list editor. It fills cmbAlerts with every ALERT field of every
    ''' unit and sizes the time drop-downs. It then loads Alerts.txt into the settings boxes and
    ''' lstAlerts. structAlerts gets the strings as in tmrMonitor_Tick, but lstAlerts is what
    ''' btnSaveAlerts_Click writes back.
    ''' </summary>
    Private Sub EditAlerts()
        Dim strText As String = ""
        Dim intI As Integer
        Dim strAllSubdirectories() As String
        Dim strTrackerUnit As String
        Dim strLine As String
        Dim strField As String
        Dim strFields() As String
        Dim msgText() As String

        Try
            btnAddAlert.Visible = True : btnDeleteAlert.Visible = True : btnSaveAlerts.Visible = True
            lstAlerts.Visible = True
            GetDirectories("frmMain.EditAlerts", strCurrentDirectory, strText)
            strAllSubdirectories = strText.Split(vbTab)
            For Each strTrackerUnit In strAllSubdirectories
                If strTrackerUnit <> "" AndAlso File.Exists(strCurrentDirectory & strTrackerUnit & "\Fields.txt") Then
                    If ReadFile("frmMain.EditAlerts", strCurrentDirectory & strTrackerUnit & "\Fields.txt", strText) Then
                        strFields = strText.Split(vbCr)
                        For Each strField In strFields
                            If strField.Contains("ALERT") Then
                                ' An entry is the unit name, a space, and the line from "ALERT" to
                                ' its end; starting at "ALERT" also drops the LF that splitting on
                                ' CR leaves at the front of each line.
                                cmbAlerts.Items.Add(strTrackerUnit & Chr(32) & strField.Substring(InStr(strField, "ALERT") - 1, strField.Length - InStr(strField, "ALERT") + 1))
                            End If
                        Next 'strField
                    End If
                End If
            Next 'strTrackerUnit
            With cmbFromHour
                ' About seven rows of the font, less 10 pixels, so the list opens short.
                .DropDownHeight = .Font.Height * 7 - 10
            End With
            With cmbFromMinutes
                .DropDownHeight = .Font.Height * 7 - 10
            End With
            With cmbToHour
                .DropDownHeight = .Font.Height * 7 - 10
            End With
            With cmbToMinutes
                .DropDownHeight = .Font.Height * 7 - 10
            End With
            If File.Exists(strCurrentDirectory & "Alerts.txt") Then
                ReadFile("frmMain.EditAlerts", strCurrentDirectory & "Alerts.txt", strText)
                strText = strText.Replace(vbLf, "")
                msgText = strText.Split(vbCr)
                For Each strLine In msgText
                    If strLine <> "" And strLine <> " " Then
                        Select Case intI
                            Case 0
                                txtServer.Text = strLine
                            Case 1
                                txtPort.Text = strLine
                            Case 2
                                cmbSSL.Text = strLine
                            Case 3
                                txtUsername.Text = strLine
                            Case 4
                                ' Unlike the monitor, "(none)" is left as it is here, so an empty
                                ' password shows and saves back as "(none)".
                                DecryptString("frmMain.EditAlerts", strLine, txtPassword.Text)
                            Case Else
                                If intI <> 5 Then ReDim Preserve structAlerts(UBound(structAlerts) + 1)
                                With structAlerts(UBound(structAlerts))
                                    ReDim .intFrom(0)
                                    ReDim .intTo(0)
                                    .strEmail = strLine.Substring(0, InStr(strLine, " /") - 1)
                                    strLine = strLine.Replace(.strEmail & " /", "")
                                    .strAlert = strLine.Substring(0, InStr(strLine, " /") - 1)
                                    strLine = strLine.Replace(.strAlert & " /", "")
                                    .strFrom = strLine.Substring(0, InStr(strLine, " /") - 1)
                                    .strTo = strLine.Replace(.strFrom & " /", "")
                                    ' Joins the four parts with four spaces. btnSaveAlerts_Click
                                    ' turns each run of four spaces back into " /", and
                                    ' btnAddAlert_Click splits on it, so no part may contain four
                                    ' spaces in a row.
                                    lstAlerts.Items.Add(.strEmail & Chr(32) & Chr(32) & Chr(32) & Chr(32) & .strAlert & Chr(32) & Chr(32) & Chr(32) & Chr(32) & .strFrom & Chr(32) & Chr(32) & Chr(32) & Chr(32) & .strTo)
                                End With 'structAlerts(UBound(structAlerts))
                        End Select
                        intI += 1
                    End If
                Next 'strLine
            End If
        Catch ex As Exception
            strError = MODULENAME & ".EditAlerts: " & vbNewLine & ex.Message & vbNewLine & strError
        End Try
    End Sub

    ''' <summary>
    ''' Opens the add panel, first filling it from the selected list entry when there is one. The
    ''' selected entry stays in lstAlerts, and btnAdd_Click appends the edited version as a new
    ''' entry.
    ''' </summary>
    Private Sub btnAddAlert_Click(sender As Object, e As EventArgs) Handles btnAddAlert.Click
        Dim strFrom As String = "", strTo As String = ""
        Dim msgText() As String
        Dim strText As String, strF As String
        Dim strT As String

        Try

            If lstAlerts.SelectedItems.Count <> 0 Then

                'fill in form boxes for editing by decomposing into elements
                strText = lstAlerts.SelectedItem
                ' Cuts the entry at each run of four spaces, in the order btnAdd_Click builds it:
                ' email, alert, FROM, TO.
                txtEmailAddress.Text = strText.Substring(0, InStr(strText, Chr(32) & Chr(32) & Chr(32) & Chr(32)) - 1)
                strText = strText.Replace(txtEmailAddress.Text & Chr(32) & Chr(32) & Chr(32) & Chr(32), "")
                cmbAlerts.Text = strText.Substring(0, InStr(strText, Chr(32) & Chr(32) & Chr(32) & Chr(32)) - 1)
                strText = strText.Replace(cmbAlerts.Text & Chr(32) & Chr(32) & Chr(32) & Chr(32), "")
                strFrom = strText.Substring(0, InStr(strText, Chr(32) & Chr(32) & Chr(32) & Chr(32)) - 1)
                strTo = strText.Replace(strFrom & Chr(32) & Chr(32) & Chr(32) & Chr(32), "")
                ' From "Mon Wed @0830" this takes "@0830": characters 1-2 are the hour "08" and
                ' 3-4 the minutes "30". Removing it leaves "Mon Wed ", whose words pick the days.
                strText = strFrom.Substring(InStr(strFrom, "@") - 1, strFrom.Length - InStr(strFrom, "@") + 1)
                cmbFromHour.SelectedItem = strText.Substring(1, 2)
                cmbFromMinutes.SelectedItem = strText.Substring(3, 2)
                ' Clears earlier day selections before selecting this entry's days.
                lstFromWeekday.SelectedIndex = -1
                strText = strFrom.Replace(strText, "")
                msgText = strText.Split(Chr(32))
                For Each strF In msgText
                    If strF <> "" Then
                        lstFromWeekday.SelectedItem = strF
                    End If
                Next 'strF
                strText = strTo.Substring(InStr(strTo, "@") - 1, strTo.Length - InStr(strTo, "@") + 1)
                cmbToHour.SelectedItem = strText.Substring(1, 2)
                cmbToMinutes.SelectedItem = strText.Substring(3, 2)
                lstToWeekday.SelectedIndex = -1
                strText = strTo.Replace(strText, "")
                msgText = strText.Split(Chr(32))
                For Each strT In msgText
                    If strT <> "" Then
                        lstToWeekday.SelectedItem = strT
                    End If
                Next 'strT

            End If

            'allow room to pop-up add alert panel
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            ' Hides the list and its buttons while the panel is up; btnAdd_Click and
            ' btnCancel_Click restore them and the sizable border.
            btnAddAlert.Visible = False : btnDeleteAlert.Visible = False : btnSaveAlerts.Visible = False
            lstAlerts.Visible = False

            'layout and show add alert panel
            With pnlAddAlert
                .Top = (Me.ClientSize.Height - .Height) / 2
                .Left = (Me.ClientSize.Width - .Width) / 2
                .BackColor = Color.Transparent
                .Visible = True
            End With


        Catch ex As Exception
            strError = MODULENAME & ".btnAddAlert_Click: " & vbNewLine & ex.Message & vbNewLine & strError
        End Try
    End Sub

    Private Sub btnDeleteAlert_Click(sender As Object, e As EventArgs) Handles btnDeleteAlert.Click
        ' Changes only lstAlerts; Alerts.txt changes when btnSaveAlerts_Click writes the list.
        lstAlerts.Items.Remove(lstAlerts.SelectedItem)
    End Sub

    ''' <summary>
    ''' Rewrites Alerts.txt in full: five settings lines, a blank line, then each lstAlerts entry
    ''' with its four-space runs turned into " /", the layout tmrMonitor_Tick and EditAlerts parse.
    ''' It then removes the in-use marker and closes.
    ''' </summary>
    Private Sub btnSaveAlerts_Click(sender As Object, e As EventArgs) Handles btnSaveAlerts.Click
        Dim str As String = ""
        Dim strList As String
        Try
            ' An empty password is stored as "(none)", which tmrMonitor_Tick turns back into an
            ' empty password.
            If txtPassword.Text = "" Then txtPassword.Text = "(none)"
            EncryptString("frmMain.btnSaveAlerts_Click", txtPassword.Text, str)
            str = txtServer.Text & vbNewLine & txtPort.Text & vbNewLine & cmbSSL.Text & vbNewLine & txtUsername.Text & vbNewLine & str & vbNewLine & vbNewLine
            For Each strList In lstAlerts.Items
                str = str & strList.Replace(Chr(32) & Chr(32) & Chr(32) & Chr(32), " /") & vbNewLine
            Next 'strList
            File.WriteAllText(strCurrentDirectory & "Alerts.txt", str)
            InUseFileDelete("frmMain.btnSaveAlerts_Click")
            Me.Dispose()
            Me.Close()
        Catch ex As Exception
            strError = MODULENAME & ".btnSaveAlerts_Click: " & vbNewLine & ex.Message & vbNewLine & strError
        End Try
    End Sub

    ''' <summary>
    ''' Every key is marked handled, so nothing can be typed into the box and an alert must be
    ''' picked from the list; Enter also moves on to the email box.
    ''' </summary>
    Private Sub cmbAlerts_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbAlerts.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtEmailAddress.Focus()
        End If
        e.Handled = True
    End Sub

    Private Sub cmbAlerts_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbAlerts.SelectionChangeCommitted
        txtEmailAddress.Focus()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' Resets every field of the add panel; the list entry being edited, if any, is left alone.
        cmbAlerts.SelectedIndex = -1
        txtEmailAddress.Text = ""
        lstFromWeekday.SelectedIndex = -1
        cmbFromHour.Text = ""
        cmbFromMinutes.Text = ""
        lstToWeekday.SelectedIndex = -1
        cmbToHour.Text = ""
        cmbToMinutes.Text = ""
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim str As String = ""
        Dim strView As String = ""
        Dim i As Integer, j As Integer

        Try

            If cmbAlerts.Text = "" Then
                strError = "No alert selected"
                Exit Sub
            End If
            If txtEmailAddress.Text = "" Then
                strError = "No email address entered"
                Exit Sub
            End If
            If lstFromWeekday.SelectedIndex = -1 Then
                strError = "no FROM days selected"
                Exit Sub
            End If
            If cmbFromHour.Text = "" Then
                strError = "no FROM hour entered"
                Exit Sub
            End If
            If cmbFromMinutes.Text = "" Then
                strError = "no FROM minutes entered"
                Exit Sub
            End If
            If lstToWeekday.SelectedIndex = -1 Then
                strError = "no TO days selected"
                Exit Sub
            End If
            If cmbToHour.Text = "" Then
                strError = "no TO hour entered"
                Exit Sub
            End If
            If cmbToMinutes.Text = "" Then
                strError = "no TO minutes entered"
                Exit Sub
            End If
            ' FROM and TO day counts must match because tmrMonitor_Tick pairs intFrom(i) with
            ' intTo(i); FROM Mon and Wed with TO Tue and Thu give the windows Mon to Tue and Wed
            ' to Thu.
            If lstFromWeekday.SelectedItems.Count <> lstToWeekday.SelectedItems.Count Then
                strError = "number of FROM days does not equal number of TO days"
                Exit Sub
            End If

            str = txtEmailAddress.Text
            str = str & Chr(32) & Chr(32) & Chr(32) & Chr(32) & cmbAlerts.Text
            strView = ""
            ' Days are taken in list order through SelectedIndices, not in click order, and joined
            ' with single spaces.
            For Each i In lstFromWeekday.SelectedIndices
                strView = strView & Chr(32) & lstFromWeekday.Items(i).ToString
            Next 'i
            ' Hour and minutes are joined with no separator, giving for example " @0830", the four
            ' digits the monitor reads from the end of the text.
            str = str & Chr(32) & Chr(32) & Chr(32) & Chr(32) & Trim(strView) & " @" & cmbFromHour.Text & cmbFromMinutes.Text
            strView = ""
            For Each j In lstToWeekday.SelectedIndices
                strView = strView & Chr(32) & lstToWeekday.Items(j).ToString
            Next 'j
            str = str & Chr(32) & Chr(32) & Chr(32) & Chr(32) & Trim(strView) & " @" & cmbToHour.Text & cmbToMinutes.Text
            lstAlerts.Items.Add(str)
            ' Clears the selection so the next Add Alert does not reload a list entry into the
            ' panel.
            lstAlerts.SelectedIndex = -1

            pnlAddAlert.Visible = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            btnAddAlert.Visible = True : btnDeleteAlert.Visible = True : btnSaveAlerts.Visible = True
            lstAlerts.Visible = True
        Catch ex As Exception
            strError = MODULENAME & ".btnAdd_Click: " & vbNewLine & ex.Message & vbNewLine & strError
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the panel fields as they are, restores the list view, and clears the selection as
    ''' btnAdd_Click does.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        lstAlerts.SelectedIndex = -1
        pnlAddAlert.Visible = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        btnAddAlert.Visible = True : btnDeleteAlert.Visible = True : btnSaveAlerts.Visible = True
        lstAlerts.Visible = True
    End Sub
End Class 'frmMain
