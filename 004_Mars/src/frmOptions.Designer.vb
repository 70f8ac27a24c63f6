Partial Public Class frmOptions
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
		Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Collaboration Data Objects")
		Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Compression Support")
		Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Extended MAPI Support")
		Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("MAPI Profiles Enumerator")
		Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("SMTP Mail Support")
		Me.Label1 = New System.Windows.Forms.Label
		Me.grpGeneral = New System.Windows.Forms.GroupBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Label21 = New System.Windows.Forms.Label
		Me.chkThreading = New System.Windows.Forms.CheckBox
		Me.cmbPollInt = New System.Windows.Forms.ComboBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.cmdAlertWho = New System.Windows.Forms.Button
		Me.txtErrorAlertWho = New System.Windows.Forms.TextBox
		Me.optErrorLog = New System.Windows.Forms.RadioButton
		Me.optErrorMail = New System.Windows.Forms.RadioButton
		Me.optErrorBoth = New System.Windows.Forms.RadioButton
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtCustomerNo = New System.Windows.Forms.TextBox
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl
		Me.NavBarGroup2 = New DevExpress.XtraNavBar.NavBarGroup
		Me.navGeneral = New DevExpress.XtraNavBar.NavBarItem
		Me.navMessaging = New DevExpress.XtraNavBar.NavBarItem
		Me.navScheduling = New DevExpress.XtraNavBar.NavBarItem
		Me.navHouseKeeping = New DevExpress.XtraNavBar.NavBarItem
		Me.navUserDefaults = New DevExpress.XtraNavBar.NavBarItem
		Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem
		Me.grpMessaging = New System.Windows.Forms.GroupBox
		Me.grpMAPI = New System.Windows.Forms.GroupBox
		Me.txtMAPIPassword = New System.Windows.Forms.TextBox
		Me.cmbMAPIProfile = New System.Windows.Forms.ComboBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.grpSMTP = New System.Windows.Forms.GroupBox
		Me.cmbSMTPTimeout = New System.Windows.Forms.ComboBox
		Me.Label19 = New System.Windows.Forms.Label
		Me.txtSMTPUserID = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.txtSMTPPassword = New System.Windows.Forms.TextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.txtSMTPServer = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.txtSMTPSenderAddress = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.txtSMTPSenderName = New System.Windows.Forms.TextBox
		Me.chkEmailRetry = New System.Windows.Forms.CheckBox
		Me.cmdMailTest = New System.Windows.Forms.Button
		Me.cmbMailType = New System.Windows.Forms.ComboBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.cmdClearSettings = New System.Windows.Forms.Button
		Me.grpScheduling = New System.Windows.Forms.GroupBox
		Me.cmdServiceApply = New System.Windows.Forms.Button
		Me.grpServices = New System.Windows.Forms.GroupBox
		Me.grpNTService = New System.Windows.Forms.GroupBox
		Me.txtWinDomain = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.txtWinUser = New System.Windows.Forms.TextBox
		Me.txtWinPassword = New System.Windows.Forms.TextBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.optNoScheduling = New System.Windows.Forms.RadioButton
		Me.optBackgroundApp = New System.Windows.Forms.RadioButton
		Me.optNTService = New System.Windows.Forms.RadioButton
		Me.cmdServiceStart = New System.Windows.Forms.Button
		Me.grpHouseKeeping = New System.Windows.Forms.GroupBox
		Me.lsvComponents = New System.Windows.Forms.ListView
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.cmbAgedValue = New System.Windows.Forms.ComboBox
		Me.Label17 = New System.Windows.Forms.Label
		Me.cmdTempFolder = New System.Windows.Forms.Button
		Me.txtTempFolder = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me.cmdRegister = New System.Windows.Forms.Button
		Me.cmbAgedUnit = New System.Windows.Forms.ComboBox
		Me.cmdPurge = New System.Windows.Forms.Button
		Me.grpUserDefaults = New System.Windows.Forms.GroupBox
		Me.txtDefaultEmail = New System.Windows.Forms.TextBox
		Me.Label18 = New System.Windows.Forms.Label
		Me.txtSig = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label20 = New System.Windows.Forms.Label
		Me.txtDefSubject = New System.Windows.Forms.TextBox
		Me.ofd = New System.Windows.Forms.FolderBrowserDialog
		Me.ep = New System.Windows.Forms.ErrorProvider
		Me.mnuContacts = New System.Windows.Forms.ContextMenu
		Me.mnuMAPI = New System.Windows.Forms.MenuItem
		Me.mnuMARS = New System.Windows.Forms.MenuItem
		Me.grpGeneral.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpMessaging.SuspendLayout()
		Me.grpMAPI.SuspendLayout()
		Me.grpSMTP.SuspendLayout()
		Me.grpScheduling.SuspendLayout()
		Me.grpServices.SuspendLayout()
		Me.grpNTService.SuspendLayout()
		Me.grpHouseKeeping.SuspendLayout()
		Me.grpUserDefaults.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(47, Byte), CType(85, Byte), CType(147, Byte))
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(144, 2)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(504, 24)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "General"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'grpGeneral
		'
		Me.grpGeneral.Controls.Add(Me.GroupBox2)
		Me.grpGeneral.Controls.Add(Me.cmbPollInt)
		Me.grpGeneral.Controls.Add(Me.GroupBox1)
		Me.grpGeneral.Controls.Add(Me.Label2)
		Me.grpGeneral.Controls.Add(Me.Label3)
		Me.grpGeneral.Controls.Add(Me.txtCustomerNo)
		Me.grpGeneral.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpGeneral.Location = New System.Drawing.Point(144, 24)
		Me.grpGeneral.Name = "grpGeneral"
		Me.grpGeneral.Size = New System.Drawing.Size(504, 344)
		Me.grpGeneral.TabIndex = 2
		Me.grpGeneral.TabStop = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label21)
		Me.GroupBox2.Controls.Add(Me.chkThreading)
		Me.GroupBox2.Location = New System.Drawing.Point(216, 24)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(280, 100)
		Me.GroupBox2.TabIndex = 3
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Multi-Threading"
		'
		'Label21
		'
		Me.Label21.Location = New System.Drawing.Point(8, 24)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(264, 40)
		Me.Label21.TabIndex = 0
		Me.Label21.Text = "Multi-threading enables more than one report to be run concurrently"
		'
		'chkThreading
		'
		Me.chkThreading.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkThreading.Location = New System.Drawing.Point(8, 64)
		Me.chkThreading.Name = "chkThreading"
		Me.chkThreading.Size = New System.Drawing.Size(216, 24)
		Me.chkThreading.TabIndex = 1
		Me.chkThreading.Text = "Enable Multi-Threading technology"
		'
		'cmbPollInt
		'
		Me.cmbPollInt.Location = New System.Drawing.Point(8, 32)
		Me.cmbPollInt.Name = "cmbPollInt"
		Me.cmbPollInt.Size = New System.Drawing.Size(160, 21)
		Me.cmbPollInt.TabIndex = 0
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.cmdAlertWho)
		Me.GroupBox1.Controls.Add(Me.txtErrorAlertWho)
		Me.GroupBox1.Controls.Add(Me.optErrorLog)
		Me.GroupBox1.Controls.Add(Me.optErrorMail)
		Me.GroupBox1.Controls.Add(Me.optErrorBoth)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 168)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(488, 104)
		Me.GroupBox1.TabIndex = 4
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Error Handling"
		'
		'cmdAlertWho
		'
		Me.cmdAlertWho.Enabled = False
		Me.cmdAlertWho.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdAlertWho.Location = New System.Drawing.Point(432, 48)
		Me.cmdAlertWho.Name = "cmdAlertWho"
		Me.cmdAlertWho.Size = New System.Drawing.Size(48, 23)
		Me.cmdAlertWho.TabIndex = 3
		Me.cmdAlertWho.Text = "..."
		'
		'txtErrorAlertWho
		'
		Me.txtErrorAlertWho.Enabled = False
		Me.txtErrorAlertWho.ForeColor = System.Drawing.Color.Blue
		Me.txtErrorAlertWho.Location = New System.Drawing.Point(168, 50)
		Me.txtErrorAlertWho.Name = "txtErrorAlertWho"
		Me.txtErrorAlertWho.Size = New System.Drawing.Size(248, 21)
		Me.txtErrorAlertWho.TabIndex = 2
		Me.txtErrorAlertWho.Text = ""
		'
		'optErrorLog
		'
		Me.optErrorLog.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optErrorLog.Location = New System.Drawing.Point(8, 24)
		Me.optErrorLog.Name = "optErrorLog"
		Me.optErrorLog.Size = New System.Drawing.Size(160, 24)
		Me.optErrorLog.TabIndex = 0
		Me.optErrorLog.Text = "Write to error log file"
		'
		'optErrorMail
		'
		Me.optErrorMail.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optErrorMail.Location = New System.Drawing.Point(8, 48)
		Me.optErrorMail.Name = "optErrorMail"
		Me.optErrorMail.Size = New System.Drawing.Size(160, 24)
		Me.optErrorMail.TabIndex = 1
		Me.optErrorMail.Text = "Send an email"
		'
		'optErrorBoth
		'
		Me.optErrorBoth.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optErrorBoth.Location = New System.Drawing.Point(8, 72)
		Me.optErrorBoth.Name = "optErrorBoth"
		Me.optErrorBoth.Size = New System.Drawing.Size(160, 24)
		Me.optErrorBoth.TabIndex = 4
		Me.optErrorBoth.Text = "Both of the above"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(160, 16)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Polling Interval"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 64)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(160, 16)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "Customer #"
		'
		'txtCustomerNo
		'
		Me.txtCustomerNo.ForeColor = System.Drawing.Color.Blue
		Me.txtCustomerNo.Location = New System.Drawing.Point(8, 80)
		Me.txtCustomerNo.Name = "txtCustomerNo"
		Me.txtCustomerNo.Size = New System.Drawing.Size(160, 21)
		Me.txtCustomerNo.TabIndex = 1
		Me.txtCustomerNo.Text = ""
		'
		'cmdApply
		'
		Me.cmdApply.Enabled = False
		Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdApply.Location = New System.Drawing.Point(576, 376)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.TabIndex = 4
		Me.cmdApply.Text = "&Apply"
		'
		'cmdCancel
		'
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdCancel.Location = New System.Drawing.Point(488, 376)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "&Cancel"
		'
		'cmdOK
		'
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdOK.Location = New System.Drawing.Point(400, 376)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "&OK"
		'
		'NavBarControl1
		'
		Me.NavBarControl1.ActiveGroup = Me.NavBarGroup2
		Me.NavBarControl1.AllowDrop = True
		Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
		Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup2})
		Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1, Me.navGeneral, Me.navMessaging, Me.navScheduling, Me.navHouseKeeping, Me.navUserDefaults})
		Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
		Me.NavBarControl1.Name = "NavBarControl1"
		Me.NavBarControl1.Size = New System.Drawing.Size(140, 411)
		Me.NavBarControl1.Styles.AddReplace("GroupHeader", New DevExpress.Utils.ViewStyleEx("GroupHeader", "NavBarControl", New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), "", True, False, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, System.Drawing.SystemColors.Control, System.Drawing.Color.Navy, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
		Me.NavBarControl1.Styles.AddReplace("Item", New DevExpress.Utils.ViewStyleEx("Item", "NavBarControl", New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), "", True, True, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, System.Drawing.SystemColors.Control, System.Drawing.Color.Navy, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
		Me.NavBarControl1.TabIndex = 0
		Me.NavBarControl1.Text = "NavBarControl1"
		Me.NavBarControl1.View = New DevExpress.XtraNavBar.ViewInfo.XP2ViewInfoRegistrator
		'
		'NavBarGroup2
		'
		Me.NavBarGroup2.Caption = "Options"
		Me.NavBarGroup2.Expanded = True
		Me.NavBarGroup2.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.SmallIconsText
		Me.NavBarGroup2.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.navGeneral), New DevExpress.XtraNavBar.NavBarItemLink(Me.navMessaging), New DevExpress.XtraNavBar.NavBarItemLink(Me.navScheduling), New DevExpress.XtraNavBar.NavBarItemLink(Me.navHouseKeeping), New DevExpress.XtraNavBar.NavBarItemLink(Me.navUserDefaults)})
		Me.NavBarGroup2.Name = "NavBarGroup2"
		'
		'navGeneral
		'
		Me.navGeneral.Caption = "General"
		Me.navGeneral.LargeImage = CType(resources.GetObject("navGeneral.LargeImage"), System.Drawing.Image)
		Me.navGeneral.Name = "navGeneral"
		'
		'navMessaging
		'
		Me.navMessaging.Caption = "Messaging"
		Me.navMessaging.LargeImage = CType(resources.GetObject("navMessaging.LargeImage"), System.Drawing.Image)
		Me.navMessaging.Name = "navMessaging"
		'
		'navScheduling
		'
		Me.navScheduling.Caption = "Scheduling"
		Me.navScheduling.LargeImage = CType(resources.GetObject("navScheduling.LargeImage"), System.Drawing.Image)
		Me.navScheduling.Name = "navScheduling"
		'
		'navHouseKeeping
		'
		Me.navHouseKeeping.Caption = "House Keeping"
		Me.navHouseKeeping.LargeImage = CType(resources.GetObject("navHouseKeeping.LargeImage"), System.Drawing.Image)
		Me.navHouseKeeping.Name = "navHouseKeeping"
		'
		'navUserDefaults
		'
		Me.navUserDefaults.Caption = "User Defaults"
		Me.navUserDefaults.LargeImage = CType(resources.GetObject("navUserDefaults.LargeImage"), System.Drawing.Image)
		Me.navUserDefaults.Name = "navUserDefaults"
		'
		'NavBarItem1
		'
		Me.NavBarItem1.Caption = "General"
		Me.NavBarItem1.Name = "NavBarItem1"
		'
		'grpMessaging
		'
		Me.grpMessaging.Controls.Add(Me.grpMAPI)
		Me.grpMessaging.Controls.Add(Me.grpSMTP)
		Me.grpMessaging.Controls.Add(Me.chkEmailRetry)
		Me.grpMessaging.Controls.Add(Me.cmdMailTest)
		Me.grpMessaging.Controls.Add(Me.cmbMailType)
		Me.grpMessaging.Controls.Add(Me.Label5)
		Me.grpMessaging.Controls.Add(Me.cmdClearSettings)
		Me.grpMessaging.Location = New System.Drawing.Point(144, 24)
		Me.grpMessaging.Name = "grpMessaging"
		Me.grpMessaging.Size = New System.Drawing.Size(504, 344)
		Me.grpMessaging.TabIndex = 2
		Me.grpMessaging.TabStop = False
		'
		'grpMAPI
		'
		Me.grpMAPI.Controls.Add(Me.txtMAPIPassword)
		Me.grpMAPI.Controls.Add(Me.cmbMAPIProfile)
		Me.grpMAPI.Controls.Add(Me.Label6)
		Me.grpMAPI.Controls.Add(Me.Label7)
		Me.grpMAPI.Location = New System.Drawing.Point(8, 72)
		Me.grpMAPI.Name = "grpMAPI"
		Me.grpMAPI.Size = New System.Drawing.Size(488, 184)
		Me.grpMAPI.TabIndex = 2
		Me.grpMAPI.TabStop = False
		Me.grpMAPI.Text = "MAPI Mail"
		'
		'txtMAPIPassword
		'
		Me.txtMAPIPassword.ForeColor = System.Drawing.Color.Blue
		Me.txtMAPIPassword.Location = New System.Drawing.Point(8, 88)
		Me.txtMAPIPassword.Name = "txtMAPIPassword"
		Me.txtMAPIPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
		Me.txtMAPIPassword.Size = New System.Drawing.Size(360, 21)
		Me.txtMAPIPassword.TabIndex = 1
		Me.txtMAPIPassword.Text = ""
		'
		'cmbMAPIProfile
		'
		Me.cmbMAPIProfile.ForeColor = System.Drawing.Color.Blue
		Me.cmbMAPIProfile.Location = New System.Drawing.Point(8, 40)
		Me.cmbMAPIProfile.Name = "cmbMAPIProfile"
		Me.cmbMAPIProfile.Size = New System.Drawing.Size(360, 21)
		Me.cmbMAPIProfile.TabIndex = 0
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 24)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(100, 16)
		Me.Label6.TabIndex = 0
		Me.Label6.Text = "MAPI Profile"
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(8, 72)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(100, 16)
		Me.Label7.TabIndex = 0
		Me.Label7.Text = "Password"
		'
		'grpSMTP
		'
		Me.grpSMTP.Controls.Add(Me.cmbSMTPTimeout)
		Me.grpSMTP.Controls.Add(Me.Label19)
		Me.grpSMTP.Controls.Add(Me.txtSMTPUserID)
		Me.grpSMTP.Controls.Add(Me.Label8)
		Me.grpSMTP.Controls.Add(Me.Label9)
		Me.grpSMTP.Controls.Add(Me.txtSMTPPassword)
		Me.grpSMTP.Controls.Add(Me.Label10)
		Me.grpSMTP.Controls.Add(Me.txtSMTPServer)
		Me.grpSMTP.Controls.Add(Me.Label11)
		Me.grpSMTP.Controls.Add(Me.txtSMTPSenderAddress)
		Me.grpSMTP.Controls.Add(Me.Label12)
		Me.grpSMTP.Controls.Add(Me.txtSMTPSenderName)
		Me.grpSMTP.Location = New System.Drawing.Point(8, 72)
		Me.grpSMTP.Name = "grpSMTP"
		Me.grpSMTP.Size = New System.Drawing.Size(488, 216)
		Me.grpSMTP.TabIndex = 2
		Me.grpSMTP.TabStop = False
		Me.grpSMTP.Text = "SMTP Mail"
		'
		'cmbSMTPTimeout
		'
		Me.cmbSMTPTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
		Me.cmbSMTPTimeout.ForeColor = System.Drawing.Color.Blue
		Me.cmbSMTPTimeout.Location = New System.Drawing.Point(136, 184)
		Me.cmbSMTPTimeout.Name = "cmbSMTPTimeout"
		Me.cmbSMTPTimeout.Size = New System.Drawing.Size(104, 21)
		Me.cmbSMTPTimeout.TabIndex = 5
		'
		'Label19
		'
		Me.Label19.Location = New System.Drawing.Point(8, 184)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(96, 16)
		Me.Label19.TabIndex = 2
		Me.Label19.Text = "SMTP Timeout"
		'
		'txtSMTPUserID
		'
		Me.txtSMTPUserID.ForeColor = System.Drawing.Color.Blue
		Me.txtSMTPUserID.Location = New System.Drawing.Point(136, 24)
		Me.txtSMTPUserID.Name = "txtSMTPUserID"
		Me.txtSMTPUserID.Size = New System.Drawing.Size(232, 21)
		Me.txtSMTPUserID.TabIndex = 0
		Me.txtSMTPUserID.Text = ""
		'
		'Label8
		'
		Me.Label8.Location = New System.Drawing.Point(8, 24)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(56, 16)
		Me.Label8.TabIndex = 0
		Me.Label8.Text = "User ID"
		'
		'Label9
		'
		Me.Label9.Location = New System.Drawing.Point(8, 56)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(56, 16)
		Me.Label9.TabIndex = 0
		Me.Label9.Text = "Password"
		'
		'txtSMTPPassword
		'
		Me.txtSMTPPassword.ForeColor = System.Drawing.Color.Blue
		Me.txtSMTPPassword.Location = New System.Drawing.Point(136, 56)
		Me.txtSMTPPassword.Name = "txtSMTPPassword"
		Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
		Me.txtSMTPPassword.Size = New System.Drawing.Size(232, 21)
		Me.txtSMTPPassword.TabIndex = 1
		Me.txtSMTPPassword.Text = ""
		'
		'Label10
		'
		Me.Label10.Location = New System.Drawing.Point(8, 88)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(112, 16)
		Me.Label10.TabIndex = 0
		Me.Label10.Text = "Server Name"
		'
		'txtSMTPServer
		'
		Me.txtSMTPServer.ForeColor = System.Drawing.Color.Blue
		Me.txtSMTPServer.Location = New System.Drawing.Point(136, 88)
		Me.txtSMTPServer.Name = "txtSMTPServer"
		Me.txtSMTPServer.Size = New System.Drawing.Size(232, 21)
		Me.txtSMTPServer.TabIndex = 2
		Me.txtSMTPServer.Text = ""
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(8, 120)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(96, 16)
		Me.Label11.TabIndex = 0
		Me.Label11.Text = "Sender Address"
		'
		'txtSMTPSenderAddress
		'
		Me.txtSMTPSenderAddress.ForeColor = System.Drawing.Color.Blue
		Me.txtSMTPSenderAddress.Location = New System.Drawing.Point(136, 120)
		Me.txtSMTPSenderAddress.Name = "txtSMTPSenderAddress"
		Me.txtSMTPSenderAddress.Size = New System.Drawing.Size(232, 21)
		Me.txtSMTPSenderAddress.TabIndex = 3
		Me.txtSMTPSenderAddress.Text = ""
		'
		'Label12
		'
		Me.Label12.Location = New System.Drawing.Point(8, 152)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(96, 16)
		Me.Label12.TabIndex = 0
		Me.Label12.Text = "Sender Name"
		'
		'txtSMTPSenderName
		'
		Me.txtSMTPSenderName.ForeColor = System.Drawing.Color.Blue
		Me.txtSMTPSenderName.Location = New System.Drawing.Point(136, 152)
		Me.txtSMTPSenderName.Name = "txtSMTPSenderName"
		Me.txtSMTPSenderName.Size = New System.Drawing.Size(232, 21)
		Me.txtSMTPSenderName.TabIndex = 4
		Me.txtSMTPSenderName.Text = ""
		'
		'chkEmailRetry
		'
		Me.chkEmailRetry.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkEmailRetry.Location = New System.Drawing.Point(8, 296)
		Me.chkEmailRetry.Name = "chkEmailRetry"
		Me.chkEmailRetry.Size = New System.Drawing.Size(296, 24)
		Me.chkEmailRetry.TabIndex = 1
		Me.chkEmailRetry.Text = "Try re-sending failed emails"
		'
		'cmdMailTest
		'
		Me.cmdMailTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdMailTest.Location = New System.Drawing.Point(408, 296)
		Me.cmdMailTest.Name = "cmdMailTest"
		Me.cmdMailTest.Size = New System.Drawing.Size(88, 23)
		Me.cmdMailTest.TabIndex = 3
		Me.cmdMailTest.Text = "Test Settings"
		'
		'cmbMailType
		'
		Me.cmbMailType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMailType.ForeColor = System.Drawing.Color.Blue
		Me.cmbMailType.Items.AddRange(New Object() {"MAPI", "SMTP", "NONE"})
		Me.cmbMailType.Location = New System.Drawing.Point(144, 22)
		Me.cmbMailType.Name = "cmbMailType"
		Me.cmbMailType.Size = New System.Drawing.Size(232, 21)
		Me.cmbMailType.TabIndex = 0
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(8, 24)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(100, 16)
		Me.Label5.TabIndex = 0
		Me.Label5.Text = "Mail Type"
		'
		'cmdClearSettings
		'
		Me.cmdClearSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdClearSettings.Location = New System.Drawing.Point(312, 296)
		Me.cmdClearSettings.Name = "cmdClearSettings"
		Me.cmdClearSettings.Size = New System.Drawing.Size(88, 23)
		Me.cmdClearSettings.TabIndex = 2
		Me.cmdClearSettings.Text = "Clear Settings"
		'
		'grpScheduling
		'
		Me.grpScheduling.Controls.Add(Me.cmdServiceApply)
		Me.grpScheduling.Controls.Add(Me.grpServices)
		Me.grpScheduling.Controls.Add(Me.cmdServiceStart)
		Me.grpScheduling.Location = New System.Drawing.Point(144, 24)
		Me.grpScheduling.Name = "grpScheduling"
		Me.grpScheduling.Size = New System.Drawing.Size(504, 344)
		Me.grpScheduling.TabIndex = 2
		Me.grpScheduling.TabStop = False
		'
		'cmdServiceApply
		'
		Me.cmdServiceApply.Enabled = False
		Me.cmdServiceApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdServiceApply.Location = New System.Drawing.Point(408, 16)
		Me.cmdServiceApply.Name = "cmdServiceApply"
		Me.cmdServiceApply.Size = New System.Drawing.Size(88, 23)
		Me.cmdServiceApply.TabIndex = 1
		Me.cmdServiceApply.Text = "Apply Setting"
		'
		'grpServices
		'
		Me.grpServices.Controls.Add(Me.grpNTService)
		Me.grpServices.Controls.Add(Me.optNoScheduling)
		Me.grpServices.Controls.Add(Me.optBackgroundApp)
		Me.grpServices.Controls.Add(Me.optNTService)
		Me.grpServices.Location = New System.Drawing.Point(8, 8)
		Me.grpServices.Name = "grpServices"
		Me.grpServices.Size = New System.Drawing.Size(392, 320)
		Me.grpServices.TabIndex = 0
		Me.grpServices.TabStop = False
		'
		'grpNTService
		'
		Me.grpNTService.Controls.Add(Me.txtWinDomain)
		Me.grpNTService.Controls.Add(Me.Label13)
		Me.grpNTService.Controls.Add(Me.Label14)
		Me.grpNTService.Controls.Add(Me.txtWinUser)
		Me.grpNTService.Controls.Add(Me.txtWinPassword)
		Me.grpNTService.Controls.Add(Me.Label15)
		Me.grpNTService.Location = New System.Drawing.Point(8, 128)
		Me.grpNTService.Name = "grpNTService"
		Me.grpNTService.Size = New System.Drawing.Size(376, 184)
		Me.grpNTService.TabIndex = 3
		Me.grpNTService.TabStop = False
		Me.grpNTService.Text = "NT Service Logon Credentials"
		Me.grpNTService.Visible = False
		'
		'txtWinDomain
		'
		Me.txtWinDomain.ForeColor = System.Drawing.Color.Blue
		Me.txtWinDomain.Location = New System.Drawing.Point(8, 40)
		Me.txtWinDomain.Name = "txtWinDomain"
		Me.txtWinDomain.Size = New System.Drawing.Size(352, 21)
		Me.txtWinDomain.TabIndex = 0
		Me.txtWinDomain.Text = ""
		'
		'Label13
		'
		Me.Label13.Location = New System.Drawing.Point(8, 24)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(100, 16)
		Me.Label13.TabIndex = 0
		Me.Label13.Text = "Windows Domain"
		'
		'Label14
		'
		Me.Label14.Location = New System.Drawing.Point(8, 72)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(168, 16)
		Me.Label14.TabIndex = 0
		Me.Label14.Text = "Windows User Name"
		'
		'txtWinUser
		'
		Me.txtWinUser.ForeColor = System.Drawing.Color.Blue
		Me.txtWinUser.Location = New System.Drawing.Point(8, 88)
		Me.txtWinUser.Name = "txtWinUser"
		Me.txtWinUser.Size = New System.Drawing.Size(352, 21)
		Me.txtWinUser.TabIndex = 1
		Me.txtWinUser.Text = ""
		'
		'txtWinPassword
		'
		Me.txtWinPassword.ForeColor = System.Drawing.Color.Blue
		Me.txtWinPassword.Location = New System.Drawing.Point(8, 136)
		Me.txtWinPassword.Name = "txtWinPassword"
		Me.txtWinPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
		Me.txtWinPassword.Size = New System.Drawing.Size(352, 21)
		Me.txtWinPassword.TabIndex = 2
		Me.txtWinPassword.Text = ""
		'
		'Label15
		'
		Me.Label15.Location = New System.Drawing.Point(8, 120)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(120, 16)
		Me.Label15.TabIndex = 0
		Me.Label15.Text = "Windows Password"
		'
		'optNoScheduling
		'
		Me.optNoScheduling.Checked = True
		Me.optNoScheduling.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optNoScheduling.Location = New System.Drawing.Point(8, 16)
		Me.optNoScheduling.Name = "optNoScheduling"
		Me.optNoScheduling.Size = New System.Drawing.Size(352, 24)
		Me.optNoScheduling.TabIndex = 0
		Me.optNoScheduling.TabStop = True
		Me.optNoScheduling.Text = "No Scheduling required"
		'
		'optBackgroundApp
		'
		Me.optBackgroundApp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optBackgroundApp.Location = New System.Drawing.Point(8, 56)
		Me.optBackgroundApp.Name = "optBackgroundApp"
		Me.optBackgroundApp.Size = New System.Drawing.Size(352, 24)
		Me.optBackgroundApp.TabIndex = 1
		Me.optBackgroundApp.Text = "Use background scheduling application (recommended)"
		'
		'optNTService
		'
		Me.optNTService.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optNTService.Location = New System.Drawing.Point(8, 96)
		Me.optNTService.Name = "optNTService"
		Me.optNTService.Size = New System.Drawing.Size(352, 24)
		Me.optNTService.TabIndex = 2
		Me.optNTService.Text = "Use NT Service (advanced users on Windows NT, 2000 or later)"
		'
		'cmdServiceStart
		'
		Me.cmdServiceStart.Enabled = False
		Me.cmdServiceStart.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdServiceStart.Location = New System.Drawing.Point(408, 48)
		Me.cmdServiceStart.Name = "cmdServiceStart"
		Me.cmdServiceStart.Size = New System.Drawing.Size(88, 23)
		Me.cmdServiceStart.TabIndex = 2
		Me.cmdServiceStart.Text = "Start Service"
		'
		'grpHouseKeeping
		'
		Me.grpHouseKeeping.Controls.Add(Me.lsvComponents)
		Me.grpHouseKeeping.Controls.Add(Me.cmbAgedValue)
		Me.grpHouseKeeping.Controls.Add(Me.Label17)
		Me.grpHouseKeeping.Controls.Add(Me.cmdTempFolder)
		Me.grpHouseKeeping.Controls.Add(Me.txtTempFolder)
		Me.grpHouseKeeping.Controls.Add(Me.Label16)
		Me.grpHouseKeeping.Controls.Add(Me.GroupBox4)
		Me.grpHouseKeeping.Controls.Add(Me.cmdRegister)
		Me.grpHouseKeeping.Controls.Add(Me.cmbAgedUnit)
		Me.grpHouseKeeping.Controls.Add(Me.cmdPurge)
		Me.grpHouseKeeping.Location = New System.Drawing.Point(144, 24)
		Me.grpHouseKeeping.Name = "grpHouseKeeping"
		Me.grpHouseKeeping.Size = New System.Drawing.Size(504, 344)
		Me.grpHouseKeeping.TabIndex = 2
		Me.grpHouseKeeping.TabStop = False
		'
		'lsvComponents
		'
		Me.lsvComponents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
		Me.lsvComponents.ForeColor = System.Drawing.Color.Blue
		Me.lsvComponents.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
		Me.lsvComponents.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5})
		Me.lsvComponents.Location = New System.Drawing.Point(8, 16)
		Me.lsvComponents.Name = "lsvComponents"
		Me.lsvComponents.Size = New System.Drawing.Size(488, 200)
		Me.lsvComponents.TabIndex = 0
		Me.lsvComponents.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Name"
		Me.ColumnHeader1.Width = 478
		'
		'cmbAgedValue
		'
		Me.cmbAgedValue.ForeColor = System.Drawing.Color.Blue
		Me.cmbAgedValue.Location = New System.Drawing.Point(152, 312)
		Me.cmbAgedValue.Name = "cmbAgedValue"
		Me.cmbAgedValue.Size = New System.Drawing.Size(72, 21)
		Me.cmbAgedValue.TabIndex = 4
		'
		'Label17
		'
		Me.Label17.Location = New System.Drawing.Point(8, 315)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(144, 14)
		Me.Label17.TabIndex = 6
		Me.Label17.Text = "Delete items older than"
		'
		'cmdTempFolder
		'
		Me.cmdTempFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdTempFolder.Image = CType(resources.GetObject("cmdTempFolder.Image"), System.Drawing.Image)
		Me.cmdTempFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdTempFolder.Location = New System.Drawing.Point(432, 280)
		Me.cmdTempFolder.Name = "cmdTempFolder"
		Me.cmdTempFolder.Size = New System.Drawing.Size(64, 23)
		Me.cmdTempFolder.TabIndex = 3
		Me.cmdTempFolder.Text = "..."
		'
		'txtTempFolder
		'
		Me.txtTempFolder.BackColor = System.Drawing.Color.White
		Me.txtTempFolder.ForeColor = System.Drawing.Color.Blue
		Me.txtTempFolder.Location = New System.Drawing.Point(8, 280)
		Me.txtTempFolder.Name = "txtTempFolder"
		Me.txtTempFolder.ReadOnly = True
		Me.txtTempFolder.Size = New System.Drawing.Size(408, 21)
		Me.txtTempFolder.TabIndex = 2
		Me.txtTempFolder.Text = ""
		'
		'Label16
		'
		Me.Label16.Location = New System.Drawing.Point(8, 264)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(264, 16)
		Me.Label16.TabIndex = 3
		Me.Label16.Text = "Temporary Output Folder"
		'
		'GroupBox4
		'
		Me.GroupBox4.Location = New System.Drawing.Point(8, 248)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(488, 8)
		Me.GroupBox4.TabIndex = 2
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Tag = "3dline"
		'
		'cmdRegister
		'
		Me.cmdRegister.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdRegister.Image = CType(resources.GetObject("cmdRegister.Image"), System.Drawing.Image)
		Me.cmdRegister.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdRegister.Location = New System.Drawing.Point(368, 224)
		Me.cmdRegister.Name = "cmdRegister"
		Me.cmdRegister.Size = New System.Drawing.Size(128, 23)
		Me.cmdRegister.TabIndex = 1
		Me.cmdRegister.Text = "Register Component"
		Me.cmdRegister.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmbAgedUnit
		'
		Me.cmbAgedUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbAgedUnit.ForeColor = System.Drawing.Color.Blue
		Me.cmbAgedUnit.Items.AddRange(New Object() {"Minutes", "Hours", "Days", "Weeks", "Months"})
		Me.cmbAgedUnit.Location = New System.Drawing.Point(240, 312)
		Me.cmbAgedUnit.Name = "cmbAgedUnit"
		Me.cmbAgedUnit.Size = New System.Drawing.Size(88, 21)
		Me.cmbAgedUnit.TabIndex = 5
		'
		'cmdPurge
		'
		Me.cmdPurge.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdPurge.Image = CType(resources.GetObject("cmdPurge.Image"), System.Drawing.Image)
		Me.cmdPurge.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdPurge.Location = New System.Drawing.Point(344, 312)
		Me.cmdPurge.Name = "cmdPurge"
		Me.cmdPurge.Size = New System.Drawing.Size(75, 21)
		Me.cmdPurge.TabIndex = 6
		Me.cmdPurge.Text = "Purge"
		Me.cmdPurge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'grpUserDefaults
		'
		Me.grpUserDefaults.Controls.Add(Me.txtDefaultEmail)
		Me.grpUserDefaults.Controls.Add(Me.Label18)
		Me.grpUserDefaults.Controls.Add(Me.txtSig)
		Me.grpUserDefaults.Controls.Add(Me.Label4)
		Me.grpUserDefaults.Controls.Add(Me.Label20)
		Me.grpUserDefaults.Controls.Add(Me.txtDefSubject)
		Me.grpUserDefaults.Location = New System.Drawing.Point(144, 24)
		Me.grpUserDefaults.Name = "grpUserDefaults"
		Me.grpUserDefaults.Size = New System.Drawing.Size(504, 344)
		Me.grpUserDefaults.TabIndex = 2
		Me.grpUserDefaults.TabStop = False
		'
		'txtDefaultEmail
		'
		Me.txtDefaultEmail.ForeColor = System.Drawing.Color.Blue
		Me.txtDefaultEmail.Location = New System.Drawing.Point(8, 80)
		Me.txtDefaultEmail.Multiline = True
		Me.txtDefaultEmail.Name = "txtDefaultEmail"
		Me.txtDefaultEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDefaultEmail.Size = New System.Drawing.Size(488, 128)
		Me.txtDefaultEmail.TabIndex = 0
		Me.txtDefaultEmail.Text = ""
		'
		'Label18
		'
		Me.Label18.Location = New System.Drawing.Point(8, 64)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(216, 16)
		Me.Label18.TabIndex = 0
		Me.Label18.Text = "Default Email Message"
		'
		'txtSig
		'
		Me.txtSig.ForeColor = System.Drawing.Color.Blue
		Me.txtSig.Location = New System.Drawing.Point(8, 232)
		Me.txtSig.Multiline = True
		Me.txtSig.Name = "txtSig"
		Me.txtSig.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtSig.Size = New System.Drawing.Size(488, 96)
		Me.txtSig.TabIndex = 0
		Me.txtSig.Text = ""
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(8, 216)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(216, 16)
		Me.Label4.TabIndex = 0
		Me.Label4.Text = "Default Email Signature"
		'
		'Label20
		'
		Me.Label20.Location = New System.Drawing.Point(8, 16)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(216, 16)
		Me.Label20.TabIndex = 0
		Me.Label20.Text = "Default Email Subject"
		'
		'txtDefSubject
		'
		Me.txtDefSubject.ForeColor = System.Drawing.Color.Blue
		Me.txtDefSubject.Location = New System.Drawing.Point(8, 32)
		Me.txtDefSubject.Name = "txtDefSubject"
		Me.txtDefSubject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDefSubject.Size = New System.Drawing.Size(488, 21)
		Me.txtDefSubject.TabIndex = 0
		Me.txtDefSubject.Text = ""
		'
		'ep
		'
		Me.ep.ContainerControl = Me
		'
		'mnuContacts
		'
		Me.mnuContacts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMAPI, Me.mnuMARS})
		'
		'mnuMAPI
		'
		Me.mnuMAPI.Index = 0
		Me.mnuMAPI.Text = "MAPI Address Book"
		'
		'mnuMARS
		'
		Me.mnuMARS.Index = 1
		Me.mnuMARS.Text = "MARS Address Book"
		'
		'frmOptions
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(656, 411)
		Me.Controls.Add(Me.grpMessaging)
		Me.Controls.Add(Me.grpHouseKeeping)
		Me.Controls.Add(Me.grpScheduling)
		Me.Controls.Add(Me.grpGeneral)
		Me.Controls.Add(Me.grpUserDefaults)
		Me.Controls.Add(Me.NavBarControl1)
		Me.Controls.Add(Me.cmdApply)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.Color.Navy
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "frmOptions"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Options"
		Me.grpGeneral.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpMessaging.ResumeLayout(False)
		Me.grpMAPI.ResumeLayout(False)
		Me.grpSMTP.ResumeLayout(False)
		Me.grpScheduling.ResumeLayout(False)
		Me.grpServices.ResumeLayout(False)
		Me.grpNTService.ResumeLayout(False)
		Me.grpHouseKeeping.ResumeLayout(False)
		Me.grpUserDefaults.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
