' Drives the splash screen, the main window and the about box under editions set by hand, and
' checks what the user is shown. UserTests.Dialogs runs an action and collects what each raised
' dialog shows, either the message text or the form's name. The given Answer closes each of those
' dialogs.
Imports Microsoft.Win32

''' <summary>
''' Editions behind the edition check (R2-R5): the tests set the edition as _GetEdition would.
''' </summary>
Public Class EditionTests
    Private ReadOnly oUI As New clsMarsUI

    <Fact>
    Public Sub EvaluationShowsTheDaysLeftAndAsksToRegister()
        NewRepository()
        gnEdition = gEdition.EVALUATION
        gsEdition = "Evaluation"
        nTimeLeft = "12"
        ' With no CustNo in the registry, the splash screen asks the user to register, and that is
        ' the single dialog expected.
        oUI._DeleteRegistry(Registry.LocalMachine, sKey, "CustNo")
        Dim oSplash As New frmSplash

        Dim seen = UserTests.Dialogs(AddressOf oSplash.Show, UserTests.Answer(DialogResult.Cancel))

        Assert.StartsWith("You have not yet registered your evaluation edition", Assert.Single(seen))
        Assert.Equal("12 Days left", oSplash.lblEval.Text)
        ' The 12 days left appear both as the label text and as the progress bar's value.
        Assert.Equal(12, oSplash.pgEval.Value)
        oSplash.Dispose()

        Dim oMain As frmMain = UserTests.ShownMain()
        Assert.Equal("MARS - Evaluation Edition [12 days left]", oMain.Text)
        oMain.Dispose()
    End Sub

    <Fact>
    Public Sub AGatedFeatureAsksForTheUpgrade()
        NewRepository()
        gnEdition = gEdition.GOLD
        gsEdition = "Gold"
        Dim oMain As frmMain = UserTests.ShownMain()

        ' Answering No to the upgrade prompt must leave no address book open among the MDI
        ' children.
        Dim seen = UserTests.Dialogs(Sub() MainCommand(oMain, "address book"), UserTests.Answer(DialogResult.No))

        Assert.Contains("You need to upgrade to ENTERPRISE Edition", Assert.Single(seen))
        Assert.Empty(oMain.MdiChildren.OfType(Of frmAddressBook))
        oMain.Dispose()
    End Sub

    <Fact>
    Public Sub TheScheduleCountOfTheEditionIsEnforced()
        NewRepository()
        Dim oData As New clsMarsData
        gnEdition = gEdition.BRONZE
        gsEdition = "Bronze"
        nMax = 15
        For i As Integer = 1 To 15
            Exec("INSERT INTO ScheduleAttr (ScheduleID, Status, ReportID) VALUES (?, 1, ?)", i, i)
        Next
        ' Schedule 16 is disabled with Status 0, so only the 15 enabled schedules count toward the
        ' nMax of 15.
        oData._WriteData("INSERT INTO ScheduleAttr (ScheduleID, Status, ReportID) VALUES (16, 0, 16)")
        Dim oMain As frmMain = UserTests.ShownMain()

        Assert.Contains("You have now reached the maximum number of schedules allowed in a Bronze edition.", _
            UserTests.Dialogs(Sub() MainCommand(oMain, "single report schedule"), UserTests.Answer(DialogResult.OK)))

        ' Disabling schedule 1 brings the enabled count down to 14, below the limit, so the wizard
        ' opens instead of the message.
        oData._WriteData("UPDATE ScheduleAttr SET Status = 0 WHERE ScheduleID = 1")
        Assert.Equal({"frmSingleScheduleWizard"}, _
            UserTests.Dialogs(Sub() MainCommand(oMain, "single report schedule"), UserTests.Answer(DialogResult.Cancel)))
        oMain.Dispose()
    End Sub

    <Fact>
    Public Sub AWrongLicenceKeyIsRefused()
        NewRepository()
        oUI._DeleteRegistry(Registry.LocalMachine, sKey, "RegNo")
        Dim oAbout As New frmAbout
        oAbout.Show()

        ' The first click on Apply unlocks the licence fields for typing.
        oAbout.cmdApply.PerformClick()
        Assert.False(oAbout.txtLicense1.ReadOnly)
        oAbout.txtUser.Text = "Ann Lee"
        oAbout.txtCompany.Text = "Acme"
        oAbout.txtLicense1.Text = "1"
        oAbout.txtLicense2.Text = "2"
        oAbout.txtLicense3.Text = "3"

        Dim seen = UserTests.Dialogs(AddressOf oAbout.cmdApply.PerformClick, UserTests.Answer(DialogResult.OK))

        Assert.StartsWith("Invalid license number.", Assert.Single(seen))
        ' A refused key must leave RegNo empty in the registry.
        Assert.Equal("", oUI._ReadRegistry(Registry.LocalMachine, sKey, "RegNo", ""))
        oAbout.Dispose()
    End Sub
End Class
