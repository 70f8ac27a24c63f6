''' <summary>
''' Task editor for "execute an SQL script": the script file and the data source it runs against,
''' stored as clsMarsTask.ExecuteFromFile reads them (ProgramPath = file, ProgramParameters =
''' "dsn|user|password|").
''' </summary>
Public Class frmTaskSQLScript
    Inherits Mars.frmTaskMaster
    ''' <summary>
    ''' Starts True, so any close other than a successful OK, such as the Cancel button or the close
    ''' box, counts as a cancel; only cmdOK_Click sets it False.
    ''' </summary>
    Private UserCancel As Boolean = True
    Friend WithEvents txtName As New TextBox
    Friend WithEvents txtPath As New TextBox
    Friend WithEvents cmdBrowse As New Button
    Friend WithEvents UcDSN As New Mars.ucDSN
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button
    Friend ep As New ErrorProvider

    Public Sub New()
        MyBase.New()

        Me.Controls.Add(New Label With {.Text = "Task name", .Left = 8, .Top = 11, .Width = 70})
        Me.Controls.Add(New Label With {.Text = "Script file", .Left = 8, .Top = 39, .Width = 70})
        txtName.SetBounds(80, 8, 232, 20)
        txtPath.SetBounds(80, 36, 202, 20)
        cmdBrowse.SetBounds(286, 35, 26, 22)
        cmdBrowse.Text = "..."
        UcDSN.Location = New Point(8, 64)
        cmdOK.Text = "&OK"
        cmdCancel.Text = "&Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {txtName, txtPath, cmdBrowse, UcDSN, cmdOK, cmdCancel})
        ' The form is sized from UcDSN: its right edge plus 8 for the width and its bottom plus 40
        ' for the height, room for the buttons placed at Bottom + 8.
        Me.ClientSize = New Size(UcDSN.Right + 8, UcDSN.Bottom + 40)
        cmdOK.SetBounds(156, UcDSN.Bottom + 8, 75, 23)
        cmdCancel.SetBounds(237, UcDSN.Bottom + 8, 75, 23)
        Me.Text = "Execute SQL Script"
    End Sub

    ''' <summary>
    ''' ScheduleID defaults to 99999, the ID under which the event wizard keeps its tasks until
    ''' Finish.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        ' ShowDialog returns only once the form closes, so the code below reads the fields and
        ' UserCancel as the user left them.
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oTasks As New clsMarsTask

        ' The type is fixed as 'SQLScript'; ProgramParameters holds ConString, and OrderID comes
        ' from GetOrderID for the same schedule.
        Execute("INSERT INTO Tasks (TaskID,ScheduleID,TaskType,TaskName,ProgramPath,ProgramParameters,OrderID) VALUES (?,?,'SQLScript',?,?,?,?)", _
        oData._CreateDataID, ScheduleID, txtName.Text, txtPath.Text, ConString, oTasks.GetOrderID(ScheduleID))

        ' A new task passes 0 to SetTaskRunWhen, while EditTask passes the task's own ID.
        If ShowAfter = True Then
            Dim oRunWhen As New frmTaskRunWhen
            oRunWhen.SetTaskRunWhen(0)
        End If
    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        ' The form is filled before it opens; when no row matches, the fields stay empty and OK
        ' still runs the UPDATE.
        Dim oRs As ADODB.Recordset = Execute("SELECT * FROM Tasks WHERE TaskID = ?", nTaskID)
        Dim sCon As String

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                txtName.Text = oRs("taskname").Value
                txtPath.Text = oRs("programpath").Value
                sCon = oRs("programparameters").Value
                ' ProgramParameters is split on "|": "Sales|sa|pw|" gives the DSN "Sales", the
                ' user "sa" and the password "pw".
                UcDSN.cmbDSN.Text = GetDelimitedWord(sCon, 1, "|")
                UcDSN.txtUserID.Text = GetDelimitedWord(sCon, 2, "|")
                UcDSN.txtPassword.Text = GetDelimitedWord(sCon, 3, "|")
            End If
            oRs.Close()
        End If

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' Only the name, path and parameters change; the type, schedule and order stay as they
        ' were.
        Execute("UPDATE Tasks SET TaskName = ?, ProgramPath = ?, ProgramParameters = ? WHERE TaskID = ?", _
        txtName.Text, txtPath.Text, ConString, nTaskID)

        If ShowAfter = True Then
            Dim oRunWhen As New frmTaskRunWhen
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private ReadOnly Property ConString() As String
        Get
            ' The trailing "|" keeps the same layout that EditTask reads back with
            ' GetDelimitedWord.
            Return UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"
        End Get
    End Property

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim ofd As New OpenFileDialog

        ofd.Filter = "SQL scripts (*.sql)|*.sql|All files (*.*)|*.*"
        If ofd.ShowDialog() = DialogResult.OK Then txtPath.Text = ofd.FileName
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The checks run in order; when UcDSN._Validate returns False, the dialog just stays open.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf txtPath.Text = "" Then
            ep.SetError(txtPath, "Please select the script file")
            txtPath.Focus()
            Exit Sub
        ElseIf UcDSN._Validate = False Then
            Exit Sub
        End If

        ' Set before Close, so AddTask or EditTask sees it once ShowDialog returns.
        UserCancel = False
        Me.Close()
    End Sub
End Class
