Partial Class frmFormulaEditor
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

	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmbName As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtDefinition As System.Windows.Forms.TextBox
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdDelete As System.Windows.Forms.Button

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFormulaEditor))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.txtDefinition = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmbName = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.txtDefinition)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.cmbName)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(288, 288)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		'
		'txtDefinition
		'
		Me.txtDefinition.Location = New System.Drawing.Point(8, 80)
		Me.txtDefinition.Multiline = True
		Me.txtDefinition.Name = "txtDefinition"
		Me.txtDefinition.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDefinition.Size = New System.Drawing.Size(256, 200)
		Me.txtDefinition.TabIndex = 2
		Me.txtDefinition.Tag = "memo"
		Me.txtDefinition.Text = ""
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(100, 16)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Formula Name"
		'
		'cmbName
		'
		Me.cmbName.Location = New System.Drawing.Point(8, 32)
		Me.cmbName.Name = "cmbName"
		Me.cmbName.Size = New System.Drawing.Size(256, 21)
		Me.cmbName.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 64)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(100, 16)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Definition"
		'
		'cmdSave
		'
		Me.cmdSave.Enabled = False
		Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
		Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdSave.Location = New System.Drawing.Point(304, 8)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.TabIndex = 1
		Me.cmdSave.Text = "&Save"
		'
		'cmdCancel
		'
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
		Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdCancel.Location = New System.Drawing.Point(304, 40)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.TabIndex = 1
		Me.cmdCancel.Text = "&Cancel"
		'
		'cmdDelete
		'
		Me.cmdDelete.Enabled = False
		Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
		Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdDelete.Location = New System.Drawing.Point(304, 72)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.TabIndex = 1
		Me.cmdDelete.Text = "&Delete"
		'
		'frmFormulaEditor
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.ClientSize = New System.Drawing.Size(386, 296)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdDelete)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmFormulaEditor"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Formula Editor"
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
