Public Class frmSplash

    Public IsValidated As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Alternates the banner between two images on each start by flipping the LastPic registry
    ''' value: a missing value reads as "0", which shows the first image and stores "1", so the next
    ''' start shows the second. On Error Resume Next skips a missing image file or a registry
    ''' failure and keeps the designer's default picture.
    ''' </summary>
    Private Sub LoadPic()
        On Error Resume Next

        Dim sPic As String
        Dim oUI As New clsMarsUI

        sPic = oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
        sKey, "LastPic", "0")

        If sPic = "0" Then
            Me.PictureBox1.Image = Image.FromFile(sAppPath & "mars_logoa.jpg")
            oUI._SaveRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "LastPic", "1")
        Else

            Me.PictureBox1.Image = Image.FromFile(sAppPath & "mars_logob.jpg")
            oUI._SaveRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "LastPic", "0")
        End If
    End Sub

    ''' <summary>
    ''' Fills the licence panel from registry values, each read with an empty default, so missing
    ''' values show blank labels.
    ''' </summary>
    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Regno As String
        Dim CustNo As String
        Dim RegCo As String
        Dim RegUser As String

        LoadPic()
        Me.lblVersion.Text = "2.0 " & Application.ProductVersion
        Me.lblEdition.Text = gsEdition & " Edition"

        FormatForWinXP(Me)

        Dim oUI As New clsMarsUI

        Me.txtUserID.Text = _
        oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "LastUserID", String.Empty)

        CustNo = oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
        sKey, "CustNo", "")

        RegUser = oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
        sKey, "RegUser", "")

        RegCo = oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
        sKey, "RegCo", "")

        Regno = oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
        sKey, "RegNo", "")

        ' An empty registration number shows as "Not Licensed" instead of a blank label.
        If Regno.Length = 0 Then
            Regno = "Not Licensed"
        End If

        Me.lblCustomerNo.Text = "Customer Number: " & CustNo
        Me.lblUserName.Text = RegUser
        Me.lblCompany.Text = RegCo
        Me.lblReg.Text = Regno

        ' Demo and evaluation users are asked to register when the customer number is empty or
        ' lacks the expected prefix.
        If (CustNo.Length = 0 Or CustNo.StartsWith("2001") = False) And _
        (gnEdition = gEdition.DEMO Or gnEdition = gEdition.EVALUATION) Then
            If MessageBox.Show("You have not yet registered your evaluation edition.  Register now and get Free technical and pre-sales support", Application.ProductName, _
            MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                System.Diagnostics.Process.Start("xdg-open", "http://www.selretor.example/mars/purchase/preregister.htm")
            End If
        End If

        ' nTimeLeft must lie between 0 and 30, the bar's Maximum set in the designer, or the
        ' assignment throws.
        If gsEdition = "Evaluation" Then
            'eval edition
            'set the progress bar value
            pgEval.Value = nTimeLeft

            Me.pgEval.Visible = True
            Me.lblEval.Visible = True
            Me.lblEval.Text = nTimeLeft & " Days left"
            ' At 480 the panel shows lblEval (top 440) and pgEval (top 456); at 440 both fall
            ' outside it.
            Panel1.Height = 480
        Else
            Panel1.Height = 440
        End If


    End Sub

    ''' <summary>
    ''' Also reached by Escape, because this button is the form's CancelButton.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        IsValidated = False

        Me.Close()
    End Sub

    ''' <summary>
    ''' On a valid password the user becomes gUser and the form fades and closes; callers read
    ''' IsValidated afterwards to decide whether to go on.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim oSecurity As New clsMarsSecurity

        If oSecurity._ValidatePassword(Me.txtUserID.Text, Me.txtPassword.Text) = True Then
            gUser = Me.txtUserID.Text
            CloseInStyle()
            SavePrevUser()
            IsValidated = True
        Else
            MessageBox.Show("Invalid password provided", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPassword.Focus()
            Me.txtPassword.SelectAll()
            IsValidated = False

            Exit Sub
        End If



    End Sub

    ''' <summary>
    ''' Opacity starts at 0.99 and drops by 0.0625 per step, so it reaches zero after 16 steps of 94
    ''' ms, about 1.5 seconds, and this loop holds the calling thread for that time.
    ''' </summary>
    Public Sub CloseInStyle()
        Dim decStep As Double = 1 / 16

        While Me.Opacity > 0
            Me.Opacity -= decStep
            Threading.Thread.Sleep(94)
        End While

        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the user ID so the next load can prefill txtUserID.
    ''' </summary>
    Private Sub SavePrevUser()
        Dim oUI As New clsMarsUI

        oUI._SaveRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "LastUserID", Me.txtUserID.Text)
    End Sub

    Private Sub lblEval_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEval.LinkClicked
        Process.Start("xdg-open", "http://www.selretor.example/purchase_mars.htm")
    End Sub
End Class
