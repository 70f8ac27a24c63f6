#Region "Imports"
Imports DevExpress.XtraNavBar
Imports System.Runtime.InteropServices.Marshal
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Threading

#End Region

Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

#Region "MenuItems"
    ''' <summary>
    ''' Checks the General, Schedule and Output settings in a fixed order and stops at the first
    ''' failure. On a failure it shows the matching group and sets an error-provider message. Only
    ''' when every check passes does it write two UPDATE statements, one to ReportAttr and one to
    ''' ScheduleAttr, both with the same WHERE clause. Any runtime error jumps to L0, which reports
    ''' it and leaves, so Apply stays enabled and OkayToClose is not set here.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        On Error GoTo L0
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        Dim nRepeat As Double
        Dim sKeyword As String = ""

        Dim SQLVal As String

        ' The General and Schedule checks form one ElseIf chain. The assume-fail and blank-report
        ' checks below form a second chain that runs after it.
        If txtName.Text = "" Then
            Me.grpGeneral.Visible = True
            Me.grpGeneral.BringToFront()
            Me.Label1.Text = "General"
            Me.ep.SetError(Me.txtName, "Please enter the name of the schedule")
            Exit Sub
        ElseIf txtFolder.Text = "" Then
            Me.grpGeneral.Visible = True
            Me.grpGeneral.BringToFront()
            Me.Label1.Text = "General"
            Me.ep.SetError(Me.txtFolder, "Please select the containing folder")
            Me.txtFolder.Focus()
            Exit Sub
        ElseIf txtDBLoc.Text = "" Then
            Me.grpGeneral.Visible = True
            Me.grpGeneral.BringToFront()
            Me.Label1.Text = "General"
            Me.ep.SetError(Me.txtDBLoc, "Please select the MS Access database")
            Me.txtDBLoc.Focus()
            Exit Sub
        ElseIf cmbReport.Text = "" Then
            Me.grpGeneral.Visible = True
            Me.grpGeneral.BringToFront()
            Me.Label1.Text = "General"
            Me.ep.SetError(Me.cmbReport, "Please select the MS Access report")
            Me.cmbReport.Focus()
            Exit Sub
        ElseIf ucUpdate.chkRepeat.Checked = True Then
            If ucUpdate.cmbRpt.Text = "" Then
                Me.grpSchedule.Visible = True
                Me.grpSchedule.BringToFront()
                Me.Label1.Text = "Schedule"
                Me.ep.SetError(ucUpdate.cmbRpt, "Please set the repeat interval")
                ucUpdate.cmbRpt.Focus()
                Exit Sub
            ElseIf ConTime(ucUpdate.RepeatUntil.Value) < ConTime(ucUpdate.RunAt.Value) Then
                Me.grpSchedule.Visible = True
                Me.grpSchedule.BringToFront()
                Me.Label1.Text = "Schedule"
                Me.ep.SetError(ucUpdate.RepeatUntil, "The 'repeat until' time cannot be before the execution time")
                ucUpdate.RepeatUntil.Focus()
                Exit Sub
            End If
        End If

        If chkAssumeFail.Checked = True And cmbAssumeFail.Text = "" Then
            Me.grpErrHandle.Visible = True
            Me.grpErrHandle.BringToFront()
            Me.Label1.Text = "Error Handling"
            Me.ep.SetError(Me.cmbAssumeFail, "Please select the amount before a schedule is assumed as failed")
            Me.cmbAssumeFail.Focus()
            Exit Sub
        ElseIf chkBlankReport.Checked = True Then
            ' Recipients are required only when an alert is to be sent, either alone or with the
            ' report; the ignore option needs none.
            If (optAlert.Checked = True Or optAlertandReport.Checked = True) And _
            txtAlertTo.Text = "" Then
                Me.grpErrHandle.Visible = True
                Me.grpErrHandle.BringToFront()
                Me.Label1.Text = "Error Handling"
                Me.ep.SetError(Me.txtAlertTo, "Please specify the blank report alert recipients")
                Me.txtAlertTo.Focus()
                Exit Sub
            End If
        End If

        Dim sCols As String
        Dim sVals As String


        ' Both UPDATE statements share this filter: the row with PackID 0 and this ReportID.
        ' txtID.Text is concatenated without quotes, so it must hold a number.
        Dim sWhere As String = " WHERE PackID = 0 and ReportID = " & txtID.Text


        ' Quotes in text fields are doubled so they stay inside the SQL literals; for example,
        ' Month's Sales becomes Month''s Sales. txtFolder.Tag, cmbRetry.Value and
        ' cmbAssumeFail.Value go in without quotes and must be numeric. CheckBlank is 1 when the
        ' box is checked and 0 when it is not. The alert options, recipients and message are
        ' saved in their own row below.
        sCols = "UPDATE ReportAttr SET DatabasePath = '" & txtDBLoc.Text.Replace("'", "''") & "', " & _
        "ReportName = '" & cmbReport.Text.Replace("'", "''") & "', " & _
        "Parent = " & txtFolder.Tag & ", " & _
        "DatabasePassword = '" & txtDBPassword.Text.Replace("'", "''") & "', " & _
        "ReportTitle = '" & txtName.Text.Replace("'", "''") & "', " & _
        "retry = " & cmbRetry.Value & "," & _
        "AssumeFail = " & cmbAssumeFail.Value & "," & _
        "CheckBlank = " & Convert.ToInt32(chkBlankReport.Checked) & "," & _
        "SelectionFormula = '" & txtFormula.Text.Replace("'", "''") & "'"


        SQLVal = sCols & sWhere

        oData._WriteData(SQLVal)

        ' The alert row is replaced as the wizard writes it: only while blank checks are on, with
        ' the type of the checked option.
        Execute("DELETE FROM BlankReportAlert WHERE ReportID = ?", CInt(txtID.Text))

        If chkBlankReport.Checked = True Then
            Dim sBlankType As String = ""

            If optAlert.Checked = True Then
                sBlankType = "Alert"
            ElseIf optAlertandReport.Checked = True Then
                sBlankType = "AlertandReport"
            ElseIf optIgnore.Checked = True Then
                sBlankType = "Ignore"
            End If

            Execute("INSERT INTO BlankReportAlert(BlankID,Type,[To],Msg,ReportID) VALUES (?,?,?,?,?)", _
            oData._CreateDataID, sBlankType, txtAlertTo.Text, txtBlankMsg.Text, CInt(txtID.Text))
        End If

        ' RepeatInterval is 0 when repeating is off. Otherwise the interval text is converted to
        ' Double. A non-numeric text throws and sends control to L0, after the ReportAttr update
        ' has already been written.
        If ucUpdate.chkRepeat.Checked = False Then
            nRepeat = 0
        Else
            nRepeat = CType(ucUpdate.cmbRpt.Text, Double)
        End If

        With ucUpdate
            ' Dates and times are embedded as quoted text. NextRun joins ConDate of the NextRun
            ' picker with ConTime of RunAt, so it takes its date from one picker and its time from
            ' another. Description, keyword and calendar name go through SQLPrepare.
            sCols = "UPDATE ScheduleAttr SET " & _
            "Frequency = '" & .sFrequency & "', " & _
            "EndDate = '" & ConDate(.EndDate.Value) & " " & ConTime(.EndDate.Value) & "', " & _
            "NextRun = '" & ConDate(.NextRun.Value) & " " & ConTime(.RunAt.Value) & "', " & _
            "StartTime = '" & ConTime(.RunAt.Value) & "', " & _
            "Repeat = " & (Convert.ToInt32(.chkRepeat.Checked)) & "," & _
            "RepeatInterval = '" & nRepeat & "'," & _
            "Status = " & Convert.ToInt32(.chkStatus.Checked) & "," & _
            "RepeatUntil = '" & ConDate(.RepeatUntil.Value) & " " & ConTime(.RepeatUntil.Value) & "', " & _
            "Description = '" & SQLPrepare(txtDesc.Text) & "'," & _
            "KeyWord = '" & SQLPrepare(txtKeyWord.Text) & "', " & _
            "CalendarName = '" & SQLPrepare(.cmbCustom.Text) & "' "

        End With


        SQLVal = sCols & sWhere

        oData._WriteData(SQLVal)

        ' A disabled Apply marks the form as saved; each change handler below enables it again.
        cmdApply.Enabled = False

        ' cmdOK_Click reads this flag to decide whether the form may close.
        OkayToClose = True

        Exit Sub
L0:
        _ErrorHandle(Err.Description, Err.Number, "frmSingleProp.cmdApply_Click", 0, "")

        Exit Sub
    End Sub

    ''' <summary>
    ''' Editing the name enables Apply again. It also hands the control and the error provider to
    ''' oUI._ResetError, which pairs with the SetError call in cmdApply_Click.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.cmdApply.Enabled = True
        oUI._ResetError(sender, ep)
    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtDBLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDBLoc.TextChanged
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtDBPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDBPassword.TextChanged
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Selecting a report starts a hidden Access instance, opens the database with its password,
    ''' and opens the report in design view to read its RecordSource. It then fills txtFormula with
    ''' that query's SQL and lsvParameters with the query's parameter names. Finally it closes the
    ''' report without saving and quits Access. Progress runs from 20 to 100 through
    ''' oUI._BusyProgress and is then reset to 0 with "Ready".
    ''' </summary>
    Private Sub cmbReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReport.SelectedIndexChanged
        Me.cmdApply.Enabled = True
        oUI._ResetError(sender, ep)

        ' While the combo is disabled, a selection change only enables Apply and skips the Access
        ' round trip.
        If cmbReport.Enabled = False Then Exit Sub

        ' From here on a failing statement is skipped and the rest still run, including closing
        ' the report and quitting Access.
        On Error Resume Next

        ' The list and the formula are cleared first so that the parameters and formula of a
        ' previously selected report are not left behind.
        Me.lsvParameters.Items.Clear()
        Me.txtFormula.Text = String.Empty

        oUI._BusyProgress(20, "Loading MS Access...", False)

        oAcc = New Access.Application

        oUI._BusyProgress(40, "Opening database...", False)

        oAcc.OpenCurrentDatabase(Me.txtDBLoc.Text, False, Me.txtDBPassword.Text)

        oAcc.Visible = False

        oUI._BusyProgress(60, "Opening report...", False)

        oAcc.DoCmd.OpenReport(Me.cmbReport.Text, Access.AcView.acViewDesign, , , Access.AcWindowMode.acWindowNormal)

        Dim I As Integer
        Dim oItem As ListViewItem

        ' The Access Reports collection holds only open reports, which is why the report was
        ' opened in design view above. RecordSource is then used as a query name in
        ' CurrentDb.QueryDefs.
        Dim SourceReport As String = oAcc.Reports(Me.cmbReport.Text).RecordSource

        Me.txtFormula.Text = oAcc.CurrentDb.QueryDefs(SourceReport).SQL

        oUI._BusyProgress(80, "Querying report parameters...", False)

        If oAcc.CurrentDb.QueryDefs(SourceReport).Parameters.Count > 0 Then
            For I = 0 To oAcc.CurrentDb.QueryDefs(SourceReport).Parameters.Count - 1
                oItem = Me.lsvParameters.Items.Add(oAcc.CurrentDb.QueryDefs(SourceReport).Parameters.Item(I).Name)
                ' The parameter type is kept in Tag; cmdParameters_Click later passes it on as
                ' sParType.
                oItem.Tag = oAcc.CurrentDb.QueryDefs(SourceReport).Parameters.Item(I).Type
            Next
        End If

        oUI._BusyProgress(90, "Closing Report...", False)

        ' Closing with acSaveNo means opening in design view leaves the report unmodified.
        oAcc.DoCmd.Close(Access.AcObjectType.acReport, Me.cmbReport.Text, Access.AcCloseSave.acSaveNo)

        oUI._BusyProgress(100, "Quiting MS Access...", False)

        oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)

        oAcc = Nothing

        oUI._BusyProgress(0, "Ready", True)
    End Sub

    Private Sub optAlert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAlert.CheckedChanged
        Me.cmdApply.Enabled = True
    End Sub

#End Region

    Private Sub optAlertandReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAlertandReport.CheckedChanged
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub optIgnore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIgnore.CheckedChanged
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtAlertTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlertTo.TextChanged
        Me.cmdApply.Enabled = True
        oUI._ResetError(sender, ep)
    End Sub

    Private Sub txtBlankMsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBlankMsg.TextChanged
        Me.cmdApply.Enabled = True
    End Sub


    ''' <summary>
    ''' OK runs the apply step first, then saves this report's parameter list through clsMarsReport.
    ''' It closes and refreshes the current window's view only when the apply step set OkayToClose.
    ''' The parameters are saved before that flag is checked.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        OkayToClose = False
        Me.cmdApply_Click(sender, e)

        Dim oRpt As New clsMarsReport

        oRpt._SaveReportParameters(CType(txtID.Text, Integer), lsvParameters)

        If OkayToClose = False Then Exit Sub

        ' This local clsMarsUI shadows the oUI used by the other handlers for the rest of this
        ' method.
        Dim oUI As New clsMarsUI
        oUI._RefreshView(oWindow(nWindowCurrent))

        Me.Close()

    End Sub

    Private Sub cmdAlertTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlertTo.Click
        ' The address-book button acts only for MAPI mail; with any other mail type the click does
        ' nothing.
        If MailType = gMailType.MAPI Then
            oMsg.OutlookAddresses(Me.txtAlertTo)
        End If

    End Sub


    Private Sub NavBarItem7_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem7.LinkClicked


        Me.Label1.Text = "Custom Tasks"

        Me.grpTasks.Visible = True
        Me.grpTasks.BringToFront()
    End Sub

    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim SQL As String

        Dim oAdv As New frmReportAdvanced

        ' GetFormula receives the current formula. An empty return leaves txtFormula unchanged.
        SQL = oAdv.GetFormula(Me.txtFormula.Text, False, Nothing)

        If SQL = "" Then
        Else
            Me.txtFormula.Text = SQL
        End If

    End Sub

    ''' <summary>
    ''' Draws this report's run history in the order of the checked sort option, then brings the
    ''' history group forward with the link caption as its title.
    ''' </summary>
    Private Sub NavBarItem6_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem6.LinkClicked
        Dim oSchedule As New clsMarsScheduler
        Dim sOrder As String

        If Me.optAsc.Checked = True Then
            sOrder = " ASC "
        Else
            sOrder = " DESC"
        End If

        oSchedule._DrawScheduleHistory(tvHistory, clsMarsScheduler.enScheduleType.REPORT, _
        CType(txtID.Text, Integer), sOrder)

        Me.Label1.Text = e.Link.Caption
        Me.grpHistory.BringToFront()
    End Sub

    ''' <summary>
    ''' Redraws the history in ascending order. It returns early when txtID is empty, because CType
    ''' of an empty string to Integer would throw. On a switch both option handlers run, and each
    ''' always draws its own fixed order whichever option ends up checked.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        If txtID.Text.Length = 0 Then Exit Sub

        ' grpSort is disabled during the redraw so the options cannot be toggled mid-draw.
        Me.grpSort.Enabled = False

        Dim oSchedule As New clsMarsScheduler

        oSchedule._DrawScheduleHistory(tvHistory, _
        clsMarsScheduler.enScheduleType.REPORT, CType(txtID.Text, Integer), " ASC ")

        Me.grpSort.Enabled = True
    End Sub

    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        If txtID.Text.Length = 0 Then Exit Sub

        Me.grpSort.Enabled = False

        Dim oSchedule As New clsMarsScheduler

        oSchedule._DrawScheduleHistory(tvHistory, _
        clsMarsScheduler.enScheduleType.REPORT, CType(txtID.Text, Integer), " DESC ")

        Me.grpSort.Enabled = True
    End Sub

    ''' <summary>
    ''' After UcDSN validates the connection, fills the table list and then loads the selected
    ''' table's columns into both cmbColumn and cmbValue. cmbValue also gets an &lt;Advanced&gt;
    ''' entry, and sorting is switched on after the add so the entry is ordered among the columns.
    ''' On failure the three combos are disabled.
    ''' </summary>
    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        If UcDSN._Validate = True Then
            Me.cmbTable.Enabled = True
            Me.cmbColumn.Enabled = True
            Me.cmbValue.Enabled = True

            oData._GetTables(Me.cmbTable, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, _
                             UcDSN.txtPassword.Text)

            oData._GetColumns(Me.cmbColumn, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, _
                             UcDSN.txtPassword.Text)

            oData._GetColumns(Me.cmbValue, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, _
                            UcDSN.txtPassword.Text)

            Me.cmbValue.Items.Add("<Advanced>")
            Me.cmbValue.Sorted = True

        Else
            _ErrorHandle("Could not connect to the selected data source", -2147636225, "ucDSN._Validate(frmDynamicSchedule.cmdValidate_Click)", 0, "")
            Me.cmbTable.Enabled = False
            Me.cmbColumn.Enabled = False
            Me.cmbValue.Enabled = False
        End If
    End Sub

    Private Sub NavBarItem8_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem8.LinkClicked
        Me.grpLinking.BringToFront()
        Me.Label1.Text = "Dynamic Linking"
    End Sub

    ''' <summary>
    ''' Changing the table reloads both column lists for it and adds &lt;Advanced&gt; to cmbValue
    ''' again, then sorts.
    ''' </summary>
    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        oData._GetColumns(Me.cmbColumn, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, _
                       UcDSN.txtPassword.Text)

        oData._GetColumns(Me.cmbValue, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, _
                            UcDSN.txtPassword.Text)

        Me.cmbValue.Items.Add("<Advanced>")
        Me.cmbValue.Sorted = True
    End Sub

    ''' <summary>
    ''' Choosing &lt;Advanced&gt;, in any letter case, opens the advanced editor. It receives the
    ''' DSN credentials, the key parameter and a table.column string; for example, table Orders and
    ''' column CustID give "Orders.CustID".
    ''' </summary>
    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        If Me.cmbValue.Text.ToLower = "<advanced>" Then
            Dim oDynamic As New frmDynamicAdvanced

            oDynamic._AdvancedDynamicEdit(CType(txtID.Text, Integer), UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, _
                                          UcDSN.txtPassword.Text, Me.cmbTable.Text & "." & Me.cmbColumn.Text, Me.cmbKey.Text)
        End If

    End Sub

    ''' <summary>
    ''' Copies names, current values and types from lsvParameters into three arrays indexed by list
    ''' position, then shows frmParameters for this report ID. A Nothing result changes nothing.
    ''' Otherwise each new value is written back by position into the item's second column.
    ''' </summary>
    Private Sub cmdParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim oParameters As New frmParameters

        With oParameters
            ' With an empty list the bound is -1, which gives zero-length arrays.
            ReDim .sParName(Me.lsvParameters.Items.Count - 1)
            ReDim .sParValue(Me.lsvParameters.Items.Count - 1)
            ReDim .sParType(Me.lsvParameters.Items.Count - 1)

            .isDynamic = IsDynamic

            For Each item As ListViewItem In Me.lsvParameters.Items
                .sParName(item.Index) = item.Text
                Try
                    ' SubItems(1) throws when an item has only its text column, so the Catch
                    ' supplies an empty value for a parameter that has not been set yet.
                    If item.SubItems(1) IsNot Nothing Then .sParValue(item.Index) = item.SubItems(1).Text
                Catch
                    .sParValue(item.Index) = String.Empty
                End Try

                .sParType(item.Index) = item.Tag
            Next

            Dim newParValues() As String = ._SetParameters(CType(Me.txtID.Text, Integer))

            If newParValues Is Nothing Then
                Exit Sub
            Else
                Dim I As Integer = 0

                ' newParValues is read by the same index, so it needs at least one entry per list
                ' item. The Catch adds the value column when the item does not have one.
                For I = 0 To lsvParameters.Items.Count - 1
                    Dim oItem As ListViewItem = lsvParameters.Items.Item(I)

                    Try
                        If oItem.SubItems(1) Is Nothing Then
                            oItem.SubItems.Add(newParValues(I))
                        Else
                            oItem.SubItems(1).Text = newParValues(I)
                        End If
                    Catch
                        oItem.SubItems.Add(newParValues(I))
                    End Try
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' A value that does not parse as an integer is reset to 0, which keeps the unquoted retry
    ''' value in cmdApply_Click's UPDATE numeric.
    ''' </summary>
    Private Sub cmbRetry_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmbRetry.Validating
        Try
            Integer.Parse(Me.cmbRetry.Value)
        Catch ex As Exception
            Me.cmbRetry.Value = 0
        End Try
    End Sub
    Private Sub cmbAssumeFail_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAssumeFail.ValueChanged

    End Sub

    ''' <summary>
    ''' Same rule as cmbRetry: a value that does not parse as an integer becomes 0 before it reaches
    ''' the AssumeFail column.
    ''' </summary>
    Private Sub cmbAssumeFail_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmbAssumeFail.Validating
        Try
            Integer.Parse(Me.cmbAssumeFail.Value)
        Catch ex As Exception
            Me.cmbAssumeFail.Value = 0
        End Try
    End Sub

    ''' <summary>
    ''' Picks an address from frmPickContact with Cc and Bcc disabled, so only the first returned
    ''' entry is used. A Nothing result leaves the field unchanged. A semicolon is added first when
    ''' the field has text that does not already end in one; for example, "first" plus "second"
    ''' gives "first;second".
    ''' </summary>
    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim sVals As String

        Dim oItem As New frmPickContact
        Dim sAddress(2) As String

        oItem.cmdBcc.Enabled = False
        oItem.cmdCc.Enabled = False
        oItem.txtBcc.Enabled = False
        oItem.txtCc.Enabled = False

        sAddress = oItem.PickContact

        If sAddress Is Nothing Then Return

        If txtAlertTo.Text.EndsWith(";") = False And _
        txtAlertTo.Text.Length > 0 Then
            txtAlertTo.Text = txtAlertTo.Text & ";"
        End If

        ' The empty Catch absorbs a returned array that has no first element.
        Try
            txtAlertTo.Text = txtAlertTo.Text & sAddress(0)

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Opens the Outlook address picker for txtAlertTo through a local clsMarsMessaging, whatever
    ''' the mail type.
    ''' </summary>
    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        Dim oMsg As New clsMarsMessaging

        oMsg.OutlookAddresses(Me.txtAlertTo)
    End Sub

    ''' <summary>
    ''' The edit menu items act only on txtBlankMsg, the blank-report alert message.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Me.txtBlankMsg.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        Me.txtBlankMsg.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Me.txtBlankMsg.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Me.txtBlankMsg.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Me.txtBlankMsg.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Me.txtBlankMsg.SelectAll()
    End Sub

    ''' <summary>
    ''' Inserts the chosen constant at the caret, replacing any selection. Errors from the picker
    ''' are ignored. MenuItem16 does the same from the Insert button's menu.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        Dim oInsert As New frmInserter

        Me.txtBlankMsg.SelectedText = oInsert.GetConstants

    End Sub

    ''' <summary>
    ''' Inserts the chosen data item at the caret, replacing any selection. MenuItem18 does the same
    ''' from the Insert button's menu.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oInsert As New frmDataItems

        Me.txtBlankMsg.SelectedText = oInsert._GetDataItem

    End Sub

    ''' <summary>
    ''' Inserts the text of defmsg.mars from sAppPath at the caret. If reading throws, the message
    ''' is left unchanged.
    ''' </summary>
    Private Sub mnuDefMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefMsg.Click
        Try
            Me.txtBlankMsg.SelectedText = ReadTextFromFile(sAppPath & "defmsg.mars")
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The insert menu opens when the mouse button is released, at the pointer position relative to
    ''' cmdInsert.
    ''' </summary>
    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        Me.mnuSubInsert.Show(Me.cmdInsert, New Point(e.X, e.Y))
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        On Error Resume Next
        Dim oInsert As New frmInserter

        Me.txtBlankMsg.SelectedText = oInsert.GetConstants
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        On Error Resume Next
        Dim oInsert As New frmDataItems

        Me.txtBlankMsg.SelectedText = oInsert._GetDataItem

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Try
            Me.txtBlankMsg.SelectedText = ReadTextFromFile(sAppPath & "defmsg.mars")
        Catch
        End Try
    End Sub

#Region "Form Functions"
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Requires a key parameter, then asks for a static value; an empty answer cancels. It shows
    ''' the value against the matching parameter in the list. It then replaces all of this report's
    ''' DynamicAttr rows with one row whose KeyColumn holds the value and whose ConString and Query
    ''' are "_".
    ''' </summary>
    Private Sub optStatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStatic.Click
        If Me.cmbKey.Text.Length = 0 Then
            ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        Dim staticValue As String

        staticValue = InputBox("Please provide the static value for the parameter", Application.ProductName, "", -1, -1)

        If staticValue.Length = 0 Then
            Exit Sub
        Else
            Dim oItem As ListViewItem

            ' Only the first item whose name equals the key parameter is updated; the value column
            ' is added when missing.
            For Each oItem In Me.lsvParameters.Items
                If oItem.Text = Me.cmbKey.Text Then
                    If oItem.SubItems.Count > 1 Then
                        oItem.SubItems(1).Text = staticValue
                    Else
                        oItem.SubItems.Add(staticValue)
                    End If
                    Exit For
                End If
            Next

            ' The DELETE runs before the INSERT, so the report ends with the single row written
            ' below.
            oData._WriteData("DELETE FROM DynamicAttr WHERE ReportID=" & Me.txtID.Text)

            Dim SQLCols As String
            Dim SQLVals As String
            Dim SQL As String

            SQLCols = "DynamicID,KeyParameter,KeyColumn,ConString,Query,ReportID"

            ' DynamicID comes from oData._CreateDataID and is inserted without quotes. The key
            ' parameter and the static value are escaped with SQLPrepare.
            SQLVals = oData._CreateDataID & ",'" & SQLPrepare(cmbKey.Text) & "',"
            SQLVals &= "'" & SQLPrepare(staticValue) & "',"
            SQLVals &= "'_','_'," & txtID.Text

            SQL = "INSERT INTO DynamicAttr(" & SQLCols & ") VALUES (" & SQLVals & ")"

            oData._WriteData(SQL)
        End If

    End Sub

    ''' <summary>
    ''' Requires a key parameter, then lets frmDynamicParameter build a query for it and this report
    ''' ID. An empty result changes nothing. Otherwise the query text is shown in the key
    ''' parameter's value column. Unlike optStatic_Click, nothing is written to DynamicAttr here.
    ''' </summary>
    Private Sub optDynamic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDynamic.Click
        Dim oDyn As New frmDynamicParameter

        If Me.cmbKey.Text.Length = 0 Then
            ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        Dim SQL As String

        SQL = oDyn._AddParameterDynamicQuery(Me.cmbKey.Text, CType(txtID.Text, Integer))

        If SQL.Length = 0 Then
            Exit Sub
        Else

            Dim oItem As ListViewItem

            For Each oItem In Me.lsvParameters.Items
                If oItem.Text = Me.cmbKey.Text Then
                    If oItem.SubItems.Count > 1 Then
                        oItem.SubItems(1).Text = SQL
                    Else
                        oItem.SubItems.Add(SQL)
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub


End Class
