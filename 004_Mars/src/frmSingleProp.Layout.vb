Imports DevExpress.XtraNavBar.ViewInfo
Imports ADODB
Imports DevComponents.DotNetBar

Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSingleProp))
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem2 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem3 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem4 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem5 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem6 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem7 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem8 = New DevExpress.XtraNavBar.NavBarItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpGeneral = New System.Windows.Forms.GroupBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtKeyWord = New System.Windows.Forms.TextBox
        Me.txtDBPassword = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbReport = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdDbLoc = New System.Windows.Forms.Button
        Me.txtDBLoc = New System.Windows.Forms.TextBox
        Me.cmdLoc = New System.Windows.Forms.Button
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdConnect = New System.Windows.Forms.Button
        Me.grpSchedule = New System.Windows.Forms.GroupBox
        Me.ucUpdate = New Mars.ucScheduleUpdate
        Me.grpReport = New System.Windows.Forms.GroupBox
        Me.txtFormula = New System.Windows.Forms.TextBox
        Me.cmdAdvanced = New System.Windows.Forms.Button
        Me.cmdTestRpt = New System.Windows.Forms.Button
        Me.lsvParameters = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.cmdParameters = New System.Windows.Forms.Button
        Me.grpOutput = New System.Windows.Forms.GroupBox
        Me.UcDest = New Mars.ucDestination
        Me.grpErrHandle = New System.Windows.Forms.GroupBox
        Me.grpBlank = New System.Windows.Forms.GroupBox
        Me.grpBlankAlert = New System.Windows.Forms.GroupBox
        Me.txtAlertTo = New System.Windows.Forms.TextBox
        Me.cmdAlertTo = New System.Windows.Forms.Button
        Me.txtBlankMsg = New System.Windows.Forms.TextBox
        Me.mnuInserter = New System.Windows.Forms.ContextMenu
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuDefMsg = New System.Windows.Forms.MenuItem
        Me.cmdInsert = New System.Windows.Forms.Button
        Me.optAlert = New System.Windows.Forms.RadioButton
        Me.optAlertandReport = New System.Windows.Forms.RadioButton
        Me.optIgnore = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbRetry = New System.Windows.Forms.NumericUpDown
        Me.chkAssumeFail = New System.Windows.Forms.CheckBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbAssumeFail = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkBlankReport = New System.Windows.Forms.CheckBox
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtID = New System.Windows.Forms.TextBox
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.fbg = New System.Windows.Forms.FolderBrowserDialog
        Me.ep = New System.Windows.Forms.ErrorProvider
        Me.grpTasks = New System.Windows.Forms.GroupBox
        Me.oTask = New Mars.ucTasks
        Me.grpHistory = New System.Windows.Forms.GroupBox
        Me.grpSort = New System.Windows.Forms.GroupBox
        Me.optAsc = New System.Windows.Forms.RadioButton
        Me.optDesc = New System.Windows.Forms.RadioButton
        Me.tvHistory = New System.Windows.Forms.TreeView
        Me.imgTools = New System.Windows.Forms.ImageList(Me.components)
        Me.grpLinking = New System.Windows.Forms.GroupBox
        Me.optStatic = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbValue = New System.Windows.Forms.ComboBox
        Me.cmbColumn = New System.Windows.Forms.ComboBox
        Me.cmbTable = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.UcDSN = New Mars.ucDSN
        Me.cmbKey = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmdValidate = New System.Windows.Forms.Button
        Me.optDynamic = New System.Windows.Forms.RadioButton
        Me.mnuContacts = New System.Windows.Forms.ContextMenu
        Me.mnuMAPI = New System.Windows.Forms.MenuItem
        Me.mnuMARS = New System.Windows.Forms.MenuItem
        Me.mnuSubInsert = New System.Windows.Forms.ContextMenu
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGeneral.SuspendLayout()
        Me.grpSchedule.SuspendLayout()
        Me.grpReport.SuspendLayout()
        Me.grpOutput.SuspendLayout()
        Me.grpErrHandle.SuspendLayout()
        Me.grpBlank.SuspendLayout()
        Me.grpBlankAlert.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.cmbRetry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAssumeFail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTasks.SuspendLayout()
        Me.grpHistory.SuspendLayout()
        Me.grpSort.SuspendLayout()
        Me.grpLinking.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.AllowDrop = True
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.ForeColor = System.Drawing.Color.Navy
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1, Me.NavBarItem2, Me.NavBarItem3, Me.NavBarItem4, Me.NavBarItem5, Me.NavBarItem6, Me.NavBarItem7, Me.NavBarItem8})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.Size = New System.Drawing.Size(140, 438)
        Me.NavBarControl1.Styles.AddReplace("GroupHeader", New DevExpress.Utils.ViewStyleEx("GroupHeader", "NavBarControl", New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), "", True, False, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, System.Drawing.SystemColors.Control, System.Drawing.Color.Navy, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.NavBarControl1.Styles.AddReplace("Item", New DevExpress.Utils.ViewStyleEx("Item", "NavBarControl", New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), "", True, True, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, System.Drawing.SystemColors.Control, System.Drawing.Color.Navy, System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.NavBarControl1.TabIndex = 0
        Me.NavBarControl1.Text = "NavBarControl1"
        Me.NavBarControl1.View = New DevExpress.XtraNavBar.ViewInfo.XP2ViewInfoRegistrator
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "Properties"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.LargeIconsText
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem2), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem3), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem4), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem5), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem6), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem7), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem8)})
        Me.NavBarGroup1.LargeImage = CType(resources.GetObject("NavBarGroup1.LargeImage"), System.Drawing.Image)
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "General"
        Me.NavBarItem1.LargeImage = CType(resources.GetObject("NavBarItem1.LargeImage"), System.Drawing.Image)
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarItem2
        '
        Me.NavBarItem2.Caption = "Schedule"
        Me.NavBarItem2.LargeImage = CType(resources.GetObject("NavBarItem2.LargeImage"), System.Drawing.Image)
        Me.NavBarItem2.Name = "NavBarItem2"
        '
        'NavBarItem3
        '
        Me.NavBarItem3.Caption = "Report"
        Me.NavBarItem3.LargeImage = CType(resources.GetObject("NavBarItem3.LargeImage"), System.Drawing.Image)
        Me.NavBarItem3.Name = "NavBarItem3"
        '
        'NavBarItem4
        '
        Me.NavBarItem4.Caption = "Output"
        Me.NavBarItem4.LargeImage = CType(resources.GetObject("NavBarItem4.LargeImage"), System.Drawing.Image)
        Me.NavBarItem4.Name = "NavBarItem4"
        '
        'NavBarItem5
        '
        Me.NavBarItem5.Caption = "Error Handling"
        Me.NavBarItem5.LargeImage = CType(resources.GetObject("NavBarItem5.LargeImage"), System.Drawing.Image)
        Me.NavBarItem5.Name = "NavBarItem5"
        '
        'NavBarItem6
        '
        Me.NavBarItem6.Caption = "History"
        Me.NavBarItem6.LargeImage = CType(resources.GetObject("NavBarItem6.LargeImage"), System.Drawing.Image)
        Me.NavBarItem6.Name = "NavBarItem6"
        '
        'NavBarItem7
        '
        Me.NavBarItem7.Caption = "Tasks"
        Me.NavBarItem7.LargeImage = CType(resources.GetObject("NavBarItem7.LargeImage"), System.Drawing.Image)
        Me.NavBarItem7.Name = "NavBarItem7"
        '
        'NavBarItem8
        '
        Me.NavBarItem8.Caption = "Linking"
        Me.NavBarItem8.Enabled = False
        Me.NavBarItem8.LargeImage = CType(resources.GetObject("NavBarItem8.LargeImage"), System.Drawing.Image)
        Me.NavBarItem8.Name = "NavBarItem8"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(147, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(152, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(432, 32)
        Me.Label1.TabIndex = 1
        '
        'grpGeneral
        '
        Me.grpGeneral.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGeneral.Controls.Add(Me.txtDesc)
        Me.grpGeneral.Controls.Add(Me.Label7)
        Me.grpGeneral.Controls.Add(Me.Label9)
        Me.grpGeneral.Controls.Add(Me.txtKeyWord)
        Me.grpGeneral.Controls.Add(Me.txtDBPassword)
        Me.grpGeneral.Controls.Add(Me.Label6)
        Me.grpGeneral.Controls.Add(Me.cmbReport)
        Me.grpGeneral.Controls.Add(Me.Label5)
        Me.grpGeneral.Controls.Add(Me.cmdDbLoc)
        Me.grpGeneral.Controls.Add(Me.txtDBLoc)
        Me.grpGeneral.Controls.Add(Me.cmdLoc)
        Me.grpGeneral.Controls.Add(Me.txtFolder)
        Me.grpGeneral.Controls.Add(Me.Label4)
        Me.grpGeneral.Controls.Add(Me.Label3)
        Me.grpGeneral.Controls.Add(Me.txtName)
        Me.grpGeneral.Controls.Add(Me.Label2)
        Me.grpGeneral.Controls.Add(Me.cmdConnect)
        Me.grpGeneral.Location = New System.Drawing.Point(152, 48)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(432, 352)
        Me.grpGeneral.TabIndex = 2
        Me.grpGeneral.TabStop = False
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(8, 264)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(376, 32)
        Me.txtDesc.TabIndex = 31
        Me.txtDesc.Tag = "memo"
        Me.txtDesc.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 248)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(208, 16)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Description (optional)"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 304)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(208, 16)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Keyword (optional)"
        '
        'txtKeyWord
        '
        Me.txtKeyWord.BackColor = System.Drawing.Color.White
        Me.txtKeyWord.ForeColor = System.Drawing.Color.Blue
        Me.txtKeyWord.Location = New System.Drawing.Point(8, 320)
        Me.txtKeyWord.Name = "txtKeyWord"
        Me.txtKeyWord.Size = New System.Drawing.Size(376, 21)
        Me.txtKeyWord.TabIndex = 28
        Me.txtKeyWord.Tag = "memo"
        Me.txtKeyWord.Text = ""
        '
        'txtDBPassword
        '
        Me.txtDBPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBPassword.ForeColor = System.Drawing.Color.Blue
        Me.txtDBPassword.Location = New System.Drawing.Point(8, 168)
        Me.txtDBPassword.Name = "txtDBPassword"
        Me.txtDBPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtDBPassword.Size = New System.Drawing.Size(296, 21)
        Me.txtDBPassword.TabIndex = 27
        Me.txtDBPassword.Text = ""
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(8, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(208, 16)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Database Password (Optional)"
        '
        'cmbReport
        '
        Me.cmbReport.Enabled = False
        Me.cmbReport.ForeColor = System.Drawing.Color.Blue
        Me.cmbReport.Location = New System.Drawing.Point(8, 216)
        Me.cmbReport.Name = "cmbReport"
        Me.cmbReport.Size = New System.Drawing.Size(376, 21)
        Me.cmbReport.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Report Name"
        '
        'cmdDbLoc
        '
        Me.cmdDbLoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDbLoc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDbLoc.Image = CType(resources.GetObject("cmdDbLoc.Image"), System.Drawing.Image)
        Me.cmdDbLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDbLoc.Location = New System.Drawing.Point(328, 120)
        Me.cmdDbLoc.Name = "cmdDbLoc"
        Me.cmdDbLoc.Size = New System.Drawing.Size(56, 21)
        Me.cmdDbLoc.TabIndex = 23
        Me.cmdDbLoc.Text = "..."
        '
        'txtDBLoc
        '
        Me.txtDBLoc.BackColor = System.Drawing.Color.White
        Me.txtDBLoc.ForeColor = System.Drawing.Color.Blue
        Me.txtDBLoc.Location = New System.Drawing.Point(8, 120)
        Me.txtDBLoc.Name = "txtDBLoc"
        Me.txtDBLoc.ReadOnly = True
        Me.txtDBLoc.Size = New System.Drawing.Size(288, 21)
        Me.txtDBLoc.TabIndex = 21
        Me.txtDBLoc.Text = ""
        '
        'cmdLoc
        '
        Me.cmdLoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLoc.Image = CType(resources.GetObject("cmdLoc.Image"), System.Drawing.Image)
        Me.cmdLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLoc.Location = New System.Drawing.Point(328, 72)
        Me.cmdLoc.Name = "cmdLoc"
        Me.cmdLoc.Size = New System.Drawing.Size(56, 21)
        Me.cmdLoc.TabIndex = 20
        Me.cmdLoc.Text = "..."
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.Color.White
        Me.txtFolder.ForeColor = System.Drawing.Color.Blue
        Me.txtFolder.Location = New System.Drawing.Point(8, 72)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(288, 21)
        Me.txtFolder.TabIndex = 19
        Me.txtFolder.Tag = "1"
        Me.txtFolder.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 16)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Create In"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Database Location"
        '
        'txtName
        '
        Me.txtName.ForeColor = System.Drawing.Color.Blue
        Me.txtName.Location = New System.Drawing.Point(8, 32)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(376, 21)
        Me.txtName.TabIndex = 16
        Me.txtName.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Schedule Name"
        '
        'cmdConnect
        '
        Me.cmdConnect.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConnect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdConnect.Location = New System.Drawing.Point(328, 168)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(56, 21)
        Me.cmdConnect.TabIndex = 22
        Me.cmdConnect.Text = "Connect"
        '
        'grpSchedule
        '
        Me.grpSchedule.Controls.Add(Me.ucUpdate)
        Me.grpSchedule.Location = New System.Drawing.Point(152, 48)
        Me.grpSchedule.Name = "grpSchedule"
        Me.grpSchedule.Size = New System.Drawing.Size(432, 352)
        Me.grpSchedule.TabIndex = 3
        Me.grpSchedule.TabStop = False
        Me.grpSchedule.Visible = False
        '
        'ucUpdate
        '
        Me.ucUpdate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucUpdate.Location = New System.Drawing.Point(24, 16)
        Me.ucUpdate.Name = "ucUpdate"
        Me.ucUpdate.Size = New System.Drawing.Size(384, 328)
        Me.ucUpdate.TabIndex = 0
        '
        'grpReport
        '
        Me.grpReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpReport.Controls.Add(Me.txtFormula)
        Me.grpReport.Controls.Add(Me.cmdAdvanced)
        Me.grpReport.Controls.Add(Me.cmdTestRpt)
        Me.grpReport.Controls.Add(Me.lsvParameters)
        Me.grpReport.Controls.Add(Me.cmdParameters)
        Me.grpReport.Location = New System.Drawing.Point(152, 48)
        Me.grpReport.Name = "grpReport"
        Me.grpReport.Size = New System.Drawing.Size(432, 352)
        Me.grpReport.TabIndex = 4
        Me.grpReport.TabStop = False
        Me.grpReport.Visible = False
        '
        'txtFormula
        '
        Me.txtFormula.Location = New System.Drawing.Point(16, 320)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.TabIndex = 25
        Me.txtFormula.Text = ""
        Me.txtFormula.Visible = False
        '
        'cmdAdvanced
        '
        Me.cmdAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdvanced.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdvanced.ForeColor = System.Drawing.Color.Navy
        Me.cmdAdvanced.Location = New System.Drawing.Point(248, 320)
        Me.cmdAdvanced.Name = "cmdAdvanced"
        Me.cmdAdvanced.TabIndex = 24
        Me.cmdAdvanced.Text = "Advanced"
        '
        'cmdTestRpt
        '
        Me.cmdTestRpt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestRpt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestRpt.ForeColor = System.Drawing.Color.Navy
        Me.cmdTestRpt.Location = New System.Drawing.Point(336, 320)
        Me.cmdTestRpt.Name = "cmdTestRpt"
        Me.cmdTestRpt.TabIndex = 16
        Me.cmdTestRpt.Text = "Preview"
        '
        'lsvParameters
        '
        Me.lsvParameters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvParameters.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvParameters.ForeColor = System.Drawing.Color.Blue
        Me.lsvParameters.FullRowSelect = True
        Me.lsvParameters.Location = New System.Drawing.Point(3, 16)
        Me.lsvParameters.Name = "lsvParameters"
        Me.lsvParameters.Size = New System.Drawing.Size(421, 296)
        Me.lsvParameters.TabIndex = 15
        Me.lsvParameters.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Parameter Name"
        Me.ColumnHeader1.Width = 210
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Parameter Value"
        Me.ColumnHeader2.Width = 204
        '
        'cmdParameters
        '
        Me.cmdParameters.BackColor = System.Drawing.SystemColors.Control
        Me.cmdParameters.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdParameters.ForeColor = System.Drawing.Color.Navy
        Me.cmdParameters.Location = New System.Drawing.Point(160, 320)
        Me.cmdParameters.Name = "cmdParameters"
        Me.cmdParameters.TabIndex = 24
        Me.cmdParameters.Text = "Parameters"
        '
        'grpOutput
        '
        Me.grpOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutput.Controls.Add(Me.UcDest)
        Me.grpOutput.Location = New System.Drawing.Point(152, 48)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(432, 352)
        Me.grpOutput.TabIndex = 5
        Me.grpOutput.TabStop = False
        Me.grpOutput.Visible = False
        '
        'UcDest
        '
        Me.UcDest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcDest.Location = New System.Drawing.Point(8, 16)
        Me.UcDest.Name = "UcDest"
        Me.UcDest.Size = New System.Drawing.Size(416, 328)
        Me.UcDest.TabIndex = 0
        '
        'grpErrHandle
        '
        Me.grpErrHandle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpErrHandle.Controls.Add(Me.grpBlank)
        Me.grpErrHandle.Controls.Add(Me.GroupBox4)
        Me.grpErrHandle.Controls.Add(Me.chkBlankReport)
        Me.grpErrHandle.Location = New System.Drawing.Point(152, 48)
        Me.grpErrHandle.Name = "grpErrHandle"
        Me.grpErrHandle.Size = New System.Drawing.Size(432, 352)
        Me.grpErrHandle.TabIndex = 6
        Me.grpErrHandle.TabStop = False
        Me.grpErrHandle.Visible = False
        '
        'grpBlank
        '
        Me.grpBlank.Controls.Add(Me.grpBlankAlert)
        Me.grpBlank.Controls.Add(Me.optAlert)
        Me.grpBlank.Controls.Add(Me.optAlertandReport)
        Me.grpBlank.Controls.Add(Me.optIgnore)
        Me.grpBlank.Location = New System.Drawing.Point(4, 120)
        Me.grpBlank.Name = "grpBlank"
        Me.grpBlank.Size = New System.Drawing.Size(424, 224)
        Me.grpBlank.TabIndex = 10
        Me.grpBlank.TabStop = False
        Me.grpBlank.Visible = False
        '
        'grpBlankAlert
        '
        Me.grpBlankAlert.Controls.Add(Me.txtAlertTo)
        Me.grpBlankAlert.Controls.Add(Me.cmdAlertTo)
        Me.grpBlankAlert.Controls.Add(Me.txtBlankMsg)
        Me.grpBlankAlert.Controls.Add(Me.cmdInsert)
        Me.grpBlankAlert.Location = New System.Drawing.Point(8, 64)
        Me.grpBlankAlert.Name = "grpBlankAlert"
        Me.grpBlankAlert.Size = New System.Drawing.Size(408, 152)
        Me.grpBlankAlert.TabIndex = 1
        Me.grpBlankAlert.TabStop = False
        '
        'txtAlertTo
        '
        Me.txtAlertTo.ForeColor = System.Drawing.Color.Blue
        Me.txtAlertTo.Location = New System.Drawing.Point(64, 17)
        Me.txtAlertTo.Name = "txtAlertTo"
        Me.txtAlertTo.Size = New System.Drawing.Size(320, 21)
        Me.txtAlertTo.TabIndex = 1
        Me.txtAlertTo.Tag = "memo"
        Me.txtAlertTo.Text = ""
        '
        'cmdAlertTo
        '
        Me.cmdAlertTo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAlertTo.Image = CType(resources.GetObject("cmdAlertTo.Image"), System.Drawing.Image)
        Me.cmdAlertTo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlertTo.Location = New System.Drawing.Point(8, 17)
        Me.cmdAlertTo.Name = "cmdAlertTo"
        Me.cmdAlertTo.Size = New System.Drawing.Size(48, 21)
        Me.cmdAlertTo.TabIndex = 0
        Me.cmdAlertTo.Text = "To..."
        Me.cmdAlertTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBlankMsg
        '
        Me.txtBlankMsg.ContextMenu = Me.mnuInserter
        Me.txtBlankMsg.ForeColor = System.Drawing.Color.Blue
        Me.txtBlankMsg.Location = New System.Drawing.Point(8, 48)
        Me.txtBlankMsg.Multiline = True
        Me.txtBlankMsg.Name = "txtBlankMsg"
        Me.txtBlankMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBlankMsg.Size = New System.Drawing.Size(376, 64)
        Me.txtBlankMsg.TabIndex = 1
        Me.txtBlankMsg.Tag = "memo"
        Me.txtBlankMsg.Text = ""
        '
        'mnuInserter
        '
        Me.mnuInserter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.MenuItem3, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.MenuItem6, Me.mnuSelectAll, Me.MenuItem7, Me.MenuItem1})
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "Undo"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 2
        Me.mnuCut.Text = "Cut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 3
        Me.mnuCopy.Text = "Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 4
        Me.mnuPaste.Text = "Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 5
        Me.mnuDelete.Text = "Delete"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select All"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 9
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem4, Me.mnuDatabase, Me.MenuItem5, Me.mnuDefMsg})
        Me.MenuItem1.Text = "Insert"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Constants"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'mnuDatabase
        '
        Me.mnuDatabase.Index = 2
        Me.mnuDatabase.Text = "Database Field"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'mnuDefMsg
        '
        Me.mnuDefMsg.Index = 4
        Me.mnuDefMsg.Text = "Default Message"
        '
        'cmdInsert
        '
        Me.cmdInsert.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdInsert.Image = CType(resources.GetObject("cmdInsert.Image"), System.Drawing.Image)
        Me.cmdInsert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInsert.Location = New System.Drawing.Point(360, 120)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(24, 23)
        Me.cmdInsert.TabIndex = 25
        Me.cmdInsert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optAlert
        '
        Me.optAlert.Checked = True
        Me.optAlert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAlert.Location = New System.Drawing.Point(8, 16)
        Me.optAlert.Name = "optAlert"
        Me.optAlert.TabIndex = 0
        Me.optAlert.TabStop = True
        Me.optAlert.Text = "Send an alert"
        '
        'optAlertandReport
        '
        Me.optAlertandReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAlertandReport.Location = New System.Drawing.Point(128, 16)
        Me.optAlertandReport.Name = "optAlertandReport"
        Me.optAlertandReport.Size = New System.Drawing.Size(176, 24)
        Me.optAlertandReport.TabIndex = 0
        Me.optAlertandReport.Text = "Send an alert and the report"
        '
        'optIgnore
        '
        Me.optIgnore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optIgnore.Location = New System.Drawing.Point(8, 40)
        Me.optIgnore.Name = "optIgnore"
        Me.optIgnore.Size = New System.Drawing.Size(168, 24)
        Me.optIgnore.TabIndex = 0
        Me.optIgnore.Text = "Ignore the report"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbRetry)
        Me.GroupBox4.Controls.Add(Me.chkAssumeFail)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.cmbAssumeFail)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(424, 80)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Error Handling"
        '
        'cmbRetry
        '
        Me.cmbRetry.Location = New System.Drawing.Point(248, 24)
        Me.cmbRetry.Name = "cmbRetry"
        Me.cmbRetry.Size = New System.Drawing.Size(64, 21)
        Me.cmbRetry.TabIndex = 3
        Me.cmbRetry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAssumeFail
        '
        Me.chkAssumeFail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAssumeFail.Location = New System.Drawing.Point(8, 48)
        Me.chkAssumeFail.Name = "chkAssumeFail"
        Me.chkAssumeFail.Size = New System.Drawing.Size(232, 24)
        Me.chkAssumeFail.TabIndex = 2
        Me.chkAssumeFail.Text = "Treat as failed if not completed in (mins)"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 26)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(216, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "On error, retry executing the schedule"
        '
        'cmbAssumeFail
        '
        Me.cmbAssumeFail.Location = New System.Drawing.Point(248, 50)
        Me.cmbAssumeFail.Name = "cmbAssumeFail"
        Me.cmbAssumeFail.Size = New System.Drawing.Size(64, 21)
        Me.cmbAssumeFail.TabIndex = 3
        Me.cmbAssumeFail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(317, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 14)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "times"
        '
        'chkBlankReport
        '
        Me.chkBlankReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBlankReport.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkBlankReport.Location = New System.Drawing.Point(12, 96)
        Me.chkBlankReport.Name = "chkBlankReport"
        Me.chkBlankReport.Size = New System.Drawing.Size(232, 24)
        Me.chkBlankReport.TabIndex = 8
        Me.chkBlankReport.Text = "Perform checks for blank report"
        '
        'cmdApply
        '
        Me.cmdApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdApply.Enabled = False
        Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdApply.Location = New System.Drawing.Point(512, 406)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.TabIndex = 9
        Me.cmdApply.Text = "&Apply"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Location = New System.Drawing.Point(424, 406)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Location = New System.Drawing.Point(336, 406)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(152, 408)
        Me.txtID.Name = "txtID"
        Me.txtID.TabIndex = 10
        Me.txtID.Text = ""
        Me.txtID.Visible = False
        '
        'ep
        '
        Me.ep.ContainerControl = Me
        '
        'grpTasks
        '
        Me.grpTasks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTasks.Controls.Add(Me.oTask)
        Me.grpTasks.Location = New System.Drawing.Point(152, 48)
        Me.grpTasks.Name = "grpTasks"
        Me.grpTasks.Size = New System.Drawing.Size(432, 352)
        Me.grpTasks.TabIndex = 11
        Me.grpTasks.TabStop = False
        Me.grpTasks.Visible = False
        '
        'oTask
        '
        Me.oTask.BackColor = System.Drawing.SystemColors.Control
        Me.oTask.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oTask.ForeColor = System.Drawing.Color.Navy
        Me.oTask.Location = New System.Drawing.Point(8, 16)
        Me.oTask.Name = "oTask"
        Me.oTask.Size = New System.Drawing.Size(416, 328)
        Me.oTask.TabIndex = 0
        '
        'grpHistory
        '
        Me.grpHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHistory.Controls.Add(Me.grpSort)
        Me.grpHistory.Controls.Add(Me.tvHistory)
        Me.grpHistory.Location = New System.Drawing.Point(152, 48)
        Me.grpHistory.Name = "grpHistory"
        Me.grpHistory.Size = New System.Drawing.Size(432, 352)
        Me.grpHistory.TabIndex = 16
        Me.grpHistory.TabStop = False
        '
        'grpSort
        '
        Me.grpSort.Controls.Add(Me.optAsc)
        Me.grpSort.Controls.Add(Me.optDesc)
        Me.grpSort.Location = New System.Drawing.Point(8, 16)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.Size = New System.Drawing.Size(272, 48)
        Me.grpSort.TabIndex = 2
        Me.grpSort.TabStop = False
        Me.grpSort.Text = "Sort"
        '
        'optAsc
        '
        Me.optAsc.Checked = True
        Me.optAsc.Location = New System.Drawing.Point(16, 16)
        Me.optAsc.Name = "optAsc"
        Me.optAsc.Size = New System.Drawing.Size(120, 24)
        Me.optAsc.TabIndex = 1
        Me.optAsc.TabStop = True
        Me.optAsc.Tag = "ASC"
        Me.optAsc.Text = "Ascending Order"
        '
        'optDesc
        '
        Me.optDesc.Location = New System.Drawing.Point(144, 16)
        Me.optDesc.Name = "optDesc"
        Me.optDesc.Size = New System.Drawing.Size(120, 24)
        Me.optDesc.TabIndex = 0
        Me.optDesc.Tag = "DESC"
        Me.optDesc.Text = "Descending Order"
        '
        'tvHistory
        '
        Me.tvHistory.ImageList = Me.imgTools
        Me.tvHistory.Location = New System.Drawing.Point(8, 72)
        Me.tvHistory.Name = "tvHistory"
        Me.tvHistory.Size = New System.Drawing.Size(416, 272)
        Me.tvHistory.TabIndex = 0
        '
        'imgTools
        '
        Me.imgTools.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgTools.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTools.ImageStream = CType(resources.GetObject("imgTools.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTools.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpLinking
        '
        Me.grpLinking.Controls.Add(Me.optStatic)
        Me.grpLinking.Controls.Add(Me.GroupBox1)
        Me.grpLinking.Controls.Add(Me.GroupBox2)
        Me.grpLinking.Controls.Add(Me.UcDSN)
        Me.grpLinking.Controls.Add(Me.cmbKey)
        Me.grpLinking.Controls.Add(Me.Label23)
        Me.grpLinking.Controls.Add(Me.cmdValidate)
        Me.grpLinking.Controls.Add(Me.optDynamic)
        Me.grpLinking.Location = New System.Drawing.Point(152, 48)
        Me.grpLinking.Name = "grpLinking"
        Me.grpLinking.Size = New System.Drawing.Size(432, 352)
        Me.grpLinking.TabIndex = 17
        Me.grpLinking.TabStop = False
        '
        'optStatic
        '
        Me.optStatic.Location = New System.Drawing.Point(16, 56)
        Me.optStatic.Name = "optStatic"
        Me.optStatic.Size = New System.Drawing.Size(184, 24)
        Me.optStatic.TabIndex = 16
        Me.optStatic.Text = "Populate from static data"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(8, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 8)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "3dline"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.cmbValue)
        Me.GroupBox2.Controls.Add(Me.cmbColumn)
        Me.GroupBox2.Controls.Add(Me.cmbTable)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 112)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(352, 16)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "Please select the column that holds the required xxx"
        '
        'cmbValue
        '
        Me.cmbValue.Enabled = False
        Me.cmbValue.Location = New System.Drawing.Point(8, 80)
        Me.cmbValue.Name = "cmbValue"
        Me.cmbValue.Size = New System.Drawing.Size(168, 21)
        Me.cmbValue.TabIndex = 7
        '
        'cmbColumn
        '
        Me.cmbColumn.Enabled = False
        Me.cmbColumn.Location = New System.Drawing.Point(184, 32)
        Me.cmbColumn.Name = "cmbColumn"
        Me.cmbColumn.Size = New System.Drawing.Size(168, 21)
        Me.cmbColumn.TabIndex = 6
        '
        'cmbTable
        '
        Me.cmbTable.Enabled = False
        Me.cmbTable.Location = New System.Drawing.Point(8, 32)
        Me.cmbTable.Name = "cmbTable"
        Me.cmbTable.Size = New System.Drawing.Size(168, 21)
        Me.cmbTable.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(384, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Please select the table and column that must equal the provided parameter"
        '
        'UcDSN
        '
        Me.UcDSN.BackColor = System.Drawing.SystemColors.Control
        Me.UcDSN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcDSN.ForeColor = System.Drawing.Color.Navy
        Me.UcDSN.Location = New System.Drawing.Point(16, 88)
        Me.UcDSN.Name = "UcDSN"
        Me.UcDSN.Size = New System.Drawing.Size(408, 112)
        Me.UcDSN.TabIndex = 13
        '
        'cmbKey
        '
        Me.cmbKey.Location = New System.Drawing.Point(16, 32)
        Me.cmbKey.Name = "cmbKey"
        Me.cmbKey.Size = New System.Drawing.Size(400, 21)
        Me.cmbKey.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 11
        Me.Label23.Text = "Key Parameter"
        '
        'cmdValidate
        '
        Me.cmdValidate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdValidate.Location = New System.Drawing.Point(176, 208)
        Me.cmdValidate.Name = "cmdValidate"
        Me.cmdValidate.TabIndex = 5
        Me.cmdValidate.Text = "Connect..."
        '
        'optDynamic
        '
        Me.optDynamic.Location = New System.Drawing.Point(216, 56)
        Me.optDynamic.Name = "optDynamic"
        Me.optDynamic.Size = New System.Drawing.Size(200, 24)
        Me.optDynamic.TabIndex = 16
        Me.optDynamic.Text = "Populate with data from database"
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
        'mnuSubInsert
        '
        Me.mnuSubInsert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem15})
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 0
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem16, Me.MenuItem17, Me.MenuItem18, Me.MenuItem8, Me.MenuItem9})
        Me.MenuItem15.Text = "Insert"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 0
        Me.MenuItem16.Text = "Constants"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 1
        Me.MenuItem17.Text = "-"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "Database Field"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 4
        Me.MenuItem9.Text = "Default Message"
        '
        'frmSingleProp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(594, 438)
        Me.Controls.Add(Me.grpErrHandle)
        Me.Controls.Add(Me.grpLinking)
        Me.Controls.Add(Me.grpReport)
        Me.Controls.Add(Me.grpGeneral)
        Me.Controls.Add(Me.grpOutput)
        Me.Controls.Add(Me.grpSchedule)
        Me.Controls.Add(Me.grpHistory)
        Me.Controls.Add(Me.grpTasks)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmSingleProp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Single Schedule Properties"
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGeneral.ResumeLayout(False)
        Me.grpSchedule.ResumeLayout(False)
        Me.grpReport.ResumeLayout(False)
        Me.grpOutput.ResumeLayout(False)
        Me.grpErrHandle.ResumeLayout(False)
        Me.grpBlank.ResumeLayout(False)
        Me.grpBlankAlert.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.cmbRetry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAssumeFail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTasks.ResumeLayout(False)
        Me.grpHistory.ResumeLayout(False)
        Me.grpSort.ResumeLayout(False)
        Me.grpLinking.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
