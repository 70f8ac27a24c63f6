''' <summary>
''' The form is a six-panel wizard driven by nStep. cmdNext checks the current panel before it moves
''' forward, and cmdBack moves back with no checks. cmdFinish writes the collected settings to the
''' database, and cmdCancel discards them.
''' </summary>
Public Class frmPackWizard
    ''' <summary>
    ''' nStep holds the number of the panel on show, from 1 to 6. The Back and Next handlers change
    ''' it by exactly one, and only after they have swapped panels; on Case Else they exit without
    ''' touching it.
    ''' </summary>
    Dim nStep As Integer
    Dim sFrequency As String
    ''' <summary>
    ''' oErr is shared by every handler. It clears error-provider marks, drives the busy progress
    ''' display, refreshes the main window's view and finds tree nodes after saving.
    ''' </summary>
    Dim oErr As New clsMarsUI
    ''' <summary>
    ''' lblStep shows one of these captions after each move; the designer starts it with the same
    ''' text as S1.
    ''' </summary>
    Const S1 As String = "Step 1: Package Setup"
    Const S2 As String = "Step 2: Schedule Setup"
    Const S3 As String = "Step 3: Destination Setup"
    Const S4 As String = "Step 4: Add Reports"
    Const S5 As String = "Step 5: Exceptions"
    Const S6 As String = "Step 6: Custom Tasks"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' _GetFolder returns two strings: element 0 is the path shown in txtFolder, and element 1 goes
    ''' into its Tag. cmdFinish later writes that Tag as the Parent column of PackageAttr. The
    ''' designer's Tag starts at "1".
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sFolder(1) As String

        sFolder = oFolder._GetFolder("Please select the folder")

        ' An empty result or "Desktop" leaves the earlier folder choice, including its Tag,
        ' unchanged.
        If sFolder(0) = "" Then
            Exit Sub
        ElseIf sFolder(0) = "Desktop" Then
            Exit Sub
        Else
            txtFolder.Text = sFolder(0)
            txtFolder.Tag = sFolder(1)
        End If
    End Sub

    Private Sub frmPackWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When this check fails, the load returns before nStep is set. nStep then stays 0, so Next
        ' and Back both fall to Case Else and do nothing.
        If MarsCommon._CheckScheduleCount = False Then
            Return
        End If
        Dim I As Integer = 0

        nStep = 1

        ucSet.cmbRpt.Text = 0

        UcDest.isPackage = True

        ' The end date is pushed a century ahead so that step 2's start-after-end check passes
        ' unless the user changes it.
        ucSet.EndDate.Value = Now.AddYears(100)

        FormatForWinXP(Me)

        lblStep.Text = S1

        ' The MAPI address-book item is disabled unless MailType is MAPI; the other contacts item
        ' stays available.
        If MailType <> gMailType.MAPI Then mnuMAPI.Enabled = False

    End Sub

    ''' <summary>
    ''' Editing a field that validation has flagged clears its error mark, so a stale message does
    ''' not stay after the input is fixed.
    ''' </summary>
    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        oErr._ResetError(cmdLoc, ErrProv)
    End Sub

    ''' <summary>
    ''' The blank-report options, and the alert-recipient checks in cmdNext step 5 and cmdFinish,
    ''' apply only while this box is checked.
    ''' </summary>
    Private Sub chkBlankReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlankReport.CheckedChanged
        If chkBlankReport.Checked = True Then
            grpBlank.Visible = True
        Else
            grpBlank.Visible = False
        End If
    End Sub

    Private Sub txtAlertTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlertTo.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    ''' <summary>
    ''' Each case hides the current panel and shows the one before it. Going back from 6 restores
    ''' Next, hides Finish and makes Next the Enter-key button again, undoing what step 5 set up.
    ''' Going back to 1 disables Back.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 6
                Step6.Visible = False
                Step5.Visible = True
                Step5.BringToFront()
                Me.lblStep.Text = S5
                cmdNext.Visible = True
                cmdFinish.Visible = False
                Me.AcceptButton = cmdNext
            Case 5
                Step5.Visible = False
                Step4.Visible = True
                Step4.BringToFront()
                Me.lblStep.Text = S4
            Case 4
                Step4.Visible = False
                Step3.Visible = True
                Step3.BringToFront()
                Me.lblStep.Text = S3
            Case 3
                Step3.Visible = False
                Step2.Visible = True
                Step2.BringToFront()
                Me.lblStep.Text = S2
            Case 2
                Step2.Visible = False
                Step1.Visible = True
                Step1.BringToFront()
                cmdBack.Enabled = False
                Me.lblStep.Text = S1
            Case Else
                Exit Sub
        End Select
        nStep = nStep - 1
    End Sub

    ''' <summary>
    ''' A failed check marks the control, focuses it where the code does so, and exits before nStep
    ''' is incremented, so the wizard stays on the same panel.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim SQL As String
        Dim oData As clsMarsData = New clsMarsData

        Select Case nStep
            Case 1
                If txtName.Text = "" Then
                    ErrProv.SetError(txtName, "Please provide a name for this schedule")
                    txtName.Focus()
                    Exit Sub
                ElseIf txtFolder.Text = "" Then
                    ErrProv.SetError(cmdLoc, "Please select the destination folder")
                    cmdLoc.Focus()
                    Exit Sub
                ElseIf oData._IsDuplicate("PackageAttr", "PackageName", txtName.Text, True) = True Then
                    ErrProv.SetError(txtName, "A package schedule already exist with this name")
                    txtName.Focus()
                    Exit Sub
                End If

                Step1.Visible = False
                Step2.Visible = True
                Me.lblStep.Text = S2
                cmdBack.Enabled = True
            Case 2
                ' If the start date is later than the end date, even by one day, the wizard does
                ' not advance.
                If ucSet.StartDate.Value > ucSet.EndDate.Value Then
                    ErrProv.SetError(ucSet.StartDate, "Please select a valid date range")
                    ucSet.StartDate.Focus()
                    Exit Sub
                End If

                ' With repeat on, both an interval and a repeat-until time no earlier than RunAt
                ' are required. The custom-calendar check sits in the ElseIf, so it runs only when
                ' repeat is off; an empty entry or "[New]" is rejected.
                If ucSet.chkRepeat.CheckState = CheckState.Checked Then
                    If ucSet.cmbRpt.Text = "" Then
                        ErrProv.SetError(ucSet.cmbRpt, "Please set the repeat interval")
                        ucSet.cmbRpt.Focus()
                        Exit Sub
                    ElseIf ucSet.RepeatUntil.Value < ucSet.RunAt.Value Then
                        ErrProv.SetError(ucSet.RepeatUntil, "The 'repeat until' time cannot be before the execution time")
                        ucSet.RepeatUntil.Focus()
                        Exit Sub
                    End If
                ElseIf ucSet.optCustom.Checked = True _
                And (ucSet.cmbCustom.Text.Length = 0 Or ucSet.cmbCustom.Text = "[New]") Then
                    ErrProv.SetError(ucSet.cmbCustom, "Please select a valid calendar")
                    ucSet.cmbCustom.Focus()
                    Exit Sub
                End If
                Step2.Visible = False
                Step3.Visible = True
                Me.lblStep.Text = S3
            Case 3
                ' At least one destination must be in the list; this check does not move focus.
                If UcDest.lsvDestination.Items.Count = 0 Then
                    ErrProv.SetError(UcDest.lsvDestination, "Please add a destination")
                    Exit Sub
                End If
                Step3.Visible = False
                Step4.Visible = True
                Me.lblStep.Text = S4
            ' Reports are not checked here, so the wizard can move on with an empty report list.
            Case 4

                Step4.Visible = False
                Step5.Visible = True
                Me.lblStep.Text = S5
            Case 5
                ' The alert recipient is needed only when an alert option is chosen; "Ignore"
                ' needs none.
                If chkBlankReport.Checked = True Then
                    If (optAlert.Checked = True Or optAlertandReport.Checked = True) And txtAlertTo.Text.Length = 0 Then
                        ErrProv.SetError(txtAlertTo, "Please enter the alert recipient")
                        txtAlertTo.Focus()
                        Exit Sub
                    End If
                End If

                Step5.Visible = False
                Step6.Visible = True
                Me.lblStep.Text = S6
                ' On the last panel, Next is replaced by Finish, which also becomes the Enter-key
                ' button. cmdBack case 6 reverses this.
                cmdNext.Visible = False
                cmdFinish.Visible = True
                Me.AcceptButton = cmdFinish
            Case Else
                Exit Sub
        End Select
        nStep = nStep + 1
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        oErr._ResetError(sender, ErrProv)
    End Sub

    ''' <summary>
    ''' _AddReport receives the next position (count + 1) and 99999. It returns the report name, an
    ''' ID and the format. The ID is kept in Tag, where cmdRemoveReport and cmdCancel read it. An
    ''' empty name means nothing was added.
    ''' </summary>
    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Dim oItem As ListViewItem
        Dim oSub As ListViewItem.ListViewSubItem
        Dim sVals(2) As String
        Dim oAdd As New frmPackedReport

        sVals = oAdd._AddReport(lsvReports.Items.Count + 1, 99999)

        If sVals(0) = "" Then Exit Sub

        oItem = New ListViewItem
        oSub = New ListViewItem.ListViewSubItem

        oItem.Text = sVals(0)
        oItem.Tag = sVals(1)
        oSub.Text = sVals(2)

        oItem.SubItems.Add(oSub)

        lsvReports.Items.Add(oItem)
    End Sub

    ''' <summary>
    ''' After repeating the step 5 checks, the method writes the rows in order, from package,
    ''' schedule and schedule options through destinations, printers, tasks and the blank-report
    ''' alert to reports. Rows that carry 99999 are moved to the new IDs. Each failure path deletes
    ''' earlier rows and exits with the form still open.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim SQL As String
        Dim sFolders() As String
        Dim nFolderID As Integer
        Dim oData As New clsMarsData
        Dim nPackID As Integer
        Dim oTree As TreeView
        Dim nStep As Integer = 1
        Dim sAlert As String = ""
        Dim nScheduleID As Long
        Dim bWritten As Boolean


        ' cmbAssumeFail is a NumericUpDown whose Text is empty only if the user cleared it.
        If chkAssumeFail.CheckState = CheckState.Checked And cmbAssumeFail.Text = "" Then
            ErrProv.SetError(cmbAssumeFail, "Please state how long before the schedule is assumed as a failure")
            cmbAssumeFail.Focus()
            Exit Sub
        ElseIf chkBlankReport.Checked = True And (optAlert.Checked = True Or optAlertandReport.Checked = True) Then
            If txtAlertTo.Text = "" Then
                ErrProv.SetError(txtAlertTo, "Please specify the alert recipient")
                txtAlertTo.Focus()
                Exit Sub
            End If
        End If

        oErr._BusyProgress(10, "Saving package data...", False)

        ' nPackID is the new package ID. Every later table links to the package through PackID =
        ' nPackID.
        nPackID = oData._CreateDataID

        SQL = "INSERT INTO PackageAttr(PackID,PackageName,Parent,Retry,AssumeFail,CheckBlank,Owner,FailOnOne) VALUES(" & _
        nPackID & ",'" & SQLPrepare(txtName.Text) & "'," & txtFolder.Tag & "," & _
        cmbRetry.Value & "," & cmbAssumeFail.Value & "," & _
        Convert.ToInt32(chkBlankReport.Checked) & ",'" & SQLPrepare(gUser) & "'," & Convert.ToInt32(chkFailPackage.Checked) & ")"

        ' If this first insert fails, nothing has been written yet, so the method only exits.
        If oData._WriteData(SQL) = False Then Exit Sub

        oErr._BusyProgress(30, "Saving schedule data...", False)

        nScheduleID = oData._CreateDataID

        ' Inside this With block, .sFrequency reads ucSet's member, not the form's field. NextRun
        ' joins the start date with the RunAt time through ConDate and ConTime.
        With ucSet
            SQL = "INSERT INTO ScheduleAttr(ScheduleID,Frequency,StartDate,EndDate,NextRun," & _
                    "StartTime,Repeat,RepeatInterval,RepeatUntil,Status,PackID," & _
                    "Description,KeyWord,CalendarName)" & _
            " VALUES(" & nScheduleID & ",'" & .sFrequency & _
            "','" & ConDate(.StartDate.Value) & " " & ConTime(.StartDate.Value) & "','" & ConDate(.EndDate.Value) & " " & ConTime(.EndDate.Value) & "','" & _
            ConDate(.StartDate.Value) & " " & ConTime(.RunAt.Value) & "','" & _
            .RunAt.Value.ToShortTimeString & "'," & _
            Convert.ToInt32(.chkRepeat.Checked) & ",'" & .cmbRpt.Text & _
            "','" & .RepeatUntil.Value.ToShortTimeString & "'," & _
            Convert.ToInt32(.chkStatus.Checked) & "," & nPackID & _
            ",'" & SQLPrepare(txtDesc.Text) & "','" & SQLPrepare(txtKeyWord.Text) & "','" & _
            SQLPrepare(.cmbCustom.Text) & "')"
        End With

        bWritten = oData._WriteData(SQL)

        ' This update runs only when the schedule insert succeeded.
        If bWritten = True Then oData._WriteData("UPDATE ScheduleOptions SET ScheduleID = " & _
        nScheduleID & " WHERE ScheduleID = 99999")

        ' Only the package row exists at this point, so that is the only row deleted.
        If bWritten = False Then
            oData._WriteData("DELETE FROM PackageAttr WHERE PackID = " & nPackID)
            Exit Sub
        End If

        oErr._BusyProgress(50, "Saving destination data...", False)

        ' Destination rows under 99999 are given the new PackID and a ReportID of 0.
        SQL = "UPDATE DestinationAttr SET ReportID =0, PackID = " & _
        nPackID & " WHERE PackID = 99999"

        bWritten = oData._WriteData(SQL)

        ' The two rows written so far, package and schedule, are deleted.
        If bWritten = False Then
            oData._WriteData("DELETE FROM PackageAttr WHERE PackID = " & nPackID)
            oData._WriteData("DELETE FROM ScheduleAttr WHERE PackID = " & nPackID)
            MarsCommon.Execute("UPDATE ScheduleOptions SET ScheduleID = 99999 WHERE ScheduleID = ?", nScheduleID)
            Exit Sub
        End If

        oErr._BusyProgress(50, "Saving printers...", False)

        SQL = "UPDATE PrinterAttr SET ReportID = 0, PackID = " & _
        nPackID & " WHERE PackID = 99999"

        ' The results of the printer and task updates are not checked. Tasks are linked by
        ' ScheduleID, not by PackID.
        oData._WriteData(SQL)

        SQL = "UPDATE Tasks SET ScheduleID = " & nScheduleID & " WHERE ScheduleID = 99999"
        oData._WriteData(SQL)

        ' The alert row is written only when blank checks are on. Its type comes from whichever
        ' option button is checked, and it gets its own ID from _CreateDataID.
        If chkBlankReport.Checked = True Then
            Dim sType As String

            If optAlert.Checked = True Then
                sType = "Alert"
            ElseIf optAlertandReport.Checked = True Then
                sType = "AlertandReport"
            ElseIf optIgnore.Checked = True Then
                sType = "Ignore"
            End If

            oErr._BusyProgress(70, "Saving error handling data...", False)

            SQL = "INSERT INTO BlankReportAlert(BlankID,Type,[To],Msg,PackID) VALUES (" & _
            oData._CreateDataID & ",'" & sType & "','" & SQLPrepare(txtAlertTo.Text) & "','" & _
            SQLPrepare(txtBlankMsg.Text) & "'," & nPackID & ")"
            oData._WriteData(SQL)
        End If

        oErr._BusyProgress(90, "Saving reports data...", False)

        SQL = "UPDATE ReportAttr SET PackID = " & nPackID & " WHERE PackID = 99999"

        ' The result of the report update decides between finishing and rolling back; the
        ' PackagedReportAttr update that follows is not checked.
        If oData._WriteData(SQL) = True Then

            SQL = "UPDATE PackagedReportAttr SET PackID = " & _
            nPackID & " WHERE PackID = 99999"

            oData._WriteData(SQL)

            ' The role is lower-cased before comparison, so "Administrator" in any case skips the
            ' view assignment.
            If gRole.ToLower <> "administrator" Then
                Dim oAuthUI As clsMarsUsers = New clsMarsUsers

                oAuthUI._AssignView(nPackID, gUser, clsMarsUsers.enViewType.ViewPackage)
            End If

            oErr._BusyProgress(0, "Ready", True)

            ' From here on, errors are ignored, so a failure while refreshing the view or finding
            ' the node still reaches Me.Close.
            On Error Resume Next

            oErr._RefreshView(oWindow(nWindowCurrent))

            On Error Resume Next

            ' nFolderID is the last index after splitting the path on backslashes. For
            ' "Reports\Monthly" it is 1, so "Monthly" is searched for from the tree's first root
            ' node.
            nFolderID = txtFolder.Text.Split("\"c).GetUpperBound(0)

            oTree = oWindow(nWindowCurrent).tvFolders
            oErr._FindNode(txtFolder.Text.Split("\"c)(nFolderID), oTree, oTree.Nodes(0))

            Me.Close()
        Else
            ' On failure, rows with this PackID are deleted from the package, schedule,
            ' destination and blank-alert tables, and printers, tasks and schedule options are
            ' moved back to 99999. The form stays open.
            oErr._BusyProgress(0, "Ready", True)
            'roll back any db queries
            oData._WriteData("DELETE FROM PackageAttr WHERE PackID = " & nPackID)
            oData._WriteData("DELETE FROM ScheduleAttr WHERE PackID = " & nPackID)
            oData._WriteData("DELETE FROM DestinationAttr WHERE PackID = " & nPackID)
            oData._WriteData("DELETE FROM BlankReportAlert WHERE PackID =" & nPackID)
            MarsCommon.Execute("UPDATE PrinterAttr SET PackID = 99999 WHERE PackID = ?", nPackID)
            MarsCommon.Execute("UPDATE Tasks SET ScheduleID = 99999 WHERE ScheduleID = ?", nScheduleID)
            MarsCommon.Execute("UPDATE ScheduleOptions SET ScheduleID = 99999 WHERE ScheduleID = ?", nScheduleID)
        End If

    End Sub

    ''' <summary>
    ''' _CleanDB runs first. Then parameters for each listed report are deleted by the ID in its
    ''' Tag. Any exception in that loop is swallowed, so the form always closes.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim oData As New clsMarsData

        oData._CleanDB()

        Dim SQL As String

        Try
            For Each oItem As ListViewItem In lsvReports.Items
                SQL = "DELETE FROM ReportParameter WHERE ReportID =" & oItem.Tag
                oData._WriteData(SQL)
            Next
        Catch ex As Exception
        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the first selected item is removed. Its ReportAttr row is deleted only while it is
    ''' still under PackID 99999, and its ReportParameter rows are deleted too.
    ''' </summary>
    Private Sub cmdRemoveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub
        Dim oData As New clsMarsData
        Dim oItem As ListViewItem = lsvReports.SelectedItems(0)
        Dim nReportID As Integer = CInt(oItem.Tag)
        Dim SQL As String

        SQL = "DELETE FROM ReportAttr WHERE PackID = 99999 AND ReportID =" & nReportID
        oData._WriteData(SQL)

        SQL = "DELETE FROM ReportParameter WHERE ReportID=" & nReportID
        oData._WriteData(SQL)
        oItem.Remove()
    End Sub

    ''' <summary>
    ''' The designer starts cmbAssumeFail disabled, with a minimum and value of 1.
    ''' </summary>
    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        cmbAssumeFail.Enabled = chkAssumeFail.Checked
    End Sub

    Private Sub cmbAssumeFail_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAssumeFail.ValueChanged

    End Sub

    ''' <summary>
    ''' The value is turned into text and parsed as an Integer; on failure it is reset to 1.
    ''' e.Cancel is never set, so focus always moves on.
    ''' </summary>
    Private Sub cmbAssumeFail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbAssumeFail.Validating
        Try
            Dim test As Integer = Integer.Parse(cmbAssumeFail.Value)
        Catch ex As Exception
            cmbAssumeFail.Value = 1
        End Try
    End Sub

    Private Sub cmbRetry_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRetry.ValueChanged

    End Sub

    ''' <summary>
    ''' The same parse check applies here, but the fallback for retries is 0.
    ''' </summary>
    Private Sub cmbRetry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbRetry.Validating
        Try
            Dim test As Integer = Integer.Parse(cmbRetry.Value)
        Catch ex As Exception
            cmbRetry.Value = 0
        End Try
    End Sub

    Private Sub cmdAlertTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlertTo.Click

    End Sub

    ''' <summary>
    ''' The Click handler is empty, so the contacts menu opens from MouseUp at the pointer's
    ''' position over the button, for any mouse button.
    ''' </summary>
    Private Sub cmdAlertTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdAlertTo.MouseUp
        mnuContacts.Show(cmdAlertTo, New System.Drawing.Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Cc and Bcc are disabled because only one recipient field is filled in.
    ''' </summary>
    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim rvalue As String() = New String(2) {}
        Dim oPick As New frmPickContact


        oPick.cmdBcc.Enabled = False
        oPick.cmdCc.Enabled = False

        oPick.txtBcc.Enabled = False
        oPick.txtCc.Enabled = False

        rvalue = oPick.PickContact

        ' PickContact returns Nothing when the picker is dismissed, and the text box is then left
        ' unchanged.
        If rvalue Is Nothing Then
            Return
        End If

        ' A semicolon is added before the new entry only if text already exists without one at its
        ' end. For example, "first" plus "second" gives "first;second".
        If txtAlertTo.Text.EndsWith(";") = False And txtAlertTo.Text.Length > 0 Then
            txtAlertTo.Text &= ";"
        End If

        Try
            ' If the result has no first element, the error is swallowed and the text keeps only
            ' any added separator.
            txtAlertTo.Text &= rvalue(0)
        Catch : End Try
    End Sub

    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        Dim oMAPI As clsMarsMessaging = New clsMarsMessaging

        ' The text box itself is passed to OutlookAddresses.
        oMAPI.OutlookAddresses(txtAlertTo)
    End Sub
End Class
