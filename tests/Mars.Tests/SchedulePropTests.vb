''' <summary>
''' The property forms (E1-E4, E6, E7) as frmMain and the desktop open them: what OK saves.
''' </summary>
Public Class SchedulePropTests
    ''' <summary>
    ''' Seeds the repository rows a test needs before its property form opens.
    ''' </summary>
    Private ReadOnly oData As New clsMarsData

    ''' <summary>
    ''' Dialogs gives each answer the newest unanswered modal form, so the answers follow the order
    ''' the clicks open them: the property form, frmParameters from cmdParameters, frmReportAdvanced
    ''' from cmdAdvanced, then frmDestinationSelect from Add.
    ''' </summary>
    <Fact>
    Public Sub SingleScheduleOKSavesTheEditedReportScheduleParametersFormulaAndDestinations()
        Dim sDir As String = NewRepository()
        Dim oExtra As List(Of String)

        ' Report 100 starts titled Daily sales, daily, with parameter North, selection SELECT *
        ' FROM Sales and one disk destination.
        SavedSingleSchedule(NewAccessDatabase(sDir))
        ' The main window is shown first, so the form opens as it does from the desktop.
        NewDesktop()
        oExtra = Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                ' The name box is saved as ReportTitle.
                p.txtName.Text = "Daily sales north"
                Link(p, "Schedule")
                p.ucUpdate.optWeekly.Checked = True
                Link(p, "Report")
                ' This modal dialog opens while the answer runs; the nested watcher in Dialogs
                ' passes it to ParameterValues before the click returns.
                p.cmdParameters.PerformClick()
                p.cmdAdvanced.PerformClick()
                Link(p, "Output")
                ' The email destination is added beside the disk one, so two destination rows are
                ' expected.
                p.UcDest.cmdAdd.PerformClick()
                p.chkBlankReport.Checked = True
                p.optAlertandReport.Checked = True
                p.txtAlertTo.Text = "ops@example.com"
                p.cmdOK.PerformClick()
            End Sub,
            ParameterValues("South"),
            Sub(f)
                Dim a As frmReportAdvanced = DirectCast(f, frmReportAdvanced)

                ' SELECT * FROM Sales plus this text gives the formula expected after OK: SELECT *
                ' FROM Sales WHERE Amount > 5.
                a.txtSel.Text &= " WHERE Amount > 5"
                a.cmdOK.PerformClick()
            End Sub,
            Sub(f)
                Dim oDest As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                oDest.cmbDestination.Text = "Email"
                oDest.txtName.Text = "Boss"
                oDest.txtTo.Text = "boss@example.com"
                oDest.cmbFormat.Text = "HTML (*.htm)"
                oDest.cmdOK.PerformClick()
            End Sub)

        ' Empty means every dialog met its answer and none was left open.
        Assert.Empty(oExtra)
        Assert.Equal("Daily sales north", Scalar("SELECT ReportTitle FROM ReportAttr WHERE ReportID = 100"))
        ' Only the active schedule row, Status = 1, must now say Weekly.
        Assert.Equal("Weekly", Scalar("SELECT Frequency FROM ScheduleAttr WHERE Status = 1 AND ReportID = 100"))
        Assert.Equal("South", Scalar("SELECT ParValue FROM ReportParameter WHERE ParName = '[Which Region]' AND ReportID = 100"))
        Assert.Equal("SELECT * FROM Sales WHERE Amount > 5", Scalar("SELECT SelectionFormula FROM ReportAttr WHERE ReportID = 100"))
        Assert.Equal("boss@example.com", Scalar("SELECT SendTo FROM DestinationAttr WHERE DestinationType = 'Email' AND PackID = 0 AND ReportID = 100"))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM DestinationAttr WHERE ReportID = 100"))

        ' The blank-report alert comes back when the schedule is opened again.
        Dim sAlert As String = Nothing
        ' This pass only reads the form back; Cancel saves nothing.
        Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                sAlert = p.optAlertandReport.Checked & ":" & p.txtAlertTo.Text
                p.cmdCancel.PerformClick()
            End Sub)
        Assert.Equal("True:ops@example.com", sAlert)
    End Sub

    ''' <summary>
    ''' Replaces the dynamic report's stored key value North with a static value typed into an input
    ''' box.
    ''' </summary>
    <Fact>
    Public Sub DynamicScheduleStaticKeyValueReplacesItsKeyRow()
        Dim sDir As String = NewRepository()
        Dim oExtra As List(Of String)

        SavedSingleSchedule(NewAccessDatabase(sDir))
        ' Marks every ReportAttr row dynamic; report 100 is the only one.
        oData._WriteData("UPDATE ReportAttr SET Dynamic = 1")
        oData._WriteData("INSERT INTO DynamicAttr (DynamicID, KeyParameter, KeyColumn, ConString, Query, ReportID) VALUES (500, '[Which Region]', 'North', '_', '_', 100)")
        oData._WriteData("INSERT INTO DynamicLink (LinkID, ReportID, LinkSQL, ConString, KeyColumn, KeyParameter, ValueColumn) " &
                         "VALUES (600, 100, 'SELECT DISTINCT customers.email FROM customers', 'MarsTest|mars|mars', 'customers.custname', '[Which Region]', 'customers.email')")
        NewDesktop()
        oExtra = Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                Link(p, "Linking")
                ' Static asks for the value in an input box, which Typing(South) fills and
                ' accepts.
                p.optStatic.PerformClick()
                p.cmdOK.PerformClick()
            End Sub,
            Typing("South"))

        Assert.Empty(oExtra)
        Assert.Equal("South", Scalar("SELECT KeyColumn FROM DynamicAttr WHERE KeyParameter = '[Which Region]' AND ReportID = 100"))
        ' A single row holding South means the key row was replaced, not added to.
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM DynamicAttr"))
    End Sub

    ''' <summary>
    ''' Edits a dynamic report's key query as text; its key column must stay customers.custname.
    ''' </summary>
    <Fact>
    Public Sub DynamicScheduleKeyQueryEditedAsTextKeepsItsKeyColumn()
        Dim sDir As String = NewRepository()

        SavedSingleSchedule(NewAccessDatabase(sDir))
        oData._WriteData("UPDATE ReportAttr SET Dynamic = 1")
        oData._WriteData("INSERT INTO DynamicAttr (DynamicID, KeyParameter, KeyColumn, ConString, Query, ReportID) " &
                         "VALUES (500, '[Which Region]', 'customers.custname', 'MarsTest|mars|mars|', 'SELECT DISTINCT customers.custname FROM customers', 100)")
        NewDesktop()
        Dim oExtra As List(Of String) = Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                Link(p, "Linking")
                ' Dynamic opens frmDynamicParameter, the next answer; the property form is then
                ' cancelled, yet the edited query is still expected in DynamicAttr.
                p.optDynamic.PerformClick()
                p.cmdCancel.PerformClick()
            End Sub,
            Sub(f)
                Dim q As frmDynamicParameter = DirectCast(f, frmDynamicParameter)

                ' The query becomes SELECT DISTINCT customers.custname FROM customers ORDER BY 1,
                ' matched by the LIKE '%ORDER BY 1' check.
                q.txtQuery.Text &= " ORDER BY 1"
                ' Any further dialog this flow opens gets the Reply(No) answer.
                q.cmdParse.PerformClick()
                q.cmdOK.PerformClick()
            End Sub,
            Reply(DialogResult.No))

        Assert.Empty(oExtra)
        Assert.Equal("customers.custname", Scalar("SELECT KeyColumn FROM DynamicAttr WHERE Query LIKE '%ORDER BY 1' AND ReportID = 100"))
    End Sub

    ''' <summary>
    ''' Renames the package, makes it yearly, adds packed report South and removes the original
    ''' report 120.
    ''' </summary>
    <Fact>
    Public Sub PackageOKSavesThePackageAndAReportAddedToItAndRemoveTakesOneOut()
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oExtra As List(Of String)

        ' Package 110 starts with one packed report, 120, titled 1:North.
        SavedPackage(sMdb)
        NewDesktop()
        oExtra = Dialogs(Sub() Call New frmPackageProp().EditPackage(110),
            Sub(f)
                Dim p As frmPackageProp = DirectCast(f, frmPackageProp)

                p.txtName.Text = "Quarter end"
                Link(p, "Schedule")
                p.ucUpdate.optYearly.Checked = True
                Link(p, "Reports")
                ' Add opens frmPackedReport for PackedReport: name South, the same database, HTML,
                ' and South for its parameter through ParameterValues; Reply(Yes) answers the next
                ' dialog after those.
                p.cmdAddReport.PerformClick()
                ' Report 120 is picked by its Tag, the ReportID as text, not by position.
                p.lsvReports.Items.Cast(Of ListViewItem).First(Function(i) CStr(i.Tag) = "120").Selected = True
                p.cmdRemoveReport.PerformClick()
                p.chkBlankReport.Checked = True
                p.optAlert.Checked = True
                p.txtAlertTo.Text = "ops@example.com"
                p.txtBlankMsg.Text = "Nothing to send"
                p.cmdOK.PerformClick()
            End Sub,
            PackedReport("South", sMdb, "HTML (*.htm)"), ParameterValues("South"), Reply(DialogResult.Yes))

        Assert.Empty(oExtra)
        ' No marserror.log may appear in the repository folder.
        Assert.False(IO.File.Exists(IO.Path.Combine(sDir, "marserror.log")))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM ReportAttr WHERE ReportID = 120"))
        Assert.Equal("Quarter end", Scalar("SELECT PackageName FROM PackageAttr WHERE PackID = 110"))
        Assert.Equal("Yearly", Scalar("SELECT Frequency FROM ScheduleAttr WHERE Status = 1 AND PackID = 110"))
        ' The added report is expected as 2:South, numbered after the 1:North report the package
        ' held when it was added.
        Dim nReportID As Integer = Scalar("SELECT ReportID FROM ReportAttr WHERE ReportTitle = '2:South' AND PackID = 110")
        Assert.Equal("HTML (*.htm)", Scalar("SELECT OutputFormat FROM PackagedReportAttr WHERE PackID = 110 AND ReportID = ?", nReportID))
        Assert.Equal("South", Scalar("SELECT ParValue FROM ReportParameter WHERE ReportID = ?", nReportID))

        ' The blank-report alert comes back when the package is opened again.
        Dim sAlert As String = Nothing
        Dialogs(Sub() Call New frmPackageProp().EditPackage(110),
            Sub(f)
                Dim p As frmPackageProp = DirectCast(f, frmPackageProp)

                sAlert = p.optAlert.Checked & ":" & p.txtAlertTo.Text & ":" & p.txtBlankMsg.Text
                ' Closing directly saves nothing; only the values read back matter.
                p.Close()
            End Sub)
        Assert.Equal("True:ops@example.com:Nothing to send", sAlert)
    End Sub

    ''' <summary>
    ''' Edits packed report 120 on its own; _EditReport returns the saved title.
    ''' </summary>
    <Fact>
    Public Sub PackedReportOKSavesItsNameFormatAndParameters()
        Dim sDir As String = NewRepository()
        Dim sTitle As String = Nothing
        Dim oExtra As List(Of String)

        SavedPackage(NewAccessDatabase(sDir))
        oExtra = Dialogs(Sub() sTitle = New frmPackedReport()._EditReport(120),
            Sub(f)
                Dim p As frmPackedReport = DirectCast(f, frmPackedReport)

                ' Only the name is typed; the expected 1:West keeps the 1: prefix of 1:North.
                p.txtReportName.Text = "West"
                p.cmbFormat.Text = "Rich Text Format (*.rtf)"
                ' The buttons sit on tab pages, so Press brings each forward before clicking.
                Press(p.cmdParameters)
                Press(p.cmdOK)
            End Sub,
            ParameterValues("West"))

        Assert.Empty(oExtra)
        Assert.Equal("1:West", sTitle)
        Assert.Equal("1:West", Scalar("SELECT ReportTitle FROM ReportAttr WHERE ReportID = 120 AND PackID = 110"))
        Assert.Equal("Rich Text Format (*.rtf)", Scalar("SELECT OutputFormat FROM PackagedReportAttr WHERE ReportID = 120"))
        Assert.Equal("West", Scalar("SELECT ParValue FROM ReportParameter WHERE ReportID = 120"))
    End Sub

    ''' <summary>
    ''' Renames an automation schedule, sets monthly options and adds a Wait/Pause task beside the
    ''' existing one.
    ''' </summary>
    <Fact>
    Public Sub AutomationOKSavesTheScheduleItsOptionsAndATaskAddedToIt()
        Dim oExtra As List(Of String)

        NewRepository()
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent, Owner) VALUES (130, 'Nightly', 7, 'tester')")
        oData._WriteData("INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, Repeat, RepeatInterval, RepeatUntil, Status, AutoID, Description, KeyWord, CalendarName) " &
                         "VALUES (230, 'Daily', '2026-01-01 00:00:00', '2126-01-01 00:00:00', '2026-01-02 22:00:00', '22:00:00', 0, 0, '23:00:00', 1, 130, '', '', '')")
        ' With task First already present, adding one task makes the expected count two.
        oData._WriteData("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, PauseInt, OrderID) VALUES (800, 230, 'Pause', 'First', 5, 1)")
        NewDesktop()
        oExtra = Dialogs(Sub() Call New frmAutoProp().EditSchedule(130),
            Sub(f)
                Dim p As frmAutoProp = DirectCast(f, frmAutoProp)

                p.txtName.Text = "Nightly pauses"
                Link(p, "Schedule")
                p.ucUpdate.optMonthly.Checked = True
                ' This opens frmScheduleOptions, the second answer; the task picker and pause form
                ' follow, from Tasks Add.
                p.ucUpdate.cmdMonthly.PerformClick()
                Link(p, "Tasks")
                p.UcTasks.cmdAdd.PerformClick()
                p.cmdOK.PerformClick()
            End Sub,
            Sub(f)
                Dim o As frmScheduleOptions = DirectCast(f, frmScheduleOptions)

                ' Last and Friday are expected as WeekNo 5 and DayNo 5, with months 1 to 12 in
                ' MonthsIn.
                o.cmbWeekNumber.Text = "Last"
                o.cmbDayName.Text = "Friday"
                o.cmdOK.PerformClick()
            End Sub,
            TaskOfType("Wait/Pause"), PauseTask("Second"))

        Assert.Empty(oExtra)
        Assert.Equal(5, Scalar("SELECT DayNo FROM ScheduleOptions WHERE ScheduleType = 'Monthly' AND WeekNo = 5 AND MonthsIn = '1|2|3|4|5|6|7|8|9|10|11|12|' AND ScheduleID = 230"))
        Assert.Equal("Nightly pauses", Scalar("SELECT AutoName FROM AutomationAttr WHERE AutoID = 130"))
        Assert.Equal("Monthly", Scalar("SELECT Frequency FROM ScheduleAttr WHERE Status = 1 AND AutoID = 130"))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Tasks WHERE ScheduleID = 230"))
    End Sub

    ''' <summary>
    ''' Reads the History page in descending order: the schedule line first, then the runs, newest
    ''' first.
    ''' </summary>
    <Fact>
    Public Sub HistoryPageListsTheRunsInTheChosenOrder()
        Dim sDir As String = NewRepository()
        Dim sNewestFirst As New List(Of String)

        SavedSingleSchedule(NewAccessDatabase(sDir))
        ' Two runs a day apart: the earlier succeeded, the later failed with Disk full.
        oData._WriteData("INSERT INTO ScheduleHistory (HistoryID, ReportID, EntryDate, Success, ErrMsg) VALUES (1, 100, '2026-01-02 09:00:05', 1, '')")
        oData._WriteData("INSERT INTO ScheduleHistory (HistoryID, ReportID, EntryDate, Success, ErrMsg) VALUES (2, 100, '2026-01-03 09:00:05', 0, 'Disk full')")
        Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                ' The order is set before History is opened and its tree read.
                p.optDesc.Checked = True
                Link(p, "History")
                ' Three entries are expected under the first node's first child: a Recurring line,
                ' the Disk full run, then the earlier successful run.
                For Each oNode As TreeNode In p.tvHistory.Nodes(0).Nodes(0).Nodes
                    sNewestFirst.Add(oNode.Text)
                Next
                p.cmdCancel.PerformClick()
            End Sub)

        Assert.Equal(3, sNewestFirst.Count)
        Assert.StartsWith("Recurring ", sNewestFirst(0))
        Assert.EndsWith(" - Disk full", sNewestFirst(1))
        Assert.EndsWith(" - Success", sNewestFirst(2))
    End Sub

    ''' <summary>
    ''' OK with an empty name must be refused; the test then renames, switches to Any and adds a
    ''' second Frequency criterion.
    ''' </summary>
    <Fact>
    Public Sub SmartFolderOKNeedsANameAndSavesTheNewCriteria()
        Dim sNameError As String = Nothing
        Dim oExtra As List(Of String)

        NewRepository()
        oData._WriteData("INSERT INTO SmartFolders (SmartID, SmartName, SmartDesc, SmartType, Owner) VALUES (140, 'Daily', '', 'All', 'tester')")
        ' The doubled quotes store = 'Daily' with a space; the added criterion is expected as
        ' ='Weekly' without one.
        oData._WriteData("INSERT INTO SmartFolderAttr (SmartDefID, SmartID, SmartColumn, SmartCriteria) VALUES (900, 140, 'Frequency', '= ''Daily''')")
        NewDesktop()
        oExtra = Dialogs(Sub() Call New frmSmartProp().EditSmartFolder(140),
            Sub(f)
                Dim p As frmSmartProp = DirectCast(f, frmSmartProp)

                p.txtName.Text = ""
                p.cmdOK.PerformClick()
                ' Read right after the refused OK, while the form stays open for the edits below.
                sNameError = p.ep.GetError(p.txtName)
                p.txtName.Text = "Daily or weekly"
                p.cmbAnyAll.Text = "Any"
                Link(p, "Definition")
                p.cmbColumn.Text = "Frequency"
                p.cmbOperator.Text = "="
                p.cmbValue.Text = "Weekly"
                p.cmdAddWhere.PerformClick()
                p.cmdOK.PerformClick()
            End Sub)

        Assert.Empty(oExtra)
        Assert.Equal("Please enter a name for this smart folder", sNameError)
        Assert.Equal("Any", Scalar("SELECT SmartType FROM SmartFolders WHERE SmartName = 'Daily or weekly' AND SmartID = 140"))
        ' The seeded Daily row and the added Weekly row.
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM SmartFolderAttr WHERE SmartColumn = 'Frequency' AND SmartID = 140"))
        Assert.Equal("='Weekly'", Scalar("SELECT SmartCriteria FROM SmartFolderAttr WHERE SmartCriteria LIKE '%Weekly%'"))
    End Sub

    ''' <summary>
    ''' Edits the only destination, reads what the edit saved, then deletes it and cancels the
    ''' property form.
    ''' </summary>
    <Fact>
    Public Sub DestinationEditNeedsANameKeepsTheNamingAndHTMLOptionsAndDeleteRemovesIt()
        Dim sDir As String = NewRepository()
        Dim sNameError As String = Nothing
        Dim oSaved As Object() = Nothing
        Dim oExtra As List(Of String)

        SavedSingleSchedule(NewAccessDatabase(sDir))
        ' A printer row on destination 300, expected to go with the destination.
        oData._WriteData("INSERT INTO PrinterAttr (PrinterID, ReportID, PackID, PrinterName, Copies, DestinationID) VALUES (1, 100, 0, 'Old', 1, 300)")
        oExtra = Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                Link(p, "Output")
                p.UcDest.lsvDestination.Items(0).Selected = True
                ' Edit opens frmDestinationSelect, the second answer; frmRptOptions gets the
                ' third.
                p.UcDest.cmdEdit.PerformClick()
                ' Read after the edit and before the delete; the DateTimeFormat query also needs
                ' AppendDateTime = 1 and Compress = 1, so the date and zip options must be saved.
                oSaved = {Scalar("SELECT DestinationName FROM DestinationAttr"), Scalar("SELECT CustomName FROM DestinationAttr"),
                          Scalar("SELECT CustomExt FROM DestinationAttr"), Scalar("SELECT DateTimeFormat FROM DestinationAttr WHERE AppendDateTime = 1 AND Compress = 1"),
                          p.UcDest.lsvDestination.Items(0).Text, Scalar("SELECT HTMLMerge FROM ReportOptions WHERE DestinationID = 300")}
                p.UcDest.lsvDestination.Items(0).Selected = True
                p.UcDest.cmdDelete.PerformClick()
                ' Cancel comes after the delete, yet no destination or printer rows are expected,
                ' so the delete must reach the tables without OK.
                p.cmdCancel.PerformClick()
            End Sub,
            Sub(f)
                Dim d As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                d.txtName.Text = ""
                ' An empty name must be refused with the message read next, leaving the dialog
                ' open.
                d.cmdOK.PerformClick()
                sNameError = d.ep.GetError(d.txtName)
                d.txtName.Text = "Archive"
                ' Each group of fields is reached through its tab first, as a user would.
                d.tabDestination.SelectedTab = d.tbNaming
                d.optCustomName.Checked = True
                d.txtCustomName.Text = "<[m]CurrentYear> sales"
                d.chkCustomExt.Checked = True
                d.txtCustomExt.Text = "log"
                d.chkAppendDateTime.Checked = True
                d.cmbDateTime.Text = "yyyyMMdd"
                d.tabDestination.SelectedTab = d.tbOutput
                d.cmbFormat.Text = "HTML (*.htm)"
                d.chkZip.Checked = True
                d.cmdOK.PerformClick()
            End Sub,
            Sub(f)
                Dim o As frmRptOptions = DirectCast(f, frmRptOptions)

                ' Merge is expected in ReportOptions.HTMLMerge for destination 300.
                o.chkMerge.Checked = True
                o.cmdOK.PerformClick()
            End Sub)

        Assert.Empty(oExtra)
        Assert.Equal("Please provide a name for this destination", sNameError)
        Assert.Equal({"Archive", "<[m]CurrentYear> sales", "log", "yyyyMMdd", "Archive", 1}, oSaved)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM DestinationAttr"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM PrinterAttr"))
    End Sub
End Class
