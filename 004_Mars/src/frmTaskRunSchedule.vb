Imports ADODB


''' <summary>
''' Lets the user pick a schedule from a folder tree and name a task that runs it, then saves that
''' task. AddTask and EditTask show the form modally; only if OK closed it, they then read the
''' selected node's colon-delimited Tag and its Text. They either insert or update a Tasks row, and
''' if ShowAfter is set they open frmTaskRunWhen. cmdOK_Click only closes the form once a schedule
''' node and a name are present, so both methods can rely on a selected node after ShowDialog
''' returns.
''' </summary>
Public Class frmTaskRunSchedule
    Inherits frmTaskMaster
    ''' <summary>
    ''' Starts True and is cleared only by OK; AddTask and EditTask skip saving when it is True.
    ''' </summary>
    Dim UserCancel As Boolean = True
    ''' <summary>
    ''' The schedule node selected when OK closed the dialog. AddTask and EditTask read it after
    ''' ShowDialog returns, when the closed tree (under Mono) no longer reports a selection.
    ''' </summary>
    Dim oNode As TreeNode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmTaskRunSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        Dim oUI As New clsMarsUI

        AppStatus(True)

        oUI._BuildTree(tvMars, True, True)

        AppStatus(False)
    End Sub

    ''' <summary>
    ''' ScheduleID defaults to 99999; the same value feeds both the ScheduleID column and
    ''' GetOrderID.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oWhen As frmTaskRunWhen
        Dim oTask As New clsMarsTask
        Dim SQL As String
        Dim sCols As String
        Dim sVals As String


        ' The values in sVals must follow this column order exactly.
        sCols = "TaskID, ScheduleID,TaskType,TaskName,Subject,PauseInt,ProgramPath,OrderID"

        ' Fields 1 and 2 of the Tag go to Subject and PauseInt; a Tag such as "A:3" gives sPath
        ' "A" and nPause 3.
        Dim sPath As String = GetDelimitedWord(oNode.Tag, 1, ":")
        Dim nPause As Integer = GetDelimitedWord(oNode.Tag, 2, ":")

        'build insert statement
        sVals = oData._CreateDataID & "," & _
        ScheduleID & "," & _
        "'" & "RunSchedule" & "'," & _
        "'" & txtName.Text.Replace("'", "''") & "'," & _
        "'" & Replace(sPath, "'", "''") & "'," & _
        nPause & ",'" & _
        SQLPrepare(oNode.Text) & "'," & _
        oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        oWhen = New frmTaskRunWhen
        If ShowAfter = True Then
            ' A new task is passed 0 here, whereas EditTask passes the task's own ID.
            oWhen.SetTaskRunWhen(0)
        End If
    End Function

    Public Sub EditTask(ByVal nTaskID As Int32, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oWhen As frmTaskRunWhen
        Dim oUI As New clsMarsUI

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        oUI._BuildTree(tvMars, True, True)

        ' If no row matches, the name and selection stay empty for the user to fill in, and so
        ' does the selection when the stored schedule is no longer in the tree.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            ' The stored ProgramPath holds the node text, so the node is looked up by that text,
            ' starting from the first root node.
            oUI._FindNode(oRs("programpath").Value, tvMars, tvMars.Nodes(0))
            If Not tvMars.SelectedNode Is Nothing Then txtPath.Text = tvMars.SelectedNode.FullPath
        End If

        If oRs Is Nothing = False Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub


        Dim sPath As String = GetDelimitedWord(oNode.Tag, 1, ":")
        Dim nPause As Integer = GetDelimitedWord(oNode.Tag, 2, ":")

        ' Only the name, path, subject and pause change; TaskType, ScheduleID and OrderID keep
        ' their stored values.
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & SQLPrepare(oNode.Text) & "'," & _
        "Subject = '" & Replace(sPath, "'", "''") & "'," & _
        "PauseInt = " & nPause
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oWhen = New frmTaskRunWhen

        If ShowAfter = True Then
            oWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Errors are shown through the ErrorProvider and focus moves to the field at fault,
        ' leaving the form open.
        If tvMars.SelectedNode Is Nothing Then
            ep.SetError(tvMars, "Please select the schedule to execute")
            tvMars.Focus()
            Exit Sub
        ElseIf txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please provide a name for the task")
            txtName.Focus()
            Exit Sub
        End If

        ' The first Tag field names the node type, compared without regard to case; folder and
        ' desktop nodes cannot be run.
        If tvMars.SelectedNode.Tag.split(":")(0).ToLower = "folder" Or tvMars.SelectedNode.Tag.split(":")(0).ToLower = "desktop" Then
            ep.SetError(tvMars, "Please select the schedule to execute")
            tvMars.Focus()
            Exit Sub
        End If

        oNode = tvMars.SelectedNode
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub tvMars_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMars.AfterSelect
        ' Choosing a node clears the tree's error, shows its full path and expands it.
        ep.SetError(tvMars, "")

        txtPath.Text = tvMars.SelectedNode.FullPath
        tvMars.SelectedNode.Expand()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Typing clears the name error set by the OK check.
        ep.SetError(txtName, "")
    End Sub
End Class
