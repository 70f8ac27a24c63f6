''' <summary>
''' Wizard for a new event-based schedule: name and folder, the condition (ucEvents), the
''' schedules it runs (the tree frmEventProp links from) and its custom tasks (ucTasks). Finish
''' writes EventAttr, EventSchedule and the tasks as frmEventProp's Apply does.
''' </summary>
Public Class frmEventWizard
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtName As New TextBox
    Friend WithEvents txtFolder As New TextBox
    Friend WithEvents cmdLoc As New Button
    Friend WithEvents txtDesc As New TextBox
    Friend WithEvents txtKeyWord As New TextBox
    Friend WithEvents chkStatus As New CheckBox
    Friend WithEvents UcEvents As New Mars.ucEvents
    Friend WithEvents tvFolders As New TreeView
    Friend WithEvents lsvSchedules As New ListView
    Friend WithEvents cmdAdd As New Button
    Friend WithEvents cmdRemove As New Button
    Friend WithEvents UcTasks As New Mars.ucTasks
    Friend WithEvents cmdBack As New Button
    Friend WithEvents cmdNext As New Button
    Friend WithEvents cmdFinish As New Button
    Friend WithEvents cmdCancel As New Button
    Dim lblStep As New Label
    ''' <summary>
    ''' The four step pages share the same bounds below lblStep, so only the panel ShowStep brings
    ''' to the front is seen; each panel's index matches its title in sSteps and the value of nStep.
    ''' </summary>
    Dim Steps() As Panel = {New Panel, New Panel, New Panel, New Panel}
    Dim sSteps() As String = {"Step 1: Schedule Name", "Step 2: Condition", "Step 3: Schedules", "Step 4: Custom Tasks"}
    ''' <summary>
    ''' Index of the page on show, from 0 to 3; only cmdNext_Click and cmdBack_Click change it, and
    ''' both call ShowStep afterwards.
    ''' </summary>
    Dim nStep As Integer = 0
    Dim oData As New clsMarsData
    ''' <summary>
    ''' A single ErrorProvider marks whichever control failed a check; each mark stays on its
    ''' control until that control's error is set to an empty string.
    ''' </summary>
    Dim ep As New ErrorProvider

    Public Sub New()
        ' Each label sits 28 pixels below the last and 3 pixels lower than its box, so the labels
        ' at 11, 39, 67 and 95 line up with the boxes at 8, 36, 64 and 92.
        Dim nTop As Integer = 8

        For Each s As String In New String() {"Name", "Folder", "Description", "Keyword"}
            Steps(0).Controls.Add(New Label With {.Text = s, .Left = 8, .Top = nTop + 3, .Width = 80})
            nTop += 28
        Next
        txtName.SetBounds(90, 8, 300, 20)
        txtFolder.SetBounds(90, 36, 270, 20)
        ' The folder can only be set through cmdLoc, which also stores the folder's ID in Tag;
        ' Finish reads that Tag as the Parent column.
        txtFolder.ReadOnly = True
        cmdLoc.SetBounds(364, 35, 26, 22)
        cmdLoc.Text = "..."
        txtDesc.SetBounds(90, 64, 300, 20)
        txtKeyWord.SetBounds(90, 92, 300, 20)
        chkStatus.SetBounds(90, 120, 200, 20)
        chkStatus.Text = "Enabled"
        ' New events start enabled; Finish writes this box as 1 or 0 in Status.
        chkStatus.Checked = True
        Steps(0).Controls.AddRange(New Control() {txtName, txtFolder, cmdLoc, txtDesc, txtKeyWord, chkStatus})
        Steps(1).Controls.Add(UcEvents)
        tvFolders.SetBounds(8, 8, 180, 330)
        lsvSchedules.SetBounds(226, 8, 180, 330)
        lsvSchedules.View = View.List
        cmdAdd.SetBounds(192, 120, 30, 23)
        cmdAdd.Text = ">"
        cmdRemove.SetBounds(192, 150, 30, 23)
        cmdRemove.Text = "<"
        Steps(2).Controls.AddRange(New Control() {tvFolders, lsvSchedules, cmdAdd, cmdRemove})
        Steps(3).Controls.Add(UcTasks)
        lblStep.SetBounds(8, 8, 400, 20)
        lblStep.Font = New Font(Me.Font, FontStyle.Bold)
        Me.Controls.Add(lblStep)
        For Each p As Panel In Steps
            p.SetBounds(0, 32, 464, 350)
            Me.Controls.Add(p)
        Next
        cmdBack.Text = "< &Back"
        cmdNext.Text = "&Next >"
        cmdFinish.Text = "&Finish"
        cmdCancel.Text = "&Cancel"
        cmdBack.SetBounds(112, 390, 75, 23)
        cmdNext.SetBounds(192, 390, 75, 23)
        ' Finish takes the same place as Next; ShowStep makes exactly one of the two visible.
        cmdFinish.SetBounds(192, 390, 75, 23)
        cmdCancel.SetBounds(376, 390, 75, 23)
        Me.Controls.AddRange(New Control() {cmdBack, cmdNext, cmdFinish, cmdCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(464, 422)
        Me.Text = "Event-Based Schedule Wizard"
    End Sub

    Private Sub frmEventWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oUI As New clsMarsUI

        FormatForWinXP(Me)
        oUI._BuildTree(tvFolders, True, False)
        ' Tasks added on the last page are saved under ScheduleID 99999; Finish moves every task
        ' with that ID to the new event.
        UcTasks.ScheduleID = 99999
        ShowStep()
    End Sub

    ''' <summary>
    ''' For example, nStep = 3 shows the "Custom Tasks" panel, enables Back, hides Next and shows
    ''' Finish; nStep = 0 disables Back.
    ''' </summary>
    Private Sub ShowStep()
        Steps(nStep).BringToFront()
        lblStep.Text = sSteps(nStep)
        cmdBack.Enabled = nStep > 0
        cmdNext.Visible = nStep < 3
        cmdFinish.Visible = nStep = 3
    End Sub

    ''' <summary>
    ''' Only the page being left is checked, and nStep advances only when no case exits first; page
    ''' 3 needs no case because Next is hidden there.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 0
                ' The name and folder are tested before the duplicate check, so the database is
                ' queried only once both are filled.
                If txtName.Text.Length = 0 Then
                    ep.SetError(txtName, "Please enter the name of the schedule")
                    Exit Sub
                ElseIf txtFolder.Text.Length = 0 Then
                    ep.SetError(txtFolder, "Please select the schedule's destination folder")
                    Exit Sub
                ElseIf oData._IsDuplicate("EventAttr", "EventName", txtName.Text, True) = True Then
                    ep.SetError(txtName, "An event-based schedule already exist with this name")
                    Exit Sub
                End If
            Case 1
                ' ConditionError marks and focuses the field itself, so here only an empty or
                ' non-empty result matters.
                If ConditionError() <> "" Then Exit Sub
            Case 2
                ' The error sits on cmdAdd, which cmdAdd_Click clears as soon as a schedule is
                ' added.
                If lsvSchedules.Items.Count = 0 Then
                    ep.SetError(cmdAdd, "Please add a schedules to execute")
                    Exit Sub
                End If
        End Select

        nStep += 1
        ShowStep()
    End Sub

    ''' <summary>
    ''' Going back skips all checks and keeps every entry, because the other pages are only hidden.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        nStep -= 1
        ShowStep()
    End Sub

    ''' <summary>
    ''' Checks the condition page as frmEventProp's Apply does and marks the first empty field.
    ''' </summary>
    Private Function ConditionError() As String
        ' Ends as the first incomplete control on the condition page, or Nothing when the page is
        ' complete.
        Dim oField As Control = Nothing

        With UcEvents
            ' cmbValue is required for every condition; only once it has text does the condition
            ' type choose the next required field.
            If .cmbValue.Text.Length = 0 Then
                oField = .cmbValue
            Else
                ' Matched in lower case; a condition text that fits none of the six cases, an
                ' empty one included, marks cmbcondition itself.
                Select Case .cmbcondition.Text.ToLower
                    Case "file exists" : If .txtPath.Text.Length = 0 Then oField = .txtPath
                    Case "file has been modified" : If .txtModPath.Text.Length = 0 Then oField = .txtModPath
                    Case "database record exists" : If .SQLValid = False Then oField = .txtQuery
                    Case "window is present" : If .cmbWindowName.Text.Length = 0 Then oField = .cmbWindowName
                    Case "process exists" : If .cmbProcess.Text.Length = 0 Then oField = .cmbProcess
                    ' Server, user ID and password are tested in that order and only the first
                    ' empty one is marked; subject and message may stay empty.
                    Case "unread email is present"
                        If .txtServer.Text.Length = 0 Then
                            oField = .txtServer
                        ElseIf .txtUserID.Text.Length = 0 Then
                            oField = .txtUserID
                        ElseIf .txtPassword.Text.Length = 0 Then
                            oField = .txtPassword
                        End If
                    Case Else : oField = .cmbcondition
                End Select
            End If
        End With

        If oField Is Nothing Then Return ""

        ep.SetError(oField, "Please complete the condition")
        oField.Focus()
        Return "Please complete the condition"
    End Function

    Private Sub cmdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sFolderInfo(1) As String

        ' The old folder error goes before the dialog opens, even if no folder is then picked.
        ep.SetError(txtFolder, "")
        sFolderInfo = oFolder._GetFolder("Please select the folder")

        ' An empty result or "Desktop" keeps the earlier folder; otherwise (0) is shown and (1)
        ' becomes the numeric Parent at Finish.
        If sFolderInfo(0) <> "" And sFolderInfo(0) <> "Desktop" Then
            txtFolder.Text = sFolderInfo(0)
            txtFolder.Tag = sFolderInfo(1)
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If tvFolders.SelectedNode Is Nothing Then Return

        Dim oNode As TreeNode = tvFolders.SelectedNode
        ' Tags have the form "kind:id"; for "report:42" the kind is "report", which may be added,
        ' while folders, the desktop and smart folders are refused.
        Dim sKind As String = CStr(oNode.Tag).Split(":")(0).ToLower

        If sKind = "folder" Or sKind = "desktop" Or sKind = "smartfolder" Then Return

        ' Tags are compared case-insensitively, so one schedule is never listed twice.
        For Each oItem As ListViewItem In lsvSchedules.Items
            If oItem.Tag.ToLower = CStr(oNode.Tag).ToLower Then Return
        Next

        ' The item keeps the node's tag; Finish splits "package:17" into ScheduleType "package"
        ' and ScheduleID 17.
        lsvSchedules.Items.Add(New ListViewItem(oNode.Text, oNode.ImageIndex) With {.Tag = oNode.Tag})
        ep.SetError(cmdAdd, String.Empty)
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        For Each oItem As ListViewItem In lsvSchedules.SelectedItems
            oItem.Remove()
        Next
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        ' One ID is taken for the event and used for its EventAttr row, each EventSchedule row and
        ' the moved tasks.
        Dim nEventID As Integer = oData._CreateDataID()
        ' The common columns come first; each condition case appends its own columns and pushes
        ' values in the same order, so each ? binds to the right column.
        Dim sCols As String = "EventID,EventName,Parent,EventType,Status,FireWhen,Description,KeyWord,Owner"
        ' FireWhen is 1 only when cmbValue reads exactly "TRUE", otherwise 0; Owner is the
        ' signed-in user.
        Dim oVals As New List(Of Object) From {nEventID, txtName.Text, CInt(txtFolder.Tag), UcEvents.cmbcondition.Text, _
        Convert.ToInt32(chkStatus.Checked), IIf(UcEvents.cmbValue.Text = "TRUE", 1, 0), txtDesc.Text, txtKeyWord.Text, gUser}
        Dim nCount As Integer = 1

        ' A modified-file event starts from the file's write time now, which RunEvents compares with.
        With UcEvents
            ' For example, "file exists" adds FilePath, making 10 columns and 10 values, while
            ' "unread email is present" adds six columns, for 15.
            Select Case .cmbcondition.Text.ToLower
                Case "file exists"
                    sCols &= ",FilePath"
                    oVals.Add(.txtPath.Text)
                Case "file has been modified"
                    sCols &= ",FilePath,ModDateTime"
                    oVals.AddRange({.txtModPath.Text, IO.File.GetLastWriteTime(.txtModPath.Text)})
                Case "window is present"
                    sCols &= ",Search1"
                    oVals.Add(.cmbWindowName.Text)
                Case "process exists"
                    sCols &= ",Search1"
                    oVals.Add(.cmbProcess.Text)
                Case "database record exists"
                    sCols &= ",Search1,Search2"
                    ' The data source is kept as "dsn|user|password|", the same form
                    ' frmTaskSQLScript stores.
                    oVals.AddRange({.UcDSN.cmbDSN.Text & "|" & .UcDSN.txtUserID.Text & "|" & .UcDSN.txtPassword.Text & "|", .txtQuery.Text})
                Case "unread email is present"
                    sCols &= ",Search1,Search2,PopServer,PopUserID,PopPassword,PopRemove"
                    oVals.AddRange({.txtSubject.Text, .txtMessage.Text, .txtServer.Text, .txtUserID.Text, .txtPassword.Text, Convert.ToInt32(.chkRemove.Checked)})
            End Select
        End With

        ' One ? is made per value, so 10 values give ten marks; when Execute returns Nothing, the
        ' wizard stays open and no schedules or tasks are written.
        If Execute("INSERT INTO EventAttr (" & sCols & ") VALUES (" & String.Join(",", Enumerable.Repeat("?", oVals.Count)) & ")", oVals.ToArray) Is Nothing Then Exit Sub

        For Each oItem As ListViewItem In lsvSchedules.Items
            Execute("INSERT INTO EventSchedule (ID,EventID,ScheduleID,ScheduleType) VALUES (?,?,?,?)", _
            oData._CreateDataID + nCount, nEventID, CInt(oItem.Tag.Split(":")(1)), oItem.Tag.Split(":")(0))
            nCount += 1
        Next

        ' Moves the tasks saved under 99999 on the last page to the new event.
        Execute("UPDATE Tasks SET ScheduleID = ? WHERE ScheduleID = 99999", nEventID)

        ' Only users outside the administrator role get the new event assigned to their view.
        If gRole.ToLower <> "administrator" Then
            Dim oUser As New clsMarsUsers
            oUser._AssignView(nEventID, gUser, clsMarsUsers.enViewType.ViewEvent)
        End If

        ' After closing, the view refreshed is oWindow(nWindowCurrent), the desktop window last
        ' activated, so the new event shows there.
        Me.Close()

        Dim oUI As New clsMarsUI
        oUI._RefreshView(oWindow(nWindowCurrent))
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Nothing is written to EventAttr or EventSchedule before Finish, so Cancel only calls
        ' _CleanDB and closes.
        oData._CleanDB()
        Me.Close()
    End Sub
End Class
