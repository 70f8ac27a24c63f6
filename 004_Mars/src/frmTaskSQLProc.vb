Public Class frmTaskSQLProc
    Inherits Mars.frmTaskMaster
	''' <summary>
	''' Starts as True so that closing the dialog any way other than a successful OK (Cancel or the
	''' window's close box) makes AddTask and EditTask return without writing anything; only
	''' cmdOK_Click sets it to False.
	''' </summary>
	Private UserCancel As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmTaskSQLProc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' The procedure group stays disabled until the DSN control validates, and only then is
        ' cmbProc filled with the stored procedures read over that DSN and its user and password.
        If UcDSN._Validate = True Then
            grpProc.Enabled = True

            Dim ocon As New clsMarsData

            ocon._GetStoredProcedures(cmbProc, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        Else
            grpProc.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the form modally, and once the user confirms, inserts one Tasks row of type SQLProc.
    ''' No return value is ever assigned.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oTask As frmTaskRunWhen
        Dim oRecord As New clsMarsTask
        Dim Fields As String
        Dim ConString As String
        Dim SQL As String
        Dim Values As String

        ' Packs the connection details as DSN, user and password, each followed by a pipe, for
        ' example "Sales|sa|pw|". EditTask splits this string back into its fields 1 to 3.
        ConString = UcDSN.cmbDSN.Text & "|" & _
               UcDSN.txtUserID.Text & "|" & _
               UcDSN.txtPassword.Text & "|"

        ' The columns are reused for this task type: PrinterName holds the procedure name,
        ' ProgramPath its parameters, and ProgramParameters the packed connection string.
        Fields = "TaskID,ScheduleID,TaskType,TaskName,PrinterName,ProgramPath,ProgramParameters, OrderID"
        ' TaskID comes from _CreateDataID, and OrderID from GetOrderID for the same ScheduleID, so
        ' the task takes its place in that schedule's order.
        Values = oData._CreateDataID & "," & ScheduleID & _
        ",'SQLProc','" & SQLPrepare(txtName.Text) & _
        "','" & SQLPrepare(cmbProc.Text) & _
        "','" & SQLPrepare(txtParameters.Text) & _
        "','" & SQLPrepare(ConString) & "'," & oRecord.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & Fields & ") VALUES (" & Values & ")"

        oData._WriteData(SQL)

        oTask = New frmTaskRunWhen

        ' A newly added task passes 0 here, while EditTask passes the real task ID.
        If ShowAfter = True Then oTask.SetTaskRunWhen(0)

    End Function

	''' <summary>
	''' Fills the form from the stored row, shows it modally, and on OK writes all four columns
	''' back. If no row has that ID, the fields start blank and the UPDATE matches no row.
	''' </summary>
	Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oTask As frmTaskRunWhen
        Dim sCon As String

        Dim SQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing = True AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            cmbProc.Text = oRs("printername").Value
            txtParameters.Text = oRs("programpath").Value
            ' This column holds the pipe-packed DSN string written by AddTask, not program
            ' arguments.
            sCon = oRs("programparameters").Value

            UcDSN.cmbDSN.Text = GetDelimitedWord(sCon, 1, "|")
            UcDSN.txtUserID.Text = GetDelimitedWord(sCon, 2, "|")
            UcDSN.txtPassword.Text = GetDelimitedWord(sCon, 3, "|")
        End If

        ' The recordset is closed before the modal dialog opens, so it is not held open while the
        ' user edits.
        If Not oRs Is Nothing Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        sCon = UcDSN.cmbDSN.Text & "|" & _
                        UcDSN.txtUserID.Text & "|" & _
                        UcDSN.txtPassword.Text & "|"

        SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
        "PrinterName = '" & SQLPrepare(cmbProc.Text) & "'," & _
        "ProgramPath = '" & SQLPrepare(txtParameters.Text) & "'," & _
        "ProgramParameters = '" & SQLPrepare(sCon) & "' "

		SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

		oTask = New frmTaskRunWhen

        If ShowAfter = True Then oTask.SetTaskRunWhen(nTaskID)
	End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Checks the procedure before the name, so only the first missing field gets an error and the
    ''' focus.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If cmbProc.Text = "" Then
            ep.SetError(cmbProc, "Please select the stored procedure name")
            cmbProc.Focus()
            Exit Sub
        ElseIf txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        End If

        UserCancel = False
        ' Closing here ends the ShowDialog call, and the caller then reads UserCancel as False.
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(Me.txtName, String.Empty)
    End Sub

    Private Sub cmbProc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProc.SelectedIndexChanged
        ' The procedure error clears only when an item is selected, not when text is typed into
        ' the combo.
        ep.SetError(Me.cmbProc, String.Empty)
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        ' The context-menu handlers all act on txtParameters alone.
        txtParameters.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        txtParameters.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        txtParameters.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        txtParameters.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        txtParameters.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtParameters.SelectAll()
    End Sub

    Private Sub mnuMars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMars.Click
        Dim oInsert As frmInserter = New frmInserter

        oInsert.cmbType.Text = "@@MARS Constants"

        ' Whatever GetConstants returns replaces the current selection, or is inserted at the
        ' caret when nothing is selected.
        txtParameters.SelectedText = oInsert.GetConstants
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim sVal As String
        Dim oItem As New frmDataItems

        sVal = oItem._GetDataItem

        ' An empty result leaves the current selection untouched.
        If sVal.Length > 0 Then
            txtParameters.SelectedText = sVal
        End If
    End Sub
End Class
