Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
''' <summary>
''' Runs a three-page wizard: connect through a DSN and list its tables, choose a table and an add
''' or drop column action, then review an upper-cased ALTER TABLE statement built from those
''' choices. nStep tracks which page is in front; Next and Back both move it, and only Next checks
''' page two before building the statement. AddTask and EditTask show the form modally and, unless
''' Cancel was pressed, write the task as a Tasks row, packing connection and column details into
''' pipe-delimited fields. EditTask first fills the controls from the stored row, reading the same
''' field positions that both methods write.
''' </summary>
Public Class frmTaskTableModify
    Inherits Mars.frmTaskMaster

    ''' <summary>
    ''' Page number: 1 is the DSN page, 2 the table and column page, 3 the final query page;
    ''' cmdNext_Click and cmdBack_Click each rely on it matching the page in front.
    ''' </summary>
    Dim nStep As Int32 = 1
    ''' <summary>
    ''' Starts True and is cleared by cmdOK_Click, so closing the window any other way writes
    ''' nothing; AddTask and EditTask return without writing anything when it is True.
    ''' </summary>
    Dim UserCancel As Boolean = True

    ''' <summary>
    ''' Only an added column needs a type, so switching to drop disables both the type list and the
    ''' size box.
    ''' </summary>
    Private Sub cmbModifyType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbModifyType.SelectedIndexChanged
        If cmbModifyType.Text = "ADD COLUMN" Then
            cmbColumnType.Enabled = True
        Else
            cmbColumnType.Enabled = False
            txtColumnSize.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' For a drop, the existing columns of the chosen table are fetched with the UcDSN connection
    ''' details each time the list opens; for an add the name is typed freely, so the preset items
    ''' are cleared.
    ''' </summary>
    Private Sub cmbColumnName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumnName.DropDown
        If cmbModifyType.Text = "DROP COLUMN" Then
            Dim data As New clsMarsData

            data._GetColumns(cmbColumnName, UcDSN.cmbDSN.Text, cmbTables.Text, _
        UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            cmbColumnName.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' TEXT is the only choice that becomes VARCHAR, the only generated type that takes a size.
    ''' </summary>
    Private Sub cmbColumnType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnType.SelectedIndexChanged
        If cmbColumnType.Text = "TEXT" Then
            txtColumnSize.Enabled = True
        Else
            txtColumnSize.Enabled = False
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

        ' Step 1 needs no check here because Next is enabled only after a successful Connect.
        Select Case nStep
            Case 1
                cmdBack.Enabled = True
                Page2.BringToFront()
            Case 2
                Dim col_type As String

                ' Each failed check exits before nStep is incremented, so the wizard stays on page
                ' two.
                If cmbTables.Text = "" Then
                    ep.SetError(cmbTables, "Please select the table to modify")
                    cmbTables.Focus()
                    Exit Sub
                End If

                Select Case cmbModifyType.Text
                    Case "ADD COLUMN"
                        If cmbColumnName.Text = "" Then
                            ep.SetError(cmbColumnName, "Please enter the column name")
                            cmbColumnName.Focus()
                            Exit Sub
                        End If

                        If cmbColumnType.Text = "" Then
                            ep.SetError(cmbColumnType, "Please select the column type")
                            cmbColumnType.Focus()
                            Exit Sub
                        End If

                        ' NumericUpDown starts at 0, so a TEXT column whose size was never set is
                        ' rejected.
                        If cmbColumnType.Text = "TEXT" And txtColumnSize.Text = "0" Then
                            ep.SetError(txtColumnSize, "Please select the column size")
                            txtColumnSize.Focus()
                            Exit Sub
                        End If
                    Case Else
                        ' Anything but an add builds a DROP COLUMN statement below, so it needs a
                        ' column name too.
                        If cmbColumnName.Text = "" Then
                            ep.SetError(cmbColumnName, "Please enter the column name")
                            cmbColumnName.Focus()
                            Exit Sub
                        End If
                End Select

                ' Only after the checks pass does the wizard show page three and allow OK.
                Page3.BringToFront()
                cmdNext.Enabled = False
                cmdOK.Enabled = True

                If cmbModifyType.Text = "ADD COLUMN" Then
                    ' Maps the friendly names to SQL types, e.g. DECIMAL becomes FLOAT and MEMO
                    ' becomes TEXT.
                    Select Case cmbColumnType.Text
                        Case "TEXT"
                            col_type = "VARCHAR"
                        Case "NUMBER"
                            col_type = "INTEGER"
                        Case "DECIMAL"
                            col_type = "FLOAT"
                        Case "MEMO"
                            col_type = "TEXT"
                        Case "DATETIME"
                            col_type = "DATETIME"
                    End Select

                    ' Example: table Orders, column Note, TEXT, size 50 gives ALTER TABLE ORDERS
                    ' ADD COLUMN NOTE VARCHAR(50).
                    If col_type = "VARCHAR" Then
                        txtFinal.Text = "ALTER TABLE " & cmbTables.Text & " ADD COLUMN " & _
                        cmbColumnName.Text & " " & col_type & "(" & _
                         txtColumnSize.Text & ")"
                    Else
                        txtFinal.Text = "ALTER TABLE " & cmbTables.Text & " ADD COLUMN " & _
                        cmbColumnName.Text & " " & col_type
                    End If
                Else
                    txtFinal.Text = "ALTER TABLE " & cmbTables.Text & " DROP COLUMN " & cmbColumnName.Text
                End If

                ' Table and column names are upper-cased along with the keywords.
                txtFinal.Text = txtFinal.Text.ToUpper
        End Select

        nStep = nStep + 1

    End Sub

    ''' <summary>
    ''' Undoes what Next did for the current page; leaving page three re-enables Next and disables
    ''' OK until the query is rebuilt.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 3
                cmdNext.Enabled = True
                cmdOK.Enabled = False
                Page2.BringToFront()
            Case 2
                Page1.BringToFront()
                cmdBack.Enabled = False
        End Select

        nStep = nStep - 1

    End Sub

    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)
        ' Modal, so everything below runs after the dialog closes and reads the controls' final
        ' values.
        Me.ShowDialog()

        If UserCancel = True Then Return

        Dim SQL, sCols, sVals, ProgramParameters As String
        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim FileName As String
        Dim SendTo As String
        Dim datavals As String

        ' DSN, user ID and password in that order; EditTask splits them back by positions 1 to 3.
        ProgramParameters = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & _
        UcDSN.txtPassword.Text & "|"

        sCols = "TaskID,ScheduleID,TaskType,TaskName," & _
        "ProgramParameters,ProgramPath,WindowStyle,SendTo,Msg,OrderID"

        ' Column name, type and size, read back by position in EditTask.
        SendTo = cmbColumnName.Text & "|" & cmbColumnType.Text & "|" & txtColumnSize.Text & "|"

        ' TaskType tells add tasks from drop tasks.
        If cmbModifyType.Text = "ADD COLUMN" Then
            FileName = "DBModifyTable_Add"
        Else
            FileName = "DBModifyTable_Drop"
        End If


        ' Values follow sCols: the table goes into ProgramPath, the action into WindowStyle and
        ' the generated statement into Msg; text values pass through SQLPrepare before quoting,
        ' numbers are joined as they are.
        sVals = oData._CreateDataID & "," & _
            ScheduleID & ",'" & _
            FileName & "','" & _
            MarsCommon.SQLPrepare(txtName.Text) & "','" & _
            MarsCommon.SQLPrepare(ProgramParameters) & "','" & _
            MarsCommon.SQLPrepare(cmbTables.Text) & "','" & _
            MarsCommon.SQLPrepare(cmbModifyType.Text) & "','" & _
            MarsCommon.SQLPrepare(SendTo) & "','" & _
            MarsCommon.SQLPrepare(txtFinal.Text) & "'," & _
            oTask.GetOrderID(ScheduleID)

        datavals = "(" & sVals & ")"

        SQL = "INSERT INTO Tasks(" & sCols & ") VALUES " & datavals

        oData._WriteData(SQL)

        Dim oWizard As New frmTaskRunWhen

        ' A new task passes 0 here, whereas EditTask passes the task's own ID.
        If ShowAfter = True Then
            oWizard.SetTaskRunWhen(0)
        End If

    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim strProgParam, SendTo, sVals As String
        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        ' Forward-only, since the single matching row is read once.
        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' When no row matches, the dialog is never shown and nothing is written.
        If IsNothing(oRs) = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            strProgParam = oRs("programparameters").Value
            UcDSN.cmbDSN.Text = MarsCommon.GetDelimitedWord(strProgParam, 1, "|")
            UcDSN.txtUserID.Text = MarsCommon.GetDelimitedWord(strProgParam, 2, "|")
            UcDSN.txtPassword.Text = MarsCommon.GetDelimitedWord(strProgParam, 3, "|")
            cmbTables.Text = oRs("programpath").Value
            SendTo = oRs("sendto").Value
            cmbColumnName.Text = MarsCommon.GetDelimitedWord(SendTo, 1, "|")
            cmbColumnType.Text = MarsCommon.GetDelimitedWord(SendTo, 2, "|")
            txtColumnSize.Text = MarsCommon.GetDelimitedWord(SendTo, 3, "|")
            ' Setting the text of this drop-down list selects the stored action, so its change
            ' handler re-enables the type list for an add.
            cmbModifyType.Text = oRs("windowstyle").Value
            txtFinal.Text = oRs("msg").Value
            ' Closed before the dialog opens; only the controls carry the values from here on.
            oRs.Close()

            ' Opens on the connect page, since nStep starts at 1 and Load brings Page1 forward.
            Me.ShowDialog()

            If UserCancel = True Then Return

            ' Same packing as AddTask, so later edits read the fields back at the same positions.
            SendTo = cmbColumnName.Text & "|" & cmbColumnType.Text & "|" & txtColumnSize.Text & "|"

            strProgParam = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & _
            UcDSN.txtPassword.Text & "|"

            sVals = "TaskName = '" & _
                    MarsCommon.SQLPrepare(txtName.Text) & "',ProgramParameters = '" & _
                    MarsCommon.SQLPrepare(strProgParam) & "',ProgramPath = '" & _
                    MarsCommon.SQLPrepare(cmbTables.Text) & "',WindowStyle = '" & _
                    MarsCommon.SQLPrepare(cmbModifyType.Text) & "',SendTo = '" & _
                    MarsCommon.SQLPrepare(SendTo) & "',Msg = '" & _
                    MarsCommon.SQLPrepare(txtFinal.Text) & "'"

            ' TaskID, ScheduleID, TaskType and OrderID keep their stored values.
            SQL = "UPDATE Tasks SET " & sVals & " WHERE TaskID = " & nTaskID

            oData._WriteData(SQL)

            Dim oWizard As New frmTaskRunWhen

            If ShowAfter = True Then
                oWizard.SetTaskRunWhen(nTaskID)
            End If
        ElseIf IsNothing(oRs) = False Then
            oRs.Close()
        End If
    End Sub

    Private Sub frmTaskTableModify_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three pages share one location, so the page brought to the front is the one shown.
        Page1.BringToFront()

        FormatForWinXP(Me)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult of Cancel closes the modal dialog; this flag tells the callers
        ' to stop.
        UserCancel = True
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Next is enabled and the table list filled only when UcDSN._Validate succeeds.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True

            Dim Data As New clsMarsData

            Data._GetTables(cmbTables, UcDSN.cmbDSN.Text, _
        UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A query exists only once Next has built it on the move to page three.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the name for the task")
            Exit Sub
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "Please select the table to modify")
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the error as soon as the user types a name.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(txtName, "")
    End Sub

    ''' <summary>
    ''' Clears the error once a query is present.
    ''' </summary>
    Private Sub txtFinal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinal.TextChanged
        ep.SetError(txtFinal, "")
    End Sub
End Class
