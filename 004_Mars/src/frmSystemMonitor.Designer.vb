Partial Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem2 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem3 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem4 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem5 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpSingle As System.Windows.Forms.GroupBox
    Friend WithEvents tvSingle As System.Windows.Forms.TreeView
    Friend WithEvents NavBarItem6 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents grpPackage As System.Windows.Forms.GroupBox
    Friend WithEvents tvPackage As System.Windows.Forms.TreeView
    Friend WithEvents optPackageDesc As System.Windows.Forms.RadioButton
    Friend WithEvents optPackageAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optSingleAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optSingleDesc As System.Windows.Forms.RadioButton
    Friend WithEvents grpPackageSort As System.Windows.Forms.GroupBox
    Friend WithEvents grpSingleSort As System.Windows.Forms.GroupBox
    Friend WithEvents grpLog As System.Windows.Forms.GroupBox
    Friend WithEvents lsvLog As System.Windows.Forms.ListView
    Friend WithEvents cmdClearLog As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpQue As System.Windows.Forms.GroupBox
    Friend WithEvents lsvEmailQueue As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRemoveOne As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveAll As System.Windows.Forms.Button
    Friend WithEvents cmdSendNow As System.Windows.Forms.Button
    Friend WithEvents grpTaskManager As System.Windows.Forms.GroupBox
    Friend WithEvents lsvTaskManager As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpErrorLog As System.Windows.Forms.GroupBox
    Friend WithEvents txtErrorLog As System.Windows.Forms.TextBox
    Friend WithEvents imgSingle As System.Windows.Forms.ImageList
    Friend WithEvents imgPackage As System.Windows.Forms.ImageList
    Friend WithEvents NavBarItem7 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents grpEventHistory As System.Windows.Forms.GroupBox
    Friend WithEvents NavBarItem8 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents grpSort As System.Windows.Forms.GroupBox
    Friend WithEvents optAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optDesc As System.Windows.Forms.RadioButton
    Friend WithEvents tvHistory As System.Windows.Forms.TreeView
    Friend WithEvents imgHistory As System.Windows.Forms.ImageList
    Friend WithEvents grpAutoHistory As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tvAutoHistory As System.Windows.Forms.TreeView
    Friend WithEvents optAutoAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optAutoDesc As System.Windows.Forms.RadioButton
    Friend WithEvents mnuTaskMan As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSystemMonitor))
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem2 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem7 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem8 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem3 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem4 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem5 = New DevExpress.XtraNavBar.NavBarItem
        Me.NavBarItem6 = New DevExpress.XtraNavBar.NavBarItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpSingle = New System.Windows.Forms.GroupBox
        Me.grpSingleSort = New System.Windows.Forms.GroupBox
        Me.optSingleAsc = New System.Windows.Forms.RadioButton
        Me.optSingleDesc = New System.Windows.Forms.RadioButton
        Me.tvSingle = New System.Windows.Forms.TreeView
        Me.imgSingle = New System.Windows.Forms.ImageList(Me.components)
        Me.grpPackage = New System.Windows.Forms.GroupBox
        Me.grpPackageSort = New System.Windows.Forms.GroupBox
        Me.optPackageAsc = New System.Windows.Forms.RadioButton
        Me.optPackageDesc = New System.Windows.Forms.RadioButton
        Me.tvPackage = New System.Windows.Forms.TreeView
        Me.imgPackage = New System.Windows.Forms.ImageList(Me.components)
        Me.grpLog = New System.Windows.Forms.GroupBox
        Me.cmdClearLog = New System.Windows.Forms.Button
        Me.lsvLog = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.grpQue = New System.Windows.Forms.GroupBox
        Me.cmdSendNow = New System.Windows.Forms.Button
        Me.cmdRemoveAll = New System.Windows.Forms.Button
        Me.cmdRemoveOne = New System.Windows.Forms.Button
        Me.lsvEmailQueue = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.grpTaskManager = New System.Windows.Forms.GroupBox
        Me.lsvTaskManager = New System.Windows.Forms.ListView
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.grpErrorLog = New System.Windows.Forms.GroupBox
        Me.txtErrorLog = New System.Windows.Forms.TextBox
        Me.grpEventHistory = New System.Windows.Forms.GroupBox
        Me.grpSort = New System.Windows.Forms.GroupBox
        Me.optAsc = New System.Windows.Forms.RadioButton
        Me.optDesc = New System.Windows.Forms.RadioButton
        Me.tvHistory = New System.Windows.Forms.TreeView
        Me.imgHistory = New System.Windows.Forms.ImageList(Me.components)
        Me.grpAutoHistory = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optAutoAsc = New System.Windows.Forms.RadioButton
        Me.optAutoDesc = New System.Windows.Forms.RadioButton
        Me.tvAutoHistory = New System.Windows.Forms.TreeView
        Me.mnuTaskMan = New System.Windows.Forms.ContextMenu
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSingle.SuspendLayout()
        Me.grpSingleSort.SuspendLayout()
        Me.grpPackage.SuspendLayout()
        Me.grpPackageSort.SuspendLayout()
        Me.grpLog.SuspendLayout()
        Me.grpQue.SuspendLayout()
        Me.grpTaskManager.SuspendLayout()
        Me.grpErrorLog.SuspendLayout()
        Me.grpEventHistory.SuspendLayout()
        Me.grpSort.SuspendLayout()
        Me.grpAutoHistory.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.AllowDrop = True
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1, Me.NavBarItem2, Me.NavBarItem3, Me.NavBarItem4, Me.NavBarItem5, Me.NavBarItem6, Me.NavBarItem7, Me.NavBarItem8})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.Size = New System.Drawing.Size(140, 465)
        Me.NavBarControl1.Styles.AddReplace("GroupHeader", New DevExpress.Utils.ViewStyleEx("GroupHeader", "NavBarControl", New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), "", True, False, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, System.Drawing.SystemColors.Control, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.NavBarControl1.Styles.AddReplace("Item", New DevExpress.Utils.ViewStyleEx("Item", "NavBarControl", New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)), "", True, True, False, DevExpress.Utils.HorzAlignment.Center, DevExpress.Utils.VertAlignment.Center, Nothing, System.Drawing.SystemColors.Control, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Empty, System.Drawing.Drawing2D.LinearGradientMode.Horizontal))
        Me.NavBarControl1.TabIndex = 0
        Me.NavBarControl1.Text = "NavBarControl1"
        Me.NavBarControl1.View = New DevExpress.XtraNavBar.ViewInfo.XP2ViewInfoRegistrator
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "MARS System"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem2), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem7), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem8), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem3), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem4), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem5), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem6)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "Single Schedule History"
        Me.NavBarItem1.LargeImage = CType(resources.GetObject("NavBarItem1.LargeImage"), System.Drawing.Image)
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarItem2
        '
        Me.NavBarItem2.Caption = "Package History"
        Me.NavBarItem2.LargeImage = CType(resources.GetObject("NavBarItem2.LargeImage"), System.Drawing.Image)
        Me.NavBarItem2.Name = "NavBarItem2"
        '
        'NavBarItem7
        '
        Me.NavBarItem7.Caption = "Automation Schedule History"
        Me.NavBarItem7.LargeImage = CType(resources.GetObject("NavBarItem7.LargeImage"), System.Drawing.Image)
        Me.NavBarItem7.Name = "NavBarItem7"
        '
        'NavBarItem8
        '
        Me.NavBarItem8.Caption = "Event-Based Schedule History"
        Me.NavBarItem8.LargeImage = CType(resources.GetObject("NavBarItem8.LargeImage"), System.Drawing.Image)
        Me.NavBarItem8.Name = "NavBarItem8"
        '
        'NavBarItem3
        '
        Me.NavBarItem3.Caption = "Email Log"
        Me.NavBarItem3.LargeImage = CType(resources.GetObject("NavBarItem3.LargeImage"), System.Drawing.Image)
        Me.NavBarItem3.Name = "NavBarItem3"
        '
        'NavBarItem4
        '
        Me.NavBarItem4.Caption = "Email Queue"
        Me.NavBarItem4.LargeImage = CType(resources.GetObject("NavBarItem4.LargeImage"), System.Drawing.Image)
        Me.NavBarItem4.Name = "NavBarItem4"
        '
        'NavBarItem5
        '
        Me.NavBarItem5.Caption = "Schedule Manager"
        Me.NavBarItem5.LargeImage = CType(resources.GetObject("NavBarItem5.LargeImage"), System.Drawing.Image)
        Me.NavBarItem5.Name = "NavBarItem5"
        '
        'NavBarItem6
        '
        Me.NavBarItem6.Caption = "Error Log"
        Me.NavBarItem6.LargeImage = CType(resources.GetObject("NavBarItem6.LargeImage"), System.Drawing.Image)
        Me.NavBarItem6.Name = "NavBarItem6"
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
        Me.Label1.Size = New System.Drawing.Size(590, 32)
        Me.Label1.TabIndex = 14
        '
        'grpSingle
        '
        Me.grpSingle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSingle.Controls.Add(Me.grpSingleSort)
        Me.grpSingle.Controls.Add(Me.tvSingle)
        Me.grpSingle.Location = New System.Drawing.Point(152, 48)
        Me.grpSingle.Name = "grpSingle"
        Me.grpSingle.Size = New System.Drawing.Size(590, 414)
        Me.grpSingle.TabIndex = 15
        Me.grpSingle.TabStop = False
        '
        'grpSingleSort
        '
        Me.grpSingleSort.Controls.Add(Me.optSingleAsc)
        Me.grpSingleSort.Controls.Add(Me.optSingleDesc)
        Me.grpSingleSort.Location = New System.Drawing.Point(8, 8)
        Me.grpSingleSort.Name = "grpSingleSort"
        Me.grpSingleSort.Size = New System.Drawing.Size(272, 48)
        Me.grpSingleSort.TabIndex = 2
        Me.grpSingleSort.TabStop = False
        Me.grpSingleSort.Text = "Sort"
        '
        'optSingleAsc
        '
        Me.optSingleAsc.Checked = True
        Me.optSingleAsc.Location = New System.Drawing.Point(16, 16)
        Me.optSingleAsc.Name = "optSingleAsc"
        Me.optSingleAsc.Size = New System.Drawing.Size(120, 24)
        Me.optSingleAsc.TabIndex = 1
        Me.optSingleAsc.TabStop = True
        Me.optSingleAsc.Tag = "ASC"
        Me.optSingleAsc.Text = "Ascending Order"
        '
        'optSingleDesc
        '
        Me.optSingleDesc.Location = New System.Drawing.Point(144, 16)
        Me.optSingleDesc.Name = "optSingleDesc"
        Me.optSingleDesc.Size = New System.Drawing.Size(120, 24)
        Me.optSingleDesc.TabIndex = 0
        Me.optSingleDesc.Tag = "DESC"
        Me.optSingleDesc.Text = "Descending Order"
        '
        'tvSingle
        '
        Me.tvSingle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvSingle.ImageList = Me.imgSingle
        Me.tvSingle.Location = New System.Drawing.Point(8, 78)
        Me.tvSingle.Name = "tvSingle"
        Me.tvSingle.Size = New System.Drawing.Size(574, 328)
        Me.tvSingle.TabIndex = 0
        '
        'imgSingle
        '
        Me.imgSingle.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgSingle.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgSingle.ImageStream = CType(resources.GetObject("imgSingle.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSingle.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpPackage
        '
        Me.grpPackage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPackage.Controls.Add(Me.grpPackageSort)
        Me.grpPackage.Controls.Add(Me.tvPackage)
        Me.grpPackage.Location = New System.Drawing.Point(152, 48)
        Me.grpPackage.Name = "grpPackage"
        Me.grpPackage.Size = New System.Drawing.Size(590, 414)
        Me.grpPackage.TabIndex = 16
        Me.grpPackage.TabStop = False
        '
        'grpPackageSort
        '
        Me.grpPackageSort.Controls.Add(Me.optPackageAsc)
        Me.grpPackageSort.Controls.Add(Me.optPackageDesc)
        Me.grpPackageSort.Location = New System.Drawing.Point(8, 8)
        Me.grpPackageSort.Name = "grpPackageSort"
        Me.grpPackageSort.Size = New System.Drawing.Size(272, 48)
        Me.grpPackageSort.TabIndex = 1
        Me.grpPackageSort.TabStop = False
        Me.grpPackageSort.Text = "Sort"
        '
        'optPackageAsc
        '
        Me.optPackageAsc.Checked = True
        Me.optPackageAsc.Location = New System.Drawing.Point(16, 16)
        Me.optPackageAsc.Name = "optPackageAsc"
        Me.optPackageAsc.Size = New System.Drawing.Size(120, 24)
        Me.optPackageAsc.TabIndex = 1
        Me.optPackageAsc.TabStop = True
        Me.optPackageAsc.Tag = "ASC"
        Me.optPackageAsc.Text = "Ascending Order"
        '
        'optPackageDesc
        '
        Me.optPackageDesc.Location = New System.Drawing.Point(144, 16)
        Me.optPackageDesc.Name = "optPackageDesc"
        Me.optPackageDesc.Size = New System.Drawing.Size(120, 24)
        Me.optPackageDesc.TabIndex = 0
        Me.optPackageDesc.Tag = "DESC"
        Me.optPackageDesc.Text = "Descending Order"
        '
        'tvPackage
        '
        Me.tvPackage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvPackage.ImageList = Me.imgPackage
        Me.tvPackage.Location = New System.Drawing.Point(8, 69)
        Me.tvPackage.Name = "tvPackage"
        Me.tvPackage.Size = New System.Drawing.Size(574, 331)
        Me.tvPackage.TabIndex = 0
        '
        'imgPackage
        '
        Me.imgPackage.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgPackage.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgPackage.ImageStream = CType(resources.GetObject("imgPackage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgPackage.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpLog
        '
        Me.grpLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLog.Controls.Add(Me.cmdClearLog)
        Me.grpLog.Controls.Add(Me.lsvLog)
        Me.grpLog.Location = New System.Drawing.Point(152, 48)
        Me.grpLog.Name = "grpLog"
        Me.grpLog.Size = New System.Drawing.Size(590, 414)
        Me.grpLog.TabIndex = 17
        Me.grpLog.TabStop = False
        '
        'cmdClearLog
        '
        Me.cmdClearLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClearLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClearLog.Location = New System.Drawing.Point(510, 385)
        Me.cmdClearLog.Name = "cmdClearLog"
        Me.cmdClearLog.Size = New System.Drawing.Size(75, 22)
        Me.cmdClearLog.TabIndex = 1
        Me.cmdClearLog.Text = "Clear Log"
        '
        'lsvLog
        '
        Me.lsvLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvLog.Location = New System.Drawing.Point(8, 16)
        Me.lsvLog.Name = "lsvLog"
        Me.lsvLog.Size = New System.Drawing.Size(574, 360)
        Me.lsvLog.TabIndex = 0
        Me.lsvLog.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Schedule Name"
        Me.ColumnHeader1.Width = 99
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Sent To"
        Me.ColumnHeader2.Width = 85
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Subject"
        Me.ColumnHeader3.Width = 172
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date Sent"
        Me.ColumnHeader4.Width = 110
        '
        'grpQue
        '
        Me.grpQue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpQue.Controls.Add(Me.cmdSendNow)
        Me.grpQue.Controls.Add(Me.cmdRemoveAll)
        Me.grpQue.Controls.Add(Me.cmdRemoveOne)
        Me.grpQue.Controls.Add(Me.lsvEmailQueue)
        Me.grpQue.Location = New System.Drawing.Point(152, 48)
        Me.grpQue.Name = "grpQue"
        Me.grpQue.Size = New System.Drawing.Size(590, 414)
        Me.grpQue.TabIndex = 18
        Me.grpQue.TabStop = False
        '
        'cmdSendNow
        '
        Me.cmdSendNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSendNow.Location = New System.Drawing.Point(240, 384)
        Me.cmdSendNow.Name = "cmdSendNow"
        Me.cmdSendNow.Size = New System.Drawing.Size(104, 23)
        Me.cmdSendNow.TabIndex = 4
        Me.cmdSendNow.Text = "Send Now"
        '
        'cmdRemoveAll
        '
        Me.cmdRemoveAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRemoveAll.Location = New System.Drawing.Point(478, 384)
        Me.cmdRemoveAll.Name = "cmdRemoveAll"
        Me.cmdRemoveAll.Size = New System.Drawing.Size(104, 23)
        Me.cmdRemoveAll.TabIndex = 3
        Me.cmdRemoveAll.Text = "Remove All"
        '
        'cmdRemoveOne
        '
        Me.cmdRemoveOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRemoveOne.Location = New System.Drawing.Point(360, 384)
        Me.cmdRemoveOne.Name = "cmdRemoveOne"
        Me.cmdRemoveOne.Size = New System.Drawing.Size(104, 23)
        Me.cmdRemoveOne.TabIndex = 2
        Me.cmdRemoveOne.Text = "Remove Selected"
        '
        'lsvEmailQueue
        '
        Me.lsvEmailQueue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvEmailQueue.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader5, Me.ColumnHeader8, Me.ColumnHeader6, Me.ColumnHeader10, Me.ColumnHeader9})
        Me.lsvEmailQueue.Location = New System.Drawing.Point(8, 27)
        Me.lsvEmailQueue.Name = "lsvEmailQueue"
        Me.lsvEmailQueue.Size = New System.Drawing.Size(574, 349)
        Me.lsvEmailQueue.TabIndex = 1
        Me.lsvEmailQueue.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Schedule Name"
        Me.ColumnHeader7.Width = 98
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Addresses"
        Me.ColumnHeader5.Width = 86
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "CC"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Subject"
        Me.ColumnHeader6.Width = 86
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Last Attempt"
        Me.ColumnHeader10.Width = 91
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Last Result"
        Me.ColumnHeader9.Width = 105
        '
        'grpTaskManager
        '
        Me.grpTaskManager.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTaskManager.Controls.Add(Me.lsvTaskManager)
        Me.grpTaskManager.Location = New System.Drawing.Point(152, 48)
        Me.grpTaskManager.Name = "grpTaskManager"
        Me.grpTaskManager.Size = New System.Drawing.Size(590, 414)
        Me.grpTaskManager.TabIndex = 19
        Me.grpTaskManager.TabStop = False
        '
        'lsvTaskManager
        '
        Me.lsvTaskManager.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvTaskManager.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.lsvTaskManager.ContextMenu = Me.mnuTaskMan
        Me.lsvTaskManager.Location = New System.Drawing.Point(8, 25)
        Me.lsvTaskManager.Name = "lsvTaskManager"
        Me.lsvTaskManager.Size = New System.Drawing.Size(574, 375)
        Me.lsvTaskManager.TabIndex = 1
        Me.lsvTaskManager.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Schedule Name"
        Me.ColumnHeader17.Width = 120
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Added to Queue"
        Me.ColumnHeader18.Width = 132
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "PC Name"
        Me.ColumnHeader19.Width = 139
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Status"
        Me.ColumnHeader20.Width = 147
        '
        'grpErrorLog
        '
        Me.grpErrorLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpErrorLog.Controls.Add(Me.txtErrorLog)
        Me.grpErrorLog.Location = New System.Drawing.Point(152, 48)
        Me.grpErrorLog.Name = "grpErrorLog"
        Me.grpErrorLog.Size = New System.Drawing.Size(590, 414)
        Me.grpErrorLog.TabIndex = 20
        Me.grpErrorLog.TabStop = False
        '
        'txtErrorLog
        '
        Me.txtErrorLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtErrorLog.BackColor = System.Drawing.Color.White
        Me.txtErrorLog.ForeColor = System.Drawing.Color.Blue
        Me.txtErrorLog.Location = New System.Drawing.Point(8, 23)
        Me.txtErrorLog.Multiline = True
        Me.txtErrorLog.Name = "txtErrorLog"
        Me.txtErrorLog.ReadOnly = True
        Me.txtErrorLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorLog.Size = New System.Drawing.Size(576, 385)
        Me.txtErrorLog.TabIndex = 0
        Me.txtErrorLog.Text = ""
        '
        'grpEventHistory
        '
        Me.grpEventHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEventHistory.Controls.Add(Me.grpSort)
        Me.grpEventHistory.Controls.Add(Me.tvHistory)
        Me.grpEventHistory.Location = New System.Drawing.Point(152, 48)
        Me.grpEventHistory.Name = "grpEventHistory"
        Me.grpEventHistory.Size = New System.Drawing.Size(592, 416)
        Me.grpEventHistory.TabIndex = 22
        Me.grpEventHistory.TabStop = False
        '
        'grpSort
        '
        Me.grpSort.Controls.Add(Me.optAsc)
        Me.grpSort.Controls.Add(Me.optDesc)
        Me.grpSort.Location = New System.Drawing.Point(8, 8)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.Size = New System.Drawing.Size(272, 48)
        Me.grpSort.TabIndex = 3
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
        Me.tvHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvHistory.ImageList = Me.imgHistory
        Me.tvHistory.Location = New System.Drawing.Point(8, 68)
        Me.tvHistory.Name = "tvHistory"
        Me.tvHistory.Size = New System.Drawing.Size(576, 340)
        Me.tvHistory.TabIndex = 0
        '
        'imgHistory
        '
        Me.imgHistory.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgHistory.ImageStream = CType(resources.GetObject("imgHistory.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgHistory.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpAutoHistory
        '
        Me.grpAutoHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAutoHistory.Controls.Add(Me.GroupBox1)
        Me.grpAutoHistory.Controls.Add(Me.tvAutoHistory)
        Me.grpAutoHistory.Location = New System.Drawing.Point(152, 48)
        Me.grpAutoHistory.Name = "grpAutoHistory"
        Me.grpAutoHistory.Size = New System.Drawing.Size(592, 416)
        Me.grpAutoHistory.TabIndex = 23
        Me.grpAutoHistory.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optAutoAsc)
        Me.GroupBox1.Controls.Add(Me.optAutoDesc)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 48)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sort"
        '
        'optAutoAsc
        '
        Me.optAutoAsc.Checked = True
        Me.optAutoAsc.Location = New System.Drawing.Point(16, 16)
        Me.optAutoAsc.Name = "optAutoAsc"
        Me.optAutoAsc.Size = New System.Drawing.Size(120, 24)
        Me.optAutoAsc.TabIndex = 1
        Me.optAutoAsc.TabStop = True
        Me.optAutoAsc.Tag = "ASC"
        Me.optAutoAsc.Text = "Ascending Order"
        '
        'optAutoDesc
        '
        Me.optAutoDesc.Location = New System.Drawing.Point(144, 16)
        Me.optAutoDesc.Name = "optAutoDesc"
        Me.optAutoDesc.Size = New System.Drawing.Size(120, 24)
        Me.optAutoDesc.TabIndex = 0
        Me.optAutoDesc.Tag = "DESC"
        Me.optAutoDesc.Text = "Descending Order"
        '
        'tvAutoHistory
        '
        Me.tvAutoHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvAutoHistory.ImageIndex = -1
        Me.tvAutoHistory.Location = New System.Drawing.Point(8, 67)
        Me.tvAutoHistory.Name = "tvAutoHistory"
        Me.tvAutoHistory.SelectedImageIndex = -1
        Me.tvAutoHistory.Size = New System.Drawing.Size(576, 341)
        Me.tvAutoHistory.TabIndex = 0
        '
        'mnuTaskMan
        '
        Me.mnuTaskMan.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRemove})
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 0
        Me.mnuRemove.Text = "Remove From Queue"
        '
        'frmSystemMonitor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(752, 465)
        Me.Controls.Add(Me.grpTaskManager)
        Me.Controls.Add(Me.grpLog)
        Me.Controls.Add(Me.grpAutoHistory)
        Me.Controls.Add(Me.grpEventHistory)
        Me.Controls.Add(Me.grpPackage)
        Me.Controls.Add(Me.grpSingle)
        Me.Controls.Add(Me.grpQue)
        Me.Controls.Add(Me.grpErrorLog)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Navy
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSystemMonitor"
        Me.ShowInTaskbar = False
        Me.Text = "System Monitor"
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSingle.ResumeLayout(False)
        Me.grpSingleSort.ResumeLayout(False)
        Me.grpPackage.ResumeLayout(False)
        Me.grpPackageSort.ResumeLayout(False)
        Me.grpLog.ResumeLayout(False)
        Me.grpQue.ResumeLayout(False)
        Me.grpTaskManager.ResumeLayout(False)
        Me.grpErrorLog.ResumeLayout(False)
        Me.grpEventHistory.ResumeLayout(False)
        Me.grpSort.ResumeLayout(False)
        Me.grpAutoHistory.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
