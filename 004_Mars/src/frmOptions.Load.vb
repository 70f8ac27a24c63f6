Imports Microsoft.Win32

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Navigation only changes which stacked group box is on top and updates the header to match.
    ''' No settings are read or written here.
    ''' </summary>
    Private Sub navGeneral_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navGeneral.LinkClicked
        On Error Resume Next
        grpGeneral.BringToFront()
        Label1.Text = "General"
    End Sub

    Private Sub navMessaging_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navMessaging.LinkClicked
        On Error Resume Next
        grpMessaging.BringToFront()
        Label1.Text = "Messaging"
    End Sub

    Private Sub navScheduling_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navScheduling.LinkClicked
        On Error Resume Next
        grpScheduling.BringToFront()
        Label1.Text = "Scheduling"
    End Sub

    Private Sub navHouseKeeping_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navHouseKeeping.LinkClicked
        On Error Resume Next
        grpHouseKeeping.BringToFront()
        Label1.Text = "House Keeping"
    End Sub

    Private Sub navUserDefaults_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles navUserDefaults.LinkClicked
        On Error Resume Next
        grpUserDefaults.BringToFront()
        Label1.Text = "User Defaults"
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each failing read or conversion is skipped and leaves that control as it was, so one bad
        ' registry value never stops the rest of the form from loading.
        On Error Resume Next
        Dim I As Integer = 0
        Dim oSecurity As New clsMarsSecurity

        FormatForWinXP(Me)

        ' Opens on the General page whatever page the designer left in front.
        grpGeneral.BringToFront()


        'fill the poll interval and the days arrays
        '*******************************************
        For I = 1 To 250
            ' One 1 to 250 list serves both the poll interval and the house-keeping age value.
            cmbPollInt.Items.Add(I)
            cmbAgedValue.Items.Add(I)
        Next
        For I = 1 To 90
            ' SMTP timeout choices run from 1 to 90.
            cmbSMTPTimeout.Items.Add(I)
        Next


        ' The value is assigned through Text rather than SelectedIndex, so a stored value is shown
        ' even when it falls outside the list. A missing key gives 30.
        cmbPollInt.Text = oUI._ReadRegistry(oReg, sKey, "Poll", 30)
        cmbSMTPTimeout.Text = oUI._ReadRegistry(oReg, sKey, "SMTPTimeout", 30)

        ' The stored value goes through Int32 to Boolean: 0 leaves the box unchecked and any other
        ' number checks it. A non-numeric value throws and is skipped by the error handling above.
        chkThreading.Checked = Convert.ToInt32(oUI._ReadRegistry(oReg, sKey, "MarsThreading", 0))

        'CHECK THE ERROR HANDLING METHOD
        '*********************************
        Select Case oUI._ReadRegistry(oReg, sKey, "ErrorHandle", "Log")
            ' A missing ErrorHandle key and any unknown stored value both end up on Log. Checking
            ' that option fires optErrorLog_CheckedChanged, which disables the alert recipient
            ' controls.
            Case "Log"
                optErrorLog.Checked = True
            Case "Email"
                optErrorMail.Checked = True
                txtErrorAlertWho.Text = oUI._ReadRegistry(oReg, sKey, "AlertWho", "")
            Case "Both"
                optErrorBoth.Checked = True
                txtErrorAlertWho.Text = oUI._ReadRegistry(oReg, sKey, "AlertWho", "")
            Case Else
                optErrorLog.Checked = True
        End Select

        ' Reading the recipient again after the Select fills the box in every mode, including Log,
        ' where the box stays disabled.
        txtErrorAlertWho.Text = oUI._ReadRegistry(oReg, sKey, "AlertWho", "")

        'ASSIGN THE MAILING SYSTEM
        '*************************
        Select Case oUI._ReadRegistry(oReg, sKey, "MailType", "NONE")
            ' The stored mail system decides which credential group is visible. Both groups are
            ' hidden for NONE.
            Case "NONE"
                cmbMailType.Text = "NONE"
                grpSMTP.Visible = False
                grpMAPI.Visible = False
            Case "MAPI"
                cmbMailType.Text = "MAPI"
                grpMAPI.Visible = True
                grpMAPI.BringToFront()
            Case "SMTP"
                cmbMailType.Text = "SMTP"
                grpSMTP.Visible = True
                grpSMTP.BringToFront()
            ' MARSMAIL only sets the combo text and leaves the visibility of both credential
            ' groups as it was.
            Case "MARSMAIL"
                cmbMailType.Text = "MARSMAIL"
        End Select


        chkEmailRetry.Checked = Convert.ToInt32(oUI._ReadRegistry(oReg, sKey, "EmailRetry", 0))

        'ASSIGN THE SCHEDULING SYSTEM
        '**********************************
        Select Case oUI._ReadRegistry(oReg, sKey, "MarsService", "NONE")
            ' Only the WindowsNT mode shows the service group. A value matching none of these
            ' cases checks no scheduling option.
            Case "NONE"
                optNoScheduling.Checked = True
                grpNTService.Visible = False
            Case "WindowsApp"
                optBackgroundApp.Checked = True
                grpNTService.Visible = False
            Case "WindowsNT"
                optNTService.Checked = True
                grpNTService.Visible = True
        End Select

        txtCustomerNo.Text = oUI._ReadRegistry(oReg, sKey, "CustNo", "")

        ' The default is sAppPath joined directly with "Output", the same way the .mars message
        ' files below are located.
        txtTempFolder.Text = oUI._ReadRegistry(oReg, sKey, "TempFolder", sAppPath & "Output")

        ' Together with the unit default, a missing house-keeping setting means an age of 28 Days.
        cmbAgedValue.Text = oUI._ReadRegistry(oReg, sKey, "AgedValue", "28")
        cmbAgedUnit.Text = oUI._ReadRegistry(oReg, sKey, "AgedUnit", "Days")

        ' The default message body and signature are read from files in the application folder,
        ' not from the registry.
        txtDefaultEmail.Text = oUI._ReadTextFile(sAppPath & "defmsg.mars")
        txtSig.Text = oUI._ReadTextFile(sAppPath & "defsig.mars")

        txtDefSubject.Text = oUI._ReadRegistry(oReg, sKey, "DefSubject", "")

        ' Apply is reset here, after the settings whose change handlers enable it have been
        ' filled, so opening the form by itself does not offer Apply. The controls filled below
        ' have no change handler in this class.
        cmdApply.Enabled = False
        cmdOK.Enabled = True
        cmdServiceApply.Enabled = False
        cmdServiceStart.Enabled = False

        txtSMTPUserID.Text = oUI._ReadRegistry(oReg, sKey, "SMTPUserID", "")
        ' The password is stored encrypted in the registry and is decrypted before it is put in
        ' the text box. A missing key passes the empty default to _Decrypt.
        txtSMTPPassword.Text = oSecurity._Decrypt(oUI._ReadRegistry(oReg, sKey, "SMTPPassword", ""))
        txtSMTPServer.Text = oUI._ReadRegistry(oReg, sKey, "SMTPServer", "")
        txtSMTPSenderAddress.Text = oUI._ReadRegistry(oReg, sKey, "SMTPSenderAddress", "")
        txtSMTPSenderName.Text = oUI._ReadRegistry(oReg, sKey, "SMTPSenderName", "")
        txtSig.Text = oUI._ReadTextFile(sAppPath & "defsig.mars")

        cmbMAPIProfile.Text = oUI._ReadRegistry(oReg, sKey, "MAPIProfile", "")
        txtMAPIPassword.Text = oSecurity._Decrypt(oUI._ReadRegistry(oReg, sKey, "MAPIPassword", ""))

        chkEmailRetry.Enabled = True
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Switching mail systems reloads the chosen system's fields from the registry, so anything
    ''' typed into them before switching away and back is replaced by the stored values. MARSMAIL
    ''' matches no case and leaves the groups as they are.
    ''' </summary>
    Private Sub cmbMailType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMailType.SelectedIndexChanged
        On Error Resume Next
        Dim oSec As New clsMarsSecurity

        cmdApply.Enabled = True

        ' Clears any validation mark on the mail type combo before the groups are rearranged.
        oUI._ResetError(sender, ep)


        Select Case cmbMailType.Text
            Case "SMTP"
                grpSMTP.Visible = True
                grpMAPI.Visible = False
                grpSMTP.BringToFront()
                txtSMTPUserID.Text = oUI._ReadRegistry(oReg, sKey, "SMTPUserID", "")
                txtSMTPPassword.Text = oSec._Decrypt(oUI._ReadRegistry(oReg, sKey, "SMTPPassword", ""))
                txtSMTPServer.Text = oUI._ReadRegistry(oReg, sKey, "SMTPServer", "")
                txtSMTPSenderAddress.Text = oUI._ReadRegistry(oReg, sKey, "SMTPSenderAddress", "")
                txtSMTPSenderName.Text = oUI._ReadRegistry(oReg, sKey, "SMTPSenderName", "")
            Case "MAPI"
                grpMAPI.Visible = True
                grpSMTP.Visible = False
                grpMAPI.BringToFront()
                cmbMAPIProfile.Text = oUI._ReadRegistry(oReg, sKey, "MAPIProfile", "")
                txtMAPIPassword.Text = oSec._Decrypt(oUI._ReadRegistry(oReg, sKey, "MAPIPassword", ""))
            Case "NONE"
                grpSMTP.Visible = False
                grpMAPI.Visible = False
        End Select


    End Sub

    ''' <summary>
    ''' A new poll interval only enables Apply and clears the combo's validation mark; the value
    ''' itself is read from the control later.
    ''' </summary>
    Private Sub cmbPollInt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPollInt.SelectedIndexChanged
        On Error Resume Next
        cmdApply.Enabled = True

        oUI._ResetError(sender, ep)
    End Sub

    ''' <summary>
    ''' Any edit to the customer number, including each keystroke, enables Apply.
    ''' </summary>
    Private Sub txtCustomerNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomerNo.TextChanged
        'catch the changes
        '**********************
        cmdApply.Enabled = True
    End Sub

    Private Sub txtPagesPerReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdApply.Enabled = True

        oUI._ResetError(sender, ep)
    End Sub

    Private Sub chkThreading_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkThreading.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' When a radio button in the group is selected, both it and the previously checked button
    ''' raise CheckedChanged. This handler only disables the recipient controls when Log becomes
    ''' checked, and the Email and Both handlers enable them again.
    ''' </summary>
    Private Sub optErrorLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorLog.CheckedChanged
        cmdApply.Enabled = True

        If optErrorLog.Checked = True Then
            txtErrorAlertWho.Enabled = False
            cmdAlertWho.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Selecting Email turns the recipient box and its button back on, since alerts need somewhere
    ''' to be sent.
    ''' </summary>
    Private Sub optErrorMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorMail.CheckedChanged
        On Error Resume Next
        cmdApply.Enabled = True

        If optErrorMail.Checked = True Then
            txtErrorAlertWho.Enabled = True
            cmdAlertWho.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both behaves like Email for the recipient controls, so it enables them as well.
    ''' </summary>
    Private Sub optErrorBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorBoth.CheckedChanged
        On Error Resume Next
        cmdApply.Enabled = True

        If optErrorBoth.Checked = True Then
            txtErrorAlertWho.Enabled = True
            cmdAlertWho.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Toggling the e-mail retry option only enables Apply.
    ''' </summary>
    Private Sub chkEmailRetry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmailRetry.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Typing a new temp folder path enables Apply and removes any validation mark left on the box.
    ''' </summary>
    Private Sub txtTempFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempFolder.TextChanged
        cmdApply.Enabled = True
        oUI._ResetError(sender, ep)
    End Sub

    ''' <summary>
    ''' Changing the age value or its unit enables Apply and clears that control's mark. The two
    ''' together give the house-keeping age.
    ''' </summary>
    Private Sub cmbAgedValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAgedValue.SelectedIndexChanged
        cmdApply.Enabled = True
        oUI._ResetError(sender, ep)
    End Sub

    Private Sub cmbAgedUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAgedUnit.SelectedIndexChanged
        cmdApply.Enabled = True
        oUI._ResetError(sender, ep)
    End Sub
End Class
