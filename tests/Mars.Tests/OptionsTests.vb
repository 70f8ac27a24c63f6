' Drives the options form through the main form's command and checks what it leaves behind in the
' local-machine registry, in repository files and in message boxes. OnOptions is the shared route:
' it seeds two mail settings, opens the form through MainCommand and hands each form that appears
' to its callback. The callback runs the test's steps on the options form and answers every other
' form as a message box, returning the box texts in order. Setting then reads values back through
' a newly opened key each time. Every test calls NewRepository first, and several set the shared
' sAppPath or ServiceType that later steps read.
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Options as frmMain opens them (general, housekeeping, user defaults, scheduling mode, start
''' now, components) and the scheduler run as the Windows service.
''' </summary>
Public Class OptionsTests
    ''' <summary>
    ''' Autostart key under the local-machine hive: background-application mode writes a MARS value
    ''' here, and no-scheduling mode removes it.
    ''' </summary>
    Private Const sRun As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' Service registration key; the service tests read ImagePath and ObjectName from it to see
    ''' what installation wrote.
    ''' </summary>
    Private Const sService As String = "SYSTEM\CurrentControlSet\Services\MARS"

    ''' <summary>
    ''' Opens Options from frmMain and runs steps on it; message boxes are answered with sAnswer
    ''' (or OK) and their texts collected.
    ''' </summary>
    Private Function OnOptions(ByVal steps As Action(Of frmOptions), Optional ByVal sAnswer As String = "OK") As List(Of String)
        ' Holds the text of each non-options form in order of appearance; tests compare the whole
        ' list, so an unexpected box fails them.
        Dim msgs As New List(Of String)

        ' Mail settings that Apply would otherwise ask for first.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("ErrorHandle", "Log")
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("MailType", "NONE")
        Driving(Sub() MainCommand(OpenMain(), "options"),
                Sub(f)
                    ' The callback tells the options form apart from every other form by type
                    ' alone.
                    If TypeOf f Is frmOptions Then
                        steps(CType(f, frmOptions))
                        ' The steps may already have closed the form with OK, so only a
                        ' still-visible form is closed here.
                        If f.Visible Then f.Close()
                    Else
                        msgs.Add(BoxText(f))
                        ' Clicks the button labelled sAnswer when the box has one, and OK
                        ' otherwise, so a plain information box is still dismissed during a Yes or
                        ' No run.
                        Answer(f, If(DescendantsOf(f).Any(Function(c) c.Text = sAnswer), sAnswer, "OK"))
                    End If
                End Sub)
        ' Closes the main form, kept in the shared oMain, so each call ends with it closed.
        oMain.Close()
        Return msgs
    End Function

    ''' <summary>
    ''' Reads one value under sKey, or under sPath when one is given.
    ''' </summary>
    Private Function Setting(ByVal sName As String, Optional ByVal sPath As String = Nothing) As Object
        ' Closed again, so that a change another process makes is seen.
        Using oKey = Registry.LocalMachine.OpenSubKey(If(sPath, sKey))
            ' A missing key gives Nothing here rather than an exception, which the Null assertions
            ' rely on.
            Return oKey?.GetValue(sName)
        End Using
    End Function

    <Fact>
    Public Sub GeneralSettingsAreSavedButNotWithoutAPollInterval()
        NewRepository()
        ' A saved interval is present beforehand, so the final check shows that 45 replaced it.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("Poll", 30)
        Dim sErr As String = ""
        ' A unique customer number proves the saved value came from this run.
        Dim sCustNo = "C-" & Guid.NewGuid.ToString("N")

        OnOptions(Sub(o)
                      o.txtCustomerNo.Text = sCustNo
                      ' With a blank interval, Apply must refuse and set the error provider text
                      ' instead of saving.
                      o.cmbPollInt.Text = ""
                      o.cmdApply.PerformClick()
                      sErr = o.ep.GetError(o.cmbPollInt)
                      o.cmbPollInt.Text = "45"
                      o.chkThreading.Checked = True
                      o.chkEmailRetry.Checked = True
                      o.cmdOK.PerformClick()
                  End Sub)

        Assert.Equal("Please enter the polling interval", sErr)
        ' Checked boxes are stored as 1; CStr turns each registry value into text for one array
        ' comparison.
        Assert.Equal({"45", sCustNo, "1", "1"}, {"Poll", "CustNo", "MarsThreading", "EmailRetry"}.Select(Function(s) CStr(Setting(s))))
    End Sub

    <Fact>
    Public Sub HousekeepingIsSavedButNotWithoutATempFolderAndPurgeEmptiesIt()
        Dim sDir = NewRepository()
        Dim sTemp = Path.Combine(sDir, "out")
        Dim sErr As String = ""
        ' A subfolder and a file give Purge both kinds of entry to remove.
        Directory.CreateDirectory(Path.Combine(sTemp, "old"))
        File.WriteAllText(Path.Combine(sTemp, "report.pdf"), "x")

        Dim msgs = OnOptions(Sub(o)
                                 o.txtTempFolder.Text = ""
                                 o.cmdApply.PerformClick()
                                 sErr = o.ep.GetError(o.txtTempFolder)
                                 o.txtTempFolder.Text = sTemp
                                 ' Seven weeks is stored as two settings, AgedValue and AgedUnit.
                                 o.cmbAgedValue.Text = "7"
                                 o.cmbAgedUnit.Text = "Weeks"
                                 o.cmdApply.PerformClick()
                                 o.cmdPurge.PerformClick()
                             End Sub)

        Assert.Equal("Please specify the temporary output folder", sErr)
        Assert.Equal({sTemp, "7", "Weeks"}, {"TempFolder", "AgedValue", "AgedUnit"}.Select(Function(s) CStr(Setting(s))))
        Assert.Empty(Directory.GetFileSystemEntries(sTemp))
        ' The purge is the only box expected; neither successful Apply may show one.
        Assert.Equal({"All temporary files have been purged"}, msgs)
    End Sub

    <Fact>
    Public Sub UserDefaultsAreSavedAndShownAgain()
        Dim sDir = NewRepository()
        Dim shown As String = ""

        OnOptions(Sub(o)
                      o.txtDefaultEmail.Text = "Please find the report attached."
                      o.txtSig.Text = "Reports team"
                      o.txtDefSubject.Text = "Weekly figures"
                      o.cmdOK.PerformClick()
                  End Sub)
        ' The second opening shows the fields read back from storage, not from the first form's
        ' controls.
        OnOptions(Sub(o) shown = o.txtDefaultEmail.Text & "|" & o.txtSig.Text & "|" & o.txtDefSubject.Text)

        ' Message and signature go to files in the repository folder; the subject is checked only
        ' through the reopened form.
        Assert.Equal("Please find the report attached.", File.ReadAllText(Path.Combine(sDir, "defmsg.mars")))
        Assert.Equal("Reports team", File.ReadAllText(Path.Combine(sDir, "defsig.mars")))
        Assert.Equal("Please find the report attached.|Reports team|Weekly figures", shown)
    End Sub

    <Fact>
    Public Sub BackgroundApplicationIsRegisteredAndStartedNow()
        Dim sDir = NewRepository()
        Dim sStarted = Path.Combine(sDir, "started.txt")

        ' mars.exe here is a script standing for the program: it notes its arguments.
        File.WriteAllText(Path.Combine(sDir, "mars.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" > '" & sStarted & "'" & vbLf)
        ' chmod makes the script executable for Process.Start, which needs a Unix-like host.
        Process.Start("chmod", "+x " & Path.Combine(sDir, "mars.exe")).WaitForExit()
        ' Starting from NONE shows that Apply switched the mode.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("MarsService", "NONE")

        OnOptions(Sub(o)
                      o.optBackgroundApp.Checked = True
                      o.cmdServiceApply.PerformClick()
                      o.cmdServiceStart.PerformClick()
                  End Sub)

        Assert.Equal("WindowsApp", Setting("MarsService"))
        ' The Run entry quotes the program path and adds -hide.
        Assert.Equal("""" & sAppPath & "mars.exe"" -hide", Setting("MARS", sRun))
        ' The program is started without waiting: up to 50 polls at 100 ms each, about five
        ' seconds, until the script has written a non-empty file.
        For i = 1 To 50
            If File.Exists(sStarted) AndAlso New FileInfo(sStarted).Length > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("-hide", File.ReadAllText(sStarted).Trim())
    End Sub

    <Fact>
    Public Sub NoSchedulingRemovesTheStartEntryOnlyWhenConfirmed()
        NewRepository()
        ' An existing start entry plus WindowsApp mode, both in the registry and in ServiceType,
        ' make the form open in background mode.
        Registry.LocalMachine.CreateSubKey(sRun).SetValue("MARS", """" & sAppPath & "mars.exe -hide""")
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("MarsService", "WindowsApp")
        ServiceType = "WindowsApp"
        Dim bBack As Boolean

        OnOptions(Sub(o)
                      o.optNoScheduling.Checked = True
                      o.cmdServiceApply.PerformClick()
                      bBack = o.optBackgroundApp.Checked
                  End Sub, "No")
        Assert.True(bBack)
        Assert.NotNull(Setting("MARS", sRun))

        Dim msgs = OnOptions(Sub(o)
                                 o.optNoScheduling.Checked = True
                                 o.cmdServiceApply.PerformClick()
                             End Sub, "Yes")

        ' Only the confirmation box appears on the Yes run.
        Assert.Equal({"Having this option selected means no reports will be sent automatically, continue?"}, msgs)
        Assert.Null(Setting("MARS", sRun))
        Assert.Equal("NONE", Setting("MarsService"))
    End Sub

    ''' <summary>
    ''' True once cond() holds, within 20 seconds: the registration tool runs on its own.
    ''' </summary>
    Private Function Within(ByVal cond As Func(Of Boolean)) As Boolean
        ' 200 tries at 100 ms give the 20 seconds; the final check after the loop catches a
        ' condition met during the last sleep.
        For i = 1 To 200
            If cond() Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return cond()
    End Function

    <Fact>
    Public Sub ServiceIsInstalledForTheAccountGivenAndStartedNow()
        NewRepository()
        ' installutil and mars.exe are looked for beside the program, as the build puts them.
        sAppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        ' False means no error is raised if the key is already absent, and a leftover key cannot
        ' let the test pass.
        Registry.LocalMachine.DeleteSubKeyTree(sService, False)
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("MarsService", "WindowsApp")
        Dim sStatus As String = ""

        Dim msgs = OnOptions(Sub(o)
                                 o.optNTService.Checked = True
                                 ' Domain and user come back joined as OFFICE\sched in ObjectName.
                                 o.txtWinDomain.Text = "OFFICE" : o.txtWinUser.Text = "sched" : o.txtWinPassword.Text = "pw"
                                 o.cmdServiceApply.PerformClick()
                                 o.cmdServiceStart.PerformClick()
                                 ' Status is read right after Start, before the service is stopped
                                 ' below.
                                 sStatus = clsMarsScheduler.NTController.Status.ToString()
                             End Sub, "No")
        ' The service's mars.exe stops at the edition check, as every start here does, until stopped.
        clsMarsScheduler.NTController.Stop()

        ' The offer to open the services panel is answered No.
        Assert.Equal({"Would you like to open the services control panel?"}, msgs)
        Assert.Equal({"WindowsNT", """" & sAppPath & "mars.exe"" service", "OFFICE\sched"},
                     {Setting("MarsService"), Setting("ImagePath", sService), Setting("ObjectName", sService)})
        Assert.Equal({"Running", "Stopped"}, {sStatus, clsMarsScheduler.NTController.Status.ToString()})
    End Sub

    <Fact>
    Public Sub BackgroundApplicationRemovesTheInstalledService()
        NewRepository()
        sAppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        ' Written through to disk at once, for installutil to see.
        Using oKey = Registry.LocalMachine.CreateSubKey(sService)
            oKey.SetValue("ImagePath", """" & sAppPath & "mars.exe"" service")
        End Using
        ' WindowsNT mode means that switching to background application must uninstall the service
        ' and remove its key.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("MarsService", "WindowsNT")

        OnOptions(Sub(o)
                      o.optBackgroundApp.Checked = True
                      o.cmdServiceApply.PerformClick()
                  End Sub)

        Assert.Null(Setting("ImagePath", sService))
    End Sub

    <Fact>
    Public Sub ComponentRegistrationIsReportedByTheRegistrationTool()
        ' sDll is the repository folder's name with mars replaced by common; it is used only as
        ' the pkill pattern below.
        Dim sDll = Path.GetFileName(NewRepository()).Replace("mars", "common")

        OnOptions(Sub(o)
                      ' Item 1 is the second component in the list; item 0 is covered by the next
                      ' test.
                      o.lsvComponents.Items(1).Selected = True
                      o.cmdRegister.PerformClick()
                  End Sub)

        ' regsvr32 (found in the current folder, where the tests run) answers in a window of its own.
        Dim bShown = Within(Function() clsMarsEvent.WindowTitles().Contains("RegSvr32"))
        ' The tool is ended before the assertion, so a failed check does not leave it running.
        Process.Start("pkill", "-f " & sDll).WaitForExit()
        Assert.True(bShown)
    End Sub

    <Fact>
    Public Sub ComponentTestReportsTheMessagingVersion()
        NewRepository()

        Dim msgs = OnOptions(Sub(o)
                                 o.lsvComponents.Items(0).Selected = True
                                 o.cmdRegister.PerformClick()
                             End Sub)

        ' For item 0 the Register button reports a test result with the installed version rather
        ' than registering anything.
        Assert.Equal({"Collaboration Data Objects Test successful." & Environment.NewLine & "Installed version is cdo 1.21"}, msgs)
    End Sub

    <Fact>
    Public Sub ServiceRunsDueSchedulesOnceStarted()
        NewRepository()
        ' NextRun is long past, and the daily window runs from 09:00 to 17:00.
        Seed("INSERT INTO AutomationAttr (AutoID, AutoName) VALUES (30,'Cleanup')",
             "INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, RepeatUntil, Status, AutoID) " &
             "VALUES (3,'Daily','2020-01-01','3020-01-01','2020-01-01 09:00:00','09:00:00','17:00:00',1,30)")
        ' Started as the service manager starts it (the test project does not reference ServiceProcess).
        Dim tService As Type = GetType(frmMain).Assembly.GetType("Mars.clsMarsService")
        Dim oService As Object = Activator.CreateInstance(tService)

        ' OnStart takes the service arguments, here an empty array wrapped in Invoke's argument
        ' array.
        tService.GetMethod("OnStart", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oService, {New String() {}})
        ' Gives the scheduler five seconds to pick up the due schedule before stopping.
        Threading.Thread.Sleep(5000)
        tService.GetMethod("OnStop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oService, Nothing)

        ' After one run the daily schedule moves to 09:00 tomorrow: a run made today gives NextRun
        ' as today plus one day plus nine hours.
        Assert.Equal(Date.Today.AddDays(1).AddHours(9), CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 3")))
        ' Exactly one successful history row shows the schedule ran once, not once for each missed
        ' day.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE Success = 1")))
    End Sub
End Class
