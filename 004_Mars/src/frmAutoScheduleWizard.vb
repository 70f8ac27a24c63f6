#Region "Imports Clauses"
Imports System.Windows.Forms
#End Region

''' <summary>
''' Three-panel wizard form. Step1, Step2 and Step3 sit in the same spot, and one is shown at a time
''' by bringing it to the front. nStep records which panel is showing and drives both Next and Back,
''' and Finish writes the rows through oData.
''' </summary>
Public Class frmAutoScheduleWizard

	Public Sub New()
		MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Zero-based index of the visible panel: 0 is Step1, 1 is Step2 and 2 is Step3. Next raises it
    ''' by one and Back lowers it by one, so it must always match the panel on screen.
    ''' </summary>
    Dim nStep As Integer = 0
    ''' <summary>
    ''' One data object serves the duplicate-name check, the Finish inserts and Cancel.
    ''' </summary>
    Dim oData As New clsMarsData

    ''' <summary>
    ''' Header texts that are put into lblStep whenever a panel is brought to the front.
    ''' </summary>
    Private Const S1 As String = "Step 1: Schedule Name"
    Private Const S2 As String = "Step 2: Schedule Setup"
    Private Const S3 As String = "Step 3: Custom Tasks"

    ''' <summary>
    ''' The form closes inside Load, so a lower edition never sees a wizard panel.
    ''' </summary>
    Private Sub frmAutoScheduleWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gnEdition < 3 Then
            _NeedUpgrade(gEdition.GOLD)
            Me.Close()
        Else
            FormatForWinXP(Me)

            Me.Step1.BringToFront()

            Me.lblStep.Text = S1

            UcTasks.ShowAfterType = False

        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Each case validates its own panel and leaves with Exit Sub on the first problem. That
        ' skips the nStep increment at the end, so the wizard stays on the same step.
        Select Case nStep
            Case 0
                If Me.txtName.Text.Length = 0 Then
                    ep.SetError(Me.txtName, "Please set a name for this schedule")
                    Me.txtName.Focus()
                    Exit Sub
                ElseIf Me.txtFolder.Text.Length = 0 Then
                    ep.SetError(Me.txtFolder, "Please select the parent folder for the schedule")
                    Me.txtFolder.Focus()
                    Exit Sub
                ElseIf oData._IsDuplicate("AutomationAttr", "AutoName", Me.txtName.Text, True) = True Then
                    ep.SetError(Me.txtName, "An automation schedule already exist with this name")
                    Me.txtName.Focus()
                    Exit Sub
                End If

                ' Back starts disabled in the designer and is only enabled once the user moves
                ' past the first panel.
                Me.cmdBack.Enabled = True

                Me.Step2.BringToFront()

                Me.lblStep.Text = S2
            Case 1
                If Me.ucSet.StartDate.Value > Me.ucSet.EndDate.Value Then
                    ep.SetError(ucSet.EndDate, "Please select a valid date range")
                    Exit Sub
                End If

                'if the repeat option is chosen then make sure a repeat interval is selected
                If ucSet.chkRepeat.Checked = True Then
                    If CDbl(ucSet.cmbRpt.Text) = 0 Then
                        ep.SetError(ucSet.cmbRpt, "Please select the repeat interval")
                        Exit Sub
                    ElseIf ucSet.RunAt.Value > ucSet.RepeatUntil.Value Then
                        ep.SetError(ucSet.RunAt, "The execution time cannot be after the repeat until time")
                        Exit Sub
                    End If
                End If

                If Me.ucSet.optCustom.Checked = True And (Me.ucSet.cmbCustom.Text.Length = 0 Or Me.ucSet.cmbCustom.Text = "[New]") Then
                    ep.SetError(Me.ucSet.cmbCustom, "Please select a valid calendar")
                    Me.ucSet.cmbCustom.Focus()
                    Exit Sub
                End If

                Me.Step3.BringToFront()
                ' Next is swapped for Finish on the last panel, so Case 2 is never reached from
                ' the button.
                Me.cmdNext.Visible = False
                Me.cmdFinish.Visible = True
                Me.lblStep.Text = S3
            Case 2
        End Select

        ' Every Exit Sub above skips this increment.
        nStep += 1
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' The sender is txtName, so typing clears the error set on it by Next.
        ep.SetError(sender, "")
    End Sub

    Private Sub cmdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        ep.SetError(Me.txtFolder, "")
        Dim oFolder As New frmFolders
        Dim sFolderInfo(1) As String

        ' Element 0 is the folder path shown to the user and element 1 goes into Tag. An empty
        ' path or "Desktop" leaves the earlier choice unchanged.
        sFolderInfo = oFolder._GetFolder("Please select the folder")

        If sFolderInfo(0) <> "" And sFolderInfo(0) <> "Desktop" Then
            txtFolder.Text = sFolderInfo(0)
            txtFolder.Tag = sFolderInfo(1)
        End If

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Mirrors cmdNext. Going back from step 2 swaps Finish for Next, and going back to step 0
        ' disables Back again.
        Select Case nStep
            Case 2
                Me.Step2.BringToFront()
                Me.cmdNext.Visible = True
                Me.cmdFinish.Visible = False
                Me.lblStep.Text = S2
            Case 1
                Me.Step1.BringToFront()
                Me.cmdBack.Enabled = False
                Me.lblStep.Text = S1
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        ' At least one task is required before anything is written.
        If Me.UcTasks.lsvTasks.Items.Count = 0 Then
            ep.SetError(Me.UcTasks, "Please add a custom action")
            Exit Sub
        End If

        Dim oRes As Boolean
        Dim SQL As String
        Dim nAutoID As Integer
        Dim sCols As String
        Dim sVals As String
        Dim nScheduleId As Long
        nAutoID = oData._CreateDataID()

        sCols = "AutoID, AutoName, Parent,Owner"

        ' Tag goes into Parent without quotes, so it must hold a numeric folder id; the designer
        ' starts it at "1". Text values pass through SQLPrepare before they are quoted.
        sVals = nAutoID & ", '" & SQLPrepare(Me.txtName.Text) & "'," & Me.txtFolder.Tag & ",'" & SQLPrepare(gUser) & "'"

        SQL = "INSERT INTO AutomationAttr (" & sCols & ") VALUES (" & sVals & ")"

        oRes = oData._WriteData(SQL)

        If oRes = False Then
            oData._WriteData("DELETE FROM AutomationAttr WHERE AutoID =" & nAutoID)
            oData._WriteData("DELETE FROM ScheduleAttr WHERE AutoID =" & nAutoID)
            oData._WriteData("DELETE FROM Tasks WHERE ScheduleID =" & nScheduleId)
            oData._WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & nScheduleId)
            Exit Sub
        End If

        ' The schedule id is only created after the AutomationAttr row is in, and the ScheduleAttr
        ' row links back to that row through AutoID.
        nScheduleId = oData._CreateDataID()

        With ucSet

            sCols = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,AutoID,Description,KeyWord,CalendarName"

            ' NextRun is given the start date, and the run and repeat-until times are saved as
            ' short time strings. The two check boxes are stored as 0 or 1.
            sVals = nScheduleId & ",'" & ucSet.sFrequency & "','" & _
            ConDate(.StartDate.Value) & " " & ConTime(.StartDate.Value) & "','" & _
            ConDate(.EndDate.Value) & " " & ConTime(.EndDate.Value) & "','" & _
            ConDate(.StartDate.Value) & " " & ConTime(.StartDate.Value) & "','" & _
            .RunAt.Value.ToShortTimeString & "'," & _
            Convert.ToInt32(.chkRepeat.Checked) & ",'" & CDec(.cmbRpt.Value) & "','" & _
            .RepeatUntil.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkStatus.Checked) & "," & nAutoID & ",'" & SQLPrepare(Me.txtDesc.Text) & "','" & _
            SQLPrepare(Me.txtKeyWord.Text) & "','" & _
            SQLPrepare(.cmbCustom.Text) & "'"
        End With

        SQL = "INSERT INTO ScheduleAttr (" & sCols & ") VALUES (" & sVals & ")"

        oRes = oData._WriteData(SQL)

        If oRes = True Then oData._WriteData("UPDATE ScheduleOptions SET ScheduleID = " & _
        nScheduleId & " WHERE ScheduleID = 99999")

        If oRes = False Then
            oData._WriteData("DELETE FROM AutomationAttr WHERE AutoID =" & nAutoID)
            oData._WriteData("DELETE FROM ScheduleAttr WHERE AutoID =" & nAutoID)
            oData._WriteData("DELETE FROM Tasks WHERE ScheduleID =" & nScheduleId)
            oData._WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & nScheduleId)
            Exit Sub
        End If

        SQL = "UPDATE Tasks SET ScheduleID = " & nScheduleId & " WHERE ScheduleID = 99999"

        oData._WriteData(SQL)

        ' Users other than admin, compared case-insensitively, are granted a view of the new
        ' schedule.
        If gUser.ToLower <> "admin" Then
            Dim oUser As New clsMarsUsers
            oUser._AssignView(nAutoID, gUser, clsMarsUsers.enViewType.ViewAutomation)
        End If

        Me.Close()

        ' After the form closes, the current main window is refreshed and its folder tree is
        ' searched for the last segment of the chosen path. For "Reports\Daily", nCount is 1 and
        ' "Daily" is searched from the first root node. Any error in that search is ignored.
        Dim oUI As New clsMarsUI

        oUI._RefreshView(oWindow(nWindowCurrent))

        Try
            Dim nCount As Integer

            nCount = Me.txtFolder.Text.Split("\").GetUpperBound(0)

            Dim oTree As TreeView = oWindow(nWindowCurrent).tvFolders

            oUI._FindNode(Me.txtFolder.Text.Split("\")(nCount), oTree, oTree.Nodes(0))
        Catch : End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel runs _CleanDB before closing, whichever step the wizard is on.
        oData._CleanDB()
        Me.Close()
    End Sub
End Class
