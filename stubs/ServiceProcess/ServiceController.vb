' Stand-in for the Windows service manager as System.ServiceProcess.ServiceController reaches it (a host
' program; Mono does not implement ServiceController). A service is installed while its key
' HKLM\SYSTEM\CurrentControlSet\Services\<name> exists, where Windows keeps it (installutil writes
' DisplayName, ImagePath, ObjectName and Start). Start runs the service's ImagePath, an assembly and its
' arguments, under Mono's service host mono-service with the lock file <temp>/services/<name>.lock; the
' service is Running while the process the lock file names is alive. Stop sends that process SIGTERM
' (mono-service then calls the service's OnStop) and waits for it to end.
Imports System.Diagnostics
Imports System.IO
Imports Microsoft.Win32

Namespace Global.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        Running = 4
    End Enum

    Public Class ServiceController
        Private Const sServices As String = "SYSTEM\CurrentControlSet\Services\"
        Private Declare Function kill Lib "libc" (ByVal pid As Integer, ByVal sig As Integer) As Integer

        Private ReadOnly sName As String

        Public Sub New(ByVal name As String)
            sName = name
        End Sub

        ''' <summary>The installed service's display name; an error when it is not installed.</summary>
        Public ReadOnly Property DisplayName As String
            Get
                Return If(Setting("DisplayName"), sName)
            End Get
        End Property

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Setting("ImagePath")
                Return If(ProcessId() > 0, ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
            End Get
        End Property

        ''' <summary>
        ''' Runs the ImagePath under mono-service and returns once the service's process holds the
        ''' lock file (or has ended).
        ''' </summary>
        Public Sub Start()
            Dim sImage As String = Setting("ImagePath")
            If Status = ServiceControllerStatus.Running Then Throw New InvalidOperationException("An instance of the service is already running.")

            ' "C:\dir\app.exe" args, or app.exe args; backslashes are folder separators, as MONO_IOMAP reads them.
            Dim nEnd As Integer = If(sImage.StartsWith(""""), sImage.IndexOf(""""c, 1), sImage.IndexOf(" "c))
            If nEnd < 0 Then nEnd = sImage.Length
            Dim sExe As String = Path.GetFullPath(sImage.Substring(0, nEnd).Trim(""""c).Replace("\"c, "/"c))
            Dim sArgs As String = sImage.Substring(Math.Min(nEnd + 1, sImage.Length)).Trim()
            Dim sHost As String = Path.Combine(Path.GetDirectoryName(GetType(Object).Assembly.Location), "mono-service.exe")

            Directory.CreateDirectory(Path.GetDirectoryName(LockFile))
            File.Delete(LockFile)
            Dim oHost As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" ""-d:{1}"" ""-l:{2}"" ""{3}"" {4}", sHost, Path.GetDirectoryName(sExe), LockFile, sExe, sArgs)) With {.UseShellExecute = False})

            For i = 1 To 300
                If ProcessId() > 0 OrElse oHost.HasExited Then Exit For
                Threading.Thread.Sleep(100)
            Next
        End Sub

        ''' <summary>Sends the service's process SIGTERM and waits for it to end.</summary>
        Public Sub [Stop]()
            Setting("ImagePath")
            Dim pid As Integer = ProcessId()
            If pid = 0 Then Throw New InvalidOperationException("Cannot stop " & sName & " service on computer '.'.")

            kill(pid, 15)
            For i = 1 To 300
                If ProcessId() = 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' A process ended before mono-service began to handle signals leaves its lock file.
            If ProcessId() = 0 Then File.Delete(LockFile)
        End Sub

        Private ReadOnly Property LockFile As String
            Get
                Return Path.Combine(Path.GetTempPath(), "services", sName & ".lock")
            End Get
        End Property

        ''' <summary>A value of the service's key; an error when the service is not installed.</summary>
        Private Function Setting(ByVal sValue As String) As String
            Using oKey As RegistryKey = Registry.LocalMachine.OpenSubKey(sServices & sName)
                If oKey Is Nothing Then Throw New InvalidOperationException("Service " & sName & " was not found on computer '.'.")
                Return oKey.GetValue(sValue)?.ToString()
            End Using
        End Function

        ''' <summary>The process the lock file names, while it is alive (not ended, not a zombie); else 0.</summary>
        Private Function ProcessId() As Integer
            Try
                Dim pid As Integer = CInt(File.ReadAllText(LockFile).Trim())
                Dim sStat As String = File.ReadAllText("/proc/" & pid & "/stat")
                Return If(sStat.Substring(sStat.LastIndexOf(")"c) + 2, 1) = "Z", 0, pid)
            Catch
                Return 0
            End Try
        End Function
    End Class

End Namespace
