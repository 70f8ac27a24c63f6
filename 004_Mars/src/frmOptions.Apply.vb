#Region "Imports"
Imports vb = Microsoft.VisualBasic
Imports System.Drawing
Imports DevComponents
Imports System.Math
Imports System.Xml.XPath
#End Region
Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation runs in a fixed order and stops at the first empty required field. That field's
    ''' group is brought to the front, the header label is renamed, the error provider marks the
    ''' control, focus moves there and nothing is saved. Once every check passes, each setting is
    ''' written in turn. Because of On Error Resume Next, a save call that raises an error is
    ''' skipped and the remaining saves still run.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        On Error Resume Next

        Dim sCrypt As New clsMarsSecurity
        Dim ReportLog As String
        Dim nMailType As gMailType
        Dim txt As TextBox
        Dim cmb As ComboBox

        ' The polling interval is required in every configuration, so it is checked before
        ' anything else.
        If cmbPollInt.Text = "" Then
            grpGeneral.Visible = True
            grpGeneral.BringToFront()
            Me.Label1.Text = "General"
            ep.SetError(cmbPollInt, "Please enter the polling interval")
            cmbPollInt.Focus()
            Exit Sub
        ElseIf optErrorMail.Checked = True And txtErrorAlertWho.Text = "" Then
            grpGeneral.Visible = True
            grpGeneral.BringToFront()
            Me.Label1.Text = "General"
            ep.SetError(txtErrorAlertWho, "Please enter the email address for the error alerts")
            txtErrorAlertWho.Focus()
            Exit Sub
        ElseIf optErrorBoth.Checked = True And txtErrorAlertWho.Text = "" Then
            grpGeneral.Visible = True
            grpGeneral.BringToFront()
            Me.Label1.Text = "General"
            ep.SetError(txtErrorAlertWho, "Please enter the email address for the error alerts")
            txtErrorAlertWho.Focus()
            Exit Sub
        ElseIf cmbMailType.Text = "" Then
            grpMessaging.Visible = True
            grpMessaging.BringToFront()
            Me.Label1.Text = "Messaging"
            ep.SetError(cmbMailType, "Please select the mail type")
            cmbMailType.Focus()
            Exit Sub
        ElseIf cmbMailType.Text = "MAPI" Then
            If cmbMAPIProfile.Text = "" Then
                grpMessaging.Visible = True
                Me.Label1.Text = "Messaging"
                grpMessaging.BringToFront()
                ep.SetError(cmbMAPIProfile, "Please enter the MAPI profile")
                cmbMAPIProfile.Focus()
                Exit Sub
            ElseIf txtMAPIPassword.Text = "" Then
                grpMessaging.Visible = True
                Me.Label1.Text = "Messaging"
                grpMessaging.BringToFront()
                ep.SetError(txtMAPIPassword, "Please enter your Windows NT password here")
                txtMAPIPassword.Focus()
                Exit Sub
            End If
        ElseIf cmbMailType.Text = "SMTP" Then
            ' SMTP needs a server, a sender address and a sender name. The SMTP user ID and
            ' password may stay empty.
            If txtSMTPServer.Text = "" Then
                grpMessaging.Visible = True
                Me.Label1.Text = "Messaging"
                grpMessaging.BringToFront()
                ep.SetError(txtSMTPServer, "Please enter the SMTP Server name here")
                txtSMTPServer.Focus()
                Exit Sub
            ElseIf txtSMTPSenderAddress.Text = "" Then
                grpMessaging.Visible = True
                Me.Label1.Text = "Messaging"
                grpMessaging.BringToFront()
                ep.SetError(txtSMTPSenderAddress, "Please enter your sender address")
                txtSMTPSenderAddress.Focus()
                Exit Sub
            ElseIf txtSMTPSenderName.Text = "" Then
                grpMessaging.Visible = True
                Me.Label1.Text = "Messaging"
                grpMessaging.BringToFront()
                ep.SetError(txtSMTPSenderName, "Please enter your sender name")
                txtSMTPSenderName.Focus()
                Exit Sub
            End If


        End If

        If txtTempFolder.Text = "" Then
            grpHouseKeeping.Visible = True
            Me.Label1.Text = "House Keeping"
            grpHouseKeeping.BringToFront()

            ep.SetError(txtTempFolder, "Please specify the temporary output folder")
            txtTempFolder.Focus()

            Exit Sub
        ElseIf cmbAgedValue.Text = "" Then
            grpHouseKeeping.Visible = True
            Me.Label1.Text = "House Keeping"
            grpHouseKeeping.BringToFront()

            ep.SetError(cmbAgedValue, "Please specify the interval to keep old reports")
            cmbAgedValue.Focus()

            Exit Sub

        ElseIf cmbAgedUnit.Text = "" Then
            grpHouseKeeping.Visible = True
            Me.Label1.Text = "House Keeping"
            grpHouseKeeping.BringToFront()

            ep.SetError(cmbAgedUnit, "Please specify the interval")
            cmbAgedUnit.Focus()

            Exit Sub
        End If

        ' The error-handling mode is stored as one of three strings. "Both" is chosen whenever
        ' neither the log option nor the mail option is checked.
        If optErrorLog.Checked = True Then
            ReportLog = "Log"
        ElseIf optErrorMail.Checked = True Then
            ReportLog = "Email"
        Else
            ReportLog = "Both"
        End If


        ' The combo text is matched case-insensitively. Both the local value that is saved and the
        ' shared MailType are set. If the text matches none of the four names, nMailType keeps its
        ' default and MailType keeps its previous value.
        If cmbMailType.Text.ToLower = "none" Then
            nMailType = gMailType.NONE
            MailType = gMailType.NONE
        ElseIf cmbMailType.Text.ToLower = "mapi" Then
            nMailType = gMailType.MAPI
            MailType = gMailType.MAPI
        ElseIf cmbMailType.Text.ToLower = "smtp" Then
            nMailType = gMailType.SMTP
            MailType = gMailType.SMTP
        ElseIf cmbMailType.Text.ToLower = "marsmail" Then
            nMailType = gMailType.MARSMAIL
            MailType = gMailType.MARSMAIL
        End If

        ' Every setting below goes under sKey through oUI._SaveRegistry. The cmb and txt variables
        ' just hold the control being read at that moment.
        cmb = cmbPollInt
        oUI._SaveRegistry(oReg, sKey, "Poll", cmb.Text)

        txt = txtCustomerNo
        oUI._SaveRegistry(oReg, sKey, "CustNo", txt.Text)

        ' Convert.ToInt32 on a Boolean gives 1 when checked and 0 when unchecked, so MarsThreading
        ' is stored as 1 or 0.
        oUI._SaveRegistry(oReg, sKey, "MarsThreading", Convert.ToInt32(chkThreading.Checked))

        txt = txtErrorAlertWho
        oUI._SaveRegistry(oReg, sKey, "AlertWho", txt.Text)
        oUI._SaveRegistry(oReg, sKey, "ErrorHandle", ReportLog)

        oUI._SaveRegistry(oReg, sKey, "MailType", nMailType)

        cmb = cmbMAPIProfile
        oUI._SaveRegistry(oReg, sKey, "MAPIProfile", cmb.Text)
        ' Both passwords pass through sCrypt._Encrypt before storage, so only the encrypted form
        ' reaches the registry. MAPIType is always written as "Single" from this dialog.
        oUI._SaveRegistry(oReg, sKey, "MAPIPassword", sCrypt._Encrypt(txtMAPIPassword.Text))
        oUI._SaveRegistry(oReg, sKey, "MAPIType", "Single")

        ' EmailRetry is stored as the string "1" or "0", not as an integer like MarsThreading.
        oUI._SaveRegistry(oReg, sKey, "EmailRetry", Convert.ToString(Convert.ToInt32(chkEmailRetry.Checked)))

        txt = txtSMTPUserID
        oUI._SaveRegistry(oReg, sKey, "SMTPUserID", txt.Text)
        oUI._SaveRegistry(oReg, sKey, "SMTPPassword", sCrypt._Encrypt(txtSMTPPassword.Text))

        txt = txtSMTPServer
        oUI._SaveRegistry(oReg, sKey, "SMTPServer", txt.Text)

        txt = txtSMTPSenderAddress
        oUI._SaveRegistry(oReg, sKey, "SMTPSenderAddress", txt.Text)

        txt = txtSMTPSenderName
        oUI._SaveRegistry(oReg, sKey, "SMTPSenderName", txt.Text)

        cmb = cmbSMTPTimeout
        oUI._SaveRegistry(oReg, sKey, "SMTPTimeout", cmb.Text)

        txt = txtTempFolder
        oUI._SaveRegistry(oReg, sKey, "TempFolder", txt.Text)

        cmb = cmbAgedValue
        oUI._SaveRegistry(oReg, sKey, "AgedValue", cmb.Text)

        cmb = cmbAgedUnit
        oUI._SaveRegistry(oReg, sKey, "AgedUnit", cmb.Text)

        ' The default message body and the signature are saved to files in sAppPath, not to the
        ' registry.
        SaveTextToFile(txtDefaultEmail.Text, sAppPath & "defmsg.mars", "", False)

        SaveTextToFile(txtSig.Text, sAppPath & "defsig.mars", "", False)

        txt = txtDefSubject
        oUI._SaveRegistry(oReg, sKey, "DefSubject", txt.Text)
        ' Apply stays disabled until one of the change handlers enables it again.
        cmdApply.Enabled = False
    End Sub

    ''' <summary>
    ''' One of three scheduling modes is applied. Windows service mode checks the credentials,
    ''' removes any existing "MARS" service and installs it again through installutil, then drops
    ''' the startup Run entry. Background mode adds a Run entry with -hide and uninstalls the
    ''' service. No-scheduling mode asks first, then removes both the service and the Run entry and
    ''' ends hidden mars processes. The chosen mode is written to the registry and to ServiceType.
    ''' </summary>
    Private Sub cmdServiceApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdServiceApply.Click
        On Error Resume Next

        Dim sCrypt As New clsMarsSecurity
        Dim quote As String = """"
        Dim cmd As String
        Dim cmd2 As String
        ' Creating the controller does not check that the service exists. Reading its properties
        ' later raises an error if it is not installed.
        Dim MarsService As New ServiceProcess.ServiceController("MARS")
        Dim serviceName As String

        If optNTService.Checked = True Then

            ' The credentials are checked before anything is changed. On failure the checklist is
            ' shown and the installed state is left untouched.
            If sCrypt._VerifyLogin(txtWinUser.Text, txtWinPassword.Text, txtWinDomain.Text) = False Then
                MessageBox.Show("Failed to aunthenticate the provided user credentials. Please check the following:" & vbCrLf & vbCrLf & _
                    "1. The user has Windows local security policy attribute 'Act as part of the operating system' on this PC." & vbCrLf & _
                    "2. The user has Windows local security policy attribute 'Log on as a service' on this PC. This can be set up in Windows by going to Administrative Tools – Security Policies - User Rights Assignment." & vbCrLf & _
                    "3. The user is a local administrator on this PC (member of the Administrators security group)" & vbCrLf & _
                    "4. You have restarted your PC after making any security changes" & _
                    "If you are using MAPI, make sure the user has full rights to the MAPI account you are going to be using." & vbCrLf & vbCrLf & _
                    "Also please note:" & vbCrLf & _
                    "During the service installation process:" & vbCrLf & _
                    "- You must be logged into the domain you have just entered." & vbCrLf & _
                    "- You must be logged in as the user you have just entered." & vbCrLf & _
                    "This is a windows security requirement. Once the service is installed, you can log out and log back in as another user", Application.ProductName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)

                AppStatus(False)

                Exit Sub
            End If

            AppStatus(False)

            ' When MAPI is the mail type, the MAPI setup form must succeed, or the install is
            ' abandoned.
            If cmbMailType.Text = "MAPI" Then
                Dim oForm As New frmMAPIType

                If oForm.MAPISetup = False Then
                    Exit Sub
                End If

            End If

            AppStatus(True)


            ' Any On Error statement clears Err, so the Err.Number test below reflects only the
            ' calls made after this point, mainly the DisplayName probe.
            On Error Resume Next

            oUI._BusyProgress(25, "Interogating service control...", False)
            ' Reading DisplayName raises an error when no "MARS" service is installed. That error
            ' is how the code detects an existing install.
            serviceName = MarsService.DisplayName

            ' Only an existing service is stopped and uninstalled with /u, so the new install that
            ' follows does not collide with it.
            If Err.Number = 0 Then

                If MarsService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    MarsService.Stop()
                End If

                SuperShell(quote & sAppPath & "installUtil.exe" & quote & " " & quote & sAppPath & "mars.exe" & quote & " /u")
            End If

            oUI._BusyProgress(50, "Installing service...", False)

            ' QuoteArg keeps each switch as one argument even if it contains spaces or quotes. For
            ' example, domain ACME, user bob and password a"b become "/username=ACME\bob"
            ' "/password=a\"b".
            cmd2 = " " & QuoteArg("/username=" & txtWinDomain.Text & "\" & txtWinUser.Text)
            cmd2 &= " " & QuoteArg("/password=" & txtWinPassword.Text)

            cmd2 &= " " & quote & sAppPath & "mars.exe" & quote

            ' The full command is the quoted installutil path, followed by the two quoted
            ' switches, followed by the quoted mars.exe path.
            cmd = quote & sAppPath & "installutil.exe" & quote & cmd2

            SuperShell(cmd)


            oUI._BusyProgress(95, "Cleaning up...", False)

            oUI._SaveRegistry(oReg, sKey, "MarsService", "WindowsNT")

            ServiceType = "WindowsNT"

            ' The install log is deleted after installing. If the file is absent, the error is
            ' skipped.
            Kill(sAppPath & "mars.installlog")

            ' The startup Run entry is removed so the scheduler does not also start at logon
            ' alongside the service.
            oUI._DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "MARS")

            oUI._BusyProgress(0, "Ready", True)

            Dim msgAns As DialogResult

            msgAns = MessageBox.Show("Would you like to open the services control panel?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If msgAns = Windows.Forms.DialogResult.Yes Then
                Dim path As String = System.Environment.SystemDirectory & "\services.msc"
                Dim proc As New Process

                Process.Start(path)

            End If

            ' Apply stays off until the options change again. Start becomes available because a
            ' mode is now installed.
            cmdServiceApply.Enabled = False
            cmdServiceStart.Enabled = True


        ElseIf optBackgroundApp.Checked = True Then

            oUI._BusyProgress(50, "Installing application...", False)

            oUI._SaveRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", _
            "MARS", quote & sAppPath & "mars.exe" & quote & " -hide")

            ' Any installed service is stopped and uninstalled so that only the Run entry starts
            ' the scheduler in this mode.
            If MarsService IsNot Nothing Then
                If MarsService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    MarsService.Stop()
                End If

                SuperShell(quote & sAppPath & "installUtil.exe" & quote & " " & quote & sAppPath & "mars.exe" & quote & " /u")
            End If


            oUI._BusyProgress(95, "Cleaning up...", False)

            oUI._SaveRegistry(oReg, sKey, "MarsService", "WindowsApp")
            ServiceType = "WindowsApp"

            cmdServiceStart.Enabled = True

            oUI._BusyProgress(0, "Ready", True)

        ElseIf optNoScheduling.Checked = True Then
            Dim msgAns As DialogResult

            msgAns = MessageBox.Show("Having this option selected means no reports will be sent automatically, continue?", Application.ProductName, _
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If msgAns = Windows.Forms.DialogResult.Yes Then

                oUI._BusyProgress(25, "Removing services...", False)

                ' The service is removed only on an NT-family platform, where the OS reports
                ' "Win32NT".
                If System.Environment.OSVersion.Platform.ToString.ToLower = "win32nt" Then
                    If MarsService IsNot Nothing Then
                        If MarsService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                            MarsService.Stop()
                        End If

                        SuperShell(quote & sAppPath & "installUtil.exe" & quote & " " & quote & sAppPath & "mars.exe" & quote & " /u")

                    End If
                End If

                oUI._DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "MARS")

                ' Every process named mars, in any letter case, that has no main window title is
                ' killed. This ends a hidden instance, while an instance showing a titled window
                ' keeps running.
                For Each proc As Process In Process.GetProcesses
                    If proc.ProcessName.ToLower = "mars" Then
                        If proc.MainWindowTitle.Length = 0 Then proc.Kill()
                    End If
                Next


                oUI._BusyProgress(95, "Cleaning up...", False)

                oUI._BusyProgress(0, "Ready", True)

                cmdServiceStart.Enabled = False
            Else
                ' When the user declines, the radio button matching the stored ServiceType is
                ' selected again. An unrecognised value leaves no option checked.
                optNoScheduling.Checked = False

                Select Case ServiceType
                    Case "WindowsNT"
                        optNTService.Checked = True
                    Case "WindowsApp"
                        optBackgroundApp.Checked = True
                    Case "NONE"
                        optNoScheduling.Checked = True
                End Select

                ' The early exit means "NONE" is saved only after the user confirms.
                cmdServiceApply.Enabled = False

                AppStatus(False)

                Exit Sub
            End If

            oUI._SaveRegistry(oReg, sKey, "MarsService", "NONE")
            ServiceType = "NONE"
        End If

        cmdServiceApply.Enabled = False

    End Sub

    ''' <summary>
    ''' Wraps a value in double quotes, escaping it so the standard Windows command-line parser
    ''' reads it back unchanged. Backslashes are counted rather than written at once. Before an
    ''' embedded quote they are doubled, plus one more backslash to escape the quote itself. Before
    ''' any other character they are written as they are. Trailing backslashes are doubled so they
    ''' do not escape the closing quote. Example: x\"y becomes "x\\\"y", and C:\dir\ becomes
    ''' "C:\dir\\".
    ''' </summary>
    Private Function QuoteArg(ByVal sValue As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim nSlashes As Integer = 0

        sb.Append(""""c)

        For Each ch As Char In sValue
            If ch = "\"c Then
                nSlashes += 1
            Else
                If ch = """"c Then
                    sb.Append("\"c, nSlashes * 2 + 1)
                Else
                    sb.Append("\"c, nSlashes)
                End If

                nSlashes = 0
                sb.Append(ch)
            End If
        Next

        ' Only the backslashes left over at the end are doubled here, because earlier runs were
        ' already written inside the loop.
        sb.Append("\"c, nSlashes * 2)
        sb.Append(""""c)

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Closing the dialog without OK, or an empty selected path, leaves the text box unchanged.
    ''' </summary>
    Private Sub cmdTempFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTempFolder.Click
        On Error Resume Next

        Dim ofd As New System.Windows.Forms.FolderBrowserDialog

        ofd.Description = "Please select the temporary output folder..."
        ofd.ShowNewFolderButton = True

        If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        If ofd.SelectedPath = "" Then
            Exit Sub
        Else

            txtTempFolder.Text = ofd.SelectedPath

            ' A trailing backslash is appended when missing, so C:\Temp becomes C:\Temp\ while C:\
            ' is left as it is.
            If txtTempFolder.Text.Substring(txtTempFolder.Text.Length - 1, 1) <> "\" Then
                txtTempFolder.Text &= "\"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Files directly in the temporary folder are deleted first, then its subfolders.
    ''' Directory.Delete without the recursive flag fails on a folder that still has contents, and
    ''' that error is skipped, so only empty subfolders are removed.
    ''' </summary>
    Private Sub cmdPurge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPurge.Click
        On Error Resume Next
        Dim bPurged As Boolean = True
        If IO.Directory.Exists(txtTempFolder.Text) = True Then
            For Each s As Object In IO.Directory.GetFiles(txtTempFolder.Text)
                IO.File.Delete(s)
            Next

            For Each s As Object In IO.Directory.GetDirectories(txtTempFolder.Text)
                IO.Directory.Delete(s)
            Next

            bPurged = (Err.Number = 0)
        End If

        If bPurged Then
            MessageBox.Show("All temporary files have been purged", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Some temporary files could not be purged", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' The SMTP failure text is kept in sSMTPErr so code running after the send can read why it
    ''' failed.
    ''' </summary>
    Private Sub oSMTP_SendFailed(ByRef Explanation As String) Handles oSMTP.SendFailed
        sSMTPErr = Explanation
    End Sub

    ''' <summary>
    ''' Tests the mail settings now on the page: SMTP sends a test message from the sender address
    ''' to itself through oSMTP, MAPI logs on to the chosen profile. A passed test enables OK and
    ''' Apply again, which editing those settings disabled.
    ''' </summary>
    Private Sub cmdMailTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMailTest.Click
        sSMTPErr = ""

        Try
            If cmbMailType.Text = "SMTP" Then
                oSMTP = CreateObject("vbSendMail.clsSendMail")

                With oSMTP
                    .set_SMTPHost(txtSMTPServer.Text)
                    .from = txtSMTPSenderAddress.Text
                    .FromDisplayName = txtSMTPSenderName.Text
                    .Recipient = txtSMTPSenderAddress.Text
                    .ConnectTimeout = cmbSMTPTimeout.Text
                    .Subject = "MARS Test Message"
                    .Message = "This message was sent to test your SMTP settings."

                    If txtSMTPUserID.Text.Length > 0 Then
                        .UseAuthentication = True
                        .Username = txtSMTPUserID.Text
                        .Password = txtSMTPPassword.Text
                    End If

                    .Send()
                End With
            ElseIf cmbMailType.Text = "MAPI" Then
                Dim oSession As New MAPI.Session

                oSession.Logon(cmbMAPIProfile.Text, txtMAPIPassword.Text, False, True)
                oSession.Logoff()
            End If
        Catch ex As Exception
            sSMTPErr = ex.Message
        End Try

        If sSMTPErr.Length > 0 Then
            MessageBox.Show("Mail test failed with the following reason:" & vbCrLf & sSMTPErr, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show("Mail test completed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdApply.Enabled = True
            cmdOK.Enabled = True
            chkEmailRetry.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Empties the SMTP and MAPI fields and sets the mail type to NONE, so OK or Apply saves the
    ''' cleared settings.
    ''' </summary>
    Private Sub cmdClearSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearSettings.Click
        txtSMTPServer.Text = ""
        txtSMTPSenderAddress.Text = ""
        txtSMTPSenderName.Text = ""
        txtSMTPUserID.Text = ""
        txtSMTPPassword.Text = ""
        cmbMAPIProfile.Text = ""
        txtMAPIPassword.Text = ""
        cmbMailType.Text = "NONE"

        cmdApply.Enabled = True
        cmdOK.Enabled = True
        chkEmailRetry.Enabled = True
    End Sub

    ''' <summary>
    ''' OK reuses Apply's validation and save, then closes the form once the save has run.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.cmdApply.Enabled = True
        Me.cmdApply_Click(sender, e)
        If Me.cmdApply.Enabled = False Then Me.Close()
    End Sub


    ''' <summary>
    ''' Editing the alert address clears its error marker and allows Apply again.
    ''' </summary>
    Private Sub txtErrorAlertWho_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtErrorAlertWho.TextChanged
        oUI._ResetError(sender, ep)
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Changing any SMTP field clears its error marker and disables Apply, OK and the retry option.
    ''' The changed mail settings cannot be saved from these buttons until something enables them
    ''' again.
    ''' </summary>
    Private Sub txtSMTPUserID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPUserID.TextChanged
        oUI._ResetError(sender, ep)

        cmdApply.Enabled = False
        cmdOK.Enabled = False
        chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPPassword.TextChanged
        oUI._ResetError(sender, ep)

        cmdApply.Enabled = False
        cmdOK.Enabled = False
        chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPServer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPServer.TextChanged
        oUI._ResetError(sender, ep)

        cmdApply.Enabled = False
        cmdOK.Enabled = False
        chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPSenderAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPSenderAddress.TextChanged
        oUI._ResetError(sender, ep)

        cmdApply.Enabled = False
        cmdOK.Enabled = False
        chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPSenderName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPSenderName.TextChanged
        oUI._ResetError(sender, ep)

        cmdApply.Enabled = False
        cmdOK.Enabled = False
        chkEmailRetry.Enabled = False
    End Sub

    ''' <summary>
    ''' Changing the timeout only clears its error marker. Unlike the other mail fields, it leaves
    ''' the save buttons enabled.
    ''' </summary>
    Private Sub cmbSMTPTimeout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSMTPTimeout.SelectedIndexChanged
        oUI._ResetError(sender, ep)
    End Sub

    ''' <summary>
    ''' A new MAPI profile blocks saving in the same way as the SMTP fields.
    ''' </summary>
    Private Sub cmbMAPIProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMAPIProfile.SelectedIndexChanged
        oUI._ResetError(sender, ep)

        cmdApply.Enabled = False
        cmdOK.Enabled = False
        chkEmailRetry.Enabled = False
    End Sub

    ''' <summary>
    ''' Editing the MAPI password blocks saving in the same way as the profile.
    ''' </summary>
    Private Sub txtMAPIPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMAPIPassword.TextChanged
        oUI._ResetError(sender, ep)

        cmdApply.Enabled = False
        cmdOK.Enabled = False
        chkEmailRetry.Enabled = False
    End Sub


    ''' <summary>
    ''' CheckedChanged fires both when the option is checked and when it is unchecked. The buttons
    ''' are therefore enabled on either change, while the credentials group is only ever shown here,
    ''' never hidden.
    ''' </summary>
    Private Sub optNTService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNTService.CheckedChanged
        If Me.optNTService.Checked = True Then
            Me.grpNTService.Visible = True
        End If

        cmdServiceApply.Enabled = True
        cmdApply.Enabled = True
    End Sub
End Class
