Imports System.IO

''' <summary>
''' Helpers of the schedule tests: a small "Access database" and the dialogs a wizard opens.
''' </summary>
Friend Module ScheduleEnv
    ''' <summary>
    ''' An "Access database" as the DAO and Access stand-ins read it: a Sales table, the report
    ''' "Sales by Region" on the saved query qrySales, whose PARAMETERS clause declares [Which Region].
    ''' </summary>
    Public Function NewAccessDatabase(ByVal sDir As String) As String
        Dim sFile As String = Path.Combine(sDir, "sales.mdb")
        Dim sSQL As String = "CREATE TABLE Sales (Region TEXT, Amount INTEGER);" &
            "INSERT INTO Sales VALUES ('North', 10), ('South', 20);" &
            "CREATE TABLE MSysReports (Name TEXT, RecordSource TEXT);" &
            "INSERT INTO MSysReports VALUES ('Sales by Region', 'qrySales');" &
            "CREATE TABLE MSysQueries (Name TEXT, SQL TEXT);" &
            "INSERT INTO MSysQueries VALUES ('qrySales', 'PARAMETERS [Which Region] Text(255); SELECT * FROM Sales WHERE Region = [Which Region]');"
        Dim oProc As Process = Process.Start(New ProcessStartInfo("sqlite3", """" & sFile & """") With {.UseShellExecute = False, .RedirectStandardInput = True})

        oProc.StandardInput.Write(sSQL)
        oProc.StandardInput.Close()
        oProc.WaitForExit()
        Return sFile
    End Function

    ''' <summary>
    ''' The main window as the program shows it after the first run, with its desktop window open.
    ''' </summary>
    Public Function NewDesktop() As frmMain
        Dim oMain As New frmMain

        Microsoft.Win32.Registry.LocalMachine.CreateSubKey(sKey).SetValue("FirstRun", 0)
        oMain.Show()
        Return oMain
    End Function

    ''' <summary>
    ''' Runs a job and answers the modal dialogs it opens in turn: each answer gets the newest
    ''' dialog not answered yet (it may open further dialogs, answered by the next answers). Dialogs
    ''' past the last answer, and dialogs an answer left open, are cancelled and returned by name.
    ''' </summary>
    Public Function Dialogs(ByVal job As Action, ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim oDone As New HashSet(Of Form)
        Dim oExtra As New List(Of String)
        Dim n As Integer = 0
        Dim Watch As Func(Of Timer) = Nothing

        ' A timer does not tick again while its handler runs, so the dialogs an answer opens are
        ' watched by a new timer until that answer returns.
        Watch = Function()
                    Dim oTimer As New Timer With {.Interval = 200}

                    AddHandler oTimer.Tick, Sub()
                                                Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not oDone.Contains(x))

                                                If f Is Nothing Then Return
                                                oDone.Add(f)
                                                If n < answers.Length Then
                                                    n += 1
                                                    Dim oInner As Timer = Watch()
                                                    Try
                                                        answers(n - 1)(f)
                                                    Finally
                                                        oInner.Dispose()
                                                    End Try
                                                    ' A dialog its answer left open would wait for ever.
                                                    If f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                                        oExtra.Add("left open: " & f.GetType.Name)
                                                        f.DialogResult = DialogResult.Cancel
                                                        f.Close()
                                                    End If
                                                Else
                                                    oExtra.Add(f.GetType.Name & ": " & f.Text & " " & MessageText(f))
                                                    f.DialogResult = DialogResult.Cancel
                                                    f.Close()
                                                End If
                                            End Sub
                    oTimer.Start()
                    Return oTimer
                End Function

        Dim oOuter As Timer = Watch()
        Try
            job()
        Finally
            oOuter.Dispose()
        End Try
        Return oExtra
    End Function

    Private Function MessageText(ByVal f As Form) As String
        Dim oField = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        If oField Is Nothing Then Return ""
        Return CStr(oField.GetValue(f))
    End Function

    ''' <summary>Picks the folder of that name in frmFolders and presses OK.</summary>
    Public Function PickFolder(ByVal sName As String) As Action(Of Form)
        Return Sub(f)
                   Dim oPick As frmFolders = DirectCast(f, frmFolders)

                   oPick.tvFolders.SelectedNode = FindNode(oPick.tvFolders.Nodes, sName)
                   oPick.cmdOK.PerformClick()
               End Sub
    End Function

    Public Function FindNode(ByVal oNodes As TreeNodeCollection, ByVal sText As String) As TreeNode
        For Each oNode As TreeNode In oNodes
            If oNode.Text = sText Then Return oNode
            Dim oFound As TreeNode = FindNode(oNode.Nodes, sText)
            If oFound IsNot Nothing Then Return oFound
        Next
        Return Nothing
    End Function

    ''' <summary>Fills frmDestinationSelect with a disk destination and presses OK.</summary>
    Public Function DiskDestination(ByVal sName As String, ByVal sFolder As String) As Action(Of Form)
        Return Sub(f)
                   Dim oDest As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                   oDest.cmbDestination.Text = "Disk"
                   oDest.txtName.Text = sName
                   oDest.txtDirectory.Text = sFolder
                   If oDest.cmbFormat.Enabled Then oDest.cmbFormat.Text = "MS-DOS Text (*.txt)"
                   oDest.cmdOK.PerformClick()
               End Sub
    End Function

    ''' <summary>Types the values of frmParameters' parameters in order and presses OK.</summary>
    Public Function ParameterValues(ParamArray sValues() As String) As Action(Of Form)
        Return Sub(f)
                   Dim oPar As frmParameters = DirectCast(f, frmParameters)

                   For I As Integer = 0 To sValues.Length - 1
                       oPar.lsvParameters.Items(I).Selected = True
                       oPar.txtValue.Text = sValues(I)
                   Next
                   oPar.cmdOK.PerformClick()
               End Sub
    End Function

    ''' <summary>Picks the database's report in frmPackedReport, gives its parameter a value and presses OK.</summary>
    Public Function PackedReport(ByVal sName As String, ByVal sMdb As String, ByVal sFormat As String) As Action(Of Form)
        Return Sub(f)
                   Dim oRpt As frmPackedReport = DirectCast(f, frmPackedReport)

                   oRpt.txtReportName.Text = sName
                   oRpt.txtDBLocation.Text = sMdb
                   oRpt.cmdConnect.PerformClick()
                   oRpt.cmbReport.SelectedIndex = 0
                   oRpt.cmbFormat.Text = sFormat
                   Press(oRpt.cmdParameters)
                   Press(oRpt.cmdOK)
               End Sub
    End Function

    ''' <summary>Brings the tab page holding the button forward, as a user would, and presses it.</summary>
    Public Sub Press(ByVal oButton As Button)
        Dim oParent As Control = oButton.Parent

        Do Until oParent Is Nothing
            If TypeOf oParent Is TabPage Then DirectCast(oParent.Parent, TabControl).SelectedTab = DirectCast(oParent, TabPage)
            oParent = oParent.Parent
        Loop
        oButton.PerformClick()
    End Sub

    Private Function AllControls(ByVal oParent As Control) As IEnumerable(Of Control)
        Return oParent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Types the text into an input box and presses its OK button.</summary>
    Public Function Typing(ByVal sText As String) As Action(Of Form)
        Return Sub(f)
                   AllControls(f).OfType(Of TextBox).First.Text = sText
                   DirectCast(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Picks the task type in frmTaskSelection, presses Select (the next answer fills in the
    ''' task's own form) and closes the picker.
    ''' </summary>
    Public Function TaskOfType(ByVal sType As String) As Action(Of Form)
        Return Sub(f)
                   Dim oSel As frmTaskSelection = DirectCast(f, frmTaskSelection)

                   oSel.tvTaskTypes.SelectedNode = FindNode(oSel.tvTaskTypes.Nodes, sType)
                   oSel.cmdSelect.PerformClick()
                   oSel.Close()
               End Sub
    End Function

    ''' <summary>Names a Wait/Pause task and presses OK.</summary>
    Public Function PauseTask(ByVal sName As String) As Action(Of Form)
        Return Sub(f)
                   Dim oPause As frmTaskPause = DirectCast(f, frmTaskPause)

                   oPause.txtName.Text = sName
                   oPause.txtInterval.Value = 5
                   oPause.cmdOK.PerformClick()
               End Sub
    End Function

    ''' <summary>Clicks the link of a property form's navigation bar that has that caption.</summary>
    Public Sub Link(ByVal oForm As Form, ByVal sCaption As String)
        AllControls(oForm).OfType(Of DevExpress.XtraNavBar.NavBarControl).SelectMany(Function(n) n.Controls.OfType(Of Button)).First(Function(b) b.Text = sCaption).PerformClick()
    End Sub

    ''' <summary>
    ''' A single-report schedule (report 100, schedule 200) as the wizard saves it: on the report
    ''' "Sales by Region" in folder 7 "Reports", daily, with a disk destination (300) and its
    ''' parameter [Which Region] = North. The machine has the data source MarsTest, which the
    ''' form's data source list reads from the ODBC key.
    ''' </summary>
    Public Sub SavedSingleSchedule(ByVal sMdb As String)
        Dim oData As New clsMarsData

        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources").SetValue("MarsTest", "PostgreSQL Unicode")

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        Exec("INSERT INTO ReportAttr (ReportID, DatabasePath, ReportName, PackID, Parent, DatabasePassword, ReportTitle, Retry, AssumeFail, CheckBlank, SelectionFormula, Owner, Dynamic) " &
                         "VALUES (100, ?, 'Sales by Region', 0, 7, '', 'Daily sales', 0, 0, 0, 'SELECT * FROM Sales', 'tester', 0)", sMdb)
        oData._WriteData("INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, Repeat, RepeatInterval, RepeatUntil, Status, ReportID, Description, KeyWord, CalendarName) " &
                         "VALUES (200, 'Daily', '2026-01-01 00:00:00', '2126-01-01 00:00:00', '2026-01-02 09:00:00', '09:00:00', 0, 0, '17:00:00', 1, 100, '', '', '')")
        oData._WriteData("INSERT INTO DestinationAttr (DestinationID, DestinationType, DestinationName, OutputPath, ReportID, PackID, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName, IncludeAttach, Compress, Embed, HTMLSplit) " &
                         "VALUES (300, 'Disk', 'Share', '/tmp/out/', 100, 0, 'MS-DOS Text (*.txt)', '', 0, '', '', 0, 0, 0, 0)")
        oData._WriteData("INSERT INTO ReportParameter (ParID, ReportID, ParName, ParValue, ParType) VALUES (400, 100, '[Which Region]', 'North', 10)")
    End Sub

    ''' <summary>
    ''' A package (110, schedule 210) as the package wizard saves it: in folder 7 "Reports", with a
    ''' disk destination (310) and the packed report 120 "1:North" on "Sales by Region" as text.
    ''' </summary>
    Public Sub SavedPackage(ByVal sMdb As String)
        Dim oData As New clsMarsData

        oData._WriteData("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (7, 'Reports', 0)")
        oData._WriteData("INSERT INTO PackageAttr (PackID, PackageName, Parent, Retry, AssumeFail, CheckBlank, Owner, FailOnOne) VALUES (110, 'Month end', 7, 0, 0, 0, 'tester', 0)")
        oData._WriteData("INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, Repeat, RepeatInterval, RepeatUntil, Status, PackID, Description, KeyWord, CalendarName) " &
                         "VALUES (210, 'Monthly', '2026-01-01 00:00:00', '2126-01-01 00:00:00', '2026-02-01 09:00:00', '09:00:00', 0, 0, '17:00:00', 1, 110, '', '', '')")
        oData._WriteData("INSERT INTO DestinationAttr (DestinationID, DestinationType, DestinationName, OutputPath, ReportID, PackID, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName, IncludeAttach, Compress, Embed, HTMLSplit) " &
                         "VALUES (310, 'Disk', 'Share', '/tmp/out/', 0, 110, 'Package', '', 0, '', '', 0, 0, 0, 0)")
        Exec("INSERT INTO ReportAttr (ReportID, DatabasePath, ReportName, PackID, Parent, DatabasePassword, ReportTitle, Retry, SelectionFormula, Owner) " &
                         "VALUES (120, ?, 'Sales by Region', 110, 0, '', '1:North', 0, 'SELECT * FROM Sales', 'tester')", sMdb)
        oData._WriteData("INSERT INTO PackagedReportAttr (AttrID, PackID, ReportID, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName) VALUES (700, 110, 120, 'MS-DOS Text (*.txt)', '', 0, '', '')")
        oData._WriteData("INSERT INTO ReportParameter (ParID, ReportID, ParName, ParValue, ParType) VALUES (410, 120, '[Which Region]', 'North', 10)")
    End Sub

    ''' <summary>Presses a button of a message box or dialog by giving it that answer.</summary>
    Public Function Reply(ByVal answer As DialogResult) As Action(Of Form)
        Return Sub(f)
                   f.DialogResult = answer
                   f.Close()
               End Sub
    End Function
End Module
