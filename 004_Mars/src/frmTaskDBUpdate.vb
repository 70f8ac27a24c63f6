''' <summary>
''' Wizard dialog that builds an SQL UPDATE statement for a table on the data source chosen in
''' UcDSN, then stores it as a 'DBUpdate' task row. The user moves through four stacked panels:
''' connect and pick a table, add SET assignments, add WHERE conditions, then review the assembled
''' statement and name the task. nStep tracks the visible panel, and UserCancel tells the caller
''' whether OK was accepted. AddTask and EditTask open the form modally, then write the connection
''' details, the SET and WHERE items and the final text into the Tasks table as pipe-delimited
''' strings. EditTask first reloads those same fields so the wizard opens prefilled.
''' </summary>
Public Class frmTaskDBUpdate

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Current wizard panel, 1 to 4; cmdNext and cmdBack branch on it and then step it by one.
    ''' </summary>
    Dim nStep As Integer
    ''' <summary>
    ''' Joiner put in front of every WHERE item after the first, taken from optAnd/optOr when the
    ''' item is added; changing the option later leaves existing items unchanged.
    ''' </summary>
    Dim sOp As String
    ''' <summary>
    ''' Stays True unless cmdOK passes its checks, so closing the dialog any other way makes AddTask
    ''' and EditTask return without writing.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Private Sub frmTaskDBUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs when the form is shown, after EditTask has prefilled the controls, so the lists
        ' keep their items but the wizard starts on the first panel with AND as the joiner.
        nStep = 1
        sOp = " AND "
        Page1.BringToFront()

        FormatForWinXP(Me)
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Next stays disabled until the connection details validate, so the column pages cannot be
        ' reached without a table list; on success the table combo is filled from that data
        ' source.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True
            Dim oData As New clsMarsData
            oData._GetTables(cmbTables, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A failed check leaves through Exit Sub, which skips the nStep increment, so the user stays
    ''' on the same panel with the error shown.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                cmdBack.Enabled = True
                Page2.BringToFront()
            Case 2
                If lsvUpdate.Items.Count = 0 Then
                    ep.SetError(lsvUpdate, "Please create the columns to update")
                    Exit Sub
                Else
                    Page3.BringToFront()
                End If
            Case 3
                If lsvWhere.Items.Count = 0 Then
                    ep.SetError(lsvWhere, "Please specify the criteria for the update")
                    Exit Sub
                Else
                    Page4.BringToFront()
                    cmdNext.Enabled = False
                    cmdOK.Enabled = True

                    ' Example: table Orders, SET items 'Qty = 5' and 'Price = 2', WHERE items
                    ' 'Orders.Name LIKE 'a%'' and ' AND Qty>3' give UPDATE Orders SET Qty = 5,
                    ' Price = 2 WHERE Orders.Name LIKE 'a%' AND Qty>3.
                    txtFinal.Text = "UPDATE " & cmbTables.Text & " SET "

                    For Each Item As ListViewItem In lsvUpdate.Items
                        txtFinal.Text &= Item.Text & ", "
                    Next

                    ' Drops the trailing ', ' after the last assignment; the step-2 check
                    ' guarantees at least one SET item, so the string is long enough.
                    txtFinal.Text = txtFinal.Text.Substring(0, txtFinal.Text.Length - 2)

                    txtFinal.Text &= " WHERE "

                    ' Items are joined with no separator because every item after the first
                    ' already starts with its own ' AND ' or ' OR '.
                    For Each Item As ListViewItem In lsvWhere.Items
                        txtFinal.Text &= Item.Text
                    Next
                End If
        End Select
        ' Page 4 disables Next, so there is no case for it and nStep does not go past 4.
        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Mirrors cmdNext: leaving page 4 re-enables Next and disables OK, and returning to page 1
        ' disables Back.
        Select Case nStep
            Case 4
                cmdNext.Enabled = True
                cmdOK.Enabled = False
                Page3.BringToFront()
            Case 3
                Page2.BringToFront()
            Case 2
                Page1.BringToFront()
                cmdBack.Enabled = False
        End Select
        nStep -= 1
    End Sub

    Private Sub cmdAddUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddUpdate.Click
        If cmbUpdateColumn.Text = "" Then
            ep.SetError(cmbUpdateColumn, "Please select a column to update")
            Exit Sub
        Else
            ' Clears the step-2 error that cmdNext sets when the SET list is empty.
            ep.SetError(lsvUpdate, "")
        End If

        Dim oList As clsMyList
        Dim nType As Integer

        ' The chosen entry's ItemData is compared with ADO data types below, so the column must be
        ' picked from the list rather than typed in.
        oList = CType(cmbUpdateColumn.Items.Item(cmbUpdateColumn.SelectedIndex), clsMyList)

        nType = oList.ItemData

        ' String and date/time types get the value wrapped in single quotes after SQLPrepare; any
        ' other type is appended as typed, so column Qty with value 5 becomes Qty = 5.
        If nType = ADODB.DataTypeEnum.adBSTR Or nType = ADODB.DataTypeEnum.adChar Or nType = ADODB.DataTypeEnum.adLongVarChar Or nType = ADODB.DataTypeEnum.adLongVarWChar Or _
        nType = ADODB.DataTypeEnum.adVarChar Or nType = ADODB.DataTypeEnum.adVarWChar Or nType = ADODB.DataTypeEnum.adWChar Or nType = ADODB.DataTypeEnum.adDate Or _
        nType = ADODB.DataTypeEnum.adDBDate Or nType = ADODB.DataTypeEnum.adDBTime Or _
        nType = ADODB.DataTypeEnum.adDBTimeStamp Then
            lsvUpdate.Items.Add(cmbUpdateColumn.Text & " = '" & SQLPrepare(cmbUpdateValue.Text) & "'")
        Else
            lsvUpdate.Items.Add(cmbUpdateColumn.Text & " = " & cmbUpdateValue.Text)
        End If

    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        ' Stays empty for the first condition so that item carries no joiner.
        Dim sOperator As String = ""

        If cmbWhere.Text = "" Then
            ep.SetError(cmbWhere, "Please select the column name")
            Exit Sub
        ElseIf cmbOperator.Text = "" Then
            ep.SetError(cmbOperator, "Please select the operator")
            Exit Sub
        End If

        If lsvWhere.Items.Count > 0 Then
            sOperator = sOp
        End If

        ' The word operators expand to LIKE or NOT LIKE with % before, after or around the value,
        ' and both empty tests ignore the value; these forms qualify the column as table.column.
        ' Example: begins with, table Customers, column Name, value Sm gives Customers.Name LIKE
        ' 'Sm%', with the value as returned by SQLPrepare.
        Select Case cmbOperator.Text.ToLower
            Case "begins with"
                lsvWhere.Items.Add(sOperator & cmbTables.Text & "." & cmbWhere.Text & _
                " LIKE '" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "ends with"
                lsvWhere.Items.Add(sOperator & cmbTables.Text & "." & cmbWhere.Text & _
                " LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "'")
            Case "contains"
                lsvWhere.Items.Add(sOperator & cmbTables.Text & "." & cmbWhere.Text & _
                " LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "does not contain"
                lsvWhere.Items.Add(sOperator & cmbTables.Text & "." & cmbWhere.Text & _
                " NOT LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "does not begin with"
                lsvWhere.Items.Add(sOperator & cmbTables.Text & "." & cmbWhere.Text & _
                " NOT LIKE '" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "does not end with"
                lsvWhere.Items.Add(sOperator & cmbTables.Text & "." & cmbWhere.Text & _
                " NOT LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "'")
            Case "is empty"
                lsvWhere.Items.Add(sOperator & "(" & cmbTables.Text & "." & cmbWhere.Text & _
                " IS NULL OR " & cmbTables.Text & "." & cmbWhere.Text & " ='')")
            Case "is not empty"
                cmbWhereValue.Enabled = False
                lsvWhere.Items.Add(sOperator & "(" & cmbTables.Text & "." & cmbWhere.Text & _
                " IS NOT NULL AND " & cmbTables.Text & "." & cmbWhere.Text & " <> '')")
            ' Any other operator text is placed between column and value with no spaces and no
            ' table prefix, so Qty, > and 3 give Qty>3, or ' AND Qty>3' when it is not the first
            ' item; quoting follows the same type rule as cmdAddUpdate.
            Case Else
                Dim oList As clsMyList
                Dim nType As Integer

                oList = CType(cmbWhere.Items.Item(cmbWhere.SelectedIndex), clsMyList)
                nType = oList.ItemData

                If nType = ADODB.DataTypeEnum.adBSTR Or nType = ADODB.DataTypeEnum.adChar Or nType = ADODB.DataTypeEnum.adLongVarChar Or nType = ADODB.DataTypeEnum.adLongVarWChar Or _
                nType = ADODB.DataTypeEnum.adVarChar Or nType = ADODB.DataTypeEnum.adVarWChar Or nType = ADODB.DataTypeEnum.adWChar Or nType = ADODB.DataTypeEnum.adDate Or _
                nType = ADODB.DataTypeEnum.adDBDate Or nType = ADODB.DataTypeEnum.adDBTime Or _
                nType = ADODB.DataTypeEnum.adDBTimeStamp Then
                    lsvWhere.Items.Add(sOperator & cmbWhere.Text & _
                    cmbOperator.Text & "'" & SQLPrepare(cmbWhereValue.Text) & "'")
                Else
                    lsvWhere.Items.Add(sOperator & cmbWhere.Text & cmbOperator.Text & _
                    cmbWhereValue.Text)
                End If

        End Select

        ep.SetError(lsvWhere, "")

        Dim oItem As ListViewItem

        ' Every branch above adds an item, so item 0 exists; the case-insensitive test matches the
        ' ' AND ' or ' OR ' written from sOp, and Substring drops its 5 or 4 leading characters so
        ' the list never starts with a joiner.
        oItem = lsvWhere.Items.Item(0)

        If oItem.Text.ToLower.StartsWith(" and ") = True Then
            oItem.Text = oItem.Text.Substring(5, oItem.Text.Length - 5)
        ElseIf oItem.Text.ToLower.StartsWith(" or ") = True Then
            oItem.Text = oItem.Text.Substring(4, oItem.Text.Length - 4)
        End If
    End Sub

    Private Sub optAnd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAnd.CheckedChanged
        ' Affects only conditions added after the change.
        sOp = " AND "
    End Sub

    Private Sub optOr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOr.CheckedChanged
        sOp = " OR "
    End Sub

    Private Sub cmbUpdateColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUpdateColumn.SelectedIndexChanged
        ep.SetError(cmbUpdateColumn, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        ' Removes only the first selected SET item; with nothing selected it does nothing.
        If lsvUpdate.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            Dim oItem As ListViewItem

            oItem = lsvUpdate.SelectedItems(0)

            lsvUpdate.Items.Remove(oItem)
        End If
    End Sub

    Private Sub cmbWhere_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhere.SelectedIndexChanged
        ep.SetError(cmbWhere, "")
    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ep.SetError(cmbOperator, "")
        ' Both empty tests build their condition without a value, so the value box is disabled for
        ' them.
        If cmbOperator.Text.ToLower = "is empty" Or _
        cmbOperator.Text.ToLower = "is not empty" Then
            cmbWhereValue.Enabled = False
        Else
            cmbWhereValue.Enabled = True
        End If
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        If lsvWhere.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            Dim oItem As ListViewItem

            oItem = lsvWhere.SelectedItems(0)

            lsvWhere.Items.Remove(oItem)

            If lsvWhere.Items.Count = 0 Then
                Exit Sub
            End If

            ' After a removal, the former second condition may now be first and still begin with
            ' its joiner, so it is stripped as in cmdAddWhere; for example ' OR Qty>3' becomes
            ' 'Qty>3'.
            oItem = lsvWhere.Items.Item(0)

            If oItem.Text.ToLower.StartsWith(" and ") = True Then
                oItem.Text = oItem.Text.Substring(5, oItem.Text.Length - 5)
            ElseIf oItem.Text.ToLower.StartsWith(" or ") = True Then
                oItem.Text = oItem.Text.Substring(4, oItem.Text.Length - 4)
            End If
        End If
    End Sub

    Private Sub cmbTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTables.SelectedIndexChanged
        Dim oData As New clsMarsData

        ' Reloads both column lists for the new table with the credentials from UcDSN, so SET and
        ' WHERE choose from the same columns.
        oData._GetColumns(cmbUpdateColumn, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        oData._GetColumns(cmbWhere, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
    End Sub

    Private Sub cmbUpdateValue_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUpdateValue.DropDown
        Dim oData As New clsMarsData

        ' Fetches the distinct values of the chosen column every time the list opens, so it
        ' follows later changes of column or table.
        oData._ReturnDistinctValues(cmbUpdateValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, cmbUpdateColumn.Text, cmbTables.Text)
    End Sub

    Private Sub cmbWhereValue_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhereValue.DropDown
        Dim oData As New clsMarsData
        oData._ReturnDistinctValues(cmbWhereValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, cmbWhere.Text, cmbTables.Text)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The name and the final SQL text are both required; only then does UserCancel become
        ' False before Close ends ShowDialog in the caller.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the name for the task")
            txtName.Focus()
            Exit Sub
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "Please create the SQL script for the database update")
            txtFinal.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the wizard modally and, if OK was accepted, inserts a new Tasks row of type 'DBUpdate'
    ''' under ScheduleID.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim sSQL As String
        Dim sCols As String
        Dim sVals As String
        Dim sParam As String
        Dim sUpdate As String
        Dim sWhere As String

        ' Connection details are stored as 'dsn|user|password|', the layout EditTask reads back
        ' with GetDelimitedWord positions 1 to 3.
        sParam = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        ' SET and WHERE items are each joined with a trailing pipe and empty items are skipped, so
        ' EditTask can rebuild both lists by splitting on '|'.
        For Each item As ListViewItem In lsvUpdate.Items
            If item.Text <> "" Then sUpdate &= item.Text & "|"
        Next

        For Each item As ListViewItem In lsvWhere.Items
            If item.Text <> "" Then sWhere &= item.Text & "|"
        Next

        ' ProgramPath holds the table, SendTo the SET items, FileList the WHERE items and Msg the
        ' final statement.
        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath," & _
        "SendTo,FileList,Msg,OrderID"

        ' TaskID comes from _CreateDataID and OrderID from GetOrderID for the same schedule; each
        ' text value goes through SQLPrepare and is quoted.
        sVals = oData._CreateDataID & "," & ScheduleID & ",'DBUpdate','" & _
        SQLPrepare(txtName.Text) & "','" & SQLPrepare(sParam) & "','" & SQLPrepare(cmbTables.Text) & "','" & _
        SQLPrepare(sUpdate) & "','" & SQLPrepare(sWhere) & "','" & SQLPrepare(txtFinal.Text) & "'," & oTask.GetOrderID(ScheduleID)

        sSQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(sSQL)

        Dim oTaskRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oTaskRunWhen.SetTaskRunWhen(0)
        End If

    End Function

    ''' <summary>
    ''' Loads task nTaskID into the wizard, shows it modally and, on OK, overwrites the same fields
    ''' of that row; if no row is found, the wizard opens empty.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim sParam As String
        Dim sSend As String
        Dim sCols As String

        sSQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            sParam = oRs("programparameters").Value

            UcDSN.cmbDSN.Text = GetDelimitedWord(sParam, 1, "|")
            UcDSN.txtUserID.Text = GetDelimitedWord(sParam, 2, "|")
            UcDSN.txtPassword.Text = GetDelimitedWord(sParam, 3, "|")

            cmbTables.Text = oRs("programpath").Value

            sSend = oRs("sendto").Value

            ' The trailing pipe leaves an empty last piece after Split, which the length check
            ' drops.
            For Each s As String In sSend.Split("|"c)
                If s.Length > 0 Then lsvUpdate.Items.Add(s)
            Next

            sCols = oRs("filelist").Value

            For Each s As String In sCols.Split("|"c)
                If s.Length > 0 Then lsvWhere.Items.Add(s)
            Next

            txtFinal.Text = oRs("msg").Value
        End If

        ' The recordset is closed before ShowDialog, so it is not held open while the user edits.
        If oRs Is Nothing = False Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim sUpdate As String = ""
        Dim sWhere As String = ""

        ' Rebuilds the stored strings in the same layout that AddTask writes and the load above
        ' reads.
        sParam = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        For Each Item As ListViewItem In lsvUpdate.Items
            sUpdate &= Item.Text & "|"
        Next

        For Each Item As ListViewItem In lsvWhere.Items
            sWhere &= Item.Text & "|"
        Next

        sCols = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
        "ProgramParameters = '" & SQLPrepare(sParam) & "'," & _
        "ProgramPath = '" & SQLPrepare(cmbTables.Text) & "'," & _
        "SendTo = '" & SQLPrepare(sUpdate) & "'," & _
        "FileList = '" & SQLPrepare(sWhere) & "'," & _
        "Msg = '" & SQLPrepare(txtFinal.Text) & "'"

        sSQL = "UPDATE Tasks SET " & sCols & " WHERE TaskID = " & nTaskID

        oData._WriteData(sSQL)

        Dim oTaskRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            ' When ShowAfter is True, the saved task's ID is handed to the run-when form.
            oTaskRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Marks the dialog as cancelled, so the caller returns without saving.
        UserCancel = True
    End Sub

    Private Sub cmbWhereValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWhereValue.SelectedIndexChanged

    End Sub
End Class
