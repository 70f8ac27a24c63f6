Partial Class frmPackageProp

    ''' <summary>
    ''' Only builds the controls; no package data is loaded until EditPackage is called.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Used only for _ResetError, which clears the ErrorProvider mark on a control once the user
    ''' edits it.
    ''' </summary>
    Private oUI As New clsMarsUI
    ''' <summary>
    ''' Every read and write in this form goes through this object: _GetData returns an ADODB
    ''' recordset and _WriteData runs UPDATE and DELETE statements.
    ''' </summary>
    Private oData As New clsMarsData
    ''' <summary>
    ''' Used only by cmdAlertTo to fill txtAlertTo from the Outlook address book.
    ''' </summary>
    Private oMsg As New clsMarsMessaging

#Region "Layout code"
    ''' <summary>
    ''' All seven page group boxes share one location and size (152,40, 432 by 360). BringToFront
    ''' decides which page shows, and Label1 serves as the page heading. Pages shown earlier stay
    ''' Visible underneath the one brought forward.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        ' With this on, a failure in any line is skipped and the next line still runs.
        On Error Resume Next
        With grpGeneral
            .Visible = True
            .BringToFront()
        End With
        Label1.Text = "General"
    End Sub

    Private Sub NavBarItem2_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        On Error Resume Next
        With grpSchedule
            .Visible = True
            .BringToFront()
        End With
        Label1.Text = "Schedule"
    End Sub

    Private Sub NavBarItem3_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        On Error Resume Next
        With grpReports
            .Visible = True
            .BringToFront()
        End With
        Label1.Text = "Reports"
    End Sub

    ''' <summary>
    ''' The Output page holds only UcDest, which loads its settings from the package ID in
    ''' EditPackage.
    ''' </summary>
    Private Sub NavBarItem4_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem4.LinkClicked
        On Error Resume Next
        With grpOutput
            .Visible = True
            .BringToFront()
        End With
        Label1.Text = "Output"
    End Sub

    ''' <summary>
    ''' Retry count, the assume-fail timeout and the blank-report options all sit on this page.
    ''' </summary>
    Private Sub NavBarItem5_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem5.LinkClicked
        On Error Resume Next
        With grpErrHandle
            .Visible = True
            .BringToFront()
        End With
        Label1.Text = "Error Handling"
    End Sub

#End Region

    ''' <summary>
    ''' The designer leaves grpReports and grpHistory Visible, so the General page must also be
    ''' brought to the front to be the one that shows first.
    ''' </summary>
    Private Sub frmPackageProp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        Label1.Text = "General"

        Me.grpGeneral.Visible = True
        Me.grpGeneral.BringToFront()

        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Entry point for the dialog. It fills the form from PackageAttr, then ScheduleAttr, then the
    ''' package's reports, and only then opens it modally, so the call blocks until the dialog
    ''' closes.
    ''' </summary>
    Public Function EditPackage(ByVal nPackID As Integer)
        Dim nIndex As Integer = 0

        Dim sSQL As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oRes As ADODB.Recordset
        Dim oItem As ListViewItem


        ' Both PackageAttr and ScheduleAttr are keyed by PackID, so this one clause serves both
        ' queries.
        SQL = " WHERE PackID = " & nPackID

        sSQL = "SELECT * FROM PackageAttr " & SQL

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then

            ' txtID must be set first. UcDest, cmdApply, cmdAddReport, cmdRemoveReport and the
            ' history page all read the package ID back from this hidden box.
            Me.txtID.Text = oRs.Fields("packid").Value
            ' Setting the report ID to 0 together with the package ID, before LoadAll, makes the
            ' destination control load the package's destination.
            Me.UcDest.nReportID = 0
            Me.UcDest.nPackID = CInt(Me.txtID.Text)
            Me.UcDest.LoadAll()


            Me.txtName.Text = oRs.Fields("packagename").Value

            Me.Text = "Package Properties - " & txtName.Text

            ' The folder ID is kept in Tag and the folder name in Text. cmdApply writes the Tag
            ' back as Parent, and cmdLoc replaces both.
            Me.txtFolder.Tag = oRs.Fields("parent").Value

            oRes = oData._GetData("SELECT FolderName FROM Folders WHERE FolderID = " & oRs.Fields("Parent").Value, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Me.txtFolder.Text = oRes.Fields("FolderName").Value

            oRes.Close()

            ' Both NumericUpDown controls are set through Text. cmbAssumeFail has a designer
            ' minimum of 1.
            Me.cmbRetry.Text = oRs.Fields("retry").Value
            Me.cmbAssumeFail.Text = oRs.Fields("assumefail").Value
            Me.chkFailPackage.Checked = Convert.ToBoolean(oRs.Fields("failonone").Value)

            ' A stored timeout above zero ticks chkAssumeFail, whose CheckedChanged handler then
            ' enables cmbAssumeFail. For example, a stored 15 ticks the box and enables the
            ' up-down.
            If cmbAssumeFail.Text > 0 Then Me.chkAssumeFail.Checked = True

            ' Ticking this raises chkBlankReport_CheckedChanged, which shows grpBlank.
            Me.chkBlankReport.Checked = oRs.Fields("checkblank").Value

            ' The alert row written by the wizard or by Apply sets the type, recipients and message.
            oRes = Execute("SELECT * FROM BlankReportAlert WHERE PackID = ?", nPackID)

            If oRes.EOF = False Then
                Me.optAlert.Checked = (oRes("type").Value = "Alert")
                Me.optAlertandReport.Checked = (oRes("type").Value = "AlertandReport")
                Me.optIgnore.Checked = (oRes("type").Value = "Ignore")
                Me.txtAlertTo.Text = oRes("to").Value
                Me.txtBlankMsg.Text = oRes("msg").Value
            End If

            oRes.Close()

        End If

        If Not oRs Is Nothing Then oRs.Close()


        sSQL = "SELECT * FROM ScheduleAttr " & SQL

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            With Me.ucUpdate
                ' Frequency is matched case-insensitively, and only "custom" also restores a
                ' calendar name. An unrecognised value leaves no option selected.
                Select Case oRs("frequency").Value.ToLower
                    Case "daily"
                        .optDaily.Checked = True
                    Case "weekly"
                        .optWeekly.Checked = True
                    Case "week-daily"
                        .optWeekDaily.Checked = True
                    Case "monthly"
                        .optMonthly.Checked = True
                    Case "yearly"
                        .optYearly.Checked = True
                    Case "custom"
                        .optCustom.Checked = True
                        .cmbCustom.Text = oRs("calendarname").Value
                End Select

                ' Status 0 unticks the enabled box; any other value ticks it.
                If oRs("status").Value = 0 Then
                    .chkStatus.Checked = False
                Else
                    .chkStatus.Checked = True
                End If

                ' Both controls get the same schedule ID, and this must happen before LoadTasks so
                ' that the tasks for this schedule are the ones loaded.
                Me.oTask.ScheduleID = oRs("scheduleid").Value
                Me.ucUpdate.ScheduleID = oRs("scheduleid").Value

                ' Description and keyword are stored on ScheduleAttr, not PackageAttr, and
                ' cmdApply writes them back there.
                Me.txtDesc.Text = RemoveNull(oRs("description").Value)
                Me.txtKeyWord.Text = RemoveNull(oRs("keyword").Value)
                Me.oTask.LoadTasks()
                .NextRun.Value = oRs("nextrun").Value
                .EndDate.Value = oRs("enddate").Value
                ' Only the time part of RunAt matters, so today's date is prefixed. For example, a
                ' start time of "09:30" becomes today at 09:30.
                .RunAt.Value = Convert.ToDateTime(Date.Now.Date & " " & oRs("starttime").Value)
                .NextRunTime.Value = oRs("nextrun").Value
                Me.ucUpdate.chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)
                Me.ucUpdate.cmbRpt.Text = oRs("repeatinterval").Value
                Me.ucUpdate.RepeatUntil.Value = oRs("repeatuntil").Value
            End With
        End If

        ' An empty interval becomes 0 so that the field is never blank after loading. This runs
        ' even when no ScheduleAttr row was found.
        If Me.ucUpdate.cmbRpt.Text = "" Then Me.ucUpdate.cmbRpt.Text = 0

        If Not oRs Is Nothing Then oRs.Close()


        ' Each report in the package is joined to its PackagedReportAttr row to get its output
        ' format. The list item text is the title, the Tag is the ReportID used by edit and
        ' remove, and the subitem is the format.
        sSQL = "SELECT r.ReportTitle, r.ReportID, p.OutputFormat FROM ReportAttr r " & _
        "INNER JOIN PackagedReportAttr p ON r.ReportID = p.ReportID WHERE r.PackID =" & nPackID

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                oItem = Me.lsvReports.Items.Add(oRs("reporttitle").Value)
                oItem.Tag = oRs("reportid").Value
                oItem.SubItems.Add(oRs("outputformat").Value)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        ' Shown only after every query has filled the form.
        Me.ShowDialog()
    End Function

    ''' <summary>
    ''' Opens the selected report for editing by the ReportID kept in its Tag. A non-empty returned
    ''' title replaces the list text; an empty one leaves it unchanged.
    ''' </summary>
    Private Sub lsvReports_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvReports.DoubleClick
        On Error Resume Next
        Dim frm As frmPackedReport
        Dim sTitle As String = ""

        If Me.lsvReports.SelectedItems.Count = 0 Then Exit Sub

        frm = New frmPackedReport

        Dim oItem As ListViewItem = Me.lsvReports.SelectedItems(0)

        sTitle = frm._EditReport(oItem.Tag)

        If sTitle <> "" Then oItem.Text = sTitle
    End Sub

    ''' <summary>
    ''' Validation runs as ElseIf chains, so within a chain only the first branch whose condition
    ''' holds is evaluated. The assume-fail and blank-report checks are reached after the repeat checks. Each failed
    ''' check brings a page forward, marks the control with ep, focuses it and exits before anything
    ''' is written.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        On Error GoTo ApplyError

        Dim dRepeatInterval As Double = 0
        Dim sch As ucScheduleUpdate

        Dim strFailOnBlank As String = ""

        If txtName.Text = "" Then
            ep.SetError(Me.txtName, "Please enter a name for the package")
            Me.txtName.Focus()
            With Me.grpGeneral
                .Visible = True
                .BringToFront()
            End With
            Label1.Text = "General"
            Exit Sub
        ElseIf txtFolder.Text = "" Then
            With Me.grpGeneral
                ep.SetError(Me.txtFolder, "Please select the parent folder")
                .Visible = True
                Me.txtFolder.Focus()
                .BringToFront()
                Label1.Text = "General"
                Exit Sub
            End With
        ElseIf ucUpdate.chkRepeat.Checked = True Then
            With grpSchedule
                If Me.ucUpdate.cmbRpt.Text = "" Then
                    .Visible = True
                    .BringToFront()
                    Label1.Text = "Schedule"
                    ep.SetError(ucUpdate.cmbRpt, "Please set the repeat interval")
                    ucUpdate.cmbRpt.Focus()
                    Exit Sub
                ElseIf Me.ucUpdate.RepeatUntil.Value < Me.ucUpdate.RunAt.Value Then
                    .Visible = True
                    .BringToFront()
                    Label1.Text = "Schedule"
                    ep.SetError(Me.ucUpdate.RepeatUntil, "The 'repeat until' time cannot be before the execution time")
                    ucUpdate.RepeatUntil.Focus()
                    Exit Sub
                End If
            End With
        End If

        If chkAssumeFail.Checked = True And cmbAssumeFail.Text = "" Then
            With grpErrHandle
                Me.grpErrHandle.Visible = True
                Me.grpErrHandle.BringToFront()
                Label1.Text = "Error Handling"
                ep.SetError(Me.cmbAssumeFail, "Please select the amount before a schedule is assumed as failed")
                Me.cmbAssumeFail.Focus()
                Exit Sub
            End With
        ElseIf Me.chkBlankReport.Checked = True Then
            ' Recipients are needed only when one of the two alert options is chosen; "Ignore the
            ' report" needs none.
            If (Me.optAlert.Checked = True Or _
                   Me.optAlertandReport.Checked = True) And _
                   Me.txtAlertTo.Text = "" Then
                Me.grpErrHandle.Visible = True
                Me.grpErrHandle.BringToFront()
                ep.SetError(txtAlertTo, "Please specify the blank report alert recipients")
                txtAlertTo.Focus()
                Label1.Text = "Error Handling"
                Exit Sub
            End If
        End If

        Dim SQL As String
        Dim sSQL As String

        ' Both UPDATEs are limited to the package loaded by EditPackage.
        SQL = " WHERE PackID = " & Me.txtID.Text

        ' Single quotes in the name are doubled for the SQL literal. Check boxes are stored as 0
        ' or 1 through Convert.ToInt32, for example True becomes 1.
        sSQL = "UPDATE PackageAttr SET PackageName = '" & _
        txtName.Text.Replace("'", "''") & "',Parent = " & Me.txtFolder.Tag & ",Retry = " & _
        cmbRetry.Text.Replace("'", "''") & _
        ",AssumeFail = " & cmbAssumeFail.Text & _
        ",CheckBlank = " & Convert.ToInt32(chkBlankReport.Checked) & _
        ",FailOnOne = " & Convert.ToInt32(Me.chkFailPackage.Checked)
        sSQL = sSQL & SQL

        oData._WriteData(sSQL)

        ' The alert row is replaced as the wizard writes it: only while blank checks are on, with
        ' the type of the checked option.
        Execute("DELETE FROM BlankReportAlert WHERE PackID = ?", CInt(txtID.Text))

        If chkBlankReport.Checked = True Then
            If optAlert.Checked = True Then
                strFailOnBlank = "Alert"
            ElseIf optAlertandReport.Checked = True Then
                strFailOnBlank = "AlertandReport"
            ElseIf optIgnore.Checked = True Then
                strFailOnBlank = "Ignore"
            End If

            Execute("INSERT INTO BlankReportAlert(BlankID,Type,[To],Msg,PackID) VALUES (?,?,?,?,?)", _
            oData._CreateDataID, strFailOnBlank, txtAlertTo.Text, txtBlankMsg.Text, CInt(txtID.Text))
        End If

        With Me.ucUpdate
            ' The interval is read only when repeat is ticked; otherwise 0 is stored. For example,
            ' cmbRpt "15" is written as 15.
            If .chkRepeat.Checked = True Then
                dRepeatInterval = CType(.cmbRpt.Text, Double)
            End If

            ' NextRun joins the date from the NextRun picker with the time from RunAt. StartTime
            ' stores only the RunAt time, which EditPackage later pairs with the current date.
            sSQL = "UPDATE ScheduleAttr SET Frequency = '" & .sFrequency & _
            "', EndDate = '" & ConDate(.EndDate.Value) & " " & ConTime(.EndDate.Value) & _
            "', NextRun = '" & ConDate(.NextRun.Value) & " " & ConTime(.RunAt.Value) & _
            "', StartTime = '" & ConTime(.RunAt.Value) & "', Repeat = " & _
            Convert.ToInt32(.chkRepeat.Checked) & ",RepeatInterval = '" & dRepeatInterval & _
            "',Status = " & Convert.ToInt32(.chkStatus.Checked) & _
            ",RepeatUntil = '" & ConDate(.RepeatUntil.Value) & " " & ConTime(.RepeatUntil.Value) & "',Description = '" & _
            SQLPrepare(txtDesc.Text) & "',KeyWord = '" & SQLPrepare(txtKeyWord.Text) & "', CalendarName ='" & SQLPrepare(.cmbCustom.Text) & "' "
            sSQL = sSQL & SQL
        End With

        oData._WriteData(sSQL)

        ' A disabled Apply button marks the form as saved. Each change handler below enables it
        ' again.
        Me.cmdApply.Enabled = False
        Exit Sub
ApplyError:
        MessageBox.Show(Err.Description, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Saves through the Apply handler, closes the dialog, then refreshes the current main window
    ''' view so it reflects the edited package.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        On Error Resume Next

        Dim ok As Integer = 1

        Call cmdApply_Click(sender, e)

        If Me.cmdApply.Enabled = True Then Exit Sub

        Me.Close()

        With New clsMarsUI
            ._RefreshView(MarsGlobal.oWindow(MarsGlobal.nWindowCurrent))
        End With

    End Sub

    ''' <summary>
    ''' Every edit handler follows this pattern: clear the sender's error mark and enable Apply.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        On Error Resume Next
        oUI._ResetError(sender, ep)
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' _GetFolder returns the folder name in s(0) and its ID in s(1). An empty choice or "Desktop"
    ''' leaves the current folder in place. txtFolder is read-only, so this is the only way to
    ''' change the folder.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        On Error Resume Next
        Dim f As New frmFolders
        Dim s(1) As String

        s = f._GetFolder("Please select the folder")

        If s(0) <> "" And s(0) <> "Desktop" Then
            Me.txtFolder.Text = s(0)
            Me.txtFolder.Tag = s(1)
        End If
        oUI._ResetError(sender, ep)
    End Sub

    Private Sub cmbRetry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oUI._ResetError(sender, ep)
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub cmbAssumeFail_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oUI._ResetError(sender, ep)
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtAlertTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlertTo.TextChanged
        oUI._ResetError(sender, ep)
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes nothing itself. The new report's number is one more than the number before the first
    ''' colon in the title of the package's highest ReportID, so "3:Sales" gives 4. With no
    ''' recordset it starts at 1.
    ''' </summary>
    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        On Error Resume Next

        oUI._ResetError(Me.lsvReports, ep)
        Me.cmdApply.Enabled = True

        Dim f As New frmPackedReport
        Dim oItem As ListViewItem
        Dim nID As Integer
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim Ret() As String

        SQL = "SELECT ReportTitle FROM ReportAttr WHERE ReportID = " & _
        "(SELECT MAX(ReportID) FROM ReportAttr WHERE PackID =" & txtID.Text & ")" & _
        " AND PackID =" & Me.txtID.Text

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then
            nID = 1
        Else
            Dim temp As String = oRs(0).Value

            nID = temp.Split(":")(0)

            nID += 1

            oRs.Close()
        End If

        ' _AddReport returns the title, the report ID and the format, in that order; they become
        ' the list text, the Tag and the subitem.
        Ret = f._AddReport(nID, txtID.Text)

        ' All three values are Nothing when the dialog was cancelled or the report was not stored.
        If Ret(0) = "" Then Exit Sub

        oItem = Me.lsvReports.Items.Add(Ret(0))
        oItem.Tag = Ret(1)
        oItem.SubItems.Add(Ret(2))

    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        oUI._ResetError(sender, ep)
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub chkCompress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' cmbAssumeFail is editable only while this box is ticked; the designer starts it disabled.
    ''' </summary>
    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        Me.cmbAssumeFail.Enabled = chkAssumeFail.Checked
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' The blank-report options and recipients show only while checking is on.
    ''' </summary>
    Private Sub chkBlankReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlankReport.CheckedChanged
        If chkBlankReport.Checked = True Then
            Me.grpBlank.Visible = True
        Else
            Me.grpBlank.Visible = False
        End If
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub optAlert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAlert.CheckedChanged
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub optAlertandReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAlertandReport.CheckedChanged
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub optIgnore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIgnore.CheckedChanged
        Me.cmdApply.Enabled = True
    End Sub


    Private Sub txtBlankMsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBlankMsg.TextChanged
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' The address picker works only for MAPI mail. With any other mail type, recipients must be
    ''' typed into txtAlertTo.
    ''' </summary>
    Private Sub cmdAlertTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlertTo.Click

        If MarsGlobal.MailType = gMailType.MAPI Then
            Me.oMsg.OutlookAddresses(Me.txtAlertTo)
        End If
    End Sub

    ''' <summary>
    ''' Deletion takes effect at once, not on Apply, so Cancel does not bring the report back.
    ''' </summary>
    Private Sub cmdRemoveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim res As DialogResult

        res = MessageBox.Show("Delete the selected report from the package?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If res = DialogResult.Yes Then
            Dim sSQL As String
            Dim SQL As String

            ' The same WHERE clause, on ReportID and PackID, is used for both the report row and
            ' its parameters.
            SQL = " WHERE ReportID = " & Me.lsvReports.SelectedItems(0).Tag & " AND PackID = " & Me.txtID.Text
            sSQL = "DELETE FROM ReportAttr " & SQL
            oData._WriteData(sSQL)

            sSQL = "DELETE FROM ReportParameter " & SQL
            oData._WriteData(sSQL)

            Me.lsvReports.Items.Remove(Me.lsvReports.SelectedItems(0))
        End If
    End Sub

    Private Sub NavBarItem7_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem7.LinkClicked
        Label1.Text = "Custom Tasks"
        With grpTasks
            .Visible = True
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' The sort suffix follows the current radio button. grpHistory is Visible from the designer,
    ''' so bringing it forward is enough to show it.
    ''' </summary>
    Private Sub NavBarItem6_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem6.LinkClicked
        Dim oSched As clsMarsScheduler = New clsMarsScheduler
        Dim SortCol As String

        If optAsc.Checked = True Then
            SortCol = " ASC "
        Else
            SortCol = " DESC"
        End If

        oSched._DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, CInt(Me.txtID.Text), SortCol)

        Label1.Text = e.Link.Caption
        grpHistory.BringToFront()
    End Sub

    ''' <summary>
    ''' The ID guard matters because the designer sets optAsc.Checked during InitializeComponent,
    ''' which raises this event before EditPackage has set the ID. grpSort stays disabled while the
    ''' tree is redrawn.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        If txtID.Text.Length = 0 Then
            Exit Sub
        End If

        grpSort.Enabled = False

        Dim oSched As clsMarsScheduler = New clsMarsScheduler

        oSched._DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, CInt(Me.txtID.Text), " ASC ")

        grpSort.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirrors optAsc_CheckedChanged, but always redraws in descending order.
    ''' </summary>
    Private Sub optDesc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        If txtID.Text.Length = 0 Then
            Exit Sub
        End If

        grpSort.Enabled = False

        Dim oSched As clsMarsScheduler = New clsMarsScheduler

        oSched._DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, CInt(Me.txtID.Text), " DESC")

        grpSort.Enabled = True
    End Sub

    Private Sub lsvReports_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvReports.SelectedIndexChanged

    End Sub


End Class
