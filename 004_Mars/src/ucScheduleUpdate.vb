''' <summary>
''' The option buttons write the chosen frequency into sFrequency and the on/off state into nStatus,
''' and show or hide the timing group. Callers read these fields and the date pickers directly;
''' every option except None leaves the timing group visible.
''' </summary>
Public Class ucScheduleUpdate
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Takes one of "Daily", "Week-Daily", "Weekly", "Monthly", "Yearly", "Custom" or "None". It
    ''' starts as "Daily" to match optDaily, which the designer checks at load.
    ''' </summary>
    Public sFrequency As String = "Daily"
    ''' <summary>
    ''' Both the option handlers and chkStatus write this, and the option handlers do not touch
    ''' chkStatus. Whichever of them changed last decides the value.
    ''' </summary>
    Dim nStatus As Integer = 1
    ''' <summary>
    ''' Is passed to the frmScheduleOptions dialogs, so it must be set before cmdDaily, cmdWeekly or
    ''' cmdMonthly is clicked.
    ''' </summary>
    Public ScheduleID As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' A RadioButton raises CheckedChanged both when it is checked and when it is unchecked. The
    ''' Else branch therefore disables cmdDaily as soon as another option takes over.
    ''' </summary>
    Private Sub optDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDaily.CheckedChanged
        If optDaily.Checked = True Then
            sFrequency = "Daily"
            Me.GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False

            cmdDaily.Enabled = True
        Else
            cmdDaily.Enabled = False
        End If
    End Sub

    Private Sub optWeekDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeekDaily.CheckedChanged
        If optWeekDaily.Checked = True Then
            sFrequency = "Week-Daily"
            Me.GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
        End If
    End Sub

    Private Sub optWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeekly.CheckedChanged
        If optWeekly.Checked Then
            sFrequency = "Weekly"
            Me.GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
            cmdWeekly.Enabled = True
        Else
            cmdWeekly.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' With gnEdition below 3 (for example 2), the check is undone by checking optDaily. That fires
    ''' optDaily_CheckedChanged, which resets sFrequency to "Daily" and enables cmdDaily.
    ''' </summary>
    Private Sub optCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCustom.CheckedChanged
        If optCustom.Checked = True Then
            If gnEdition < 3 Then
                _NeedUpgrade(gEdition.GOLD)
                optDaily.Checked = True
                Return
            End If
            sFrequency = "Custom"
            nStatus = 1
            Me.GroupBox3.Visible = True
            cmbCustom.Enabled = True
        End If
    End Sub

    Private Sub optMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthly.CheckedChanged
        If optMonthly.Checked Then
            sFrequency = "Monthly"
            Me.GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
            cmdMonthly.Enabled = True
        Else
            cmdMonthly.Enabled = False
        End If
    End Sub

    Private Sub optYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optYearly.CheckedChanged
        If optYearly.Checked Then
            sFrequency = "Yearly"
            Me.GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the timing group. Unchecking chkStatus runs chkStatus_CheckedChanged, which sets
    ''' nStatus to 0 again.
    ''' </summary>
    Private Sub optNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged
        If optNone.Checked Then
            sFrequency = "None"
            nStatus = 0
            Me.GroupBox3.Visible = False
            cmbCustom.Enabled = False
            chkStatus.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing "[New...]" only opens the calendar dialog. The new calendar appears in the list the
    ''' next time it drops down. Any other name fills NextRun and EndDate from that calendar.
    ''' </summary>
    Private Sub cmbCustom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCustom.SelectedIndexChanged
        If cmbCustom.Text = "[New...]" Then
            Dim n As New frmAddCalendar
            n.ShowDialog()
        Else
            Dim oSchedule As New clsMarsScheduler

            Me.NextRun.Value = oSchedule._GetCustomNextRunDate(cmbCustom.Text)
            Me.EndDate.Value = oSchedule._GetCustomEndDate(cmbCustom.Text)
        End If
    End Sub

    ''' <summary>
    ''' The list is rebuilt on every drop-down, so calendars added meanwhile show up. "[New...]"
    ''' always comes first, followed by distinct names in alphabetical order.
    ''' </summary>
    Private Sub cmbCustom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCustom.DropDown
        cmbCustom.Items.Clear()
        Dim oData As New clsMarsData
        Dim rs As ADODB.Recordset

        rs = oData._GetData("SELECT DISTINCT CalendarName FROM CalendarAttr ORDER BY CalendarName", ADODB.CursorTypeEnum.adOpenForwardOnly)

        cmbCustom.Items.Add("[New...]")

        ' If no recordset comes back, the list holds only "[New...]".
        If Not rs Is Nothing Then
            Do While rs.EOF = False
                cmbCustom.Items.Add(rs.Fields(0).Value)
                rs.MoveNext()
            Loop

            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Disabling EndDate keeps its last value. The choice between it and "no end" is read from
    ''' chkNoEnd.
    ''' </summary>
    Private Sub chkNoEnd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoEnd.CheckedChanged
        If chkNoEnd.Checked = True Then
            Me.EndDate.Enabled = False
        Else
            Me.EndDate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The weekly and monthly buttons use the same edition check (below 6). Here the dialog's
    ''' result is not assigned, unlike the weekly and monthly handlers, which copy the returned date
    ''' into NextRun.
    ''' </summary>
    Private Sub cmdDaily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDaily.Click
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        Dim SO As New frmScheduleOptions
        SO.DailyOptions(ScheduleID)
    End Sub

    Private Sub cmdWeekly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeekly.Click
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If
        Dim SO As New frmScheduleOptions
        Me.NextRun.Value = SO.WeeklyOptions(ScheduleID)
    End Sub

    Private Sub cmdMonthly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonthly.Click
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        Dim SO As New frmScheduleOptions
        Me.NextRun.Value = SO.MonthlyOptions(ScheduleID)
    End Sub


    ''' <summary>
    ''' NextRunTime is disabled in the designer and only mirrors RunAt, so the two always show the
    ''' same time.
    ''' </summary>
    Private Sub RunAt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunAt.ValueChanged
        Me.NextRunTime.Value = RunAt.Value
    End Sub

    Private Sub chkStatus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatus.CheckedChanged
        If chkStatus.Checked = True Then
            nStatus = 1
        Else
            nStatus = 0
        End If
    End Sub

    ''' <summary>
    ''' The panel holds cmbRpt, which runs from 0.25 to 24 hours in steps of 0.25, and RepeatUntil.
    ''' Both stay locked until Repeat is ticked.
    ''' </summary>
    Private Sub chkRepeat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepeat.CheckedChanged
        If chkRepeat.CheckState = CheckState.Checked Then
            pnlRepeat.Enabled = True
        Else
            pnlRepeat.Enabled = False
        End If
    End Sub

End Class
