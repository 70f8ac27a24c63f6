' Runs reports end to end and checks what they leave behind. Each test builds a fresh report
' repository and adds report, destination, package or schedule rows. It then starts the scheduler,
' a run-now thread or a preview. The runs read only those rows, so all setup must come before the
' call. Results are checked in the written files, in ScheduleHistory through Scalar, or in the
' preview form the run opens.
Imports System.IO
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Report output formats and destinations (G4, G8-G19) and the run-now and preview jobs of the
''' desktop (J13-J17).
''' </summary>
Public Class ReportTests
    Inherits ReportTestBase

    ''' <summary>
    ''' Writes the rows the Add helpers do not cover: packages, dynamic keys and links, automation
    ''' schedules and their tasks.
    ''' </summary>
    Private ReadOnly oData As New clsMarsData

    ''' <summary>
    ''' Each row gives a format, whether split HTML is set, the file expected in out, its opening
    ''' text and text it must contain; MS-DOS Text is expected as Sales.log and Microsoft IIS as
    ''' Sales.idc.
    ''' </summary>
    <Theory>
    <InlineData("Acrobat Format (*.pdf)", False, "Sales.pdf", "%PDF-", "")>
    <InlineData("HTML (*.htm)", False, "Sales.html", "<html>", "<td>Pears</td>")>
    <InlineData("HTML (*.htm)", True, "Sales.html", "<html>", ">Next</a>")>
    <InlineData("Microsoft Access Data Access Page (*.htm)", False, "Sales.html", "<html>", "<td>Pears</td>")>
    <InlineData("Microsoft Active Server Pages (*.asp)", False, "Sales.asp", "<html>", "<td>Pears</td>")>
    <InlineData("Microsoft Excel (*.xls)", False, "Sales.xls", ChrW(9) & ChrW(8), "Pears")>
    <InlineData("Microsoft IIS (*.hdx)", False, "Sales.idc", "Datasource: sales" & vbCrLf & "Template: Sales.htx", "+SELECT Region, Product, Amount FROM Sales")>
    <InlineData("Microsoft Word (*.doc)", False, "Sales.doc", "{\rtf1", "Pears")>
    <InlineData("MS-DOS Text (*.txt)", False, "Sales.log", "Region" & vbTab, "Pears")>
    <InlineData("Rich Text Format (*.rtf)", False, "Sales.rtf", "{\rtf1", "Beta\tab Pears\tab 20\par")>
    <InlineData("Snapshot Format (*.snp)", False, "Sales.snp", "<html>", "<td>Pears</td>")>
    <InlineData("TIFF (*.tif)", False, "Sales.tif", "II*", "")>
    Public Sub EachOutputFormatIsWrittenInItsOwnForm(ByVal sFormat As String, ByVal bSplit As Boolean, ByVal sFile As String, ByVal sStart As String, ByVal sContains As String)
        Dim sDir As String = NewReportRepository()

        NewDefaultPrinter("Front Desk")
        ' NewPrinter returns a folder, which must still hold no files after the run, whatever the
        ' format.
        Dim sTiffPrinter As String = NewPrinter("TIFF-Xchange V3")
        AddReport(1, SampleDatabase(sDir), "Sales", "Sales")
        AddDestination(1, 0, "Disk", sFormat, OutFolder(sDir, "out"), bSplit:=bSplit)

        ' The checks follow at once, so the output must already be written when _Schedule returns.
        Call New clsMarsScheduler()._Schedule()

        ' Code page 28591 (ISO-8859-1) maps each byte to exactly one character, so binary headers
        ' compare as text.
        Dim sText As String = Encoding.GetEncoding(28591).GetString(File.ReadAllBytes(Path.Combine(sDir, "out", sFile)))
        Assert.StartsWith(sStart, sText)
        Assert.Contains(sContains, sText)
        Assert.Empty(Directory.GetFiles(sTiffPrinter))
        ' The run must leave Front Desk as the default printer.
        Assert.StartsWith("Front Desk,", New clsPrinters().GetDefaultPrinter())
    End Sub

    <Fact>
    Public Sub AnFtpDestinationUploadsTheReport()
        Dim sDir As String = NewReportRepository()
        ' The destination /reports is expected to land in /srv/mars-ftp/reports on this machine,
        ' where the test reads it.
        Dim sServerFile As String = "/srv/mars-ftp/reports/Sales.rtf"

        Directory.CreateDirectory("/srv/mars-ftp/reports")
        ' A file left by an earlier run could pass the comparison; File.Delete ignores a missing
        ' file.
        File.Delete(sServerFile)
        AddReport(2, SampleDatabase(sDir), "Sales", "Sales")
        AddDestination(2, 0, "FTP", "Rich Text Format (*.rtf)", "/reports")

        Call New clsMarsScheduler()._Schedule()

        ' The program uploads in ASCII mode, in which the server stores its own line ends.
        Assert.Equal(File.ReadAllText(Path.Combine(sDir, "Output", "Sales.rtf")).Replace(vbCr, ""), File.ReadAllText(sServerFile).Replace(vbCr, ""))
        ' The upload must also be recorded as a successful run of report 2.
        Assert.Equal(1, Scalar("SELECT Success FROM ScheduleHistory WHERE ReportID = 2"))
    End Sub

    ''' <summary>
    ''' One schedule of each kind, each run through its own run-now thread: single, package, dynamic
    ''' and automation.
    ''' </summary>
    <Fact>
    Public Sub RunNowRunsEachKindOfScheduleAndRecordsIt()
        Dim sDir As String = NewReportRepository()
        Dim sDatabase As String = SampleDatabase(sDir)
        Dim sOut As String = OutFolder(sDir, "out")

        AddReport(10, sDatabase, "Sales", "Single")
        AddDestination(10, 0, "Disk", "MS-DOS Text (*.txt)", sOut)
        oData._WriteData("INSERT INTO PackageAttr (PackID, PackageName, Parent, Retry, AssumeFail, CheckBlank, Owner, FailOnOne) VALUES (20, 'Pack', 0, 0, 0, 0, 'tester', 0)")
        ' Its title 1:Packed is expected to give the file Packed.rtf, without the order prefix.
        Exec("INSERT INTO ReportAttr (ReportID, PackID, DatabasePath, ReportName, Parent, DatabasePassword, ReportTitle, Retry, SelectionFormula, Owner) VALUES (22, 20, ?, 'Sales', 0, '', '1:Packed', 0, '', 'tester')", sDatabase)
        oData._WriteData("INSERT INTO PackagedReportAttr (AttrID, PackID, ReportID, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName) VALUES (23, 20, 22, 'Rich Text Format (*.rtf)', '', 0, '', '')")
        ' ReportID 0 with PackID 20 makes this the package's destination rather than a report's.
        AddDestination(0, 20, "Disk", "Package", sOut)
        AddReport(30, sDatabase, "Regional Sales", "Keyed", "PARAMETERS [Which Region] Text(255); SELECT Product, Amount FROM Sales WHERE Region = [Which Region]", nDynamic:=1)
        oData._WriteData("INSERT INTO ReportParameter (ParID, ReportID, ParName, ParValue, ParType) VALUES (32, 30, '[Which Region]', '', 10)")
        ' The key value Beta is kept in KeyColumn; the output is expected in a Beta subfolder,
        ' holding only Beta's rows.
        oData._WriteData("INSERT INTO DynamicAttr (DynamicID, KeyParameter, KeyColumn, ConString, Query, ReportID) VALUES (33, '[Which Region]', 'Beta', '_', '_', 30)")
        oData._WriteData("INSERT INTO DynamicLink (LinkID, ReportID, LinkSQL, ConString, KeyColumn, KeyParameter, ValueColumn) VALUES (34, 30, 'SELECT custname FROM customers', 'MarsTest|mars|mars|', 'custname', '[Which Region]', 'customers.custname')")
        AddDestination(30, 0, "Disk", "MS-DOS Text (*.txt)", sOut)
        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent, Owner) VALUES (40, 'Tidy', 0, 'tester')")
        AddSchedule(41, "AutoID", 40)
        Exec("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, OrderID, RunWhen, AfterType) VALUES (42, 41, 'CreateFolder', 'Make', ?, 1, NULL, NULL)", Path.Combine(sDir, "made"))

        ' The checks read the results right after, so each thread must finish its work before its
        ' call returns.
        Answering(Sub()
                      Call New clsMarsThreading With {.xReportID = 10}.SingleScheduleThread()
                      Call New clsMarsThreading With {.xPackID = 20}.PackageScheduleThread()
                      Call New clsMarsThreading With {.xReportID = 30}.DynamicScheduleThread()
                      Call New clsMarsThreading With {.xAutoID = 40}.AutoScheduleThread()
                  End Sub)

        Assert.True(File.Exists(Path.Combine(sDir, "out", "Single.log")))
        Assert.True(File.Exists(Path.Combine(sDir, "out", "Packed.rtf")))
        Assert.Equal("Pears" & vbTab & "20", File.ReadAllLines(Path.Combine(sDir, "out", "Beta", "Keyed.log"))(1))
        Assert.True(Directory.Exists(Path.Combine(sDir, "made")))
        ' One successful history row is expected for each of the four runs.
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE Success = 1"))
    End Sub

    <Fact>
    Public Sub ADynamicPlaceholderTheLinkedRowLacksIsNamedInTheError()
        NewReportRepository()
        oData._WriteData("INSERT INTO DynamicLink (LinkID, ReportID, LinkSQL, ConString, KeyColumn, KeyParameter, ValueColumn) VALUES (34, 30, 'SELECT custname FROM customers', 'MarsTest|mars|mars|', 'custname', '[Which Region]', 'customers.custname')")

        ' The link offers only custname columns, so the placeholder region cannot be filled for
        ' key Beta and must be named in the exception message.
        Assert.Contains("region", Assert.ThrowsAny(Of Exception)(Function() New clsMarsDynamic()._CreateDynamicString("Dear <[x]region>", 30, "[Which Region]", "Beta")).Message)
    End Sub

    <Fact>
    Public Sub PreviewShowsTheReportRows()
        Dim sDir As String = NewReportRepository()

        AddReport(50, SampleDatabase(sDir), "Sales", "Sales")
        ' Report 52 uses the Regional Sales query, which asks for a parameter.
        AddReport(52, Path.Combine(sDir, "sales.mdb"), "Regional Sales", "Regional")

        Call New clsMarsThreading With {.xReportID = 50}.PreviewReport()

        ' Single fails unless exactly one open form has the caption report name plus - Print
        ' Preview.
        Dim oPreview As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Sales - Print Preview")
        ' The three Sales rows are expected as Alpha, Beta, Alpha.
        Assert.Equal(New String() {"Alpha", "Beta", "Alpha"}, CType(oPreview.Controls(0), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        ' Quitting Access is expected to hide the preview.
        oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)
        Assert.False(oPreview.Visible)

        ' A query with a parameter: Access asks for its value.
        Driving(Sub() Call New clsMarsThreading With {.xReportID = 52}.PreviewReport(), Sub(f) Answer(f, "OK", "Beta"))
        ' With Beta given as the parameter, only its Pears row is expected.
        oPreview = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Regional Sales - Print Preview")
        Assert.Equal(New String() {"Pears"}, CType(oPreview.Controls(0), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)
    End Sub
End Class
