<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlAlerts = New System.Windows.Forms.Panel()
        Me.pnlBearPawAndCompanyName = New System.Windows.Forms.Panel()
        Me.pnlTrackerEvolution = New System.Windows.Forms.Panel()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.tmrError = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClock = New System.Windows.Forms.Timer(Me.components)
        Me.tmrInUse = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.lblError = New System.Windows.Forms.Label()
        Me.pnlSMTP = New System.Windows.Forms.Panel()
        Me.lblSendingMessage = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.txtTest = New System.Windows.Forms.TextBox()
        Me.lblTest = New System.Windows.Forms.Label()
        Me.btnSaveSMTP = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.cmbSSL = New System.Windows.Forms.ComboBox()
        Me.lblSSL = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.txtResponses = New System.Windows.Forms.TextBox()
        Me.pnlAddAlert = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.cmbToMinutes = New System.Windows.Forms.ComboBox()
        Me.cmbToHour = New System.Windows.Forms.ComboBox()
        Me.lblToAt = New System.Windows.Forms.Label()
        Me.lstToWeekday = New System.Windows.Forms.ListBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.cmbFromMinutes = New System.Windows.Forms.ComboBox()
        Me.cmbFromHour = New System.Windows.Forms.ComboBox()
        Me.lblFromAt = New System.Windows.Forms.Label()
        Me.lstFromWeekday = New System.Windows.Forms.ListBox()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.lblSelectAlert = New System.Windows.Forms.Label()
        Me.cmbAlerts = New System.Windows.Forms.ComboBox()
        Me.lstAlerts = New System.Windows.Forms.ListBox()
        Me.btnSaveAlerts = New System.Windows.Forms.Button()
        Me.btnDeleteAlert = New System.Windows.Forms.Button()
        Me.btnAddAlert = New System.Windows.Forms.Button()
        Me.pnlSMTP.SuspendLayout()
        Me.pnlAddAlert.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlAlerts
        '
        Me.pnlAlerts.BackColor = System.Drawing.Color.Transparent
        Me.pnlAlerts.BackgroundImage = CType(resources.GetObject("pnlAlerts.BackgroundImage"), System.Drawing.Image)
        Me.pnlAlerts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlAlerts.Location = New System.Drawing.Point(66, 56)
        Me.pnlAlerts.Name = "pnlAlerts"
        Me.pnlAlerts.Size = New System.Drawing.Size(105, 25)
        Me.pnlAlerts.TabIndex = 1104
        '
        'pnlBearPawAndCompanyName
        '
        Me.pnlBearPawAndCompanyName.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pnlBearPawAndCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.pnlBearPawAndCompanyName.BackgroundImage = CType(resources.GetObject("pnlBearPawAndCompanyName.BackgroundImage"), System.Drawing.Image)
        Me.pnlBearPawAndCompanyName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlBearPawAndCompanyName.Location = New System.Drawing.Point(453, 432)
        Me.pnlBearPawAndCompanyName.Name = "pnlBearPawAndCompanyName"
        Me.pnlBearPawAndCompanyName.Size = New System.Drawing.Size(166, 47)
        Me.pnlBearPawAndCompanyName.TabIndex = 1103
        '
        'pnlTrackerEvolution
        '
        Me.pnlTrackerEvolution.BackColor = System.Drawing.Color.Transparent
        Me.pnlTrackerEvolution.BackgroundImage = CType(resources.GetObject("pnlTrackerEvolution.BackgroundImage"), System.Drawing.Image)
        Me.pnlTrackerEvolution.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTrackerEvolution.Location = New System.Drawing.Point(0, 0)
        Me.pnlTrackerEvolution.Name = "pnlTrackerEvolution"
        Me.pnlTrackerEvolution.Size = New System.Drawing.Size(222, 65)
        Me.pnlTrackerEvolution.TabIndex = 1102
        '
        'lblDateTime
        '
        Me.lblDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.ForeColor = System.Drawing.Color.LawnGreen
        Me.lblDateTime.Location = New System.Drawing.Point(1, 444)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(94, 35)
        Me.lblDateTime.TabIndex = 1105
        Me.lblDateTime.Text = "lblDateTime"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrError
        '
        Me.tmrError.Enabled = True
        Me.tmrError.Interval = 500
        '
        'tmrClock
        '
        Me.tmrClock.Enabled = True
        Me.tmrClock.Interval = 500
        '
        'tmrInUse
        '
        Me.tmrInUse.Enabled = True
        Me.tmrInUse.Interval = 1000
        '
        'tmrMonitor
        '
        Me.tmrMonitor.Interval = 1000
        '
        'lblError
        '
        Me.lblError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblError.BackColor = System.Drawing.Color.Red
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.White
        Me.lblError.Location = New System.Drawing.Point(996, 9)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(59, 23)
        Me.lblError.TabIndex = 1109
        Me.lblError.Text = "Error"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblError.Visible = False
        '
        'pnlSMTP
        '
        Me.pnlSMTP.BackColor = System.Drawing.Color.Transparent
        Me.pnlSMTP.Controls.Add(Me.lblSendingMessage)
        Me.pnlSMTP.Controls.Add(Me.btnTest)
        Me.pnlSMTP.Controls.Add(Me.txtTest)
        Me.pnlSMTP.Controls.Add(Me.lblTest)
        Me.pnlSMTP.Controls.Add(Me.btnSaveSMTP)
        Me.pnlSMTP.Controls.Add(Me.txtPassword)
        Me.pnlSMTP.Controls.Add(Me.lblPassword)
        Me.pnlSMTP.Controls.Add(Me.txtUsername)
        Me.pnlSMTP.Controls.Add(Me.lblUsername)
        Me.pnlSMTP.Controls.Add(Me.cmbSSL)
        Me.pnlSMTP.Controls.Add(Me.lblSSL)
        Me.pnlSMTP.Controls.Add(Me.txtPort)
        Me.pnlSMTP.Controls.Add(Me.lblPort)
        Me.pnlSMTP.Controls.Add(Me.txtServer)
        Me.pnlSMTP.Controls.Add(Me.lblServer)
        Me.pnlSMTP.Location = New System.Drawing.Point(28, 110)
        Me.pnlSMTP.Name = "pnlSMTP"
        Me.pnlSMTP.Size = New System.Drawing.Size(404, 201)
        Me.pnlSMTP.TabIndex = 1114
        Me.pnlSMTP.Visible = False
        '
        'lblSendingMessage
        '
        Me.lblSendingMessage.AutoSize = True
        Me.lblSendingMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendingMessage.ForeColor = System.Drawing.Color.Yellow
        Me.lblSendingMessage.Location = New System.Drawing.Point(57, 171)
        Me.lblSendingMessage.Name = "lblSendingMessage"
        Me.lblSendingMessage.Size = New System.Drawing.Size(149, 20)
        Me.lblSendingMessage.TabIndex = 1110
        Me.lblSendingMessage.Text = "sending message"
        Me.lblSendingMessage.Visible = False
        '
        'btnTest
        '
        Me.btnTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTest.Location = New System.Drawing.Point(245, 167)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(75, 31)
        Me.btnTest.TabIndex = 1109
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'txtTest
        '
        Me.txtTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTest.Location = New System.Drawing.Point(108, 134)
        Me.txtTest.Name = "txtTest"
        Me.txtTest.Size = New System.Drawing.Size(293, 26)
        Me.txtTest.TabIndex = 10
        '
        'lblTest
        '
        Me.lblTest.BackColor = System.Drawing.Color.Transparent
        Me.lblTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTest.ForeColor = System.Drawing.Color.Black
        Me.lblTest.Location = New System.Drawing.Point(3, 135)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.Size = New System.Drawing.Size(106, 24)
        Me.lblTest.TabIndex = 13
        Me.lblTest.Text = "Test Email "
        Me.lblTest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSaveSMTP
        '
        Me.btnSaveSMTP.Enabled = False
        Me.btnSaveSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSMTP.Location = New System.Drawing.Point(326, 166)
        Me.btnSaveSMTP.Name = "btnSaveSMTP"
        Me.btnSaveSMTP.Size = New System.Drawing.Size(75, 31)
        Me.btnSaveSMTP.TabIndex = 11
        Me.btnSaveSMTP.Text = "Save"
        Me.btnSaveSMTP.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(108, 102)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(293, 26)
        Me.txtPassword.TabIndex = 9
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.Color.Black
        Me.lblPassword.Location = New System.Drawing.Point(3, 102)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(106, 26)
        Me.lblPassword.TabIndex = 8
        Me.lblPassword.Text = "Password"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.Location = New System.Drawing.Point(108, 77)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(293, 26)
        Me.txtUsername.TabIndex = 7
        '
        'lblUsername
        '
        Me.lblUsername.BackColor = System.Drawing.Color.Transparent
        Me.lblUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.Black
        Me.lblUsername.Location = New System.Drawing.Point(3, 76)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(106, 26)
        Me.lblUsername.TabIndex = 6
        Me.lblUsername.Text = "Username"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSSL
        '
        Me.cmbSSL.BackColor = System.Drawing.Color.White
        Me.cmbSSL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSSL.FormattingEnabled = True
        Me.cmbSSL.Items.AddRange(New Object() {"True", "False"})
        Me.cmbSSL.Location = New System.Drawing.Point(108, 50)
        Me.cmbSSL.Name = "cmbSSL"
        Me.cmbSSL.Size = New System.Drawing.Size(75, 28)
        Me.cmbSSL.TabIndex = 5
        '
        'lblSSL
        '
        Me.lblSSL.BackColor = System.Drawing.Color.Transparent
        Me.lblSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSL.ForeColor = System.Drawing.Color.Black
        Me.lblSSL.Location = New System.Drawing.Point(3, 50)
        Me.lblSSL.Name = "lblSSL"
        Me.lblSSL.Size = New System.Drawing.Size(106, 26)
        Me.lblSSL.TabIndex = 4
        Me.lblSSL.Text = "Enable SSL"
        Me.lblSSL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPort
        '
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.Location = New System.Drawing.Point(108, 25)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(75, 26)
        Me.txtPort.TabIndex = 3
        Me.txtPort.Text = "587"
        '
        'lblPort
        '
        Me.lblPort.BackColor = System.Drawing.Color.Transparent
        Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.ForeColor = System.Drawing.Color.Black
        Me.lblPort.Location = New System.Drawing.Point(3, 26)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(106, 26)
        Me.lblPort.TabIndex = 2
        Me.lblPort.Text = "SMTP port"
        Me.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtServer
        '
        Me.txtServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServer.Location = New System.Drawing.Point(108, 0)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(293, 26)
        Me.txtServer.TabIndex = 1
        '
        'lblServer
        '
        Me.lblServer.BackColor = System.Drawing.Color.Transparent
        Me.lblServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServer.ForeColor = System.Drawing.Color.Black
        Me.lblServer.Location = New System.Drawing.Point(3, 0)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(106, 26)
        Me.lblServer.TabIndex = 0
        Me.lblServer.Text = "Server"
        Me.lblServer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtResponses
        '
        Me.txtResponses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResponses.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResponses.Location = New System.Drawing.Point(12, 95)
        Me.txtResponses.Multiline = True
        Me.txtResponses.Name = "txtResponses"
        Me.txtResponses.ReadOnly = True
        Me.txtResponses.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResponses.Size = New System.Drawing.Size(1043, 323)
        Me.txtResponses.TabIndex = 1116
        Me.txtResponses.TabStop = False
        Me.txtResponses.Visible = False
        Me.txtResponses.WordWrap = False
        '
        'pnlAddAlert
        '
        Me.pnlAddAlert.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlAddAlert.Controls.Add(Me.btnCancel)
        Me.pnlAddAlert.Controls.Add(Me.btnAdd)
        Me.pnlAddAlert.Controls.Add(Me.btnClear)
        Me.pnlAddAlert.Controls.Add(Me.lblTo)
        Me.pnlAddAlert.Controls.Add(Me.cmbToMinutes)
        Me.pnlAddAlert.Controls.Add(Me.cmbToHour)
        Me.pnlAddAlert.Controls.Add(Me.lblToAt)
        Me.pnlAddAlert.Controls.Add(Me.lstToWeekday)
        Me.pnlAddAlert.Controls.Add(Me.lblFrom)
        Me.pnlAddAlert.Controls.Add(Me.cmbFromMinutes)
        Me.pnlAddAlert.Controls.Add(Me.cmbFromHour)
        Me.pnlAddAlert.Controls.Add(Me.lblFromAt)
        Me.pnlAddAlert.Controls.Add(Me.lstFromWeekday)
        Me.pnlAddAlert.Controls.Add(Me.lblEmailAddress)
        Me.pnlAddAlert.Controls.Add(Me.txtEmailAddress)
        Me.pnlAddAlert.Controls.Add(Me.lblSelectAlert)
        Me.pnlAddAlert.Controls.Add(Me.cmbAlerts)
        Me.pnlAddAlert.Location = New System.Drawing.Point(447, 110)
        Me.pnlAddAlert.Name = "pnlAddAlert"
        Me.pnlAddAlert.Size = New System.Drawing.Size(591, 254)
        Me.pnlAddAlert.TabIndex = 1117
        Me.pnlAddAlert.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(503, 226)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 28)
        Me.btnCancel.TabIndex = 1164
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(503, 192)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(88, 28)
        Me.btnAdd.TabIndex = 1163
        Me.btnAdd.Text = "Add Alert"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(503, 158)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(88, 28)
        Me.btnClear.TabIndex = 1162
        Me.btnClear.Text = "Clear All"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Silver
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.Color.Black
        Me.lblTo.Location = New System.Drawing.Point(309, 67)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(193, 23)
        Me.lblTo.TabIndex = 1161
        Me.lblTo.Text = "To"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbToMinutes
        '
        Me.cmbToMinutes.DropDownHeight = 8
        Me.cmbToMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbToMinutes.FormattingEnabled = True
        Me.cmbToMinutes.IntegralHeight = False
        Me.cmbToMinutes.ItemHeight = 20
        Me.cmbToMinutes.Items.AddRange(New Object() {"00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.cmbToMinutes.Location = New System.Drawing.Point(453, 91)
        Me.cmbToMinutes.Name = "cmbToMinutes"
        Me.cmbToMinutes.Size = New System.Drawing.Size(49, 28)
        Me.cmbToMinutes.TabIndex = 1160
        '
        'cmbToHour
        '
        Me.cmbToHour.DropDownHeight = 8
        Me.cmbToHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbToHour.FormattingEnabled = True
        Me.cmbToHour.IntegralHeight = False
        Me.cmbToHour.ItemHeight = 20
        Me.cmbToHour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbToHour.Location = New System.Drawing.Point(398, 91)
        Me.cmbToHour.Name = "cmbToHour"
        Me.cmbToHour.Size = New System.Drawing.Size(49, 28)
        Me.cmbToHour.TabIndex = 1159
        '
        'lblToAt
        '
        Me.lblToAt.AutoSize = True
        Me.lblToAt.BackColor = System.Drawing.Color.Transparent
        Me.lblToAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToAt.Location = New System.Drawing.Point(357, 91)
        Me.lblToAt.Name = "lblToAt"
        Me.lblToAt.Size = New System.Drawing.Size(38, 29)
        Me.lblToAt.TabIndex = 1158
        Me.lblToAt.Text = "@"
        '
        'lstToWeekday
        '
        Me.lstToWeekday.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstToWeekday.FormattingEnabled = True
        Me.lstToWeekday.ItemHeight = 20
        Me.lstToWeekday.Items.AddRange(New Object() {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"})
        Me.lstToWeekday.Location = New System.Drawing.Point(309, 92)
        Me.lstToWeekday.Name = "lstToWeekday"
        Me.lstToWeekday.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstToWeekday.Size = New System.Drawing.Size(45, 144)
        Me.lstToWeekday.TabIndex = 1157
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Silver
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.ForeColor = System.Drawing.Color.Black
        Me.lblFrom.Location = New System.Drawing.Point(73, 67)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(193, 23)
        Me.lblFrom.TabIndex = 1156
        Me.lblFrom.Text = "From"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbFromMinutes
        '
        Me.cmbFromMinutes.DropDownHeight = 8
        Me.cmbFromMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFromMinutes.FormattingEnabled = True
        Me.cmbFromMinutes.IntegralHeight = False
        Me.cmbFromMinutes.ItemHeight = 20
        Me.cmbFromMinutes.Items.AddRange(New Object() {"00", "05", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55"})
        Me.cmbFromMinutes.Location = New System.Drawing.Point(217, 91)
        Me.cmbFromMinutes.Name = "cmbFromMinutes"
        Me.cmbFromMinutes.Size = New System.Drawing.Size(49, 28)
        Me.cmbFromMinutes.TabIndex = 1155
        '
        'cmbFromHour
        '
        Me.cmbFromHour.DropDownHeight = 8
        Me.cmbFromHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFromHour.FormattingEnabled = True
        Me.cmbFromHour.IntegralHeight = False
        Me.cmbFromHour.ItemHeight = 20
        Me.cmbFromHour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbFromHour.Location = New System.Drawing.Point(162, 91)
        Me.cmbFromHour.Name = "cmbFromHour"
        Me.cmbFromHour.Size = New System.Drawing.Size(49, 28)
        Me.cmbFromHour.TabIndex = 1154
        '
        'lblFromAt
        '
        Me.lblFromAt.AutoSize = True
        Me.lblFromAt.BackColor = System.Drawing.Color.Transparent
        Me.lblFromAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromAt.Location = New System.Drawing.Point(121, 91)
        Me.lblFromAt.Name = "lblFromAt"
        Me.lblFromAt.Size = New System.Drawing.Size(38, 29)
        Me.lblFromAt.TabIndex = 1153
        Me.lblFromAt.Text = "@"
        '
        'lstFromWeekday
        '
        Me.lstFromWeekday.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFromWeekday.FormattingEnabled = True
        Me.lstFromWeekday.ItemHeight = 20
        Me.lstFromWeekday.Items.AddRange(New Object() {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"})
        Me.lstFromWeekday.Location = New System.Drawing.Point(73, 92)
        Me.lstFromWeekday.Name = "lstFromWeekday"
        Me.lstFromWeekday.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFromWeekday.Size = New System.Drawing.Size(45, 144)
        Me.lstFromWeekday.TabIndex = 1152
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailAddress.Location = New System.Drawing.Point(0, 27)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.Size = New System.Drawing.Size(77, 26)
        Me.lblEmailAddress.TabIndex = 1151
        Me.lblEmailAddress.Text = "email "
        Me.lblEmailAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddress.Location = New System.Drawing.Point(77, 27)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(425, 26)
        Me.txtEmailAddress.TabIndex = 1150
        '
        'lblSelectAlert
        '
        Me.lblSelectAlert.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectAlert.Location = New System.Drawing.Point(0, 0)
        Me.lblSelectAlert.Name = "lblSelectAlert"
        Me.lblSelectAlert.Size = New System.Drawing.Size(76, 28)
        Me.lblSelectAlert.TabIndex = 1149
        Me.lblSelectAlert.Text = "alert "
        Me.lblSelectAlert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbAlerts
        '
        Me.cmbAlerts.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAlerts.FormattingEnabled = True
        Me.cmbAlerts.Location = New System.Drawing.Point(77, 0)
        Me.cmbAlerts.Name = "cmbAlerts"
        Me.cmbAlerts.Size = New System.Drawing.Size(425, 28)
        Me.cmbAlerts.TabIndex = 1148
        '
        'lstAlerts
        '
        Me.lstAlerts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAlerts.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAlerts.FormattingEnabled = True
        Me.lstAlerts.ItemHeight = 20
        Me.lstAlerts.Location = New System.Drawing.Point(12, 95)
        Me.lstAlerts.Name = "lstAlerts"
        Me.lstAlerts.Size = New System.Drawing.Size(1043, 304)
        Me.lstAlerts.Sorted = True
        Me.lstAlerts.TabIndex = 1118
        Me.lstAlerts.Visible = False
        '
        'btnSaveAlerts
        '
        Me.btnSaveAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAlerts.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveAlerts.Location = New System.Drawing.Point(954, 446)
        Me.btnSaveAlerts.Name = "btnSaveAlerts"
        Me.btnSaveAlerts.Size = New System.Drawing.Size(101, 28)
        Me.btnSaveAlerts.TabIndex = 1165
        Me.btnSaveAlerts.Text = "Save Alerts"
        Me.btnSaveAlerts.UseVisualStyleBackColor = True
        Me.btnSaveAlerts.Visible = False
        '
        'btnDeleteAlert
        '
        Me.btnDeleteAlert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAlert.Location = New System.Drawing.Point(847, 446)
        Me.btnDeleteAlert.Name = "btnDeleteAlert"
        Me.btnDeleteAlert.Size = New System.Drawing.Size(101, 28)
        Me.btnDeleteAlert.TabIndex = 1166
        Me.btnDeleteAlert.Text = "Delete Alert"
        Me.btnDeleteAlert.UseVisualStyleBackColor = True
        Me.btnDeleteAlert.Visible = False
        '
        'btnAddAlert
        '
        Me.btnAddAlert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddAlert.Location = New System.Drawing.Point(740, 446)
        Me.btnAddAlert.Name = "btnAddAlert"
        Me.btnAddAlert.Size = New System.Drawing.Size(101, 28)
        Me.btnAddAlert.TabIndex = 1167
        Me.btnAddAlert.Text = "Add Alert"
        Me.btnAddAlert.UseVisualStyleBackColor = True
        Me.btnAddAlert.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1067, 481)
        Me.Controls.Add(Me.btnAddAlert)
        Me.Controls.Add(Me.btnDeleteAlert)
        Me.Controls.Add(Me.btnSaveAlerts)
        Me.Controls.Add(Me.pnlAddAlert)
        Me.Controls.Add(Me.pnlSMTP)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.lblDateTime)
        Me.Controls.Add(Me.pnlAlerts)
        Me.Controls.Add(Me.pnlBearPawAndCompanyName)
        Me.Controls.Add(Me.pnlTrackerEvolution)
        Me.Controls.Add(Me.lstAlerts)
        Me.Controls.Add(Me.txtResponses)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "Tracker Alerts"
        Me.pnlSMTP.ResumeLayout(False)
        Me.pnlSMTP.PerformLayout()
        Me.pnlAddAlert.ResumeLayout(False)
        Me.pnlAddAlert.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlAlerts As System.Windows.Forms.Panel
    Friend WithEvents pnlBearPawAndCompanyName As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackerEvolution As System.Windows.Forms.Panel
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents tmrError As System.Windows.Forms.Timer
    Friend WithEvents tmrClock As System.Windows.Forms.Timer
    Friend WithEvents tmrInUse As System.Windows.Forms.Timer
    Friend WithEvents tmrMonitor As System.Windows.Forms.Timer
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents pnlSMTP As System.Windows.Forms.Panel
    Friend WithEvents txtTest As System.Windows.Forms.TextBox
    Friend WithEvents lblTest As System.Windows.Forms.Label
    Friend WithEvents btnSaveSMTP As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents cmbSSL As System.Windows.Forms.ComboBox
    Friend WithEvents lblSSL As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents lblSendingMessage As System.Windows.Forms.Label
    Friend WithEvents txtResponses As System.Windows.Forms.TextBox
    Friend WithEvents pnlAddAlert As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents cmbToMinutes As System.Windows.Forms.ComboBox
    Friend WithEvents cmbToHour As System.Windows.Forms.ComboBox
    Friend WithEvents lblToAt As System.Windows.Forms.Label
    Friend WithEvents lstToWeekday As System.Windows.Forms.ListBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents cmbFromMinutes As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFromHour As System.Windows.Forms.ComboBox
    Friend WithEvents lblFromAt As System.Windows.Forms.Label
    Friend WithEvents lstFromWeekday As System.Windows.Forms.ListBox
    Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectAlert As System.Windows.Forms.Label
    Friend WithEvents cmbAlerts As System.Windows.Forms.ComboBox
    Friend WithEvents lstAlerts As System.Windows.Forms.ListBox
    Friend WithEvents btnSaveAlerts As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAlert As System.Windows.Forms.Button
    Friend WithEvents btnAddAlert As System.Windows.Forms.Button

End Class
