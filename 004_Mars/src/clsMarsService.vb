Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.ServiceProcess
Imports Microsoft.Win32

''' <summary>
''' The scheduler as the Windows service "MARS" (Options, scheduling page): Main runs it when
''' started with "service", and it runs the schedules every Poll seconds as frmBgApp does.
''' </summary>
Public Class clsMarsService
    Inherits ServiceBase

    Private WithEvents bgTimer As New System.Timers.Timer With {.AutoReset = False}

    Public Sub New()
        ServiceName = "MARS"
    End Sub

    ''' <summary>
    ''' The first pass runs at once on the timer, so the start returns to the service manager.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)
        bgTimer.Interval = 1
        bgTimer.Enabled = True
    End Sub

    Protected Overrides Sub OnStop()
        bgTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' The timer fires once per start, so a pass never overlaps the next: each one starts Poll
    ''' seconds after the last has ended.
    ''' </summary>
    Private Sub bgTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles bgTimer.Elapsed
        Dim oUI As New clsMarsUI
        Dim oSchedule As New clsMarsScheduler

        bgTimer.Interval = oUI._ReadRegistry(Registry.LocalMachine, sKey, "Poll", "30") * 1000
        oSchedule._Schedule()
        bgTimer.Enabled = True
    End Sub
End Class

''' <summary>
''' Installs the service for installutil (Options, scheduling page), under the account given with
''' /username and /password.
''' </summary>
<RunInstaller(True)> Public Class clsMarsServiceInstaller
    Inherits Installer

    Public Sub New()
        Installers.Add(New ServiceProcessInstaller With {.Account = ServiceAccount.User})
        Installers.Add(New ServiceInstaller With {.ServiceName = "MARS", .StartType = ServiceStartMode.Automatic})
    End Sub

    ''' <summary>
    ''' The service's command line carries "service", the switch Main runs the service on.
    ''' </summary>
    Protected Overrides Sub OnBeforeInstall(ByVal savedState As IDictionary)
        Context.Parameters("assemblypath") = """" & Context.Parameters("assemblypath") & """ service"
        MyBase.OnBeforeInstall(savedState)
    End Sub
End Class
