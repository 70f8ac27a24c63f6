''' <summary>
''' The property forms (E1-E4, E6, E7) as frmMain and the desktop open them: what OK saves.
''' </summary>
Public Class SchedulePropTests
    Private ReadOnly oData As New clsMarsData

    <Fact>
    Public Sub SingleScheduleOKSavesTheEditedReportScheduleParametersAndDestinations()
        Dim sDir As String = NewRepository()
        Dim oExtra As List(Of String)

        SavedSingleSchedule(NewAccessDatabase(sDir))
        NewDesktop()
        oExtra = Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                p.txtName.Text = "Daily sales north"
                Link(p, "Schedule")
                p.ucUpdate.optWeekly.Checked = True
                Link(p, "Report")
                p.cmdParameters.PerformClick()
                Link(p, "Output")
                p.UcDest.cmdAdd.PerformClick()
                p.cmdOK.PerformClick()
            End Sub,
            ParameterValues("South"),
            Sub(f)
                Dim oDest As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                oDest.cmbDestination.Text = "Email"
                oDest.txtName.Text = "Boss"
                oDest.txtTo.Text = "boss@example.com"
                oDest.cmbFormat.Text = "HTML (*.htm)"
                oDest.cmdOK.PerformClick()
            End Sub)

        Assert.Empty(oExtra)
        Assert.Equal("Daily sales north", Scalar("SELECT ReportTitle FROM ReportAttr WHERE ReportID = 100"))
        Assert.Equal("Weekly", Scalar("SELECT Frequency FROM ScheduleAttr WHERE Status = 1 AND ReportID = 100"))
        Assert.Equal("South", Scalar("SELECT ParValue FROM ReportParameter WHERE ParName = '[Which Region]' AND ReportID = 100"))
        Assert.Equal("boss@example.com", Scalar("SELECT SendTo FROM DestinationAttr WHERE DestinationType = 'Email' AND PackID = 0 AND ReportID = 100"))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM DestinationAttr WHERE ReportID = 100"))
    End Sub

    <Fact>
    Public Sub DynamicScheduleStaticKeyValueReplacesItsKeyRow()
        Dim sDir As String = NewRepository()
        Dim oExtra As List(Of String)

        SavedSingleSchedule(NewAccessDatabase(sDir))
        oData._WriteData("UPDATE ReportAttr SET Dynamic = 1")
        oData._WriteData("INSERT INTO DynamicAttr (DynamicID, KeyParameter, KeyColumn, ConString, Query, ReportID) VALUES (500, '[Which Region]', 'North', '_', '_', 100)")
        oData._WriteData("INSERT INTO DynamicLink (LinkID, ReportID, LinkSQL, ConString, KeyColumn, KeyParameter, ValueColumn) " &
                         "VALUES (600, 100, 'SELECT DISTINCT customers.email FROM customers', 'MarsTest|mars|mars', 'customers.custname', '[Which Region]', 'customers.email')")
        NewDesktop()
        oExtra = Dialogs(Sub() Call New frmSingleProp().EditSchedule(100),
            Sub(f)
                Dim p As frmSingleProp = DirectCast(f, frmSingleProp)

                Link(p, "Linking")
                p.optStatic.PerformClick()
                p.cmdOK.PerformClick()
            End Sub,
            Typing("South"))

        Assert.Empty(oExtra)
        Assert.Equal("South", Scalar("SELECT KeyColumn FROM DynamicAttr WHERE KeyParameter = '[Which Region]' AND ReportID = 100"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM DynamicAttr"))
    End Sub
End Class
