' Drives first-run setup, administrator creation, login and the user manager, each test on a fresh
' repository, answering the modal dialogs they open. Dialogs starts a timer before running the
' job; because ShowDialog keeps pumping messages, each tick fires while the job is blocked inside
' a dialog. Each tick records what appeared and hands it to an action such as Answer, which closes
' the dialog so the job can go on. Tests set the globals gUser and gRole directly to switch
' between administrator and user views. ShownMain supplies a shown frmMain for commands sent
' through MainCommand.
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' First run, first administrator, login and the user manager (A2, A3, O1-O5).
''' </summary>
Public Class UserTests
    ''' <summary>
    ''' Registry reads, node selection and tree building shared across the tests.
    ''' </summary>
    Private ReadOnly oUI As New clsMarsUI

    ''' <summary>
    ''' Runs a job that opens modal dialogs and hands each one, once, to act as it appears. Returns
    ''' what was seen: a message box's text, or the type name of any other dialog.
    ''' </summary>
    Friend Shared Function Dialogs(ByVal job As Action, ByVal act As Action(Of Form)) As List(Of String)
        ' seen keeps the order dialogs appeared in; done stops a dialog still open at the next
        ' tick from being recorded or acted on twice.
        Dim seen As New List(Of String)
        Dim done As New List(Of Form)
        ' A message box's text is read from a private field of a nested private form type of
        ' MessageBox, found by reflection; if the running framework lacks that type, GetNestedType
        ' returns Nothing and this line throws before the job starts.
        Dim fText As FieldInfo = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic).GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim oTimer As New Timer With {.Interval = 300}

        AddHandler oTimer.Tick, Sub()
                                    ' OpenForms is copied first, since act closes forms and would
                                    ' otherwise change the collection mid-loop.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If f.Modal AndAlso f.Visible AndAlso Not done.Contains(f) Then
                                            done.Add(f)
                                            ' Message boxes are recorded by their text, any other
                                            ' dialog by its type name, such as frmSetupAdmin.
                                            seen.Add(If(fText.DeclaringType.IsInstanceOfType(f), fText.GetValue(f), f.GetType.Name))
                                            act(f)
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Try
            job()
        Finally
            ' Stopped in Finally, so a failing job leaves no timer acting on later tests' forms.
            oTimer.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Closes a dialog with the given answer.
    ''' </summary>
    Friend Shared Function Answer(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f)
                   ' DialogResult is set before Close, so the caller of ShowDialog gets this
                   ' answer rather than Cancel.
                   f.DialogResult = result
                   f.Close()
               End Sub
    End Function

    ''' <summary>
    ''' The main window as Main shows it once the first run is over.
    ''' </summary>
    Friend Shared Function ShownMain() As frmMain
        Dim oMain As New frmMain

        ' FirstRun is written as 0 before Show, in the same key the first-run test reads.
        Call New clsMarsUI()._SaveRegistry(Registry.LocalMachine, sKey, "FirstRun", 0)
        oMain.Show()
        Return oMain
    End Function

    <Fact>
    Public Sub FirstRunRegistersTheAutostartAndStartsTheBackgroundInstance()
        NewRepository()
        ' Points the program path at the build output, trimmed of any trailing slash and given
        ' exactly one, because the autostart entry and the process search both build the
        ' executable path from it.
        sAppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        ' Removing FirstRun returns the registry to a never-run state before _FirstRun.
        oUI._DeleteRegistry(Registry.LocalMachine, sKey, "FirstRun")
        ' IDs alive before the call, so the search below only considers new processes.
        Dim before As Integer() = Process.GetProcesses().Select(Function(p) p.Id).ToArray()

        _FirstRun()

        ' The autostart entry must be the quoted executable path followed by -hide.
        Assert.Equal("""" & sAppPath & "mars.exe"" -hide", oUI._ReadRegistry(Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Run", "MARS", ""))
        Assert.Equal("0", oUI._ReadRegistry(Registry.LocalMachine, sKey, "FirstRun", "1").ToString)
        Assert.Equal("WindowsApp", oUI._ReadRegistry(Registry.LocalMachine, sKey, "MarsService", ""))

        ' The background instance (it ends at the edition check, which refuses here); its command
        ' line shows once it has left the fork.
        Dim started As New List(Of Process)
        ' Polls up to 50 times at 0.1 s, about five seconds, for a new process whose command line,
        ' with its NUL separators turned to spaces, holds the executable path and hide.
        For i As Integer = 1 To 50
            _Delay(0.1)
            started = Process.GetProcesses().Where(Function(p) Not before.Contains(p.Id) AndAlso _
                File.Exists("/proc/" & p.Id & "/cmdline") AndAlso _
                File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(ChrW(0), " ").Contains(sAppPath & "mars.exe hide")).ToList()
            If started.Count > 0 Then Exit For
        Next
        ' Exactly one such process must appear; it is killed so it does not outlive the test.
        Assert.Single(started)
        started(0).Kill()
    End Sub

    <Fact>
    Public Sub FirstAdministratorIsCreatedWhenNoneExists()
        NewRepository()

        ' The fill action enters a matching password and confirmation and clicks OK itself.
        Dim seen = Dialogs(AddressOf _CheckAdminExists, Sub(f)
                                                           Dim o As frmSetupAdmin = f
                                                           o.txtUserID.Text = "boss"
                                                           o.txtPassword.Text = "s3cret"
                                                           o.txtConfirm.Text = "s3cret"
                                                           o.cmdOK.PerformClick()
                                                       End Sub)

        Assert.Equal({"frmSetupAdmin"}, seen)
        Assert.Equal("Administrator", Scalar("SELECT UserRole FROM MarsUsers WHERE UserID = 'boss'"))
        Assert.True(New clsMarsSecurity()._ValidatePassword("boss", "s3cret"))
        ' With an administrator now present, a second check must open no dialog; Cancel would
        ' apply only if one appeared.
        Assert.Empty(Dialogs(AddressOf _CheckAdminExists, Answer(DialogResult.Cancel)))
    End Sub

    <Fact>
    Public Sub AUserCreatedInTheProgramLogsIn()
        NewRepository()
        ' The apostrophe in the password checks that both storing and login cope with a quote.
        Call New clsMarsUsers()._AddUser("ann", "pa'ss", "Ann", "Lee", "User")
        Dim oSplash As New frmSplash

        oSplash.Show()
        oSplash.txtUserID.Text = "ann"
        oSplash.txtPassword.Text = "pa'ss"
        oSplash.cmdOK.PerformClick()

        ' gUser was tester from NewRepository; a successful login replaces it with this user's ID
        ' and role.
        Assert.True(oSplash.IsValidated)
        Assert.Equal("ann", gUser)
        Assert.Equal("User", gRole)
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordAndAnUnknownUser()
        NewRepository()
        Call New clsMarsUsers()._AddUser("ann", "secret", "Ann", "Lee", "User")

        ' Three refusals: the right user with a password differing only in case, an unknown user,
        ' and a third name with an empty password; each must give the same message.
        For Each sTry As String() In {New String() {"ann", "Secret"}, New String() {"bob", "secret"}, New String() {"MarsAdmin", ""}}
            Dim oSplash As New frmSplash

            oSplash.Show()
            oSplash.txtUserID.Text = sTry(0)
            oSplash.txtPassword.Text = sTry(1)

            Assert.Equal({"Invalid password provided"}, Dialogs(AddressOf oSplash.cmdOK.PerformClick, Answer(DialogResult.OK)))
            Assert.False(oSplash.IsValidated)
            ' A refused login leaves the user set by NewRepository in place.
            Assert.Equal("tester", gUser)
            ' Disposed on each pass so no earlier splash stays among the open forms.
            oSplash.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub OnlyAnAdministratorOpensTheUserManager()
        NewRepository()
        Call New clsMarsUsers()._AddUser("boss", "pw", "B", "Oss", "Administrator")
        Dim oMain As frmMain = ShownMain()

        MainCommand(oMain, "user manager")
        ' The command opens the manager as an MDI child of the main window.
        Dim oMgr As frmUserManager = oMain.MdiChildren.OfType(Of frmUserManager).Single()
        ' The first root's first child is the Administrator role node, which must hold only boss.
        Dim oRole As TreeNode = oMgr.tvUsers.Nodes(0).Nodes(0)
        Assert.Equal("Administrator", oRole.Text)
        Assert.Equal({"boss"}, oRole.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' With the role switched to User, the same command must show only the refusal and add no
        ' second manager window.
        gRole = "User"
        Assert.Equal({"Only MARS administrators can access the User Manager module"}, Dialogs(Sub() MainCommand(oMain, "user manager"), Answer(DialogResult.OK)))
        Assert.Single(oMain.MdiChildren.OfType(Of frmUserManager))
        oMain.Dispose()
    End Sub

    <Fact>
    Public Sub UserManagerAddsUpdatesAndDeletesAUser()
        NewRepository()
        Dim oMgr As New frmUserManager
        oMgr.Show()

        oMgr.cmdAddUser.PerformClick()
        ' A new user defaults to the User role.
        Assert.Equal("User", oMgr.cmbRole.Text)
        oMgr.txtFirstName.Text = "Ann"
        oMgr.txtLastName.Text = "Lee"
        oMgr.txtUserID.Text = "ann"
        oMgr.txtPassword.Text = "secret"
        oMgr.cmdApply.PerformClick()

        ' The stored password differs from what was typed, yet validates against it, and the text
        ' box keeps the typed value.
        Assert.NotEqual("secret", Scalar("SELECT Password FROM MarsUsers WHERE UserID = 'ann'"))
        Assert.True(New clsMarsSecurity()._ValidatePassword("ann", "secret"))
        Assert.Equal("secret", oMgr.txtPassword.Text)

        oMgr.txtLastName.Text = "Long"
        ' A second Apply on the same user updates the row, so there is still exactly one ann.
        oMgr.cmdApply.PerformClick()
        Assert.Equal("Long", Scalar("SELECT LastName FROM MarsUsers WHERE UserID = 'ann'"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM MarsUsers WHERE UserID = 'ann'"))

        ' Removal asks for confirmation, answered Yes.
        Dialogs(AddressOf oMgr.cmdRemove.PerformClick, Answer(DialogResult.Yes))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM MarsUsers WHERE UserID = 'ann'"))
        oMgr.Dispose()
    End Sub

    <Fact>
    Public Sub AUserSeesOnlyTheFoldersGrantedToHim()
        NewRepository()
        Dim oData As New clsMarsData
        ' Payroll is never granted to ann; the smart folder and event are granted below, and Sales
        ' through the permissions dialog.
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (11, 'Sales', 0)")
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (12, 'Payroll', 0)")
        oData._WriteData("INSERT INTO SmartFolders (SmartID, SmartName, SmartType) VALUES (13, 'Daily', 'Any')")
        oData._WriteData("INSERT INTO EventAttr (EventID, EventName, Parent, EventType, Status) VALUES (14, 'On File', 11, 'File Exists', 1)")
        Call New clsMarsUsers()._AddUser("ann", "secret", "Ann", "Lee", "User")
        Call New clsMarsUsers()._AddUser("boss", "secret", "B", "Oss", "Administrator")
        Call New clsMarsUsers()._AssignView(13, "ann", clsMarsUsers.enViewType.ViewSmartFolder)
        Call New clsMarsUsers()._AssignView(14, "ann", clsMarsUsers.enViewType.ViewEvent)
        Dim oMgr As New frmUserManager
        oMgr.Show()

        ' An administrator sees everything: no permissions to give.
        oUI._FindNode("boss", oMgr.tvUsers, oMgr.tvUsers.Nodes(0))
        Assert.Empty(Dialogs(AddressOf oMgr.cmdPermit.PerformClick, Answer(DialogResult.Cancel)))

        ' Opened twice, the permissions list and keep what the user was given before.
        Dim sListed As New List(Of String)
        oUI._FindNode("ann", oMgr.tvUsers, oMgr.tvUsers.Nodes(0))
        ' The first pass picks Sales and moves it across; the second picks nothing, so sListed
        ' shows what the dialog reloads from the earlier grants.
        For Each sPick As String In New String() {"Sales", ""}
            Dialogs(AddressOf oMgr.cmdPermit.PerformClick, Sub(f)
                                                               Dim o As frmUserSchedules = f
                                                               If sPick <> "" Then
                                                                   o.tvAll.SelectedNode = o.tvAll.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = sPick)
                                                                   o.cmdNext.PerformClick()
                                                               End If
                                                               sListed = o.lsvSelected.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
                                                               o.cmdOK.PerformClick()
                                                           End Sub)
        Next
        Assert.Equal({"Daily", "On File", "Sales"}, sListed)
        ' Each UserView row is expected to carry one ID with the other two at zero, so the sum
        ' yields 11, 13 and 14.
        Assert.Equal("11;13;14", Column("SELECT FolderID + SmartID + EventID FROM UserView WHERE UserID = 'ann' ORDER BY 1"))

        ' Switching the globals to ann builds the tree as she sees it: Sales only, not Payroll.
        gUser = "ann"
        gRole = "User"
        Dim tv As New TreeView
        oUI._BuildTree(tv)
        Assert.Equal({"Sales"}, tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' Nor the reports and automations of a granted folder that were not granted to him.
        oData._WriteData("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID) VALUES (15, 'Payslips', 11, 0)")
        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent) VALUES (16, 'Purge', 11)")
        ' Rebuilt with True, Sales must show no children, since the report and automation added to
        ' it were never granted.
        oUI._BuildTree(tv, True)
        Assert.Empty(tv.Nodes(0).Nodes(0).Nodes)
        Dim lv As New ListView
        ' Window 0 lists the granted folder; window 11, inside Sales, lists nothing for the same
        ' reason.
        oUI._OpenWindow(0, lv)
        Assert.Equal({"Sales"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        oUI._OpenWindow(11, lv)
        Assert.Empty(lv.Items)
        oMgr.Dispose()
    End Sub
End Class
