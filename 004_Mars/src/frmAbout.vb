Imports Microsoft.Win32

''' <summary>
''' Shows the About dialog and lets the user register a licence key. On load it fills the version
''' and edition labels, alternates the banner picture, and reads customer number, user, company and
''' the stored key from HKEY_LOCAL_MACHINE under sKey. The Apply button works in two clicks: the
''' first unlocks the three key boxes, and the second derives the three expected key parts from user
''' and company through clsMarsSecurity.iEnc and compares them with what was typed. A match is saved
''' to RegNo as part1-part2-part3, the same form Load splits back into the three boxes. Clicking the
''' form or the picture closes it through CloseInStyle.
''' </summary>
Public Class frmAbout
    ''' <summary>
    ''' Used by cmdApply_Click to save a valid key; Load and LoadPic each create their own clsMarsUI
    ''' instead.
    ''' </summary>
    Dim oUI As New clsMarsUI

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        LoadPic()

        lblVersion.Text = "2.0 " & Application.ProductVersion
        lblEdition.Text = gsEdition & " Edition"

        FormatForWinXP(Me)

        Dim sCustNo As String
        Dim oUI As New clsMarsUI
        Dim sValue As String
        Dim sLicenseNo As String
        Dim sCompany As String
        Dim sUser As String

        With oUI
            sCustNo = ._ReadRegistry(Registry.LocalMachine, sKey, "CustNo", "")
            sUser = ._ReadRegistry(Registry.LocalMachine, sKey, "RegUser", "")
            sCompany = ._ReadRegistry(Registry.LocalMachine, sKey, "RegCo", "")
        End With

        ' The customer number is only shown; cmdApply_Click neither uses it in the key nor saves
        ' it.
        Me.txtCustNo.Text = sCustNo
        txtUser.Text = sUser
        txtCompany.Text = sCompany

        sLicenseNo = ""
        sLicenseNo = oUI._ReadRegistry(Registry.LocalMachine, sKey, "RegNo", "")

        ' An empty RegNo leaves the key boxes blank; otherwise the value is expected in the
        ' dash-joined form cmdApply_Click writes, so "A-B-C" fills the boxes with A, B and C.
        If sLicenseNo.Length > 0 Then
            txtLicense1.Text = sLicenseNo.Split("-")(0)
            txtLicense2.Text = sLicenseNo.Split("-")(1)
            txtLicense3.Text = sLicenseNo.Split("-")(2)
        End If
    End Sub

    Private Sub LoadPic()
        ' Any failure, such as a missing image file, skips to the next statement, so the form
        ' still opens without the picture.
        On Error Resume Next
        Dim srcFile As String
        Dim oUI As New clsMarsUI
        srcFile = oUI._ReadRegistry(Registry.LocalMachine, sKey, "LastPic", "0")

        ' LastPic toggles on every opening: with no value it defaults to "0", so logo a is shown
        ' and "1" stored; the next opening shows logo b and stores "0".
        If srcFile = "0" Then
            PictureBox1.Image = Image.FromFile(sAppPath & "mars_logoa.jpg")
            oUI._SaveRegistry(Registry.LocalMachine, sKey, "LastPic", "1")
        Else
            PictureBox1.Image = Image.FromFile(sAppPath & "mars_logob.jpg")
            oUI._SaveRegistry(Registry.LocalMachine, sKey, "LastPic", "0")
        End If
    End Sub

    Private Sub frmAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        CloseInStyle()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        CloseInStyle()
    End Sub

    Private Sub frmAbout_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not PictureBox1.Image Is Nothing Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseInStyle()
    End Sub

    ''' <summary>
    ''' Single close path shared by the form and picture clicks.
    ''' </summary>
    Sub CloseInStyle()
        Me.Close()
    End Sub


    Private Sub lblDaysLeft_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        'show the purchase online instruction page
        Process.Start("xdg-open", "http://www.selretor.com/purchase_mars.htm")
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim sLicenseNo As String
        Dim oSec As New clsMarsSecurity
        Dim oParts(2) As Object

        ' The button caption holds the mode: the first click unlocks the read-only key boxes and
        ' changes the caption, so the next click validates. Changing either caption string here or
        ' in the designer breaks this switch.
        If Me.cmdApply.Text = "Enter License..." Then
            Me.txtLicense1.ReadOnly = False
            Me.txtLicense2.ReadOnly = False
            Me.txtLicense3.ReadOnly = False

            Me.txtLicense1.BackColor = Color.White
            Me.txtLicense2.BackColor = Color.White
            Me.txtLicense3.BackColor = Color.White

            Me.cmdApply.Text = "Apply License"
            Exit Sub
        End If

        ' Parts one and three encode the same user-plus-company text with different second
        ' arguments to iEnc, and part two puts extra text between user and company, so all three
        ' depend on exactly what is typed in those two boxes.
        Try
            'user & company
            oParts(0) = oSec.iEnc(Me.txtUser.Text & Me.txtCompany.Text, "LICENSE_KEY_PART1_PLACEHOLDER")
            'user & system & company
            oParts(1) = oSec.iEnc(Me.txtUser.Text & "LICENSE_SALT_PLACEHOLDER" & Me.txtCompany.Text, "LICENSE_KEY_PART2_PLACEHOLDER")
            'user & company
            oParts(2) = oSec.iEnc(Me.txtUser.Text & Me.txtCompany.Text, "LICENSE_KEY_PART3_PLACEHOLDER")

            ' Joined with dashes so frmAbout_Load can split it back into the three boxes; each
            ' typed part must equal its derived part exactly.
            sLicenseNo = oParts(0) & "-" & oParts(1) & "-" & oParts(2)

            'message the user
            If oParts(0) = txtLicense1.Text And oParts(1) = txtLicense2.Text And oParts(2) = txtLicense3.Text Then
                MessageBox.Show("Thank you for purchasing and registering MARS", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                'the license is valid, save it
                With oUI
                    ' Only a key whose three parts all match reaches the registry.
                    ._SaveRegistry(Registry.LocalMachine, sKey, "RegNo", sLicenseNo)
                End With

                Me.Close() 'close the form
            Else
                MessageBox.Show("Invalid license number. Please check to make sure that all fields have been entered correctly (fields are case sensetive)", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Catch ex As Exception
            ' Any exception while deriving the parts gives the same invalid-key message, and
            ' nothing is saved.
            MessageBox.Show("Invalid license number. Please check to make sure that all fields have been entered correctly (fields are case sensetive)", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub txtCustNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustNo.TextChanged

    End Sub
End Class
