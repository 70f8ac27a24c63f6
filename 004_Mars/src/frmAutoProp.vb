#Region "Imports"
Imports System.Drawing.SystemIcons
Imports System.Data.OleDb
Imports ADODB
Imports System.ServiceProcess
Imports DevExpress
#End Region

''' <summary>
''' Partial class completed by the designer file, where the General, Schedule, History and Tasks
''' group boxes all share the location (144,48) and size 456x376, so only the one most recently
''' brought to the front is visible.
''' </summary>
Public Class frmAutoProp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' On load the General panel is shown first and the header label is set to match its navigation
    ''' caption.
    ''' </summary>
    Private Sub frmAutoProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        grpGeneral.BringToFront()
        Label1.Text = "General"
    End Sub

    ''' <summary>
    ''' Fills the dialog from three queries in order: AutomationAttr for name, parent folder ID and
    ''' schedule ID, then Folders for the folder name, then ScheduleAttr for timing, repeat, status,
    ''' text fields and tasks. It then shows the form modally, so the call returns only after the
    ''' dialog closes.
    ''' </summary>
    Public Sub EditSchedule(ByVal nAutoID As Integer)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset

        UcTasks.ShowAfterType = False

        SQL = "SELECT * FROM AutomationAttr WHERE AutoID = " & nAutoID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If no row is found, txtFolder.Tag keeps its designer value "1", so the folder lookup
        ' below runs with that ID.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            ' Setting txtName.Text raises TextChanged, which enables cmdApply, so Apply is already
            ' enabled when the dialog opens.
            txtName.Text = oRs("autoname").Value
            Me.Text = "Automation Schedule Properties - " & txtName.Text

            ' The parent folder ID is kept in txtFolder.Tag while the folder name is shown in the
            ' text box, and both later feed the UPDATE.
            txtFolder.Tag = oRs("parent").Value

            txtID.Text = oRs("autoid").Value
        End If

        If oRs IsNot Nothing Then oRs.Close()

        SQL = "SELECT FolderName FROM Folders WHERE FolderID =" & txtFolder.Tag

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtFolder.Text = oRs(0).Value
        End If

        If oRs IsNot Nothing Then oRs.Close()

        SQL = "SELECT * FROM ScheduleAttr WHERE AutoID = " & nAutoID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then

            ' The comparison is case-insensitive because of ToLower. A value that matches no case
            ' leaves the frequency options as ucUpdate set them.
            Select Case oRs("frequency").Value.ToLower
                Case "daily"
                    ucUpdate.optDaily.Checked = True
                Case "weekly"
                    ucUpdate.optWeekly.Checked = True
                Case "week-daily"
                    ucUpdate.optWeekDaily.Checked = True
                Case "monthly"
                    ucUpdate.optMonthly.Checked = True
                Case "yearly"
                    ucUpdate.optYearly.Checked = True
                Case "custom"
                    ucUpdate.optCustom.Checked = True
                    ucUpdate.cmbCustom.Text = oRs("calendarname").Value
                Case "none"
                    ucUpdate.optNone.Checked = True
            End Select
            ' A status of 0 leaves the schedule disabled and any other value enables it. If
            ' reading or comparing the field throws, the schedule is shown as enabled.
            Try
                If oRs("status").Value = 0 Then
                    ucUpdate.chkStatus.Checked = False
                Else
                    ucUpdate.chkStatus.Checked = True
                End If
            Catch
                ucUpdate.chkStatus.Checked = True
            End Try

            txtDesc.Text = RemoveNull(oRs("description").Value)

            txtKeyWord.Text = RemoveNull(oRs("keyword").Value)

            ' Both user controls receive the same schedule ID, and LoadTasks is called only after
            ' it is assigned.
            UcTasks.ScheduleID = oRs("scheduleid").Value

            ucUpdate.ScheduleID = oRs("scheduleid").Value

            UcTasks.LoadTasks()

            ucUpdate.NextRun.Value = oRs("nextrun").Value

            ucUpdate.EndDate.Value = oRs("enddate").Value

            ' The stored start time holds only a time, so today's date is prefixed to build a
            ' DateTime for the picker. For example, "09:30" becomes today at 09:30.
            ucUpdate.RunAt.Value = Convert.ToDateTime(Date.Now.Date & " " & oRs("starttime").Value)

            ucUpdate.NextRunTime.Value = oRs("nextrun").Value

            ucUpdate.chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)

            ucUpdate.cmbRpt.Text = oRs("repeatinterval").Value

            ucUpdate.RepeatUntil.Value = oRs("repeatuntil").Value

        End If

        If oRs IsNot Nothing Then oRs.Close()


        Me.ShowDialog()

    End Sub

    Private Sub NavBarItem1_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        grpGeneral.BringToFront()
        Label1.Text = e.Link.Caption
    End Sub

    Private Sub NavBarItem2_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        grpSchedule.BringToFront()
        Label1.Text = e.Link.Caption
    End Sub

    ''' <summary>
    ''' History is redrawn on every visit to this panel, using the sort order currently selected: "
    ''' ASC " when optAsc is checked, otherwise " DESC".
    ''' </summary>
    Private Sub NavBarItem6_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem6.LinkClicked
        Dim oSchedule As New clsMarsScheduler
        Dim sSort As String = IIf(optAsc.Checked = True, " ASC ", " DESC")

        oSchedule._DrawScheduleHistory(tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, txtID.Text, sSort)

        Label1.Text = e.Link.Caption
        grpHistory.BringToFront()
    End Sub

    ''' <summary>
    ''' This link reacts to LinkPressed, while the other three links react to LinkClicked.
    ''' </summary>
    Private Sub NavBarItem7_LinkPressed(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem7.LinkPressed
        grpTasks.BringToFront()
        Label1.Text = e.Link.Caption
    End Sub

    ''' <summary>
    ''' Checks run in order: at least one task, a name, a folder, and a next run no later than the
    ''' end date. The end-date case has no Return, but it sits outside the Else branch, so nothing
    ''' is written.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim SQL As String
        Dim oData As clsMarsData
        Dim repeatint As Double

        If UcTasks.lsvTasks.Items.Count = 0 Then
            MessageBox.Show("Please add a custom action to the schedule", _
            System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        ElseIf txtName.Text.Length = 0 Then
            MessageBox.Show("Please enter a name for this schedule", _
            System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        ElseIf txtFolder.Text.Length = 0 Then
            MessageBox.Show("Please select the parent folder for the schedule", _
             System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return

        ElseIf ucUpdate.NextRun.Value > ucUpdate.EndDate.Value Then
            MessageBox.Show("The next run date cannot be after the schedule's end date", _
             System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else

            If ucUpdate.chkRepeat.Checked = True Then
                Try
                    ' Integer.Parse throws on empty or fractional text such as "1.5", which shows
                    ' the invalid-interval message. Zero is rejected separately.
                    Dim temp As Integer = Integer.Parse(ucUpdate.cmbRpt.Text)

                    If CDbl(ucUpdate.cmbRpt.Text) = 0 Then
                        MessageBox.Show("Please set a valid repeat interval", _
                               System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                Catch ex As Exception
                    MessageBox.Show("Please enter a valid repeat interval", _
                           System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End Try
            End If

            oData = New clsMarsData

            ' Name and parent folder are written first. The schedule attributes follow in a
            ' separate statement, and both statements are keyed by the hidden txtID.
            SQL = "UPDATE AutomationAttr SET AutoName = '" & SQLPrepare(txtName.Text) & "'," & _
            "Parent = " & txtFolder.Tag & " WHERE AutoID = " & txtID.Text

            oData._WriteData(SQL)

            ' When repeat is unchecked, the interval text is not validated, so any unparsable
            ' value is stored as 0.
            Try
                repeatint = Integer.Parse(ucUpdate.cmbRpt.Text)
            Catch ex As Exception
                repeatint = 0
            End Try


            With ucUpdate
                ' NextRun joins the date of the NextRun picker with the time of RunAt. For
                ' example, a NextRun date of 5 March with RunAt 14:00 stores 5 March 14:00.
                ' StartTime stores the RunAt time on its own.
                SQL = "UPDATE ScheduleAttr SET Frequency = '" & .sFrequency & "', EndDate = '" & ConDate(.EndDate.Value) & " " & ConTime(.EndDate.Value) & "', " & _
                   "NextRun = '" & ConDate(.NextRun.Value) & " " & ConTime(.RunAt.Value) & "', StartTime = '" & ConTime(.RunAt.Value) & "', Repeat = " & Convert.ToInt32(.chkRepeat.Checked) & "," & _
                   "RepeatInterval = '" & repeatint & "'," & _
                   "Status = " & Convert.ToInt32(.chkStatus.Checked) & "," & _
                   "RepeatUntil = '" & ConDate(.RepeatUntil.Value) & " " & ConTime(.RepeatUntil.Value) & "', " & _
                   "Description = '" & SQLPrepare(txtDesc.Text) & "'," & _
                   "KeyWord = '" & SQLPrepare(txtKeyWord.Text) & "'," & _
                   "CalendarName = '" & SQLPrepare(.cmbCustom.Text) & "' " & _
                   "WHERE AutoID = " & txtID.Text
            End With

            oData._WriteData(SQL)

            ' Apply stays disabled until the name or folder text changes again.
            cmdApply.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Calls the Apply handler directly, then, if it saved, closes the dialog and refreshes the
    ''' view held in oWindow(nWindowCurrent).
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        cmdApply_Click(sender, e)
        If cmdApply.Enabled Then Return
        Me.Close()


        Dim oUI As clsMarsUI = New clsMarsUI

        oUI._RefreshView(oWindow(nWindowCurrent))


    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' _GetFolder's result is read as name at index 0 and ID at index 1. An empty name or "Desktop"
    ''' leaves the current folder unchanged. Otherwise, setting the text enables Apply through
    ''' TextChanged.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolders As frmFolders = New frmFolders
        Dim sFolder(1) As String

        sFolder = oFolders._GetFolder("Please select the folder")

        If sFolder(0) <> "" And sFolder(0) <> "Desktop" Then
            txtFolder.Text = sFolder(0)
            txtFolder.Tag = sFolder(1)

        End If

    End Sub

    ''' <summary>
    ''' Returns early until EditSchedule has filled txtID, so the designer's default check on optAsc
    ''' draws nothing. The sort group is disabled while drawing so the order cannot be switched
    ''' mid-draw.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        'draw the schedule history
        If Me.txtID.Text.Length = 0 Then Return

        Me.grpSort.Enabled = False

        Dim oSchedule As New clsMarsScheduler

        oSchedule._DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, Me.txtID.Text, " ASC ")

        Me.grpSort.Enabled = True

    End Sub

    ''' <summary>
    ''' A switch raises CheckedChanged on both radio buttons, and each handler draws with its own
    ''' fixed order, so one switch draws the history once per button.
    ''' </summary>
    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        'draw the schedule history
        If Me.txtID.Text.Length = 0 Then Return

        Me.grpSort.Enabled = False

        Dim oSchedule As New clsMarsScheduler

        oSchedule._DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, Me.txtID.Text, " DESC ")
        Me.grpSort.Enabled = True
    End Sub


End Class
