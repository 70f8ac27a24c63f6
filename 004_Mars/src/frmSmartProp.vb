Public Class frmSmartProp

    ''' <summary>
    ''' Key of the folder being edited. It is set only by EditSmartFolder, and cmdApply_Click uses
    ''' it as the WHERE key for every write, so EditSmartFolder must run before any save.
    ''' </summary>
    Dim SmartFolderID As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub NavBarControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' grpGeneral and grpDef share one location and size, so bringing one to the front is what
    ''' chooses the visible page; the General page shows first.
    ''' </summary>
    Private Sub frmSmartProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        grpGeneral.BringToFront()
    End Sub

    ''' <summary>
    ''' Rebuilds both the operator list and the value suggestions each time the column changes, so a
    ''' column never keeps choices left over from the previous one. The Any/All items placed in
    ''' cmbValue by the designer are cleared here too.
    ''' </summary>
    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged
        Dim oData As New clsMarsData
        Dim SQL(3) As String
        Dim ch As String
        Dim oRs As ADODB.Recordset
        Dim sPrinter As String

        cmbValue.Items.Clear()
        cmbOperator.Items.Clear()

        ' Column names here are matched case-sensitively, so a name must match a branch exactly or
        ' it falls to the Else branch, which offers every operator.
        If cmbColumn.Text = "Status" Then
            cmbOperator.Items.Add("=")
        ElseIf cmbColumn.Text = "Message" Or cmbColumn.Text = "description" Then

            cmbOperator.Items.Add("STARTS WITH")
            cmbOperator.Items.Add("ENDS WITH")
            cmbOperator.Items.Add("CONTAINS")
            cmbOperator.Items.Add("DOES NOT CONTAIN")

        ElseIf cmbColumn.Text = "ScheduleType" Or cmbColumn.Text = "Frequency" Or _
        cmbColumn.Text = "DestinationType" Or cmbColumn.Text = "PrinterName" Or _
        cmbColumn.Text = "OutputFormat" Or cmbColumn.Text = "sendto" Or cmbColumn.Text = "Cc" Or _
        cmbColumn.Text = "Bcc" Or cmbColumn.Text = "Subject" Or cmbColumn.Text = "FTPServer" Or _
        cmbColumn.Text = "FTPUserName" Or cmbColumn.Text = "ReportTitle" Or cmbColumn.Text = "ScheduleName" Then 'can hold equality

            cmbOperator.Items.Add("=")
            cmbOperator.Items.Add("<>")
            cmbOperator.Items.Add("STARTS WITH")
            cmbOperator.Items.Add("ENDS WITH")
            cmbOperator.Items.Add("CONTAINS")
            cmbOperator.Items.Add("DOES NOT CONTAIN")

        ElseIf cmbColumn.Text = "StartDate" Or cmbColumn.Text = "EndDate" Or cmbColumn.Text = "NextRun" Then

            cmbOperator.Items.Add("=")
            cmbOperator.Items.Add("<>")
            cmbOperator.Items.Add(">=")
            cmbOperator.Items.Add("<=")
            cmbOperator.Items.Add(">")
            cmbOperator.Items.Add("<")

        Else
            cmbOperator.Items.Add("=")
            cmbOperator.Items.Add("<>")
            cmbOperator.Items.Add(">=")
            cmbOperator.Items.Add("<=")
            cmbOperator.Items.Add(">")
            cmbOperator.Items.Add("<")

            cmbOperator.Items.Add("STARTS WITH")
            cmbOperator.Items.Add("ENDS WITH")
            cmbOperator.Items.Add("CONTAINS")
            cmbOperator.Items.Add("DOES NOT CONTAIN")

        End If

        ' Value suggestions are matched on the lower-cased column name, unlike the operator
        ' branches above.
        ch = cmbColumn.Text.ToLower

        If ch = "frequency" Then
            cmbValue.Items.Add("Daily")
            cmbValue.Items.Add("Weekly")
            cmbValue.Items.Add("Monthly")
            cmbValue.Items.Add("Yearly")
            cmbValue.Items.Add("Custom")
            cmbValue.Items.Add("None")
        ElseIf ch = "status" Then
            ' Status offers only 0 and 1, paired with the single "=" operator added above.
            cmbValue.Items.Add("0")
            cmbValue.Items.Add("1")
        ElseIf ch = "destinationtype" Then
            cmbValue.Items.Add("Email")
            cmbValue.Items.Add("Disk")
            cmbValue.Items.Add("Printer")
            cmbValue.Items.Add("FTP")
        ElseIf ch = "printername" Then
            Dim PS As Printing.PrinterSettings = New Printing.PrinterSettings

            'get availble printers
            For Each sPrinter In Printing.PrinterSettings.InstalledPrinters
                cmbValue.Items.Add(sPrinter)
            Next

        ElseIf ch = "outputformat" Then
            cmbValue.Items.Add("Acrobat Format (*.pdf)")
            cmbValue.Items.Add("HTML (*.htm)")
            cmbValue.Items.Add("Microsoft Access Data Access Page (*.htm)")
            cmbValue.Items.Add("Microsoft Active Server Pages (*.asp)")
            cmbValue.Items.Add("Microsoft Excel (*.xls)")
            cmbValue.Items.Add("Microsoft IIS (*.hdx)")
            cmbValue.Items.Add("Microsoft Word (*.doc)")
            cmbValue.Items.Add("MS-DOS Text (*.txt)")
            cmbValue.Items.Add("Rich Text Format (*.rtf)")
            cmbValue.Items.Add("Snapshot Format (*.snp)")
            cmbValue.Items.Add("TIFF (*.tif)")
        ElseIf ch = "schedulename" Then
            ' Schedule names come from four tables, and each query returns its name in column 0.
            ' DISTINCT removes duplicates only within one table, so a name used in two tables
            ' appears twice.
            SQL(0) = "SELECT DISTINCT ReportTitle FROM ReportAttr"
            SQL(1) = "SELECT DISTINCT PackageName FROM PackageAttr"
            SQL(2) = "SELECT DISTINCT AutoName FROM AutomationAttr"
            SQL(3) = "SELECT DISTINCT EventName FROM EventAttr"

            For Each sx As String In SQL
                oRs = oData._GetData(sx, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' A query that returns Nothing is skipped, and the remaining tables are still
                ' read.
                If oRs IsNot Nothing Then
                    Do While oRs.EOF = False
                        cmbValue.Items.Add(oRs(0).Value)
                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                End If
            Next

        End If

    End Sub

    Private Sub NavBarItem1_LinkClicked(ByVal sender As Object, _
    ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        grpGeneral.BringToFront()
        Label1.Text = "General"
    End Sub

    Private Sub NavBarItem2_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        grpDef.BringToFront()
        Label1.Text = "Definition"
    End Sub

    ''' <summary>
    ''' Loads the folder header and its stored criteria into the form, then shows the form modally.
    ''' The call does not return until the dialog closes.
    ''' </summary>
    Public Sub EditSmartFolder(ByVal nID As Integer)
        SmartFolderID = nID
        Dim oData As New clsMarsData
        Dim SQL As String = "SELECT * FROM SmartFolders WHERE SmartID =" & nID
        Dim oRs As ADODB.Recordset = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' When no header row is found, name, description and match type stay empty.
        If oRs IsNot Nothing = True AndAlso oRs.EOF = False Then
            txtName.Text = oRs("smartname").Value
            txtDesc.Text = oRs("smartdesc").Value
            cmbAnyAll.Text = oRs("smarttype").Value
        End If

        If oRs IsNot Nothing Then oRs.Close()

        SQL = "SELECT * FROM SmartFolderAttr WHERE SmartID =" & nID
        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                Dim LItem As New ListViewItem

                ' The first column holds the column name, and the sub-item holds the stored SQL
                ' fragment in the same form cmdAddWhere_Click builds.
                LItem.Text = oRs("smartcolumn").Value
                LItem.SubItems.Add(oRs("smartcriteria").Value)

                lsvCriteria.Items.Add(LItem)

                oRs.MoveNext()
            Loop

            oRs.Close()

        End If

        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves the form by updating the header row, deleting every stored criterion for the folder
    ''' and inserting each list row again. The list view is therefore the only record of criteria at
    ''' save time.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim oData As New clsMarsData
        Dim ID As Integer
        Dim SQL As String
        Dim Values As String

        ID = 1

        Values = "SmartName = '" & SQLPrepare(txtName.Text) & "'," & _
        "SmartDesc = '" & SQLPrepare(txtDesc.Text) & _
        "',SmartType = '" & cmbAnyAll.Text & "'"

        SQL = "UPDATE SmartFolders SET " & Values & _
        " WHERE SmartID = " & SmartFolderID

        oData._WriteData(SQL)

        ' Deleting before inserting makes the save a full replacement. Without it, every save
        ' would add duplicate criteria rows.
        oData._WriteData("DELETE FROM SmartFolderAttr WHERE SmartID = " & SmartFolderID)

        Values = "SmartDefID,SmartID,SmartColumn,SmartCriteria"

        Dim sData As String

        For Each Litem As ListViewItem In lsvCriteria.Items
            ' Because + binds tighter than &, the running ID (1, 2, 3…) is added to the
            ' _CreateDataID result before the text is joined. For example, the third row gets that
            ' result plus 3.
            sData = oData._CreateDataID() + ID & "," & SmartFolderID & ",'" & SQLPrepare(Litem.Text) & "','" & SQLPrepare(Litem.SubItems(1).Text) & "'"

            SQL = "INSERT INTO SmartFolderAttr (" & Values & ") VALUES (" & sData & ")"

            oData._WriteData(SQL)
            ID = ID + 1
        Next

        _Delay(2)
        ' Apply stays disabled until a later edit re-enables it.
        cmdApply.Enabled = False
    End Sub

    ''' <summary>
    ''' Name and at least one criterion are required; the criteria check also switches to the
    ''' Definition page. OK always saves through cmdApply_Click, even when Apply is disabled, then
    ''' closes the form and refreshes the current window's view.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter a name for this smart folder")
            txtName.Focus()
            Exit Sub
        ElseIf lsvCriteria.Items.Count = 0 Then
            grpDef.BringToFront()
            ep.SetError(lsvCriteria, "Please build the selection criteria")
            Exit Sub
        End If

        cmdApply_Click(sender, e)

        Me.Close()

        Dim oUI As New clsMarsUI

        oUI._RefreshView(oWindow(nWindowCurrent))

    End Sub

    ''' <summary>
    ''' Builds one criterion from the column, operator and value, and stores it as column text plus
    ''' a ready SQL fragment. The value may be empty, since only the column and operator are
    ''' checked.
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        If cmbColumn.Text.Length = 0 Then
            ep.SetError(cmbColumn, "Please select the column for the criteria")
            cmbColumn.Focus()
            Exit Sub
        ElseIf cmbOperator.Text.Length = 0 Then
            ep.SetError(cmbOperator, "Please select the operator the criteria")
            cmbOperator.Focus()
            Exit Sub
        End If

        Dim LItem As New ListViewItem
        Dim sValue As String

        LItem.Text = cmbColumn.Text

        ' The operators are added upper-case, so they are lower-cased here to match these cases.
        Select Case cmbOperator.Text.ToLower()
            Case "starts with"
                ' For example, "STARTS WITH" and Sales give LIKE 'Sales%', and "CONTAINS" gives
                ' LIKE '%Sales%'.
                sValue = "LIKE '" & SQLPrepare(cmbValue.Text) & "%'"
            Case "ends with"
                sValue = "LIKE '%" & SQLPrepare(cmbValue.Text) & "'"
            Case "contains"
                sValue = "LIKE '%" & SQLPrepare(cmbValue.Text) & "%'"
            Case "does not contain"
                sValue = " NOT LIKE '%" & SQLPrepare(cmbValue.Text) & "%'"
            Case Else
                ' Comparison operators are joined directly to the quoted value, so "=" with Daily
                ' gives ='Daily' with no space between them.
                sValue = cmbOperator.Text & "'" & SQLPrepare(cmbValue.Text) & "'"
        End Select

        LItem.SubItems.Add(sValue)

        lsvCriteria.Items.Add(LItem)

        cmdApply.Enabled = True

        ' Clears the error that cmdOK_Click sets when the list is empty.
        ep.SetError(lsvCriteria, String.Empty)

    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        ' Only the first selected row is removed, and nothing happens when no row is selected.
        If lsvCriteria.SelectedItems.Count = 0 Then Exit Sub

        lsvCriteria.SelectedItems(0).Remove()

        cmdApply.Enabled = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without saving, though changes already written by Apply remain in the database.
        Me.Close()
    End Sub

    Private Sub cmbAnyAll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnyAll.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the missing-name error once the user types.
        ep.SetError(sender, String.Empty)
        cmdApply.Enabled = True
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        cmdApply.Enabled = True
    End Sub
End Class
