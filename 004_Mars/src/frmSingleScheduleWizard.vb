''' <summary>
''' Runs a six-step wizard by showing one of six overlapping Step panels at a time, with nStep
''' recording which one is showing and cmdNext_Click or cmdBack_Click moving between them after
''' checking the panel being left. Step 1 gathers the name, folder, database and report: cmdConnect
''' lists the database's reports through DAO, and picking one opens it hidden in Access to read its
''' source query's SQL into txtFormula and its parameters into lsvParameters. Timing, destinations
''' and follow-up tasks are held by the ucSet, UcDest and oTask controls, and parameter values are
''' edited through frmParameters. cmdFinish_Click inserts a ReportAttr row and a ScheduleAttr row
''' under new IDs, then moves rows stored under ID 99999 onto those IDs, deleting the new rows again
''' if a required write fails.
''' </summary>
Public Class frmSingleScheduleWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Current step, from 1 to 6; it changes only after a step's whole Select branch has run, so an
    ''' early Return leaves the wizard on the same step.
    ''' </summary>
    Private nStep As Integer
    Private sFrequency As String
    Private oErr As New clsMarsUI
    Private oMsg As New clsMarsMessaging
    ''' <summary>
    ''' Titles shown in lblStep; S1 to S6 must stay in the same order as the Step1 to Step6 panels
    ''' that the Next and Back handlers switch between.
    ''' </summary>
    Private Const S1 As String = "Step 1: Report Setup"
    Private Const S2 As String = "Step 2: Schedule Setup"
    Private Const S3 As String = "Step 3: Destination Setup"
    Private Const S4 As String = "Step 4: Report Parameters"
    Private Const S5 As String = "Step 5: Exception Handling"
    Private Const S6 As String = "Step 6: Custom Tasks"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub cmdDbLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDbLoc.Click
        Try

            ofd.InitialDirectory = gPath
            ofd.ShowDialog()

            Dim sDBLoc As String = ofd.FileName

            ' An empty FileName ends the method and leaves txtDBLoc and gPath unchanged.
            If sDBLoc = "" Then Return

            ' Remembers the chosen file's folder in gPath so the next browse opens there.
            gPath = GetDirectory(ofd.FileName)

            ' Setting the text fires txtDBLoc_TextChanged, which clears any error and enables
            ' cmdConnect.
            txtDBLoc.Text = sDBLoc


        Catch ex As Exception
            _ErrorHandle(Err.Description, Err.Number, "cmdDBLoc_Click", 0, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' cmdCancel is also the form's CancelButton, so pressing Esc reaches this handler and runs
    ''' _CleanDB before the form closes.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim clear As New clsMarsData
        clear._CleanDB()
        Me.Close()
    End Sub



    Private Sub lsvParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.DoubleClick

    End Sub

    Private Sub cmdTestRpt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTestRpt.Click
        Dim loadReport() As String
        Dim I As Integer
        Dim clsR As clsMarsReport
        Dim oP As DAO.Parameter
        Dim oDB As DAO.QueryDef
        Dim oRpt As Access.Report
        Dim sName As String
        Dim sQuery As String
        Dim sCrit As String

        Try
            clsR = New clsMarsReport

            oAcc = New Access.Application

            ' Opens the chosen database with the password typed in Step 1, the same way
            ' cmbReport_SelectedIndexChanged does.
            oAcc.OpenCurrentDatabase(txtDBLoc.Text, False, txtDBPassword.Text)

            oAcc.Visible = True

            ' Opens the report in print preview in a normal window, so the user sees the output
            ' with Access's current parameter prompts.
            oAcc.DoCmd.OpenReport(cmbReport.Text, Access.AcView.acViewPreview, _
            Type.Missing, Type.Missing, Access.AcWindowMode.acWindowNormal, Type.Missing)

            oAcc.DoCmd.Maximize()

            ' The reference is released without calling Quit, so the Access window stays open for
            ' the user to read the preview.
            oAcc = Nothing

        Catch ex As Exception
            _ErrorHandle(Err.Description, Err.Number, "cmdTestRpt_Click", 0, "")
            ' On any failure a started Access is closed without saving any of its objects.
            If oAcc IsNot Nothing Then oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)
            oAcc = Nothing
        End Try
    End Sub

    Private Sub frmSingleScheduleWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer = 0


        ' When _CheckScheduleCount returns False the form closes during Load, before any step is
        ' shown.
        If _CheckScheduleCount() = False Then
            Me.Close()
        Else
            FormatForWinXP(Me)

            nStep = 1
            lblStep.Text = S1
            ' Sets a default end date 100 years ahead; a user who keeps it gets a schedule with no
            ' practical end.
            ucSet.EndDate.Value = Now.AddYears(100)
        End If

    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim clsMarsData As New clsMarsData

        Select Case nStep
            Case 1
                ' Fields are checked top to bottom and only the first missing one is flagged; the
                ' TextChanged handlers clear each flag once the user edits that field.
                If txtName.Text = "" Then
                    ErrProv.SetError(txtName, "Please provide a name for this schedule")
                    txtName.Focus()
                    Return
                ElseIf txtFolder.Text = "" Then
                    ErrProv.SetError(cmdLoc, "Please select the destination folder")
                    cmdLoc.Focus()
                    Return
                ElseIf txtDBLoc.Text = "" Then
                    ErrProv.SetError(cmdDbLoc, "Please select the access database for the report")
                    cmdDbLoc.Focus()
                    Return
                ElseIf cmbReport.Text = "" Then
                    ErrProv.SetError(cmbReport, "Please select the report for the schedule")
                    cmbReport.Focus()
                    Return
                ElseIf clsMarsData._IsDuplicate("ReportAttr", "ReportTitle", txtName.Text, True) = True Then
                    ErrProv.SetError(txtName, "A single report schedule already exist with this name")
                    txtName.Focus()
                    Return
                End If

                Step1.Visible = False
                Step2.Visible = True
                lblStep.Text = S2
                ' Back becomes usable only after step 1 passes, because the form starts with it
                ' disabled.
                cmdBack.Enabled = True

            Case 2
                ' Rejects a start date later than the end date; equal dates pass.
                If ucSet.StartDate.Value > ucSet.EndDate.Value Then
                    ErrProv.SetError(ucSet.StartDate, "Please select a valid date range")
                    ucSet.StartDate.Focus()
                    Return
                ElseIf ucSet.chkRepeat.CheckState = CheckState.Checked Then
                    If ucSet.RepeatUntil.Value < ucSet.RunAt.Value Then
                        ErrProv.SetError(ucSet.RepeatUntil, "The 'repeat until' time cannot be before the execution time")
                        ucSet.RepeatUntil.Focus()
                        Return
                    End If
                End If

                If ucSet.optCustom.Checked = True And _
                    (ucSet.cmbCustom.Text.Length = 0 Or ucSet.cmbCustom.Text = "[New]") Then
                    ErrProv.SetError(ucSet.cmbCustom, "Please select a valid calendar")
                    ucSet.cmbCustom.Focus()
                    Return
                End If

                Step2.Visible = False
                Step3.Visible = True
                lblStep.Text = S3

            Case 3
                ' At least one destination row must exist in UcDest before moving to parameters.
                If UcDest.lsvDestination.Items.Count = 0 Then
                    ErrProv.SetError(UcDest.lsvDestination, "Please set up a destination")
                    Return
                End If

                Step3.Visible = False
                Step4.Visible = True
                lblStep.Text = S4



            Case 4
                Dim oItem As ListViewItem
                Dim result As DialogResult

                ' Rows hold a value only after the parameter editor has run; a row with no second
                ' subitem throws in SubItems(1), and the Catch asks the same question as an empty
                ' value.
                For Each oItem In lsvParameters.Items
                    Try
                        If oItem.SubItems(1).Text.Length = 0 Then
                            result = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            ' Yes opens the parameter editor and exits without raising nStep, so
                            ' the user stays on step 4; No moves on to the next row and may ask
                            ' again for another blank row.
                            If result = DialogResult.Yes Then
                                Button1_Click(sender, e)
                                Exit Sub
                            End If
                        End If
                    Catch ex As Exception
                        result = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If result = DialogResult.Yes Then
                            Button1_Click(sender, e)
                            Exit Sub
                        Else
                            Exit Try
                        End If
                    End Try
                Next

                Step4.Visible = False
                Step5.Visible = True
                lblStep.Text = S5
            Case 5
                If Me.chkBlankReport.Checked = True Then
                    ' An alert recipient is needed only when blank checks are on and one of the
                    ' alert options is chosen; Ignore needs none.
                    If (optAlert.Checked = True Or optAlertandReport.Checked = True) And txtAlertTo.Text.Length = 0 Then
                        ErrProv.SetError(txtAlertTo, "Please specify the alert recipient")
                        txtAlertTo.Focus()
                        Return
                    End If
                End If

                Step5.Visible = False
                Step6.Visible = True
                lblStep.Text = S6

                ' On the last step Next is swapped for Finish, and Finish becomes the AcceptButton
                ' so Enter saves the schedule.
                cmdNext.Visible = False

                cmdFinish.Visible = True
                Me.AcceptButton = cmdFinish
            Case Else
                Exit Sub
        End Select

        ' Reached only when the branch finishes without returning; for example, leaving step 3
        ' with one destination moves nStep from 3 to 4.
        nStep = nStep + 1
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtName.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    Private Sub cmdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim sFolder(1) As String
        Dim clsFolder As New frmFolders

        ' Element 0 is the folder path shown to the user and element 1 goes into Tag, which
        ' cmdFinish_Click writes unquoted as Parent, so it must hold a number.
        sFolder = clsFolder._GetFolder("Please select the folder")

        ' An empty result or the Desktop entry leaves the earlier choice in place.
        If sFolder(0) = "" Or sFolder(0) = "Desktop" Then Exit Sub

        txtFolder.Text = sFolder(0)
        txtFolder.Tag = sFolder(1)
    End Sub

    Private Sub cmbReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReport.SelectedIndexChanged
        ' Every step below runs even if an earlier one fails, so a report whose record source is
        ' not a saved query leaves lsvParameters and txtFormula empty.
        On Error Resume Next

        Dim I As Integer

        lsvParameters.Items.Clear()
        txtFormula.Text = String.Empty

        oErr._ResetError(sender, ErrProv)

        oErr._BusyProgress(20, "Loading MS Access...")

        ' A new Access instance is started for each report selection and quit at the end of this
        ' handler.
        oAcc = New Access.Application

        oErr._BusyProgress(40, "Opening database...", True)

        oAcc.OpenCurrentDatabase(txtDBLoc.Text, False, txtDBPassword.Text)

        oAcc.Visible = False

        oErr._BusyProgress(60, "Opening report...")

        ' Opens the report hidden in design view only to read its RecordSource property.
        oAcc.DoCmd.OpenReport(cmbReport.Text, Access.AcView.acViewDesign, _
        Type.Missing, Type.Missing, Access.AcWindowMode.acWindowHidden, Type.Missing)

        'get the report's parent query
        'and get its parameters
        Dim sQueryName As String

        sQueryName = oAcc.Reports(cmbReport.Text).RecordSource

        ' The source query's SQL becomes the selection formula that cmdAdvanced edits and
        ' cmdFinish saves.
        txtFormula.Text = oAcc.CurrentDb.QueryDefs(sQueryName).SQL

        'if the query has params then
        'get them
        Dim oItem As ListViewItem

        oErr._BusyProgress(80, "Querying report parameters...")

        If oAcc.CurrentDb.QueryDefs(sQueryName).Parameters.Count > 0 Then
            'show the parameters in the listview
            For I = 0 To oAcc.CurrentDb.QueryDefs(sQueryName).Parameters.Count - 1
                oItem = lsvParameters.Items.Add(oAcc.CurrentDb.QueryDefs(sQueryName).Parameters(I).Name)
                ' The DAO parameter type is kept in Tag and passed to frmParameters as text by
                ' Button1_Click.
                oItem.Tag = oAcc.CurrentDb.QueryDefs(sQueryName).Parameters(I).Type
            Next
        End If

        oErr._BusyProgress(90, "Closing report...")

        oAcc.DoCmd.Close(Access.AcObjectType.acReport, Me.cmbReport.Text, Access.AcCloseSave.acSaveNo)

        oErr._BusyProgress(95, "Quiting MS Access...")

        oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)

        oAcc = Nothing

        oErr._BusyProgress(, , True)

        ' Next is enabled here even when loading failed, because On Error Resume Next reaches this
        ' line in every case.
        cmdNext.Enabled = True
    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    Private Sub txtDBLoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBLoc.TextChanged
        oErr._ResetError(sender, ErrProv)

        ' Connect is usable only while a database path is present.
        If txtDBLoc.Text.Length = 0 Then
            cmdConnect.Enabled = False
        Else
            cmdConnect.Enabled = True
        End If

    End Sub

    Private Sub txtAlertTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlertTo.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub



    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        ' The spinner is only enabled or disabled here; cmdFinish_Click saves its value whether or
        ' not the box is checked.
        If chkAssumeFail.Checked = True Then
            cmbAssumeFail.Enabled = True
        Else
            cmbAssumeFail.Enabled = False
        End If
    End Sub

    Private Sub chkBlankReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlankReport.CheckedChanged
        If chkBlankReport.Checked = True Then
            grpBlank.Visible = True
        Else
            ' Clearing the options and texts when checks are turned off means neither the step 5
            ' check nor cmdFinish_Click sees values from an earlier choice.
            grpBlank.Visible = False
            optAlert.Checked = False
            optAlertandReport.Checked = False
            optIgnore.Checked = False

            txtAlertTo.Text = String.Empty
            txtBlankMsg.Text = String.Empty


        End If
    End Sub

    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Mirrors cmdNext_Click but does no checking; BringToFront is needed because all six
        ' panels sit at the same location.
        Select Case nStep
            Case 6
                Step6.Visible = False
                Step5.Visible = True
                lblStep.Text = S5
                Step5.BringToFront()
                ' Leaving step 6 brings Next back and makes it the AcceptButton again.
                cmdNext.Visible = True
                cmdFinish.Visible = False
                Me.AcceptButton = cmdNext
            Case 5
                Step5.Visible = False
                Step4.Visible = True
                Step4.BringToFront()
                lblStep.Text = S4
            Case 4
                Step4.Visible = False
                Step3.Visible = True
                lblStep.Text = S3
                Step3.BringToFront()
            Case 3
                Step3.Visible = False
                Step2.Visible = True
                Step2.BringToFront()
                lblStep.Text = S2
            Case 2
                Step2.Visible = False
                Step1.Visible = True
                Step1.BringToFront()
                lblStep.Text = S1
            ' On step 1 Back stays enabled but ends here, so nStep never drops below 1.
            Case Else
                Exit Sub
        End Select

        nStep = nStep - 1
    End Sub

    Private Sub cmdConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Dim oDB As DAO.Database
        Dim oEngine As New DAO.DBEngine
        Dim oDoc As DAO.Document
        Dim sLoc As String = txtDBLoc.Text

        Try
            ' DAO takes the password as a connect string; an empty password gives ";PWD=".
            oDB = oEngine.OpenDatabase(sLoc, False, False, _
            ";PWD=" & Me.txtDBPassword.Text)


            cmbReport.Enabled = True
            ' The list is rebuilt on each connect; picking an entry then runs
            ' cmbReport_SelectedIndexChanged to load parameters.
            cmbReport.Items.Clear()

            'find all reports within the container
            'and add them to the combobox
            For Each oDoc In oDB.Containers("reports").Documents
                cmbReport.Items.Add(oDoc.Name)
            Next

            oDB.Close()
            oDB = Nothing
        Catch ex As Exception
            If oDB IsNot Nothing Then oDB.Close()
            ' Any DAO failure, such as a wrong path or password, shows this message and leaves the
            ' report list as it was.
            _ErrorHandle("Could not connect to the selected database. Please make sure that you have entered the correct path and that you have entered a valid password", Err.Number, "cmdDBLoc_Click", 0, "")
            Exit Sub
        End Try
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        ' Any error before the Resume Next further down jumps to ErrorHandler, which reports it and
        ' keeps whatever rows were already written.
        On Error GoTo ErrorHandler
        Dim lnID As Integer
        Dim clsMarsData As New clsMarsData
        Dim oTree As TreeView
        Dim sFullPath As String = ""


        oErr._BusyProgress(10, "Validating user data...")

        If ucSet.chkNoEnd.Checked = True Then
            ' With no end date, the end is pushed 1000 years ahead instead of storing an empty
            ' value.
            ucSet.EndDate.Value = Now.AddYears(1000)
        End If

        oErr._BusyProgress(30, "Saving report data...")

        lnID = clsMarsData._CreateDataID()

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String

        ' The column order here must match the order of the values built in sVals.
        sCols = "ReportID,DatabasePath,ReportName,Parent,DatabasePassword,ReportTitle,Retry,AssumeFail,CheckBlank,SelectionFormula,Owner"

        ' CInt of a Boolean gives -1 for True and 0 for False, so CheckBlank is stored as -1 or 0;
        ' Parent comes from txtFolder.Tag without quotes.
        sVals = lnID & ",'" & SQLPrepare(txtDBLoc.Text) & "','" & _
        SQLPrepare(cmbReport.Text) & "'," & _
        txtFolder.Tag & ",'" & _
        SQLPrepare(txtDBPassword.Text) & "','" & SQLPrepare(txtName.Text) & "'," & _
        cmbRetry.Value & "," & cmbAssumeFail.Value & "," & CInt(chkBlankReport.Checked) & ",'" & SQLPrepare(txtFormula.Text) & "','" & gUser & "'"

        SQL = "INSERT INTO ReportAttr(" & sCols & ") VALUES (" & sVals & ")"

        Dim rnk As Boolean = clsMarsData._WriteData(SQL)

        If rnk = False Then
            oErr._BusyProgress(, , True)
            MessageBox.Show("The schedule could not be saved.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            'then insert into the schedule table

            ucSet.IsValidWizard = True

            ' The schedule gets its own ID from _CreateDataID, separate from the report ID lnID
            ' that it refers to.
            Dim nScheduleID As Integer = clsMarsData._CreateDataID()

            oErr._BusyProgress(50, "Saving schedule data...")

            ' NextRun joins the start date and the run time; for example, a start of 1 March with
            ' RunAt 09:30 gives that date followed by 09:30 in the formats of ConDate and ConTime.
            With ucSet
                SQL = "INSERT INTO ScheduleAttr(ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,ReportID,Description,KeyWord,CalendarName) " & _
            "VALUES(" & _
            nScheduleID & ",'" & .sFrequency & "','" & ConDate(ucSet.StartDate.Value) & " " & ConTime(ucSet.StartDate.Value) & "','" & ConDate(ucSet.EndDate.Value) & " " & ConTime(ucSet.EndDate.Value) & "','" & ConDate(.StartDate.Value.Date) & " " & ConTime(ucSet.RunAt.Value) & "','" & _
            .RunAt.Value.ToShortTimeString & "'," & CInt(ucSet.chkRepeat.Checked) & "," & _
            .cmbRpt.Value & ",'" & _
            .RepeatUntil.Value.ToShortTimeString & "'," & Convert.ToInt32(ucSet.chkStatus.Checked) & "," & _
            lnID & ",'" & SQLPrepare(txtDesc.Text) & "','" & SQLPrepare(txtKeyWord.Text) & "','" & SQLPrepare(.cmbCustom.Text) & "')"
            End With


            rnk = clsMarsData._WriteData(SQL)

            If rnk = False Then
                ' If the schedule row fails, the report row just inserted is removed so no report
                ' is left without a schedule.
                clsMarsData._WriteData("DELETE FROM ReportAttr WHERE ReportID = " & lnID & " AND PackID = 0")
                oErr._BusyProgress(, , True)
                MessageBox.Show("The schedule could not be saved.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                'insert into the destination table

                oErr._BusyProgress(75, "Saving destination data...")

                SQL = "UPDATE DestinationAttr SET ReportID =" & lnID & ",PackID = 0 WHERE ReportID = 99999"

                rnk = clsMarsData._WriteData(SQL)

                If rnk = False Then
                    ' If the destination update fails, both new rows are deleted; the parameter,
                    ' task and printer updates below are not checked.
                    clsMarsData._WriteData("DELETE FROM ScheduleAttr WHERE ReportID = " & lnID & " AND PackID = 0")
                    clsMarsData._WriteData("DELETE FROM ReportAttr WHERE ReportID = " & lnID & " AND PackID = 0")
                    oErr._BusyProgress(, , True)
                    MessageBox.Show("The schedule could not be saved.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Schedule options under 99999 move to nScheduleID once the ScheduleAttr row is kept.
                MarsCommon.Execute("UPDATE ScheduleOptions SET ScheduleID = ? WHERE ScheduleID = 99999", nScheduleID)

                ' Parameter values saved by frmParameters under 99999, the ID Button1_Click passes
                ' to _SetParameters, are moved to the new report.
                SQL = "UPDATE ReportParameter SET ReportID =" & lnID & " WHERE ReportID = 99999"

                oErr._BusyProgress(90, "Saving report parameters...")

                clsMarsData._WriteData(SQL)

                SQL = "UPDATE Tasks SET ScheduleID = " & nScheduleID & " WHERE ScheduleID = 99999"

                clsMarsData._WriteData(SQL)

                SQL = "UPDATE PrinterAttr SET PackID =0, " & _
                        "ReportID =" & lnID & " WHERE ReportID =99999"

                clsMarsData._WriteData(SQL)

                If chkBlankReport.Checked = True Then
                    Dim blanktype As String

                    ' If no option is selected, blanktype stays empty and is stored that way.
                    If Me.optAlert.Checked = True Then
                        blanktype = "Alert"
                    ElseIf optAlertandReport.Checked = True Then
                        blanktype = "AlertandReport"
                    ElseIf optIgnore.Checked = True Then
                        blanktype = "Ignore"
                    End If

                    oErr._BusyProgress(95, "Cleaning up...")

                    SQL = "INSERT INTO BlankReportAlert(" & _
                    "BlankID,Type,[To],Msg,ReportID) " & _
                    "VALUES (" & clsMarsData._CreateDataID & ",'" & _
                    blanktype & "','" & txtAlertTo.Text.Replace("'", "''") & "','" & _
                    txtBlankMsg.Text.Replace("'", "''") & "'," & lnID & ")"

                    clsMarsData._WriteData(SQL)

                End If
            End If

            ' Only users whose role is not administrator get an explicit view entry for the new
            ' schedule.
            If gRole.ToLower <> "administrator" Then
                Dim oUser As New clsMarsUsers
                oUser._AssignView(lnID, gUser, clsMarsUsers.enViewType.ViewSingle)
            End If

            ' From here on errors are ignored, so a failed view refresh or tree lookup cannot stop
            ' the form from closing.
            On Error Resume Next

            oErr._RefreshView(oWindow(nWindowCurrent))

            Me.Close()

            oErr._BusyProgress(, , True)

            On Error Resume Next
            Dim nIndex As Integer


            ' The last part of the folder path names the node to find; for "Reports\Monthly" the
            ' upper bound is 1 and "Monthly" is searched.
            nIndex = Split(txtFolder.Text, "\").GetUpperBound(0)

            oTree = oWindow(nWindowCurrent).tvFolders

            oErr._FindNode(Split(txtFolder.Text, "\")(nIndex), oTree, oTree.Nodes(0))

        End If

        Exit Sub

ErrorHandler:
        _ErrorHandle(Err.Description, Err.Number, "cmdFinish_Click", 0, "")
        oErr._BusyProgress(, , True)
        Exit Sub
    End Sub

    Private Sub cmdAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oAdvanced As New frmReportAdvanced
        Dim sCriteria As String

        sCriteria = oAdvanced.GetFormula(txtFormula.Text, False, Nothing)

        ' An empty result from GetFormula keeps the current formula.
        If sCriteria = "" Then
            Exit Sub
        Else
            txtFormula.Text = sCriteria
        End If
    End Sub

    ''' <summary>
    ''' Also called from cmdNext_Click when the user chooses to edit blank parameters.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        If lsvParameters.Items.Count = 0 Then Return

        Dim I As Integer = 0

        Dim oParams As New frmParameters
        Dim sValues() As String
        Dim oItem As ListViewItem

        ReDim oParams.sParName(lsvParameters.Items.Count - 1)
        ReDim oParams.sParValue(lsvParameters.Items.Count - 1)
        ReDim oParams.sParType(lsvParameters.Items.Count - 1)

        For Each oItem In lsvParameters.Items
            oParams.sParName(oItem.Index) = oItem.Text

            Try
                If oItem.SubItems(1) IsNot Nothing Then
                    oParams.sParValue(oItem.Index) = oItem.SubItems(1).Text
                End If
            Catch
                ' A row with no value subitem throws on SubItems(1), and the editor then gets an
                ' empty value for it.
                oParams.sParValue(oItem.Index) = String.Empty
            End Try

            oParams.sParType(oItem.Index) = CStr(oItem.Tag)

        Next

        sValues = oParams._SetParameters(99999)

        ' Nothing is returned when the editor is cancelled, leaving the list unchanged.
        If sValues Is Nothing Then Return

        ' Values are written back by position, so sValues must have one entry per row.
        For I = 0 To lsvParameters.Items.Count - 1
            Dim oItm As ListViewItem = Me.lsvParameters.Items(I)

            Try
                If oItm.SubItems(1) Is Nothing Then
                    oItm.SubItems.Add(sValues(I))
                Else
                    oItm.SubItems(1).Text = sValues(I)
                End If
            Catch
                oItm.SubItems.Add(sValues(I))
            End Try
        Next

    End Sub

    Private Sub cmdAlertTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdAlertTo.MouseUp
        ' The MAPI entry is disabled when the mail type is not MAPI and is not enabled again while
        ' the form is open.
        If MailType <> gMailType.MAPI Then
            mnuMAPI.Enabled = False
        End If

        ' Shows the address-book menu at the point where the mouse button was released on the
        ' button.
        mnuContacts.Show(cmdAlertTo, New Point(e.X, e.Y))
    End Sub

    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        Dim oMsg As New clsMarsMessaging

        oMsg.OutlookAddresses(txtAlertTo)
    End Sub

    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim oPick As New frmPickContact
        Dim sCols() As String = New String(2) {}

        'scale this form down
        oPick.cmdBcc.Enabled = False
        oPick.cmdCc.Enabled = False
        oPick.txtBcc.Enabled = False
        oPick.txtCc.Enabled = False

        sCols = oPick.PickContact()

        If sCols Is Nothing Then Exit Sub

        ' Adds a separator before appending; for example, "a@x" plus a picked "b@y" gives
        ' "a@x;b@y".
        If txtAlertTo.Text.EndsWith(";") = False And txtAlertTo.Text.Length > 0 Then
            txtAlertTo.Text &= ";"
        End If

        ' Only the first returned value is used, and any error from a short array is ignored.
        Try
            txtAlertTo.Text &= sCols(0)
        Catch : End Try
    End Sub

End Class
