''' <summary>
''' Collects a task name and a registry key, then stores a RegistryDeleteKey task in the Tasks
''' table. AddTask and EditTask both show the form modally and rely on UserCancel, cleared only by the OK
''' button, to decide whether to write anything. OK only closes the form once validation passes.
''' After writing, either method can call SetTaskRunWhen on a new frmTaskRunWhen.
''' </summary>
Public Class frmTaskDeleteKey
    Inherits Mars.frmTaskMaster

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Variables"
    ''' <summary>
    ''' Read after ShowDialog returns; True skips the database write.
    ''' </summary>
    Dim UserCancel As Boolean = True
#End Region

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checked in order: blank name, no tree selection, then the root node; each failure flags
        ' the control and keeps the dialog open.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide the name for the task")
            txtName.Focus()
            Exit Sub
        ElseIf ucReg.tvRegistry.SelectedNode Is Nothing Then
            ep.SetError(ucReg, "Please select the node to delete")
            Exit Sub
        ElseIf ucReg.tvRegistry.SelectedNode.Text = "My Computer" Then
            ep.SetError(ucReg, "Please select a valid key")
            Exit Sub
        End If

        UserCancel = False
        Me.Close()


    End Sub

    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True) As Object
        ShowDialog()

        If UserCancel = True Then
            Exit Function
        End If

        Dim oData As New clsMarsData
        Dim oTasks As New clsMarsTask
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim lvItem As ListViewItem
        Dim lsItemName As String

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,OrderID"

        ' Text fields go through SQLPrepare and are quoted; numbers are not. For a default call
        ' with the name Clean this yields <new
        ' id>,99999,'RegistryDeleteKey','Clean','<path>',<next order>.
        sVals = oData._CreateDataID & "," & _
        ScheduleID & ",'" & _
        "RegistryDeleteKey" & "','" & _
        SQLPrepare(txtName.Text) & "','" & _
        SQLPrepare(ucReg.lblPath.Text) & "'," & _
        oTasks.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)


        Dim oWhen As New frmTaskRunWhen

        If ShowAfter = True Then oWhen.SetTaskRunWhen(0)

    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim lvItem As ListViewItem
        Dim lsItemName As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Fields are copied only when the row exists; otherwise the dialog opens with its designer
        ' defaults.
        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs.Fields("taskname").Value
            ucReg.lblPath.Text = oRs.Fields("programpath").Value
        End If

        If Not oRs Is Nothing Then oRs.Close()

        ShowDialog()

        If UserCancel = True Then
            Exit Sub
        End If

        Dim sVals As String

        ' Only the name and key path change; ScheduleID, TaskType and OrderID keep their stored
        ' values.
        sVals = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
        "ProgramPath = '" & SQLPrepare(Me.ucReg.lblPath.Text) & "'"

        SQL = "UPDATE Tasks SET " & sVals & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim oWhen As New frmTaskRunWhen

        If ShowAfter = True Then oWhen.SetTaskRunWhen(nTaskID)

    End Sub
End Class
