' Tests ucTasks, the task list for schedule 5, hosted on a visible form, by driving its modal
' dialogs and then reading back the Tasks rows. Driving runs a command that opens modal dialogs. A
' timer ticks inside their loops and hands each dialog to the next queued step built by On,
' Picking or Running. Rows flattens a schedule's tasks into one string in OrderID order, so each
' test can compare both content and order. The constructor creates a new repository and a MarsTest
' ODBC data source, and Dispose closes the host form.
Imports Microsoft.Win32
Imports System.IO

''' <summary>
''' A schedule's task list (H0-H0c) as its property forms host it: adding through the task picker
''' and an editor, choosing when each task runs, editing, reordering, deleting, and task-list
''' templates.
''' </summary>
Public Class TaskListTests
    Implements IDisposable
    ''' <summary>
    ''' Repository folder; task-list templates are saved under it.
    ''' </summary>
    Private ReadOnly sDir As String
    Private ReadOnly oHost As New Form
    ''' <summary>
    ''' ScheduleID starts at 5; one test switches it to load a template into schedule 6.
    ''' </summary>
    Private ReadOnly oTasks As New ucTasks With {.ScheduleID = 5}

    Public Sub New()
        sDir = NewRepository()
        ' Registers MarsTest as an ODBC data source, so the DSN control of the SQL script editor
        ' can take that name.
        Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources").SetValue("MarsTest", "PostgreSQL Unicode")
        oHost.Controls.Add(oTasks)
        ' Shown so the control's buttons can open dialogs over a live window.
        oHost.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        oHost.Close()
    End Sub

    ''' <summary>One step: what to do with the next modal dialog of type T.</summary>
    Private Function [On](Of T As Form)(ByVal act As Action(Of T)) As KeyValuePair(Of Type, Action(Of Form))
        ' Pairs the dialog type with the action, casting the form back to that type when the step
        ' runs.
        Return New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(CType(f, T)))
    End Function

    ''' <summary>
    ''' Runs a job that opens modal dialogs and acts on each as it comes up with the next step made
    ''' for its type; a dialog left over after the steps is cancelled.
    ''' </summary>
    Private Sub Driving(ByVal job As Action, ByVal ParamArray steps() As KeyValuePair(Of Type, Action(Of Form)))
        ' Steps run in the order given, so they must match the order in which the dialogs appear.
        Dim queue As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))(steps)
        Dim oTimer As New Timer With {.Interval = 200}

        AddHandler oTimer.Tick, Sub()
                                    ' The last visible modal form in OpenForms is the dialog that
                                    ' most recently came up.
                                    Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)

                                    If top Is Nothing Then Return
                                    If queue.Count = 0 Then
                                        ' Dialogs left over after the steps are cancelled, so the
                                        ' job can return.
                                        top.DialogResult = DialogResult.Cancel
                                        top.Close()
                                    ElseIf queue.Peek.Key.IsInstanceOfType(top) Then
                                        ' Posted, so that a dialog the step opens runs its own loop outside this tick.
                                        Dim act As Action(Of Form) = queue.Dequeue().Value
                                        top.BeginInvoke(Sub() act(top))
                                    End If
                                End Sub
        oTimer.Start()
        Try
            ' The job blocks inside the dialogs' modal loops, and the timer ticks from inside
            ' those loops.
            job()
        Finally
            ' Stopped even if the job throws, so no timer keeps acting on later dialogs.
            oTimer.Stop()
        End Try
        ' A step left over means an expected dialog never appeared.
        Assert.Empty(queue)
    End Sub

    Private Function Picking(ByVal sTask As String) As KeyValuePair(Of Type, Action(Of Form))
        Return [On](Of frmTaskSelection)(Sub(f)
                                             f.tvTaskTypes.ExpandAll()
                                             ' Find searches all levels by exact text, so the task
                                             ' name does not need its group.
                                             f.tvTaskTypes.SelectedNode = Find(f.tvTaskTypes.Nodes, sTask)
                                             f.cmdSelect.PerformClick()
                                         End Sub)
    End Function

    Private Function Find(ByVal nodes As TreeNodeCollection, ByVal sText As String) As TreeNode
        ' Depth-first: the first node in tree order with the exact text wins; Nothing if none
        ' matches.
        For Each n As TreeNode In nodes
            If n.Text = sText Then Return n
            Dim found As TreeNode = Find(n.Nodes, sText)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function Running(ByVal sWhen As String, ByVal bProduction As Boolean) As KeyValuePair(Of Type, Action(Of Form))
        Return [On](Of frmTaskRunWhen)(Sub(f)
                                           f.cmbRunWhen.Text = sWhen
                                           ' The production/delivery choice is stored as
                                           ' AfterType.
                                           If bProduction Then f.optProduction.Checked = True Else f.optDelivery.Checked = True
                                           f.cmdOK.PerformClick()
                                       End Sub)
    End Function

    Private Function Rows(Optional ByVal nSchedule As Integer = 5) As String
        ' Sorted by OrderID, so the string also shows the task order.
        Dim oRs As ADODB.Recordset = Exec("SELECT * FROM Tasks WHERE ScheduleID = ? ORDER BY OrderID", nSchedule)
        Dim s As String = ""

        Do While Not oRs.EOF
            ' One type:name:runwhen:aftertype entry per task, each ending with a semicolon; no
            ' tasks gives an empty string.
            s &= oRs("tasktype").Value & ":" & oRs("taskname").Value & ":" & oRs("runwhen").Value & ":" & oRs("aftertype").Value & ";"
            oRs.MoveNext()
        Loop
        Return s
    End Function

    <Fact>
    Public Sub TasksAreAddedEditedMovedAndDeleted()
        Dim sScript As String = Path.Combine(sDir, "script.sql")

        ' After each added task the picker opens again, and the final step cancels it to end the
        ' add.
        Driving(Sub() oTasks.cmdAdd.PerformClick(),
                Picking("Wait/Pause"),
                [On](Of frmTaskPause)(Sub(f)
                                          f.txtName.Text = "Wait"
                                          f.txtInterval.Value = 3
                                          f.cmdOK.PerformClick()
                                      End Sub),
                Running("BOTH", True),
                Picking("Execute SQL Script (from file)"),
                [On](Of frmTaskSQLScript)(Sub(f)
                                              f.txtName.Text = "Script"
                                              f.txtPath.Text = sScript
                                              f.UcDSN.cmbDSN.Text = "MarsTest"
                                              f.UcDSN.txtUserID.Text = "mars"
                                              f.UcDSN.txtPassword.Text = "mars"
                                              f.cmdOK.PerformClick()
                                          End Sub),
                Running("AFTER", False),
                [On](Of frmTaskSelection)(Sub(f) f.cmdCancel.PerformClick()))

        ' A BOTH task chosen for production stores Production as its AfterType.
        Assert.Equal("Pause:Wait:BOTH:Production;SQLScript:Script:AFTER:Delivery;", Rows())
        Assert.Equal({"Wait", "Script"}, oTasks.lsvTasks.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal(sScript, Scalar("SELECT ProgramPath FROM Tasks WHERE TaskName = 'Script'"))
        ' The DSN, user ID and password are stored in ProgramParameters, each followed by a bar.
        Assert.Equal("MarsTest|mars|mars|", Scalar("SELECT ProgramParameters FROM Tasks WHERE TaskName = 'Script'"))

        oTasks.lsvTasks.Items(1).Selected = True
        Driving(Sub() oTasks.cmdEdit.PerformClick(),
                [On](Of frmTaskSQLScript)(Sub(f)
                                              Assert.Equal(sScript, f.txtPath.Text)
                                              Assert.Equal("mars", f.UcDSN.txtPassword.Text)
                                              f.txtName.Text = "Load"
                                              ' A path that reads as a date checks that the editor
                                              ' saves the text as typed.
                                              f.txtPath.Text = Date.Today.ToShortDateString
                                              f.cmdOK.PerformClick()
                                          End Sub),
                [On](Of frmTaskRunWhen)(Sub(f)
                                            Assert.Equal("AFTER", f.cmbRunWhen.Text)
                                            f.cmbRunWhen.Text = "BEFORE"
                                            f.cmdOK.PerformClick()
                                        End Sub))
        ' Changing the task to BEFORE leaves its AfterType empty.
        Assert.Equal("Pause:Wait:BOTH:Production;SQLScript:Load:BEFORE:;", Rows())
        ' A file name that reads as a date is kept as typed.
        Assert.Equal(Date.Today.ToShortDateString, Scalar("SELECT ProgramPath FROM Tasks WHERE TaskName = 'Load'"))

        oTasks.lsvTasks.Items(1).Selected = True
        ' Up swaps the selected task with the one above it.
        oTasks.cmdUp.PerformClick()
        Assert.Equal({"Load", "Wait"}, oTasks.lsvTasks.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        oTasks.lsvTasks.Items(0).Selected = True
        oTasks.cmdDown.PerformClick()
        ' The stored OrderID values must follow the list after Up and then Down.
        Assert.Equal("Pause:Wait:BOTH:Production;SQLScript:Load:BEFORE:;", Rows())

        oTasks.lsvTasks.Items(0).Selected = True
        ' Delete asks for confirmation; answering Yes removes the row.
        Answering(Sub() oTasks.cmdDelete.PerformClick(), DialogResult.Yes)
        Assert.Equal("SQLScript:Load:BEFORE:;", Rows())
        Assert.Single(oTasks.lsvTasks.Items)
    End Sub

    <Fact>
    Public Sub ATaskEditorClosedWithoutOKAddsNoTask()
        Driving(Sub() oTasks.cmdAdd.PerformClick(),
                Picking("Create Key"),
                [On](Of frmTaskAddKey)(Sub(f)
                                           f.txtName.Text = "Half done"
                                           ' Closing the editor without OK must discard the
                                           ' half-filled task.
                                           f.Close()
                                       End Sub))

        Assert.Equal("", Rows())
    End Sub

    <Fact>
    Public Sub ARunScheduleTaskWhoseScheduleIsGoneOpensWithNoneChosen()
        Dim sPath As String = Nothing

        ' A RunSchedule task that names an automation schedule Gone, which does not exist in this
        ' repository.
        gCon.Execute("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, Subject, PauseInt, ProgramPath, OrderID, RunWhen, AfterType) VALUES (1, 5, 'RunSchedule', 'Run it', 'Automation', 7, 'Gone', 1, 'AFTER', 'Delivery')")
        oTasks.LoadTasks()
        oTasks.lsvTasks.Items(0).Selected = True
        Driving(Sub() oTasks.cmdEdit.PerformClick(),
                [On](Of frmTaskRunSchedule)(Sub(f)
                                                sPath = f.txtPath.Text
                                                f.Close()
                                            End Sub))

        ' The editor opens with an empty path rather than the missing schedule's name.
        Assert.Equal("", sPath)
        ' Closing the editor without OK leaves the stored task as it was.
        Assert.Equal("RunSchedule:Run it:AFTER:Delivery;", Rows())
    End Sub

    <Fact>
    Public Sub APrintTaskPrintsItsFilesOnAPrinterOfTheMachine()
        Dim sFile As String = Path.Combine(sDir, "notice.txt")
        Dim sSpool As String = MachinePrinterFolder()

        File.WriteAllText(sFile, "Closed on Friday")
        NewDefaultPrinter("Front Desk")
        Driving(Sub() oTasks.cmdAdd.PerformClick(),
                Picking("Print Document"),
                [On](Of frmTaskPrint)(Sub(f)
                                          f.txtName.Text = "Notice"
                                          ' .ci/servers adds this printer to the machine.
                                          f.cmbPrinterName.Text = "MarsPrinter"
                                          f.lsvFiles.Items.Add(sFile)
                                          f.cmdOK.PerformClick()
                                      End Sub),
                Running("AFTER", False),
                [On](Of frmTaskSelection)(Sub(f) f.cmdCancel.PerformClick()))

        ' Runs schedule 5's tasks for the after-delivery run time, which matches the stored
        ' AFTER/Delivery choice.
        Call New clsMarsTask().TaskPreProcessor(5, clsMarsTask.enRunTime.AFTERDEL)

        ' Exactly one spooled file, holding the document's text.
        Assert.Equal("Closed on Friday", File.ReadAllText(Assert.Single(Directory.GetFiles(sSpool))))
        ' The default printer must be restored after the print task.
        Assert.StartsWith("Front Desk,", New clsPrinters().GetDefaultPrinter())
    End Sub

    <Fact>
    Public Sub ATaskListIsSavedAsATemplateAndLoadedIntoAnotherSchedule()
        Dim sShown As String = Nothing

        gCon.Execute("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, PauseInt, OrderID, RunWhen, AfterType) VALUES (1, 5, 'Pause', 'Wait', 3, 1, 'AFTER', 'Delivery')")
        gCon.Execute("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, OrderID, RunWhen, AfterType) VALUES (2, 5, 'CreateFolder', 'Make', 'x', 2, 'BEFORE', '')")
        oTasks.LoadTasks()

        ' Save asks for a template name in an input box, and the dialog that follows is closed.
        Driving(Sub() oTasks.cmdSave.PerformClick(),
                [On](Of Form)(Sub(f)
                                  ' The input box asking for the list's name.
                                  f.Controls.OfType(Of TextBox).First().Text = "Daily"
                                  f.AcceptButton.PerformClick()
                              End Sub),
                [On](Of Form)(Sub(f) f.Close()))
        ' The template is saved as an XML file named after the list, in the repository's Tasks
        ' folder.
        Assert.True(File.Exists(Path.Combine(sDir, "Tasks", "Daily.xml")))

        ' Loading into schedule 6 shows the template copies the tasks into another schedule.
        oTasks.ScheduleID = 6
        Driving(Sub() oTasks.cmdLoad.PerformClick(),
                [On](Of frmTaskManager)(Sub(f)
                                            sShown = f.lsvTasks.Items(0).Text
                                            f.lsvTasks.Items(0).Selected = True
                                            f.cmdSelect.PerformClick()
                                        End Sub))
        Assert.Equal("Daily", sShown)
        ' Both tasks arrive in the same order, with the same run-when and after-type values.
        Assert.Equal("Pause:Wait:AFTER:Delivery;CreateFolder:Make:BEFORE:;", Rows(6))
        Assert.Equal(2, oTasks.lsvTasks.Items.Count)
    End Sub
End Class
