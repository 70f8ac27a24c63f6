Public Class frmTaskWebBrowse
    Inherits frmTaskMaster
    ''' <summary>
    ''' Each click on the browse button puts a new Internet Explorer instance here, and its
    ''' navigation events are handled below. Events from a window created by an earlier click are no
    ''' longer handled.
    ''' </summary>
    Dim WithEvents oIE As SHDocVw.InternetExplorer
    ''' <summary>
    ''' Starts as True, is set to False by the OK button and back to True by the Cancel button.
    ''' AddTask and EditTask read it after ShowDialog returns to decide whether to save.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        oIE = New SHDocVw.InternetExplorer
        oIE.Visible = True
    End Sub

    ''' <summary>
    ''' Runs for every completed navigation in the browser window, so the address box ends up
    ''' holding whichever address completed last.
    ''' </summary>
    Private Sub oIE_NavigateComplete2(ByVal pDisp As Object, ByRef URL As Object) Handles oIE.NavigateComplete2
        Me.txtURL.Text = URL
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Both fields must be filled in. On a blank field the error icon is shown, focus moves to
        ' that field and the dialog stays open. The TextChanged handlers clear the icon again.
        If Me.txtName.Text = "" Then
            Me.ep.SetError(Me.txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf Me.txtURL.Text = "" Then
            Me.ep.SetError(Me.txtURL, "Please select the web address")
            Me.txtURL.Focus()
            Exit Sub
        End If

        ' Clearing UserCancel before closing tells AddTask or EditTask to go on and write the
        ' task.
        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the form closes. The function returns Nothing on cancel and, since
    ''' no other Return exists, also after saving.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True) As Object
        Me.ShowDialog()

        If UserCancel = True Then
            Return Nothing
        End If

        Dim SQL As String
        Dim oData As clsMarsData = New clsMarsData
        Dim nID As Int32
        Dim oRs As ADODB.Recordset
        Dim oRsTask As ADODB.Recordset
        Dim oSchedule As frmTaskRunWhen
        Dim oTask As clsMarsTask = New clsMarsTask
        Dim Columns As String
        Dim Values As String

        Columns = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,OrderID"

        ' Single quotes are doubled to fit inside SQL string literals, so O'Brien becomes
        ' 'O''Brien'. The value order must match Columns.
        Values = oData._CreateDataID & "," & _
        ScheduleID & "," & _
        "'WebBrowse'," & _
        "'" & _
        Me.txtName.Text.Replace("'", "''") & "'," & _
        "'" & Me.txtURL.Text.Replace("'", "''") & "'," & _
        oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & _
        "" & Columns & ") VALUES (" & _
        "" & Values & ")"

        oData._WriteData(SQL)

        oSchedule = New frmTaskRunWhen

        ' The run-when settings appear only when ShowAfter is True.
        If ShowAfter = True Then
            oSchedule.SetTaskRunWhen(0)
        End If

    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oSchedule As frmTaskRunWhen
        Dim Update As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Fields are loaded only if the task row exists. Otherwise the dialog opens blank.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            Me.txtURL.Text = oRs("programpath").Value
        End If

        If oRs IsNot Nothing Then oRs.Close()

        Me.ShowDialog()

        ' On cancel nothing is written, and the run-when settings are not shown.
        If UserCancel = True Then Exit Sub

        Update = "TaskName = '" & Me.txtName.Text.Replace("'", "''") & "'," & _
                 "ProgramPath = '" & Me.txtURL.Text.Replace("'", "''") & "'"


        SQL = "UPDATE Tasks SET " & _
        Update & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oSchedule = New frmTaskRunWhen

        If ShowAfter = True Then
            oSchedule.SetTaskRunWhen(nTaskID)
        End If


    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub txtURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub frmTaskWebBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub
End Class
