''' <summary>
''' Defines a three-step wizard for a task that deletes rows from a chosen table. Page1, Page2 and
''' Page3 share one location and size, so the page brought to the front is the current step, and
''' nStep tracks which one that is. Page1 connects through UcDSN and loads the tables. Page2
''' collects criteria as list items, each after the first carrying a leading connector. Page3 shows
''' the joined DELETE statement. AddTask and EditTask open the dialog modally, then insert or update
''' a Tasks row unless UserCancel was set, and then open the run-condition settings.
''' </summary>
Public Class frmTaskDBDelete
    Inherits Mars.frmTaskMaster
    ''' <summary>
    ''' Connector put in front of every criterion except the first; the And and Or buttons switch
    ''' it, and the default matches optAnd being checked at design time.
    ''' </summary>
    Dim sOp As String = " AND "
    ''' <summary>
    ''' Current wizard step, 1 to 3; Next adds one and Back takes one away, so it must stay in step
    ''' with the page that is in front.
    ''' </summary>
    Dim nStep As Integer = 1
    ''' <summary>
    ''' Starts True and is cleared only by OK; AddTask and EditTask read it after ShowDialog returns
    ''' and skip saving when it is True.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmTaskDBDelete_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        Page1.BringToFront()
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Next is enabled only after a successful validation, so Page2 cannot be reached until the
        ' tables have been loaded with the entered DSN credentials.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True
            Dim clsData As New clsMarsData
            clsData._GetTables(Me.cmbTables, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    Private Sub cmbWhereValue_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWhereValue.DropDown
        Dim clsData As New clsMarsData

        ' The list is refilled on every drop-down from the current table and column, so the values
        ' follow a column that has just changed.
        clsData._ReturnDistinctValues(Me.cmbWhereValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, _
        Me.cmbColumns.Text, Me.cmbTables.Text)
    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ' These two operators compare against no value, so the value box is disabled while one of
        ' them is chosen.
        If Me.cmbOperator.Text.ToLower = "is empty" Or Me.cmbOperator.Text.ToLower = "is not empty" Then
            Me.cmbWhereValue.Enabled = False
        Else
            Me.cmbWhereValue.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds one criterion from the column, operator and value and appends it to lsvWhere, for
    ''' example " AND Orders.Name LIKE 'Ab%'" for table Orders, column Name, "begins with" and Ab,
    ''' when the list already has an item and And is chosen.
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Dim sLogic As String = ""
        Dim ColType As Integer
        Dim oData As clsMyList

        If Me.cmbColumns.Text = "" Then
            Me.ep.SetError(Me.cmbColumns, "Please select the column name")
            Exit Sub
        ElseIf Me.cmbOperator.Text = "" Then
            Me.ep.SetError(Me.cmbOperator, "Please select the operator")
            Exit Sub
        Else
            ' The connector is added only when items already exist, so the first criterion starts
            ' without one.
            If Me.lsvWhere.Items.Count > 0 Then
                sLogic = sOp
            End If

            Select Case Me.cmbOperator.Text.ToLower
                Case "begins with"
                    Me.lsvWhere.Items.Add(sLogic & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " LIKE '" & SQLPrepare(Me.cmbWhereValue.Text) & "%'")
                Case "ends with"
                    Me.lsvWhere.Items.Add(sLogic & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " LIKE '%" & SQLPrepare(Me.cmbWhereValue.Text) & "'")
                Case "contains"
                    Me.lsvWhere.Items.Add(sLogic & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " LIKE '%" & SQLPrepare(Me.cmbWhereValue.Text) & "%'")
                Case "does not contain"
                    Me.lsvWhere.Items.Add(sLogic & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " NOT LIKE '%" & SQLPrepare(Me.cmbWhereValue.Text) & "%'")
                Case "does not begin with"
                    Me.lsvWhere.Items.Add(sLogic & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " NOT LIKE '" & SQLPrepare(Me.cmbWhereValue.Text) & "%'")
                Case "does not end with"
                    Me.lsvWhere.Items.Add(sLogic & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " NOT LIKE '%" & SQLPrepare(Me.cmbWhereValue.Text) & "'")
                Case "is empty"
                    Me.lsvWhere.Items.Add(sLogic & "(" & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " IS NULL OR " & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " ='')")
                Case "is not empty"
                    Me.cmbWhereValue.Enabled = False
                    Me.lsvWhere.Items.Add(sLogic & "(" & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " IS NOT NULL AND " & Me.cmbTables.Text & "." & Me.cmbColumns.Text & " <> '')")
                ' Plain comparison operators are placed directly between the column name and the
                ' value, with no table prefix and no spaces; the value is quoted only when the
                ' column's ItemData is one of the listed type codes, so a column with another
                ' code, ">=" and 5 gives "Qty>=5".
                Case Else
                    oData = CType(Me.cmbColumns.Items(Me.cmbColumns.SelectedIndex), clsMyList)
                    ColType = oData.ItemData
                    If ColType = ADODB.DataTypeEnum.adBSTR Or ColType = ADODB.DataTypeEnum.adChar Or ColType = ADODB.DataTypeEnum.adLongVarChar Or ColType = ADODB.DataTypeEnum.adLongVarWChar Or ColType = ADODB.DataTypeEnum.adVarChar Or ColType = ADODB.DataTypeEnum.adVarWChar Or ColType = ADODB.DataTypeEnum.adWChar _
                    Or ColType = ADODB.DataTypeEnum.adDate Or ColType = ADODB.DataTypeEnum.adDBDate Or ColType = ADODB.DataTypeEnum.adDBTime Or ColType = ADODB.DataTypeEnum.adDBTimeStamp Then
                        Me.lsvWhere.Items.Add(sLogic & Me.cmbColumns.Text & Me.cmbOperator.Text & "'" & SQLPrepare(Me.cmbWhereValue.Text) & "'")
                    Else
                        Me.lsvWhere.Items.Add(sLogic & Me.cmbColumns.Text & Me.cmbOperator.Text & Me.cmbWhereValue.Text)
                    End If
            End Select

            Me.ep.SetError(lsvWhere, "")

            ' Keeps the rule that the first item never starts with a connector, because cmdNext
            ' joins the items in order; the substring lengths 5 and 4 equal the lengths of " and "
            ' and " or ".
            Dim lsv As ListViewItem = Me.lsvWhere.Items(0)
            If lsv.Text.ToLower.StartsWith(" and ") = True Then
                lsv.Text = lsv.Text.Substring(5, lsv.Text.Length - 5)
            ElseIf lsv.Text.ToLower.StartsWith(" or ") = True Then
                lsv.Text = lsv.Text.Substring(4, lsv.Text.Length - 4)
            End If
        End If
    End Sub

    Private Sub optAnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAnd.CheckedChanged
        sOp = " AND "
    End Sub

    Private Sub optOr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOr.CheckedChanged
        sOp = " OR "
    End Sub
    ''' <summary>
    ''' Removing the first criterion leaves the next one at the top with its connector still in
    ''' front, so items "A" and " OR B" become just "B".
    ''' </summary>
    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        If Me.lsvWhere.SelectedItems.Count = 0 Then Return

        Dim lsv As ListViewItem = Me.lsvWhere.SelectedItems(0)

        lsv.Remove()

        If Me.lsvWhere.Items.Count = 0 Then Exit Sub

        lsv = Me.lsvWhere.Items(0)
        If lsv.Text.ToLower.StartsWith(" and ") = True Then
            lsv.Text = lsv.Text.Substring(5, lsv.Text.Length - 5)
        ElseIf lsv.Text.ToLower.StartsWith(" or ") = True Then
            lsv.Text = lsv.Text.Substring(4, lsv.Text.Length - 4)
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' From step 2 at least one criterion is required, and Exit Sub skips the increment so the
        ' step stays 2. The items are joined with spaces and the last space is cut off, so "A" and
        ' " AND B" give "DELETE FROM T WHERE A  AND B".
        Select Case nStep
            Case 1
                Me.cmdBack.Enabled = True
                Me.Page2.BringToFront()
            Case 2
                If Me.lsvWhere.Items.Count = 0 Then
                    Me.ep.SetError(Me.lsvWhere, "Please add the criteria for record deletion table")
                    Exit Sub
                Else
                    Me.Page3.BringToFront()
                    Me.cmdNext.Enabled = False
                    Me.cmdOK.Enabled = True

                    Dim s As String

                    For Each li As ListViewItem In Me.lsvWhere.Items
                        s &= li.Text & " "
                    Next

                    s = s.Substring(0, s.Length - 1)

                    Me.txtFinal.Text = "DELETE FROM " & Me.cmbTables.Text & " WHERE " & s
                End If
        End Select
        ' Step 3 has no case here because Next is disabled on that page.
        nStep += 1
    End Sub

    ''' <summary>
    ''' Undoes what cmdNext did for the step being left, then moves the counter back.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 3
                Me.cmdNext.Enabled = True
                Me.cmdOK.Enabled = False
                Me.Page2.BringToFront()
            Case 2
                Me.Page1.BringToFront()
                Me.cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
    End Sub

    ''' <summary>
    ''' Persists the new task only after the modal dialog closes without Cancel. ProgramParameters
    ''' holds DSN, user and password, ProgramPath the table, SendTo the criteria and Msg the final
    ''' statement, which is the layout EditTask reads back.
    ''' </summary>
    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        Dim sCols, sVals, sSQL As String
        Dim oData As frmTaskRunWhen
        Dim paramString As String
        Dim WhereString As String
        Dim lsv As ListViewItem

        If Me.UserCancel = True Then Return

        Dim clsData As New clsMarsData
        Dim clsTask As New clsMarsTask

        ' Each field ends with "|", and EditTask takes fields 1 to 3 by position with
        ' GetDelimitedWord.
        paramString = Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"

        ' Every criterion ends with "|"; EditTask splits on "|" and skips empty pieces, so the
        ' trailing delimiter adds no extra item.
        For Each lsv In Me.lsvWhere.Items
            If lsv.Text <> "" Then
                WhereString &= lsv.Text & "|"
            End If
        Next

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,SendTo,Msg,OrderID"

        sVals = clsData._CreateDataID & "," & ScheduleID & "," & _
        "'DBDelete','" & SQLPrepare(Me.txtName.Text) & "','" & SQLPrepare(paramString) & "','" & SQLPrepare(Me.cmbTables.Text) & "','" & _
        SQLPrepare(WhereString) & "','" & SQLPrepare(Me.txtFinal.Text) & "'," & _
        clsTask.GetOrderID(ScheduleID)

        sSQL = "INSERT INTO Tasks(" & sCols & ") VALUES (" & sVals & ")"

        clsData._WriteData(sSQL)

        oData = New frmTaskRunWhen

        ' The run-condition settings are opened with 0 here rather than with the new task's ID.
        If ShowAfter = True Then
            oData.SetTaskRunWhen(0)
        End If
    End Sub

    ''' <summary>
    ''' Closes only when a name and a statement are present; txtFinal can be edited, so hand changes
    ''' to the statement are what gets saved.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text = "" Then
            Me.ep.SetError(Me.txtName, "Please provide a name for this task")
            Exit Sub
        ElseIf Me.txtFinal.Text = "" Then
            Me.ep.SetError(Me.txtFinal, "Please build the query for the deletion")
            Exit Sub
        End If

        Me.UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the task's row into the controls before showing the dialog, then writes the same
    ''' fields back with an UPDATE; nothing is shown or saved when no row matches nTaskID.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim clsData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim sCols As String
        Dim oData As frmTaskRunWhen

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                Me.txtName.Text = oRs("taskname").Value
                Dim tempStr As String = oRs("programparameters").Value
                ' Splits ProgramParameters in the DSN|user|password| layout that AddTask writes.
                Me.UcDSN.cmbDSN.Text = GetDelimitedWord(tempStr, 1, "|")
                Me.UcDSN.txtUserID.Text = GetDelimitedWord(tempStr, 2, "|")
                Me.UcDSN.txtPassword.Text = GetDelimitedWord(tempStr, 3, "|")
                Me.cmbTables.Text = oRs("programpath").Value
                sCols = oRs("sendto").Value

                ' Rebuilds the criteria list from SendTo; empty pieces from the trailing "|" are
                ' skipped.
                For Each s As String In sCols.Split("|")

                    If s.Length > 0 Then
                        Dim li As ListViewItem

                        li = Me.lsvWhere.Items.Add(s)
                    End If

                Next

                Me.txtFinal.Text = oRs("msg").Value

                oRs.Close()

                ' nStep starts at 1, so the user walks the pages again, and reaching Page3
                ' rebuilds txtFinal from the list, replacing the loaded statement.
                Me.ShowDialog()

                If Me.UserCancel = True Then Exit Sub

                Dim paramString As String
                Dim lsv As ListViewItem

                ' sCols is reused here to hold the serialized criteria for SendTo.
                sCols = ""

                paramString = Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"

                For Each lsv In Me.lsvWhere.Items
                    If lsv.Text <> "" Then
                        sCols &= lsv.Text & "|"
                    End If
                Next

                SQL = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
                "ProgramParameters = '" & SQLPrepare(paramString) & "'," & _
                "ProgramPath = '" & SQLPrepare(Me.cmbTables.Text) & "'," & _
                "SendTo = '" & SQLPrepare(sCols) & "'," & _
                "Msg = '" & SQLPrepare(Me.txtFinal.Text) & "'"

                SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

                clsData._WriteData(SQL)

                oData = New frmTaskRunWhen

                If ShowAfter = True Then
                    oData.SetTaskRunWhen(nTaskID)
                End If
            Else
                oRs.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Columns are reloaded for the current table on every drop-down; cmdAddWhere reads their
    ''' clsMyList ItemData to decide whether to quote values.
    ''' </summary>
    Private Sub cmbColumns_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumns.DropDown
        Dim clsData As New clsMarsData

        clsData._GetColumns(Me.cmbColumns, Me.UcDSN.cmbDSN.Text, Me.cmbTables.Text, Me.UcDSN.txtUserID.Text, _
        Me.UcDSN.txtPassword.Text)
    End Sub
End Class
