' Exercises event-based schedules end to end. Events are written straight into EventAttr and
' linked to the schedules they run through EventSchedule, clsMarsEvent.RunEvents polls them, and
' successful firings are counted in EventHistory. xUnit builds a new instance for each test, so
' the constructor's repository, folder 11, automation 21 and its disabled schedule 22 are fresh
' every time. nLastID hands out event IDs from 101 upward. Tests that need a modal form open it
' through a command and use Driving to act on it once a timer finds it visible.
Imports System.IO

''' <summary>
''' Event-based schedules: the conditions as the scheduler polls them (I1-I5, B7), the schedules
''' an event runs (I7), the wizard (D6), editing (E5), copy (J12), delete (J8) and history (N4).
''' Each repository holds a folder with an automation schedule that the events run.
''' </summary>
Public Class EventTests
    Private Const FolderID As Integer = 11
    Private Const AutoID As Integer = 21
    Private ReadOnly sDir As String
    Private nLastID As Integer = 100

    Public Sub New()
        sDir = NewRepository()
        ' FirstRun is written as 0 under the program's registry key before any form of a test
        ' opens.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey(sKey).SetValue("FirstRun", 0)
        Exec("INSERT INTO Folders (FolderID,FolderName,Parent) VALUES (?,?,0)", FolderID, "Events")
        Exec("INSERT INTO AutomationAttr (AutoID,AutoName,Parent,Owner) VALUES (?,?,?,?)", AutoID, "Tidy up", FolderID, gUser)
        ' Schedule 22 is disabled with Status 0 and belongs to automation 21, which each event
        ' links to by AutoID.
        Exec("INSERT INTO ScheduleAttr (ScheduleID,AutoID,Status) VALUES (?,?,0)", 22, AutoID)
    End Sub

    ''' <summary>
    ''' An enabled event as the wizard writes it, with its condition columns, running the
    ''' automation schedule.
    ''' </summary>
    Private Function NewEvent(ByVal sType As String, ByVal bFireWhen As Boolean, ByVal sColumns As String, ByVal ParamArray oVals() As Object) As Integer
        ' For example, the first call in a test gives EventID 101, named "Event 101", with a link
        ' row whose ID is 1101.
        nLastID += 1
        ' The condition columns are appended to the column list, and one ? per value is appended
        ' to the placeholders. sColumns must therefore name exactly as many columns as oVals
        ' holds. FireWhen is stored as 1 or 0, and Status 1 writes the event as enabled.
        Exec("INSERT INTO EventAttr (EventID,EventName,Parent,EventType,Status,FireWhen,Owner," & sColumns & ") VALUES (?,?,?,?,1,?,?" & _
        String.Concat(Enumerable.Repeat(",?", oVals.Length)) & ")", {nLastID, "Event " & nLastID, FolderID, sType, IIf(bFireWhen, 1, 0), gUser}.Concat(oVals).ToArray)
        ' The link ID is the event ID plus 1000, which keeps it apart from event IDs and from the
        ' plus-2000 links a test adds.
        Exec("INSERT INTO EventSchedule (ID,EventID,ScheduleID,ScheduleType) VALUES (?,?,?,'Automation')", nLastID + 1000, nLastID, AutoID)
        Return nLastID
    End Function

    Private Sub WriteFileTask(ByVal nTaskID As Integer, ByVal nScheduleID As Integer, ByVal sRunWhen As String, ByVal sAfterType As String, ByVal sFile As String)
        ' This writes a WriteFile task keyed by nScheduleID, and the tests check only that sFile
        ' appears. RunWhen, BEFORE or AFTER, places the task around the run of the schedule or
        ' event it is keyed to.
        Exec("INSERT INTO Tasks (TaskID,ScheduleID,TaskType,TaskName,ProgramPath,Msg,ReplaceFiles,OrderID,RunWhen,AfterType) " & _
        "VALUES (?,?,'WriteFile','Note',?,'done',1,1,?,?)", nTaskID, nScheduleID, sFile, sRunWhen, sAfterType)
    End Sub

    ''' <summary>
    ''' How many successful firings each event has in EventHistory.
    ''' </summary>
    Private Function Fired(ByVal ParamArray nIDs() As Integer) As Integer()
        ' The counts come back in the order the IDs are given, so assertions compare arrays such
        ' as {1, 0, 1, 0} position by position. Firings with a Status other than 1 are not
        ' counted.
        Return nIDs.Select(Function(n) CInt(Scalar("SELECT COUNT(*) FROM EventHistory WHERE Status = 1 AND EventID = ?", n))).ToArray
    End Function

    Private Sub RunEvents()
        Dim oEvent As New clsMarsEvent

        oEvent.RunEvents()
    End Sub

    ''' <summary>
    ''' Runs a job that opens a modal form of type T and hands the form to drive once it shows;
    ''' the form is closed afterwards if drive left it open.
    ''' </summary>
    Private Sub Driving(Of T As Form)(ByVal job As Action, ByVal drive As Action(Of T))
        ' The Windows Forms timer ticks on this thread, so it keeps firing while job blocks inside
        ' the modal form's message loop.
        Dim oTimer As New Timer With {.Interval = 300}
        Dim oError As Exception = Nothing

        AddHandler oTimer.Tick, Sub()
                                    ' Only a visible form of type T counts, so a form that exists
                                    ' but has not yet shown is left for a later tick.
                                    Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)

                                    If f Is Nothing Then Return
                                    ' The timer is stopped before drive runs, so drive acts only
                                    ' once even if it opens further dialogs.
                                    oTimer.Stop()
                                    Try
                                        drive(f)
                                    Catch ex As Exception
                                        ' The exception is kept rather than left to escape from
                                        ' the tick inside the modal loop. It is rethrown once job
                                        ' has returned.
                                        oError = ex
                                    End Try
                                    ' Closing a form that drive left open ends its modal loop,
                                    ' which lets job return.
                                    If f.Visible Then f.Close()
                                End Sub
        oTimer.Start()
        Try
            job()
        Finally
            oTimer.Stop()
        End Try
        ' The wrapper names the form type in the failure and keeps drive's exception as its
        ' InnerException.
        If oError IsNot Nothing Then Throw New Exception("While driving " & GetType(T).Name, oError)
    End Sub

    Private Function FindNode(ByVal oNodes As TreeNodeCollection, ByVal sTag As String) As TreeNode
        ' The search is depth-first: a node's own tag is compared before its children's, the first
        ' match in tree order is returned, and Nothing is returned when no tag equals sTag.
        For Each oNode As TreeNode In oNodes
            If CStr(oNode.Tag) = sTag Then Return oNode
            Dim oFound As TreeNode = FindNode(oNode.Nodes, sTag)
            If oFound IsNot Nothing Then Return oFound
        Next
        Return Nothing
    End Function

    Private Sub NavClick(ByVal oNav As Control, ByVal sCaption As String)
        ' Clicks the first button on the navigation control whose caption matches. First throws if
        ' no button matches.
        oNav.Controls.OfType(Of Button).First(Function(b) b.Text = sCaption).PerformClick()
    End Sub

    <Fact>
    Public Sub FileExistsFiresAsFireWhenSays()
        Dim sFile As String = Path.Combine(sDir, "arrived.csv")
        File.WriteAllText(sFile, "x")

        ' The file is paired, present and absent, with FireWhen True and False, so only the two
        ' events whose condition agrees with FireWhen fire.
        Dim nThere As Integer = NewEvent("File exists", True, "FilePath", sFile)
        Dim nMissing As Integer = NewEvent("File exists", True, "FilePath", sFile & ".none")
        Dim nNotMissing As Integer = NewEvent("File exists", False, "FilePath", sFile & ".none")
        Dim nNotThere As Integer = NewEvent("File exists", False, "FilePath", sFile)

        RunEvents()

        Assert.Equal({1, 0, 1, 0}, Fired(nThere, nMissing, nNotMissing, nNotThere))
    End Sub

    <Fact>
    Public Sub AnEventThatCannotBeCheckedDoesNotStopTheOthers()
        Dim sFile As String = Path.Combine(sDir, "arrived.csv")
        File.WriteAllText(sFile, "x")

        ' The data source named here does not exist, so checking this event fails, yet the file
        ' event written after it must still fire.
        NewEvent("Database record exists", True, "Search1,Search2", "NoSuchSource|mars|mars|", "SELECT 1")
        Dim nThere As Integer = NewEvent("File exists", True, "FilePath", sFile)

        RunEvents()

        Assert.Equal({1}, Fired(nThere))
    End Sub

    <Fact>
    Public Sub FileModifiedFiresOnceForAChangeAndWhileUnchangedWhenFalse()
        Dim sFile As String = Path.Combine(sDir, "watched.txt")
        File.WriteAllText(sFile, "x")

        Dim dWritten As Date = File.GetLastWriteTime(sFile)
        ' nChanged stores a ModDateTime five minutes before the file's write time, which reads as
        ' a change. nUnchanged stores the exact write time.
        Dim nChanged As Integer = NewEvent("File has been modified", True, "FilePath,ModDateTime", sFile, dWritten.AddMinutes(-5))
        Dim nUnchanged As Integer = NewEvent("File has been modified", False, "FilePath,ModDateTime", sFile, dWritten)

        RunEvents()
        RunEvents()

        ' nChanged fires only on the first pass, so that pass must have brought its stored time up
        ' to the file's. nUnchanged fires on both passes.
        Assert.Equal({1, 2}, Fired(nChanged, nUnchanged))

        ' After a change, the FALSE event waits one pass and fires again while the file stays unchanged.
        File.SetLastWriteTime(sFile, dWritten.AddMinutes(1))
        RunEvents()
        RunEvents()

        ' Across the change, nChanged fires once more, going from 1 to 2, while nUnchanged adds
        ' one firing over the two passes, going from 2 to 3.
        Assert.Equal({2, 3}, Fired(nChanged, nUnchanged))
    End Sub

    <Fact>
    Public Sub DatabaseRecordFiresAsFireWhenSays()
        ' Search1 holds the connection as pipe-separated fields and Search2 holds the query. The
        ' MarsTest source needs a customers row with custid 1 for the row events to fire.
        Const sLogin As String = "MarsTest|mars|mars|"
        Const sRow As String = "SELECT * FROM customers WHERE custid = 1"
        Const sNoRow As String = "SELECT * FROM customers WHERE custid = -1"

        Dim nRow As Integer = NewEvent("Database record exists", True, "Search1,Search2", sLogin, sRow)
        Dim nNoRow As Integer = NewEvent("Database record exists", True, "Search1,Search2", sLogin, sNoRow)
        Dim nNotNoRow As Integer = NewEvent("Database record exists", False, "Search1,Search2", sLogin, sNoRow)
        Dim nNotRow As Integer = NewEvent("Database record exists", False, "Search1,Search2", sLogin, sRow)

        RunEvents()

        Assert.Equal({1, 0, 1, 0}, Fired(nRow, nNoRow, nNotNoRow, nNotRow))
    End Sub

    <Fact>
    Public Sub WindowPresentFiresAsFireWhenSays()
        ' The Guid suffixes make both titles unique, so no other window on the desktop can match
        ' by chance.
        Dim sTitle As String = "Invoice run " & Guid.NewGuid.ToString("N")
        Dim sOther As String = "No such window " & Guid.NewGuid.ToString("N")

        Using oForm As New Form With {.Text = sTitle}
            oForm.Show()
            ' DoEvents lets the form's window be created and titled before the events look for it.
            Application.DoEvents()

            ' The title is searched for in upper case, so matching the window must ignore case.
            Dim nShown As Integer = NewEvent("Window is present", True, "Search1", sTitle.ToUpper)
            Dim nMissing As Integer = NewEvent("Window is present", True, "Search1", sOther)
            Dim nNotMissing As Integer = NewEvent("Window is present", False, "Search1", sOther)
            Dim nNotShown As Integer = NewEvent("Window is present", False, "Search1", sTitle)

            RunEvents()

            Assert.Equal({1, 0, 1, 0}, Fired(nShown, nMissing, nNotMissing, nNotShown))
        End Using
    End Sub

    <Fact>
    Public Sub ProcessExistsFiresAsFireWhenSays()
        ' The test host's own process is running for as long as the test is, so a condition on its
        ' name holds.
        Dim sName As String = Process.GetCurrentProcess.ProcessName
        Dim sOther As String = "nosuchprocess" & Guid.NewGuid.ToString("N")

        Dim nRunning As Integer = NewEvent("Process exists", True, "Search1", sName)
        Dim nMissing As Integer = NewEvent("Process exists", True, "Search1", sOther)
        Dim nNotMissing As Integer = NewEvent("Process exists", False, "Search1", sOther)
        Dim nNotRunning As Integer = NewEvent("Process exists", False, "Search1", sName)

        RunEvents()

        Assert.Equal({1, 0, 1, 0}, Fired(nRunning, nMissing, nNotMissing, nNotRunning))
    End Sub

    <Fact>
    Public Sub ASchedulerPassRunsTheLinkedPackageAndAutomationThenTheEventsTasks()
        Const PackID As Integer = 31
        Dim sPackageNote As String = Path.Combine(sDir, "package.txt")
        Dim sEventNote As String = Path.Combine(sDir, "event.txt")

        ' Package 31 gets a disabled schedule 32, a Disk destination into the repository folder
        ' and a BEFORE task that writes package.txt.
        Exec("INSERT INTO PackageAttr (PackID,PackageName,Parent,Owner) VALUES (?,?,?,?)", PackID, "Month end", FolderID, gUser)
        Exec("INSERT INTO ScheduleAttr (ScheduleID,PackID,Status) VALUES (?,?,0)", 32, PackID)
        Exec("INSERT INTO DestinationAttr (DestinationID,DestinationType,PackID,OutputPath) VALUES (?,'Disk',?,?)", 33, PackID, sDir)
        WriteFileTask(34, 32, "BEFORE", "", sPackageNote)

        ' The test expects marslive.dat in the repository folder to exist, so this event fires on
        ' the scheduler's pass.
        Dim nEvent As Integer = NewEvent("File exists", True, "FilePath", Path.Combine(sDir, "marslive.dat"))
        ' Besides the automation link that NewEvent writes, the event now also runs the package.
        ' Its AFTER task is keyed by the event ID rather than a schedule ID.
        Exec("INSERT INTO EventSchedule (ID,EventID,ScheduleID,ScheduleType) VALUES (?,?,?,'Package')", 35, nEvent, PackID)
        WriteFileTask(36, nEvent, "AFTER", "Delivery", sEventNote)

        Dim oScheduler As New clsMarsScheduler
        ' A single scheduler pass must poll the events, run both linked schedules and then run the
        ' event's own task.
        oScheduler._Schedule()

        Assert.True(File.Exists(sPackageNote))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM ScheduleHistory WHERE Success = 1 AND AutoID = ?", AutoID)))
        Assert.True(File.Exists(sEventNote))
        Assert.Equal({1}, Fired(nEvent))
    End Sub

    <Fact>
    Public Sub TheWizardWritesAnEventTheSchedulerFiresOnAChange()
        Dim sFile As String = Path.Combine(sDir, "watched.txt")
        Dim oMain As New frmMain

        File.WriteAllText(sFile, "x")
        ' Task 41 is keyed to 99999 before the wizard runs, and after Finish it must be keyed to
        ' the new event's ID.
        WriteFileTask(41, 99999, "AFTER", "Delivery", Path.Combine(sDir, "event.txt"))
        oMain.Show()

        Driving(Of frmEventWizard)(Sub() MainCommand(oMain, "event-based schedule"),
                                   Sub(w)
                                       w.txtName.Text = "Watch the feed"
                                       w.txtFolder.Text = "Events"
                                       ' The folder's ID rides on the text box's Tag alongside its
                                       ' name.
                                       w.txtFolder.Tag = FolderID
                                       w.cmdNext.PerformClick()
                                       w.UcEvents.cmbcondition.SelectedItem = "File has been modified"
                                       w.UcEvents.cmbValue.SelectedItem = "TRUE"
                                       w.UcEvents.txtModPath.Text = sFile
                                       w.cmdNext.PerformClick()
                                       ' The automation is picked in the tree by its tag,
                                       ' "Automation:21".
                                       w.tvFolders.SelectedNode = FindNode(w.tvFolders.Nodes, "Automation:" & AutoID)
                                       w.cmdAdd.PerformClick()
                                       w.cmdNext.PerformClick()
                                       w.cmdFinish.PerformClick()
                                   End Sub)
        oMain.Close()

        Dim nEvent As Integer = CInt(Scalar("SELECT EventID FROM EventAttr WHERE EventName = 'Watch the feed' AND Owner = 'tester' AND Parent = ?", FolderID))
        Assert.Equal(AutoID, CInt(Scalar("SELECT ScheduleID FROM EventSchedule WHERE ScheduleType = 'Automation' AND EventID = ?", nEvent)))
        Assert.Equal(nEvent, CInt(Scalar("SELECT ScheduleID FROM Tasks WHERE TaskID = 41")))

        RunEvents()
        ' The watched file has not changed since the wizard saved the event, so the first pass
        ' must not fire.
        Assert.Equal({0}, Fired(nEvent))

        ' Moving the write time a minute ahead is the change that makes the next pass fire and run
        ' task 41.
        File.SetLastWriteTime(sFile, Now.AddMinutes(1))
        RunEvents()
        Assert.Equal({1}, Fired(nEvent))
        Assert.True(File.Exists(Path.Combine(sDir, "event.txt")))
    End Sub

    <Fact>
    Public Sub EditingShowsTheHistoryAndRewritesTheConditionAndLinks()
        Dim nEvent As Integer = NewEvent("Process exists", True, "Search1", Process.GetCurrentProcess.ProcessName)
        Dim oMain As New frmMain
        Dim oHistory As TreeNode = Nothing

        Exec("INSERT INTO PackageAttr (PackID,PackageName,Parent,Owner) VALUES (31,'Month end',?,?)", FolderID, gUser)
        Exec("INSERT INTO ScheduleAttr (ScheduleID,PackID,Status) VALUES (32,31,0)")
        ' A pass runs first so the event has a successful firing for the History page to show.
        RunEvents()
        oMain.Show()

        Driving(Of frmEventProp)(Sub() Call New frmEventProp().EditSchedule(nEvent),
                                 Sub(p)
                                     NavClick(p.NavBarControl1, "History")
                                     oHistory = p.tvHistory.Nodes(0)
                                     Assert.Equal("Events", p.txtFolder.Text)
                                     ' FireWhen is switched to FALSE, the event's one link, to the
                                     ' automation, is removed, and package 31 is added in its
                                     ' place.
                                     p.UcEvents.cmbValue.SelectedItem = "FALSE"
                                     p.lsvSchedules.Items(0).Selected = True
                                     p.cmdRemove.PerformClick()
                                     p.tvFolders.SelectedNode = FindNode(p.tvFolders.Nodes, "Package:31")
                                     p.cmdAdd.PerformClick()
                                     p.cmdOK.PerformClick()
                                 End Sub)
        oMain.Close()

        ' The history tree nests the condition type, then the event name, then each firing with
        ' its result at the end.
        Assert.Equal("Process exists", oHistory.Text)
        Assert.Equal("Event " & nEvent, oHistory.Nodes(0).Text)
        Assert.EndsWith("[Success]", oHistory.Nodes(0).Nodes(0).Text)
        Assert.Equal(0, CInt(Scalar("SELECT FireWhen FROM EventAttr WHERE EventID = ?", nEvent)))
        Assert.Equal(31, CInt(Scalar("SELECT ScheduleID FROM EventSchedule WHERE ScheduleType = 'Package' AND EventID = ?", nEvent)))
        ' Exactly one link must remain, which shows that removing the automation link was saved
        ' too.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM EventSchedule WHERE EventID = ?", nEvent)))
    End Sub

    <Fact>
    Public Sub PastingCopiesTheEventAndItsLinksUnderANewName()
        Dim nEvent As Integer = NewEvent("File exists", True, "FilePath", "/srv/in/orders.csv")
        ' A second link, to AutoID + 1, has its ID offset by 2000, so the copy must carry two
        ' links.
        Exec("INSERT INTO EventSchedule (ID,EventID,ScheduleID,ScheduleType) VALUES (?,?,?,'Automation')", nEvent + 2000, nEvent, AutoID + 1)
        ' Slot 1 of gClipboard holds the ID of the event to paste.
        gClipboard(1) = nEvent
        ' A different user pastes, so the copy is found by its Owner, clerk.
        gUser = "clerk"
        Answering(Sub() Call New clsMarsEvent().PasteSchedule(), _
                  Sub(f As Form)
                      ' Answering hands over each form the paste opens. The properties form is
                      ' closed unchanged, while the name prompt is given the new name and its OK
                      ' button is clicked.
                      If TypeOf f Is frmEventProp Then
                          f.Close()
                      Else
                          f.Controls.OfType(Of TextBox).First.Text = "Orders copy"
                          f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                      End If
                  End Sub)

        Dim nCopy As Integer = CInt(Scalar("SELECT EventID FROM EventAttr WHERE EventName = 'Orders copy' AND Owner = 'clerk' AND FilePath = '/srv/in/orders.csv'"))
        Assert.NotEqual(nEvent, nCopy)
        ' Column joins the values with semicolons, and + binds tighter than &, so the expected
        ' text is "21;22".
        Assert.Equal(AutoID & ";" & AutoID + 1, Column("SELECT ScheduleID FROM EventSchedule WHERE EventID = ? ORDER BY ScheduleID", nCopy))
        ' Two distinct link IDs show that the copied links were written as rows of their own.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(DISTINCT ID) FROM EventSchedule WHERE EventID = ?", nCopy)))
    End Sub

    <Fact>
    Public Sub DeletingRemovesTheEventAndItsLinks()
        Dim nEvent As Integer = NewEvent("File exists", True, "FilePath", "/srv/in/orders.csv")
        Dim oUI As New clsMarsUI

        ' Deleting must remove the event's EventSchedule rows along with its EventAttr row.
        oUI._DeleteEvent(nEvent)

        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM EventAttr WHERE EventID = ?", nEvent)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM EventSchedule WHERE EventID = ?", nEvent)))
    End Sub

    <Fact>
    Public Sub TheSystemMonitorShowsEachEventsFiringsInTheChosenOrder()
        Dim nEvent As Integer = NewEvent("File exists", True, "FilePath", Path.Combine(sDir, "marslive.dat"))
        ' The program's main window, which the monitor joins as an MDI child.
        oMain = New frmMain

        ' The first pass succeeds. With the links deleted, the second pass records a failed
        ' firing, which leaves one firing of each kind.
        RunEvents()
        Exec("DELETE FROM EventSchedule WHERE EventID = ?", nEvent)
        RunEvents()
        oMain.Show()
        MainCommand(oMain, "system monitor")

        Dim oMonitor As frmSystemMonitor = Application.OpenForms.OfType(Of frmSystemMonitor).Single
        NavClick(oMonitor.NavBarControl1, "Event-Based Schedule History")
        ' This reads the first event under the first condition node. Its children are the firings,
        ' oldest first by default.
        Dim oFirings As TreeNodeCollection = oMonitor.tvHistory.Nodes(0).Nodes(0).Nodes
        Assert.EndsWith("[Success]", oFirings(0).Text)
        Assert.Contains("[Failed - ", oFirings(1).Text)

        oMonitor.optDesc.Checked = True
        ' Choosing descending order rebuilds the tree, so the nodes are read again, and the failed
        ' firing now comes first.
        oFirings = oMonitor.tvHistory.Nodes(0).Nodes(0).Nodes
        Assert.Contains("[Failed - ", oFirings(0).Text)
        oMonitor.Close()
        oMain.Close()
    End Sub
End Class
