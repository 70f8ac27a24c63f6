<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpPDF As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPDFPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtWatermark As System.Windows.Forms.TextBox
    Friend WithEvents grpHTML As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents chkMerge As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRptOptions))
        Me.grpPDF = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtPDFPassword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtWatermark = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.grpHTML = New System.Windows.Forms.GroupBox
        Me.chkMerge = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.grpPDF.SuspendLayout()
        Me.grpHTML.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpPDF
        '
        Me.grpPDF.Controls.Add(Me.cmdBrowse)
        Me.grpPDF.Controls.Add(Me.txtPDFPassword)
        Me.grpPDF.Controls.Add(Me.Label1)
        Me.grpPDF.Controls.Add(Me.txtWatermark)
        Me.grpPDF.Controls.Add(Me.Label2)
        Me.grpPDF.Location = New System.Drawing.Point(8, 8)
        Me.grpPDF.Name = "grpPDF"
        Me.grpPDF.Size = New System.Drawing.Size(320, 104)
        Me.grpPDF.TabIndex = 0
        Me.grpPDF.TabStop = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowse.Location = New System.Drawing.Point(264, 72)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(48, 21)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "..."
        '
        'txtPDFPassword
        '
        Me.txtPDFPassword.Location = New System.Drawing.Point(8, 32)
        Me.txtPDFPassword.Name = "txtPDFPassword"
        Me.txtPDFPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPDFPassword.Size = New System.Drawing.Size(248, 21)
        Me.txtPDFPassword.TabIndex = 1
        Me.txtPDFPassword.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Protect the PDF file with the following password"
        '
        'txtWatermark
        '
        Me.txtWatermark.Location = New System.Drawing.Point(8, 72)
        Me.txtWatermark.Name = "txtWatermark"
        Me.txtWatermark.Size = New System.Drawing.Size(248, 21)
        Me.txtWatermark.TabIndex = 1
        Me.txtWatermark.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(256, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Include the following watermark"
        '
        'ofd
        '
        Me.ofd.Filter = "JPEG Files|*.jpg|GIF Files|*.gif|Windows Bitmap|*.bmp|All Files|*.*"
        Me.ofd.Title = "Select image file"
        '
        'grpHTML
        '
        Me.grpHTML.Controls.Add(Me.chkMerge)
        Me.grpHTML.Location = New System.Drawing.Point(8, 8)
        Me.grpHTML.Name = "grpHTML"
        Me.grpHTML.Size = New System.Drawing.Size(320, 104)
        Me.grpHTML.TabIndex = 1
        Me.grpHTML.TabStop = False
        '
        'chkMerge
        '
        Me.chkMerge.Location = New System.Drawing.Point(8, 48)
        Me.chkMerge.Name = "chkMerge"
        Me.chkMerge.Size = New System.Drawing.Size(288, 24)
        Me.chkMerge.TabIndex = 0
        Me.chkMerge.Text = "Merge HTML files into one file"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.Location = New System.Drawing.Point(160, 120)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(249, 120)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmRptOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(338, 152)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grpHTML)
        Me.Controls.Add(Me.grpPDF)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRptOptions"
        Me.Text = "Report Options"
        Me.grpPDF.ResumeLayout(False)
        Me.grpHTML.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
