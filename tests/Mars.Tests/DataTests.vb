' Checks the repository jobs and Jet query rules against a fresh repository that NewRepository
' builds for each test. The tests reach the data through clsMarsData, through the scheduler and
' through the main window's Backup System and Compact System commands. Results are then read back
' with Scalar or the recordset helpers. The tests cover the template's tables, backup and compact,
' purging of rows keyed to 99999, the scheduler's due check on dates held as local text,
' case-insensitive duplicate lookups, smart folder listing and the recordset XML round trip.
Imports System.IO

''' <summary>
''' The repository jobs (S1-S4) and the Jet rules the scheduler and the desktop rest on.
''' </summary>
Public Class DataTests
    Private ReadOnly oData As New clsMarsData

    <Fact>
    Public Sub TemplateHoldsEveryTable()
        NewRepository()

        For Each sTable As String In New String() {"Folders", "ReportAttr", "PackageAttr", "AutomationAttr", "ScheduleAttr", "Tasks", "EventAttr", "ContactAttr", "CalendarAttr", "SendWait", "EmailLog"}
            ' Each listed table name must give _GetData a recordset and not Nothing.
            Assert.NotNull(oData._GetData("SELECT * FROM " & sTable))
        Next
    End Sub

    <Fact>
    Public Sub BackupCopiesTheLiveDatabaseToTheChosenFolder()
        Dim sDir As String = NewRepository()
        Dim sTarget As String = Path.Combine(sDir, "backup")
        Dim oMain As New frmMain

        Directory.CreateDirectory(sTarget)
        ' The target folder is preset on the main window's folder dialog, and the copy must land
        ' there as marslive.bak.
        oMain.ofd.SelectedPath = sTarget
        Answering(Sub() MainCommand(oMain, "Backup System"))
        Answering(Sub() MainCommand(oMain, "Backup System"))

        Assert.True(File.Exists(Path.Combine(sTarget, "marslive.bak")))
        File.Delete(Path.Combine(sTarget, "marslive.bak"))
        ' The earlier copy is deleted first, so this check shows that answering Cancel leaves no
        ' backup behind.
        Answering(Sub() MainCommand(oMain, "Backup System"), DialogResult.Cancel)
        Assert.False(File.Exists(Path.Combine(sTarget, "marslive.bak")))
    End Sub

    <Fact>
    Public Sub CompactKeepsTheDataAndABackup()
        Dim sDir As String = NewRepository()

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (5, 'Reports', 0)")
        ' The first row is gone before the second is added, so exactly one row, Kept, must survive
        ' compacting.
        oData._WriteData("DELETE FROM Folders")
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (6, 'Kept', 0)")

        MainCommand(New frmMain, "Compact System")

        Assert.True(File.Exists(Path.Combine(sDir, "marslive.bak")))
        ' After compacting, no temp.tmp may remain beside the repository, and the database must
        ' still accept writes.
        Assert.False(File.Exists(Path.Combine(sDir, "temp.tmp")))
        Assert.Equal("Kept", Scalar("SELECT FolderName FROM Folders"))
        Assert.True(oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'After', 0)"))
    End Sub

    <Fact>
    Public Sub CleanDBPurgesAbandonedWizardRows()
        NewRepository()
        ' _CleanDB removes the rows keyed to 99999, while the task keyed to schedule 42 must
        ' survive. The event wizard test also gives a task ScheduleID 99999 before the wizard
        ' links that task to its new event.
        oData._WriteData("INSERT INTO Tasks (TaskID, ScheduleID, TaskType) VALUES (1, 99999, 'Pause')")
        oData._WriteData("INSERT INTO Tasks (TaskID, ScheduleID, TaskType) VALUES (2, 42, 'Pause')")
        oData._WriteData("INSERT INTO DestinationAttr (DestinationID, ReportID) VALUES (3, 99999)")

        oData._CleanDB()

        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Tasks"))
        Assert.Equal(42, Scalar("SELECT ScheduleID FROM Tasks"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM DestinationAttr"))
    End Sub

    <Fact>
    Public Sub DueSchedulesAreFoundByTheDatesTheWizardsWrite()
        NewRepository()
        ' Dates and times as local text, as repositories written before hold them.
        oData._WriteData("INSERT INTO ScheduleAttr (ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,AutoID,ReportID,PackID) VALUES (" & _
            "7,'Daily','" & Now.AddDays(-3).Date & "','" & Now.AddYears(1) & "','" & Now.AddMinutes(-5) & "','" & Now.AddMinutes(-5).ToShortTimeString & "',0,'0','" & Now.ToShortTimeString & "',1,8,0,0)")
        oData._WriteData("INSERT INTO ScheduleAttr (ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,AutoID,ReportID,PackID) VALUES (" & _
            "9,'Daily','" & Now.AddDays(-3).Date & "','" & Now.AddYears(1) & "','" & Now.AddDays(2) & "','" & Now.ToShortTimeString & "',0,'0','" & Now.ToShortTimeString & "',1,10,0,0)")

        ' Schedule 7 has a NextRun five minutes in the past and is due. Schedule 9 has a NextRun
        ' two days ahead and is not due, so exactly one successful history row is expected.
        Call New clsMarsScheduler()._Schedule()

        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE Success = 1"))
        ' Running schedule 7 must also move its NextRun beyond the current time.
        Assert.True(CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 7")) > Now)
    End Sub

    <Fact>
    Public Sub LookupsIgnoreCase()
        NewRepository()
        ' gUser matches the Owner of the inserted package. The lookup must find the package even
        ' though the name's case is changed.
        gUser = "tester"
        oData._WriteData("INSERT INTO PackageAttr (PackID, PackageName, Owner) VALUES (3, 'Monthly Sales', 'tester')")

        Assert.True(oData._IsDuplicate("PackageAttr", "PackageName", "MONTHLY sales", True))
        Assert.False(oData._IsDuplicate("PackageAttr", "PackageName", "Weekly Sales", True))
    End Sub

    <Fact>
    Public Sub SmartFolderJoinsNameTheirDuplicateColumnsByTable()
        NewRepository()
        oData._WriteData("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID, Dynamic, Owner) VALUES (21, 'Sales', 0, 0, 0, 'tester')")
        Exec("INSERT INTO ScheduleAttr (ScheduleID, ReportID, PackID, AutoID, Frequency, Status, NextRun, StartDate, EndDate) VALUES (22, 21, 0, 0, 'Daily', 1, ?, ?, ?)", Now, Now, Now.AddYears(1))
        oData._WriteData("INSERT INTO SmartFolders (SmartID, SmartName, SmartType) VALUES (23, 'Daily', 'Any')")
        ' The doubled quotes in the SQL literal store the criterion as = 'Daily', which is tested
        ' against the schedule's Frequency column.
        oData._WriteData("INSERT INTO SmartFolderAttr (SmartDefID, SmartID, SmartColumn, SmartCriteria) VALUES (24, 23, 'Frequency', '= ''Daily''')")
        Dim oList As New ListView
        ' The current-window globals are set up with a one-window array and index 0 before the
        ' folder is opened.
        oWindow = New frmWindow() {New frmWindow}
        nWindowCurrent = 0

        Call New clsMarsUI()._OpenSmartFolder(23, oList)

        ' Exactly one item must be listed, tagged with its type and ID as "Report:21".
        Assert.Equal("Report:21", oList.Items.Cast(Of ListViewItem).Single().Tag)
    End Sub

    <Fact>
    Public Sub SavedRecordsetsReopenFromTheirXml()
        Dim sDir As String = NewRepository()
        Dim sFile As String = Path.Combine(sDir, "tasks.xml")
        oData._WriteData("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, PauseInt) VALUES (31, 5, 'Pause', 'Wait a while', 2)")

        oData._CreateXML(oData._GetData("SELECT * FROM Tasks"), sFile)
        Dim oRs As ADODB.Recordset = oData._GetXML(sFile)

        ' The field is looked up as taskname, in a different case from the TaskName column.
        Assert.Equal("Wait a while", oRs("taskname").Value)
        Assert.Equal(2, CInt(oRs("PauseInt").Value))
    End Sub
End Class
