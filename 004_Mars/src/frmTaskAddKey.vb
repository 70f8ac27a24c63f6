Imports System.Windows.Forms
Public Class frmTaskAddKey
    Inherits Mars.frmTaskMaster
    ''' <summary>
    ''' Defaults to False and is set True only by the Cancel button; AddTask and EditTask read it
    ''' after ShowDialog returns to decide whether to write to the Tasks table.
    ''' </summary>
    Dim UserCancel As Boolean
#Region "Task Creation"
    Private Sub frmTaskAddKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

    End Sub

#End Region

    ''' <summary>
    ''' Shows the dialog modally, then inserts one Tasks row with TaskType RegistryCreateKey, the
    ''' parent key path in ProgramPath and the new key name in FileList; ScheduleID defaults to
    ''' 99999 when not given.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        If Me.ShowDialog() <> DialogResult.OK Then Return Nothing

        If UserCancel = True Then Return Nothing

        Dim oData As New clsMarsData
        Dim Task As New clsMarsTask

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim LI As ListViewItem
        Dim NewTaskName As String

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,FileList,OrderID"

        ' Text values go through SQLPrepare before being wrapped in single quotes, while the new
        ' ID, ScheduleID and OrderID are joined in as bare numbers.
        sVals = oData._CreateDataID() & "," & _
        ScheduleID & ",'" & _
        "RegistryCreateKey" & "','" & _
        SQLPrepare(txtName.Text) & "','" & _
        SQLPrepare(ucReg.lblPath.Text) & "','" & _
        SQLPrepare(txtKey.Text) & "'," & _
        Task.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") " & _
        "VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        Dim frmTW As New frmTaskRunWhen

        If ShowAfter = True Then
            ' Here the run-timing dialog is given 0, whereas EditTask passes the task's own ID.
            frmTW.SetTaskRunWhen(0)
        End If
    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim LI As ListViewItem
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim odr As ADODB.Recordset
        Dim NewTaskName As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        odr = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' When no row matches, the controls keep their current contents and the dialog still
        ' opens.
        If odr Is Nothing = False AndAlso odr.EOF = False Then
            txtName.Text = odr("taskname").Value
            txtKey.Text = odr("filelist").Value
            ucReg.lblPath.Text = odr("programpath").Value
        End If

        If odr IsNot Nothing Then odr.Close()

        ' Blocks until Cancel closes the dialog or cmdOK_Click calls Close after its checks pass.
        If Me.ShowDialog() <> DialogResult.OK Then Return

        If UserCancel = True Then Return

        Dim Col As String

        ' Uses the same column mapping as AddTask, so a task saved by one method loads correctly
        ' in the other.
        Col = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
        "FileList = '" & SQLPrepare(Me.txtKey.Text) & "'," & _
        "ProgramPath = '" & SQLPrepare(Me.ucReg.lblPath.Text) & "'"

        SQL = "UPDATE Tasks SET " & _
        Col & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim oRun As New frmTaskRunWhen

        If ShowAfter = True Then
            oRun.SetTaskRunWhen(nTaskID)
        End If
    End Sub


    ''' <summary>
    ''' cmdCancel has DialogResult Cancel in the designer, so this click also closes the dialog.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, leaving the dialog open with an error
    ''' icon.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text = "" Then
            ep.SetError(txtName, "Please provide the name for the task")
            txtName.Focus()
            Exit Sub
        ElseIf Me.txtKey.Text.Length = 0 Then
            ep.SetError(txtKey, "Please enter the name of the new key")
            txtKey.Focus()
            Exit Sub
        ElseIf ucReg.tvRegistry.SelectedNode Is Nothing Then
            ep.SetError(ucReg, "Please select the node to add the key into")
            Exit Sub
        ElseIf ucReg.tvRegistry.SelectedNode.Text = "My Computer" Then
            ep.SetError(ucReg, "Please select a valid key")
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
