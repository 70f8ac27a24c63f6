Option Strict Off
Option Explicit On

Imports ADODB

Public Class frmDynamicParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every database call on the form: listing tables and columns, filling distinct
    ''' values, and reading and writing DynamicAttr rows.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' The joiner put in front of each new condition after the first. It is set only by the And/Or
    ''' option buttons' CheckedChanged handlers.
    ''' </summary>
    Dim sOp As String
    ''' <summary>
    ''' Starts True and is cleared only by OK. Both public functions read it after ShowDialog
    ''' returns to decide whether to return a result.
    ''' </summary>
    Dim UserCancel As Boolean = True
    ''' <summary>
    ''' Tracks which panel is on top, "simple" or "advanced". Only in "simple" does cmdParse rebuild
    ''' txtQuery from the table, column and condition list before running it.
    ''' </summary>
    Dim sMode As String = "simple"

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        If Me.UcDSN.Validate = True Then
            ' The data source, user ID and password are read again from UcDSN by every later call,
            ' so edits made after connecting change what later queries use.
            oData._GetTables(cmbTable, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
            cmdParse.Enabled = True
            cmbTable.Enabled = True
            cmbColumn.Enabled = True
        Else
            cmdParse.Enabled = False
            cmbTable.Enabled = False
            cmbColumn.Enabled = False
            _ErrorHandle("Failed to connect to selected datasource", -2147636225, "ucDSN.Validate(frmDynamicParameter.cmdConnect_Click)", 0, "")
        End If
    End Sub

    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        cmbColumn.Items.Clear()
        cmbWhere.Items.Clear()

        ' Both combos get the same column list. cmbWhere's items are later cast to clsMyList so
        ' that cmdAddWhere can read each column's ADO data type from ItemData.
        Call oData._GetColumns(cmbColumn, UcDSN.cmbDSN.Text, cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Call oData._GetColumns(cmbWhere, UcDSN.cmbDSN.Text, cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ep.SetError(cmbOperator, "")

        ' The two emptiness operators compare against NULL and '' rather than a typed value, so
        ' the value box is disabled for them.
        If cmbOperator.Text.ToLower = "is empty" Or cmbOperator.Text.ToLower = "is not empty" Then
            cmbValue.Enabled = False
        Else
            cmbValue.Enabled = True
        End If
    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        If cmbWhere.Text = "" Then
            ep.SetError(cmbWhere, "Please select the column name")
            Exit Sub
        ElseIf cmbOperator.Text = "" Then
            ep.SetError(cmbOperator, "Please select the operator")
            Exit Sub
        End If

        Dim sBefore As String = ""

        ' Only conditions after the first get a joiner, so the list reads as one WHERE expression
        ' when its rows are concatenated in order.
        If lsvWhere.Items.Count > 0 Then
            sBefore = sOp
        End If


        ' The pattern operators build LIKE clauses qualified by the table. For example, table
        ' Cust, column Name, "begins with" and value Sm give "Cust.Name LIKE 'Sm%'", or " AND
        ' Cust.Name LIKE 'Sm%'" when rows already exist.
        Select Case cmbOperator.Text.ToLower
            Case "begins with"
                lsvWhere.Items.Add(sBefore & cmbTable.Text & "." & cmbWhere.Text & " LIKE '" & SQLPrepare(cmbValue.Text) & "%'")
            Case "ends with"
                lsvWhere.Items.Add(sBefore & cmbTable.Text & "." & cmbWhere.Text & " LIKE '%" & SQLPrepare(cmbValue.Text) & "'")
            Case "contains"
                lsvWhere.Items.Add(sBefore & cmbTable.Text & "." & cmbWhere.Text & " LIKE '%" & SQLPrepare(cmbValue.Text) & "%'")
            Case "does not contain"
                lsvWhere.Items.Add(sBefore & cmbTable.Text & "." & cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(cmbValue.Text) & "%'")
            Case "does not begin with"
                lsvWhere.Items.Add(sBefore & cmbTable.Text & "." & cmbWhere.Text & " NOT LIKE '" & SQLPrepare(cmbValue.Text) & "%'")
            Case "does not end with"
                lsvWhere.Items.Add(sBefore & cmbTable.Text & "." & cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(cmbValue.Text) & "'")
            Case "is empty"
                lsvWhere.Items.Add(sBefore & "(" & cmbTable.Text & "." & cmbWhere.Text & " IS NULL OR " & cmbTable.Text & "." & cmbWhere.Text & " ='')")
            Case "is not empty"
                cmbValue.Enabled = False
                lsvWhere.Items.Add(sBefore & "(" & cmbTable.Text & "." & cmbWhere.Text & " IS NOT NULL AND " & cmbTable.Text & "." & cmbWhere.Text & " <> '')")
            ' The comparison operators build the condition from the bare column name with no table
            ' prefix. The column's ItemData holds an ADO DataTypeEnum value, and only the listed
            ' character types get their value quoted, with its apostrophes doubled. For example,
            ' Age, >= and 30 give "Age>=30", while City, = and Paris give "City='Paris'".
            Case Else
                Dim oType As clsMyList
                Dim oValue As Integer

                oType = Me.cmbWhere.Items(cmbWhere.SelectedIndex)

                oValue = oType.ItemData

                Select Case oValue
                    Case DataTypeEnum.adBSTR, DataTypeEnum.adChar, DataTypeEnum.adLongVarChar, DataTypeEnum.adLongVarWChar, _
                    DataTypeEnum.adVarChar, DataTypeEnum.adVarWChar, DataTypeEnum.adWChar 'For strings
                        lsvWhere.Items.Add(sBefore & cmbWhere.Text & cmbOperator.Text & "'" & SQLPrepare(cmbValue.Text) & "'")
                    Case Else
                        lsvWhere.Items.Add(sBefore & cmbWhere.Text & cmbOperator.Text & cmbValue.Text)
                End Select

        End Select

        ep.SetError(lsvWhere, "")

        ' Removes a leading joiner from the first row so the WHERE clause never starts with AND or
        ' OR. " AND " is 5 characters and " OR " is 4, which are the lengths cut off.
        Dim lsItem As ListViewItem = lsvWhere.Items(0)

        If lsItem.Text.ToLower.StartsWith(" and ") = True Then
            lsItem.Text = lsItem.Text.Substring(5, lsItem.Text.Length - 5)
        ElseIf lsItem.Text.ToLower.StartsWith(" or ") = True Then
            lsItem.Text = lsItem.Text.Substring(4, lsItem.Text.Length - 4)
        End If

    End Sub

    Private Sub optAnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAnd.CheckedChanged
        sOp = " AND "
    End Sub

    Private Sub optOr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOr.CheckedChanged
        sOp = " OR "
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        If lsvWhere.SelectedItems.Count = 0 Then Exit Sub

        Dim lstItem As ListViewItem = Me.lsvWhere.SelectedItems(0)

        ' Removing a row can leave a row that carries a joiner at the top, so the first row is
        ' stripped again below.
        lsvWhere.Items.Remove(lstItem)

        If lsvWhere.Items.Count = 0 Then Exit Sub

        Dim sItem As ListViewItem = lsvWhere.Items(0)

        If sItem.Text.ToLower.StartsWith(" and ") = True Then
            sItem.Text = sItem.Text.Substring(5, sItem.Text.Length - 5)
        ElseIf sItem.Text.ToLower.StartsWith(" or ") = True Then
            sItem.Text = sItem.Text.Substring(4, sItem.Text.Length - 4)
        End If

    End Sub

    Private Sub frmDynamicParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Returns a two-element array, or Nothing on cancel. Element 0 is "dsn|user|password|" and
    ''' element 1 is the query text. A non-empty sCon must have at least three pipe-separated parts,
    ''' or the Split indexing throws. For example, "Sales|sa|pw" fills the three fields and comes
    ''' back as "Sales|sa|pw|".
    ''' </summary>
    Public Function _ReturnSQLQuery(Optional ByVal sCon As String = "", Optional ByVal sQuery As String = "") As String()

        If sCon.Length > 0 Then
            UcDSN.cmbDSN.Text = sCon.Split("|")(0)
            UcDSN.txtUserID.Text = sCon.Split("|")(1)
            UcDSN.txtPassword.Text = sCon.Split("|")(2)
        End If

        If sQuery.Length > 0 Then
            ' A supplied query is shown in the hand-written SQL panel, with the toggle button
            ' relabelled and the mode set to match.
            Me.txtQuery.Text = sQuery
            Me.grpAdvanced.BringToFront()
            cmdAdvanced.Text = "Simple"
            sMode = "advanced"
        End If

        ' Blocks until the form is closed by OK or Cancel. The fields below are read afterwards
        ' from the still-live controls.
        Me.ShowDialog()

        If Me.UserCancel = True Then Return Nothing

        sCon = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        Dim s(1) As String
        s(0) = sCon
        s(1) = txtQuery.Text

        Return s

    End Function

    ''' <summary>
    ''' Loads any saved row for this report and key, shows the dialog, then replaces the report's
    ''' saved rows with the new connection and query. It returns "[table.column]", for example
    ''' "[Cust.Name]", or an empty string on cancel.
    ''' </summary>
    Public Function _AddParameterDynamicQuery(ByVal sKey As String, Optional ByVal nReportID As Integer = 99999) As String
        Dim sCon As String
        Dim oRs As Recordset
        Dim sSQL As String

        oRs = oData._GetData("SELECT * FROM DynamicAttr WHERE ReportID =" & _
        nReportID & " AND KeyParameter ='" & SQLPrepare(sKey) & "'", CursorTypeEnum.adOpenForwardOnly)

        ' Any exception while loading the saved row is swallowed, and the dialog still opens with
        ' whatever fields were filled before the failure.
        Try


            If oRs.EOF = False Then
                sCon = oRs.Fields("constring").Value

                UcDSN.cmbDSN.Text = sCon.Split("|")(0)
                UcDSN.txtUserID.Text = sCon.Split("|")(1)
                UcDSN.txtPassword.Text = sCon.Split("|")(2)
                txtQuery.Text = oRs.Fields("query").Value

                grpAdvanced.BringToFront()
                cmdAdvanced.Text = "Simple"
                sMode = "advanced"

                ' The stored key column, "table.column", is shown again so it is kept on OK.
                Dim sKeyColumn As String = oRs.Fields("keycolumn").Value

                cmbTable.Text = sKeyColumn.Substring(0, sKeyColumn.LastIndexOf("."))
                cmbColumn.Text = sKeyColumn.Substring(sKeyColumn.LastIndexOf(".") + 1)
            End If
        Catch : End Try

        Me.ShowDialog()

        If UserCancel = True Then Return String.Empty

        sCon = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        ' Deletes every DynamicAttr row for the report, whatever its key, so only the row inserted
        ' below remains for that report.
        oData._WriteData("DELETE FROM DynamicAttr WHERE ReportID =" & nReportID)

        Dim sCols As String
        Dim sVals As String

        sCols = "DynamicID,KeyParameter,KeyColumn,ConString,Query,ReportID"

        ' String values go through SQLPrepare before quoting. The ID from _CreateDataID and the
        ' report number are inserted unquoted.
        sVals = oData._CreateDataID & ",'" & _
        SQLPrepare(sKey) & "','" & SQLPrepare(cmbTable.Text & "." & cmbColumn.Text) & "','" & _
        SQLPrepare(sCon) & "','" & SQLPrepare(txtQuery.Text) & "'," & nReportID

        sSQL = "INSERT INTO DynamicAttr(" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(sSQL)

        Return "[" & cmbTable.Text & "." & cmbColumn.Text & "]"
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the query to test it. In simple mode the query is rebuilt first, and the condition rows
    ''' are appended with no separator because each row after the first already carries its own
    ''' joiner. For example: SELECT DISTINCT Cust.Name FROM Cust WHERE Cust.Name LIKE 'Sm%' AND
    ''' Age&gt;=30.
    ''' </summary>
    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        If sMode = "simple" Then
            txtQuery.Text = "SELECT DISTINCT " & cmbTable.Text & "." & cmbColumn.Text & " FROM " & cmbTable.Text

            If lsvWhere.Items.Count > 0 Then
                Dim oItem As ListViewItem

                txtQuery.Text &= " WHERE "

                For Each oItem In lsvWhere.Items
                    txtQuery.Text &= oItem.Text
                Next
            End If

        End If

        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection

        Try
            oCon.Open(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, -1)

            oRs.Open(txtQuery.Text, oCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

            Dim answer As DialogResult = MessageBox.Show("SQL parsed successfully! View Results?", Application.ProductName, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Information)

            If answer = Windows.Forms.DialogResult.Yes Then
                Dim oResults As New frmDBResults

                oResults._ShowResults(oRs)
            End If

            ' OK is enabled only here and disabled on any failure, so the dialog can be accepted
            ' only after the most recent parse succeeded.
            cmdOK.Enabled = True

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "frmDynamicParameter.cmdParse_Click", 0, "")
            cmdOK.Enabled = False
        End Try
    End Sub

    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        ' Switching to advanced seeds txtQuery from the simple builder, which overwrites any
        ' earlier hand-written text. Switching back leaves txtQuery as it is.
        If cmdAdvanced.Text.ToLower.Replace("&", "") = "advanced" Then
            Me.grpAdvanced.BringToFront()
            cmdAdvanced.Text = "Simple"

            txtQuery.Text = "SELECT DISTINCT " & cmbTable.Text & "." & cmbColumn.Text & " FROM " & cmbTable.Text

            If lsvWhere.Items.Count > 0 Then
                Dim oItem As ListViewItem

                txtQuery.Text &= " WHERE "

                For Each oItem In lsvWhere.Items
                    txtQuery.Text &= oItem.Text
                Next
            End If

            sMode = "advanced"
        Else
            Me.grpSimple.BringToFront()
            cmdAdvanced.Text = "Advanced"
            sMode = "simple"
        End If
    End Sub

    Private Sub cmbWhere_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhere.SelectedIndexChanged
        ' Fills the value combo with the distinct values stored in the chosen column of the
        ' selected table.
        Me.oData._ReturnDistinctValues(Me.cmbValue, Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text, _
        Me.cmbWhere.Text, Me.cmbTable.Text)
    End Sub
End Class
