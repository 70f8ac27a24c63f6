Partial Public Class frmPackedReport
    ''' <summary>
    ''' The callers set this flag before ShowDialog and only cmdOK_Click clears it. Closing the
    ''' dialog any other way leaves it True, so only after OK does the caller go on to write the
    ''' settings to the database.
    ''' </summary>
    Dim UserCancel As Boolean
    Dim oErr As New clsMarsUI
    Dim oData As New clsMarsData
    Public sDestination As String 'EMAIL:<EMAIL>;HTML:file location
    ''' <summary>
    ''' The report id that the Parameters button passes to _SetParameters. _EditReport sets it to
    ''' the report being edited. _AddReport sets it to a fresh id from _CreateDataID before the
    ''' dialog opens, so parameters can be keyed to a report whose ReportAttr row is not written
    ''' until OK.
    ''' </summary>
    Dim ReportID As Integer = 99999
    ''' <summary>
    ''' Holds whichever of txtCustomName or txtCustomExt last got focus, since the context menu
    ''' handlers below act on it. It stays Nothing until one of them is focused, and in that case
    ''' the On Error Resume Next handlers do nothing.
    ''' </summary>
    Dim oField As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Reads ReportAttr, PackagedReportAttr and ReportParameter for nReportID into the controls,
    ''' then shows the dialog modally. On OK it issues one UPDATE per attribute table and returns
    ''' the title as "position:name". If the user cancels through the Cancel button, it returns
    ''' Nothing and writes nothing.
    ''' </summary>
    Public Function _EditReport(ByVal nReportID As Integer) As String
        Dim ReportTitle As String
        Dim nID As Integer
        Dim Opt As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' The same WHERE clause serves both SELECTs and both UPDATEs, so reads and writes always
        ' target the same ReportID.
        Opt = " WHERE ReportID = " & nReportID

        SQL = "SELECT * FROM ReportAttr" & Opt

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' This is assigned before ShowDialog so that cmdParameters_Click, which runs while the
        ' dialog is open, edits this report's parameters.
        ReportID = nReportID


        Try
            ' If no ReportAttr row exists, nID stays 0, and the UPDATE below writes a title such
            ' as "0:Sales".
            If oRs.EOF = False Then
                'insert the ReportAttr information
                nID = CInt(GetDelimitedWord(oRs("reporttitle").Value, 1, ":"))

                ' ReportTitle is stored as "position:name". For example, "3:Sales" gives nID = 3
                ' and shows only "Sales" in the name box.
                txtReportName.Text = GetDelimitedWord(oRs("reporttitle").Value, 2, ":")
                txtDBLocation.Text = oRs("databasepath").Value
                txtDBPassword.Text = RemoveNull(oRs("databasepassword").Value)
                cmbReport.Text = oRs("reportname").Value
                txtFormula.Text = RemoveNull(oRs("selectionformula").Value)
            End If


        Catch : End Try

        ' The recordset is closed outside the Try, so this runs even when reading a field failed.
        oRs.Close()

        SQL = "SELECT * FROM PackagedReportAttr " & Opt

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If oRs.EOF = False Then

                cmbFormat.Text = oRs("outputformat").Value

                ' An exception on any field, for example a null column, jumps to the empty Catch.
                ' The remaining controls in this block keep their designer defaults.
                If oRs("customext").Value.Length > 0 Then
                    txtCustomExt.Text = oRs("customext").Value
                    chkCustomExt.Checked = True
                End If

                ' AppendDateTime is written as 0 or 1 through Convert.ToInt32, and it is read back
                ' here as a Boolean. Setting Checked fires chkAppendDateTime_CheckedChanged, which
                ' enables cmbDateTime or clears it.
                chkAppendDateTime.Checked = Convert.ToBoolean(oRs("appenddatetime").Value)

                ' The stored format is restored only when the box is checked. When unchecked, the
                ' handler has already emptied cmbDateTime.
                If chkAppendDateTime.Checked = True Then
                    cmbDateTime.Text = oRs("datetimeformat").Value
                End If

                ' An empty CustomName means the default naming convention, which mirrors
                ' optCustomName_CheckedChanged clearing the name when that option is turned off.
                If oRs("customname").Value.Length > 0 Then
                    txtCustomName.Text = oRs("customname").Value
                    optCustomName.Checked = True
                Else
                    optNaming.Checked = True
                End If

            End If

            oRs.Close()
        Catch ex As Exception

        End Try


        ' Each row becomes a list item with the name as its text, the type in Tag and the value as
        ' sub-item 1. This is the same layout that cmdParameters_Click and cmdOK_Click read.
        SQL = "SELECT * FROM ReportParameter WHERE ReportID =" & ReportID
        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            Dim oItem As ListViewItem

            Do While oRs.EOF = False
                oItem = New ListViewItem

                With oItem
                    .Text = oRs("parname").Value
                    .Tag = oRs("partype").Value
                    .SubItems.Add(oRs("parvalue").Value)
                End With

                Me.lsvParameters.Items.Add(oItem)
                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch ex As Exception

        End Try

        ' cmdOK starts disabled in the designer and is otherwise enabled only after a report is
        ' picked. When editing, the report is already known, so OK is enabled at once.
        cmdOK.Enabled = True

        ' This blocks until cmdOK_Click or cmdCancel_Click closes the form. All validation happens
        ' inside those handlers.
        Me.UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Return Nothing

        ' The original nID is kept in the rebuilt title, so only the name part changes. For
        ' example, "3:Sales" renamed to "Costs" is stored as "3:Costs".
        SQL = "UPDATE ReportAttr SET DatabasePath = '" & SQLPrepare(Me.txtDBLocation.Text) & "'," & _
        "ReportName = '" & SQLPrepare(Me.cmbReport.Text) & "'," & _
        "DatabasePassword = '" & SQLPrepare(Me.txtDBPassword.Text) & "'," & _
        "ReportTitle = '" & nID & ":" & SQLPrepare(Me.txtReportName.Text) & "'," & _
        "SelectionFormula = '" & SQLPrepare(Me.txtFormula.Text) & "' "

        SQL = SQL & Opt

        oData._WriteData(SQL)

        SQL = "UPDATE PackagedReportAttr SET " & _
        "OutputFormat ='" & SQLPrepare(Me.cmbFormat.Text) & "'," & _
        "CustomExt = '" & SQLPrepare(Me.txtCustomExt.Text) & "'," & _
        "AppendDateTime =" & Convert.ToInt32(Me.chkAppendDateTime.Checked) & "," & _
        "DateTimeFormat ='" & SQLPrepare(Me.cmbDateTime.Text) & "'," & _
        "CustomName ='" & SQLPrepare(Me.txtCustomName.Text) & "'"

        SQL = SQL & Opt

        oData._WriteData(SQL)

        Return nID & ":" & Me.txtReportName.Text

    End Function


    ''' <summary>
    ''' Shows the dialog for a new report in package nPackID. On OK it inserts a ReportAttr row and,
    ''' if that succeeds, a PackagedReportAttr row. It returns {"nCount:name", ReportID, format}.
    ''' When the schedule check fails or the user cancels, all three elements are Nothing.
    ''' </summary>
    Public Function _AddReport(ByVal nCount As Integer, Optional ByVal nPackID As Integer = 99999) As String()
        Dim Fields As String
        Dim Values As String
        Dim SQL As String
        Dim ReportTitle As String
        Dim PackID As Integer
        Dim ReportID As Integer
        Dim sVals(2) As String
        Dim HasPrinter As Boolean
        Dim oRs As ADODB.Recordset

        If _CheckScheduleCount() = False Then Return sVals

        ' HasPrinter ends True when at least one destination of the package is not "printer",
        ' compared case-insensitively. Destinations Printer and Email give True. Only Printer, or
        ' no destinations at all, gives False.
        SQL = "SELECT DestinationType FROM DestinationAttr WHERE PackID =" & nPackID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            Do While oRs.EOF = False
                If oRs(0).Value.tolower <> "printer" Then
                    HasPrinter = True
                End If

                oRs.MoveNext()
            Loop


            oRs.Close()
        Catch ex As Exception
        End Try

        ' When HasPrinter is False, the format is locked to "Printer Format". Because cmbFormat is
        ' sorted, that entry is inserted in alphabetical order. Otherwise the entry is removed and
        ' the user may pick any format.
        If HasPrinter = False Then
            Me.cmbFormat.Items.Add("Printer Format")
            Me.cmbFormat.SelectedItem = "Printer Format"
            Me.cmbFormat.Enabled = False
        Else
            Me.cmbFormat.Items.Remove("Printer Format")
            Me.cmbFormat.Enabled = True
        End If

        ' The id is reserved before showing the dialog, so parameters edited during the dialog can
        ' use it even though ReportAttr has no row for it yet.
        Me.ReportID = CInt(oData._CreateDataID)

        Me.UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then
            ' The flag is reset so that a later call on the same form instance is not treated as
            ' cancelled. _EditReport does not reset it.
            Me.UserCancel = False

            Return sVals
        End If

        PackID = nPackID
        ' This local ReportID shadows the form field of the same name and copies the id reserved
        ' above.
        ReportID = Me.ReportID


        ' Parent and Retry are always written as 0, and Owner is taken from gUser.
        Fields = "ReportID,PackID,DatabasePath,ReportName,Parent,DatabasePassword,ReportTitle,Retry,SelectionFormula," & _
                "Owner"

        Values = ReportID & "," & nPackID & _
        ",'" & SQLPrepare(Me.txtDBLocation.Text) & "'," & _
        "'" & SQLPrepare(Me.cmbReport.Text) & "'," & _
        0 & "," & _
        "'" & SQLPrepare(Me.txtDBPassword.Text) & "'," & _
        "'" & nCount & ":" & SQLPrepare(Me.txtReportName.Text) & "'," & _
        0 & "," & _
        "'" & SQLPrepare(Me.txtFormula.Text) & "','" & SQLPrepare(gUser) & "'"


        SQL = "INSERT INTO ReportAttr(" & Fields & ") VALUES (" & Values & ")"

        ' The PackagedReportAttr row uses a second, separate _CreateDataID for its AttrID. It is
        ' inserted only when the ReportAttr insert reports success. Otherwise all three return
        ' values are Nothing.
        If oData._WriteData(SQL) = True Then
            Fields = "AttrID,PackID,ReportID,OutputFormat,CustomExt,AppendDateTime,DateTimeFormat,CustomName"
            Values = oData._CreateDataID & "," & _
            nPackID & "," & _
            ReportID & "," & _
            "'" & SQLPrepare(Me.cmbFormat.Text) & "'," & _
            "'" & SQLPrepare(Me.txtCustomExt.Text) & "'," & _
            Convert.ToInt32(Me.chkAppendDateTime.Checked) & "," & _
            "'" & SQLPrepare(Me.cmbDateTime.Text) & "'," & _
            "'" & SQLPrepare(Me.txtCustomName.Text) & "'"

            SQL = "INSERT INTO PackagedReportAttr(" & Fields & ") VALUES (" & Values & ")"

            oData._WriteData(SQL)
        Else
            Return sVals
        End If

        sVals(0) = nCount & ":" & Me.txtReportName.Text
        ' The integer id is implicitly converted to a string in the returned array.
        sVals(1) = ReportID
        sVals(2) = cmbFormat.Text

        Return sVals

    End Function

    ''' <summary>
    ''' Each check sets an ErrorProvider message on the first failing control, focuses it and
    ''' returns without closing, so ShowDialog keeps running. The TextChanged and click handlers
    ''' below clear the message through _ResetError as soon as the user edits that control.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtReportName.Text = "" Then
            ErrProv.SetError(Me.txtReportName, "Please provide a name for this report")
            Me.txtReportName.Focus()
            Return
        ElseIf Me.txtDBLocation.Text = "" Then
            ErrProv.SetError(Me.txtDBLocation, "Please select the Access database containing the report")
            Me.txtDBLocation.Focus()
            Return
        ElseIf Me.cmbReport.Text = "" Then
            ErrProv.SetError(Me.cmbReport, "Please select the report from the database")
            Me.cmbReport.Focus()
            Return
        ElseIf Me.cmbFormat.Text = "" Then
            ErrProv.SetError(Me.cmbFormat, "Please select the output format")
            Me.cmbFormat.Focus()
            Return
        ElseIf optCustomName.Checked = True And Me.txtCustomName.Text = "" Then
            ErrProv.SetError(txtCustomName, "Please specify the custom output name")
            Me.txtCustomName.Focus()
            Return
        ElseIf chkCustomExt.Checked = True And Me.txtCustomExt.Text = "" Then
            ErrProv.SetError(txtCustomExt, "Please specify the custom extenstion")
            Me.txtCustomExt.Focus()
            Return
        ElseIf chkAppendDateTime.Checked = True And cmbDateTime.Text = "" Then
            ErrProv.SetError(cmbDateTime, "Please select a date/time format")
            Me.cmbDateTime.Focus()
            Return
        End If

        Dim oItem As ListViewItem
        Dim oResult As DialogResult

        ' A parameter counts as blank when its value is empty or when it has no sub-item at all. A
        ' missing sub-item makes SubItems(1) throw, and the Catch asks the same question.
        ' Answering Yes opens the parameter editor and leaves the dialog open, so OK must be
        ' pressed again. Each No moves to the next item: with three parameters of which two are
        ' blank, two No answers give two prompts and then the form closes.
        For Each oItem In lsvParameters.Items
            Try
                If oItem.SubItems(1).Text.Length = 0 Then
                    'ask the user if they would like to edit the parameters
                    oResult = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Application.ProductName,
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If oResult = Windows.Forms.DialogResult.Yes Then
                        Me.cmdParameters_Click(sender, e)
                        Exit Sub
                    End If
                End If
            Catch
                'ask the user if they would like to edit the parameters
                oResult = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Application.ProductName, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If oResult = Windows.Forms.DialogResult.Yes Then
                    Me.cmdParameters_Click(sender, e)
                    Exit Sub
                End If
            End Try
        Next

        ' The form closes with UserCancel False, so the calling _AddReport or _EditReport
        ' saves the settings.
        Me.UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub txtReportName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportName.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    Private Sub txtDBLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBLocation.TextChanged
        oErr._ResetError(sender, ErrProv)

        ' Connect needs a path, so it is enabled only while the location box is non-empty.
        If Me.txtDBLocation.Text.Length = 0 Then
            Me.cmdConnect.Enabled = False
        Else
            Me.cmdConnect.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This uses Access automation to open the chosen report hidden and in design view. It takes
    ''' its RecordSource as a saved query name, copies that query's SQL into the hidden txtFormula,
    ''' and lists the query's parameters. Under On Error Resume Next, any failing step, such as a
    ''' RecordSource that is not a saved query, is skipped and the method goes on to the next step.
    ''' It ends by enabling OK only if the database opened.
    ''' </summary>
    Private Sub cmbReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReport.SelectedIndexChanged
        On Error Resume Next

        oErr._ResetError(sender, ErrProv)

        ' The list is cleared first so parameters from a previously chosen report do not stay in
        ' the list.
        Me.lsvParameters.Items.Clear()
        Me.txtFormula.Text = ""

        oErr._ResetError(sender, ErrProv)

        ' The progress indicator steps through 20, 40, 60, 80, 90 and 95, and a final call with 0
        ' and True restores the "Ready" state.
        oErr._BusyProgress(20, "Loading MS Access...", False)

        oAcc = New Access.Application

        oErr._BusyProgress(40, "Opening database...", False)

        Err.Clear()
        oAcc.OpenCurrentDatabase(Me.txtDBLocation.Text, False, Me.txtDBPassword.Text)
        Dim DBOpened As Boolean = (Err.Number = 0)

        oAcc.Visible = False

        oErr._BusyProgress(60, "Opening report...", False)

        oAcc.DoCmd.OpenReport(Me.cmbReport.Text, Access.AcView.acViewDesign)

        Dim RecSrc As String
        Dim i As Integer
        Dim lsv As ListViewItem

        RecSrc = oAcc.Reports.Item(Me.cmbReport.Text).RecordSource

        Me.txtFormula.Text = oAcc.CurrentDb.QueryDefs.Item(RecSrc).SQL

        oErr._BusyProgress(80, "Querying report parameters...", False)

        ' Only names and types, kept in Tag, are added, with no value sub-item. cmdOK_Click
        ' therefore sees them as blank until values are entered.
        If oAcc.CurrentDb.QueryDefs(RecSrc).Parameters.Count > 0 Then
            For i = 0 To oAcc.CurrentDb.QueryDefs(RecSrc).Parameters.Count - 1
                lsv = Me.lsvParameters.Items.Add(oAcc.CurrentDb.QueryDefs(RecSrc).Parameters(i).Name)
                lsv.Tag = oAcc.CurrentDb.QueryDefs(RecSrc).Parameters(i).Type
            Next
        End If

        oErr._BusyProgress(90, "Closing report...", False)

        ' The report was opened in design view, so it is closed without saving before Access is
        ' quit.
        oAcc.DoCmd.Close(Access.AcObjectType.acReport, Me.cmbReport.Text, Access.AcCloseSave.acSaveNo)

        oErr._BusyProgress(95, "Quiting MS Access...", False)

        oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)

        oAcc = Nothing
        oErr._BusyProgress(0, "Ready", True)

        ' This event fires only when an item is selected from the list. Typing a name into the
        ' combo does not enable OK when adding a report.
        Me.cmdOK.Enabled = DBOpened
    End Sub

    Private Sub cmbReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReport.Click
        oErr._ResetError(sender, ErrProv)
    End Sub

    Private Sub txtCustomName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomName.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    Private Sub txtCustomExt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomExt.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    Private Sub cmbDateTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateTime.SelectedIndexChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    Private Sub cmbDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateTime.Click
        oErr._ResetError(sender, ErrProv)
    End Sub

    ''' <summary>
    ''' The browse dialog opens in the folder held in gPath, and the chosen file's folder is stored
    ''' back into gPath for the next browse. An empty FileName leaves the location unchanged.
    ''' </summary>
    Private Sub cmdDBLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDBLoc.Click
        Try
            Dim sFile As String

            Me.ofd.InitialDirectory = gPath

            Me.ofd.ShowDialog()

            sFile = Me.ofd.FileName

            If sFile = "" Then Exit Sub

            gPath = GetDirectory(Me.ofd.FileName)

            ' Setting the text fires txtDBLocation_TextChanged, which enables Connect.
            Me.txtDBLocation.Text = sFile
        Catch ex As Exception
            _ErrorHandle(Err.Description, Err.Number, "cmdDBLoc_Click", 0, "")
        End Try
    End Sub

    ''' <summary>
    ''' This opens the file through DAO, not exclusive and not read-only, with the typed password in
    ''' the ";PWD=" connect string. It fills cmbReport with the names of the documents in the
    ''' "reports" container. cmbReport stays disabled from the designer until this succeeds.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Dim DBEngine As New DAO.DBEngine
        Dim DB As DAO.Database
        Dim oDoc As DAO.Document
        Dim DBPath As String

        DBPath = Me.txtDBLocation.Text

        Try
            DB = DBEngine.OpenDatabase(DBPath, False, False, ";PWD=" & Me.txtDBPassword.Text)

            Me.cmbReport.Enabled = True

            Me.cmbReport.Items.Clear()

            For Each oDoc In DB.Containers("reports").Documents
                Me.cmbReport.Items.Add(oDoc.Name)
            Next

            DB.Close()
            DB = Nothing
        Catch ex As Exception
            _ErrorHandle("Could not connect to the selected database. Please make sure that you have entered the correct path and that you have entered a valid password", Err.Number, "cmdDBLoc_Click", 0, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking the custom name option clears the name, so an empty CustomName is saved.
    ''' _EditReport reads that back as the default naming option.
    ''' </summary>
    Private Sub optCustomName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCustomName.CheckedChanged
        If optCustomName.Checked = True Then
            txtCustomName.Enabled = True
        Else
            txtCustomName.Enabled = False

            txtCustomName.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Unchecking the custom extension clears it, so an empty CustomExt is saved. _EditReport reads
    ''' that back as an unchecked box.
    ''' </summary>
    Private Sub chkCustomExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomExt.CheckedChanged
        If chkCustomExt.Checked = True Then
            Me.txtCustomExt.Enabled = True
        Else
            Me.txtCustomExt.Enabled = False
            Me.txtCustomExt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the date/time format, so an empty DateTimeFormat is saved together with
    ''' AppendDateTime = 0.
    ''' </summary>
    Private Sub chkAppendDateTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppendDateTime.CheckedChanged
        If chkAppendDateTime.Checked = True Then
            Me.cmbDateTime.Enabled = True
        Else
            Me.cmbDateTime.Enabled = False
            Me.cmbDateTime.Text = ""
        End If
    End Sub

    Private Sub lsvParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.DoubleClick

    End Sub

    ''' <summary>
    ''' This opens a visible Access instance showing a print preview of the selected report and
    ''' leaves it running for the user. Access is quit only when one of these steps throws.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Try
            oAcc = New Access.Application

            oAcc.OpenCurrentDatabase(Me.txtDBLocation.Text, False, Me.txtDBPassword.Text)

            oAcc.Visible = True

            oAcc.DoCmd.OpenReport(Me.cmbReport.Text, Access.AcView.acViewPreview)

            oAcc.DoCmd.Maximize()
        Catch ex As Exception
            oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)
        End Try
    End Sub

    Private Sub frmPackedReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The hidden txtFormula, which holds the query SQL loaded from the report, is passed to the
    ''' advanced editor. An empty result keeps the current text.
    ''' </summary>
    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oOut As frmReportAdvanced = New frmReportAdvanced
        Dim sReturn As String = oOut.GetFormula(Me.txtFormula.Text, False, Nothing)

        If sReturn <> "" Then
            txtFormula.Text = sReturn
        End If
    End Sub

    ''' <summary>
    ''' This builds three parallel arrays indexed by list position, hands them to frmParameters with
    ''' this form's ReportID, and writes the returned values back into sub-item 1 by position. A
    ''' Nothing result means the editor was cancelled, and the list is left unchanged.
    ''' </summary>
    Private Sub cmdParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim oPars As frmParameters = New frmParameters
        Dim oItem As ListViewItem
        Dim sParameters() As String
        Dim i As Integer

        ' ReDim takes an upper bound, so three items give indices 0 to 2. An empty list gives an
        ' upper bound of -1, which is an empty array.
        ReDim oPars.sParName(lsvParameters.Items.Count - 1)
        ReDim oPars.sParValue(lsvParameters.Items.Count - 1)
        ReDim oPars.sParType(lsvParameters.Items.Count - 1)


        For Each oItem In lsvParameters.Items
            oPars.sParName(oItem.Index) = oItem.Text

            Try
                ' Items added by cmbReport_SelectedIndexChanged have no sub-item 1. Indexing it
                ' throws, and the Catch supplies an empty value instead.
                If oItem.SubItems(1) IsNot Nothing Then oPars.sParValue(oItem.Index) = oItem.SubItems(1).Text
            Catch
                oPars.sParValue(oItem.Index) = String.Empty
            End Try

            oPars.sParType(oItem.Index) = oItem.Tag
        Next

        sParameters = oPars._SetParameters(Me.ReportID)

        If sParameters Is Nothing Then
            Exit Sub
        End If

        For i = 0 To lsvParameters.Items.Count - 1
            oItem = lsvParameters.Items(i)

            ' New items get their value added as sub-item 1. Items loaded by _EditReport, or
            ' already filled in, have that sub-item's text replaced.
            Try
                If oItem.SubItems(1) Is Nothing Then
                    oItem.SubItems.Add(sParameters(i))
                Else
                    oItem.SubItems(1).Text = sParameters(i)
                End If
            Catch
                oItem.SubItems.Add(sParameters(i))
            End Try

        Next

    End Sub

    Private Sub txtCustomName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomName.GotFocus
        oField = txtCustomName
    End Sub

    Private Sub txtCustomExt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomExt.GotFocus
        oField = txtCustomExt
    End Sub

    ''' <summary>
    ''' mnuInserter is attached only to txtCustomName and txtCustomExt, so these menu actions apply
    ''' to whichever of the two last had focus.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next

        oField.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next

        oField.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next

        oField.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next

        oField.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next

        oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next

        oField.SelectAll()
    End Sub

    ''' <summary>
    ''' Under Insert, "Constants" replaces the selection in the focused field with the text returned
    ''' by frmInserter.GetConstants.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        Dim oInsert As New frmInserter

        oField.SelectedText = oInsert.GetConstants

    End Sub

    ''' <summary>
    ''' "Database Field" replaces the selection in the focused field with the item returned by
    ''' frmDataItems._GetDataItem.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim oInsert As New frmDataItems

        oField.SelectedText = oInsert._GetDataItem
    End Sub
End Class
