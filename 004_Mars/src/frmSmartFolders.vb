Imports ADODB

''' <summary>
''' Runs a two-step wizard that saves a smart folder. Step 1 takes a name and description; Next
''' accepts them only if the name is non-empty and not already in SmartFolders. Step 2 collects
''' criteria as list rows, each holding a column name and a ready-made SQL condition fragment. Next
''' and Back share nStep to know which panel is showing, and Finish only becomes visible on step 2.
''' Finish inserts the SmartFolders row, then one SmartFolderAttr row per criterion, assigns the
''' folder to gUser's view, closes the dialog and refreshes the current window.
''' </summary>
Public Class frmSmartFolders

    ''' <summary>
    ''' Holds 0 while step 1 is showing and 1 while step 2 is showing; cmdNext_Click and
    ''' cmdBack_Click keep it in step with the visible panel.
    ''' </summary>
    Dim nStep As Int32 = 0
    Const S1 As String = "Step 1: Smart Folder Name"
    Const S2 As String = "Step 2: Smart Folder Definition"

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub frmSmartFolders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        ' Step1 and Step2 share the same location and size, so bringing one to the front is what
        ' switches the page.
        Me.Step1.BringToFront()
        lblMain.Text = S1
        ' Defaults the match mode to All; this text is later saved as SmartType.
        Me.cmbAnyAll.Text = "All"
    End Sub

    ''' <summary>
    ''' Rebuilds the operator and suggested-value lists for the chosen column. For example, choosing
    ''' Frequency gives six text operators and the values Daily through None, while StartTime falls
    ''' to the last branch and gets all ten operators with no suggested values.
    ''' </summary>
    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged
        Dim oData As New clsMarsData
        Dim sCol(3) As String

        ' Both lists are cleared first so choices left over from the previous column never remain.
        Me.cmbValue.Items.Clear()
        Me.cmbOperator.Items.Clear()

        Me.ep.SetError(sender, String.Empty)

        ' Status allows only equality, and its suggested values are 0 and 1.
        If cmbColumn.Text = "Status" Then
            Me.cmbOperator.Items.Add("=")
        ElseIf cmbColumn.Text = "Message" Or cmbColumn.Text = "Description" Or cmbColumn.Text = "Keyword" Then
            With Me.cmbOperator.Items
                .Add("STARTS WITH")
                .Add("ENDS WITH")
                .Add("CONTAINS")
                .Add("DOES NOT CONTAIN")
            End With
        ElseIf cmbColumn.Text = "ScheduleType" Or cmbColumn.Text = "Frequency" Or _
        cmbColumn.Text = "DestinationType" Or cmbColumn.Text = "PrinterName" Or _
        cmbColumn.Text = "OutputFormat" Or cmbColumn.Text = "sendto" Or _
        cmbColumn.Text = "Cc" Or cmbColumn.Text = "Bcc" Or cmbColumn.Text = "Subject" Or _
        cmbColumn.Text = "FTPServer" Or cmbColumn.Text = "FTPUserName" Or _
        cmbColumn.Text = "ReportTitle" Or cmbColumn.Text = "ScheduleName" Then
            With Me.cmbOperator.Items
                .Add("=")
                .Add("<>")
                .Add("STARTS WITH")
                .Add("ENDS WITH")
                .Add("CONTAINS")
                .Add("DOES NOT CONTAIN")
            End With
        ElseIf cmbColumn.Text = "StartDate" Or cmbColumn.Text = "EndDate" Or _
        cmbColumn.Text = "NextRun" Then
            With Me.cmbOperator.Items
                .Add("=")
                .Add("<>")
                .Add(">=")
                .Add("<=")
                .Add(">")
                .Add("<")
            End With
        Else
            With Me.cmbOperator.Items
                .Add("=")
                .Add("<>")
                .Add(">=")
                .Add("<=")
                .Add(">")
                .Add("<")
                .Add("STARTS WITH")
                .Add("ENDS WITH")
                .Add("CONTAINS")
                .Add("DOES NOT CONTAIN")
            End With
        End If

        ' These are only suggestions; cmbValue is not a drop-down list, so the user can still type
        ' any value.
        Select Case cmbColumn.Text.ToLower
            Case "frequency"
                With cmbValue.Items
                    .Add("Daily")
                    .Add("Weekly")
                    .Add("Monthly")
                    .Add("Yearly")
                    .Add("Custom")
                    .Add("None")
                End With
            Case "status"
                With cmbValue.Items
                    .Add("0")
                    .Add("1")
                End With
            Case "destinationtype"
                With cmbValue.Items
                    .Add("Email")
                    .Add("Disk")
                    .Add("Printer")
                    .Add("FTP")
                End With
            Case "printername"
                Dim strName As String
                Dim printer As New Printing.PrinterSettings

                For Each strName In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    cmbValue.Items.Add(strName)
                Next
            Case "outputformat"
                With cmbValue.Items
                    .Add("Acrobat Format (*.pdf)")
                    .Add("HTML (*.htm)")
                    .Add("Microsoft Access Data Access Page (*.htm)")
                    .Add("Microsoft Active Server Pages (*.asp)")
                    .Add("Microsoft Excel (*.xls)")
                    .Add("Microsoft IIS (*.hdx)")
                    .Add("Microsoft Word (*.doc)")
                    .Add("MS-DOS Text (*.txt)")
                    .Add("Rich Text Format (*.rtf)")
                    .Add("Snapshot Format (*.snp)")
                    .Add("TIFF (*.tif)")
                End With

            ' Suggests names from four tables. Each query is distinct on its own, so a name found
            ' in two tables is listed twice.
            Case "schedulename"
                Dim oTemp As ADODB.Recordset
                Dim SQL As String

                sCol(0) = "SELECT DISTINCT ReportTitle FROM ReportAttr"
                sCol(1) = "SELECT DISTINCT PackageName FROM PackageAttr"
                sCol(2) = "SELECT DISTINCT AutoName FROM AutomationAttr"
                sCol(3) = "SELECT DISTINCT EventName FROM EventAttr"

                For Each SQL In sCol
                    oTemp = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    ' A query that returns Nothing is skipped, and the remaining queries still
                    ' run.
                    If Not oTemp Is Nothing Then
                        Do While oTemp.EOF = False
                            Me.cmbValue.Items.Add(oTemp(0).Value)

                            oTemp.MoveNext()
                        Loop

                        oTemp.Close()
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Adds one criterion row: the column name as the item text, plus a SQL condition fragment as
    ''' the second column. The value may be empty; only the column and operator are checked.
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        If cmbColumn.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbColumn, "Please select the column for the criteria")
            Me.cmbColumn.Focus()
            Exit Sub
        ElseIf Me.cmbOperator.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbOperator, "Please select the operator the criteria")
            Me.cmbOperator.Focus()
            Exit Sub
        End If

        Dim oItem As New ListViewItem
        Dim sCriteria As String
        ' Doubles single quotes so the value stays inside one SQL string literal, e.g. O'Brien
        ' becomes O''Brien.
        Dim sValue As String = Replace(cmbValue.Text, "'", "''")

        oItem.Text = cmbColumn.Text

        ' Maps the wizard operators to SQL. For example, ReportTitle with CONTAINS and Sales gives
        ' "LIKE '%Sales%'", and Frequency with = and Daily gives "= 'Daily'".
        Select Case Me.cmbOperator.Text.ToLower
            Case "starts with"
                sCriteria = "LIKE '" & sValue & "%'"
            Case "ends with"
                sCriteria = "LIKE '%" & sValue & "'"
            Case "contains"
                sCriteria = "LIKE '%" & sValue & "%'"
            Case "does not contain"
                sCriteria = " NOT LIKE '%" & sValue & "%'"
            Case Else
                sCriteria = Me.cmbOperator.Text & " '" & sValue & "'"
        End Select

        oItem.SubItems.Add(sCriteria)

        lsvCriteria.Items.Add(oItem)
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        ' Only the first selected row is removed, even if several rows are selected.
        If lsvCriteria.SelectedItems.Count = 0 Then Exit Sub

        lsvCriteria.SelectedItems(0).Remove()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim oData As New clsMarsData


        Select Case nStep
            Case 0
                If txtName.Text.Length = 0 Then
                    Me.ep.SetError(txtName, "Please enter the name for the smart folder")
                    Me.txtName.Focus()
                    Exit Sub
                ElseIf oData._IsDuplicate("SmartFolders", "SmartName", txtName.Text, True) = True Then
                    Me.ep.SetError(Me.txtName, "A smart folder with this name already exists")
                    Me.txtName.Focus()
                    Exit Sub
                End If

                Me.Step2.BringToFront()
                Me.cmdBack.Enabled = True
                Me.cmdFinish.Visible = True
                Me.cmdNext.Visible = False
                Me.lblMain.Text = S2

        End Select

        ' Reached only when validation passed, because each failed check exits early and leaves
        ' nStep at 0.
        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            ' Back is only enabled on step 2, so this case covers every click that can happen.
            Case 1
                Me.Step1.BringToFront()
                Me.cmdBack.Enabled = False
                Me.cmdNext.Visible = True
                Me.cmdFinish.Visible = False
                Me.lblMain.Text = S1
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim nID As Integer
        Dim SQL As String

        ' At least one criterion is required; the folder row is not written without one.
        If lsvCriteria.Items.Count = 0 Then
            Me.ep.SetError(lsvCriteria, "Please create the selection criteria")
            Exit Sub
        End If

        Dim oData As New clsMarsData
        Dim nCount As Integer = 1
        Dim sCols As String

        ' nID becomes the SmartID and links every criterion row to this folder.
        nID = oData._CreateDataID

        sCols = "SmartID,SmartName,SmartDesc,SmartType,Owner"

        ' Name, description and user go through SQLPrepare. cmbAnyAll is not passed through it
        ' because it is a drop-down list limited to Any or All.
        SQL = nID & ",'" & SQLPrepare(txtName.Text) & "','" & _
        SQLPrepare(txtDesc.Text) & "','" & cmbAnyAll.Text & "','" & SQLPrepare(gUser) & "'"

        SQL = "INSERT INTO SmartFolders (" & sCols & ") VALUES (" & SQL & ")"

        ' If the folder insert fails, nothing else is written and the dialog stays open.
        If oData._WriteData(SQL) = False Then Exit Sub

        sCols = "SmartDefID,SmartID,SmartColumn, SmartCriteria"

        For Each oItem As ListViewItem In lsvCriteria.Items
            ' Each criterion ID is a fresh _CreateDataID plus a running offset, so the third row
            ' adds 3. The stored criteria text is the fragment built by cmdAddWhere_Click, passed
            ' through SQLPrepare again for this literal.
            SQL = oData._CreateDataID + nCount & "," & nID & ",'" & _
            SQLPrepare(oItem.Text) & "','" & SQLPrepare(oItem.SubItems(1).Text) & "'"

            SQL = "INSERT INTO SmartFolderAttr (" & sCols & ") VALUES (" & SQL & ")"

            ' When a criterion insert fails, the SmartFolderAttr and SmartFolders rows for nID are
            ' deleted so the folder does not appear, and the dialog stays open.
            If oData._WriteData(SQL) = False Then
                MarsCommon.Execute("DELETE FROM SmartFolderAttr WHERE SmartID = ?", nID)
                oData._WriteData("DELETE FROM SmartFolders WHERE SmartID = " & nID)
                Exit Sub
            End If

            nCount += 1
        Next

        Dim oUser As New clsMarsUsers

        ' Makes the new folder visible in gUser's view before the main window is refreshed.
        oUser._AssignView(nID, gUser, clsMarsUsers.enViewType.ViewSmartFolder)

        Me.Close()

        Dim oUI As New clsMarsUI

        ' Refreshes the window at nWindowCurrent so it shows the new folder.
        oUI._RefreshView(oWindow(nWindowCurrent))
    End Sub


    ''' <summary>
    ''' Clears any error shown on the name box as soon as the user edits it.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmbAnyAll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnyAll.SelectedIndexChanged
        Me.ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Clears the operator error once an operator is chosen, matching the check in
    ''' cmdAddWhere_Click.
    ''' </summary>
    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        Me.ep.SetError(sender, String.Empty)
    End Sub
    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        Me.ep.SetError(sender, String.Empty)
    End Sub
End Class
