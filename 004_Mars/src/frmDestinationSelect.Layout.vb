#Region "Imports"
Imports System.IO
Imports Microsoft.Office.Core
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.ComponentModel
#End Region

Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDestinationSelect))
        Me.grpEmail = New System.Windows.Forms.GroupBox
        Me.cmbMailFormat = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdInsert = New System.Windows.Forms.Button
        Me.txtMsg = New System.Windows.Forms.TextBox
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
        Me.mnuSignature = New System.Windows.Forms.MenuItem
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.cmdTo = New System.Windows.Forms.Button
        Me.cmdCC = New System.Windows.Forms.Button
        Me.cmdBcc = New System.Windows.Forms.Button
        Me.txtCC = New System.Windows.Forms.TextBox
        Me.txtBCC = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtAttach = New System.Windows.Forms.TextBox
        Me.cmdAttach = New System.Windows.Forms.Button
        Me.grpPrinter = New System.Windows.Forms.GroupBox
        Me.lsvPrinters = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.cmdAddPrinter = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbPrinters = New System.Windows.Forms.ComboBox
        Me.cmdRemovePrinter = New System.Windows.Forms.Button
        Me.grpFile = New System.Windows.Forms.GroupBox
        Me.cmdInsert2 = New System.Windows.Forms.Button
        Me.txtDirectory = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.grpFTP = New System.Windows.Forms.GroupBox
        Me.cmdFTPTest = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtFTPDir = New System.Windows.Forms.TextBox
        Me.txtFTPServer = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFTPUsername = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtFTPPassword = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbDestination = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tabDestination = New System.Windows.Forms.TabControl
        Me.tbDestination = New System.Windows.Forms.TabPage
        Me.tbOutput = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkZip = New System.Windows.Forms.CheckBox
        Me.chkIncludeAttach = New System.Windows.Forms.CheckBox
        Me.cmbFormat = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.chkEmbed = New System.Windows.Forms.CheckBox
        Me.chkSplit = New System.Windows.Forms.CheckBox
        Me.tbNaming = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbDateTime = New System.Windows.Forms.ComboBox
        Me.chkCustomExt = New System.Windows.Forms.CheckBox
        Me.txtCustomName = New System.Windows.Forms.TextBox
        Me.optNaming = New System.Windows.Forms.RadioButton
        Me.optCustomName = New System.Windows.Forms.RadioButton
        Me.txtCustomExt = New System.Windows.Forms.TextBox
        Me.chkAppendDateTime = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ep = New System.Windows.Forms.ErrorProvider
        Me.fbg = New System.Windows.Forms.FolderBrowserDialog
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.mnuContacts = New System.Windows.Forms.ContextMenu
        Me.mnuMAPI = New System.Windows.Forms.MenuItem
        Me.mnuMARS = New System.Windows.Forms.MenuItem
        Me.mnuDB = New System.Windows.Forms.MenuItem
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.ofg = New System.Windows.Forms.OpenFileDialog
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.mnuSubInsert = New System.Windows.Forms.ContextMenu
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuDefSubject = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.grpEmail.SuspendLayout()
        Me.grpPrinter.SuspendLayout()
        Me.grpFile.SuspendLayout()
        Me.grpFTP.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDestination.SuspendLayout()
        Me.tbDestination.SuspendLayout()
        Me.tbOutput.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tbNaming.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpEmail
        '
        Me.grpEmail.Controls.Add(Me.cmbMailFormat)
        Me.grpEmail.Controls.Add(Me.Label2)
        Me.grpEmail.Controls.Add(Me.cmdInsert)
        Me.grpEmail.Controls.Add(Me.txtMsg)
        Me.grpEmail.Controls.Add(Me.txtTo)
        Me.grpEmail.Controls.Add(Me.cmdTo)
        Me.grpEmail.Controls.Add(Me.cmdCC)
        Me.grpEmail.Controls.Add(Me.cmdBcc)
        Me.grpEmail.Controls.Add(Me.txtCC)
        Me.grpEmail.Controls.Add(Me.txtBCC)
        Me.grpEmail.Controls.Add(Me.txtSubject)
        Me.grpEmail.Controls.Add(Me.Label14)
        Me.grpEmail.Controls.Add(Me.txtAttach)
        Me.grpEmail.Controls.Add(Me.cmdAttach)
        Me.grpEmail.Location = New System.Drawing.Point(8, 8)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(424, 296)
        Me.grpEmail.TabIndex = 8
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Email"
        Me.grpEmail.Visible = False
        '
        'cmbMailFormat
        '
        Me.cmbMailFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMailFormat.Items.AddRange(New Object() {"TEXT", "HTML"})
        Me.cmbMailFormat.Location = New System.Drawing.Point(80, 264)
        Me.cmbMailFormat.Name = "cmbMailFormat"
        Me.cmbMailFormat.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 266)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Mail Format"
        '
        'cmdInsert
        '
        Me.cmdInsert.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdInsert.Image = CType(resources.GetObject("cmdInsert.Image"), System.Drawing.Image)
        Me.cmdInsert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInsert.Location = New System.Drawing.Point(368, 264)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(24, 23)
        Me.cmdInsert.TabIndex = 24
        Me.cmdInsert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMsg
        '
        Me.txtMsg.ContextMenu = Me.mnuInserter
        Me.txtMsg.ForeColor = System.Drawing.Color.Blue
        Me.txtMsg.Location = New System.Drawing.Point(8, 144)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMsg.Size = New System.Drawing.Size(384, 112)
        Me.txtMsg.TabIndex = 9
        Me.txtMsg.Tag = "memo"
        Me.txtMsg.Text = ""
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
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem4, Me.mnuDatabase, Me.MenuItem5, Me.mnuDefSubject, Me.mnuDefMsg, Me.mnuSignature})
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
        Me.mnuDefMsg.Index = 5
        Me.mnuDefMsg.Text = "Default Message"
        '
        'mnuSignature
        '
        Me.mnuSignature.Index = 6
        Me.mnuSignature.Text = "Default Signature"
        '
        'txtTo
        '
        Me.txtTo.ForeColor = System.Drawing.Color.Blue
        Me.txtTo.Location = New System.Drawing.Point(80, 24)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(312, 21)
        Me.txtTo.TabIndex = 1
        Me.txtTo.Tag = "memo"
        Me.txtTo.Text = ""
        '
        'cmdTo
        '
        Me.cmdTo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTo.Image = CType(resources.GetObject("cmdTo.Image"), System.Drawing.Image)
        Me.cmdTo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTo.Location = New System.Drawing.Point(8, 24)
        Me.cmdTo.Name = "cmdTo"
        Me.cmdTo.Size = New System.Drawing.Size(64, 21)
        Me.cmdTo.TabIndex = 0
        Me.cmdTo.Text = "To..."
        Me.cmdTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCC
        '
        Me.cmdCC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCC.Image = CType(resources.GetObject("cmdCC.Image"), System.Drawing.Image)
        Me.cmdCC.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCC.Location = New System.Drawing.Point(8, 48)
        Me.cmdCC.Name = "cmdCC"
        Me.cmdCC.Size = New System.Drawing.Size(64, 21)
        Me.cmdCC.TabIndex = 2
        Me.cmdCC.Text = "CC..."
        Me.cmdCC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdBcc
        '
        Me.cmdBcc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBcc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBcc.Image = CType(resources.GetObject("cmdBcc.Image"), System.Drawing.Image)
        Me.cmdBcc.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBcc.Location = New System.Drawing.Point(8, 72)
        Me.cmdBcc.Name = "cmdBcc"
        Me.cmdBcc.Size = New System.Drawing.Size(64, 21)
        Me.cmdBcc.TabIndex = 4
        Me.cmdBcc.Text = "BCC..."
        Me.cmdBcc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCC
        '
        Me.txtCC.ForeColor = System.Drawing.Color.Blue
        Me.txtCC.Location = New System.Drawing.Point(80, 48)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(312, 21)
        Me.txtCC.TabIndex = 3
        Me.txtCC.Tag = "memo"
        Me.txtCC.Text = ""
        '
        'txtBCC
        '
        Me.txtBCC.ForeColor = System.Drawing.Color.Blue
        Me.txtBCC.Location = New System.Drawing.Point(80, 72)
        Me.txtBCC.Name = "txtBCC"
        Me.txtBCC.Size = New System.Drawing.Size(312, 21)
        Me.txtBCC.TabIndex = 5
        Me.txtBCC.Tag = "memo"
        Me.txtBCC.Text = ""
        '
        'txtSubject
        '
        Me.txtSubject.ContextMenu = Me.mnuInserter
        Me.txtSubject.ForeColor = System.Drawing.Color.Blue
        Me.txtSubject.Location = New System.Drawing.Point(80, 94)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(312, 21)
        Me.txtSubject.TabIndex = 6
        Me.txtSubject.Tag = "memo"
        Me.txtSubject.Text = ""
        '
        'Label14
        '
        Me.Label14.Enabled = False
        Me.Label14.Location = New System.Drawing.Point(8, 96)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Subject"
        '
        'txtAttach
        '
        Me.txtAttach.BackColor = System.Drawing.Color.White
        Me.txtAttach.ContextMenu = Me.mnuInserter
        Me.txtAttach.ForeColor = System.Drawing.Color.Blue
        Me.txtAttach.Location = New System.Drawing.Point(80, 120)
        Me.txtAttach.Name = "txtAttach"
        Me.txtAttach.Size = New System.Drawing.Size(312, 21)
        Me.txtAttach.TabIndex = 8
        Me.txtAttach.Tag = "memo"
        Me.txtAttach.Text = ""
        '
        'cmdAttach
        '
        Me.cmdAttach.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAttach.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAttach.Image = CType(resources.GetObject("cmdAttach.Image"), System.Drawing.Image)
        Me.cmdAttach.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAttach.Location = New System.Drawing.Point(8, 120)
        Me.cmdAttach.Name = "cmdAttach"
        Me.cmdAttach.Size = New System.Drawing.Size(64, 21)
        Me.cmdAttach.TabIndex = 7
        Me.cmdAttach.Text = "Attach"
        Me.cmdAttach.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpPrinter
        '
        Me.grpPrinter.Controls.Add(Me.lsvPrinters)
        Me.grpPrinter.Controls.Add(Me.cmdAddPrinter)
        Me.grpPrinter.Controls.Add(Me.Label16)
        Me.grpPrinter.Controls.Add(Me.cmbPrinters)
        Me.grpPrinter.Controls.Add(Me.cmdRemovePrinter)
        Me.grpPrinter.Location = New System.Drawing.Point(8, 8)
        Me.grpPrinter.Name = "grpPrinter"
        Me.grpPrinter.Size = New System.Drawing.Size(424, 296)
        Me.grpPrinter.TabIndex = 10
        Me.grpPrinter.TabStop = False
        Me.grpPrinter.Text = "Printer"
        Me.grpPrinter.Visible = False
        '
        'lsvPrinters
        '
        Me.lsvPrinters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvPrinters.Location = New System.Drawing.Point(8, 96)
        Me.lsvPrinters.Name = "lsvPrinters"
        Me.lsvPrinters.Size = New System.Drawing.Size(392, 192)
        Me.lsvPrinters.TabIndex = 3
        Me.lsvPrinters.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Printer Name"
        Me.ColumnHeader3.Width = 325
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Copies"
        '
        'cmdAddPrinter
        '
        Me.cmdAddPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddPrinter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAddPrinter.Image = CType(resources.GetObject("cmdAddPrinter.Image"), System.Drawing.Image)
        Me.cmdAddPrinter.Location = New System.Drawing.Point(365, 64)
        Me.cmdAddPrinter.Name = "cmdAddPrinter"
        Me.cmdAddPrinter.Size = New System.Drawing.Size(35, 24)
        Me.cmdAddPrinter.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Enabled = False
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(160, 16)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Select Printers"
        '
        'cmbPrinters
        '
        Me.cmbPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrinters.ForeColor = System.Drawing.Color.Blue
        Me.cmbPrinters.Location = New System.Drawing.Point(8, 40)
        Me.cmbPrinters.Name = "cmbPrinters"
        Me.cmbPrinters.Size = New System.Drawing.Size(392, 21)
        Me.cmbPrinters.TabIndex = 0
        '
        'cmdRemovePrinter
        '
        Me.cmdRemovePrinter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemovePrinter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRemovePrinter.Image = CType(resources.GetObject("cmdRemovePrinter.Image"), System.Drawing.Image)
        Me.cmdRemovePrinter.Location = New System.Drawing.Point(8, 64)
        Me.cmdRemovePrinter.Name = "cmdRemovePrinter"
        Me.cmdRemovePrinter.Size = New System.Drawing.Size(35, 24)
        Me.cmdRemovePrinter.TabIndex = 2
        '
        'grpFile
        '
        Me.grpFile.Controls.Add(Me.cmdInsert2)
        Me.grpFile.Controls.Add(Me.txtDirectory)
        Me.grpFile.Controls.Add(Me.Label15)
        Me.grpFile.Controls.Add(Me.cmdBrowse)
        Me.grpFile.Location = New System.Drawing.Point(8, 8)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(424, 296)
        Me.grpFile.TabIndex = 1
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "File"
        Me.grpFile.Visible = False
        '
        'cmdInsert2
        '
        Me.cmdInsert2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdInsert2.Image = CType(resources.GetObject("cmdInsert2.Image"), System.Drawing.Image)
        Me.cmdInsert2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInsert2.Location = New System.Drawing.Point(8, 64)
        Me.cmdInsert2.Name = "cmdInsert2"
        Me.cmdInsert2.Size = New System.Drawing.Size(24, 23)
        Me.cmdInsert2.TabIndex = 24
        Me.cmdInsert2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDirectory
        '
        Me.txtDirectory.BackColor = System.Drawing.Color.White
        Me.txtDirectory.ContextMenu = Me.mnuInserter
        Me.txtDirectory.ForeColor = System.Drawing.Color.Blue
        Me.txtDirectory.Location = New System.Drawing.Point(8, 40)
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.Size = New System.Drawing.Size(336, 21)
        Me.txtDirectory.TabIndex = 0
        Me.txtDirectory.Text = ""
        '
        'Label15
        '
        Me.Label15.Enabled = False
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(160, 16)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Destination Directory"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowse.Location = New System.Drawing.Point(368, 40)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(40, 21)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpFTP
        '
        Me.grpFTP.Controls.Add(Me.cmdFTPTest)
        Me.grpFTP.Controls.Add(Me.Label20)
        Me.grpFTP.Controls.Add(Me.txtFTPDir)
        Me.grpFTP.Controls.Add(Me.txtFTPServer)
        Me.grpFTP.Controls.Add(Me.Label17)
        Me.grpFTP.Controls.Add(Me.txtFTPUsername)
        Me.grpFTP.Controls.Add(Me.Label18)
        Me.grpFTP.Controls.Add(Me.Label19)
        Me.grpFTP.Controls.Add(Me.txtFTPPassword)
        Me.grpFTP.Location = New System.Drawing.Point(8, 8)
        Me.grpFTP.Name = "grpFTP"
        Me.grpFTP.Size = New System.Drawing.Size(424, 296)
        Me.grpFTP.TabIndex = 11
        Me.grpFTP.TabStop = False
        Me.grpFTP.Text = "File Transfer Protocol"
        Me.grpFTP.Visible = False
        '
        'cmdFTPTest
        '
        Me.cmdFTPTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFTPTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFTPTest.Location = New System.Drawing.Point(264, 120)
        Me.cmdFTPTest.Name = "cmdFTPTest"
        Me.cmdFTPTest.Size = New System.Drawing.Size(56, 21)
        Me.cmdFTPTest.TabIndex = 4
        Me.cmdFTPTest.Text = "Test..."
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 144)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(272, 16)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "FTP Directory (leave blank for root)"
        '
        'txtFTPDir
        '
        Me.txtFTPDir.ForeColor = System.Drawing.Color.Blue
        Me.txtFTPDir.Location = New System.Drawing.Point(8, 160)
        Me.txtFTPDir.Name = "txtFTPDir"
        Me.txtFTPDir.Size = New System.Drawing.Size(384, 21)
        Me.txtFTPDir.TabIndex = 3
        Me.txtFTPDir.Text = ""
        '
        'txtFTPServer
        '
        Me.txtFTPServer.ForeColor = System.Drawing.Color.Blue
        Me.txtFTPServer.Location = New System.Drawing.Point(8, 40)
        Me.txtFTPServer.Name = "txtFTPServer"
        Me.txtFTPServer.Size = New System.Drawing.Size(384, 21)
        Me.txtFTPServer.TabIndex = 0
        Me.txtFTPServer.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(272, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "FTP Server Address"
        '
        'txtFTPUsername
        '
        Me.txtFTPUsername.ForeColor = System.Drawing.Color.Blue
        Me.txtFTPUsername.Location = New System.Drawing.Point(8, 80)
        Me.txtFTPUsername.Name = "txtFTPUsername"
        Me.txtFTPUsername.Size = New System.Drawing.Size(232, 21)
        Me.txtFTPUsername.TabIndex = 1
        Me.txtFTPUsername.Text = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(272, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "FTP UserName"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(272, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "FTP Password"
        '
        'txtFTPPassword
        '
        Me.txtFTPPassword.ForeColor = System.Drawing.Color.Blue
        Me.txtFTPPassword.Location = New System.Drawing.Point(8, 120)
        Me.txtFTPPassword.Name = "txtFTPPassword"
        Me.txtFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtFTPPassword.Size = New System.Drawing.Size(232, 21)
        Me.txtFTPPassword.TabIndex = 2
        Me.txtFTPPassword.Text = ""
        '
        'Label9
        '
        Me.Label9.Enabled = False
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Destination"
        '
        'cmbDestination
        '
        Me.cmbDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestination.ForeColor = System.Drawing.Color.Blue
        Me.cmbDestination.Location = New System.Drawing.Point(8, 32)
        Me.cmbDestination.Name = "cmbDestination"
        Me.cmbDestination.Size = New System.Drawing.Size(160, 21)
        Me.cmbDestination.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbDestination)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.tabDestination)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 408)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'tabDestination
        '
        Me.tabDestination.Controls.Add(Me.tbDestination)
        Me.tabDestination.Controls.Add(Me.tbOutput)
        Me.tabDestination.Controls.Add(Me.tbNaming)
        Me.tabDestination.Location = New System.Drawing.Point(8, 64)
        Me.tabDestination.Name = "tabDestination"
        Me.tabDestination.SelectedIndex = 0
        Me.tabDestination.Size = New System.Drawing.Size(448, 336)
        Me.tabDestination.TabIndex = 12
        '
        'tbDestination
        '
        Me.tbDestination.Controls.Add(Me.grpEmail)
        Me.tbDestination.Controls.Add(Me.grpPrinter)
        Me.tbDestination.Controls.Add(Me.grpFTP)
        Me.tbDestination.Controls.Add(Me.grpFile)
        Me.tbDestination.Location = New System.Drawing.Point(4, 22)
        Me.tbDestination.Name = "tbDestination"
        Me.tbDestination.Size = New System.Drawing.Size(440, 310)
        Me.tbDestination.TabIndex = 0
        Me.tbDestination.Text = "Destination Setup"
        '
        'tbOutput
        '
        Me.tbOutput.Controls.Add(Me.GroupBox2)
        Me.tbOutput.Location = New System.Drawing.Point(4, 22)
        Me.tbOutput.Name = "tbOutput"
        Me.tbOutput.Size = New System.Drawing.Size(440, 310)
        Me.tbOutput.TabIndex = 1
        Me.tbOutput.Text = "Output Format"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkZip)
        Me.GroupBox2.Controls.Add(Me.chkIncludeAttach)
        Me.GroupBox2.Controls.Add(Me.cmbFormat)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.chkEmbed)
        Me.GroupBox2.Controls.Add(Me.chkSplit)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(424, 296)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'chkZip
        '
        Me.chkZip.BackColor = System.Drawing.SystemColors.Control
        Me.chkZip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZip.ForeColor = System.Drawing.Color.Navy
        Me.chkZip.Location = New System.Drawing.Point(56, 56)
        Me.chkZip.Name = "chkZip"
        Me.chkZip.Size = New System.Drawing.Size(152, 16)
        Me.chkZip.TabIndex = 13
        Me.chkZip.Text = "Compress (ZIP) output"
        '
        'chkIncludeAttach
        '
        Me.chkIncludeAttach.BackColor = System.Drawing.SystemColors.Control
        Me.chkIncludeAttach.Enabled = False
        Me.chkIncludeAttach.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeAttach.ForeColor = System.Drawing.Color.Navy
        Me.chkIncludeAttach.Location = New System.Drawing.Point(184, 80)
        Me.chkIncludeAttach.Name = "chkIncludeAttach"
        Me.chkIncludeAttach.Size = New System.Drawing.Size(152, 16)
        Me.chkIncludeAttach.TabIndex = 11
        Me.chkIncludeAttach.Text = "and include attachment"
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFormat.ForeColor = System.Drawing.Color.Blue
        Me.cmbFormat.ItemHeight = 13
        Me.cmbFormat.Items.AddRange(New Object() {"Acrobat Format (*.pdf)", "HTML (*.htm)", "Microsoft Access Data Access Page (*.htm)", "Microsoft Active Server Pages (*.asp)", "Microsoft Excel (*.xls)", "Microsoft IIS (*.hdx)", "Microsoft Word (*.doc)", "MS-DOS Text (*.txt)", "Rich Text Format (*.rtf)", "Snapshot Format (*.snp)", "TIFF (*.tif)"})
        Me.cmbFormat.Location = New System.Drawing.Point(56, 24)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(184, 21)
        Me.cmbFormat.Sorted = True
        Me.cmbFormat.TabIndex = 9
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(8, 26)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 16)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "Format"
        '
        'chkEmbed
        '
        Me.chkEmbed.BackColor = System.Drawing.SystemColors.Control
        Me.chkEmbed.Enabled = False
        Me.chkEmbed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmbed.ForeColor = System.Drawing.Color.Navy
        Me.chkEmbed.Location = New System.Drawing.Point(56, 80)
        Me.chkEmbed.Name = "chkEmbed"
        Me.chkEmbed.Size = New System.Drawing.Size(152, 16)
        Me.chkEmbed.TabIndex = 10
        Me.chkEmbed.Text = "Embed into email"
        '
        'chkSplit
        '
        Me.chkSplit.BackColor = System.Drawing.SystemColors.Control
        Me.chkSplit.Enabled = False
        Me.chkSplit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSplit.ForeColor = System.Drawing.Color.Navy
        Me.chkSplit.Location = New System.Drawing.Point(56, 104)
        Me.chkSplit.Name = "chkSplit"
        Me.chkSplit.Size = New System.Drawing.Size(224, 16)
        Me.chkSplit.TabIndex = 10
        Me.chkSplit.Text = "Split into seperate HTML files"
        '
        'tbNaming
        '
        Me.tbNaming.Controls.Add(Me.GroupBox3)
        Me.tbNaming.Location = New System.Drawing.Point(4, 22)
        Me.tbNaming.Name = "tbNaming"
        Me.tbNaming.Size = New System.Drawing.Size(440, 310)
        Me.tbNaming.TabIndex = 2
        Me.tbNaming.Text = "Naming Convention"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbDateTime)
        Me.GroupBox3.Controls.Add(Me.chkCustomExt)
        Me.GroupBox3.Controls.Add(Me.txtCustomName)
        Me.GroupBox3.Controls.Add(Me.optNaming)
        Me.GroupBox3.Controls.Add(Me.optCustomName)
        Me.GroupBox3.Controls.Add(Me.txtCustomExt)
        Me.GroupBox3.Controls.Add(Me.chkAppendDateTime)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(424, 296)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        '
        'cmbDateTime
        '
        Me.cmbDateTime.Enabled = False
        Me.cmbDateTime.ForeColor = System.Drawing.Color.Blue
        Me.cmbDateTime.Items.AddRange(New Object() {"ddhh", "ddMM", "ddMMyy", "ddMMyyhhmm", "ddMMyyhhmms", "ddMMyyyy", "ddMMyyyyhhmm", "ddMMyyyyhhmmss", "hhmm", "hhmmss", "MMddyy", "MMddyyhhmm", "MMddyyhhmmss", "MMddyyyy", "MMddyyyyhhmm", "MMddyyyyhhmmss", "yyMMdd", "yyMMddhhmm", "yyMMddhhmmss", "yyyyMMdd", "yyyyMMddhhmm", "yyyyMMddhhmmss"})
        Me.cmbDateTime.Location = New System.Drawing.Point(200, 138)
        Me.cmbDateTime.Name = "cmbDateTime"
        Me.cmbDateTime.Size = New System.Drawing.Size(200, 21)
        Me.cmbDateTime.TabIndex = 16
        '
        'chkCustomExt
        '
        Me.chkCustomExt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustomExt.Location = New System.Drawing.Point(8, 96)
        Me.chkCustomExt.Name = "chkCustomExt"
        Me.chkCustomExt.Size = New System.Drawing.Size(184, 24)
        Me.chkCustomExt.TabIndex = 15
        Me.chkCustomExt.Text = "Customize output extension"
        '
        'txtCustomName
        '
        Me.txtCustomName.ContextMenu = Me.mnuInserter
        Me.txtCustomName.Enabled = False
        Me.txtCustomName.ForeColor = System.Drawing.Color.Blue
        Me.txtCustomName.Location = New System.Drawing.Point(200, 56)
        Me.txtCustomName.Name = "txtCustomName"
        Me.txtCustomName.Size = New System.Drawing.Size(200, 21)
        Me.txtCustomName.TabIndex = 13
        Me.txtCustomName.Text = ""
        '
        'optNaming
        '
        Me.optNaming.Checked = True
        Me.optNaming.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optNaming.Location = New System.Drawing.Point(8, 16)
        Me.optNaming.Name = "optNaming"
        Me.optNaming.Size = New System.Drawing.Size(192, 24)
        Me.optNaming.TabIndex = 10
        Me.optNaming.TabStop = True
        Me.optNaming.Text = "Use the default naming convention"
        '
        'optCustomName
        '
        Me.optCustomName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optCustomName.Location = New System.Drawing.Point(8, 56)
        Me.optCustomName.Name = "optCustomName"
        Me.optCustomName.Size = New System.Drawing.Size(184, 24)
        Me.optCustomName.TabIndex = 11
        Me.optCustomName.Text = "Customize the output file name"
        '
        'txtCustomExt
        '
        Me.txtCustomExt.ContextMenu = Me.mnuInserter
        Me.txtCustomExt.Enabled = False
        Me.txtCustomExt.ForeColor = System.Drawing.Color.Blue
        Me.txtCustomExt.Location = New System.Drawing.Point(200, 96)
        Me.txtCustomExt.Name = "txtCustomExt"
        Me.txtCustomExt.Size = New System.Drawing.Size(200, 21)
        Me.txtCustomExt.TabIndex = 12
        Me.txtCustomExt.Text = ""
        '
        'chkAppendDateTime
        '
        Me.chkAppendDateTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAppendDateTime.Location = New System.Drawing.Point(8, 136)
        Me.chkAppendDateTime.Name = "chkAppendDateTime"
        Me.chkAppendDateTime.Size = New System.Drawing.Size(192, 24)
        Me.chkAppendDateTime.TabIndex = 14
        Me.chkAppendDateTime.Text = "Append date/time to report output"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.Location = New System.Drawing.Point(304, 464)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(392, 464)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        '
        'ep
        '
        Me.ep.ContainerControl = Me
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(8, 24)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(400, 21)
        Me.txtName.TabIndex = 0
        Me.txtName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Destination Name"
        '
        'mnuContacts
        '
        Me.mnuContacts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMAPI, Me.mnuMARS, Me.mnuDB, Me.mnuFile})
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
        'mnuDB
        '
        Me.mnuDB.Index = 2
        Me.mnuDB.Text = "Database Source"
        '
        'mnuFile
        '
        Me.mnuFile.Index = 3
        Me.mnuFile.Text = "Text File"
        '
        'TabItem1
        '
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Default
        Me.TabItem1.Text = "TabItem1"
        '
        'mnuSubInsert
        '
        Me.mnuSubInsert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem15})
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 0
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem16, Me.MenuItem17, Me.MenuItem18, Me.MenuItem8, Me.MenuItem11, Me.MenuItem9, Me.MenuItem10})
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
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "Default Message"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 6
        Me.MenuItem10.Text = "Default Signature"
        '
        'mnuDefSubject
        '
        Me.mnuDefSubject.Index = 4
        Me.mnuDefSubject.Text = "Default Subject"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 4
        Me.MenuItem11.Text = "Default Subject"
        '
        'frmDestinationSelect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(482, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDestinationSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Destination"
        Me.grpEmail.ResumeLayout(False)
        Me.grpPrinter.ResumeLayout(False)
        Me.grpFile.ResumeLayout(False)
        Me.grpFTP.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabDestination.ResumeLayout(False)
        Me.tbDestination.ResumeLayout(False)
        Me.tbOutput.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tbNaming.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
