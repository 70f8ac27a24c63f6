Imports Redemption
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar

Partial Public Class frmDynamicSchedule
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared UI helper: _ResetError clears error marks and _BusyProgress drives the progress
    ''' display while MS Access loads and while cmdFinish_Click saves.
    ''' </summary>
    Dim oErr As New clsMarsUI

    ''' <summary>
    ''' Index of the visible wizard panel, 0 for Step1 to 5 for Step6. cmdNext_Click raises it only
    ''' after the current step validates, and cmdBack_Click lowers it after showing the earlier
    ''' panel.
    ''' </summary>
    Dim nStep As Integer = 0
    ''' <summary>
    ''' Form-wide data helper used by validation, the key-parameter handlers and Step4 lookups.
    ''' cmdFinish_Click declares its own local instance instead.
    ''' </summary>
    Dim oData As New clsMarsData

    ''' <summary>
    ''' Link query for the destination value. It is filled by the Advanced dialog in
    ''' cmbValue_SelectedIndexChanged and checked in step 4. cmdFinish_Click overwrites it with a
    ''' SELECT DISTINCT query when a plain column was chosen.
    ''' </summary>
    Dim sLink As String = String.Empty
#Region "Constants"
    ''' <summary>
    ''' Titles shown in lblStep, one for each panel Step1 to Step6.
    ''' </summary>
    Const S1 As String = "Step 1: Report Setup"
    Const S2 As String = "Step 2: Schedule Setup"
    Const S3 As String = "Step 3: Key Parameter"
    Const S4 As String = "Step 4: Parameter to Database Linking"
    Const S5 As String = "Step 5: Report Destination"
    Const S6 As String = "Step 6: Custom Tasks"
#End Region
    Dim oMsg As New clsMarsMessaging

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The wizard only runs at the ENTERPRISEPRO edition or above. Below that it reports the needed
    ''' upgrade and closes before any panel is set up.
    ''' </summary>
    Private Sub frmDynamicSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Me.Close()
            Exit Sub
        End If

        FormatForWinXP(Me)

        Step1.BringToFront()
        lblStep.Text = S1

        ' Tells the destination control it is collecting destinations for a dynamic schedule, so
        ' it behaves differently from the static schedule wizards.
        Me.UcDest.isDynamic = True
    End Sub

    ''' <summary>
    ''' Picks the folder the schedule is created in. Element 0 of the result is the display path and
    ''' element 1 is the folder's ID.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sResult(1) As String

        sResult = oFolder._GetFolder("Please select the folder")

        ' An empty result or the Desktop root is rejected, and the previous folder stays selected.
        If sResult(0) = "" Or sResult(0) = "Desktop" Then Exit Sub

        Me.txtFolder.Text = sResult(0)
        ' The Tag keeps the folder ID; cmdFinish_Click writes it unquoted into ReportAttr.Parent.
        ' The designer sets it to "1" until a folder is picked.
        Me.txtFolder.Tag = sResult(1)

    End Sub

    ''' <summary>
    ''' Browses for the Access database. The chosen directory is saved in gPath so the next browse
    ''' opens there.
    ''' </summary>
    Private Sub cmdDbLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDbLoc.Click
        Try
            ofd.InitialDirectory = gPath
            ofd.ShowDialog()

            Dim sPath As String = ofd.FileName

            If sPath = "" Then Exit Sub

            gPath = GetDirectory(ofd.FileName)

            Me.txtDBLoc.Text = sPath

        Catch ex As Exception
            _ErrorHandle(Err.Description, Err.Number, "cmdDBLoc_Click", 0, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the database through DAO with the password as a ";PWD=" connect string, then lists
    ''' every document in its "reports" container in cmbReport. The report combo is enabled only if
    ''' the open succeeded.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Dim oDB As DAO.Database, oEng As DAO.DBEngine
        Dim oDoc As DAO.Document
        Dim sPath As String = Me.txtDBLoc.Text

        oEng = New DAO.DBEngine

        Try
            oDB = oEng.OpenDatabase(sPath, False, False, ";PWD=" & Me.txtDBPassword.Text)

            Me.cmbReport.Enabled = True

            With Me.cmbReport
                .Items.Clear()

                For Each oDoc In oDB.Containers("reports").Documents
                    .Items.Add(oDoc.Name)
                Next
            End With

            oDB.Close()
            oDB = Nothing

        Catch ex As Exception
            If Not oDB Is Nothing Then oDB.Close()
            _ErrorHandle("Could not connect to the selected database. Please make sure that you have entered the correct path and that you have entered a valid password", Err.Number, "cmdDBLoc_Click", 0, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the chosen report's parameters by automating MS Access. It opens the database and the
    ''' report in design view, takes the report's RecordSource as a query name, copies that query's
    ''' SQL into the hidden txtFormula, and lists each query parameter.
    ''' </summary>
    Private Sub cmbReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReport.SelectedIndexChanged
        Dim X As Integer
        Dim lsvItem As System.Windows.Forms.ListViewItem
        Dim sCon As String
        Dim oReport As clsMarsReport

        ' With On Error Resume Next, a failing Access step does not stop the later ones, so the
        ' progress reaches 100 and Next is enabled in every case.
        On Error Resume Next

        Me.lsvParameters.Items.Clear()
        Me.cmbKey.Items.Clear()
        Me.txtFormula.Text = String.Empty

        oErr._ResetError(sender, ep)

        oErr._BusyProgress(20, "Loading MS Access...")

        ' oAcc is not declared in this class, so the Access instance is shared state held outside
        ' this form.
        oAcc = New Access.Application

        oErr._BusyProgress(40, "Opening database...")

        oAcc.OpenCurrentDatabase(txtDBLoc.Text, False, txtDBPassword.Text)

        oAcc.Visible = False

        oErr._BusyProgress(60, "Opening report...")

        oAcc.DoCmd.OpenReport(Me.cmbReport.Text, Access.AcView.acViewDesign)

        sCon = oAcc.Reports(cmbReport.Text).RecordSource

        oErr._BusyProgress(80, "Querying report parameters...")

        ' The record source is used as a key into QueryDefs, so this works only when the report is
        ' bound to a saved query rather than to a table or an inline SQL statement.
        txtFormula.Text = oAcc.CurrentDb.QueryDefs.Item(sCon).SQL

        If oAcc.CurrentDb.QueryDefs.Item(sCon).Parameters.Count > 0 Then
            For X = 0 To oAcc.CurrentDb.QueryDefs.Item(sCon).Parameters.Count - 1

                lsvItem = lsvParameters.Items.Add(oAcc.CurrentDb.QueryDefs.Item(sCon).Parameters.Item(X).Name)
                ' The parameter's DAO type is kept in the Tag; cmdParameters_Click hands it to
                ' frmParameters as the parameter type.
                lsvItem.Tag = oAcc.CurrentDb.QueryDefs.Item(sCon).Parameters.Item(X).Type

                ' Each parameter also becomes a choice for the key parameter in step 3.
                cmbKey.Items.Add(lsvItem.Text)

                ' An empty Value column is added now so that SubItems(1) exists when
                ' optStatic_Click, optDynamic_Click or cmdParameters_Click write a value into it.
                lsvItem.SubItems.Add(String.Empty)

            Next
        End If

        oErr._BusyProgress(90, "Closing report...")

        oAcc.DoCmd.Close(Access.AcObjectType.acReport, Me.cmbReport.Text, Access.AcCloseSave.acSaveNo)

        oErr._BusyProgress(95, "Quiting MS Access...")
        oAcc.Quit()
        oAcc = Nothing

        oReport = New clsMarsReport
        ' Runs after Quit so any Access process left behind by this automation can be cleared.
        oReport._CleanAccess()

        oErr._BusyProgress(100, "Closing MS Access...", True)

        Me.cmdNext.Enabled = True

    End Sub

    ''' <summary>
    ''' Lets the user edit the query SQL held in txtFormula. An empty result means no change and
    ''' keeps the existing text.
    ''' </summary>
    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oAdvanced As New frmReportAdvanced
        Dim sFormula As String

        sFormula = oAdvanced.GetFormula(Me.txtFormula.Text, False, Nothing)

        If sFormula <> "" Then
            Me.txtFormula.Text = sFormula
        End If
    End Sub

    ''' <summary>
    ''' Copies every parameter's name, current value and type into frmParameters in dynamic mode.
    ''' The three arrays are sized to the list count and filled by each item's Index, so position X
    ''' in each array matches row X of lsvParameters.
    ''' </summary>
    Private Sub cmdParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim oPars As New frmParameters
        Dim sTemp() As String
        Dim ipar As System.Windows.Forms.ListViewItem

        oPars.isDynamic = True

        ReDim oPars.sParName(Me.lsvParameters.Items.Count - 1)
        ReDim oPars.sParValue(Me.lsvParameters.Items.Count - 1)
        ReDim oPars.sParType(Me.lsvParameters.Items.Count - 1)

        For Each ipar In lsvParameters.Items

            oPars.sParName(ipar.Index) = ipar.Text

            If ipar.SubItems(1) IsNot Nothing Then
                oPars.sParValue(ipar.Index) = ipar.SubItems(1).Text
            End If

            oPars.sParType(ipar.Index) = CType(ipar.Tag, String)

        Next

        ' 99999 is passed as the ID to the parameters form. A Nothing result means the dialog was
        ' cancelled, and the list is left unchanged.
        sTemp = oPars._SetParameters(99999)

        If sTemp Is Nothing Then Exit Sub

        Dim X As Integer

        ' The returned values are matched to rows by position. For example, sTemp(1) becomes the
        ' Value of the second parameter in the list.
        For X = 0 To Me.lsvParameters.Items.Count - 1
            Dim iLine As ListViewItem = Me.lsvParameters.Items(X)

            If iLine.SubItems(1).Text Is Nothing Then
                iLine.SubItems.Add(sTemp(X))
            Else
                iLine.SubItems(1).Text = sTemp(X)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Validates the panel that is showing and, only if every check passes, brings the next panel
    ''' forward and advances nStep. Each failed check marks the offending control through ep and
    ''' exits before nStep changes.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 0

                ' Step 1 needs a name, a folder, a database, a report with at least one parameter,
                ' and a title not already used in ReportAttr.
                If Me.txtName.Text.Length = 0 Then
                    ep.SetError(Me.txtName, "Please provide a name for this schedule")
                    Me.txtName.Focus()
                    Exit Sub
                ElseIf Me.txtFolder.Text.Length = 0 Then
                    ep.SetError(Me.cmdLoc, "Please select the destination folder")
                    Me.cmdLoc.Focus()
                    Exit Sub
                ElseIf Me.txtDBLoc.Text.Length = 0 Then
                    ep.SetError(Me.cmdDbLoc, "Please select the access database for the report")
                    Me.cmdDbLoc.Focus()
                    Exit Sub
                ElseIf cmbReport.Text.Length = 0 Then
                    ep.SetError(Me.cmbReport, "Please select the report for the schedule")
                    Me.cmbReport.Focus()
                    Exit Sub
                ElseIf Me.lsvParameters.Items.Count = 0 Then
                    ep.SetError(Me.cmbReport, "Please select a report that has parameters")
                    Me.cmbReport.Focus()
                    Exit Sub
                ElseIf oData._IsDuplicate("ReportAttr", "ReportTitle", Me.txtName.Text, True) = True Then
                    ep.SetError(Me.txtName, "A dynamic schedule already exist with this name")
                    Me.txtName.Focus()
                    Exit Sub
                End If


                Step2.BringToFront()
                Me.cmdBack.Enabled = True

                lblStep.Text = S2

            Case 1

                ' Step 2 checks the schedule's date range. With repeat on, it also needs a
                ' non-zero interval and a run time no later than the repeat-until time. Otherwise
                ' it needs a real custom calendar when the custom option is chosen, and a
                ' destination type.
                If Me.ucSet.StartDate.Value > Me.ucSet.EndDate.Value Then
                    ep.SetError(Me.ucSet.EndDate, "Please select a valid date range")
                    Exit Sub
                ElseIf Me.ucSet.chkRepeat.Checked = True Then
                    If CDbl(Me.ucSet.cmbRpt.Text) = 0 Then
                        ep.SetError(Me.ucSet.cmbRpt, "Please select the repeat interval")
                        Exit Sub
                    ElseIf Me.ucSet.RunAt.Value > Me.ucSet.RepeatUntil.Value Then
                        ep.SetError(Me.ucSet.RunAt, "The execution time cannot be after the repeat until time")
                        Exit Sub
                    End If
                Else

                    If Me.ucSet.optCustom.Checked = True And (Me.ucSet.cmbCustom.Text.Length = 0 Or Me.ucSet.cmbCustom.Text = "[New]") Then
                        ep.SetError(Me.ucSet.cmbCustom, "Please select a valid calendar")
                        Me.ucSet.cmbCustom.Focus()
                        Exit Sub
                    ElseIf Me.cmbDestination.Text.Length = 0 Then
                        ep.SetError(Me.cmbDestination, "Please select the destination")
                        Me.cmbDestination.Focus()
                        Exit Sub
                    End If

                End If

                ' Adapts the step 3 and step 4 label wording to the chosen destination type.
                ' Replace only finds the "xxx" and "information" markers on the first pass; after
                ' that the text no longer holds them, so later passes leave it unchanged.
                Select Case Me.cmbDestination.Text

                    Case "Email"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the email address")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "email address")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "email address")
                    Case "Printer"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the printer")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "printer")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "printer")
                    Case "Disk"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the directory")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "directory")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "directory")
                End Select

                Me.Step3.BringToFront()
                Me.cmdBack.Enabled = True

                lblStep.Text = S3
            Case 2
                ' Step 3 needs a key parameter and a choice of how it is populated. The option
                ' handlers below already stored the key values when the option was clicked.
                If Me.cmbKey.Text.Length = 0 Then
                    ep.SetError(Me.cmbKey, "Please select the key parameter")
                    Me.cmbKey.Focus()
                    Exit Sub
                ElseIf Me.optStatic.Checked = False And Me.optDynamic.Checked = False Then
                    ep.SetError(Me.optStatic, "Please select how the above key parameter is populated")
                    Me.optStatic.Focus()
                    Exit Sub
                End If
                Step4.BringToFront()
                lblStep.Text = S4
            Case 3
                ' Step 4 needs the lookup table, the column matched against the key, and the
                ' destination column. If "<Advanced>" was picked, it also needs the query that the
                ' Advanced dialog returned in sLink.
                If cmbTable.Text.Length = 0 Then
                    ep.SetError(Me.cmbTable, "Please select the table that holds the value that must match the key parameter")
                    Me.cmbTable.Focus()
                    Exit Sub
                ElseIf cmbColumn.Text.Length = 0 Then
                    ep.SetError(Me.cmbColumn, "Please select the column that holds the value that must match the key parameter")
                    Me.cmbColumn.Focus()
                    Exit Sub
                ElseIf cmbValue.Text.Length = 0 Then
                    ep.SetError(Me.cmbValue, "Please select the column that will provide the report destination")
                    Me.cmbValue.Focus()
                    Exit Sub
                ElseIf cmbValue.Text = "<Advanced>" And sLink = String.Empty Then
                    ep.SetError(Me.cmbValue, "Please set up the query for the value")
                    Me.cmbValue.Focus()
                    Exit Sub
                End If

                Me.Step5.BringToFront()
                lblStep.Text = S5

                ' Opens the add-destination dialog as soon as step 5 appears, so the user starts
                ' by adding a destination.
                UcDest.cmdAdd_Click(sender, e)
            Case 4
                ' Step 5 needs at least one destination. After it, Next is swapped for Finish on
                ' the last panel.
                If Me.UcDest.lsvDestination.Items.Count = 0 Then
                    Me.UcDest.ep.SetError(Me.UcDest.lsvDestination, "Please add a destination for the report(s)")
                    Exit Sub
                End If

                Me.Step6.BringToFront()
                lblStep.Text = S6
                Me.cmdNext.Visible = False
                Me.cmdFinish.Visible = True
        End Select

        nStep += 1
    End Sub

    ''' <summary>
    ''' Asks for one fixed key value, puts it in the key parameter's Value column, and saves it in
    ''' DynamicAttr under ReportID 99999. cmdFinish_Click later re-keys rows with that ID to the new
    ''' report.
    ''' </summary>
    Private Sub optStatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStatic.Click
        Dim sVal, sSQL, sCols, sVals As String
        Dim iParItem As ListViewItem

        If Me.cmbKey.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        sVal = InputBox("Please provide the static value for the parameter", Application.ProductName)

        ' An empty entry or a cancelled InputBox stops here, before any database write.
        If sVal.Length = 0 Then
            Me.optStatic.Checked = False
            Exit Sub
        End If

        For Each iParItem In Me.lsvParameters.Items()
            If iParItem.Text = Me.cmbKey.Text Then
                iParItem.SubItems(1).Text = sVal
                Exit For
            End If
        Next

        ' Any earlier DynamicAttr row for 99999 is deleted first, so clicking the option again
        ' leaves a single row.
        oData._WriteData("DELETE FROM DynamicAttr WHERE ReportID=99999")

        sCols = "DynamicID,KeyParameter,KeyColumn,ConString,Query,ReportID"
        ' The static value goes into the KeyColumn field, and ConString and Query are set to "_".
        ' For key RepNumber and value 42, the values are: new ID,'RepNumber','42','_','_',99999.
        sVals = oData._CreateDataID & ",'" & SQLPrepare(Me.cmbKey.Text) & "','" & SQLPrepare(sVal) & "','_','_'," & 99999

        sSQL = "INSERT INTO DynamicAttr(" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(sSQL)

    End Sub

    ''' <summary>
    ''' Hands the key parameter and the ID 99999 to frmDynamicParameter, which builds the query that
    ''' supplies the key values. An empty result means nothing was set, and the option is cleared.
    ''' Otherwise the returned text is shown as the key parameter's value.
    ''' </summary>
    Private Sub optDynamic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDynamic.Click
        Dim oDynamic As New frmDynamicParameter
        Dim sVal As String
        Dim iPar As ListViewItem

        If Me.cmbKey.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        sVal = oDynamic._AddParameterDynamicQuery(Me.cmbKey.Text, 99999)

        If sVal.Length = 0 Then
            Me.optDynamic.Checked = False
            Exit Sub
        End If

        For Each iPar In lsvParameters.Items
            If iPar.Text = Me.cmbKey.Text Then
                iPar.SubItems(1).Text = sVal
                Exit For
            End If
        Next

    End Sub

    Private Sub optStatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStatic.CheckedChanged

    End Sub

    ''' <summary>
    ''' Checks the data source entered in UcDSN. On success it enables the lookup combos and fills
    ''' cmbTable with that source's tables. On failure the combos are disabled so step 4 cannot be
    ''' completed.
    ''' </summary>
    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        If UcDSN._Validate = True Then
            cmbTable.Enabled = True
            cmbColumn.Enabled = True
            cmbValue.Enabled = True
            oData._GetTables(cmbTable, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        Else
            _ErrorHandle("Could not connect to the selected data source", -2147636225, "ucDSN._Validate(frmDynamicSchedule.cmdValidate_Click)", 0, "")
            cmbTable.Enabled = False
            cmbColumn.Enabled = False
            cmbValue.Enabled = False
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Fills both column combos from the chosen table using the same DSN credentials. gTables(0) is
    ''' set to the table before the second fill.
    ''' </summary>
    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        oData._GetColumns(Me.cmbColumn, UcDSN.cmbDSN.Text, cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        gTables(0) = cmbTable.Text
        oData._GetColumns(Me.cmbValue, UcDSN.cmbDSN.Text, cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        ' "<Advanced>" is added after the real columns, and the list is then sorted.
        cmbValue.Items.Add("<Advanced>")
        cmbValue.Sorted = True
    End Sub

    ''' <summary>
    ''' Shows the panel before the current one; nStep is the index of the visible panel. For
    ''' example, on Step6 nStep is 5, so Back shows Step5, swaps Finish for Next and sets nStep to
    ''' 4.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 5
                Step5.BringToFront()
                Me.cmdFinish.Visible = False
                Me.cmdNext.Visible = True
                lblStep.Text = S5
            Case 4
                Step4.BringToFront()
                lblStep.Text = S4
            Case 3
                Me.Step3.BringToFront()
                lblStep.Text = S3
            Case 2
                Me.Step2.BringToFront()
                lblStep.Text = S2
            Case 1
                Me.Step1.BringToFront()
                lblStep.Text = S1
                ' Back is disabled only when returning to Step1; cmdNext_Click enables it again.
                Me.cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub Step7_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Step6.Paint

    End Sub


    ''' <summary>
    ''' Stores the current DSN, user and password in gsCon as "dsn|user|password|" on every
    ''' selection change. Picking "&lt;Advanced&gt;" opens the Advanced dialog with the table, the
    ''' table-qualified key column and the key parameter, and keeps the query it returns in sLink.
    ''' </summary>
    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        Dim oAdvanced As frmDynamicAdvanced

        gsCon = Me.UcDSN.cmbDSN.Text & "|" & _
        Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"

        If cmbValue.Text.ToLower = "<advanced>" Then

            oAdvanced = New frmDynamicAdvanced

            sLink = oAdvanced._AdvancedDynamicLinking(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, cmbTable.Text, cmbTable.Text & "." & cmbColumn.Text, Me.cmbKey.Text)
        End If
    End Sub

    ''' <summary>
    ''' Saves the schedule in order: the ReportAttr row, then destinations, schedule, tasks, key
    ''' data, link query, parameters and view rights. Rows made earlier under ID 99999 are re-keyed
    ''' to the new report or schedule ID. If the report, destination or schedule write fails,
    ''' control falls through to the deletes at the end, which remove the rows keyed to the new
    ''' report ID.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim oData As New clsMarsData
        Dim scheduleID, reportID As Integer
        Dim oReport As clsMarsReport

        ' "No end date" is stored as an end date one thousand years after now.
        If Me.ucSet.chkNoEnd.Checked = True Then Me.ucSet.EndDate.Value = Now.AddYears(1000)

        oErr._BusyProgress(30, "Saving report data...", False)

        reportID = oData._CreateDataID

        Dim sCols As String = "ReportID,DatabasePath,ReportName,Parent,DatabasePassword,ReportTitle,Retry,AssumeFail,CheckBlank,SelectionFormula,Dynamic,Owner"

        Dim sVals As String

        ' Parent gets the folder ID from txtFolder.Tag. Retry, AssumeFail and CheckBlank are saved
        ' as 0 and Dynamic as 1, and the owner is the current user.
        sVals = reportID & ",'" & SQLPrepare(Me.txtDBLoc.Text) & "','" & SQLPrepare(Me.cmbReport.Text) & "'," & _
        Me.txtFolder.Tag & ",'" & SQLPrepare(Me.txtDBPassword.Text) & "','" & SQLPrepare(Me.txtName.Text) & "'," & _
        0 & "," & 0 & "," & 0 & ",'" & SQLPrepare(Me.txtFormula.Text) & "',1,'" & SQLPrepare(gUser) & "'"

        Dim sSQL As String = "INSERT INTO ReportAttr(" & sCols & ") VALUES (" & sVals & ")"

        Dim ok As Boolean

        ok = oData._WriteData(sSQL)

        If ok = True Then

            oErr._BusyProgress(50, "Saving destination data...", False)

            ' Destinations added in step 5 sit under ReportID 99999; they move to the new report
            ' with PackID 0.
            sSQL = "UPDATE DestinationAttr SET PackID =0, ReportID = " & reportID & " WHERE ReportID = 99999"

            ok = oData._WriteData(sSQL)

            If ok = False Then
            Else


                oErr._BusyProgress(60, "Saving schedule data...", False)
                scheduleID = oData._CreateDataID

                sCols = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,ReportID,Description,KeyWord,CalendarName"

                With Me.ucSet
                    ' NextRun starts as the start date. Times are saved as short time strings, and
                    ' Repeat is saved as 0 or 1 from the check box.
                    sVals = scheduleID & ",'" & .sFrequency & "','" & ConDate(.StartDate.Value) & " " & ConTime(.StartDate.Value) & "','" & ConDate(.EndDate.Value) & " " & ConTime(.EndDate.Value) & "','" & _
                        ConDate(.StartDate.Value) & " " & ConTime(.StartDate.Value) & "','" & .RunAt.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkRepeat.Checked) & "," & _
                        "'" & .cmbRpt.Value & "','" & .RepeatUntil.Value.ToShortTimeString & "'," & .nStatus & "," & reportID & ",'" & SQLPrepare(Me.txtDesc.Text) & "','" & SQLPrepare(Me.txtKeyWord.Text) & "','" & SQLPrepare(.cmbCustom.Text) & "'"


                End With

                sSQL = "INSERT INTO ScheduleAttr (" & sCols & ") VALUES (" & sVals & ")"

                ok = oData._WriteData(sSQL)

                If ok = False Then
                Else

                    oErr._BusyProgress(80, "Saving custom tasks...", False)

                    ' Custom tasks from step 6 are keyed by schedule, not by report, so they take
                    ' the new schedule ID.
                    sSQL = "UPDATE Tasks SET ScheduleID = " & scheduleID & " WHERE ScheduleID = 99999"

                    oData._WriteData(sSQL)

                    ' The key-parameter row written by optStatic_Click, or under 99999 by
                    ' frmDynamicParameter, moves to the new report.
                    sSQL = "UPDATE DynamicAttr SET ReportID = " & reportID & " WHERE ReportID = 99999"
                    oData._WriteData(sSQL)
                    'save the dynamic queries
                    oErr._BusyProgress(95, "Saving dynamic queries...", False)
                    ' With "<Advanced>", the DynamicLink rows already written under 99999 are
                    ' re-keyed. Otherwise any such rows are deleted and one link row is built from
                    ' the chosen columns. The single write after the If runs whichever statement
                    ' was built.
                    If Me.cmbValue.Text = "<Advanced>" Then
                        sSQL = "UPDATE DynamicLink SET ReportID = " & reportID & " WHERE ReportID = 99999"

                    Else
                        oData._WriteData("DELETE FROM DynamicLink WHERE ReportID = 99999")

                        ' For table Reps and value column RepEmail, the query becomes SELECT
                        ' DISTINCT Reps.RepEmail FROM Reps.
                        sLink = "SELECT DISTINCT " & cmbTable.Text & "." & cmbValue.Text & " FROM " & cmbTable.Text

                        sCols = "LinkID,ReportID,LinkSQL,ConString,KeyColumn,KeyParameter,ValueColumn"

                        ' ConString is saved as dsn|user|password, without the trailing pipe used
                        ' in gsCon. The key and value columns are table-qualified, for example
                        ' Reps.RepNo and Reps.RepEmail.
                        sVals = oData._CreateDataID & "," & reportID & ",'" & SQLPrepare(sLink) & "','" & SQLPrepare(Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text) & "','" & SQLPrepare(cmbTable.Text & "." & Me.cmbColumn.Text) & "','" & SQLPrepare(Me.cmbKey.Text) & "','" & SQLPrepare(cmbTable.Text & "." & cmbValue.Text) & "'"

                        sSQL = "INSERT INTO DynamicLink (" & sCols & ") VALUES (" & sVals & ")"

                    End If
                    oData._WriteData(sSQL)

                    oReport = New clsMarsReport
                    oReport._SaveReportParameters(reportID, Me.lsvParameters)


                    ' Users who are not administrators get a view entry for the new report so it
                    ' appears for them.
                    If gRole.ToLower <> "administrator" Then
                        Dim oUser As New clsMarsUsers

                        oUser._AssignView(reportID, gUser, clsMarsUsers.enViewType.ViewSingle)
                    End If

                    Me.Close()

                    oErr._BusyProgress(0, "Ready", True)

                    oErr._RefreshView(oWindow(nWindowCurrent))

                    Try
                        Dim FolderID As Integer
                        Dim oFolders As TreeView
                        ' The last segment of the folder path names the tree node to select. For
                        ' "Home\Sales\Monthly" the upper bound is 2, so "Monthly" is looked up.
                        ' Any failure in this lookup is ignored, because the schedule is already
                        ' saved.
                        FolderID = Me.txtFolder.Text.Split("\").GetUpperBound(0)

                        oFolders = oWindow(nWindowCurrent).tvFolders

                        oErr._FindNode(Me.txtFolder.Text.Split("\")(FolderID), oFolders, oFolders.Nodes(0))
                    Catch : End Try

                    ' Leaves before the cleanup deletes below, which run only when an earlier
                    ' write failed.
                    Exit Sub

                End If
            End If
        End If

        oData._WriteData("DELETE FROM ReportAttr WHERE ReportID = " & reportID)
        oData._WriteData("DELETE FROM ScheduleAttr WHERE ReportID = " & reportID)
        oData._WriteData("DELETE FROM DestinationAttr WHERE ReportID = " & reportID)
        oData._WriteData("DELETE FROM DynamicAttr WHERE ReportID = " & reportID)
        oData._WriteData("DELETE FROM DynamicLink WHERE ReportID = " & reportID)
    End Sub

    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Cancel has DialogResult Cancel in the designer. Its handler also runs _CleanDB on the data
    ''' helper.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        oData._CleanDB()
    End Sub

    ''' <summary>
    ''' Connect is enabled only while a database path is present. The path box is read-only, so it
    ''' changes only through cmdDbLoc_Click.
    ''' </summary>
    Private Sub txtDBLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDBLoc.TextChanged
        If txtDBLoc.Text.Length = 0 Then
            cmdConnect.Enabled = False
        Else
            cmdConnect.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a help text on key parameters with a worked sales example. It shows the text in an
    ''' alert at the bottom-right corner of the working area, which slides up and closes itself
    ''' after the AutoCloseTimeOut value of 60.
    ''' </summary>
    Private Sub HelpLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked
        Dim sMsg As String = "Dim KeyMsg As String"

        sMsg = "In a Dynamic Schedule, you tell MARS to" & vbCrLf & _
        "- Reel through a list of possible values for a 'Key' parameter." & vbCrLf & _
        "- For each value in the list, MARS must generate a unique report using" & _
        " that value as the parameter value, and then email the report to a " & _
        "recipient, or export it to a specified folder." & vbCrLf & _
         "- For email, the recipient email address is read from a database" & _
        " (or can be entered as a static value)" & vbCrLf & _
         "- For folder exports, the destination folder is read from a database" & _
        " (or can be entered as a static value)" & vbCrLf & vbCrLf & _
        "The Key Parameter" & vbCrLf & vbCrLf & _
         "The Key Parameter is used by MARS to determine:" & vbCrLf & _
        "1. The list of parameter values to reel through" & vbCrLf & _
         "2. The corresponding recipient email address or destination output " & _
        "folder, for each value in the above list." & vbCrLf & vbCrLf

        sMsg &= "Example " & vbCrLf & vbCrLf

        sMsg &= "I want to send a report to all sales people telling them the" & _
        " number of cars they sold.  Each sales person should get a unique" & _
        " report showing only that individual’s sales. The report should be " & _
        "emailed to that individual only." & vbCrLf & vbCrLf


        sMsg &= "In my database:" & vbCrLf & _
         "1. RepNo = Sales person’s id number" & vbCrLf & _
         "2. CarsSold = Number of cars sold" & vbCrLf & _
         "3. RepEmail = Rep’s email address" & vbCrLf & vbCrLf

        sMsg &= "In the MS Access report:" & vbCrLf & _
         "1. Create a parameter called {RepNumber}" & vbCrLf & _
         "2. In the Select Expert, set RepNo = {RepNumber}" & vbCrLf & _
         "3. In the report, show the field CarsSold." & vbCrLf & _
        "In the above report, if I manually enter a sales " & _
        "person’s number,it will show me the number of cars sold." & vbCrLf & vbCrLf

        sMsg &= "The Key Parameter in the above example is {RepNumber} " & _
        "because I will instruct MARS with the list of possible values " & _
        "that MARS will enter into this parameter and generate reports." & _
         " E.g. select RepNo where state = ‘Kansas’ will give MARS a list of all sales people in Kansas." & _
            "- I will then instruct how, using each value, MARS can determine the email address to send the report to. " & _
         "E.g. select RepEmail where RepNo = {?RepNumber} will give MARS the RepEmail for each RepNo that is in the above list"
        Dim oForm As New AlertCustom

        With oForm
            Dim oResize As Rectangle = Screen.GetWorkingArea(Me)
            .Location = New Point(oResize.Right - oForm.Width, oResize.Bottom - oForm.Height)
            .AutoClose = True
            .Label1.Text = sMsg
            .AutoCloseTimeOut = 60
            .AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.BottomToTop
            .AlertAnimationDuration = 300

            .Show(False)
        End With

    End Sub

    ''' <summary>
    ''' Passes the chosen destination type ("Email", "Disk" or "Printer") to the destination control
    ''' used in step 5.
    ''' </summary>
    Private Sub cmbDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDestination.SelectedIndexChanged

        UcDest.DynamicDestination = Me.cmbDestination.Text

    End Sub

    Private Sub optDynamic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDynamic.CheckedChanged

    End Sub
End Class
