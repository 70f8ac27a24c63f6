Partial Public Class frmTaskFolderMove
    ''' <summary>
    ''' It starts True, and only the OK button sets it to False. AddTask and EditTask read it after ShowDialog
    ''' returns, and skip every database write when it is set.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The source folder is stored with a trailing backslash. For example, "C:\Reports" becomes
    ''' "C:\Reports\", while "C:\" already ends in one and stays the same. An empty SelectedPath
    ''' returns early and leaves txtOld as it was.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sPath As String

        fbd.Description = "Select the folder to move"

        If fbd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return

        sPath = fbd.SelectedPath

        If sPath = "" Then Return
        If sPath.Substring(sPath.Length - 1, 1) <> "\" Then
            sPath = sPath & "\"
        End If

        txtOld.Text = sPath
    End Sub

    ''' <summary>
    ''' This works the same way as cmdBrowse_Click, but the result goes into txtNew as the
    ''' destination folder.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sPath As String

        fbd.Description = "Select the destination folder"

        If fbd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return

        sPath = fbd.SelectedPath

        If sPath = "" Then Return
        If sPath.Substring(sPath.Length - 1, 1) <> "\" Then
            sPath = sPath & "\"
        End If

        txtNew.Text = sPath

    End Sub
    ''' <summary>
    ''' The fields are checked in this order: name, source, then destination. Only the first empty
    ''' one gets an error icon and focus. The form closes only when all three are filled, so AddTask
    ''' and EditTask then go on with UserCancel set to False.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf txtOld.Text = "" Then
            ep.SetError(txtOld, "Please select the folder to move")
            txtOld.Focus()
            Exit Sub
        ElseIf txtNew.Text = "" Then
            ep.SetError(txtNew, "Please specify the destination folder")
            txtNew.Focus()
            Exit Sub
        Else
            Me.UserCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' This shows the dialog modally and, unless it was cancelled, inserts one MoveFolder row.
    ''' ScheduleID defaults to 99999 when the caller gives none.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, _
    Optional ByVal ShowAfter As Boolean = True)

        Dim SQL As String
        Dim sCols As String
        Dim sVals As String
        Dim nTaskID As Long

        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oTasks As frmTaskRunWhen
        Dim oTask As New clsMarsTask

        ' The new TaskID comes from clsMarsData, not from the database insert.
        nTaskID = oData._CreateDataID()

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath," & _
        "FileList,OrderID"

        ' Each single quote in the text is doubled so the SQL literal stays intact, so "Bob's"
        ' becomes 'Bob''s'. The source folder is stored in ProgramPath and the destination in
        ' FileList. OrderID comes from GetOrderID for the same ScheduleID.
        sVals = nTaskID & "," & _
        ScheduleID & "," & _
        "'MoveFolder'," & _
        "'" & txtName.Text.Replace("'", "''") & "'," & _
        "'" & txtOld.Text.Replace("'", "''") & "'," & _
        "'" & txtNew.Text.Replace("'", "''") & "'," & _
        oTask.GetOrderID(ScheduleID)


        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        oTasks = New frmTaskRunWhen

        If ShowAfter = True Then
            ' When ShowAfter is True, the run-when screen is opened with 0 rather than nTaskID.
            oTasks.SetTaskRunWhen(0)
        End If
    End Function

    ''' <summary>
    ''' The text boxes are filled from the existing row before the dialog is shown. After OK, the
    ''' same three columns are written back to that TaskID.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, _
    Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oTask As ADODB.Recordset
        Dim oTasks As frmTaskRunWhen
        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oTask = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If no row matches, the text boxes stay empty and the user sees a blank form.
        If Not oTask Is Nothing AndAlso oTask.EOF = False Then
            txtName.Text = oTask.Fields("taskname").Value
            txtOld.Text = oTask.Fields("programpath").Value
            txtNew.Text = oTask.Fields("filelist").Value
        End If

        ' The recordset is closed before ShowDialog, so it is not held open while the user edits.
        If Not oTask Is Nothing Then oTask.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & txtOld.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & txtNew.Text.Replace("'", "''") & "'"

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oTasks = New frmTaskRunWhen

        If ShowAfter = True Then
            ' Unlike AddTask, this passes the real task ID to the run-when screen.
            oTasks.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    ''' <summary>
    ''' Editing a field clears the error that cmdOK_Click set on it.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtOld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOld.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtNew_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNew.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub frmTaskFolderMove_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub
End Class
