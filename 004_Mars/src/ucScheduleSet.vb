Public Class ucScheduleSet
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set by the option handlers to "Daily", "Week-Daily", "Weekly", "Monthly", "Yearly", "None"
    ''' or "Custom", matching whichever radio button is checked.
    ''' </summary>
    Public sFrequency As String = "Daily"
    ''' <summary>
    ''' Changed only by the option handlers: 0 when None is chosen, 1 for every other frequency.
    ''' Ticking or clearing chkStatus by hand does not change it.
    ''' </summary>
    Public nStatus As Integer = 1
    ''' <summary>
    ''' Passed to the frmScheduleOptions dialogs by the "..." buttons, so callers should set it
    ''' before those buttons are used.
    ''' </summary>
    Public ScheduleID As Integer = 99999
    ''' <summary>
    ''' Set by the wizard once its schedule has been saved.
    ''' </summary>
    Public IsValidWizard As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' CheckedChanged fires on the button being cleared as well as on the one being checked. The
    ''' Else branch uses this to disable the "..." button when another frequency is picked.
    ''' </summary>
    Private Sub optDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDaily.CheckedChanged
        If optDaily.Checked = True Then
            sFrequency = "Daily"
            GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
            cmdDaily.Enabled = True
            chkStatus.Checked = True
            chkStatus.Enabled = True
        Else
            cmdDaily.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Week-Daily and Yearly have no "..." button, so there is nothing to disable when they are
    ''' cleared.
    ''' </summary>
    Private Sub optWeekDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeekDaily.CheckedChanged
        If optWeekDaily.Checked = True Then
            sFrequency = "Week-Daily"
            GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
            chkStatus.Checked = True
            chkStatus.Enabled = True
        End If
    End Sub

    Private Sub optWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeekly.CheckedChanged
        If optWeekly.Checked = True Then
            sFrequency = "Weekly"
            GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
            cmdWeekly.Enabled = True
            chkStatus.Checked = True
            chkStatus.Enabled = True
        Else
            cmdWeekly.Enabled = False
        End If
    End Sub

    Private Sub optMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthly.CheckedChanged
        If optMonthly.Checked = True Then
            sFrequency = "Monthly"
            GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
            cmdMonthly.Enabled = True
            chkStatus.Checked = True
            chkStatus.Enabled = True
        Else
            cmdMonthly.Enabled = False
        End If
    End Sub

    Private Sub optYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optYearly.CheckedChanged
        If optYearly.Checked = True Then
            sFrequency = "Yearly"
            GroupBox3.Visible = True
            nStatus = 1
            cmbCustom.Enabled = False
            chkStatus.Checked = True
            chkStatus.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' None hides the date and time group and forces the Enabled box off and locked. Choosing any
    ''' other frequency checks it again, which overwrites a user's earlier untick.
    ''' </summary>
    Private Sub optNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged
        If optNone.Checked = True Then
            sFrequency = "None"
            nStatus = 0
            GroupBox3.Visible = False
            cmbCustom.Enabled = False
            chkStatus.Checked = False
            chkStatus.Enabled = False
        End If
    End Sub

    Private Sub chkNoEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoEnd.CheckedChanged
        If chkNoEnd.Checked = True Then
            ' The picker keeps its value, which is 50 years ahead from Load unless the user
            ' changed it.
            EndDate.Enabled = False
        Else
            EndDate.Enabled = True
        End If
    End Sub

    Private Sub chkRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepeat.CheckedChanged
        ' A CheckState of 1 means Checked. Only then can the interval in cmbRpt (0.25 to 24 hours)
        ' and the RepeatUntil time be edited.
        If chkRepeat.CheckState = 1 Then
            pnlRepeat.Enabled = True
        Else
            pnlRepeat.Enabled = False
        End If

    End Sub

    Private Sub ucScheduleSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets a far-off default, so a schedule saved without touching the end date still has one.
        EndDate.Value = Now.AddYears(50)
    End Sub

    Private Sub optCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCustom.CheckedChanged
        If optCustom.Checked = True Then
            ' Editions below 3 get the upgrade prompt. Checking optDaily clears optCustom and runs
            ' the Daily handler, so the control returns to the Daily state before Return.
            If gnEdition < 3 Then
                _NeedUpgrade(gEdition.GOLD)
                optDaily.Checked = True
                Return
            End If

            Me.sFrequency = "Custom"
            nStatus = 1
            GroupBox3.Visible = True
            cmbCustom.Enabled = True

            chkStatus.Checked = True
            chkStatus.Enabled = True
        End If
    End Sub

    Private Sub cmbCustom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCustom.SelectedIndexChanged
        ' "[New...]" opens the calendar dialog modally. The list is not refreshed here; a new
        ' calendar shows up the next time the drop-down opens.
        If cmbCustom.Text = "[New...]" Then
            Dim oCal As New frmAddCalendar

            oCal.ShowDialog()
            oCal.Dispose()
        Else
            Dim oSchedule As New clsMarsScheduler

            ' Any other item is a calendar name. Its next run date and end date are copied into
            ' the pickers, and CDate throws if a returned value cannot convert to a date.
            Me.StartDate.Value = CDate(oSchedule._GetCustomNextRunDate(cmbCustom.Text))
            Me.EndDate.Value = CDate(oSchedule._GetCustomEndDate(cmbCustom.Text))
        End If

    End Sub

    Private Sub cmbCustom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCustom.DropDown
        ' The list is rebuilt on every open, always with "[New...]" first. If the query returns
        ' Nothing, only that entry is left.
        cmbCustom.Items.Clear()

        Dim clsMars As New clsMarsData
        Dim rs As ADODB.Recordset

        rs = clsMars._GetData("SELECT DISTINCT CalendarName FROM CalendarAttr ORDER BY CalendarName", ADODB.CursorTypeEnum.adOpenForwardOnly)

        cmbCustom.Items.Add("[New...]")

        If Not rs Is Nothing Then
            Do While rs.EOF = False
                cmbCustom.Items.Add(rs(0).Value)
                rs.MoveNext()
            Loop

            rs.Close()
        End If

    End Sub

    Private Sub cmdMonthly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonthly.Click
        ' All three "..." buttons need edition 6 or higher. Below that they show the upgrade
        ' prompt and do nothing else.
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        Dim oForm As New frmScheduleOptions

        ' The dialog's return value becomes the start date.
        Me.StartDate.Value = oForm.MonthlyOptions(Me.ScheduleID)
    End Sub

    Private Sub cmdDaily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDaily.Click
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        Dim oForm As New frmScheduleOptions

        ' Unlike the monthly and weekly buttons, the result here is not assigned to StartDate.
        oForm.DailyOptions(ScheduleID)
    End Sub

    Private Sub cmdWeekly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeekly.Click
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        Dim oForm As New frmScheduleOptions

        Me.StartDate.Value = CDate(oForm.WeeklyOptions(Me.ScheduleID))
    End Sub
End Class
