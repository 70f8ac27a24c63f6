Public Class frmDataItems
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Starts True and is cleared only by a validated OK; _GetDataItem reads it after the modal
    ''' dialog returns to choose between an empty result and the text box contents.
    ''' </summary>
    Dim UserCancel As Boolean = True
    ''' <summary>
    ''' Shows the validation message next to txtValue when OK is pressed with no text.
    ''' </summary>
    Private ep As New ErrorProvider

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Resolves one placeholder to a value by stripping its markers, finding the item row by name,
    ''' opening that item's stored connection and running its stored query. If the query returns no
    ''' rows, the result is empty. If no item matches or any step throws, the Try swallows the error
    ''' and the function ends without a Return, giving Nothing.
    ''' </summary>
    Public Function _GetDataItemValue(ByVal sName As String) As String
        ' Lowercasing comes first so the "<[d]" marker is removed whatever its case. For example,
        ' "<[d]Total>" becomes "total". Every ">" is removed, not just the last one.
        sName = sName.ToLower.Replace("<[d]", String.Empty).Replace(">", String.Empty)

        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT * FROM DataItems WHERE ItemName ='" & SQLPrepare(sName) & "'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim sValue As String
        Dim oCon As ADODB.Connection = Nothing

        Try
            If oRs.EOF = False Then
                oCon = New ADODB.Connection
                Dim sCon As String
                Dim sSQL As String
                Dim sServer As String
                Dim sUser As String
                Dim sPassword As String


                sSQL = oRs("sqlquery").Value
                sCon = oRs("constring").Value

                ' ConString holds three pipe-separated fields: server, user and password. For
                ' example, "srv|sa|pw" gives server "srv". With fewer than three fields the index
                ' throws, and the Try catches it.
                sServer = sCon.Split("|")(0)
                sUser = sCon.Split("|")(1)
                sPassword = sCon.Split("|")(2)


                ' The lookup recordset is closed and then reopened on the item's own connection,
                ' so the same object carries the second query.
                oRs.Close()

                oCon.Open(sServer, sUser, sPassword)

                oRs.Open(sSQL, oCon)

                If oRs.EOF = False Then
                    ' Only the first column of the first row is kept; any other rows and columns
                    ' are ignored.
                    sValue = oRs(0).Value
                Else
                    sValue = String.Empty
                End If

                oRs.Close()

                Return sValue
            Else
                oRs.Close()
            End If
        Catch
        Finally
            If oCon IsNot Nothing AndAlso oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
        End Try
    End Function

    ''' <summary>
    ''' Asks for a name, then lets frmDynamicParameter collect the connection and query; if either
    ''' step is abandoned, nothing is written. sItem(0) is stored as ConString and sItem(1) as
    ''' SQLQuery.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim sName As String
        sName = InputBox("Please enter the name of the data item", Application.ProductName)

        ' InputBox returns an empty string on Cancel, so Cancel ends here just as a blank name
        ' does.
        If sName.Length = 0 Then
            Exit Sub
        End If

        Dim oWindow As New frmDynamicParameter

        Dim sItem As String()
        sItem = oWindow._ReturnSQLQuery("", "")

        If sItem Is Nothing Then Exit Sub

        Dim s As String

        s = sItem(0)

        Dim r As String = sItem(1)

        Dim sCols As String = "ItemID,ItemName,ConString,SQLQuery"
        Dim sVals As String

        ' The new row gets a fresh ID from _CreateDataID, and each text value is passed through
        ' SQLPrepare before it is quoted.
        sVals = oData._CreateDataID & ",'" & SQLPrepare(sName) & "'," & _
        "'" & SQLPrepare(s) & "','" & SQLPrepare(r) & "'"

        Dim SQL As String

        SQL = "INSERT INTO DataItems(" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        LoadAll()
    End Sub

    'Load the data item list
    Private Sub LoadAll()
        Dim sSQL As String = "SELECT * FROM DataItems ORDER BY ItemName"
        Dim oRs As ADODB.Recordset
        Dim lsvItem As ListViewItem

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The list is cleared before reading, so a reload never duplicates entries.
        lsvItems.Items.Clear()

        Try

            Do While oRs.EOF = False
                lsvItem = New ListViewItem

                lsvItem.Text = oRs("itemname").Value
                ' The Tag holds ItemID, which the edit and delete handlers read back to address
                ' the row.
                lsvItem.Tag = oRs("itemid").Value
                lsvItem.ImageIndex = 0
                lsvItems.Items.Add(lsvItem)


                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch ex As Exception

        End Try

    End Sub

    'Edit an existing item
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            Dim ItemID As Integer
            Dim sSql As String
            Dim oRs As ADODB.Recordset
            Dim sItemValue As String() = Nothing

            ' With nothing selected, SelectedItems(0) throws and the outer Try ends the handler
            ' without any change.
            ItemID = lsvItems.SelectedItems(0).Tag

            sSql = "SELECT * FROM DataItems WHERE ItemID =" & ItemID
            oRs = oData._GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then

                Dim oSQL As New frmDynamicParameter

                ' The editor opens prefilled with the stored connection string and query. If no
                ' row matched, sItemValue stays Nothing and the handler exits.
                sItemValue = oSQL._ReturnSQLQuery(oRs("constring").Value, oRs("sqlquery").Value)

            End If

            oRs.Close()

            If sItemValue Is Nothing Then Exit Sub


            Dim sNewName As String

            sNewName = InputBox("Please enter the name of the item", _
            Application.ProductName, lsvItems.SelectedItems(0).Text)

            If sNewName.Length = 0 Then Exit Sub

            Dim sServer As String = sItemValue(0)
            Dim SQL As String = sItemValue(1)

            Dim sCols As String = "ItemID,ItemName,ConString,SQLQuery"
            Dim sVals As String

            ' An edit does not update the row in place: the old row is deleted and a new row with
            ' a new ID is inserted. The list is then reloaded so each Tag holds the current ID.
            sVals = oData._CreateDataID & ",'" & SQLPrepare(sNewName) & "'," & _
            "'" & SQLPrepare(sServer) & "','" & SQLPrepare(SQL) & "'"

            sSql = "DELETE FROM DataItems WHERE ItemID =" & ItemID

            oData._WriteData(sSql)

            sSql = "INSERT INTO DataItems(" & sCols & ") VALUES (" & sVals & ")"

            oData._WriteData(sSql)

            LoadAll()

        Catch : End Try
    End Sub

    'Delete an item
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim ItemID As Integer
            Dim sSql As String

            ItemID = lsvItems.SelectedItems(0).Tag

            sSql = "DELETE FROM DataItems WHERE ItemID =" & ItemID

            oData._WriteData(sSql)

            ' Only the selected entry is removed from the list; the list is not reloaded.
            lsvItems.SelectedItems(0).Remove()
        Catch : End Try
    End Sub

    'Add the select item name to the text editor
    Private Sub cmdAddWhere_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Try
            ' Appends a placeholder such as "<[d]Total>", the form that _GetDataItemValue strips.
            ' Repeated clicks concatenate several placeholders.
            txtValue.Text &= "<[d]" & lsvItems.SelectedItems(0).Text & ">"
        Catch : End Try
    End Sub

    'Display a dialog and return the selected item
    Public Function _GetDataItem() As String
        ' Fills the list and blocks in ShowDialog until OK or Cancel closes the form.
        LoadAll()

        Me.ShowDialog()

        If UserCancel = True Then
            Return String.Empty
        Else
            Return txtValue.Text
        End If
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK refuses an empty value, so a successful OK always returns non-empty text.
        If txtValue.Text.Length = 0 Then
            ep.SetError(txtValue, "Please select at least one data item")
            txtValue.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub frmDataItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Editions below 5 get the upgrade prompt, and the form closes before it is formatted.
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Me.Close()
            Exit Sub
        End If

        FormatForWinXP(Me)
    End Sub
End Class
