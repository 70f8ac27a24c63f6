Imports System.IO

''' <summary>
''' What the report and scheduler tests start from: a sample "Access database" (the SQLite file
''' the Access and DAO stand-ins read), and schedules written as the wizards and the destination
''' dialog write them.
''' </summary>
Friend Module ReportEnv
    Private ReadOnly oData As New clsMarsData

    ''' <summary>
    ''' A fresh repository (NewRepository) with no error left from an earlier run, as a new
    ''' process has it. The current folder is the repository folder, where a relative path's
    ''' folders are made.
    ''' </summary>
    Public Function NewReportRepository() As String
        Dim sDir As String = NewRepository()

        gErrorDesc = ""
        gErrorNumber = 0
        Environment.CurrentDirectory = sDir
        Return sDir
    End Function

    ''' <summary>
    ''' sales.mdb in sDir: table Sales (regions Alpha and Beta, the names of the MarsTest data
    ''' source's customers), queries qryAll and qryRegion (one parameter, [Which Region]) and the
    ''' reports "Sales" (qryAll) and "Regional Sales" (qryRegion).
    ''' </summary>
    Public Function SampleDatabase(ByVal sDir As String) As String
        Dim sFile As String = Path.Combine(sDir, "sales.mdb")
        Dim oCon As New ADODB.Connection

        File.WriteAllBytes(sFile, New Byte() {})
        oCon.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFile)
        For Each sSQL As String In New String() {
            "CREATE TABLE Sales (Region TEXT, Product TEXT, Amount INTEGER)",
            "INSERT INTO Sales VALUES ('Alpha', 'Apples', 10)",
            "INSERT INTO Sales VALUES ('Beta', 'Pears', 20)",
            "INSERT INTO Sales VALUES ('Alpha', 'Plums', 5)",
            "CREATE TABLE MSysReports (Name TEXT, RecordSource TEXT)",
            "INSERT INTO MSysReports VALUES ('Sales', 'qryAll')",
            "INSERT INTO MSysReports VALUES ('Regional Sales', 'qryRegion')",
            "CREATE TABLE MSysQueries (Name TEXT, SQL TEXT)",
            "INSERT INTO MSysQueries VALUES ('qryAll', 'SELECT Region, Product, Amount FROM Sales')",
            "INSERT INTO MSysQueries VALUES ('qryRegion', 'PARAMETERS [Which Region] Text(255); SELECT Product, Amount FROM Sales WHERE Region = [Which Region]')"}
            oCon.Execute(sSQL)
        Next
        oCon.Close()
        Return sFile
    End Function

    ''' <summary>
    ''' A single-report schedule due a minute ago, as the single wizard writes it (with Status 1,
    ''' as the properties form saves it). The selection formula is the query's SQL, as the wizard
    ''' reads it.
    ''' </summary>
    Public Sub AddReport(ByVal nReportID As Integer, ByVal sDatabase As String, ByVal sReport As String, ByVal sTitle As String, Optional ByVal sFormula As String = "", Optional ByVal nDynamic As Integer = 0)
        Exec("INSERT INTO ReportAttr(ReportID,DatabasePath,ReportName,Parent,DatabasePassword,ReportTitle,Retry,AssumeFail,CheckBlank,SelectionFormula,Owner,Dynamic) VALUES (?,?,?,0,'',?,0,0,0,?,'tester',?)",
            nReportID, sDatabase, sReport, sTitle, sFormula, nDynamic)
        AddSchedule(nReportID + 1, "ReportID", nReportID)
    End Sub

    ''' <summary>A schedule row due a minute ago for the report, package or automation named by sIDColumn.</summary>
    Public Sub AddSchedule(ByVal nScheduleID As Integer, ByVal sIDColumn As String, ByVal nID As Integer, Optional ByVal sFrequency As String = "Daily", Optional ByVal sCalendar As String = "", Optional ByVal dNextRun As Date = Nothing)
        If dNextRun = Nothing Then dNextRun = Now.AddMinutes(-1)
        Exec("INSERT INTO ScheduleAttr(ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status," & sIDColumn & ",Description,KeyWord,CalendarName) VALUES(?,?,?,?,?,?,0,0,?,1,?,'','',?)",
            nScheduleID, sFrequency, Now.Date.AddDays(-7), Now.AddYears(5), ConDate(dNextRun.Date) & " " & ConTime(dNextRun), dNextRun.ToString("HH:mm:00"), dNextRun.ToString("HH:mm:00"), nID, sCalendar)
    End Sub

    ''' <summary>A destination row as frmDestinationSelect.AddDestination writes it; sType Disk, FTP or Printer.</summary>
    Public Sub AddDestination(ByVal nReportID As Integer, ByVal nPackID As Integer, ByVal sType As String, ByVal sFormat As String, Optional ByVal sTarget As String = "", Optional ByVal bZip As Boolean = False, Optional ByVal sCustomName As String = "", Optional ByVal sCustomExt As String = "", Optional ByVal sDateFormat As String = "", Optional ByVal bSplit As Boolean = False)
        Dim sFields As String = "destinationid,destinationtype,destinationname,"
        Dim oValues As New List(Of Object) From {oData._CreateDataID, sType, sType & " destination"}

        Select Case sType
            Case "Disk"
                sFields &= "OutputPath,"
                oValues.Add(sTarget)
            Case "FTP"
                sFields &= "FTPServer,FTPUserName,FTPPassword,FTPPath,"
                oValues.AddRange({"127.0.0.1", "mars", "mars", sTarget})
            Case "Printer"
                sFields &= "Printername,Copies,"
                oValues.AddRange({"Printer", 1})
        End Select

        oValues.AddRange({nReportID, nPackID, sFormat, sCustomExt, Convert.ToInt32(sDateFormat <> ""), sDateFormat, sCustomName, 0, Convert.ToInt32(bZip), 0, Convert.ToInt32(bSplit)})
        Exec("INSERT INTO DestinationAttr (" & sFields & "ReportID,PackID,OutputFormat,Customext,AppendDateTime,DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,HTMLSplit) VALUES(" &
            String.Join(",", Enumerable.Repeat("?", oValues.Count)) & ")", oValues.ToArray)
    End Sub

    ''' <summary>A printer of a printer destination, as the dialog's printer list saves it.</summary>
    Public Sub AddPrinter(ByVal nReportID As Integer, ByVal nPackID As Integer, ByVal sPrinter As String, ByVal nCopies As Integer)
        Exec("INSERT INTO PrinterAttr (printerid,reportid,packid,printername,copies,destinationid) VALUES(?,?,?,?,?,0)", oData._CreateDataID, nReportID, nPackID, sPrinter, nCopies)
    End Sub

    ''' <summary>Installs a printer of the printer stand-in (an empty spool folder) and returns its folder.</summary>
    Public Function NewPrinter(ByVal sName As String) As String
        Dim sFolder As String = Path.Combine(Printers.Spooler.Folder, sName)

        If Directory.Exists(sFolder) Then Directory.Delete(sFolder, True)
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    ''' <summary>Installs a printer of the printer stand-in and makes it the default, as Windows keeps it.</summary>
    Public Sub NewDefaultPrinter(ByVal sName As String)
        NewPrinter(sName)
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows NT\CurrentVersion\Windows").SetValue("Device", sName & ",Spool folder,")
    End Sub

    ''' <summary>
    ''' The spool folder of the machine's printer MarsPrinter (.ci/servers adds its queue), emptied:
    ''' the printer stand-in makes it again on the first job.
    ''' </summary>
    Public Function MachinePrinterFolder() As String
        Dim sFolder As String = Path.Combine(Printers.Spooler.Folder, "MarsPrinter")

        If Directory.Exists(sFolder) Then Directory.Delete(sFolder, True)
        Return sFolder
    End Function

    ''' <summary>A folder for delivered files, written the way the destination dialog's browse button leaves it (ending in a backslash).</summary>
    Public Function OutFolder(ByVal sRepository As String, ByVal sName As String) As String
        Dim sFolder As String = Path.Combine(sRepository, sName)

        Directory.CreateDirectory(sFolder)
        Return sFolder & "\"
    End Function
End Module

''' <summary>
''' The report and scheduler test classes: each test gets the process's current folder back
''' afterwards (NewReportRepository moves it).
''' </summary>
Public MustInherit Class ReportTestBase
    Implements IDisposable

    Private ReadOnly sStartFolder As String = Environment.CurrentDirectory

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = sStartFolder
    End Sub
End Class
