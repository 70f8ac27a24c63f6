''' <summary>
''' A modal dialog that builds a lookup query joining a caller-supplied first table to a user-chosen
''' second table and selecting the distinct values of one column, optionally filtered by WHERE
''' clauses kept in a list view. _AdvancedDynamicLinking starts a new link and inserts a DynamicLink
''' row. _AdvancedDynamicEdit loads an existing row by report ID, prefills the controls and updates
''' that row. Both store the connection details in fields that the event handlers reuse to fetch
''' tables, columns and distinct values. Both also set UserCancel before ShowDialog and write only
''' when OK cleared it, and Parse enables OK only after the query runs.
''' </summary>
Public Class frmDynamicAdvanced
    Inherits System.Windows.Forms.Form
    Dim oData As New clsMarsData
    Dim oDSN As String
    Dim oUser As String
    Dim oPassword As String
    Dim oTable1 As String
    Dim sOp As String = " AND "
    ''' <summary>
    ''' Holds "simple" or "advanced"; Parse regenerates txtQuery from the controls only in simple
    ''' mode and otherwise runs the text as typed.
    ''' </summary>
    Dim sMode As String = "simple"
    Dim sKeyColumn, sKeyParameter As String
    ''' <summary>
    ''' Set to True before each ShowDialog; only cmdOK_Click sets it to False, so closing the dialog
    ''' any other way counts as a cancel.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmDynamicAdvanced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Returns an empty string when the row lookup yields no recordset or the user cancels;
    ''' otherwise it rewrites the row and returns the query text.
    ''' </summary>
    Public Function _AdvancedDynamicEdit(ByVal nID As Integer, ByVal sDSN As String, ByVal sUser As String, _
    ByVal sPassword As String, ByVal sKey As String, ByVal sParameter As String) As String

        oDSN = sDSN
        oUser = sUser
        oPassword = sPassword
        sKeyColumn = sKey
        sKeyParameter = sParameter

        Dim SQL As String
        Dim oRs As ADODB.Recordset

        Dim sWhere As String
        Dim sFinalWhere As String

        SQL = "SELECT * FROM DynamicLink " & _
        "WHERE ReportID = " & nID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Return String.Empty

        If oRs.EOF = False Then
            ' ValueColumn is stored as "table.column", so "Orders.Total" puts "Orders" in cmbTable
            ' and "Total" in cmbColumn; a value without a dot has no index 1 and throws.
            cmbTable.Text = oRs.Fields("valuecolumn").Value.Split(".")(0)
            cmbColumn.Text = oRs.Fields("valuecolumn").Value.Split(".")(1)
            lblTable1.Text = RemoveNull(oRs.Fields("table1").Value)
            lblTable2.Text = RemoveNull(oRs.Fields("table2").Value)
            ' Join columns are saved with their table prefix (see the UPDATE below), so the prefix
            ' is removed to match the bare column names, e.g. "Customers.ID" with table
            ' "Customers" gives "ID".
            cmbColumn1.Text = StripTablePrefix(Convert.ToString(RemoveNull(oRs.Fields("joincolumn1").Value)), lblTable1.Text)
            cmbColumn2.Text = StripTablePrefix(Convert.ToString(RemoveNull(oRs.Fields("joincolumn2").Value)), lblTable2.Text)
            oTable1 = lblTable1.Text
            txtQuery.Text = RemoveNull(oRs.Fields("linksql").Value)

            cmbSelTable.Items.Add(lblTable1.Text)
            cmbSelTable.Items.Add(lblTable2.Text)

            ' WhereList is stored as clauses each followed by "|", so splitting leaves a trailing
            ' empty piece, which the length check skips.
            Dim oTemp() As String = Convert.ToString(RemoveNull(oRs.Fields("wherelist").Value)).Split("|")

            If Not oTemp Is Nothing Then
                For Each s As String In oTemp
                    If s.Length > 0 Then lsvWhere.Items.Add(s)
                Next
            End If
        End If


        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Return String.Empty

        ' Rebuilds the stored form, e.g. items "A.x=1" and " AND B.y=2" become "A.x=1| AND
        ' B.y=2|", the format the load step above splits.
        sWhere = String.Empty

        For Each item As ListViewItem In lsvWhere.Items
            sWhere &= item.Text & "|"
        Next

        ' Each value passes through SQLPrepare before being quoted; ConString packs DSN, user and
        ' password joined by "|", and join columns are written back with the table prefix that
        ' StripTablePrefix removes on load.
        sFinalWhere = "LinkSQL = '" & SQLPrepare(txtQuery.Text) & _
        "',ConString ='" & SQLPrepare(oDSN & "|" & oUser & "|" & oPassword) & _
        "',KeyColumn = '" & SQLPrepare(sKeyColumn) & _
        "',KeyParameter = '" & SQLPrepare(sKeyParameter) & _
        "',ValueColumn = '" & SQLPrepare(cmbTable.Text & "." & cmbColumn.Text) & _
        "',Table1 = '" & SQLPrepare(lblTable1.Text) & _
        "',Table2 = '" & SQLPrepare(lblTable2.Text) & _
        "',JoinColumn1 = '" & SQLPrepare(lblTable1.Text & "." & cmbColumn1.Text) & _
        "',JoinColumn2 = '" & SQLPrepare(lblTable2.Text & "." & cmbColumn2.Text) & _
        "',WhereList = '" & SQLPrepare(sWhere) & "'"

        SQL = "UPDATE DynamicLink SET " & sFinalWhere & " WHERE ReportID = " & nID

        oData._WriteData(SQL)

        Return txtQuery.Text

    End Function

    ''' <summary>
    ''' Fills cmbTable with all tables and cmbColumn1 with the first table's columns before showing
    ''' the dialog, then inserts a new row unless the user cancelled.
    ''' </summary>
    Public Function _AdvancedDynamicLinking(ByVal sDSN As String, ByVal sUser As String, _
        ByVal sPassword As String, ByVal sTable1 As String, ByVal sKey As String, ByVal sParameter As String) As String

        oDSN = sDSN
        oUser = sUser
        oPassword = sPassword
        oTable1 = sTable1
        sKeyColumn = sKey
        sKeyParameter = sParameter
        lblTable1.Text = oTable1

        oData._GetTables(cmbTable, sDSN, sUser, sPassword)
        oData._GetColumns(cmbColumn1, sDSN, sTable1, sUser, sPassword)

        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Return String.Empty

        Dim sWhere As String

        For Each item As ListViewItem In lsvWhere.Items
            sWhere &= item.Text & "|"
        Next

        Dim sFields As String = "LinkID,ReportID,LinkSQL,ConString," & _
        "KeyColumn,KeyParameter, ValueColumn," & _
        "Table1,Table2,JoinColumn1,JoinColumn2,WhereList"

        ' Values must follow the column order in sFields; LinkID comes from _CreateDataID and
        ' ReportID is written as the literal 99999.
        Dim sValues As String = oData._CreateDataID & "," & 99999 & ",'" & _
        SQLPrepare(txtQuery.Text) & "','" & _
        SQLPrepare(oDSN & "|" & oUser & "|" & oPassword) & "','" & SQLPrepare(sKeyColumn) & "','" & _
        SQLPrepare(sKeyParameter) & "','" & _
        SQLPrepare(cmbTable.Text & "." & cmbColumn.Text) & "','" & _
            SQLPrepare(lblTable1.Text) & "','" & SQLPrepare(lblTable2.Text) & "','" & _
            SQLPrepare(lblTable1.Text & "." & cmbColumn1.Text) & "','" & _
        SQLPrepare(lblTable2.Text & "." & cmbColumn2.Text) & "','" & SQLPrepare(sWhere) & "'"

        Dim SQL As String

        SQL = "INSERT INTO DynamicLink (" & sFields & ") " & _
        "VALUES (" & sValues & ")"

        oData._WriteData(SQL)

        Return txtQuery.Text

    End Function

    ''' <summary>
    ''' Picking the second table refreshes both the value-column list and the second join-column
    ''' list, and resets cmbSelTable to the first table plus this one so filters can target either.
    ''' </summary>
    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        oData._GetColumns(cmbColumn, oDSN, cmbTable.Text, oUser, oPassword)
        oData._GetColumns(cmbColumn2, oDSN, cmbTable.Text, oUser, oPassword)
        lblTable2.Text = cmbTable.Text

        ' Records the chosen table in element 1 of the shared gTables array.
        gTables(1) = cmbTable.Text

        cmbSelTable.Items.Clear()
        cmbSelTable.Items.Add(oTable1)
        cmbSelTable.Items.Add(cmbTable.Text)
    End Sub

    Private Sub cmbSelTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelTable.SelectedIndexChanged
        ' First step of the filter cascade: a table loads its columns, and a column loads its
        ' distinct values into cmbValue.
        oData._GetColumns(cmbWhere, oDSN, cmbSelTable.Text, oUser, oPassword)
    End Sub

    Private Sub cmbWhere_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhere.SelectedIndexChanged
        oData._ReturnDistinctValues(cmbValue, oDSN, oUser, oPassword, cmbWhere.Text, cmbSelTable.Text)
    End Sub

    ''' <summary>
    ''' Validates the column and operator, builds one clause text, prefixes the joiner for clauses
    ''' after the first, then normalises the first item.
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Dim sOp As String = ""

        If cmbWhere.Text = "" Then
            ep.SetError(cmbWhere, "Please select the column name")
            Exit Sub
        ElseIf cmbOperator.Text = "" Then
            ep.SetError(cmbOperator, "Please select the operator")
            Exit Sub
        End If

        ' This local sOp shadows the field: it stays empty for the first clause and takes the
        ' field's joiner for the rest.
        If lsvWhere.Items.Count > 0 Then sOp = Me.sOp

        ' Example: table Customers, column Name, "begins with", value "Sm" gives "Customers.Name
        ' LIKE 'Sm%'", preceded by the joiner when it is not the first clause.
        Select Case cmbOperator.Text.ToLower
            Case "begins with"
                lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & " LIKE '" & SQLPrepare(cmbValue.Text) & "%'")
            Case "ends with"
                lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & " LIKE '%" & SQLPrepare(cmbValue.Text) & "'")
            Case "contains"
                lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & " LIKE '%" & SQLPrepare(cmbValue.Text) & "%'")
            Case "does not contain"
                lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(cmbValue.Text) & "%'")
            Case "does not begin with"
                lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & " NOT LIKE '" & SQLPrepare(cmbValue.Text) & "%'")
            Case "does not end with"
                lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(cmbValue.Text) & "'")
            Case "is empty"
                ' Ignores cmbValue and matches either NULL or an empty string.
                lsvWhere.Items.Add(sOp & "(" & cmbSelTable.Text & "." & cmbWhere.Text & " IS NULL OR " & cmbSelTable.Text & "." & cmbWhere.Text & " ='')")
            Case "is not empty"
                ' Disables the value box; choosing any operator again re-enables it through
                ' cmbOperator_SelectedIndexChanged.
                cmbValue.Enabled = False
                lsvWhere.Items.Add(sOp & "(" & cmbSelTable.Text & "." & cmbWhere.Text & " IS NOT NULL AND " & cmbSelTable.Text & "." & cmbWhere.Text & " <> '')")
            Case Else
                ' Any other operator text is placed literally between column and value; quoting is
                ' chosen by the ADO type stored in the selected clsMyList item's ItemData.
                Dim ocmbitem As clsMyList = cmbWhere.Items(cmbWhere.SelectedIndex)
                Dim nType As Integer = ocmbitem.ItemData

                If nType = ADODB.DataTypeEnum.adBSTR Or nType = ADODB.DataTypeEnum.adChar Or nType = ADODB.DataTypeEnum.adLongVarChar Or nType = ADODB.DataTypeEnum.adLongVarWChar Or _
                nType = ADODB.DataTypeEnum.adVarChar Or nType = ADODB.DataTypeEnum.adVarWChar Or nType = ADODB.DataTypeEnum.adWChar Then
                    ' Text types get quoted values, e.g. "Orders.Status='Open'"; all other types
                    ' take the value unquoted, e.g. "Orders.Qty>5".
                    lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & cmbOperator.Text & "'" & SQLPrepare(cmbValue.Text) & "'")
                Else
                    lsvWhere.Items.Add(sOp & cmbSelTable.Text & "." & cmbWhere.Text & cmbOperator.Text & cmbValue.Text)
                End If
        End Select

        ep.SetError(lsvWhere, "")

        Dim lsvItem As ListViewItem

        ' The first clause must not start with a joiner; the lowercase check removes 5 characters
        ' for " and " or 4 for " or ".
        lsvItem = lsvWhere.Items(0)

        If lsvItem.Text.ToLower.StartsWith(" and ") Then
            lsvItem.Text = lsvItem.Text.Substring(5, lsvItem.Text.Length - 5)
        ElseIf lsvItem.Text.ToLower.StartsWith(" or ") Then
            lsvItem.Text = lsvItem.Text.Substring(4, lsvItem.Text.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' Removing the first clause promotes the second, whose leading joiner is then cut so the WHERE
    ''' part does not open with AND or OR.
    ''' </summary>
    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        If lsvWhere.SelectedItems.Count = 0 Then Exit Sub
        Dim lsvItem As ListViewItem

        lsvItem = lsvWhere.SelectedItems(0)

        lsvWhere.Items.Remove(lsvItem)

        If lsvWhere.Items.Count = 0 Then Exit Sub

        lsvItem = lsvWhere.Items(0)

        If lsvItem.Text.ToLower.StartsWith(" and ") Then
            lsvItem.Text = lsvItem.Text.Substring(5, lsvItem.Text.Length - 5)
        ElseIf lsvItem.Text.ToLower.StartsWith(" or ") Then
            lsvItem.Text = lsvItem.Text.Substring(4, lsvItem.Text.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' In simple mode, the generated query is "SELECT DISTINCT t2.col FROM t2 INNER JOIN t1 ON
    ''' t1.c1 = t2.c2" plus " WHERE " and the clause texts joined directly, since each clause after
    ''' the first already carries its joiner.
    ''' </summary>
    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        If sMode = "simple" Then
            txtQuery.Text = "SELECT DISTINCT " & cmbTable.Text & "." & cmbColumn.Text & " FROM " & _
                cmbTable.Text & " INNER JOIN " & lblTable1.Text & " ON " & lblTable1.Text & "." & _
                cmbColumn1.Text & " = " & lblTable2.Text & "." & cmbColumn2.Text

            If lsvWhere.Items.Count > 0 Then
                txtQuery.Text &= " WHERE "

                For Each item As ListViewItem In lsvWhere.Items
                    txtQuery.Text &= item.Text
                Next
            End If
        End If

        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection

        Try
            ' Opens a separate connection with the stored credentials; -1 is adOptionUnspecified
            ' for both calls.
            oCon.Open(oDSN, oUser, oPassword, -1)
            oRs.Open(txtQuery.Text, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            Dim oResponse As DialogResult

            oResponse = MessageBox.Show("SQL parsed successfully! View Results?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If oResponse = Windows.Forms.DialogResult.Yes Then
                Dim oResults As New frmDBResults

                ' The recordset is still open during this call; the Finally block closes it after
                ' the call returns.
                oResults._ShowResults(oRs)
            End If

            ' Success enables OK and failure disables it, so the dialog can be confirmed only
            ' after the current query has run.
            cmdOK.Enabled = True

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "frmDynamicParameter.cmdParse_Click", 0, "")

            cmdOK.Enabled = False
        Finally
            ' Closes only what actually opened, so a failure while opening the connection does not
            ' raise a second error here.
            If oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
            If oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Switching to advanced asks for confirmation, regenerates the query from the controls
    ''' (discarding manual edits) and shows the advanced group; switching back only changes the
    ''' mode, and the next Parse regenerates the text.
    ''' </summary>
    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        If cmdAdvanced.Text.ToLower = "advanced" Then
            If MessageBox.Show("Contiuning will lose any customization you might have made to the SQL Query. Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Return

            grpAdvanced.BringToFront()
            cmdAdvanced.Text = "Simple"

            txtQuery.Text = "SELECT DISTINCT " & cmbTable.Text & "." & cmbColumn.Text & " FROM " & _
       cmbTable.Text & " INNER JOIN " & lblTable1.Text & " ON " & lblTable1.Text & "." & _
       cmbColumn1.Text & " = " & lblTable2.Text & "." & cmbColumn2.Text

            If lsvWhere.Items.Count > 0 Then
                txtQuery.Text &= " WHERE "

                For Each item As ListViewItem In lsvWhere.Items
                    txtQuery.Text &= item.Text
                Next
            End If

            sMode = "advanced"
        Else
            grpSimple.BringToFront()
            cmdAdvanced.Text = "Advanced"
            sMode = "simple"
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Only this handler clears UserCancel, so only OK lets the calling method save.
        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the column unchanged when the table is empty or the prefix is absent, e.g.
    ''' ("Orders.ID", "Orders") gives "ID" and ("ID", "Orders") gives "ID".
    ''' </summary>
    Private Function StripTablePrefix(ByVal sColumn As String, ByVal sTable As String) As String
        If sTable.Length > 0 AndAlso sColumn.StartsWith(sTable & ".") Then Return sColumn.Substring(sTable.Length + 1)
        Return sColumn
    End Function

    Private Sub cmbColumn1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn1.SelectedIndexChanged

    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ' Undoes the disable applied by the "is not empty" case in cmdAddWhere_Click.
        cmbValue.Enabled = True
    End Sub
End Class
