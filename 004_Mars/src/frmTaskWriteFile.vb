Option Strict Off
Option Explicit On

Partial Public Class frmTaskWriteFile

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Starts True and is cleared by cmdOK_Click, so closing the window any other way skips the
    ''' write; AddTask and EditTask read it after ShowDialog returns.
    ''' </summary>
    Private UserCancel As Boolean = True

    ''' <summary>
    ''' The dialog has OverwritePrompt off, so picking an existing file raises no warning; whether
    ''' it is overwritten or appended to is chosen by the option buttons.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sPath As String

        If ofd.ShowDialog() <> DialogResult.OK Then Return

        sPath = ofd.FileName

        ' An empty FileName leaves any path already in txtPath as it was.
        If sPath = "" Then Return

        txtPath.Text = sPath

    End Sub

    ''' <summary>
    ''' Checks the name first, then the path, so only the first missing field is flagged; the text
    ''' box may be left empty. Close ends the modal ShowDialog in AddTask or EditTask, which then
    ''' save the fields.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Return
        End If

        If txtPath.Text = "" Then
            ep.SetError(txtPath, "Please select the file")
            txtPath.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the error mark as soon as the user edits the flagged field.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the form modally, then inserts one Tasks row built from the controls unless the user
    ''' cancelled.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True) As Object
        Me.ShowDialog()

        If UserCancel = True Then
            Return Nothing
        End If

        Dim SQL As String
        Dim sCols As String
        Dim sVals As String
        Dim DataID As Long
        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask

        ' The new row's TaskID comes from _CreateDataID, not from the database.
        DataID = oData._CreateDataID()

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,Msg," & _
        "ReplaceFiles,OrderID"

        ' Single quotes are doubled to keep each value inside its SQL literal, so a name such as
        ' Bob's log is written as 'Bob''s log'. ReplaceFiles is 1 when Overwrite is checked and 0
        ' for Append.
        sVals = DataID & "," & _
        ScheduleID & "," & _
        "'WriteFile'," & _
        "'" & txtName.Text.Replace("'", "''") & "'," & _
        "'" & txtPath.Text.Replace("'", "''") & "'," & _
        "'" & txtText.Text.Replace("'", "''") & "'," & _
        Convert.ToInt32(optOverwrite.Checked) & "," & _
        oTask.GetOrderID(ScheduleID)


        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        ' The run-when step is called with 0 here, while EditTask passes the task's own ID.
        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(0)
        End If

    End Function

    ''' <summary>
    ''' Fills the controls from the stored row before showing the form, then writes every field back
    ''' with an UPDATE keyed on nTaskID.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Int32, Optional ByVal ShowAfter As Boolean = True)

        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtPath.Text = oRs("programpath").Value
            txtText.Text = oRs("msg").Value
            ' Any nonzero ReplaceFiles value selects Overwrite; zero selects Append.
            If Convert.ToBoolean(oRs("replacefiles").Value) = True Then
                optOverwrite.Checked = True
            Else
                optAppend.Checked = True
            End If
        End If

        ' The recordset is closed before the modal dialog opens, so no cursor stays open while the
        ' user edits.
        If Not oRs Is Nothing Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Return

        ' Uses the same quote doubling as AddTask; TaskID, ScheduleID and OrderID are left
        ' unchanged.
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & txtPath.Text.Replace("'", "''") & "'," & _
        "Msg = '" & txtText.Text.Replace("'", "''") & "'," & _
        "ReplaceFiles = " & Convert.ToInt32(Me.optOverwrite.Checked)


        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub frmTaskWriteFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        txtText.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        txtText.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        txtText.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        txtText.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Removes the selection without touching the clipboard, unlike Cut.
        txtText.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtText.SelectAll()
    End Sub

    ''' <summary>
    ''' The picker's result replaces the selection or goes in at the caret; with On Error Resume
    ''' Next, an error skips the assignment and leaves the text unchanged.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        Dim oUI As New frmInserter

        txtText.SelectedText = oUI.GetConstants()
    End Sub

    ''' <summary>
    ''' Works like the constants item, inserting the chosen data field at the caret in txtText.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oItems As New frmDataItems

        txtText.SelectedText = oItems._GetDataItem()
    End Sub
End Class
