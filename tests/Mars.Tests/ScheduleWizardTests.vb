Imports System.IO

''' <summary>
''' The creation wizards (D1-D5, D7) as frmMain opens them: the rows each Finish writes.
''' </summary>
Public Class ScheduleWizardTests
    Private ReadOnly oData As New clsMarsData

    <Fact>
    Public Sub SingleReportWizardSavesTheScheduleItsStepsSet()
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        oExtra = Dialogs(Sub() MainCommand(oMain, "Single Report Schedule"),
            Sub(f)
                Dim w As frmSingleScheduleWizard = DirectCast(f, frmSingleScheduleWizard)

                w.txtName.Text = "Daily sales"
                w.cmdLoc.PerformClick()
                w.txtDBLoc.Text = sMdb
                w.cmdConnect.PerformClick()
                w.cmbReport.SelectedIndex = 0
                w.cmdNext.PerformClick()
                w.cmdNext.PerformClick()
                w.UcDest.cmdAdd.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdParameters.PerformClick()
                w.cmdNext.PerformClick()
                w.chkBlankReport.Checked = True
                w.optAlert.Checked = True
                w.txtAlertTo.Text = "boss@example.com"
                w.cmdNext.PerformClick()
                w.cmdFinish.PerformClick()
            End Sub,
            PickFolder("Reports"),
            DiskDestination("Share", sDir & "/out/"),
            ParameterValues("North"))

        Assert.Empty(oExtra)
        Dim nReportID As Integer = Scalar("SELECT ReportID FROM ReportAttr WHERE ReportTitle = 'Daily sales' AND Parent = 7 AND ReportName = 'Sales by Region'")
        Assert.Contains("[Which Region]", CStr(Scalar("SELECT SelectionFormula FROM ReportAttr")))
        Assert.Equal(1, Scalar("SELECT Status FROM ScheduleAttr WHERE Frequency = 'Daily' AND ReportID = " & nReportID))
        Assert.Equal("Share", Scalar("SELECT DestinationName FROM DestinationAttr WHERE PackID = 0 AND ReportID = " & nReportID))
        Assert.Equal("North", Scalar("SELECT ParValue FROM ReportParameter WHERE ParName = '[Which Region]' AND ReportID = " & nReportID))
        Assert.Equal("boss@example.com", Scalar("SELECT [To] FROM BlankReportAlert WHERE Type = 'Alert' AND ReportID = " & nReportID))
    End Sub

    <Fact>
    Public Sub PackageWizardSavesThePackageWithTheReportsAddedToIt()
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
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
        Assert.Equal(1, Scalar("SELECT Status FROM ScheduleAttr WHERE PackID = " & nPackID))
        Assert.Equal("Package", Scalar("SELECT OutputFormat FROM DestinationAttr WHERE ReportID = 0 AND PackID = " & nPackID))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM ReportAttr WHERE PackID = " & nPackID))
        Assert.Equal("HTML (*.htm)", Scalar("SELECT OutputFormat FROM PackagedReportAttr p, ReportAttr r WHERE p.ReportID = r.ReportID AND r.ReportTitle = '2:South' AND p.PackID = " & nPackID))
        Assert.Equal("South", Scalar("SELECT ParValue FROM ReportParameter p, ReportAttr r WHERE p.ReportID = r.ReportID AND r.ReportTitle = '2:South'"))
    End Sub

    <Fact>
    Public Sub DynamicWizardSavesTheKeyParameterAndItsLinkToTheDataSource()
        Dim sDir As String = NewRepository()
        Dim sMdb As String = NewAccessDatabase(sDir)
        Dim oMain As frmMain = NewDesktop()
        Dim oExtra As List(Of String)

        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources").SetValue("MarsTest", "PostgreSQL Unicode")
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        oExtra = Dialogs(Sub() MainCommand(oMain, "Dynamic Schedule"),
            Sub(f)
                Dim w As frmDynamicSchedule = DirectCast(f, frmDynamicSchedule)

                w.txtName.Text = "Sales per customer"
                w.cmdLoc.PerformClick()
                w.txtDBLoc.Text = sMdb
                w.cmdConnect.PerformClick()
                w.cmbReport.SelectedIndex = 0
                w.cmdNext.PerformClick()
                w.cmbDestination.Text = "Email"
                w.cmdNext.PerformClick()
                w.cmbKey.SelectedIndex = 0
                w.optStatic.PerformClick()
                w.cmdNext.PerformClick()
                w.UcDSN.cmbDSN.Text = "MarsTest"
                w.UcDSN.txtUserID.Text = "mars"
                w.UcDSN.txtPassword.Text = "mars"
                w.cmdValidate.PerformClick()
                w.cmbTable.Text = "customers"
                w.cmbColumn.Text = "custname"
                w.cmbValue.Text = "email"
                w.cmdNext.PerformClick()
                w.cmdNext.PerformClick()
                w.cmdFinish.PerformClick()
            End Sub,
            PickFolder("Reports"),
            Typing("North"),
            Sub(f)
                Dim oDest As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                oDest.txtName.Text = "Each customer"
                oDest.cmbFormat.Text = "HTML (*.htm)"
                oDest.cmdOK.PerformClick()
            End Sub)

        Assert.Empty(oExtra)
        Dim nReportID As Integer = Scalar("SELECT ReportID FROM ReportAttr WHERE Dynamic = 1 AND ReportTitle = 'Sales per customer' AND Parent = 7")
        Assert.Equal(1, Scalar("SELECT Status FROM ScheduleAttr WHERE ReportID = " & nReportID))
        Assert.Equal("Email", Scalar("SELECT DestinationType FROM DestinationAttr WHERE PackID = 0 AND ReportID = " & nReportID))
        Assert.Equal("North", Scalar("SELECT KeyColumn FROM DynamicAttr WHERE KeyParameter = '[Which Region]' AND ReportID = " & nReportID))
        Assert.Equal("customers.email", Scalar("SELECT ValueColumn FROM DynamicLink WHERE KeyColumn = 'customers.custname' AND ReportID = " & nReportID))
        Assert.Equal("North", Scalar("SELECT ParValue FROM ReportParameter WHERE ReportID = " & nReportID))
    End Sub
End Class
