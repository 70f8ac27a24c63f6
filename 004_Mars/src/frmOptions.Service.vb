Imports Microsoft.Win32
Imports System.Data.OleDb
Imports SHDocVw.ShellWindowTypeConstants
Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CheckedChanged fires for both the option being cleared and the one being set, so both apply
    ''' buttons are enabled on any change. The NT service group is hidden only when this option
    ''' becomes checked.
    ''' </summary>
    Private Sub optBackgroundApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBackgroundApp.CheckedChanged
        If optBackgroundApp.Checked = True Then grpNTService.Visible = False
        Me.cmdServiceApply.Enabled = True
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirrors the background-app handler: the NT service group is hidden only when this option
    ''' becomes checked, and both apply buttons are enabled either way.
    ''' </summary>
    Private Sub optNoScheduling_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNoScheduling.CheckedChanged
        Me.cmdServiceApply.Enabled = True
        If optNoScheduling.Checked = True Then Me.grpNTService.Visible = False
        Me.cmdApply.Enabled = True
    End Sub


    ''' <summary>
    ''' Starts whichever scheduler mode is selected. On Error Resume Next lets a failed start still
    ''' fall through to the progress reset and the button disable at the end.
    ''' </summary>
    Private Sub cmdServiceStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceStart.Click
        On Error Resume Next

        Dim sVal As Integer = 0

        If Me.optNTService.Checked = True Then
            With clsMARSScheduler.NTController
                ' A start is requested only when the service is Stopped. A running or pending
                ' service is left as is, but the progress loop below still runs.
                If .Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                    .Start()


                End If

                ' With Step 20 the loop reports 1, 21, 41, 61 and 81, which is five updates. It
                ' does not wait for the service to reach any state.
                For sVal = 1 To 100 Step 20
                    oUI._BusyProgress(sVal, "Starting service...", False)
                Next

            End With

        ElseIf optBackgroundApp.Checked = True Then
            Dim oProc As New Process
            With oProc
                ' sAppPath is joined directly to the file name, so it has to end with a path
                ' separator for mars.exe to be found.
                .StartInfo.FileName = sAppPath & "mars.exe"
                .StartInfo.Arguments = "-hide"

                For sVal = 1 To 100 Step 20
                    oUI._BusyProgress(sVal, "Starting service...", False)
                Next

                ' Here the progress loop runs before the process starts, while the service branch
                ' requests the start first.
                .Start()
            End With
        End If

        ' Runs after either branch, and also when "no scheduling" is selected and nothing was
        ' started.
        oUI._BusyProgress(0, "Ready", True)

        Me.cmdServiceStart.Enabled = False

    End Sub

    Private Sub cmdAlertWho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlertWho.Click

    End Sub


    ''' <summary>
    ''' The text box itself is handed to OutlookAddresses, which fills in the chosen addresses.
    ''' </summary>
    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        Dim oMsg As New clsMarsMessaging

        oMsg.OutlookAddresses(Me.txtErrorAlertWho)
    End Sub

    ''' <summary>
    ''' Cc and Bcc are disabled so only the To entry, s(0), is used. PickContact replaces the
    ''' preallocated array, and Nothing means the pick was cancelled.
    ''' </summary>
    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim oPick As New frmPickContact
        Dim s(2) As String

        With oPick
            .cmdBcc.Enabled = False
            .cmdCc.Enabled = False

            .txtBcc.Enabled = False
            .txtCc.Enabled = False

            s = oPick.PickContact

            If s Is Nothing Then Exit Sub
        End With

        ' A separator is added only to non-empty text that lacks one. For example, "a@x" becomes
        ' "a@x;" and then "a@x;b@y", while empty text stays empty so there is no leading
        ' semicolon.
        If Me.txtErrorAlertWho.Text.EndsWith(";") = False And _
        Me.txtErrorAlertWho.Text.Length > 0 Then
            Me.txtErrorAlertWho.Text &= ";"
        End If

        ' An empty returned array would make s(0) throw, and that error is swallowed here.
        Try
            Me.txtErrorAlertWho.Text &= s(0)
        Catch
        End Try
    End Sub

    Private Sub cmdAlertWho_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdAlertWho.MouseUp
        ' The menu item is only ever disabled in this handler, never re-enabled.
        If MailType <> gMailType.MAPI Then
            Me.mnuMAPI.Enabled = False
        End If

        ' The e.X and e.Y coordinates are relative to the button, so the menu opens where the
        ' click happened.
        Me.mnuContacts.Show(Me.cmdAlertWho, New Point(e.X, e.Y))

    End Sub


    ''' <summary>
    ''' The action is chosen from the lowercased text of the first selected item.
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        If Me.lsvComponents.SelectedItems.Count = 0 Then Return

        Dim sPath As String = sAppPath
        Dim oRegister As New Process

        ' Only the last "mars" in the lowercased path is changed. For example, "c:\program
        ' files\mars\" becomes "c:\program files\common\", where the component DLLs are expected.
        sPath = sPath.ToLower
        Dim iMars As Integer = sPath.LastIndexOf("mars")
        If iMars >= 0 Then sPath = sPath.Remove(iMars, 4).Insert(iMars, "common")

        If Me.lsvComponents.SelectedItems.Count = 0 Then Exit Sub

        Try
            Dim sCom As String = lsvComponents.SelectedItems(0).Text.ToLower

            Select Case sCom
                Case "collaboration data objects"
                    ' CDO is only tested, not registered: if creating a session and reading
                    ' Version fails, installation steps are shown.
                    Dim version As String

                    Try
                        Dim session As New MAPI.Session
                        version = session.Version

                        MessageBox.Show("Collaboration Data Objects Test successful." _
                        & Environment.NewLine & "Installed version is cdo " & version, _
                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch
                        MessageBox.Show("Error initialising Collaborative Data Objects (CDO)." _
                            & Environment.NewLine & "CDO might not be installed correctly on your pc." _
                            & Environment.NewLine & "You can install CDO from your Microsoft Office as follows:" _
                            & Environment.NewLine & "1. Run your Office Setup" _
                            & Environment.NewLine & "2. Select 'Add or Remove Features'..." _
                            & Environment.NewLine & "3. In the next screen, Open the 'Microsoft Outlook for Windows' node" _
                            & Environment.NewLine & "4. Open 'Collaboration Data Objects' and select 'Run from My Computer'" _
                            & Environment.NewLine & "5. Click the 'Update' button", _
                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try


                Case "compression support"

                    ' The DLL path is quoted so that spaces survive as one argument. regsvr32 is
                    ' started without waiting and reports its own result.
                    oRegister.StartInfo.Arguments = """" & sPath & "dzactx.dll" & """"
                    oRegister.StartInfo.FileName = "regsvr32.exe"

                    oRegister.Start()

                Case "extended mapi support"
                    oRegister.StartInfo.Arguments = """" & sPath & "redemption.dll" & """"
                    oRegister.StartInfo.FileName = "regsvr32.exe"

                    oRegister.Start()
                Case "mapi profiles enumerator"
                    oRegister.StartInfo.Arguments = """" & sPath & "profman.dll" & """"
                    oRegister.StartInfo.FileName = "regsvr32.exe"

                    oRegister.Start()

                Case "smtp mail support"
                    oRegister.StartInfo.Arguments = """" & sPath & "vbSendMail.dll" & """"
                    oRegister.StartInfo.FileName = "regsvr32.exe"

                    oRegister.Start()
            End Select

        Catch
        End Try
    End Sub

    Private Sub txtDefSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefSubject.TextChanged
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' The list is rebuilt each time it drops down, and Clear prevents duplicate entries. The
    ''' ProfMan collection is walked from index 1 through Count.
    ''' </summary>
    Private Sub cmbMAPIProfile_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMAPIProfile.DropDown
        Dim sMAPI As New ProfMan.Profiles
        Dim Count As Integer

        Me.cmbMAPIProfile.Items.Clear()

        For Count = 1 To sMAPI.Count
            Me.cmbMAPIProfile.Items.Add(sMAPI(Count).Name)
        Next

    End Sub

    
End Class
