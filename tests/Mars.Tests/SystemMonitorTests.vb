' Opens frmSystemMonitor through frmMain's "system monitor" command and checks its history trees
' and schedule manager against rows seeded into a new repository. SeedSchedules inserts a report,
' a package, an automation, an event, their histories and one running task. Tree flattens a
' TreeView to indented text so a whole tree can be compared as one string. ErrorTests sends errors
' through _ErrorHandle, first with the dialog shown and then silently. It checks the clipboard
' copy, the marserror.log file and the monitor's Error Log view.
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The system monitor as frmMain opens it: schedule histories, the schedule manager with its
''' remove-from-queue command, and the error log the error handler writes.
''' </summary>
Public Class SystemMonitorTests
    ''' <summary>
    ''' End of today at 23:59, so schedule 1 is due today but later than now and stays in today's
    ''' queue.
    ''' </summary>
    Private ReadOnly dToday As Date = Date.Today.AddHours(23).AddMinutes(59)

    Private Sub SeedSchedules()
        ' ScheduleHistory rows are inserted by position: ID, ReportID, PackID, AutoID, run date,
        ' success flag, error text. The TaskManager row marks report 11 as executing on PC1.
        Seed("INSERT INTO ReportAttr (ReportID, PackID, ReportTitle) VALUES (10,0,'Sales')",
             "INSERT INTO ReportAttr (ReportID, PackID, ReportTitle) VALUES (11,0,'Stock')",
             "INSERT INTO PackageAttr (PackID, PackageName) VALUES (20,'Month end')",
             "INSERT INTO AutomationAttr (AutoID, AutoName) VALUES (30,'Cleanup')",
             "INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, RepeatUntil, Status, PackID) " &
             "VALUES (2,'Weekly','2020-01-01','3020-01-01','3000-01-01 09:00:00','09:00:00','17:00:00',1,20)",
             "INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, RepeatUntil, Status, AutoID) " &
             "VALUES (3,'Monthly','2020-01-01','3020-01-01','3000-01-01 09:00:00','09:00:00','17:00:00',1,30)",
             "INSERT INTO ScheduleHistory VALUES (101,10,0,0,'2024-01-01 10:00:00',1,'')",
             "INSERT INTO ScheduleHistory VALUES (102,10,0,0,'2024-01-02 10:00:00',0,'Timeout')",
             "INSERT INTO ScheduleHistory VALUES (201,0,20,0,'2024-02-01 10:00:00',1,'')",
             "INSERT INTO ScheduleHistory VALUES (301,0,0,30,'2024-03-01 10:00:00',0,'No disk')",
             "INSERT INTO EventAttr (EventID, EventName, EventType) VALUES (40,'Invoice file','File Exists')",
             "INSERT INTO EventHistory VALUES (401,40,'2024-04-01 10:00:00',1,'')",
             "INSERT INTO TaskManager VALUES (501,11,0,'2024-05-01 10:00:00','PC1','Executing...')")
        ' Inserted with a parameter so that dToday is stored as a date value. The same value
        ' appears as the Recurring entry in the report tree.
        Exec("INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, RepeatUntil, Status, ReportID) " &
             "VALUES (1,'Daily','2020-01-01','3020-01-01',?,'09:00:00','17:00:00',1,10)", dToday)
    End Sub

    Private Function OpenMonitor() As frmSystemMonitor
        MainCommand(OpenMain(), "system monitor")
        ' Single also checks that the command opened only one monitor.
        Return oMain.MdiChildren.OfType(Of frmSystemMonitor).Single()
    End Function

    ''' <summary>
    ''' Every node of a tree, one per line, indented by depth.
    ''' </summary>
    Private Function Tree(ByVal tv As TreeView) As String
        Dim lines As New List(Of String)
        ' The lambda calls itself through walk, which already holds the lambda when the first call
        ' is made.
        Dim walk As Action(Of TreeNodeCollection, String) = Sub(nodes, indent)
                                                                For Each n As TreeNode In nodes
                                                                    lines.Add(indent & n.Text)
                                                                    ' Children get one more space of indent than their
                                                                    ' parent.
                                                                    walk(n.Nodes, indent & " ")
                                                                Next
                                                            End Sub
        walk(tv.Nodes, "")
        ' Lines are joined with vbLf, which the expected strings also use.
        Return String.Join(vbLf, lines)
    End Function

    Private Function Stamp(ByVal s As String) As String
        ' Formats the date in the current culture, as the monitor shows it.
        Return CDate(s).ToString()
    End Function

    <Fact>
    Public Sub ReportHistoryShowsEachRunInTheOrderChosen()
        NewRepository()
        SeedSchedules()
        Dim sys = OpenMonitor()

        ' Nesting is frequency, then title, then the next run and each history row, oldest first
        ' by default.
        Assert.Equal("Daily" & vbLf & " Sales" & vbLf & "  Recurring " & dToday.ToString() & vbLf &
                     "  " & Stamp("2024-01-01 10:00") & " - Success" & vbLf & "  " & Stamp("2024-01-02 10:00") & " - Timeout", Tree(sys.tvSingle))
        sys.optSingleDesc.Checked = True
        ' Checking the descending option reorders the tree at once, so the newest run is now the
        ' first history line.
        Assert.Equal("  " & Stamp("2024-01-02 10:00") & " - Timeout", Tree(sys.tvSingle).Split(vbLf)(3))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub PackageAutomationAndEventHistoriesShowTheirRuns()
        NewRepository()
        SeedSchedules()
        Dim sys = OpenMonitor()

        Click(sys, "Package History")
        Assert.Equal("Weekly" & vbLf & " Month end" & vbLf & "  Recurring " & Stamp("3000-01-01 09:00") & vbLf &
                     "  " & Stamp("2024-02-01 10:00") & " - Success", Tree(sys.tvPackage))
        Click(sys, "Automation Schedule History")
        Assert.Equal("Monthly" & vbLf & " Cleanup" & vbLf & "  Recurring " & Stamp("3000-01-01 09:00") & vbLf &
                     "  " & Stamp("2024-03-01 10:00") & " - No disk", Tree(sys.tvAutoHistory))
        Click(sys, "Event-Based Schedule History")
        ' An event's line shows its last firing, with the status in brackets and no space before
        ' it.
        Assert.Equal("File Exists" & vbLf & " Invoice file" & vbLf & "  Last Fired: " & Stamp("2024-04-01 10:00") & "[Success]", Tree(sys.tvHistory))

        ' Closed, it leaves no window behind that fails to paint.
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) Throw e.Exception
        AddHandler Application.ThreadException, h
        sys.Close()
        ' Pumps messages for about half a second so that any pending paint runs while the handler
        ' is attached.
        For i = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
        RemoveHandler Application.ThreadException, h
        oMain.Close()
    End Sub

    <Fact>
    Public Sub ScheduleManagerListsRunningAndDueSchedulesAndRemovesOneFromTodaysQueue()
        NewRepository()
        SeedSchedules()
        ' Due tomorrow at an earlier time of day than now: not in today's queue.
        Exec("UPDATE ScheduleAttr SET NextRun = ? WHERE ScheduleID = 2", Date.Today.AddDays(1))
        Dim sys = OpenMonitor()

        Click(sys, "Schedule Manager")
        ' The list shows executing rows from TaskManager, then waiting schedules due today on this
        ' machine. Sub-items 2 and 3 hold the machine name and the status.
        Assert.Equal({"Stock|PC1|Executing...", "Sales|" & Environment.MachineName & "|Waiting..."},
                     sys.lsvTaskManager.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(2).Text & "|" & i.SubItems(3).Text))

        sys.lsvTaskManager.Items(1).Selected = True
        ' Removes the selected waiting schedule from today's queue.
        sys.mnuRemove.PerformClick()

        ' Removal moves NextRun to tomorrow at the schedule's 09:00 start time.
        Assert.Equal(Date.Today.AddDays(1).AddHours(9), CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 1")))
        ' The removal is logged as a failed history row with a fixed message.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE ReportID = 10 AND ErrMsg = 'User remove schedule from queue'")))
        Assert.Single(sys.lsvTaskManager.Items)
        oMain.Close()
    End Sub
End Class

''' <summary>
''' An error as the program reports it: the dialog (with its copy button) when interactive, the
''' log file, and the log as the system monitor shows it.
''' </summary>
Public Class ErrorTests
    <Fact>
    Public Sub ErrorIsShownCopiedLoggedAndReadInTheMonitor()
        Dim sDir = NewRepository()
        Dim sCopied As String = ""

        ' The ErrorHandle setting is Log, so errors are written to marserror.log.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("ErrorHandle", "Log")
        OpenMain()
        ' With gVisible set, the error opens frmError; with it cleared, the error is only logged.
        gVisible = True
        Driving(Sub() _ErrorHandle("Disk full", 61, "clsTest.Run", 12),
                Sub(f)
                    Dim oErr = CType(f, frmError)
                    oErr.cmdCopy.PerformClick()
                    sCopied = Clipboard.GetText()
                    oErr.cmdOK.PerformClick()
                End Sub)
        gVisible = False
        _ErrorHandle("Printer offline", 5, "clsTest.Print")

        ' The copied text starts with the number, the module and the line, each on its own line.
        Assert.StartsWith("Error Number: 61" & Environment.NewLine & "Module Name: clsTest.Run" & Environment.NewLine & "Line Number: 12", sCopied)
        Dim sLog = File.ReadAllText(Path.Combine(sDir, "marserror.log"))
        Assert.Contains("Error Description: Disk full", sLog)
        Assert.Contains("Error Source: clsTest.Print", sLog)

        MainCommand(oMain, "system monitor")
        Dim sys = oMain.MdiChildren.OfType(Of frmSystemMonitor).Single()
        Click(sys, "Error Log")
        ' The Error Log view shows the file exactly as written.
        Assert.Equal(sLog, sys.txtErrorLog.Text)
        oMain.Close()
    End Sub
End Class
