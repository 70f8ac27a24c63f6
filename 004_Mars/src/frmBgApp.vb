Imports Microsoft.Win32
Partial Public Class frmBgApp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Key under HKEY_LOCAL_MACHINE that holds the Poll setting, named after the product.
    ''' </summary>
    Private sKey As String = "Software\SelreTor\" & Application.ProductName


    Private Sub frmBgApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oUI As New clsMarsUI
        Dim oValue As Integer

        Me.bgTimer.Enabled = False
        Me.Visible = False
        Me.Opacity = 0

        oValue = oUI._ReadRegistry(Registry.LocalMachine, sKey, "Poll", "30")


        ' Poll is in seconds and the timer wants milliseconds, so the default 30 becomes 30000.
        oValue = oValue * 1000

        Me.bgTimer.Interval = oValue

        ' The timer is still off here, so this first run cannot overlap a tick.
        Call Me.RunSchedule()

        Me.bgTimer.Enabled = True
    End Sub

    Private Sub bgTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles bgTimer.Elapsed
        ' Stopping the timer during a run keeps ticks from overlapping; restarting it starts a
        ' full interval after the run ends.
        Me.bgTimer.Enabled = False
        Call RunSchedule()
        Me.bgTimer.Enabled = True
    End Sub

    Private Sub RunSchedule()
        Dim oSchedule As New clsMarsScheduler
        oSchedule._Schedule()

        ' "Try re-sending failed emails" (EmailRetry "1") retries the mail queue on every poll.
        If New clsMarsUI()._ReadRegistry(Registry.LocalMachine, sKey, "EmailRetry", "0") = "1" Then
            Dim oMsg As New clsMarsMessaging
            oMsg.ProcessEmailQueue()
        End If
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' Hiding the icon first keeps it from lingering in the tray after exit.
        Me.bgIcon.Visible = False
        Application.Exit()
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Using oExec As New Process
        With oExec
            .StartInfo.FileName = sAppPath & "mars.exe"
            .Start()
        End With
        End Using
    End Sub
End Class
