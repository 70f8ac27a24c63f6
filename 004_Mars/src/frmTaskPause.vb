Public Class frmTaskPause
    ''' <summary>
    ''' Starts True and is cleared only by a validated OK, so any other close leaves it True and the
    ''' caller saves nothing.
    ''' </summary>
    Dim UserCancel As Boolean = True

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Each failed check shows an error marker and returns before Close, so the modal dialog stays
    ''' open until the input is valid or the user cancels.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        End If

        If txtInterval.Value < 1 Then
            ep.SetError(txtInterval, "Please select an interval of greater than 0")
            txtInterval.Focus()
            Exit Sub
        End If

        Me.UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the task row into the controls, shows the dialog, and on confirm writes the name and
    ''' interval back to the same TaskID.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim cmd As String
        Dim oRs As ADODB.Recordset
        Dim clsMarsData As New clsMarsData

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & _
        nTaskID

        oRs = clsMarsData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If no row matches, the controls keep their defaults: an empty name and an interval of 1.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtInterval.Value = oRs("pauseint").Value
        End If

        If oRs Is Nothing = False Then oRs.Close()

        'show the form
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        ' Doubling single quotes keeps the name a single SQL literal, so it's becomes 'it''s'.
        cmd = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "PauseInt = " & txtInterval.Value

        SQL = "UPDATE Tasks SET " & cmd & " WHERE TaskID = " & nTaskID

        clsMarsData._WriteData(SQL)

        Dim run As New frmTaskRunWhen

        ' The run-timing dialog opens for the edited task only when ShowAfter is True.
        If ShowAfter = True Then run.SetTaskRunWhen(nTaskID)
    End Sub


    ''' <summary>
    ''' Shows the dialog first and inserts only if the user confirms, so a cancel writes nothing.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)

        Dim Params As String
        Dim TaskID As Long

        'show the dialog
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim clsMarsData As New clsMarsData
        Dim run As frmTaskRunWhen
        Dim clsMarsTask As New clsMarsTask

        Dim Fields As String = "TaskID,ScheduleID,TaskType,TaskName,PauseInt,OrderID"
        Dim Values As String

        TaskID = clsMarsData._CreateDataID

        ' For example, ID 5, schedule 12, name Wait, 30 seconds and order 3 give
        ' 5,12,'Pause','Wait',30,3.
        Values = TaskID & "," & ScheduleID & ",'Pause','" & _
        txtName.Text.Replace("'", "''") & "'," & txtInterval.Value & "," & _
        clsMarsTask.GetOrderID(CInt(ScheduleID))

        Params = "INSERT INTO Tasks (" & Fields & ") VALUES (" & Values & ")"

        clsMarsData._WriteData(Params)

        run = New frmTaskRunWhen

        If ShowAfter = True Then run.SetTaskRunWhen(0)

    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub frmTaskPause_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub
End Class
