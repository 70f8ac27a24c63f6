Partial Class frmAddCalendar
    Inherits System.Windows.Forms.Form
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents oCal As System.Windows.Forms.MonthCalendar
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvDates As System.Windows.Forms.ListView
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmbImport As System.Windows.Forms.Button
	Friend WithEvents cmdExport As System.Windows.Forms.Button
	Friend WithEvents cmdShare As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdDelete As System.Windows.Forms.Button
	Friend WithEvents cmbName As System.Windows.Forms.ComboBox
	Friend WithEvents ep As System.Windows.Forms.ErrorProvider
	Friend WithEvents sfd As System.Windows.Forms.SaveFileDialog
	Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
	Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button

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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAddCalendar))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lsvDates = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.oCal = New System.Windows.Forms.MonthCalendar
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbImport = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdShare = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmbName = New System.Windows.Forms.ComboBox
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.ep = New System.Windows.Forms.ErrorProvider
        Me.sfd = New System.Windows.Forms.SaveFileDialog
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lsvDates)
        Me.Panel2.Controls.Add(Me.oCal)
        Me.Panel2.Location = New System.Drawing.Point(8, 64)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(472, 328)
        Me.Panel2.TabIndex = 2
        '
        'lsvDates
        '
        Me.lsvDates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvDates.GridLines = True
        Me.lsvDates.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvDates.Location = New System.Drawing.Point(8, 200)
        Me.lsvDates.Name = "lsvDates"
        Me.lsvDates.Size = New System.Drawing.Size(444, 120)
        Me.lsvDates.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lsvDates.TabIndex = 1
        Me.lsvDates.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 431
        '
        'oCal
        '
        Me.oCal.BackColor = System.Drawing.SystemColors.Control
        Me.oCal.CalendarDimensions = New System.Drawing.Size(2, 1)
        Me.oCal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oCal.Location = New System.Drawing.Point(8, 8)
        Me.oCal.MaxSelectionCount = 10000
        Me.oCal.Name = "oCal"
        Me.oCal.ShowToday = False
        Me.oCal.ShowTodayCircle = False
        Me.oCal.TabIndex = 0
        Me.oCal.TitleBackColor = System.Drawing.Color.Navy
        Me.oCal.TitleForeColor = System.Drawing.Color.White
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Enabled = False
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.Location = New System.Drawing.Point(504, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&Save"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(504, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Close"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Calendar Name"
        '
        'cmbImport
        '
        Me.cmbImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmbImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbImport.Image = CType(resources.GetObject("cmbImport.Image"), System.Drawing.Image)
        Me.cmbImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmbImport.Location = New System.Drawing.Point(504, 88)
        Me.cmbImport.Name = "cmbImport"
        Me.cmbImport.TabIndex = 4
        Me.cmbImport.Text = "&Import"
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExport.Enabled = False
        Me.cmdExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExport.Location = New System.Drawing.Point(504, 120)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.TabIndex = 4
        Me.cmdExport.Text = "&Export"
        '
        'cmdShare
        '
        Me.cmdShare.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShare.Enabled = False
        Me.cmdShare.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdShare.Image = CType(resources.GetObject("cmdShare.Image"), System.Drawing.Image)
        Me.cmdShare.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdShare.Location = New System.Drawing.Point(504, 152)
        Me.cmdShare.Name = "cmdShare"
        Me.cmdShare.TabIndex = 4
        Me.cmdShare.Text = "&Share"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.cmbName)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 400)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdd.Image = CType(resources.GetObject("cmdAdd.Image"), System.Drawing.Image)
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.Location = New System.Drawing.Point(248, 32)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(56, 21)
        Me.cmdAdd.TabIndex = 8
        Me.cmdAdd.Text = "&New"
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbName
        '
        Me.cmbName.Location = New System.Drawing.Point(16, 32)
        Me.cmbName.Name = "cmbName"
        Me.cmbName.Size = New System.Drawing.Size(224, 21)
        Me.cmbName.Sorted = True
        Me.cmbName.TabIndex = 7
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(504, 184)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "&Delete"
        '
        'ep
        '
        Me.ep.ContainerControl = Me
        '
        'sfd
        '
        Me.sfd.Filter = "Calendar File|*.cal"
        '
        'ofd
        '
        Me.ofd.Filter = "Calendar File|*.cal"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUpdate.Enabled = False
        Me.cmdUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUpdate.Image = CType(resources.GetObject("cmdUpdate.Image"), System.Drawing.Image)
        Me.cmdUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUpdate.Location = New System.Drawing.Point(376, 416)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(120, 23)
        Me.cmdUpdate.TabIndex = 4
        Me.cmdUpdate.Text = "&Update Schedules"
        Me.cmdUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmAddCalendar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(586, 448)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmbImport)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdShare)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAddCalendar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add/Edit Custom Calendar"
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
