Partial Class frmScheduleOptions
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmScheduleOptions))
        Me.grpMonthly = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbWeekNumber = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbDayName = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkJan = New System.Windows.Forms.CheckBox
        Me.chkFeb = New System.Windows.Forms.CheckBox
        Me.chkMar = New System.Windows.Forms.CheckBox
        Me.chkApr = New System.Windows.Forms.CheckBox
        Me.chkJun = New System.Windows.Forms.CheckBox
        Me.chkJul = New System.Windows.Forms.CheckBox
        Me.chkAug = New System.Windows.Forms.CheckBox
        Me.chkMay = New System.Windows.Forms.CheckBox
        Me.chkSep = New System.Windows.Forms.CheckBox
        Me.chkNov = New System.Windows.Forms.CheckBox
        Me.chkDec = New System.Windows.Forms.CheckBox
        Me.chkOct = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.grpDaily = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtRpt = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.grpWeekly = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkMon = New System.Windows.Forms.CheckBox
        Me.chkTue = New System.Windows.Forms.CheckBox
        Me.chkWed = New System.Windows.Forms.CheckBox
        Me.chkThu = New System.Windows.Forms.CheckBox
        Me.chkFri = New System.Windows.Forms.CheckBox
        Me.chkSat = New System.Windows.Forms.CheckBox
        Me.chkSun = New System.Windows.Forms.CheckBox
        Me.txtWeeklyRpt = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpMonthly.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpDaily.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.txtRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWeekly.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.txtWeeklyRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpMonthly
        '
        Me.grpMonthly.Controls.Add(Me.GroupBox2)
        Me.grpMonthly.Controls.Add(Me.GroupBox1)
        Me.grpMonthly.Location = New System.Drawing.Point(8, 8)
        Me.grpMonthly.Name = "grpMonthly"
        Me.grpMonthly.Size = New System.Drawing.Size(408, 256)
        Me.grpMonthly.TabIndex = 0
        Me.grpMonthly.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbWeekNumber)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbDayName)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(392, 72)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Monthly"
        '
        'cmbWeekNumber
        '
        Me.cmbWeekNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWeekNumber.Location = New System.Drawing.Point(40, 32)
        Me.cmbWeekNumber.Name = "cmbWeekNumber"
        Me.cmbWeekNumber.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The"
        '
        'cmbDayName
        '
        Me.cmbDayName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDayName.Location = New System.Drawing.Point(176, 32)
        Me.cmbDayName.Name = "cmbDayName"
        Me.cmbDayName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(304, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "of the month"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkJan)
        Me.GroupBox1.Controls.Add(Me.chkFeb)
        Me.GroupBox1.Controls.Add(Me.chkMar)
        Me.GroupBox1.Controls.Add(Me.chkApr)
        Me.GroupBox1.Controls.Add(Me.chkJun)
        Me.GroupBox1.Controls.Add(Me.chkJul)
        Me.GroupBox1.Controls.Add(Me.chkAug)
        Me.GroupBox1.Controls.Add(Me.chkMay)
        Me.GroupBox1.Controls.Add(Me.chkSep)
        Me.GroupBox1.Controls.Add(Me.chkNov)
        Me.GroupBox1.Controls.Add(Me.chkDec)
        Me.GroupBox1.Controls.Add(Me.chkOct)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 152)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Months"
        '
        'chkJan
        '
        Me.chkJan.Location = New System.Drawing.Point(40, 24)
        Me.chkJan.Name = "chkJan"
        Me.chkJan.TabIndex = 0
        Me.chkJan.Text = "January"
        '
        'chkFeb
        '
        Me.chkFeb.Location = New System.Drawing.Point(40, 56)
        Me.chkFeb.Name = "chkFeb"
        Me.chkFeb.TabIndex = 0
        Me.chkFeb.Text = "Febraury"
        '
        'chkMar
        '
        Me.chkMar.Location = New System.Drawing.Point(40, 88)
        Me.chkMar.Name = "chkMar"
        Me.chkMar.TabIndex = 0
        Me.chkMar.Text = "March"
        '
        'chkApr
        '
        Me.chkApr.Location = New System.Drawing.Point(40, 120)
        Me.chkApr.Name = "chkApr"
        Me.chkApr.TabIndex = 0
        Me.chkApr.Text = "April"
        '
        'chkJun
        '
        Me.chkJun.Location = New System.Drawing.Point(160, 56)
        Me.chkJun.Name = "chkJun"
        Me.chkJun.TabIndex = 0
        Me.chkJun.Text = "June"
        '
        'chkJul
        '
        Me.chkJul.Location = New System.Drawing.Point(160, 88)
        Me.chkJul.Name = "chkJul"
        Me.chkJul.TabIndex = 0
        Me.chkJul.Text = "July"
        '
        'chkAug
        '
        Me.chkAug.Location = New System.Drawing.Point(160, 120)
        Me.chkAug.Name = "chkAug"
        Me.chkAug.TabIndex = 0
        Me.chkAug.Text = "August"
        '
        'chkMay
        '
        Me.chkMay.Location = New System.Drawing.Point(160, 24)
        Me.chkMay.Name = "chkMay"
        Me.chkMay.TabIndex = 0
        Me.chkMay.Text = "May"
        '
        'chkSep
        '
        Me.chkSep.Location = New System.Drawing.Point(280, 24)
        Me.chkSep.Name = "chkSep"
        Me.chkSep.TabIndex = 0
        Me.chkSep.Text = "September"
        '
        'chkNov
        '
        Me.chkNov.Location = New System.Drawing.Point(280, 88)
        Me.chkNov.Name = "chkNov"
        Me.chkNov.TabIndex = 0
        Me.chkNov.Text = "November"
        '
        'chkDec
        '
        Me.chkDec.Location = New System.Drawing.Point(280, 120)
        Me.chkDec.Name = "chkDec"
        Me.chkDec.TabIndex = 0
        Me.chkDec.Text = "December"
        '
        'chkOct
        '
        Me.chkOct.Location = New System.Drawing.Point(280, 56)
        Me.chkOct.Name = "chkOct"
        Me.chkOct.TabIndex = 0
        Me.chkOct.Text = "October"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.Location = New System.Drawing.Point(256, 272)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(344, 272)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        '
        'grpDaily
        '
        Me.grpDaily.Controls.Add(Me.GroupBox3)
        Me.grpDaily.Location = New System.Drawing.Point(8, 8)
        Me.grpDaily.Name = "grpDaily"
        Me.grpDaily.Size = New System.Drawing.Size(408, 256)
        Me.grpDaily.TabIndex = 4
        Me.grpDaily.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtRpt)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(392, 100)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Daily"
        '
        'txtRpt
        '
        Me.txtRpt.Location = New System.Drawing.Point(96, 30)
        Me.txtRpt.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtRpt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtRpt.Name = "txtRpt"
        Me.txtRpt.Size = New System.Drawing.Size(56, 21)
        Me.txtRpt.TabIndex = 1
        Me.txtRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRpt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Repeat every "
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "days"
        '
        'grpWeekly
        '
        Me.grpWeekly.Controls.Add(Me.GroupBox4)
        Me.grpWeekly.Location = New System.Drawing.Point(8, 8)
        Me.grpWeekly.Name = "grpWeekly"
        Me.grpWeekly.Size = New System.Drawing.Size(408, 256)
        Me.grpWeekly.TabIndex = 5
        Me.grpWeekly.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.txtWeeklyRpt)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(392, 232)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Weekly"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkMon)
        Me.GroupBox5.Controls.Add(Me.chkTue)
        Me.GroupBox5.Controls.Add(Me.chkWed)
        Me.GroupBox5.Controls.Add(Me.chkThu)
        Me.GroupBox5.Controls.Add(Me.chkFri)
        Me.GroupBox5.Controls.Add(Me.chkSat)
        Me.GroupBox5.Controls.Add(Me.chkSun)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 152)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "on"
        '
        'chkMon
        '
        Me.chkMon.Location = New System.Drawing.Point(80, 24)
        Me.chkMon.Name = "chkMon"
        Me.chkMon.TabIndex = 0
        Me.chkMon.Text = "Monday"
        '
        'chkTue
        '
        Me.chkTue.Location = New System.Drawing.Point(80, 56)
        Me.chkTue.Name = "chkTue"
        Me.chkTue.TabIndex = 0
        Me.chkTue.Text = "Tuesday"
        '
        'chkWed
        '
        Me.chkWed.Location = New System.Drawing.Point(80, 88)
        Me.chkWed.Name = "chkWed"
        Me.chkWed.TabIndex = 0
        Me.chkWed.Text = "Wednesday"
        '
        'chkThu
        '
        Me.chkThu.Location = New System.Drawing.Point(80, 120)
        Me.chkThu.Name = "chkThu"
        Me.chkThu.TabIndex = 0
        Me.chkThu.Text = "Thursday"
        '
        'chkFri
        '
        Me.chkFri.Location = New System.Drawing.Point(208, 24)
        Me.chkFri.Name = "chkFri"
        Me.chkFri.TabIndex = 0
        Me.chkFri.Text = "Friday"
        '
        'chkSat
        '
        Me.chkSat.Location = New System.Drawing.Point(208, 56)
        Me.chkSat.Name = "chkSat"
        Me.chkSat.TabIndex = 0
        Me.chkSat.Text = "Saturday"
        '
        'chkSun
        '
        Me.chkSun.Location = New System.Drawing.Point(208, 88)
        Me.chkSun.Name = "chkSun"
        Me.chkSun.TabIndex = 0
        Me.chkSun.Text = "Sunday"
        '
        'txtWeeklyRpt
        '
        Me.txtWeeklyRpt.Location = New System.Drawing.Point(88, 24)
        Me.txtWeeklyRpt.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtWeeklyRpt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtWeeklyRpt.Name = "txtWeeklyRpt"
        Me.txtWeeklyRpt.Size = New System.Drawing.Size(56, 21)
        Me.txtWeeklyRpt.TabIndex = 0
        Me.txtWeeklyRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWeeklyRpt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(160, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 17)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "weeks"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 17)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Repeat every"
        '
        'frmScheduleOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(426, 304)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpMonthly)
        Me.Controls.Add(Me.grpDaily)
        Me.Controls.Add(Me.grpWeekly)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmScheduleOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Schedule Options"
        Me.grpMonthly.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpDaily.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.txtRpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWeekly.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.txtWeeklyRpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents grpMonthly As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkJan As System.Windows.Forms.CheckBox
    Friend WithEvents chkFeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkMar As System.Windows.Forms.CheckBox
    Friend WithEvents chkApr As System.Windows.Forms.CheckBox
    Friend WithEvents chkJun As System.Windows.Forms.CheckBox
    Friend WithEvents chkJul As System.Windows.Forms.CheckBox
    Friend WithEvents chkAug As System.Windows.Forms.CheckBox
    Friend WithEvents chkMay As System.Windows.Forms.CheckBox
    Friend WithEvents chkSep As System.Windows.Forms.CheckBox
    Friend WithEvents chkNov As System.Windows.Forms.CheckBox
    Friend WithEvents chkDec As System.Windows.Forms.CheckBox
    Friend WithEvents chkOct As System.Windows.Forms.CheckBox
    Friend WithEvents cmbWeekNumber As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDayName As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents grpDaily As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRpt As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grpWeekly As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWeeklyRpt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMon As System.Windows.Forms.CheckBox
    Friend WithEvents chkTue As System.Windows.Forms.CheckBox
    Friend WithEvents chkWed As System.Windows.Forms.CheckBox
    Friend WithEvents chkThu As System.Windows.Forms.CheckBox
    Friend WithEvents chkFri As System.Windows.Forms.CheckBox
    Friend WithEvents chkSat As System.Windows.Forms.CheckBox
    Friend WithEvents chkSun As System.Windows.Forms.CheckBox
End Class
