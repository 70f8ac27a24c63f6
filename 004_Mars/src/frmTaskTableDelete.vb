''' <summary>
''' Builds and stores a scheduled task that drops a chosen database table. AddTask and EditTask show
''' the form modally. UserCancel is set to True before each ShowDialog and only cmdOK clears it
''' after the name and table checks pass, so closing the dialog any other way writes nothing. The
''' data source, user and password are packed as pipe-separated words into ProgramParameters, the
''' table name into ProgramPath and the DROP TABLE statement into Msg. EditTask unpacks that same
''' layout with GetDelimitedWord to fill the form before showing it.
''' </summary>
Public Class frmTaskTableDelete
    Inherits Mars.frmTaskMaster
    ''' <summary>
    ''' True means the dialog ended without a validated OK; AddTask and EditTask reset it to True
    ''' before each ShowDialog.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' The table group is enabled and filled from the chosen source only when validation
        ' succeeds; otherwise it stays disabled so no table can be picked for an unvalidated
        ' source.
        If UcDSN._Validate = True Then
            grpTable.Enabled = True

            Dim clsMarsDataMDB As clsMarsData = New clsMarsData

            Call clsMarsDataMDB._GetTables(Me.cmbTables, _
            Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
        Else
            grpTable.Enabled = False
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The name is checked before the table, so only the first missing field is flagged and
        ' focused, and the form stays open.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please specify the name for the task")
            txtName.Focus()
            Exit Sub
        ElseIf cmbTables.Text = "" Then
            ep.SetError(cmbTables, "Please select the table to delete")
            cmbTables.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only marks the dialog as cancelled, so the caller returns without writing anything.
        UserCancel = True
    End Sub

    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim clsMarsDataMDB As clsMarsData = New clsMarsData
        Dim clsMarsTaskMDB As clsMarsTask = New clsMarsTask

        Dim dsn As String
        Dim cols As String
        Dim Values As String
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim nID As Integer
        Dim TaskParameters As String
        Dim Msg As String

        ' Ends with a trailing pipe. For example, source "Sales", user "sa" and password "x" give
        ' "Sales|sa|x|", which EditTask splits back into words 1 to 3.
        dsn = Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"

        SQL = "DROP TABLE " & Me.cmbTables.Text

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,Msg,OrderID"

        ' Values follow the order of sCols: a new id, the schedule, the type tag, then the quoted
        ' text fields passed through SQLPrepare, and the unquoted order number from GetOrderID
        ' last.
        sVals = clsMarsDataMDB._CreateDataID & "," & _
        ScheduleID & ",'DBDeleteTable','" & _
        SQLPrepare(Me.txtName.Text) & "','" & _
        SQLPrepare(dsn) & "','" & _
        SQLPrepare(Me.cmbTables.Text) & "','" & _
        SQLPrepare(SQL) & "'," & _
        clsMarsTaskMDB.GetOrderID(ScheduleID)

        'do insertion!

        sSQL = "INSERT INTO Tasks(" & sCols & ") VALUES (" & sVals & ")"

        Call clsMarsDataMDB._WriteData(sSQL)

        Dim frmTR As frmTaskRunWhen = New frmTaskRunWhen

        If ShowAfter = True Then
            frmTR.SetTaskRunWhen(0)
        End If
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim clsMarsDataMDB As clsMarsData = New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim pp As String
        Dim ConStr As String
        Dim SQL As String

        sSQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsDataMDB._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' When no row matches nTaskID, the form is never shown and the recordset is just closed.
        If (oRs Is Nothing) = False AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value

            pp = oRs("programparameters").Value

            Me.UcDSN.cmbDSN.Text = GetDelimitedWord(pp, 1, "|")
            Me.UcDSN.txtUserID.Text = GetDelimitedWord(pp, 2, "|")
            Me.UcDSN.txtPassword.Text = GetDelimitedWord(pp, 3, "|")

            Me.cmbTables.Text = oRs("programpath").Value

            ' Closed before ShowDialog so the recordset is not kept open while the modal dialog
            ' waits for the user.
            oRs.Close()

            UserCancel = True
            Me.ShowDialog()

            If UserCancel = True Then Exit Sub

            Dim sCols As String
            Dim Values As String


            ' Rebuilt in the same layout as AddTask, so both paths store ProgramParameters in the
            ' form EditTask parses.
            ConStr = Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"

            SQL = "DROP TABLE " & Me.cmbTables.Text

            sCols = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
            "ProgramParameters = '" & SQLPrepare(ConStr) & "'," & _
            "ProgramPath = '" & SQLPrepare(Me.cmbTables.Text) & "'," & _
            "Msg = '" & SQLPrepare(SQL) & "'"

            ' Only the name, connection, table and statement change; TaskID, ScheduleID, TaskType
            ' and OrderID keep their stored values.
            sSQL = "UPDATE Tasks SET " & sCols & " WHERE TaskID = " & nTaskID

            Call clsMarsDataMDB._WriteData(sSQL)

            Dim frmTR As frmTaskRunWhen = New frmTaskRunWhen

            If ShowAfter = True Then
                frmTR.SetTaskRunWhen(nTaskID)
            End If
        ElseIf (oRs Is Nothing) = False Then
            oRs.Close()
        End If
    End Sub

    Private Sub frmTaskTableDelete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the message cmdOK set as soon as the user types a name.
        ep.SetError(Me.txtName, "")
    End Sub

    Private Sub cmbTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTables.SelectedIndexChanged
        ep.SetError(Me.cmbTables, "")
    End Sub
End Class
