''' <summary>
''' The creation wizards (D1-D5, D7) as frmMain opens them: the rows each Finish writes.
''' </summary>
Public Class ScheduleWizardTests
    Private ReadOnly oData As New clsMarsData

    <Fact>
    Public Sub SingleReportWizardSavesTheScheduleItsStepsSet()
        ' The returned directory also holds the Access file and the disk destination's output
        ' folder.
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        ' Folder 7 gives PickFolder("Reports") something to choose, and the assertions check
        ' Parent = 7.
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        ' MainCommand opens the wizard the way frmMain's command does. The handlers after the
        ' wizard answer the folder, destination and parameter dialogs in the order its buttons
        ' open them.
        oExtra = Dialogs(Sub() MainCommand(oMain, "Single Report Schedule"),
            Sub(f)
                Dim w As frmSingleScheduleWizard = DirectCast(f, frmSingleScheduleWizard)

                w.txtName.Text = "Daily sales"
                ' cmdLoc opens the folder picker answered by PickFolder("Reports").
                w.cmdLoc.PerformClick()
                w.txtDBLoc.Text = sMdb
                ' Connecting to the Access file fills the report list. Index 0 must be the report
                ' the query below expects, Sales by Region.
                w.cmdConnect.PerformClick()
                w.cmbReport.SelectedIndex = 0
                w.cmdNext.PerformClick()
                w.cmdNext.PerformClick()
                ' Adding a destination opens the dialog answered by DiskDestination, and
                ' cmdParameters below opens the one answered by ParameterValues.
                w.UcDest.cmdAdd.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdParameters.PerformClick()
                w.cmdNext.PerformClick()
                ' A blank-report alert is checked later as a BlankReportAlert row of type Alert
                ' sent to this address.
                w.chkBlankReport.Checked = True
                w.optAlert.Checked = True
                w.txtAlertTo.Text = "boss@example.com"
                w.cmdNext.PerformClick()
                w.cmdFinish.PerformClick()
            End Sub,
            PickFolder("Reports"),
            DiskDestination("Share", sDir & "/out/"),
            ParameterValues("North"))

        ' An empty list means no dialog opened beyond those the handlers answered.
        Assert.Empty(oExtra)
        ' Title, folder and report name must all match, so a row saved under the wrong folder or
        ' report gives no ID.
        Dim nReportID As Integer = Scalar("SELECT ReportID FROM ReportAttr WHERE ReportTitle = 'Daily sales' AND Parent = 7 AND ReportName = 'Sales by Region'")
        Assert.Contains("[Which Region]", CStr(Scalar("SELECT SelectionFormula FROM ReportAttr")))
        Assert.Equal(1, Scalar("SELECT Status FROM ScheduleAttr WHERE Frequency = 'Daily' AND ReportID = ?", nReportID))
        ' A single report's destination has PackID 0, linking it to the report rather than to a
        ' package.
        Assert.Equal("Share", Scalar("SELECT DestinationName FROM DestinationAttr WHERE PackID = 0 AND ReportID = ?", nReportID))
        Assert.Equal("North", Scalar("SELECT ParValue FROM ReportParameter WHERE ParName = '[Which Region]' AND ReportID = ?", nReportID))
        Assert.Equal("boss@example.com", Scalar("SELECT [To] FROM BlankReportAlert WHERE Type = 'Alert' AND ReportID = ?", nReportID))
    End Sub

    <Fact>
    Public Sub PackageWizardSavesThePackageWithTheReportsAddedToIt()
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        ' Each of the two cmdAddReport clicks is answered by one PackedReport handler and then one
        ' ParameterValues handler, so the handler pairs line up with the reports in order.
        oExtra = Dialogs(Sub() MainCommand(oMain, "Packaged Reports Schedule"),
            Sub(f)
                Dim w As frmPackWizard = DirectCast(f, frmPackWizard)

                w.txtName.Text = "Month end"
                w.cmdLoc.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdNext.PerformClick()
                w.UcDest.cmdAdd.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdAddReport.PerformClick()
                w.cmdAddReport.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdFinish.PerformClick()
            End Sub,
            PickFolder("Reports"),
            DiskDestination("Share", sDir & "/out/"),
            PackedReport("North", sMdb, "MS-DOS Text (*.txt)"), ParameterValues("North"),
            PackedReport("South", sMdb, "HTML (*.htm)"), ParameterValues("South"))

        Assert.Empty(oExtra)
        Dim nPackID As Integer = Scalar("SELECT PackID FROM PackageAttr WHERE PackageName = 'Month end' AND Parent = 7")
        Assert.Equal(1, Scalar("SELECT Status FROM ScheduleAttr WHERE PackID = ?", nPackID))
        ' The package-level destination row has ReportID 0 and the output format Package. Each
        ' report's own format is kept in PackagedReportAttr.
        Assert.Equal("Package", Scalar("SELECT OutputFormat FROM DestinationAttr WHERE ReportID = 0 AND PackID = ?", nPackID))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM ReportAttr WHERE PackID = ?", nPackID))
        ' The second report added is saved with the title 2:South and keeps its own HTML format.
        Assert.Equal("HTML (*.htm)", Scalar("SELECT OutputFormat FROM PackagedReportAttr p, ReportAttr r WHERE p.ReportID = r.ReportID AND r.ReportTitle = '2:South' AND p.PackID = ?", nPackID))
        Assert.Equal("South", Scalar("SELECT ParValue FROM ReportParameter p, ReportAttr r WHERE p.ReportID = r.ReportID AND r.ReportTitle = '2:South'"))
    End Sub

    <Fact>
    Public Sub DynamicWizardSavesTheCalendarKeyParameterAndItsLinkToTheDataSource()
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources").SetValue("MarsTest", "PostgreSQL Unicode")
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        ' Both rows belong to the Month ends calendar. The schedule's start and end dates must
        ' come from its first and last dates, as checked below.
        oData._WriteData("INSERT INTO CalendarAttr (CalendarID, CalendarName, CalendarDate) VALUES (1, 'Month ends', '2099-01-31'), (2, 'Month ends', '2099-02-28')")
        oExtra = Dialogs(Sub() MainCommand(oMain, "Dynamic Schedule"),
            Sub(f)
                Dim w As frmDynamicSchedule = DirectCast(f, frmDynamicSchedule)

                w.txtName.Text = "Sales per customer"
                w.cmdLoc.PerformClick()
                w.txtDBLoc.Text = sMdb
                w.cmdConnect.PerformClick()
                w.cmbReport.SelectedIndex = 0
                w.cmdNext.PerformClick()
                ' Choosing the custom frequency is what ties the schedule to the calendar, and is
                ' asserted as Frequency = 'Custom' with CalendarName set.
                w.ucSet.optCustom.Checked = True
                w.ucSet.cmbCustom.DroppedDown = True
                w.ucSet.cmbCustom.SelectedItem = "Month ends"
                w.ucSet.cmbCustom.DroppedDown = False
                w.cmbDestination.Text = "Email"
                w.cmdNext.PerformClick()
                ' The first key parameter is taken as a static key. The Typing("North") handler
                ' supplies its value, which is stored as KeyColumn.
                w.cmbKey.SelectedIndex = 0
                w.optStatic.PerformClick()
                w.cmdNext.PerformClick()
                w.UcDSN.cmbDSN.Text = "MarsTest"
                w.UcDSN.txtUserID.Text = "mars"
                w.UcDSN.txtPassword.Text = "mars"
                ' Validating the DSN connects with the typed login before the table and columns
                ' are set.
                w.cmdValidate.PerformClick()
                w.cmbTable.Text = "customers"
                w.cmbColumn.Text = "custname"
                ' The link maps custname to email, and both are stored prefixed with the table
                ' name, as customers.custname and customers.email.
                w.cmbValue.Text = "email"
                w.cmdNext.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdFinish.PerformClick()
            End Sub,
            PickFolder("Reports"),
            Typing("North"),
            Sub(f)
                ' This dialog opens because the destination type was set to Email; it only names
                ' the destination and picks a format.
                Dim oDest As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                oDest.txtName.Text = "Each customer"
                oDest.cmbFormat.Text = "HTML (*.htm)"
                oDest.cmdOK.PerformClick()
            End Sub)

        Assert.Empty(oExtra)
        ' Dynamic = 1 marks the report as saved by this wizard and not as a plain single report.
        Dim nReportID As Integer = Scalar("SELECT ReportID FROM ReportAttr WHERE Dynamic = 1 AND ReportTitle = 'Sales per customer' AND Parent = 7")
        ' StartDate = NextRun requires the first run to be the calendar's first date.
        Assert.Equal(1, Scalar("SELECT Status FROM ScheduleAttr WHERE Frequency = 'Custom' AND CalendarName = 'Month ends' AND StartDate = NextRun AND ReportID = ?", nReportID))
        Assert.Equal(#1/31/2099#, CDate(Scalar("SELECT StartDate FROM ScheduleAttr")).Date)
        Assert.Equal(#2/28/2099#, CDate(Scalar("SELECT EndDate FROM ScheduleAttr")).Date)
        Assert.Equal("Email", Scalar("SELECT DestinationType FROM DestinationAttr WHERE PackID = 0 AND ReportID = ?", nReportID))
        Assert.Equal("North", Scalar("SELECT KeyColumn FROM DynamicAttr WHERE KeyParameter = '[Which Region]' AND ReportID = ?", nReportID))
        Assert.Equal("customers.email", Scalar("SELECT ValueColumn FROM DynamicLink WHERE KeyColumn = 'customers.custname' AND ReportID = ?", nReportID))
        Assert.Equal("North", Scalar("SELECT ParValue FROM ReportParameter WHERE ReportID = ?", nReportID))
    End Sub

    <Fact>
    Public Sub AutomationWizardSavesTheScheduleWithItsOptionsAndTasks()
        NewRepository()
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        oExtra = Dialogs(Sub() MainCommand(oMain, "Automation Schedule"),
            Sub(f)
                Dim w As frmAutoScheduleWizard = DirectCast(f, frmAutoScheduleWizard)

                w.txtName.Text = "Nightly pause"
                w.cmdLoc.PerformClick()
                w.cmdNext.PerformClick()
                ' Checking weekly and pressing cmdWeekly opens the schedule options answered by
                ' the frmScheduleOptions handler.
                w.ucSet.optWeekly.Checked = True
                w.ucSet.cmdWeekly.PerformClick()
                w.cmdNext.PerformClick()
                ' Each add is answered by a TaskOfType and PauseTask pair. The Wait/Pause type is
                ' saved with TaskType Pause.
                w.UcTasks.cmdAdd.PerformClick()
                w.UcTasks.cmdAdd.PerformClick()
                w.cmdFinish.PerformClick()
            End Sub,
            PickFolder("Reports"),
            Sub(f)
                Dim o As frmScheduleOptions = DirectCast(f, frmScheduleOptions)

                ' The repeat value 2 is stored as nCount, and clearing these five days shapes the
                ' MonthsIn value asserted at the end.
                o.txtWeeklyRpt.Value = 2
                For Each c As CheckBox In {o.chkSun, o.chkTue, o.chkWed, o.chkFri, o.chkSat}
                    c.Checked = False
                Next
                o.cmdOK.PerformClick()
            End Sub,
            TaskOfType("Wait/Pause"), PauseTask("First"),
            TaskOfType("Wait/Pause"), PauseTask("Second"))

        Assert.Empty(oExtra)
        ' Tasks and options hang off the schedule, so the test goes from AutoID to ScheduleID
        ' before counting them.
        Dim nAutoID As Integer = Scalar("SELECT AutoID FROM AutomationAttr WHERE AutoName = 'Nightly pause' AND Parent = 7")
        Dim nScheduleID As Integer = Scalar("SELECT ScheduleID FROM ScheduleAttr WHERE Frequency = 'Weekly' AND Status = 1 AND AutoID = ?", nAutoID)
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Tasks WHERE TaskType = 'Pause' AND ScheduleID = ?", nScheduleID))
        Assert.Equal("1|4|", Scalar("SELECT MonthsIn FROM ScheduleOptions WHERE ScheduleType = 'Weekly' AND nCount = 2 AND ScheduleID = ?", nScheduleID))
    End Sub

    <Fact>
    Public Sub SmartFolderWizardSavesTheCriteria()
        NewRepository()
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        ' The smart folder wizard asks for no folder, so no handler follows it.
        oExtra = Dialogs(Sub() MainCommand(oMain, "Smart Folder"),
            Sub(f)
                Dim w As frmSmartFolders = DirectCast(f, frmSmartFolders)

                w.txtName.Text = "Daily sales"
                w.cmdNext.PerformClick()
                w.cmbColumn.Text = "Frequency"
                w.cmbOperator.Text = "="
                w.cmbValue.Text = "Daily"
                w.cmdAddWhere.PerformClick()
                w.cmbColumn.Text = "ReportTitle"
                ' The operator is translated when saved: "=" keeps the value in quotes, and
                ' CONTAINS becomes LIKE with % on both sides of the value.
                w.cmbOperator.Text = "CONTAINS"
                w.cmbValue.Text = "Sales"
                w.cmdAddWhere.PerformClick()
                w.cmdFinish.PerformClick()
            End Sub)

        Assert.Empty(oExtra)
        Dim nSmartID As Integer = Scalar("SELECT SmartID FROM SmartFolders WHERE SmartName = 'Daily sales' AND SmartType = 'All'")
        Assert.Equal("= 'Daily'", Scalar("SELECT SmartCriteria FROM SmartFolderAttr WHERE SmartColumn = 'Frequency' AND SmartID = ?", nSmartID))
        Assert.Equal("LIKE '%Sales%'", Scalar("SELECT SmartCriteria FROM SmartFolderAttr WHERE SmartColumn = 'ReportTitle' AND SmartID = ?", nSmartID))
        ' The folder is recorded in UserView for tester, the same owner seeded in ReportAttr by
        ' the last test.
        Assert.Equal("tester", Scalar("SELECT UserID FROM UserView WHERE SmartID = ?", nSmartID))
    End Sub

    <Fact>
    Public Sub SingleReportWizardStopsOnAMissingOrTakenNameAndCancelPurgesItsRows()
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oMain As frmMain = NewDesktop()
        ' Each entry joins the step label to the name box's error text at the moment Next was
        ' pressed.
        Dim sSteps As New List(Of String)

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        ' A report named Daily sales already exists, so the second Next is rejected for a taken
        ' name.
        oData._WriteData("INSERT INTO ReportAttr (ReportID, ReportTitle, Owner) VALUES (1, 'Daily sales', 'tester')")
        Dialogs(Sub() MainCommand(oMain, "Single Report Schedule"),
            Sub(f)
                Dim w As frmSingleScheduleWizard = DirectCast(f, frmSingleScheduleWizard)

                w.cmdLoc.PerformClick()
                w.txtDBLoc.Text = sMdb
                w.cmdConnect.PerformClick()
                w.cmbReport.SelectedIndex = 0
                ' With the name box still empty, Next must leave the wizard on step 1 with an
                ' error set on txtName.
                w.cmdNext.PerformClick()
                sSteps.Add(w.lblStep.Text & " / " & w.ErrProv.GetError(w.txtName))
                w.txtName.Text = "Daily sales"
                w.cmdNext.PerformClick()
                sSteps.Add(w.lblStep.Text & " / " & w.ErrProv.GetError(w.txtName))
                w.txtName.Text = "Weekly sales"
                w.cmdNext.PerformClick()
                w.cmdNext.PerformClick()
                w.UcDest.cmdAdd.PerformClick()
                w.cmdParameters.PerformClick()
                ' Cancel comes after a destination and parameters were entered. The asserts
                ' require every row the wizard wrote to be removed, leaving only the seeded
                ' report.
                w.cmdCancel.PerformClick()
            End Sub,
            PickFolder("Reports"),
            DiskDestination("Share", sDir & "/out/"),
            ParameterValues("North"))

        ' The messages are compared word for word, so any change to their text must be matched
        ' here.
        Assert.Equal({"Step 1: Report Setup / Please provide a name for this schedule",
                      "Step 1: Report Setup / A single report schedule already exist with this name"}, sSteps)
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM ReportAttr"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM ScheduleAttr"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM DestinationAttr"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM ReportParameter"))
    End Sub
End Class
