' Stand-in for installutil, the .NET Framework's installer tool (a host program). It does installutil's
' plain work: installutil [/u] [/username=DOMAIN\user] [/password=...] [/name=value ...] assembly ...
' loads each assembly, runs its <RunInstaller(True)> installers with the command line's parameters as
' their Context (and "assemblypath", the assembly's full path), and for each ServiceInstaller among
' them writes (install) or deletes (/u) the service's key HKLM\SYSTEM\CurrentControlSet\Services\<name>
' where the Windows service manager keeps it: DisplayName, ImagePath (the "assemblypath" parameter as
' the installer's OnBeforeInstall leaves it, quoted if it is not), ObjectName (the /username account
' for a user account, else LocalSystem) and Start (2 automatic, 3 manual, 4 disabled). No password is
' kept and nothing else is registered.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.IO
Imports System.Reflection
Imports System.ServiceProcess
Imports Microsoft.Win32

Namespace InstallUtil

    Module Program
        Private Const sServices As String = "SYSTEM\CurrentControlSet\Services\"

        Function Main(args As String()) As Integer
            Dim bUninstall As Boolean = False
            Dim oParams As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim oAssemblies As New List(Of String)

            For Each sArg In args
                Dim sPair = sArg.Substring(Math.Min(1, sArg.Length)).Split({"="c}, 2)
                ' /name[=value] or -name[=value]; an absolute path here also starts with "/".
                If (sArg.StartsWith("/") OrElse sArg.StartsWith("-")) AndAlso sPair(0).IndexOfAny({"/"c, "\"c}) < 0 Then
                    If sPair(0).ToLower() = "u" OrElse sPair(0).ToLower() = "uninstall" Then bUninstall = True
                    oParams(sPair(0)) = If(sPair.Length > 1, sPair(1), "")
                Else
                    ' Backslashes are folder separators, as MONO_IOMAP reads them.
                    oAssemblies.Add(Path.GetFullPath(sArg.Replace("\"c, "/"c)))
                End If
            Next

            Try
                For Each sAssembly In oAssemblies
                    For Each oInstaller In Installers(sAssembly)
                        oInstaller.Context = New InstallContext()
                        For Each p In oParams
                            oInstaller.Context.Parameters(p.Key) = p.Value
                        Next
                        oInstaller.Context.Parameters("assemblypath") = sAssembly
                        Run(oInstaller, If(bUninstall, "OnBeforeUninstall", "OnBeforeInstall"))

                        For Each oService In oInstaller.Installers.OfType(Of ServiceInstaller)()
                            If bUninstall Then
                                Uninstall(oService.ServiceName)
                            Else
                                Install(oService, oInstaller)
                            End If
                        Next

                        Run(oInstaller, If(bUninstall, "OnAfterUninstall", "OnAfterInstall"))
                    Next
                    Console.WriteLine("The {0} phase completed successfully for {1}.", If(bUninstall, "Uninstall", "Install"), sAssembly)
                Next
                Return 0
            Catch ex As Exception
                Console.Error.WriteLine("An exception occurred: " & If(ex.InnerException, ex).Message)
                Return 1
            End Try
        End Function

        ''' <summary>The assembly's installer classes marked RunInstaller(True), made anew.</summary>
        Private Function Installers(ByVal sAssembly As String) As IEnumerable(Of Installer)
            Dim oTypes As Type()

            Try
                oTypes = Assembly.LoadFrom(sAssembly).GetTypes()
            Catch ex As ReflectionTypeLoadException
                ' Types whose outside libraries are not at hand cannot be installers here anyway.
                oTypes = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
            End Try

            Return oTypes.Where(Function(t) GetType(Installer).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso
                                    t.GetCustomAttributes(GetType(RunInstallerAttribute), False).Cast(Of RunInstallerAttribute)().Any(Function(a) a.RunInstaller)) _
                         .Select(Function(t) CType(Activator.CreateInstance(t), Installer)).ToList()
        End Function

        ''' <summary>Calls one of the installer's protected OnBefore/OnAfter steps.</summary>
        Private Sub Run(ByVal oInstaller As Installer, ByVal sStep As String)
            GetType(Installer).GetMethod(sStep, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oInstaller, {New Hashtable()})
        End Sub

        Private Sub Install(ByVal oService As ServiceInstaller, ByVal oInstaller As Installer)
            Dim oAccount = oInstaller.Installers.OfType(Of ServiceProcessInstaller)().FirstOrDefault()
            Dim sImage As String = oInstaller.Context.Parameters("assemblypath")
            Dim sUser As String = oInstaller.Context.Parameters("username")

            Console.WriteLine("Installing service {0}...", oService.ServiceName)
            If oAccount IsNot Nothing AndAlso oAccount.Account = ServiceAccount.User AndAlso String.IsNullOrEmpty(sUser) Then
                Throw New InvalidOperationException("No account was given for the service (/username=DOMAIN\user).")
            End If

            Using oKey As RegistryKey = Registry.LocalMachine.CreateSubKey(sServices & oService.ServiceName)
                oKey.SetValue("DisplayName", If(String.IsNullOrEmpty(oService.DisplayName), oService.ServiceName, oService.DisplayName))
                oKey.SetValue("ImagePath", If(sImage.StartsWith(""""), sImage, """" & sImage & """"))
                oKey.SetValue("ObjectName", If(oAccount IsNot Nothing AndAlso oAccount.Account = ServiceAccount.User, sUser, "LocalSystem"))
                oKey.SetValue("Start", CInt(oService.StartType))
            End Using
            Console.WriteLine("Service {0} has been successfully installed.", oService.ServiceName)
        End Sub

        Private Sub Uninstall(ByVal sName As String)
            Console.WriteLine("Removing service {0}...", sName)
            If Registry.LocalMachine.OpenSubKey(sServices & sName) Is Nothing Then
                Console.WriteLine("Service {0} is not installed.", sName)
            Else
                Registry.LocalMachine.DeleteSubKeyTree(sServices & sName)
                Console.WriteLine("Service {0} was successfully removed from the system.", sName)
            End If
        End Sub
    End Module

End Namespace
