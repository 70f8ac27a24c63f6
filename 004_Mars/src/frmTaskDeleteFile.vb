Partial Public Class frmTaskDeleteFile

    ''' <summary>
    ''' Starts True and only a validated OK clears it; any other way of closing leaves it True,
    ''' and AddTask and EditTask then save nothing.
    ''' </summary>
    Private UserCancel As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Files chosen in the dialog are appended to the list without any check for duplicates.
    ''' </summary>
    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Dim vFile As String

        Dim oItem As ListViewItem
        Dim Files() As String = Nothing

        With ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Return
        End With

        Files = ofd.FileNames

        For Each vFile In Files
            oItem = lsvFiles.Items.Add(vFile)
            oItem.ImageIndex = 0
        Next

        ' Clears the error that cmdOK_Click sets when the list is empty.
        ep.SetError(lsvFiles, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim oItem As ListViewItem

        For Each oItem In lsvFiles.SelectedItems
            oItem.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Clearing UserCancel here makes the caller's ShowDialog return and the task be
    ''' saved.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the name of the task")
            txtName.Focus()
            Exit Sub
        ElseIf lsvFiles.Items.Count = 0 Then
            ep.SetError(lsvFiles, "Please add the files to delete")
            cmdAddFiles.Focus()
            Exit Sub
        End If
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the form modally and, unless cancelled, inserts one DeleteFile row. ScheduleID
    ''' defaults to 99999 when none is given.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, _
    Optional ByVal ShowAfter As Boolean = True) As Object
        Dim SQL As String
        Dim libItem As ListViewItem
        Dim oData As clsMarsData
        Dim FileList As String
        Dim oTask As clsMarsTask
        Dim cols As String
        Dim vals As String

        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        oData = New clsMarsData
        oTask = New clsMarsTask

        ' FileList starts as an empty string. Two files a and b
        ' give "a|b|", with a trailing pipe.
        FileList = ""
        For Each libItem In Me.lsvFiles.Items
            FileList = FileList & libItem.Text & "|"
        Next

        cols = "TaskID,ScheduleID,TaskType,TaskName,FileList,OrderID"

        ' Doubling single quotes keeps the text inside the SQL literal, so O'Brien is written as
        ' O''Brien. TaskID comes from _CreateDataID and OrderID from GetOrderID for this schedule.
        vals = oData._CreateDataID & "," & ScheduleID & ",'DeleteFile','" & _
        Me.txtName.Text.Replace("'", "''") & "','" & FileList.Replace("'", "''") & "'," & oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & cols & ") VALUES (" & vals & ")"

        oData._WriteData(SQL)

        Dim frmSet As New frmTaskRunWhen

        ' The run-when settings are opened with 0 rather than the new TaskID.
        If ShowAfter = True Then
            frmSet.SetTaskRunWhen(0)
        End If
    End Function

    ''' <summary>
    ''' Loads the task into the form, shows it, and on OK rewrites the name and file list of the
    ''' same TaskID.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, _
    Optional ByVal ShowAfter As Boolean = True)

        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim FileList As String
        Dim sFile As String
        Dim libItem As ListViewItem

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            FileList = oRs("filelist").Value

            ' A stored "a|b|" splits into a and b; empty entries are dropped, and each of the
            ' two becomes a list item.
            For Each sFile In FileList.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                Me.lsvFiles.Items.Add(sFile)
            Next
        End If

        ' Runs whether or not a row was found.
        If Not oRs Is Nothing Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' Rebuilds the list from the items as edited, not from the loaded value.
        FileList = ""

        For Each libItem In Me.lsvFiles.Items
            FileList = FileList & libItem.Text & "|"
        Next

        SQL = "TaskName = '" & Me.txtName.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & FileList.Replace("'", "''") & "'"

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim frmSet As New frmTaskRunWhen

        If ShowAfter = True Then
            frmSet.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Removes the name error as soon as the user types.
        ep.SetError(CType(sender, Control), "")
    End Sub

    Private Sub frmTaskDeleteFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)
    End Sub
End Class
