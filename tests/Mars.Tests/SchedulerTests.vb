' Runs scheduler passes through clsMarsScheduler._Schedule against a report repository seeded in
' each test. The tests then check what a pass leaves behind: files in output folders, printer
' spool folders and zip archives, and rows in ScheduleHistory, TaskManager and
' ScheduleAttr.NextRun. Each test builds a new repository first, seeds reports, packages,
' automations and schedules through the base-class helpers and raw SQL, runs one or two passes,
' and asserts on the result. Most expected NextRun values are computed from Now, so they hold only
' while the pass and the asserts run within the same period. The last two tests drive frmBgApp's
' tray menu instead of calling the scheduler directly. Running reads /proc, so that test needs a
' Linux process file system.
Imports System.IO
Imports System.IO.Compression
Imports Microsoft.Win32

''' <summary>
''' The scheduler (B1-B6, B10-B12) as the background application (A8-A10) runs it.
''' </summary>
Public Class SchedulerTests
    Inherits ReportTestBase

    ''' <summary>
    ''' Issues the raw SQL writes that seed rows the helpers do not cover. xUnit creates a new
    ''' test-class instance for each test, so every test gets its own instance.
    ''' </summary>
    Private ReadOnly oData As New clsMarsData

    <Fact>
    Public Sub ADueReportIsDeliveredToDisk()
        ' Output folders are created under the returned repository folder, so the asserts can
        ' build paths from it with Path.Combine.
        Dim sDir As String = NewReportRepository()
        Dim sDatabase As String = SampleDatabase(sDir)

        ' Split HTML pages of a report earlier in the same pass.
        AddReport(90, sDatabase, "Sales", "Pages")
        ' Report 90 is due in the same pass as report 100. Its success rows are counted only after
        ' the second pass, so writing its split pages again over the first run's pages must not
        ' fail.
        AddDestination(90, 0, "Disk", "HTML (*.htm)", OutFolder(sDir, "html"), bSplit:=True)
        AddReport(100, sDatabase, "Sales", "Sales Report")
        ' A database with no password stored.
        oData._WriteData("UPDATE ReportAttr SET DatabasePassword = NULL WHERE ReportID = 100")
        ' A folder that does not exist yet, ending in a backslash as the destination dialog leaves it.
        AddDestination(100, 0, "Disk", "MS-DOS Text (*.txt)", sDir & "/out\")

        ' A single pass over every schedule that is due.
        Call New clsMarsScheduler()._Schedule()

        ' The plain-text format is written with a .log extension. The out folder must hold exactly
        ' that one file, so the trailing backslash must not produce an extra file or a misnamed
        ' folder.
        Assert.Equal({"Sales Report.log"}, Directory.GetFiles(Path.Combine(sDir, "out")).Select(Function(f) Path.GetFileName(f)))
        ' The first line is the tab-separated column header of the sample data.
        Assert.Equal("Region" & vbTab & "Product" & vbTab & "Amount", File.ReadAllLines(Path.Combine(sDir, "out", "Sales Report.log"))(0))
        Assert.Contains("Beta" & vbTab & "Pears" & vbTab & "20", File.ReadAllText(Path.Combine(sDir, "out", "Sales Report.log")))
        ' One history row per run, with Success set to 1 for a delivered report.
        Assert.Equal(1, Scalar("SELECT Success FROM ScheduleHistory WHERE ReportID = 100"))
        ' The running-schedule list must be empty again once the pass has finished.
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM TaskManager"))
        ' NextRun must move past Now; otherwise the next pass would pick up the same schedule
        ' again.
        Assert.True(CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ReportID = 100")) > Now)

        ' Run again, the split pages replace those of the first run.
        Exec("UPDATE ScheduleAttr SET NextRun = ? WHERE ReportID = 90", Now.AddMinutes(-1))
        ' Only report 90's NextRun is set back a minute, so in this pass it is the only due
        ' schedule.
        Call New clsMarsScheduler()._Schedule()
        ' One success row from each pass.
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE ReportID = 90 AND Success = 1"))
    End Sub

    <Fact>
    Public Sub NextRunFollowsTheFrequencyRules()
        NewReportRepository()
        ' The same scheduler instance is reused for the pass below.
        Dim oSchedule As New clsMarsScheduler
        ' A start ten days back lets the weekly and yearly steps be traced from a past date.
        Dim dStart As Date = Now.Date.AddDays(-10)
        ' The time of day, 09:00, comes from this value, and every expected result below keeps it.
        Dim dAt As Date = Now.Date.AddHours(9)

        ' Option row for schedule 11: Daily with nCount 3, so the next run is three days after
        ' today.
        oData._WriteData("INSERT INTO ScheduleOptions (OptionID,ScheduleID,ScheduleType,nCount,MonthsIn,WeekNo,DayNo) VALUES (1,11,'Daily',3,'',0,0)")
        ' Option row for schedule 12: Monthly in all twelve months with WeekNo 2 and DayNo 1,
        ' which the test reads as the second Monday.
        oData._WriteData("INSERT INTO ScheduleOptions (OptionID,ScheduleID,ScheduleType,nCount,MonthsIn,WeekNo,DayNo) VALUES (2,12,'Monthly',0,'1|2|3|4|5|6|7|8|9|10|11|12|',2,1)")

        ' Daily every third day, weekly and yearly from the start date, monthly on the second Monday.
        Assert.Equal(Now.Date.AddDays(3).AddHours(9), oSchedule._GetNextRun(11, "Daily", dStart, dAt, False, 0, "17:00"))
        ' Schedule 13 has no option row. Weekly steps from a start ten days back land three days
        ' ago and then four days ahead, so the first step after now is dStart plus 14 days.
        Assert.Equal(dStart.AddDays(14).AddHours(9), oSchedule._GetNextRun(13, "Weekly", dStart, dAt, False, 0, "17:00"))
        ' A yearly schedule steps a whole year from the start date.
        Assert.Equal(dStart.AddYears(1).AddHours(9), oSchedule._GetNextRun(13, "Yearly", dStart, dAt, False, 0, "17:00"))
        ' Starts at the first day of next month.
        Dim dMonday As Date = New Date(Now.AddMonths(1).Year, Now.AddMonths(1).Month, 1)
        Do Until dMonday.DayOfWeek = DayOfWeek.Monday
            ' Walks forward to that month's first Monday; adding seven days below gives the second
            ' Monday.
            dMonday = dMonday.AddDays(1)
        Loop
        ' The expected value is the second Monday of next month at 09:00.
        Assert.Equal(dMonday.AddDays(7).AddHours(9), oSchedule._GetNextRun(12, "Monthly", dStart, dAt, False, 0, "17:00"))

        ' Every quarter of an hour from midnight until 23:59: the next quarter after now, today.
        Dim dNext As Date = Now.Date.AddMinutes((Math.Floor(Now.TimeOfDay.TotalMinutes / 15) + 1) * 15)
        ' Skips the check when the quarter after the next one would pass 23:59. Example: at 10:07,
        ' floor(607/15)=40, and (40+1)*15=615 minutes gives 10:15; 10:30 is still before 23:59, so
        ' the assert runs. At 23:50 the next quarter works out to midnight, so the check is
        ' skipped.
        If dNext.AddMinutes(15) <= Now.Date.AddMinutes(23 * 60 + 59) Then
            ' A repeat interval of 0.25 hours means a run every 15 minutes until the 23:59
            ' repeat-until time.
            Assert.Equal(dNext, oSchedule._GetNextRun(13, "Daily", dStart, Now.Date, True, 0.25, "23:59"))
        End If
        ' A repeat with no interval is no repeat.
        Assert.Equal(Now.Date.AddDays(1), oSchedule._GetNextRun(13, "Daily", dStart, Now.Date, True, 0, "23:59"))

        ' In a pass: week days, weekends, no frequency, and weekly on Sundays move to the first such day after today.
        Dim dDays As IEnumerable(Of Date) = Enumerable.Range(1, 7).Select(Function(n) Now.Date.AddDays(n))
        ' Weekly option row for schedule 24. The test expects it to land on the next Sunday.
        oData._WriteData("INSERT INTO ScheduleOptions (OptionID,ScheduleID,ScheduleType,nCount,MonthsIn,WeekNo,DayNo) VALUES (3,24,'Weekly',1,'0|',0,0)")
        ' Four automation schedules, one for each frequency, all due in the next pass.
        AddSchedule(21, "AutoID", 31, "Week-Daily")
        AddSchedule(22, "AutoID", 32, "Weekends")
        AddSchedule(23, "AutoID", 33, "None")
        AddSchedule(24, "AutoID", 34, "Weekly")

        ' Every one of the four schedules is due, so a single pass moves them all.
        oSchedule._Schedule()

        ' dDays starts tomorrow, so today never counts. Example: if today is Friday, week days
        ' give Monday, weekends give Saturday, and None gives tomorrow. The results are compared
        ' in the order of schedules 21 to 24, by date only.
        Assert.Equal({dDays.First(Function(d) d.DayOfWeek <> DayOfWeek.Saturday AndAlso d.DayOfWeek <> DayOfWeek.Sunday), dDays.First(Function(d) d.DayOfWeek = DayOfWeek.Saturday OrElse d.DayOfWeek = DayOfWeek.Sunday),
                      dDays.First(), dDays.First(Function(d) d.DayOfWeek = DayOfWeek.Sunday)},
                     {21, 22, 23, 24}.Select(Function(n) CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = ?", n)).Date))
        ' The history table was empty before this pass, so each of the four schedules must add
        ' exactly one success row.
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE Success = 1"))
    End Sub

    <Fact>
    Public Sub ACustomCalendarScheduleMovesToTheCalendarsNextDate()
        Dim sDir As String = NewReportRepository()

        ' Calendar dates two days back, five days ahead and nine days ahead. The earliest date
        ' after today is five days ahead.
        For Each nDays As Integer In New Integer() {-2, 5, 9}
            Exec("INSERT INTO CalendarAttr (CalendarID, CalendarName, CalendarDate) VALUES (?,'Paydays',?)", oData._CreateDataID, ConDate(Now.AddDays(nDays)))
        Next
        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent, Owner) VALUES (300, 'Payday', 0, 'tester')")
        ' A Custom frequency bound to the calendar named Paydays.
        AddSchedule(301, "AutoID", 300, "Custom", "Paydays")

        Call New clsMarsScheduler()._Schedule()

        ' Only the date part is compared, because the calendar dates carry the time of Now.
        Assert.Equal(Now.Date.AddDays(5), CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 301")).Date)
        ' A calendar with no dates ends today.
        Assert.Equal(ConDate(Now.Date), New clsMarsScheduler()._GetCustomEndDate("Unknown"))
    End Sub

    <Fact>
    Public Sub APackageIsZippedAndDeliveredOnce()
        Dim sDir As String = NewReportRepository()
        Dim sDatabase As String = SampleDatabase(sDir)

        ' A package with its retry and fail flags set to zero, so a single delivery attempt
        ' decides the result.
        oData._WriteData("INSERT INTO PackageAttr (PackID, PackageName, Parent, Retry, AssumeFail, CheckBlank, Owner, FailOnOne) VALUES (200, 'Month End', 0, 0, 0, 0, 'tester', 0)")
        AddSchedule(201, "PackID", 200)
        ' Each entry holds the report ID, report name, title and package output format. The
        ' number-and-colon prefix of the title does not appear in the zipped file names checked
        ' below.
        For Each oReport As String() In New String()() {New String() {"202", "Sales", "1:Sales", "Rich Text Format (*.rtf)"}, New String() {"203", "Sales", "2:Sales Sheet", "Microsoft Excel (*.xls)"}}
            Exec("INSERT INTO ReportAttr (ReportID, PackID, DatabasePath, ReportName, Parent, DatabasePassword, ReportTitle, Retry, SelectionFormula, Owner) VALUES (" &
                "?, 200, ?, ?, 0, '', ?, 0, '', 'tester')", CInt(oReport(0)), sDatabase, oReport(1), oReport(2))
            Exec("INSERT INTO PackagedReportAttr (AttrID, PackID, ReportID, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName) VALUES (" &
                "?, 200, ?, ?, '', 0, '', '')", oData._CreateDataID, CInt(oReport(0)), oReport(3))
        Next
        ' The package prints first, then goes to disk.
        Dim sBack As String = NewPrinter("Back Office")
        ' The default printer differs from the destination printer, so prints to the default would
        ' not reach sBack.
        NewDefaultPrinter("Front Desk")
        AddDestination(0, 200, "Printer", "")
        ' One copy on Back Office, so the spool count below equals the number of reports.
        AddPrinter(0, 200, "Back Office", 1)
        ' The disk destination takes the whole package as one zip.
        AddDestination(0, 200, "Disk", "Package", OutFolder(sDir, "out"), bZip:=True)

        Call New clsMarsScheduler()._Schedule()

        ' One spooled file for each of the package's two reports.
        Assert.Equal(2, Directory.GetFiles(sBack).Length)

        ' The zip is named after the package, not after either report.
        Using oZip As ZipArchive = ZipFile.OpenRead(Path.Combine(sDir, "out", "Month End.zip"))
            ' Entry names are sorted so the comparison does not depend on archive order.
            Assert.Equal(New String() {"Sales Sheet.xls", "Sales.rtf"}, oZip.Entries.Select(Function(e) e.Name).OrderBy(Function(s) s).ToArray())
        End Using
        ' A package's history row is keyed by PackID rather than by report.
        Assert.Equal(1, Scalar("SELECT Success FROM ScheduleHistory WHERE PackID = 200"))
    End Sub

    <Fact>
    Public Sub ADynamicReportIsDeliveredOncePerKeyValue()
        Dim sDir As String = NewReportRepository()
        Dim sOut As String = OutFolder(sDir, "out")

        ' The report title Region becomes the output file name in each key's folder.
        AddReport(400, SampleDatabase(sDir), "Regional Sales", "Region", "PARAMETERS [Which Region] Text(255); SELECT Product, Amount FROM Sales WHERE Region = [Which Region]", nDynamic:=1)
        ' The key parameter starts empty and is filled once for each key value.
        oData._WriteData("INSERT INTO ReportParameter (ParID, ReportID, ParName, ParValue, ParType) VALUES (402, 400, '[Which Region]', '', 10)")
        ' The key values come from the customers query on the MarsTest connection. The expected
        ' output folders show they include Alpha and Beta.
        oData._WriteData("INSERT INTO DynamicAttr (DynamicID, KeyParameter, KeyColumn, ConString, Query, ReportID) VALUES (403, '[Which Region]', 'customers.custname', 'MarsTest|mars|mars|', 'SELECT custname FROM customers', 400)")
        oData._WriteData("INSERT INTO DynamicLink (LinkID, ReportID, LinkSQL, ConString, KeyColumn, KeyParameter, ValueColumn) VALUES (404, 400, 'SELECT custname FROM customers', 'MarsTest|mars|mars|', 'custname', '[Which Region]', 'customers.custname')")
        AddDestination(400, 0, "Disk", "MS-DOS Text (*.txt)", sOut)

        Call New clsMarsScheduler()._Schedule()

        ' Each key value gets its own subfolder under the output folder, and only that region's
        ' rows go into it.
        Assert.Equal(New String() {"Product" & vbTab & "Amount", "Apples" & vbTab & "10", "Plums" & vbTab & "5"}, File.ReadAllLines(Path.Combine(sDir, "out", "Alpha", "Region.log")))
        Assert.Equal(New String() {"Product" & vbTab & "Amount", "Pears" & vbTab & "20"}, File.ReadAllLines(Path.Combine(sDir, "out", "Beta", "Region.log")))
        ' A dynamic report still logs one history row for the whole pass.
        Assert.Equal(1, Scalar("SELECT Success FROM ScheduleHistory WHERE ReportID = 400"))
    End Sub

    <Fact>
    Public Sub AnAutomationRunsItsTasksAndLeavesTheOtherAutomationsWaiting()
        Dim sDir As String = NewReportRepository()
        ' Two days ahead at 08:00, so this schedule is not due in the pass.
        Dim dLater As Date = Now.AddDays(2).Date.AddHours(8)

        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent, Owner) VALUES (500, 'Tidy', 0, 'tester')")
        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent, Owner) VALUES (510, 'Later', 0, 'tester')")
        AddSchedule(501, "AutoID", 500)
        ' The later automation is given a future NextRun, which the pass must leave untouched.
        AddSchedule(511, "AutoID", 510, dNextRun:=dLater)
        ' A CreateFolder task that takes its folder from ProgramPath and runs after delivery of
        ' schedule 501.
        Exec("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, OrderID, RunWhen, AfterType) VALUES (502, 501, 'CreateFolder', 'Make', ?, 1, 'AFTER', 'Delivery')", Path.Combine(sDir, "made"))

        Call New clsMarsScheduler()._Schedule()

        ' The folder exists only if the task ran as part of the automation.
        Assert.True(Directory.Exists(Path.Combine(sDir, "made")))
        Assert.Equal(1, Scalar("SELECT Success FROM ScheduleHistory WHERE AutoID = 500"))
        ' The value is compared exactly, so even a rewrite to the same day would need the same
        ' time.
        Assert.Equal(dLater, CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 511")))
        Assert.True(CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 501")) > Now)
    End Sub

    <Fact>
    Public Sub ReportParametersFilterTheQueryForOneRun()
        Dim sDir As String = NewReportRepository()
        Dim sDatabase As String = SampleDatabase(sDir)
        Dim sSQL As String = "PARAMETERS [Which Region] Text(255); SELECT Product, Amount FROM Sales WHERE Region = [Which Region]"

        AddReport(600, sDatabase, "Regional Sales", "Beta Sales", sSQL)
        oData._WriteData("INSERT INTO ReportParameter (ParID, ReportID, ParName, ParValue, ParType) VALUES (601, 600, '[Which Region]', 'Beta', 10)")
        AddDestination(600, 0, "Disk", "MS-DOS Text (*.txt)", OutFolder(sDir, "out"))

        Call New clsMarsScheduler()._Schedule()

        Assert.Equal(New String() {"Product" & vbTab & "Amount", "Pears" & vbTab & "20"}, File.ReadAllLines(Path.Combine(sDir, "out", "Beta Sales.log")))
        ' The saved query in the sample database still holds the parameterised SQL after the pass,
        ' so 'Beta' was applied only for this run.
        Assert.Equal(sSQL, New DAO.DBEngine().OpenDatabase(sDatabase, False, False, "").QueryDefs("qryRegion").SQL)
    End Sub

    <Fact>
    Public Sub EachPrinterOfTheDestinationGetsItsCopiesAndTheDefaultPrinterComesBack()
        Dim sDir As String = NewReportRepository()
        ' Spool folder of the machine printer that the dialog selects.
        Dim sOffice As String = MachinePrinterFolder()
        Dim oPrinters As New clsPrinters
        Dim sBack As String = NewPrinter("Back Office")

        NewDefaultPrinter("Front Desk")
        AddReport(700, SampleDatabase(sDir), "Sales", "Sales")
        ' Drives the destination dialog and then the copies input box that Add Printer opens.
        Dialogs(Sub() Call New frmDestinationSelect().AddDestination(700, 0),
            Sub(f)
                Dim d As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                d.cmbDestination.Text = "Printer"
                d.txtName.Text = "Office"
                d.cmbPrinters.Text = "MarsPrinter"
                ' Opens the input box that asks for the number of copies.
                d.cmdAddPrinter.PerformClick()
                d.cmdOK.PerformClick()
            End Sub,
            Sub(f)
                ' The input box asking for the number of copies.
                f.Controls.OfType(Of TextBox).First().Text = "2"
                ' Accepts the copies input box with the value 2.
                f.AcceptButton.PerformClick()
            End Sub)
        ' A second printer of the destination, as the dialog's printer list saves it.
        AddPrinter(700, 0, "Back Office", 1)
        ' As an earlier failed delivery of the same background process leaves it.
        gErrorDesc = "Put Failed: 550"

        Call New clsMarsScheduler()._Schedule()

        ' Two copies on the machine printer give two spooled files.
        Assert.Equal(2, Directory.GetFiles(sOffice).Length)
        ' Back Office was saved with one copy.
        Assert.Single(Directory.GetFiles(sBack))
        Assert.Contains("Beta" & vbTab & "Pears", File.ReadAllText(Directory.GetFiles(sOffice)(0)))
        ' The pass switches printers while it prints, and the default must be Front Desk again
        ' afterwards.
        Assert.StartsWith("Front Desk,", oPrinters.GetDefaultPrinter())
        ' Delivery counts as a success even though gErrorDesc still holds text from before the
        ' pass.
        Assert.Equal(1, Scalar("SELECT Success FROM ScheduleHistory WHERE ReportID = 700"))
    End Sub

    <Fact>
    Public Sub NamingOptionsAndZipShapeTheDeliveredFile()
        Dim sDir As String = NewReportRepository()
        Dim sName As String = "Summary " & Now.ToString("yyyyMMdd")

        AddReport(800, SampleDatabase(sDir), "Sales", "Sales")
        ' The year token in the custom name is expanded, the date format with its leading space is
        ' appended, and txt replaces the format's default extension.
        AddDestination(800, 0, "Disk", "MS-DOS Text (*.txt)", OutFolder(sDir, "out"), bZip:=True, sCustomName:="Summary <[m]CurrentYear>", sCustomExt:="txt", sDateFormat:=" yyyyMMdd")

        Call New clsMarsScheduler()._Schedule()

        ' Both the zip and its single entry carry the full expanded name: the year, then a space
        ' and the date.
        Using oZip As ZipArchive = ZipFile.OpenRead(Path.Combine(sDir, "out", "Summary " & Now.Year & " " & Now.ToString("yyyyMMdd") & ".zip"))
            Assert.Equal("Summary " & Now.Year & " " & Now.ToString("yyyyMMdd") & ".txt", oZip.Entries.Single().Name)
        End Using
    End Sub

    <Fact>
    Public Sub AFailedDeliveryIsRecordedAndTheScheduleWaitsForItsNextRun()
        Dim sDir As String = NewReportRepository()

        AddReport(900, SampleDatabase(sDir), "Sales", "Sales")
        ' An FTP destination in the /reports folder whose password is then set wrong.
        AddDestination(900, 0, "FTP", "Rich Text Format (*.rtf)", "/reports")
        oData._WriteData("UPDATE DestinationAttr SET FTPPassword = 'wrong' WHERE ReportID = 900")

        Call New clsMarsScheduler()._Schedule()

        Assert.Equal(0, Scalar("SELECT Success FROM ScheduleHistory WHERE ReportID = 900"))
        ' The FTP reply code 530 (login refused) is kept in the history error text.
        Assert.Contains("530", CStr(Scalar("SELECT ErrMsg FROM ScheduleHistory WHERE ReportID = 900")))
        ' A failed run still moves NextRun forward instead of retrying at once.
        Assert.True(CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ReportID = 900")) > Now)
    End Sub

    <Fact>
    Public Sub TheBackgroundAppRunsAPassAtOnceAndExitsFromItsTrayMenu()
        Dim sDir As String = NewReportRepository()
        Dim oBgApp As New frmBgApp
        ' The timer gives the message loop time to finish the first pass, which Load runs, before
        ' Exit is clicked.
        Dim oTimer As New Timer With {.Interval = 500}

        ' Stores the Poll value under the application's key in the local machine registry before
        ' the app is created.
        Registry.LocalMachine.CreateSubKey("Software\SelreTor\" & Application.ProductName).SetValue("Poll", "3600")
        AddReport(1000, SampleDatabase(sDir), "Sales", "Sales")
        AddDestination(1000, 0, "Disk", "Rich Text Format (*.rtf)", OutFolder(sDir, "out"))
        AddHandler oTimer.Tick, Sub()
                                    ' Stopping the timer first means Exit is clicked only once.
                                    oTimer.Stop()
                                    oBgApp.MenuItem3.PerformClick()
                                End Sub
        ' Exit is clicked once the first pass, which runs in Load, is over.
        AddHandler oBgApp.Load, Sub() oTimer.Start()

        ' Blocks until the exit menu closes the form, so the asserts below see the finished pass.
        Application.Run(oBgApp)

        Assert.True(File.Exists(Path.Combine(sDir, "out", "Sales.rtf")))
        Assert.Equal(1, Scalar("SELECT Success FROM ScheduleHistory WHERE ReportID = 1000"))
        ' Exit must hide the tray icon as well as closing the form.
        Assert.False(oBgApp.bgIcon.Visible)
    End Sub

    <Fact>
    Public Sub LoadEditorStartsTheProgram()
        NewReportRepository()
        Dim oBgApp As New frmBgApp

        ' The launch path is built from the test output folder, with a forward-slash separator.
        sAppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        ' Processes that were already running are recorded first, so only ones started by the
        ' click are killed.
        Dim nBefore As Integer() = Running(sAppPath & "mars.exe")
        oBgApp.MenuItem1.PerformClick()
        ' Gives the new process time to appear in /proc.
        Threading.Thread.Sleep(2000)

        Dim nStarted As Integer() = Running(sAppPath & "mars.exe").Except(nBefore).ToArray()
        For Each nID As Integer In nStarted
            ' Cleans up the launched process before the assert, so a failed assert leaves nothing
            ' running.
            Process.GetProcessById(nID).Kill()
        Next
        Assert.NotEmpty(nStarted)
    End Sub

    ''' <summary>The processes whose command line holds sProgram (Mono runs mars.exe as an argument of its own).</summary>
    Private Shared Function Running(ByVal sProgram As String) As Integer()
        ' Collects IDs of processes whose /proc cmdline holds the program path. The arguments
        ' there are NUL-separated, and the whole string is searched at once.
        Dim nIDs As New List(Of Integer)

        For Each p As Process In Process.GetProcesses()
            Try
                ' A process can exit between listing and reading, and its cmdline file then throws
                ' IOException, which the Catch ignores.
                If File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(sProgram) Then nIDs.Add(p.Id)
            Catch ex As IOException
            End Try
        Next
        Return nIDs.ToArray()
    End Function
End Class
