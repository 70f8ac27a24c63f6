''' <summary>
''' Collects a task name, a registry path from ucReg, a value name and the data to write, then
''' stores them in a Tasks row: AddTask inserts one and EditTask loads one and updates it. Both call
''' ShowDialog and then test UserCancel, so the modal dialog is the only step between loading and
''' saving. The value-name list comes from the key shown in ucReg.lblPath, and choosing a name fills
''' txtValue with that value's current data. Only HKEY_LOCAL_MACHINE and HKEY_CURRENT_USER paths are
''' read. The row keeps the path in ProgramPath, the value name in ProgramParameters and the data in
''' FileList.
''' </summary>
Public Class frmTaskSetKey
    Inherits Mars.frmTaskMaster
    ''' <summary>
    ''' Set to True before ShowDialog and cleared by cmdOK_Click once validation passes; AddTask and
    ''' EditTask check it after ShowDialog returns to decide whether to write to the database.
    ''' </summary>
    Dim UserCancel As Boolean
    Private Sub cmbKey_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.SelectedIndexChanged
        ' Any failed step is skipped, so a missing key or value leaves txtValue as it was.
        On Error Resume Next
        Dim oUI As New clsMarsUI
        Dim sCurKey As String
        Dim sKey As String = cmbKey.Text

        Dim sMainKey As String = ucReg.lblPath.Text

        ' For "HKEY_CURRENT_USER\Software\X" the hive is "hkey_current_user" and the subkey
        ' becomes "software\x"; registry names ignore case, so lowercasing still opens the same
        ' key.
        Dim arr() As String = sMainKey.Split("\")
        Dim sHive As String = arr(0).ToLower

        Select Case sHive
            Case "hkey_local_machine"
                sCurKey = ucReg.lblPath.Text.ToLower
                sCurKey = sCurKey.Replace("hkey_local_machine\", String.Empty)

                txtValue.Text = oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, _
                    sCurKey, cmbKey.Text, "")
            Case "hkey_current_user"
                sCurKey = ucReg.lblPath.Text.ToLower
                sCurKey = sCurKey.Replace("hkey_current_user\", String.Empty)

                txtValue.Text = oUI._ReadRegistry(Microsoft.Win32.Registry.CurrentUser, _
                    sCurKey, cmbKey.Text, "")
        End Select

        ' Clears the mark cmdOK_Click puts on cmbKey when no value name was given.
        ep.SetError(CType(sender, Control), "")
    End Sub

    Private Sub cmbKey_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.DropDown
        On Error GoTo L0

        Dim arr() As String = ucReg.lblPath.Text.Split("\")
        Dim sHive As String = arr(0).ToLower
        Dim objParentKey As Microsoft.Win32.RegistryKey
        Dim sSubKeyPath As String
        Dim sSubKey As String
        Dim sKey As String

        ' Cleared on every drop-down so names from a previously browsed key do not remain.
        cmbKey.Items.Clear()

        Select Case sHive
            Case "hkey_local_machine"
                sSubKeyPath = ucReg.lblPath.Text.ToLower
                sSubKeyPath = sSubKeyPath.Replace("hkey_local_machine\", String.Empty)

                ' Opened read-only, because only the value names are listed.
                objParentKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sSubKeyPath, False)

                For Each sSubKey In objParentKey.GetValueNames
                    cmbKey.Items.Add(sSubKey)
                Next
            Case "hkey_current_user"
                sSubKeyPath = ucReg.lblPath.Text.ToLower
                sSubKeyPath = sSubKeyPath.Replace("hkey_current_user\", String.Empty)

                objParentKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSubKeyPath, False)

                For Each sKey In objParentKey.GetValueNames
                    cmbKey.Items.Add(sKey)
                Next
        End Select

        If Not objParentKey Is Nothing Then objParentKey.Close()

        Exit Sub
L0:
        ' OpenSubKey gives Nothing for a key that does not exist, so the loop raises error 91 and
        ' the list simply stays empty.
        If Err.Number = 91 Then Exit Sub
        _ErrorHandle(Err.Description, Err.Number, "frmTaskSetKey.cmbKey_DropDown", _
        _GetLineNumber(Err.Description), "")
    End Sub

    Private Sub frmTaskSetKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Returns Nothing both on cancel and after saving, since no other value is returned.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String

        ' Blocks until cmdOK_Click passes validation and closes the form, or Cancel is clicked.
        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Return Nothing

        Dim clsMarsData As New clsMarsData

        Dim oTask As New clsMarsTask

        SQL = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath," & _
        "ProgramParameters,FileList,OrderID"

        ' Values must stay in the same order as the column list above; every user-entered string
        ' passes through SQLPrepare before being quoted.
        Dim sValues As String = clsMarsData._CreateDataID & "," & ScheduleID & "," & _
            "'" & "RegistrySetKey" & "','" & SQLPrepare(txtName.Text) & "'," & _
            "'" & SQLPrepare(ucReg.lblPath.Text) & "','" & SQLPrepare(cmbKey.Text) & "','" & _
            SQLPrepare(txtValue.Text) & "'," & _
            oTask.GetOrderID(ScheduleID)


        SQL = "INSERT INTO Tasks (" & SQL & ") VALUES (" & sValues & ")"

        clsMarsData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(0)
        End If
    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim rsTemp As ADODB.Recordset
        Dim SQL As String

        Dim clsMarsData As New clsMarsData

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        rsTemp = clsMarsData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' With no matching row the dialog opens blank, and the later UPDATE matches no row.
        If (rsTemp Is Nothing) = False AndAlso rsTemp.EOF = False Then
            txtName.Text = rsTemp("taskname").Value
            txtValue.Text = rsTemp("filelist").Value
            ucReg.lblPath.Text = rsTemp("programpath").Value
            cmbKey.Text = rsTemp("programparameters").Value
        End If

        ' Closed before the modal dialog, so the recordset is not held open while the user edits.
        If Not rsTemp Is Nothing Then rsTemp.Close()

        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim sValues As String = "TaskName = '" & SQLPrepare(txtName.Text) & _
        "',ProgramParameters = '" & SQLPrepare(cmbKey.Text) & "'," & _
        "FileList = '" & SQLPrepare(txtValue.Text) & "'," & _
        "ProgramPath = '" & SQLPrepare(ucReg.lblPath.Text) & "'"

        SQL = "UPDATE Tasks SET " & sValues & _
        " WHERE TaskID = " & nTaskID

        clsMarsData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then oRunWhen.SetTaskRunWhen(nTaskID)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checks run in order of name, value name, then path; only the first failure is marked and
        ' the dialog stays open.
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf cmbKey.Text.Length = 0 Then
            ep.SetError(cmbKey, "Please select the registry value to set")
            cmbKey.Focus()
            Exit Sub
        ElseIf ucReg.lblPath.Text.Length = 0 Then
            ep.SetError(ucReg, "Please select the registry path")
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Removes the name error as soon as the user types.
        ep.SetError(CType(sender, Control), "")
    End Sub
End Class
