' Drives frmMain and its desktop windows through menu commands and context menus, then checks the
' repository rows and registry values each action leaves. The constructor gives every test a new
' repository, skips the first-run path and clears the window and clipboard globals, so no desktop
' window carries over from a previous test. OpenMain shows frmMain and returns its current
' frmWindow. ContextCommand then right-clicks a node or item in that window and clicks a named
' menu item, with Node and ListItem finding targets by their text. AddItems seeds the Sales folder
' that most tests browse.
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The main window and its desktop windows (A1, A4, C1-C14, J1-J18, E6), behind the edition check.
''' </summary>
Public Class MainWindowTests
    Private ReadOnly oData As New clsMarsData

    ''' <summary>
    ''' Each test starts from a fresh repository, with the program's desktop globals reset.
    ''' </summary>
    Public Sub New()
        NewRepository()
        ' FirstRun 0 keeps frmMain out of its first-run path; only the start test sets it to 1.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("FirstRun", 0)
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("WindowViewStyle", "LargeIcon")
        ' oWindow, nWindowCount and clipboard slot 0 are globals that would otherwise still hold
        ' the previous test's windows and copied item.
        oWindow = Nothing
        nWindowCount = 0
        gClipboard(0) = ""
    End Sub

    ''' <summary>
    ''' frmMain as Main runs it, with its first desktop window.
    ''' </summary>
    Private Function OpenMain() As frmWindow
        ' oMain is the shared main-window global; tests and ContextCommand read it after this
        ' call.
        oMain = New frmMain
        oMain.Show()
        ' Lets the load code finish creating the first desktop window before it is read through
        ' nWindowCurrent.
        Application.DoEvents()
        Return oWindow(nWindowCurrent)
    End Function

    ''' <summary>
    ''' Right-clicks a node or list item of the window and picks the named item of the menu that pops up.
    ''' </summary>
    Private Sub ContextCommand(ByVal oWin As frmWindow, ByVal oTarget As Object, ByVal sItem As String)
        ' A list item is clicked on its window's list view and a tree node on its own tree, so one
        ' helper serves folders, smart folders and items.
        Dim oControl As Control = If(TypeOf oTarget Is ListViewItem, CType(oWin.lsvWindow, Control), CType(oTarget, TreeNode).TreeView)
        ' Bounds is read late-bound, since both ListViewItem and TreeNode have it.
        Dim rBounds As Drawing.Rectangle = oTarget.Bounds
        ' True makes DotNetBar search sub-items as well, so context-menu items are found by name.
        Dim oItem As Object = oMain.DotNetBarManager1.GetItem(sItem, True)

        oWin.Activate()
        ' nWindowCurrent is set from the window's Tag so the command acts on this window and not
        ' on the last one opened.
        nWindowCurrent = oWin.Tag
        ' OnMouseUp is protected, so it is invoked by reflection: a right-button release 2 pixels
        ' inside the target's top-left corner, which opens the program's context menu for it.
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oControl, _
            New Object() {New MouseEventArgs(MouseButtons.Right, 1, rBounds.X + 2, rBounds.Y + 2, 0)})
        ' Invoking the item's protected OnClick runs the command as a user's click would.
        oItem.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oItem, Nothing)
    End Sub

    Private Function ListItem(ByVal oWin As frmWindow, ByVal sText As String) As ListViewItem
        ' Returns the first item with exactly that text, and throws if there is none.
        Return oWin.lsvWindow.Items.Cast(Of ListViewItem).First(Function(i) i.Text = sText)
    End Function

    Private Function Node(ByVal oTree As TreeView, ByVal sText As String) As TreeNode
        ' Breadth-first flattening: the list starts with the roots, and each node's children are
        ' appended to the list while it is being walked.
        Dim oAll As New List(Of TreeNode)(oTree.Nodes.Cast(Of TreeNode))

        ' The upper bound is only nominal; the loop ends once the index catches up with a list
        ' that has stopped growing.
        For i As Integer = 0 To Integer.MaxValue
            If i >= oAll.Count Then Exit For
            oAll.AddRange(oAll(i).Nodes.Cast(Of TreeNode))
        Next
        ' In breadth-first order the shallowest match wins, so a root named "Desktop" is found
        ' before any deeper node of the same name.
        Return oAll.First(Function(n) n.Text = sText)
    End Function

    ''' <summary>
    ''' A folder "Sales" holding a report, a package, an automation and an event schedule.
    ''' </summary>
    Private Sub AddItems()
        ' Start date today, end date a year on, next run tomorrow, and a start time and
        ' repeat-until of the current minute with seconds zeroed, bound in that order to each
        ' schedule insert.
        Dim oDates() As Object = {Now.Date, Now.AddYears(1), Now.AddDays(1), Now.ToString("HH:mm:00"), Now.ToString("HH:mm:00")}

        ' Folder 10 "Sales" sits under the desktop (Parent 0) and holds report 11, package 13,
        ' automation 15 and event 17; every item except the event gets a daily schedule.
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (10, 'Sales', 0)")
        oData._WriteData("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID, Dynamic, DatabasePath, ReportName) VALUES (11, 'Daily Sales', 10, 0, 0, 'x.mdb', 'rptSales')")
        Exec("INSERT INTO ScheduleAttr (ScheduleID, ReportID, PackID, AutoID, Frequency, StartDate, EndDate, NextRun, StartTime, Repeat, RepeatInterval, RepeatUntil, Status) VALUES (12, 11, 0, 0, 'Daily', ?, ?, ?, ?, 0, 0, ?, 1)", oDates)
        oData._WriteData("INSERT INTO PackageAttr (PackID, PackageName, Parent) VALUES (13, 'Month End', 10)")
        Exec("INSERT INTO ScheduleAttr (ScheduleID, ReportID, PackID, AutoID, Frequency, StartDate, EndDate, NextRun, StartTime, Repeat, RepeatInterval, RepeatUntil, Status) VALUES (14, 0, 13, 0, 'Daily', ?, ?, ?, ?, 0, 0, ?, 1)", oDates)
        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent) VALUES (15, 'Clean Up', 10)")
        Exec("INSERT INTO ScheduleAttr (ScheduleID, ReportID, PackID, AutoID, Frequency, StartDate, EndDate, NextRun, StartTime, Repeat, RepeatInterval, RepeatUntil, Status) VALUES (16, 0, 0, 15, 'Daily', ?, ?, ?, ?, 0, 0, ?, 1)", oDates)
        oData._WriteData("INSERT INTO EventAttr (EventID, EventName, Parent, EventType, Status) VALUES (17, 'On File', 10, 'File Exists', 1)")

        ' The wizards leave text fields they don't fill empty, not Null.
        For Each sTable As String In New String() {"ReportAttr", "ScheduleAttr", "PackageAttr", "AutomationAttr", "EventAttr"}
            Dim oRs As ADODB.Recordset = oData._GetData("PRAGMA table_info(" & sTable & ")")
            Do While Not oRs.EOF
                ' Only columns declared TEXT are touched, and only where they are NULL, which
                ' leaves them as empty strings.
                If CStr(oRs("type").Value).StartsWith("TEXT") Then oData._WriteData("UPDATE " & sTable & " SET " & oRs("name").Value & " = '' WHERE " & oRs("name").Value & " IS NULL")
                oRs.MoveNext()
            Loop
        Next
    End Sub

    <Fact>
    Public Sub StartShowsTheEditionUserDateAndDesktop()
        ' FirstRun 1 sends this start down the first-run path, which opens Options among other
        ' forms.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("FirstRun", 1)
        ' sAppPath points at the build output folder, where mars.exe sits.
        sAppPath = AppDomain.CurrentDomain.BaseDirectory & "/"
        Dim sShown As New List(Of String)

        ' Every form shown during start is recorded by type name.
        Answering(Sub() OpenMain(), Sub(f As Form) sShown.Add(f.GetType.Name))
        ' The first run also started the background instance, which stops at the edition check.
        Process.Start("pkill", "-f ""mars.exe hide""").WaitForExit()

        Assert.Equal("MARS - Corporate Edition", oMain.Text)
        Assert.Equal("User: Administrator\tester", oMain.DotNetBarManager1.GetItem("taskUser", True).Text)
        ' The date item shows today's date in the current culture's short form, as CStr produces
        ' it.
        Assert.Equal(CStr(Now.Date), oMain.DotNetBarManager1.GetItem("item_925").Text)
        Assert.Equal("Desktop", oWindow(0).tvFolders.Nodes(0).Text)
        Assert.Contains("frmOptions", sShown)
    End Sub

    <Fact>
    Public Sub MacroNoticeNeverAgainIsRemembered()
        ' Ticking Never Again on the notice stores "0" under the name passed as the second
        ' argument.
        Answering(Sub() Call New frmMarsMsg()._ShowMsg("notice", "ShowAccessMacroWarning"), Sub(f As Form) CType(f, frmMarsMsg).chkNeverAgain.Checked = True)

        Assert.Equal("0", Registry.LocalMachine.OpenSubKey(sKey).GetValue("ShowAccessMacroWarning"))
    End Sub

    <Fact>
    Public Sub NewFolderGoesUnderTheSelectedFolder()
        AddItems()
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")

        ' The new folder's name is typed into the first text box of the dialog.
        Answering(Sub() MainCommand(oMain, "Folder"), Sub(f As Form) f.Controls.OfType(Of TextBox).First().Text = "Regional")

        ' The new folder takes the selected folder, Sales (10), as parent in both the table and
        ' the tree.
        Assert.Equal(10, Scalar("SELECT Parent FROM Folders WHERE FolderName = 'Regional'"))
        Assert.Equal("Sales", Node(oWin.tvFolders, "Regional").Parent.Text)
    End Sub

    <Fact>
    Public Sub DesktopWindowsViewsAndRefresh()
        AddItems()
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")
        ' Items are listed in order of kind: report, package, automation, event.
        Assert.Equal(New String() {"Daily Sales", "Month End", "Clean Up", "On File"}, oWin.lsvWindow.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

        MainCommand(oMain, "&Details")
        Assert.Equal(View.Details, oWin.lsvWindow.View)
        ' The Details menu item shows as checked, and the view is saved for the next start.
        Assert.True(CType(oMain.DotNetBarManager1.GetItem("item_582"), DevComponents.DotNetBar.ButtonItem).Checked)
        Assert.Equal("Details", Registry.LocalMachine.OpenSubKey(sKey).GetValue("WindowViewStyle"))

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (20, 'Later', 0)")
        ' Refresh reloads the tree from the repository, so a folder written directly appears in
        ' it.
        MainCommand(oMain, "&Refresh")
        Assert.Equal("Later", Node(oWin.tvFolders, "Later").Text)

        ' Show Desktop opens another desktop window, making two MDI children.
        MainCommand(oMain, "&Show Desktop")
        Assert.Equal(2, oMain.MdiChildren.Length)
        MainCommand(oMain, "Tile &Vertical")
    End Sub

    <Fact>
    Public Sub PropertiesOpensTheEditorOfTheItemsKind()
        AddItems()
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")
        Dim sShown As New List(Of String)

        For Each sItem As String In New String() {"Daily Sales", "Month End", "Clean Up", "On File"}
            ListItem(oWin, sItem).Selected = True
            ' Each item is selected before its menu is used, and the editor that opens is recorded
            ' by type name and closed by Answering.
            Answering(Sub() ContextCommand(oWin, ListItem(oWin, sItem), "ctxProperties"), Sub(f As Form) sShown.Add(f.GetType.Name))
            ListItem(oWin, sItem).Selected = False
        Next

        ' Distinct drops repeats and keeps first-appearance order, so one editor per kind is
        ' expected.
        Assert.Equal(New String() {"frmSingleProp", "frmPackageProp", "frmAutoProp", "frmEventProp"}, sShown.Distinct().ToArray())
    End Sub

    <Fact>
    Public Sub NonAdministratorsSeeOnlyTheirFolders()
        AddItems()
        ' With the role "User", the tree shows only the folders assigned to that user.
        gRole = "User"
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (30, 'Mine', 0)")
        ' Folder 30 is assigned to the user tester; Sales is not.
        Call New clsMarsUsers()._AssignView(30, "tester", clsMarsUsers.enViewType.ViewFolder)

        Dim oWin As frmWindow = OpenMain()

        ' Only Mine appears under the Desktop root.
        Assert.Equal(New String() {"Mine"}, oWin.tvFolders.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
    End Sub

    <Fact>
    Public Sub DeletesEachKindOfItemAndFolders()
        AddItems()
        oData._WriteData("INSERT INTO SmartFolders (SmartID, SmartName, SmartType) VALUES (18, 'Everything', 'Any')")
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")

        For Each sItem As String In New String() {"Daily Sales", "Month End", "Clean Up", "On File"}
            ' Each item is deleted through its context menu with Yes to the confirmation; its
            ' schedule and event rows go with it.
            Answering(Sub() ContextCommand(oWin, ListItem(oWin, sItem), "ctxDelete"), DialogResult.Yes)
        Next
        Assert.Equal(0, oWin.lsvWindow.Items.Count)
        Assert.Null(Scalar("SELECT ScheduleID FROM ScheduleAttr"))
        Assert.Null(Scalar("SELECT EventID FROM EventAttr"))

        ' A report whose schedule was never saved goes with its folder.
        oData._WriteData("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID) VALUES (19, 'Draft', 10, 0)")
        ' The draft report's destination must be removed along with the folder, even though the
        ' report has no schedule.
        oData._WriteData("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID) VALUES (20, 19, 0)")
        ' So do an automation and an event in it.
        oData._WriteData("INSERT INTO AutomationAttr (AutoID, AutoName, Parent) VALUES (21, 'Tidy', 10)")
        oData._WriteData("INSERT INTO EventAttr (EventID, EventName, Parent, EventType, Status) VALUES (22, 'Watch', 10, 'File Exists', 1)")
        ' The smart folder is deleted first, then Sales together with everything still in it.
        Answering(Sub() ContextCommand(oWin, Node(oWin.tvSmartFolders, "Everything"), "ctxDeleteSmart"), DialogResult.Yes)
        Answering(Sub() ContextCommand(oWin, Node(oWin.tvFolders, "Sales"), "ctxDeleteFolder"), DialogResult.Yes)
        Assert.Null(Scalar("SELECT SmartID FROM SmartFolders"))
        Assert.Null(Scalar("SELECT FolderID FROM Folders"))
        Assert.Null(Scalar("SELECT DestinationID FROM DestinationAttr"))
        Assert.Null(Scalar("SELECT AutoID FROM AutomationAttr"))
        Assert.Null(Scalar("SELECT EventID FROM EventAttr"))
    End Sub

    <Fact>
    Public Sub MovesAFolderIntoAnother()
        AddItems()
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (40, 'Archive', 0)")
        Dim oWin As frmWindow = OpenMain()

        Answering(Sub() ContextCommand(oWin, Node(oWin.tvFolders, "Sales"), "ctxMoveFolder"), _
                  Sub(f As Form)
                      ' frmFolders picks the target folder, and OK moves Sales under Archive (40).
                      CType(f, frmFolders).tvFolders.SelectedNode = Node(CType(f, frmFolders).tvFolders, "Archive")
                      CType(f, frmFolders).cmdOK.PerformClick()
                  End Sub)
        Assert.Equal(40, Scalar("SELECT Parent FROM Folders WHERE FolderID = 10"))

        ' Cancel leaves the folder where it is.
        Answering(Sub() ContextCommand(oWin, Node(oWin.tvFolders, "Sales"), "ctxMoveFolder"), Sub(f As Form) CType(f, frmFolders).cmdCancel.PerformClick())
        ' After Cancel, Sales still has Archive as its parent.
        Assert.Equal(40, Scalar("SELECT Parent FROM Folders WHERE FolderID = 10"))
    End Sub

    <Fact>
    Public Sub CopiesAndPastesReportAutomationAndEventSchedules()
        AddItems()
        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (50, 'Copies', 0)")
        ' The report runs to disk and to a printer and has a dynamic link; the automation has two tasks.
        Dim sPrinter As String = NewPrinter("Copy Desk")
        ' The report is pointed at the sample database so the pasted copy can actually run.
        Exec("UPDATE ReportAttr SET DatabasePath = ?, ReportName = 'Sales' WHERE ReportID = 11", SampleDatabase(sAppPath))
        AddDestination(11, 0, "Disk", "MS-DOS Text (*.txt)", OutFolder(sAppPath, "out"))
        AddDestination(11, 0, "Printer", "Printer Format")
        ' The printer row links to the printer destination by its DestinationID, so the copy has
        ' to point it at the new destination's ID.
        oData._WriteData("INSERT INTO PrinterAttr (PrinterID, ReportID, PackID, PrinterName, Copies, DestinationID) SELECT 70, 11, 0, 'Copy Desk', 1, DestinationID FROM DestinationAttr WHERE DestinationType = 'Printer'")
        oData._WriteData("INSERT INTO DynamicLink (LinkID, ReportID, LinkSQL) VALUES (71, 11, 'SELECT 1')")
        oData._WriteData("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, OrderID) VALUES (72, 16, 'Pause', 'One', 1)")
        oData._WriteData("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, OrderID) VALUES (73, 16, 'Pause', 'Two', 2)")
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")

        For Each sItem As String In New String() {"Daily Sales", "Clean Up", "On File"}
            ' Sales is selected again each time, since pasting into Copies changes the folder
            ' shown.
            oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")
            ContextCommand(oWin, ListItem(oWin, sItem), "ctxCopy")
            Answering(Sub() ContextCommand(oWin, Node(oWin.tvFolders, "Copies"), "ctxPasteFolder"), _
                      Sub(f As Form)
                          ' A dialog with a text box gets the new name; any other dialog is
                          ' cancelled.
                          If f.Controls.OfType(Of TextBox).Any() Then f.Controls.OfType(Of TextBox).First().Text = "Copy of " & sItem Else f.DialogResult = DialogResult.Cancel
                      End Sub)
        Next

        Assert.Equal(50, Scalar("SELECT Parent FROM ReportAttr WHERE ReportTitle = 'Copy of Daily Sales'"))
        Dim nCopy As Integer = Scalar("SELECT ReportID FROM ReportAttr WHERE ReportTitle = 'Copy of Daily Sales'")
        ' Runs the copied report's schedule on this thread, with Answering dismissing its boxes.
        Answering(Sub() Call New clsMarsThreading With {.xReportID = nCopy}.SingleScheduleThread())
        ' The disk output is named after the new title and uses the .log extension the text format
        ' writes.
        Assert.True(IO.File.Exists(sAppPath & "out/Copy of Daily Sales.log"))
        ' The printer folder receives exactly one job.
        Assert.Single(IO.Directory.GetFiles(sPrinter))
        Assert.Equal(2, Scalar("SELECT COUNT(DISTINCT DestinationID) FROM DestinationAttr WHERE ReportID = ?", nCopy))
        ' The copied printer row points at the copied printer destination, not at the original.
        Assert.Equal(Scalar("SELECT DestinationID FROM DestinationAttr WHERE DestinationType = 'Printer' AND ReportID = ?", nCopy), Scalar("SELECT DestinationID FROM PrinterAttr WHERE ReportID = ?", nCopy))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM DynamicLink WHERE ReportID = ?", nCopy))

        Assert.Equal(50, Scalar("SELECT Parent FROM AutomationAttr WHERE AutoName = 'Copy of Clean Up'"))
        ' Both tasks are copied onto the copy's own schedule.
        Assert.Equal(2, Scalar("SELECT COUNT(DISTINCT TaskID) FROM Tasks INNER JOIN ScheduleAttr ON Tasks.ScheduleID = ScheduleAttr.ScheduleID INNER JOIN AutomationAttr ON ScheduleAttr.AutoID = AutomationAttr.AutoID WHERE AutoName = 'Copy of Clean Up'"))
        Assert.Equal("File Exists", Scalar("SELECT EventType FROM EventAttr WHERE EventName = 'Copy of On File'"))
    End Sub

    <Fact>
    Public Sub RunsAnAutomationNowAndCancelStopsIt()
        AddItems()
        ' PauseInt 3 keeps the run alive past the one-second check below, so there is a live run
        ' to cancel.
        oData._WriteData("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, PauseInt, OrderID, RunWhen, AfterType) VALUES (60, 16, 'Pause', 'Wait', 3, 1, NULL, NULL)")
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")
        Dim sShown As New List(Of String)
        ' RunEnds pumps messages until the run's thread gThread ends, recording the text of each
        ' box shown meanwhile.
        Dim RunEnds As Action = Sub() Answering(Sub()
                                                    Do While gThread.IsAlive
                                                        Application.DoEvents()
                                                        Threading.Thread.Sleep(100)
                                                    Loop
                                                End Sub, Sub(f As Form) sShown.Add(BoxText(f)))

        ' Cancel after the run has ended records nothing.
        ContextCommand(oWin, ListItem(oWin, "Clean Up"), "ctxExecute")
        RunEnds()
        ' Cancel after the run has ended must not record a cancellation.
        MainCommand(oMain, "Cancel")
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE ErrMsg = 'User Cancelled'"))

        ContextCommand(oWin, ListItem(oWin, "Clean Up"), "ctxExecute")
        ' A second later the pause is still running.
        Threading.Thread.Sleep(1000)
        Assert.True(gThread.IsAlive)
        MainCommand(oMain, "Cancel")
        RunEnds()

        ' Cancelling a live run records 'User Cancelled' against automation 15.
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE AutoID = 15 AND ErrMsg = 'User Cancelled'"))
        ' Only the first run, which completed, shows the success box.
        Assert.Equal({"Schedule executed successfully!"}, sShown)
    End Sub

    <Fact>
    Public Sub ExitAfterAContextMenuClosesTheProgram()
        AddItems()
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")
        ContextCommand(oWin, ListItem(oWin, "Daily Sales"), "ctxCopy")

        Dim oExit As Object = oMain.DotNetBarManager1.GetItem("mnuExit", True)
        ' mnuExit's protected OnClick is invoked by reflection after a context menu has been used,
        ' and the main window must end up hidden.
        oExit.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oExit, Nothing)

        Assert.False(oMain.Visible)
    End Sub

    <Fact>
    Public Sub OpensAndEditsASmartFolder()
        AddItems()
        oData._WriteData("INSERT INTO SmartFolders (SmartID, SmartName, SmartDesc, SmartType) VALUES (18, 'Everything', '', 'Any')")
        ' The criterion text is "= '1'"; the SQL literal doubles the quotes.
        oData._WriteData("INSERT INTO SmartFolderAttr (SmartDefID, SmartID, SmartColumn, SmartCriteria) VALUES (19, 18, 'Status', '= ''1''')")
        Dim oWin As frmWindow = OpenMain()

        oWin.tvSmartFolders.SelectedNode = Node(oWin.tvSmartFolders, "Everything")
        ' Status = '1' matches all four items.
        Assert.Equal(New String() {"Daily Sales", "Month End", "Clean Up", "On File"}, oWin.lsvWindow.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

        Answering(Sub() ContextCommand(oWin, Node(oWin.tvSmartFolders, "Everything"), "ctxEditSmart"), _
                  Sub(f As Form)
                      CType(f, frmSmartProp).txtName.Text = "Daily ones"
                      CType(f, frmSmartProp).cmdOK.PerformClick()
                  End Sub)

        Assert.Equal("Daily ones", Scalar("SELECT SmartName FROM SmartFolders WHERE SmartID = 18"))
        ' Renaming leaves the stored criterion unchanged.
        Assert.Equal("= '1'", Scalar("SELECT SmartCriteria FROM SmartFolderAttr WHERE SmartID = 18"))
    End Sub

    <Fact>
    Public Sub WebPagesAndFilesOpenWithTheDefaultHandler()
        Dim sLog As String = IO.Path.Combine(sAppPath, "opened.txt")
        Dim sBrowser As String = IO.Path.Combine(sAppPath, "browser.sh")
        ' A shell script that appends its first argument to opened.txt is set as BROWSER, so each
        ' page or file opened leaves one line.
        IO.File.WriteAllText(sBrowser, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & sLog & "'" & vbLf)
        Process.Start("chmod", "+x " & sBrowser).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", sBrowser)
        ' The help file and the licence are the ones the build puts beside mars.exe.
        sAppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        OpenMain()

        For Each sItem As String In New String() {"&Register MARS", "MARS on the &Web", "MARS &Help", "&License Agreement", "&Technical Support"}
            MainCommand(oMain, sItem)
        Next

        ' Waits up to 5 s (50 × 100 ms) for all five lines, since the handlers run as separate
        ' processes.
        For i As Integer = 1 To 50
            If IO.File.Exists(sLog) AndAlso IO.File.ReadAllLines(sLog).Length = 5 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Dim sOpened() As String = IO.File.ReadAllLines(sLog)
        ' Help and the licence open as existing local files, and the other three commands open
        ' http links.
        Assert.Contains(sOpened, Function(l) l.EndsWith("mars.chm") AndAlso IO.File.Exists(l))
        Assert.Contains(sOpened, Function(l) l.EndsWith("license.rtf") AndAlso IO.File.Exists(l))
        Assert.Equal(3, sOpened.Count(Function(l) l.StartsWith("http")))
    End Sub

    <Fact>
    Public Sub BusyProgressDrivesTheStatusBar()
        OpenMain()
        ' gVisible True lets _BusyProgress update the main window.
        gVisible = True
        Dim oUI As New clsMarsUI

        ' The value goes to the progress bar and the text to the status label, and item_264 is
        ' enabled while busy.
        oUI._BusyProgress(40, "Exporting...")
        Assert.Equal("Exporting...", oMain.DotNetBarManager1.GetItem("label105").Text)
        Assert.Equal(40, CType(oMain.DotNetBarManager1.GetItem("item_116"), DevComponents.DotNetBar.ProgressBarItem).Value)
        Assert.True(oMain.DotNetBarManager1.GetItem("item_264").Enabled)

        ' The third argument ends the busy state: the label gets the "Status " prefix and item_264
        ' is disabled.
        oUI._BusyProgress(100, "Ready", True)
        Assert.Equal("Status Ready", oMain.DotNetBarManager1.GetItem("label105").Text)
        Assert.False(oMain.DotNetBarManager1.GetItem("item_264").Enabled)
        gVisible = False
    End Sub

    <Fact>
    Public Sub LogoutStartsTheProgramAgainAndExitKeepsTheColumns()
        sAppPath = AppDomain.CurrentDomain.BaseDirectory & "/"
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("WindowViewStyle", "Details")
        Dim oWin As frmWindow = OpenMain()
        oWin.lsvWindow.Columns(0).Width = 77

        ' Logout confirmed with Yes saves the column widths, then starts the program again as a
        ' new process.
        Answering(Sub() MainCommand(oMain, "&Logout"), DialogResult.Yes)

        ' ColumnWidths is a comma list, and its first entry must be 77.
        Assert.Equal("77,", CStr(Registry.LocalMachine.OpenSubKey(sKey).GetValue("ColumnWidths")).Split(","c)(0) & ",")
        ' Kills the restarted mars.exe; WaitForExit(5000) returning True shows pkill finished
        ' within 5 s.
        Assert.True(Process.Start("pkill", "-f mars.exe").WaitForExit(5000))
    End Sub

    <Fact>
    Public Sub SortsColumnsAndKeepsTheirWidths()
        AddItems()
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("WindowViewStyle", "Details")
        Dim oWin As frmWindow = OpenMain()
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")

        ' OnColumnClick is protected; clicking column 0 sorts by name, which puts Clean Up first
        ' of the four.
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oWin.lsvWindow, New Object() {New ColumnClickEventArgs(0)})
        Assert.Equal("Clean Up", oWin.lsvWindow.Items(0).Text)
        oWin.lsvWindow.Columns(0).Width = 123
        ' The widths are saved, and leaving Sales and coming back must reapply them.
        oWin.SaveColumnData()

        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Desktop")
        oWin.tvFolders.SelectedNode = Node(oWin.tvFolders, "Sales")
        Assert.Equal(123, oWin.lsvWindow.Columns(0).Width)
    End Sub
End Class
