' Stores task rows for a schedule directly in a fresh repository, then calls
' clsMarsTask.TaskPreProcessor for one hook at a time. Each test checks the effects on real files,
' folders, registry keys, a database reached through a data source name, and a local FTP server.
' AddTask numbers rows from a per-instance counter and writes the same value to TaskID and
' OrderID, so insertion order also sets OrderID. Each test's repository folder also receives the
' error log that the failing-task checks read. Several tests call the preprocessor twice to show
' that a row runs only at the hook its RunWhen and AfterType select.
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Custom tasks (H1-H29) run by clsMarsTask at a schedule's hooks (B8), as the scheduler calls it.
''' Each row is stored the way the task's editor stores it.
''' </summary>
Public Class TaskTests
    ''' <summary>
    ''' The repository folder of this test instance; every Local path and the error log sit below
    ''' it.
    ''' </summary>
    Private ReadOnly sDir As String
    Private ReadOnly oTask As New clsMarsTask
    ''' <summary>
    ''' Next TaskID and OrderID; after AddTask returns, nNextID - 1 is the ID of the row just added,
    ''' which the folder-editor step relies on.
    ''' </summary>
    Private nNextID As Integer = 1

    Public Sub New()
        ' Each test instance starts from an untouched copy of the template, so rows added by one
        ' test never reach another.
        sDir = NewRepository()
    End Sub

    ''' <summary>Adds a task row to a schedule: type, when it runs, then column/value pairs.</summary>
    Private Sub AddTask(ByVal nSchedule As Integer, ByVal sType As String, ByVal sRunWhen As String, ByVal sAfter As String, ByVal ParamArray pairs() As Object)
        Dim cmd As New ADODB.Command
        ' Seven fixed columns come first; TaskName is the type followed by the ID, so the third
        ' row, if a WriteFile, is named WriteFile3, and OrderID repeats the TaskID.
        Dim sCols As String = "TaskID,ScheduleID,TaskType,TaskName,RunWhen,AfterType,OrderID"
        Dim sMarks As String = "?,?,?,?,?,?,?"
        Dim values As New List(Of Object) From {nNextID, nSchedule, sType, sType & nNextID, sRunWhen, sAfter, nNextID}

        ' pairs alternate column name and value, so an odd count makes pairs(i + 1) run past the
        ' end; names are pasted into the SQL text while values go through ? marks.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            sCols &= "," & pairs(i)
            sMarks &= ",?"
            values.Add(pairs(i + 1))
        Next

        cmd.ActiveConnection = gCon
        cmd.CommandText = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sMarks & ")"
        For Each v As Object In values
            ' Every value, numbers included, is bound as a varchar parameter of size 255, in the
            ' same order as the ? marks.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, v))
        Next
        cmd.Execute()
        ' The counter moves only after a successful insert, so a failed Execute leaves the ID
        ' free.
        nNextID += 1
    End Sub

    ''' <summary>A path below the test folder, joined with backslashes as the program joins them.</summary>
    Private Function Local(ByVal sName As String) As String
        Return sDir & "\" & sName
    End Function

    <Fact>
    Public Sub FileAndFolderTasksWorkOnRealFiles()
        Directory.CreateDirectory(Local("in"))
        Directory.CreateDirectory(Local("out"))
        Directory.CreateDirectory(Local("move\box"))
        File.WriteAllText(Local("in\a.txt"), "a")
        File.WriteAllText(Local("in\b.txt"), "b")

        ' The copy and move paths as the editors' file and folder dialogs give them here.
        AddTask(1, "CopyFile", "AFTER", "Delivery", "ProgramPath", sDir & "/out\", "FileList", sDir & "/in/a.txt|" & sDir & "/in/b.txt|", "ReplaceFiles", 0)
        ' Rename takes the old path in ProgramPath and the new one in FileList; the assertions
        ' need the copy above to have put out\a.txt in place first.
        AddTask(1, "RenameFile", "AFTER", "Delivery", "ProgramPath", Local("out\a.txt"), "FileList", Local("out\c.txt"), "ReplaceFiles", 1)
        ' FileList is pipe-separated with a trailing pipe, as in the copy row.
        AddTask(1, "DeleteFile", "AFTER", "Delivery", "FileList", Local("in\b.txt") & "|")
        ' ReplaceFiles 1 starts log.txt afresh and the next row's 0 appends, so the file ends as
        ' first, a line break, then second.
        AddTask(1, "WriteFile", "AFTER", "Delivery", "ProgramPath", Local("out\log.txt"), "Msg", "first", "ReplaceFiles", 1)
        AddTask(1, "WriteFile", "AFTER", "Delivery", "ProgramPath", Local("out\log.txt"), "Msg", "second", "ReplaceFiles", 0)
        AddTask(1, "CreateFolder", "AFTER", "Delivery", "ProgramPath", Local("out\made"))
        ' Moving box into out is why the check below looks for out\box.
        AddTask(1, "MoveFolder", "AFTER", "Delivery", "ProgramPath", sDir & "/move/box\", "FileList", sDir & "/out\")
        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERDEL)

        Assert.Equal("a", File.ReadAllText(Local("out\c.txt")))
        Assert.False(File.Exists(Local("out\a.txt")))
        Assert.True(File.Exists(Local("out\b.txt")))
        Assert.False(File.Exists(Local("in\b.txt")))
        Assert.Equal("first" & Environment.NewLine & "second", File.ReadAllText(Local("out\log.txt")))
        Assert.True(Directory.Exists(Local("out\made")))
        Assert.True(Directory.Exists(Local("out\box")))

        ' The rename editor's New button keeps the file's name from a path as its file dialog gives it.
        Dim oRename As New frmTaskRenameFile
        ' Shown non-modally so its controls can be driven directly; only the browse and New clicks
        ' open dialogs.
        oRename.Show()
        ' Set before the browse click, so answering Open hands back this path.
        oRename.ofd.FileName = Path.Combine(sDir, "out", "c.txt")
        Answering(Sub() oRename.cmdBrowse.PerformClick(), Sub(f As Form) Answer(f, "Open"))
        oRename.fbd.SelectedPath = Path.Combine(sDir, "out", "made")
        ' Choosing the made folder for New should give that folder plus the kept name c.txt,
        ' joined with a backslash.
        Answering(Sub() oRename.cmdNew.PerformClick())
        Assert.Equal(Path.Combine(sDir, "out", "made") & "\c.txt", oRename.txtNew.Text)

        ' Editing a folder task whose parent holds the folder's name keeps its path.
        AddTask(2, "CreateFolder", "AFTER", "Delivery", "ProgramPath", Local("made\made"))
        ' EditTask loads the row just added (nNextID - 1) and shows the editor modally; the fill
        ' action presses OK, and the assertion reads ProgramPath back to see that made\made
        ' survived.
        Answering(Sub() Call New frmTaskFolderCreate().EditTask(nNextID - 1, False), Sub(f As Form) CType(f, frmTaskFolderCreate).cmdOK.PerformClick())
        Assert.Equal(Local("made\made"), Scalar("SELECT ProgramPath FROM Tasks WHERE TaskID = ?", nNextID - 1))
    End Sub
    <Fact>
    Public Sub TasksRunAtTheirHooksInOrder()
        ' Rows in insertion order X, B, P, D, Y; the BOTH rows run at the before hook and again
        ' after, at the kind their AfterType names.
        For Each t As String() In {New String() {"X", "BOTH", "Delivery"}, New String() {"B", "BEFORE", ""}, New String() {"P", "AFTER", "Production"}, New String() {"D", "AFTER", "Delivery"}, New String() {"Y", "BOTH", "Production"}}
            AddTask(1, "WriteFile", t(1), t(2), "ProgramPath", Local("hooks.txt"), "Msg", t(0), "ReplaceFiles", 0)
        Next

        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.BEFORE)
        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERPROD)
        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERDEL)

        ' The expected text splits by call: XYB at BEFORE, where both BOTH rows come ahead of B,
        ' then PY at AFTERPROD and DX at AFTERDEL; line breaks between appended lines are removed
        ' first.
        Assert.Equal("XYBPYDX", File.ReadAllText(Local("hooks.txt")).Replace(Environment.NewLine, ""))
    End Sub

    <Fact>
    Public Sub AFailingTaskIsLoggedAndTheNextOneRuns()
        ' The copy's only source file does not exist, so this first row fails.
        AddTask(1, "CopyFile", "AFTER", "Delivery", "ProgramPath", Local("out"), "FileList", Local("missing.txt") & "|", "ReplaceFiles", 0)
        AddTask(1, "WriteFile", "AFTER", "Delivery", "ProgramPath", Local("next.txt"), "Msg", "ran", "ReplaceFiles", 1)

        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERDEL)

        Assert.Equal("ran", File.ReadAllText(Local("next.txt")))
        ' The failure is written to marserror.log in the repository folder and names the missing
        ' file.
        Assert.Contains("missing.txt", File.ReadAllText(Local("marserror.log")))
    End Sub

    <Fact>
    Public Sub ProgramWebAddressAndPauseTasksRunInTurn()
        ' The PATH in force before the test, restored in the Finally block so later tests do not
        ' find the script opener.
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        Dim sBin As String = Path.Combine(sDir, "bin")
        Dim oWatch As Stopwatch = Stopwatch.StartNew()

        ' The system's default handler, standing in for the browser and the text editor: it notes what it opens.
        Directory.CreateDirectory(sBin)
        ' A shell script under the default opener's name that appends its first argument as a line
        ' to url.txt; lines end with vbLf because the shell reads it.
        File.WriteAllText(Path.Combine(sBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & Path.Combine(sDir, "url.txt") & "'" & vbLf)
        File.WriteAllText(Path.Combine(sDir, "notes.txt"), "")
        ' Waits for chmod to finish, so the script is executable before any task can reach it.
        Process.Start("chmod", "+x " & Path.Combine(sBin, "xdg-open")).WaitForExit()
        ' Putting bin first makes this script win the lookup over any installed opener.
        Environment.SetEnvironmentVariable("PATH", sBin & ":" & sPath)

        ' A real executable with Hidden style: touch creating ran.txt shows the program ran with
        ' its parameters.
        AddTask(1, "Program", "AFTER", "Delivery", "ProgramPath", "/usr/bin/touch", "ProgramParameters", Path.Combine(sDir, "ran.txt"), "WindowStyle", "Hidden")
        ' A text file given as the program; the assertion expects its path as the first line of
        ' url.txt.
        AddTask(1, "Program", "AFTER", "Delivery", "ProgramPath", Path.Combine(sDir, "notes.txt"), "ProgramParameters", "", "WindowStyle", "Normal")
        AddTask(1, "WebBrowse", "AFTER", "Delivery", "ProgramPath", "http://127.0.0.1/support")
        ' The elapsed-time check after the run needs these 2 to last at least two seconds.
        AddTask(1, "Pause", "AFTER", "Delivery", "PauseInt", 2)
        Try
            oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERDEL)
        Finally
            Environment.SetEnvironmentVariable("PATH", sPath)
        End Try

        Assert.True(oWatch.Elapsed.TotalSeconds >= 2)
        Assert.True(File.Exists(Path.Combine(sDir, "ran.txt")))
        ' Two lines in this order show the opener got the document before the web address,
        ' matching row order.
        Assert.Equal({Path.Combine(sDir, "notes.txt"), "http://127.0.0.1/support"}, File.ReadAllLines(Path.Combine(sDir, "url.txt")))
    End Sub

    <Fact>
    Public Sub RunScheduleTaskRunsTheChosenSchedule()
        ' An automation named Tidy with AutoID 7, and below it schedule 70 tied to that
        ' automation.
        gCon.Execute("INSERT INTO AutomationAttr (AutoID, AutoName, Parent) VALUES (7, 'Tidy', 0)")
        gCon.Execute("INSERT INTO ScheduleAttr (ScheduleID, AutoID, Frequency, Status) VALUES (70, 7, 'Daily', 1)")
        ' The automation schedule's own task, at the hook its runner starts with.
        AddTask(70, "CreateFolder", "BEFORE", "", "ProgramPath", Local("tidied"))
        ' The row carries the kind, the automation's ID and its name in Subject, PauseInt and
        ' ProgramPath; the tidied folder showing up proves schedule 70's BEFORE row ran.
        AddTask(1, "RunSchedule", "AFTER", "Delivery", "Subject", "Automation", "PauseInt", 7, "ProgramPath", "Tidy")

        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERDEL)

        Assert.True(Directory.Exists(Local("tidied")))
    End Sub

    <Fact>
    Public Sub RegistryTasksCreateSetAndDeleteKeys()
        ' The hive is spelled out here as the task rows store it; the assertions open the same key
        ' through Registry.LocalMachine.
        Dim sRoot As String = "HKEY_LOCAL_MACHINE\Software\MarsTaskTests"

        ' The parent key is made up front, so the create row only has to add Made beneath it.
        Registry.LocalMachine.CreateSubKey("Software\MarsTaskTests").Close()
        AddTask(1, "RegistryCreateKey", "AFTER", "Delivery", "ProgramPath", sRoot, "FileList", "Made")
        ' ProgramParameters holds the value name and FileList the data.
        AddTask(1, "RegistrySetKey", "AFTER", "Delivery", "ProgramPath", sRoot & "\Made", "ProgramParameters", "Colour", "FileList", "blue")
        ' Tied to the Production hook, the delete waits for the second call, so the value can be
        ' read in between.
        AddTask(1, "RegistryDeleteKey", "AFTER", "Production", "ProgramPath", sRoot & "\Made")

        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERDEL)
        Assert.Equal("blue", Registry.LocalMachine.OpenSubKey("Software\MarsTaskTests\Made").GetValue("Colour"))

        oTask.TaskPreProcessor(1, clsMarsTask.enRunTime.AFTERPROD)
        Assert.Null(Registry.LocalMachine.OpenSubKey("Software\MarsTaskTests\Made"))
    End Sub

    <Fact>
    Public Sub DatabaseTasksChangeTheDataSource()
        ' A random eight-character suffix keeps runs apart in the shared database.
        Dim sTable As String = "tasktest" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' Data source name, user and password joined by pipes, matching the DSN, UID and PWD the
        ' check below connects with.
        Dim sConn As String = "MarsTest|mars|mars|"

        ' Three statements: two inserts and a SQL function that inserts its argument into the
        ' table and returns 1.
        File.WriteAllText(Local("script.sql"), "INSERT INTO " & sTable & " (ID,NAME) VALUES (2,'two');" & vbLf & "INSERT INTO " & sTable & " (ID,NAME) VALUES (3,'three');" & vbLf & _
            "CREATE FUNCTION " & sTable & "_add(integer) RETURNS integer AS 'INSERT INTO " & sTable & " (ID) VALUES ($1) RETURNING 1' LANGUAGE sql;")
        AddTask(2, "DBCreateTable", "AFTER", "Delivery", "ProgramParameters", sConn, "Msg", "CREATE TABLE " & sTable & " (ID INTEGER,NAME VARCHAR(50))")
        AddTask(2, "DBModifyTable_Add", "AFTER", "Delivery", "ProgramParameters", sConn, "Msg", "ALTER TABLE " & sTable & " ADD COLUMN NOTE VARCHAR(20)")
        AddTask(2, "DBInsert", "AFTER", "Delivery", "ProgramParameters", sConn, "Msg", "INSERT INTO " & sTable & " (ID,NAME) VALUES (1,'one')")
        AddTask(2, "SQLScript", "AFTER", "Delivery", "ProgramParameters", sConn, "ProgramPath", Local("script.sql"))
        AddTask(2, "DBUpdate", "AFTER", "Delivery", "ProgramParameters", sConn, "Msg", "UPDATE " & sTable & " SET NOTE = 'x' WHERE " & sTable & ".ID=2")
        AddTask(2, "DBDelete", "AFTER", "Delivery", "ProgramParameters", sConn, "Msg", "DELETE FROM " & sTable & " WHERE " & sTable & ".ID = 3")
        ' SQLProc names the function in PrinterName and its argument in ProgramPath, so it adds a
        ' row with ID 4.
        AddTask(2, "SQLProc", "AFTER", "Delivery", "ProgramParameters", sConn, "PrinterName", sTable & "_add", "ProgramPath", "4")
        ' Dropping NAME leaves ID and NOTE, hence the two-field check.
        AddTask(2, "DBModifyTable_Drop", "AFTER", "Delivery", "ProgramParameters", sConn, "Msg", "ALTER TABLE " & sTable & " DROP COLUMN NAME")
        oTask.TaskPreProcessor(2, clsMarsTask.enRunTime.AFTERDEL)

        Using con As New System.Data.Odbc.OdbcConnection("DSN=MarsTest;UID=mars;PWD=mars")
            con.Open()
            Dim cmd As New System.Data.Odbc.OdbcCommand("SELECT * FROM " & sTable & " ORDER BY id", con)
            Dim rows As New List(Of String)
            Using r = cmd.ExecuteReader()
                Assert.Equal(2, r.FieldCount)
                While r.Read()
                    rows.Add(r("id") & ":" & r("note").ToString)
                End While
            End Using
            ' Trace: 1 from DBInsert, 2 and 3 from the script, NOTE x on 2 from DBUpdate, 3
            ' removed by DBDelete, 4 from the function; NOTE is empty where never set.
            Assert.Equal({"1:", "2:x", "4:"}, rows)
            ' No task removes the function, so the test drops it itself.
            cmd.CommandText = "DROP FUNCTION " & sTable & "_add"
            cmd.ExecuteNonQuery()
        End Using

        ' Added after the first run and bound to Production, so only the AFTERPROD call drops the
        ' table.
        AddTask(2, "DBDeleteTable", "AFTER", "Production", "ProgramParameters", sConn, "Msg", "DROP TABLE " & sTable)
        oTask.TaskPreProcessor(2, clsMarsTask.enRunTime.AFTERPROD)
        Dim oTables As New ComboBox
        ' The table list, filled the way the program fills a combo box, must no longer hold the
        ' name.
        Call New clsMarsData()._GetTables(oTables, "MarsTest", "mars", "mars")
        Assert.DoesNotContain(sTable, oTables.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub FTPTasksWorkOnTheServer()
        ' A unique folder name per run under /tasks on the server.
        Dim sRun As String = "run" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim sFolder As String = "/tasks/" & sRun
        Dim ftp As New Xceed.Ftp.FtpClient
        ' Connection columns shared by every FTP row; each row appends its own folder and file
        ' columns.
        Dim ftpCols As Object() = {"FTPServer", "127.0.0.1", "FTPPort", 21, "FTPUser", "mars", "FTPPassword", "mars"}

        ' This test's own folder on the test server.
        ftp.Connect("127.0.0.1", 21)
        ftp.Login("mars", "mars")
        ' /tasks is created only when missing, so reruns share it.
        If Not ftp.GetFolderContents().Any(Function(i) i.Name = "tasks") Then ftp.CreateFolder("tasks")

        Directory.CreateDirectory(Local("down"))
        File.WriteAllText(Local("a.txt"), "alpha")
        File.WriteAllText(Local("b.txt"), "beta")
        ' Creates sRun inside /tasks; the later rows work in that new folder.
        AddTask(3, "FTPCreateDirectory", "AFTER", "Delivery", ftpCols.Concat({"FTPDirectory", "/tasks", "ProgramPath", sRun}).ToArray())
        AddTask(3, "FTPUpload", "AFTER", "Delivery", ftpCols.Concat({"FTPDirectory", sFolder, "FileList", Local("a.txt") & "|" & Local("b.txt") & "|"}).ToArray())
        AddTask(3, "FTPDownload", "AFTER", "Delivery", ftpCols.Concat({"FTPDirectory", sFolder, "FileList", "a.txt", "ProgramPath", Local("down\"), "ReplaceFiles", 0}).ToArray())
        ' Deleting a.txt after its download leaves only b.txt on the server.
        AddTask(3, "FTPDeleteFile", "AFTER", "Delivery", ftpCols.Concat({"FTPDirectory", sFolder, "FileList", "a.txt"}).ToArray())
        ' Removal of the run folder waits for the Production hook, even though b.txt is still in
        ' it.
        AddTask(3, "FTPDeleteDirectory", "AFTER", "Production", ftpCols.Concat({"FTPDirectory", "/tasks", "FileList", sRun}).ToArray())
        ' A folder the server lacks: that upload is logged and skipped.
        AddTask(3, "FTPUpload", "AFTER", "Delivery", ftpCols.Concat({"FTPDirectory", sFolder & "/none", "FileList", Local("a.txt")}).ToArray())

        oTask.TaskPreProcessor(3, clsMarsTask.enRunTime.AFTERDEL)
        ' The bad upload's failure is logged under the connect routine's name, and the rows around
        ' it still take effect.
        Assert.Contains("clsMarsTask.ConnectFTPServer", File.ReadAllText(Local("marserror.log")))
        Assert.Equal("alpha", File.ReadAllText(Local("down\a.txt")))
        ftp.ChangeCurrentFolder(sFolder)
        Assert.Equal({"b.txt"}, ftp.GetFolderContents().Select(Function(i) i.Name))

        oTask.TaskPreProcessor(3, clsMarsTask.enRunTime.AFTERPROD)
        ftp.ChangeCurrentFolder("/tasks")
        Assert.DoesNotContain(sRun, ftp.GetFolderContents().Select(Function(i) i.Name))
        ftp.Disconnect()
    End Sub
End Class
