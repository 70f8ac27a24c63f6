Imports System.Data.OleDb
''' <summary>
''' Collects a task name, parent folder and folder name in a modal dialog and stores them as a
''' CreateFolder row in the Tasks table. AddTask and EditTask each show the form with ShowDialog,
''' which blocks until cmdOK_Click or cmdCancel_Click closes it, and then read the text boxes and
''' write SQL through clsMarsData. The stored ProgramPath is the parent folder joined directly to
''' the folder name, so the parent path is kept with a trailing backslash. UserCancel starts True and
''' only a validated OK clears it; while it is True the calling method skips the database write.
''' </summary>
Public Class frmTaskFolderCreate
    Inherits frmTaskMaster
    ''' <summary>
    ''' Read after ShowDialog returns; stays True unless cmdOK_Click passed its checks on this form
    ''' instance.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sPath As String

        If fbd.ShowDialog() <> DialogResult.OK Then Return

        sPath = fbd.SelectedPath

        ' An empty SelectedPath leaves txtPath as it was.
        If sPath = "" Then
            Return
        Else
            ' Ensures a trailing backslash so that appending the folder name forms a path:
            ' C:\Reports becomes C:\Reports\, while a root such as C:\ already ends with one and
            ' is kept.
            If sPath.Substring(sPath.Length - 1, 1) = "\" Then
            Else
                sPath &= "\"
            End If

            Me.txtPath.Text = sPath
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checks run in order, and the first failure sets its message and exits, leaving the
        ' dialog open; only when all pass does Close hand control back to AddTask or EditTask.
        If Me.txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf Me.txtPath.Text = "" Then
            ep.SetError(txtPath, "Please select the parent folder")
            txtPath.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text = "" Then
            ep.SetError(txtFolderName, "Please enter the folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("/") > 0 Then
            ' The error icon is attached to sender, which is the OK button, not the folder-name
            ' box.
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("\") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("|") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("*") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("?") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("""") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("<") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf(">") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Focus()
            Exit Sub
        End If

        Me.UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the dialog, then inserts a new Tasks row; ScheduleID is 99999 when the caller gives
    ''' none.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If UserCancel = True Then
            Exit Function
        End If

        Dim oData As New clsMarsData
        Dim SQL As String
        Dim Values As String
        Dim oRecord As frmTaskRunWhen
        Dim oTask As New clsMarsTask

        Dim sCols As String

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,OrderID"


        ' Single quotes in the text are doubled so they stay inside the SQL string literals that
        ' are concatenated into the statement; OrderID comes from GetOrderID for the same
        ' schedule.
        Values = oData._CreateDataID & "," & ScheduleID & ",'" & _
        "CreateFolder','" & _
        Me.txtName.Text.Replace("'", "''") & "','" & _
        (Me.txtPath.Text & Me.txtFolderName.Text).Replace("'", "''") & "'," & _
        oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & _
        sCols & ") VALUES (" & _
        Values & ")"

        oData._WriteData(SQL)

        oRecord = New frmTaskRunWhen
        ' With ShowAfter True, the run-when form is opened through SetTaskRunWhen with 0.
        If ShowAfter = True Then
            oRecord.SetTaskRunWhen(0)

        End If

    End Function

    ''' <summary>
    ''' Loads the task's current row into the fields before showing the dialog, so the user edits
    ''' existing values; nothing is written if the user cancels.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sPath As String
        Dim oRecord As frmTaskRunWhen

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            sPath = oRs("programpath").Value

            ' The last backslash-separated segment becomes the folder name and the remaining text
            ' the parent, e.g. C:\Reports\Archive gives Archive and C:\Reports\.
            Me.txtFolderName.Text = sPath.Split("\")(sPath.Split("\").Length - 1)
            Me.txtPath.Text = sPath.Substring(0, sPath.Length - txtFolderName.Text.Length)
        End If

        If oRs Is Nothing = False Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then
            Exit Sub
        End If

        ' Builds only the SET list; as in AddTask, quotes are doubled and ProgramPath is parent
        ' plus folder name.
        SQL = "TaskName = '" & _
        Me.txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & (Me.txtPath.Text & Me.txtFolderName.Text).Replace("'", "''") & "'"

        SQL = "UPDATE Tasks SET " & _
        SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oRecord = New frmTaskRunWhen
        If ShowAfter = True Then
            ' Passes the edited task's ID so the run-when settings apply to this task.
            oRecord.SetTaskRunWhen(nTaskID)
        End If


    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The flag is set before closing so the waiting AddTask or EditTask returns without
        ' writing.
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub txtFolderName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolderName.TextChanged
        ' An empty message clears the error icon as soon as the user types in the box.
        ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the folder-name box; an invalid name is cleared, so if OK is then
    ''' pressed the empty-name check in cmdOK_Click reports it.
    ''' </summary>
    Private Sub txtFolderName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFolderName.Validating
        If Me.txtFolderName.Text.IndexOf("/") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Text = ""
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("\") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Text = ""
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("|") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Text = ""
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("*") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            txtFolderName.Text = ""
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("?") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            Me.txtFolderName.Text = ""
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("""") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            Me.txtFolderName.Text = ""
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf("<") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            Me.txtFolderName.Text = ""
            Exit Sub
        ElseIf Me.txtFolderName.Text.IndexOf(">") > 0 Then
            ep.SetError(sender, "Invalid character found in folder name")
            Me.txtFolderName.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub frmTaskFolderCreate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Applied to the whole form each time it loads.
        FormatForWinXP(Me)
    End Sub

End Class
