''' <summary>
''' Lets the user pick one trigger condition and fill in its details, showing only the group box
''' that matches the chosen condition. Every edit clears that control's error-provider mark and
''' enables the host's cmdApply button if the host has assigned one, so the panel also works with no
''' apply button. The database path runs through cmdBuild, which passes the DSN, user, password and
''' query out and back as a pipe-joined string, and through cmdParse, which runs the query once and
''' records the outcome in SQLValid. The process and window lists are refilled from the running
''' processes and the X display's windows each time their drop-downs open, and cmdTest only logs
''' in to the POP3 server and disconnects.
''' </summary>
Public Class ucEvents

    ''' <summary>
    ''' Set True only after cmdParse opens the current query without error, and reset to False
    ''' whenever txtQuery changes, so it always describes the text now in the box.
    ''' </summary>
    Public SQLValid As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " UI Stuff "

    ''' <summary>
    ''' Maps the chosen condition text to the lower-case name of its group box, then shows that box
    ''' and hides the rest; all six boxes sit at the same location, so only one can be seen. If the
    ''' text matches none of the six items, Group stays Nothing, no name equals it, and every group
    ''' is hidden.
    ''' </summary>
    Private Sub cmbcondition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcondition.SelectedIndexChanged
        Dim Group As String
        Dim grp As GroupBox
        Dim st As String = cmbcondition.Text.ToLower

        If st = "file exists" Then
            Group = "grpfile"
        ElseIf st = "database record exists" Then
            Group = "grpdatabase"
        ElseIf st = "file has been modified" Then
            Group = "grpfilemod"
        ElseIf st = "window is present" Then
            Group = "grpwindow"
        ElseIf st = "process exists" Then
            Group = "grpprocess"
        ElseIf st = "unread email is present" Then
            Group = "grpemail"
        End If

        Try
            ' The six group boxes were added to grpMain before the combo boxes and labels, so all
            ' of them are visited first; the cast then throws on the first non-GroupBox control,
            ' and the empty Catch ends the loop. A new non-GroupBox control added ahead of the
            ' groups would stop the loop before they are all set.
            For Each grp In grpMain.Controls
                If grp.Name.ToLower = Group Then
                    grp.Visible = True
                Else
                    grp.Visible = False
                End If
            Next
        Catch
        End Try

        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        sfg.Title = "Please enter the name of the file"
        If sfg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return

        ' A cancelled dialog or an empty FileName leaves txtPath unchanged.
        If sfg.FileName.Length = 0 Then Return

        Me.txtPath.Text = sfg.FileName

    End Sub

    Private Sub cmdPathMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPathMod.Click

        With ofd
            .Title = "Please select the file to monitor"
            .ShowDialog()
        End With

        ' txtModPath is read-only, so this dialog is the only way the user can fill it.
        If ofd.FileName.Length > 0 Then Me.txtModPath.Text = ofd.FileName

    End Sub

    ''' <summary>
    ''' The list is rebuilt on every open; several instances of one program give repeated names,
    ''' since Items.Add does not merge them.
    ''' </summary>
    Private Sub cmbProcess_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProcess.DropDown

        Me.cmbProcess.Items.Clear()

        Call MarsCommon.AppStatus(True)

        For Each prc As Process In Process.GetProcesses
            Me.cmbProcess.Items.Add(prc.ProcessName)
        Next

        Call MarsCommon.AppStatus(False)
    End Sub

    Private Sub cmbWindowName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWindowName.SelectedIndexChanged
        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub

    Private Sub cmbWindowName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWindowName.DropDown

        Call MarsCommon.AppStatus(True)

        Me.cmbWindowName.Items.Clear()

        ' Only windows with a non-empty title are listed.
        For Each sTitle As String In clsMarsEvent.WindowTitles()
            If sTitle.Length > 0 Then
                Me.cmbWindowName.Items.Add(sTitle)
            End If
        Next

        Call MarsCommon.AppStatus(False)
    End Sub

    Private Sub cmdBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuild.Click
        Dim oInput As New frmDynamicParameter
        Dim sCon As String
        ' Whatever _ReturnSQLQuery returns replaces this array; index 0 holds the connection and
        ' index 1 holds the query.
        Dim sCommand() As String = New String(1) {}

        sCon = ""

        ' With a DSN of Sales, user sa and password pw, sCon becomes "Sales|sa|pw|"; with no DSN,
        ' an empty string is sent.
        If Me.UcDSN.cmbDSN.Text.Length > 0 Then
            sCon = Me.UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"
        End If

        sCommand = oInput._ReturnSQLQuery(sCon, Me.txtQuery.Text)

        ' A Nothing result leaves the query and the connection fields as they were.
        If sCommand Is Nothing Then Return

        sCon = sCommand(0)

        Me.txtQuery.Text = sCommand(1)

        ' Splitting "Sales|sa|pw|" gives Sales, sa, pw and a trailing empty part, so parts 0 to 2
        ' fill the three fields.
        Me.UcDSN.cmbDSN.Text = sCon.Split("|"c)(0)
        Me.UcDSN.txtUserID.Text = sCon.Split("|"c)(1)
        Me.UcDSN.txtPassword.Text = sCon.Split("|"c)(2)

    End Sub

    ''' <summary>
    ''' Validates by opening the query as a forward-only, read-only recordset and closing it at
    ''' once; any failure is passed to the shared error handler and clears SQLValid.
    ''' </summary>
    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection

        Try
            oCon.Open(Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
            oRs.Open(Me.txtQuery.Text, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            oRs.Close()
            MessageBox.Show("SQL query is valid", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            SQLValid = True
        Catch ex As Exception
            MarsGlobal._ErrorHandle(ex.Message, Err.Number, "ucEvents.cmdParse_Click", 0, "")
            SQLValid = False
        End Try

        ' Runs on success and failure alike, so the DSN control's error mark is always cleared
        ' after a parse.
        ep.SetError(Me.UcDSN, "")
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ep.SetError(sender, "")

        If IsNothing(cmdApply) = False Then
            Me.cmdApply.Enabled = True
        End If
    End Sub

    Private Sub txtModPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModPath.TextChanged
        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub
    Private Sub txtQuery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuery.TextChanged
        ep.SetError(sender, "")
        ' Any edit invalidates an earlier successful parse, so the query must be parsed again
        ' before SQLValid is True.
        SQLValid = False

        If IsNothing(cmdApply) = False Then
            Me.cmdApply.Enabled = True
        End If
    End Sub

    Private Sub cmbProcess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProcess.SelectedIndexChanged
        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub

    Private Sub txtServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtServer.TextChanged
        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub

    Private Sub txtUserID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged
        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If

    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        ep.SetError(sender, "")

        If Me.cmdApply IsNot Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub

    Private Sub txtSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubject.TextChanged
        If IsNothing(cmdApply) = False Then
            Me.cmdApply.Enabled = True
        End If
    End Sub

    Private Sub txtMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMessage.TextChanged
        If IsNothing(cmdApply) = False Then
            Me.cmdApply.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Connects, logs in with automatic authentication and disconnects at once, without reading
    ''' mail; a failure to connect or to log in is caught and shown in a message box.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        MarsCommon.AppStatus(True)

        Quiksoft.EasyMail.POP3.License.Key = "YOUR-EASYMAIL-LICENSE-KEY"

        Dim oPOP As New Quiksoft.EasyMail.POP3.POP3

        Try

            oPOP.Connect(txtServer.Text)
            oPOP.Login(Me.txtUserID.Text, Me.txtPassword.Text, Quiksoft.EasyMail.POP3.AuthMode.Auto)
            oPOP.Disconnect()
            MessageBox.Show("POP3 Aunthentication succeeded!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Quiksoft.EasyMail.POP3.POP3AuthenticationException
            MessageBox.Show("Authentication Exception: " & ex.Message)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        MarsCommon.AppStatus(False)
    End Sub

    ''' <summary>
    ''' The context menu is attached only to txtPath, so every edit command here acts on that box.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Me.txtPath.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        Me.txtPath.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Me.txtPath.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Me.txtPath.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Me.txtPath.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Me.txtPath.SelectAll()
    End Sub

    ''' <summary>
    ''' Sets the inserter's type to the constants list, then puts the chosen constant at the caret,
    ''' replacing any selected text.
    ''' </summary>
    Private Sub mnuMars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMars.Click
        Dim oInsert As New frmInserter

        oInsert.cmbType.Text = "@@MARS Constants"
        Me.txtPath.SelectedText = oInsert.GetConstants

    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim oValue As New frmDataItems
        Dim oData As String

        oData = oValue._GetDataItem
        ' An empty result leaves txtPath unchanged.
        If oData.Length > 0 Then txtPath.SelectedText = oData
    End Sub

#End Region

    ''' <summary>
    ''' Assigned from outside this control; each change handler enables it when it is set and skips
    ''' it when it is Nothing.
    ''' </summary>
    Public cmdApply As Button

End Class
