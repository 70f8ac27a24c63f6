Imports Microsoft.Win32
Imports System.IO

Public Class clsMarsTask
    Dim oData As New clsMarsData
    Dim oUI As New clsMarsUI

    ''' <summary>
    ''' Selects which stored task groups TaskPreProcessor runs. Only BEFORE, AFTERDEL and AFTERPROD
    ''' have a case there, so passing BOTH or NONE runs nothing.
    ''' </summary>
    Public Enum enRunTime
        BEFORE
        AFTERDEL
        AFTERPROD
        BOTH
        NONE
    End Enum

    ''' <summary>
    ''' Matched against the AfterType column in ProcessTasks, as the text 'Delivery' or
    ''' 'Production'.
    ''' </summary>
    Public Enum enAfterType
        DELIVERY
        PRODUCTION
    End Enum

    ''' <summary>
    ''' Used by MoveTask to choose which neighbour in the OrderID sequence the task swaps places
    ''' with.
    ''' </summary>
    Public Enum TaskDirection As Integer
        Up = 1
        Down = 2
    End Enum


    ''' <summary>
    ''' The order of calls sets the execution order. For BEFORE, the BOTH tasks of delivery type run
    ''' first, then the BOTH tasks of production type, then the BEFORE tasks. For the two after
    ''' cases, the AFTER tasks run before the BOTH tasks of the same type, so BOTH tasks fire at the
    ''' start and again at the end.
    ''' </summary>
    Public Function TaskPreProcessor(ByVal nScheduleID As Integer, ByVal oRunTime As enRunTime)
        Select Case oRunTime
            Case enRunTime.BEFORE
                ProcessTasks(nScheduleID, "BOTH", enAfterType.DELIVERY)
                ProcessTasks(nScheduleID, "BOTH", enAfterType.PRODUCTION)
                ProcessTasks(nScheduleID, "BEFORE", enAfterType.DELIVERY)
            Case enRunTime.AFTERDEL
                ProcessTasks(nScheduleID, "AFTER", enAfterType.DELIVERY)
                ProcessTasks(nScheduleID, "BOTH", enAfterType.DELIVERY)
            Case enRunTime.AFTERPROD
                ProcessTasks(nScheduleID, "AFTER", enAfterType.PRODUCTION)
                ProcessTasks(nScheduleID, "BOTH", enAfterType.PRODUCTION)
        End Select
    End Function

    ''' <summary>
    ''' Removes one task row by its key and leaves the OrderID values of the other tasks unchanged.
    ''' Gaps in the sequence can therefore remain after a delete.
    ''' </summary>
    Public Function DeleteTask(ByVal nTaskID As Integer)
        Dim SQL As String = "DELETE FROM Tasks WHERE TaskID = " & nTaskID

        Me.oData._WriteData(SQL)
    End Function


    ''' <summary>
    ''' Swaps the task's OrderID with the OrderID of the task just above or below it in the same
    ''' schedule. The swap uses three updates and parks the neighbour at 99999 while it runs, so the
    ''' moved task and its neighbour never hold the same order value at once. For example, when
    ''' moving the task at position 3 up, the row at 2 becomes 99999, the task becomes 2, and then
    ''' 99999 becomes 3.
    ''' </summary>
    Public Function MoveTask(ByVal ScheduleID As Integer, ByVal nTaskID As Integer, _
    ByVal oDirection As TaskDirection)
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim nPos As Integer

        SQL = "SELECT OrderID FROM Tasks WHERE TaskID = " & nTaskID

        oRs = Me.oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The current position is read from the first row returned, so the TaskID must exist.
        nPos = oRs("orderid").Value

        Select Case oDirection
            Case TaskDirection.Up
                ' The first task has no slot above it.
                If nPos = 1 Then Exit Function

                Me.oData._WriteData("UPDATE Tasks SET OrderID = 99999 WHERE OrderID = " & _
                nPos - 1 & " AND ScheduleID = " & ScheduleID)

                Me.oData._WriteData("UPDATE Tasks SET OrderID = " & nPos - 1 & " WHERE TaskID = " & _
                nTaskID)


                Me.oData._WriteData("UPDATE Tasks SET OrderID = " & nPos & " WHERE OrderID = 99999")
            Case TaskDirection.Down
                ' GetOrderID returns MAX(OrderID)+1, so subtracting 1 gives the last position.
                ' With tasks at 1..4 it returns 5, and a task at 4 cannot move down.
                If nPos = Me.GetOrderID(ScheduleID) - 1 Then Exit Function

                Me.oData._WriteData("UPDATE Tasks SET OrderID = 99999 WHERE OrderID = " & _
                nPos + 1 & " AND ScheduleID = " & ScheduleID)

                Me.oData._WriteData("UPDATE Tasks SET OrderID = " & nPos + 1 & " WHERE TaskID = " & _
                nTaskID)


                Me.oData._WriteData("UPDATE Tasks SET OrderID = " & nPos & " WHERE OrderID = 99999")
        End Select
    End Function

    ''' <summary>
    ''' Returns the next free order number for a schedule, computed as the highest OrderID plus one.
    ''' A schedule with no tasks has a MAX of NULL or no row, which gives 0 and so returns 1.
    ''' </summary>
    Public Function GetOrderID(ByVal ScheduleID As Integer) As Integer
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT MAX(OrderID) FROM Tasks WHERE ScheduleID =" & ScheduleID

        oRs = Me.oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing AndAlso oRs.EOF = False Then
            ' MAX over zero rows comes back as NULL. RemoveNull turns it into text here so that
            ' the null case takes the zero branch.
            If RemoveNull(oRs(0).Value) <> "" Then
                GetOrderID = oRs(0).Value
            Else
                GetOrderID = 0
            End If
        Else
            GetOrderID = 0
        End If

        GetOrderID += 1
    End Function

    ''' <summary>
    ''' Reads every task row matching the schedule and run-time filter and runs each one by its
    ''' TaskType. The row's columns are reused in different ways for each type: programpath,
    ''' filelist, msg and printername carry different meanings per action. The method returns False
    ''' only when the recordset cannot be obtained.
    ''' </summary>
    Public Function ProcessTasks(ByVal nScheduleID As Integer, Optional ByVal sRunTime As String = "AFTER", _
    Optional ByVal oAfterType As enAfterType = enAfterType.DELIVERY) As Boolean
        ' Any error raised by a single action jumps to L14. There it is logged, and Resume L11
        ' moves to the next record, so one failing task does not stop the tasks after it. The
        ' abort of Cancel goes on up and ends the run.
        On Error GoTo L14

        Dim SQL As String
        Dim oRs As ADODB.Recordset
        ' This local clsMarsData hides the class field of the same name inside this method.
        Dim oData As New clsMarsData
        Dim Condition As String = " WHERE ScheduleID = " & nScheduleID

        ' The filter is built from the run time and the after type. "NONE", or any text not
        ' listed, adds nothing beyond ScheduleID, so every task of the schedule is selected.
        Select Case sRunTime
            Case "AFTER"
                Select Case oAfterType
                    Case enAfterType.DELIVERY
                        Condition &= " AND RunWhen = 'AFTER' AND AfterType = 'Delivery'"
                    Case enAfterType.PRODUCTION
                        Condition &= " AND RunWhen = 'AFTER' AND AfterType = 'Production'"
                End Select
            Case "BOTH"
                Select Case oAfterType
                    Case enAfterType.DELIVERY
                        Condition &= " AND RunWhen = 'BOTH' AND AfterType = 'Delivery'"
                    Case enAfterType.PRODUCTION
                        Condition &= " AND RunWhen = 'BOTH' AND AfterType = 'Production'"
                End Select
            Case "BEFORE"
                Condition &= " AND RunWhen = 'BEFORE'"
            Case "NONE"
                Condition &= ""
        End Select

        SQL = "SELECT * FROM Tasks " & Condition

        oRs = oData._GetData(SQL)

        If oRs Is Nothing Then Return False
        Do While oRs.EOF = False
            Dim sType As String = oRs("tasktype").Value

            ' TaskType is compared in lower case. A type that matches no case is skipped without
            ' error.
            Select Case sType.ToLower
                Case "copyfile"
                    oUI._BusyProgress(75, "Custom actions: Copy File...")
                    ' For copies, programpath holds the destination folder, filelist holds the
                    ' pipe-separated source files, and replacefiles holds the overwrite flag.
                    Me.CopyFiles(oRs("programpath").Value, oRs("filelist").Value, CInt(oRs("replacefiles").Value))
                Case "deletefile"
                    oUI._BusyProgress(75, "Custom actions: Delete File...")
                    Me.DeleteFiles(oRs("filelist").Value)
                Case "sendmail"
                    oUI._BusyProgress(75, "Custom actions: Send Mail...")

                    Dim sMsg As String
                    Dim sSubject As String
                    Dim sSendTo As String
                    Dim sCC As String
                    Dim sBCC As String
                    Dim oMsg As New clsMarsMessaging
                    Dim oParse As New clsMarsParser
                    Dim sFrom As String

                    ' The recipient fields go through ResolveEmailAddress, and the subject and
                    ' body go through the parser, before sending. The sender address comes from
                    ' the programpath column.
                    sSendTo = oMsg.ResolveEmailAddress(oRs("sendto").Value)
                    sSubject = oRs("subject").Value
                    sSubject = oParse._ParseString(sSubject)
                    sMsg = oRs("msg").Value
                    sMsg = oParse._ParseString(sMsg)
                    sCC = oMsg.ResolveEmailAddress(oRs("cc").Value)
                    sBCC = oMsg.ResolveEmailAddress(oRs("bcc").Value)
                    sFrom = oRs("programpath").Value

                    ' MailType is a shared setting. A mail type other than MAPI, SMTP or MARSMAIL
                    ' sends nothing.
                    If MailType = gMailType.MAPI Then
                        oMsg.SendMAPI(sSendTo, sSubject, sMsg, "", , , oRs("filelist").Value, sCC, sBCC, , , , True)
                    ElseIf MailType = gMailType.SMTP Or MailType = gMailType.MARSMAIL Then
                        oMsg.SendSMTP(sSendTo, sSubject, sMsg, "", , , oRs("filelist").Value, sCC, sBCC, , , , True, True, sFrom)
                    End If

                Case "createfolder"
                    oUI._BusyProgress(75, "Custom actions: Create Folder...")
                    Me.CreateFolder(oRs("programpath").Value)
                Case "movefolder"
                    oUI._BusyProgress(75, "Custom actions: Move Folder...")

                    Me.MoveFolder(oRs("programpath").Value, oRs("filelist").Value)
                Case "pause"
                    oUI._BusyProgress(75, "Custom actions: Pause...")
                    ' The pauseint column gives the length of the delay passed to _Delay.
                    _Delay(oRs("pauseint").Value)
                Case "print"
                    oUI._BusyProgress(75, "Custom actions: Print File...")
                    Me.PrintFiles(oRs("filelist").Value, oRs("printername").Value)
                Case "program"
                    oUI._BusyProgress(75, "Custom actions: Run Program...")
                    Me.RunProgram(oRs("programpath").Value, oRs("programparameters").Value, oRs("windowstyle").Value)
                Case "renamefile"
                    oUI._BusyProgress(75, "Custom actions: Rename File...")
                    Me.RenameFile(oRs("programpath").Value, oRs("filelist").Value, CInt(oRs("replacefiles").Value))
                ' The programpath value is handed to xdg-open, the system's default handler, so a
                ' URL opens in whatever program the system associates with it.
                Case "webbrowse"
                    Dim oProc As New Process

                    oUI._BusyProgress(75, "Custom actions: Web Browse...")

                    oProc.StartInfo.FileName = "xdg-open"
                    oProc.StartInfo.Arguments = oRs("programpath").Value
                    oProc.Start()
                Case "writefile"
                    oUI._BusyProgress(75, "Custom actions: Write to File...")
                    Me.WriteText(oRs("msg").Value, oRs("programpath").Value, CInt(oRs("replacefiles").Value))

                Case "sqlscript"
                    oUI._BusyProgress(75, "Custom actions: Execute SQL Script...")
                    Me.ExecuteFromFile(oRs("programpath").Value, oRs("programparameters").Value)
                Case "sqlproc"
                    oUI._BusyProgress(75, "Custom actions: Execute SQL Proc...")
                    ' The arguments are passed by position. The procedure text comes from
                    ' printername, its parameters from programpath, and the connection string from
                    ' programparameters.
                    Me.ExecuteProc(oRs("printername").Value, oRs("programpath").Value, oRs("programparameters").Value)
                Case "dbupdate", "dbinsert", "dbdelete", "dbcreatetable", "dbdeletetable", "dbmodifytable_add", "dbmodifytable_drop"
                    oUI._BusyProgress(75, "Custom actions: Execute Query...")
                    ' The same ExecuteQuery path handles all of these query kinds. The SQL text is
                    ' held in msg and the connection string in programparameters.
                    Me.ExecuteQuery(oRs("msg").Value, oRs("programparameters").Value)
                Case "ftpupload"
                    oUI._BusyProgress(75, "Custom actions: Upload file...")
                    Me.FTPUpload(oRs("ftpserver").Value, oRs("ftpport").Value, oRs("ftpuser").Value, oRs("ftppassword").Value, _
                    oRs("ftpdirectory").Value, oRs("filelist").Value)
                Case "ftpdownload"
                    oUI._BusyProgress(75, "Custom actions: Download File...")
                    Me.FTPDownload(oRs("ftpserver").Value, _
                    oRs("ftpport").Value, _
                    oRs("ftpuser").Value, _
                    oRs("ftppassword").Value, _
                    oRs("ftpdirectory").Value, _
                    oRs("filelist").Value, _
                    oRs("programpath").Value, _
                    oRs("replacefiles").Value)
                Case "ftpdeletefile"
                    oUI._BusyProgress(75, "Custom actions: Delete File (FTP)...")
                    Me.FTPDeleteFile(oRs("ftpserver").Value, _
                    oRs("ftpport").Value, _
                    oRs("ftpuser").Value, _
                    oRs("ftppassword").Value, _
                    oRs("ftpdirectory").Value, _
                    oRs("filelist").Value)
                Case "ftpcreatedirectory"
                    oUI._BusyProgress(75, "Custom actions: Create Directory (FTP)...")
                    Me.FTPCreateDirectory(oRs("ftpserver").Value, _
                    oRs("ftpport").Value, _
                    oRs("ftpuser").Value, _
                    oRs("ftppassword").Value, _
                    oRs("ftpdirectory").Value, _
                    oRs("programpath").Value)
                Case "ftpdeletedirectory"
                    oUI._BusyProgress(75, "Custom actions: Delete Directory (FTP)...")
                    Me.FTPDeleteDirectory(oRs("ftpserver").Value, _
                    oRs("ftpport").Value, _
                    oRs("ftpuser").Value, _
                    oRs("ftppassword").Value, _
                    oRs("ftpdirectory").Value, _
                    oRs("filelist").Value)
                Case "registrycreatekey"
                    oUI._BusyProgress(75, "Custom actions: Create Key...")
                    Me.CreateRegistryKey(oRs("programpath").Value, _
                    oRs("filelist").Value)
                Case "registrydeletekey"
                    oUI._BusyProgress(75, "Custom actions: Delete Key...")
                    Me.DeleteRegistryKey(oRs("programpath").Value)
                Case "registrysetkey"
                    oUI._BusyProgress(75, "Custom actions: Set Key Value...")
                    Me.SetRegistryKey(oRs("programpath").Value, _
                    oRs("programparameters").Value, _
                    oRs("filelist").Value)
                Case "runschedule"
                    oUI._BusyProgress(75, "Custom actions: Run schedule...")
                    ' subject names the kind of schedule to start, and pauseint holds its ID.
                    Me.RunSchedule(oRs("subject").Value, oRs("pauseint").Value)
            End Select
L11:
            oRs.MoveNext()
        Loop

        ' Resets the busy indicator that each action set to 75 once all tasks have been processed.
        oUI._BusyProgress(0, "Ready", True)

        oData._DisposeRecordset(oRs)

        Return True
L14:
        If TypeOf Err.GetException() Is Threading.ThreadAbortException Then Throw Err.GetException()
        _ErrorHandle(Err.Description, Err.Number, "clsMarsTask.ProcessTasks", 0, "")
        Resume L11
    End Function

    ''' <summary>
    ''' Starts another schedule by kind, compared in lower case. "report", "automation" and
    ''' "package" start the single-report, automation and package runners with the given ID, while
    ''' an unlisted kind does nothing.
    ''' </summary>
    Private Sub RunSchedule(ByVal sObject As String, ByVal nID As Integer)
        Dim oReport As New clsMarsReport
        Dim oAuto As clsMarsAutoSchedule
        Select Case sObject.ToLower
            Case "report"
                oReport._RunSingleSchedule(nID, False)
            Case "automation"
                oAuto = New clsMarsAutoSchedule
                oAuto.ExecuteAutomationSchedule(nID)
            Case "package"
                oReport._RunPackageSchedule(nID, False)
        End Select
    End Sub

    Private Sub SetRegistryKey(ByVal sPath As String, ByVal sKey As String, ByVal sVal As Object)
        '//sets the value of the registry key to sVal
        '// usage would be sPath = "hkey_current_user\poop\abc1234"
        '// sKey = "Product version", sVal = "1.2.3"

        Dim oUI As New clsMarsUI
        ' sPath must begin with the hive name, for example hkey_current_user\software\x. Only the
        ' local-machine and current-user hives are handled, and any other root writes nothing.
        Dim sRoot As String
        Dim sSubPath As String

        sRoot = sPath.Split("\")(0).ToLower
        Select Case sRoot
            Case "hkey_local_machine"
                ' The path is lowercased so that the hive prefix can be stripped whatever its
                ' original case. Windows registry key names are case-insensitive, so the key that
                ' is reached is the same.
                sSubPath = sPath.ToLower
                sSubPath = sSubPath.Replace("hkey_local_machine\", String.Empty)
                oUI._SaveRegistry(Registry.LocalMachine, sSubPath, sKey, sVal)
            Case "hkey_current_user"
                sSubPath = sPath.ToLower
                sSubPath = sSubPath.Replace("hkey_current_user\", String.Empty)
                oUI._SaveRegistry(Registry.CurrentUser, sSubPath, sKey, sVal)
        End Select
    End Sub

    ''' <summary>
    ''' Opens the parent path for writing and creates sKey beneath it. Any root other than
    ''' hkey_local_machine is treated as hkey_current_user.
    ''' </summary>
    Private Sub CreateRegistryKey(ByVal sPath As String, ByVal sKey As String)
        Dim sRoot As String
        Dim rk As RegistryKey

        sRoot = sPath.Split("\")(0).ToLower

        sPath = sPath.ToLower

        If sRoot = "hkey_local_machine" Then
            sPath = sPath.Replace("hkey_local_machine\", String.Empty)
            rk = Registry.LocalMachine

            rk = rk.OpenSubKey(sPath, True)
            rk.CreateSubKey(sKey)
            rk.Close()
        Else
            sPath = sPath.Replace("hkey_current_user\", String.Empty)
            rk = Registry.CurrentUser

            rk = rk.OpenSubKey(sPath, True)
            rk.CreateSubKey(sKey)
            rk.Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the whole subkey named by sPath, using the same hive rule as CreateRegistryKey.
    ''' DeleteSubKey raises an error if the key still has subkeys, and ProcessTasks then logs the
    ''' error and moves on.
    ''' </summary>
    Private Sub DeleteRegistryKey(ByVal sPath As String)
        Dim sRoot As String
        Dim rk As RegistryKey

        sRoot = sPath.Split("\")(0).ToLower

        sPath = sPath.ToLower

        If sRoot = "hkey_local_machine" Then
            sPath = sPath.Replace("hkey_local_machine\", String.Empty)
            rk = Registry.LocalMachine

            rk.DeleteSubKey(sPath)
            rk.Close()
        Else
            sPath = sPath.Replace("hkey_current_user\", String.Empty)
            rk = Registry.CurrentUser

            rk.DeleteSubKey(sPath)
            rk.Close()
        End If
    End Sub

    Private Sub ExecuteProc(ByVal sProc As String, ByVal sParameters As String, ByVal sConn As String)
        Dim oParse As New clsMarsParser
        Dim SQL As String

        ' The procedure name is expanded by the parser, then followed by a space and the parameter
        ' text, so the result is sent as one command string.
        SQL = oParse._ParseString(sProc) & " " & sParameters

        ExecuteQuery(SQL, sConn)
    End Sub

    Private Sub ExecuteFromFile(ByVal sPath As String, ByVal sConn As String)
        Dim sQuery As String = ReadTextFromFile(sPath)

        ' An empty script file produces no database call.
        If sQuery.Length = 0 Then Return

        ExecuteQuery(sQuery, sConn)
    End Sub

    ''' <summary>
    ''' sConn is a pipe-delimited triple of provider or connection string, user name and password,
    ''' taken in that order. A new connection is opened and closed for every command.
    ''' </summary>
    Private Sub ExecuteQuery(ByVal sCommand As String, ByVal sConn As String)
        Dim oConn As New ADODB.Connection
        Dim sProvider As String = GetDelimitedWord(sConn, 1, "|")
        Dim sPassword As String
        Dim sUsername As String = GetDelimitedWord(sConn, 2, "|")

        sPassword = GetDelimitedWord(sConn, 3, "|")

        oConn.Open(sProvider, sUsername, sPassword)
        oConn.Execute(sCommand)
        oConn.Close()
        oConn = Nothing
    End Sub

    ''' <summary>
    ''' When nReplace is nonzero, an existing target is deleted before the move. When it is zero and
    ''' the target already exists, the rename is skipped without any error.
    ''' </summary>
    Private Sub RenameFile(ByVal sOriginal As String, ByVal sNew As String, ByVal nReplace As Integer)
        If CBool(nReplace) = True Then
            If IO.File.Exists(sNew) = True Then IO.File.Delete(sNew)
        Else
            If IO.File.Exists(sNew) Then Return
        End If

        IO.File.Move(sOriginal, sNew)
    End Sub

    Private Sub RunProgram(ByVal sPath As String, ByVal sArgs As String, _
    ByVal sWindowStyle As String)
        Dim oProc As New Process
        ' If the style text matches none of the cases, oStyle keeps its default value of 0, which
        ' is ProcessWindowStyle.Normal.
        Dim oStyle As ProcessWindowStyle

        oProc.StartInfo.FileName = sPath
        oProc.StartInfo.Arguments = sArgs

        Select Case sWindowStyle.ToLower
            Case "normal"
                oStyle = ProcessWindowStyle.Normal
            Case "maximized"
                oStyle = ProcessWindowStyle.Maximized
            Case "minimized"
                oStyle = ProcessWindowStyle.Minimized
            Case "hidden"
                oStyle = ProcessWindowStyle.Hidden
        End Select

        oProc.StartInfo.WindowStyle = oStyle

        ' Mono 6.8's shell no longer hands a document to its program, so a file that cannot be run
        ' is opened with xdg-open, the system's default handler.
        Try
            oProc.Start()
        Catch ex As System.ComponentModel.Win32Exception When IO.File.Exists(sPath)
            Process.Start("xdg-open", """" & sPath & """")
        End Try
    End Sub
    ''' <summary>
    ''' Copies each pipe-separated source file into sDestination under its own file name. Empty
    ''' entries, such as those left by a trailing pipe, are skipped.
    ''' </summary>
    Private Sub CopyFiles(ByVal sDestination As String, ByVal sFile As String, _
    ByVal nReplace As Integer)
        Dim sFiles As String() = sFile.Split("|")
        Dim sFinalName As String
        Dim nMode As Boolean

        sFile = ""

        nMode = CBool(nReplace)

        ' A backslash is appended when missing, because the destination is later joined directly
        ' to the file name.
        If sDestination.Substring(sDestination.Length - 1, 1) <> "\" Then _
        sDestination &= "\"

        For Each sFile In sFiles
            If sFile.Length > 0 Then
                sFinalName = ExtractFileName(sFile)
                ' With overwrite off, File.Copy raises an error when the target exists.
                ' ProcessTasks then logs it and continues with the next task.
                IO.File.Copy(sFile, sDestination & sFinalName, nMode)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Deletes each file in the pipe-separated list and ignores empty entries.
    ''' </summary>
    Private Sub DeleteFiles(ByVal sFile As String)
        Dim sFiles As String() = sFile.Split("|")

        sFile = ""

        For Each sFile In sFiles
            If sFile.Length > 0 Then
                IO.File.Delete(sFile)
            End If
        Next
    End Sub

    Private Sub CreateFolder(ByVal sPath As String)
        If IO.Directory.Exists(sPath) = False Then
            IO.Directory.CreateDirectory(sPath)
        End If
    End Sub

    ''' <summary>
    ''' The folder name is taken from the second-to-last segment, so sOriginal is expected to end
    ''' with \ or /. For example, C:\a\b\ splits into C:, a, b and an empty string, giving b.
    ''' sDestination is joined directly to that name, so it needs its own trailing separator.
    ''' </summary>
    Private Sub MoveFolder(ByVal sOriginal As String, ByVal sDestination As String)
        Dim nTemp As Integer = sOriginal.Split("\"c, "/"c).GetUpperBound(0)
        Dim sFolder As String = sOriginal.Split("\"c, "/"c)(nTemp - 1)

        IO.Directory.Move(sOriginal, sDestination & sFolder)
    End Sub

    ''' <summary>
    ''' Makes the requested printer the system default, sends each file to the shell "Print" verb
    ''' (the printer stand-in's: Mono's shell has no verbs), and then restores the previous default.
    ''' </summary>
    Private Sub PrintFiles(ByVal sFile As String, ByVal sPrinter As String)
        Dim sFiles As String() = sFile.Split("|")
        Dim sOldPrinter As String
        Dim oUtil As New clsPrinters

        sOldPrinter = oUtil.GetDefaultPrinter()

        oUtil.SetDefaultPrinter(sPrinter)

        sFile = String.Empty

        For Each sFile In sFiles
            If sFile.Length > 0 Then
                Printers.Spooler.PrintFile(sFile)
            End If
        Next

        oUtil.SetDefaultPrinter(sOldPrinter.Split(",")(0))
    End Sub

    Private Sub WriteText(ByVal strData As String, ByVal FullPath As String, _
    ByVal nReplace As Integer)
        Dim sTemp As Boolean
        Dim oParse As New clsMarsParser

        ' Parser tokens in the text are expanded before writing.
        strData = oParse._ParseString(strData)

        Try
            sTemp = CBool(nReplace)
            '//the function inthe class does things the other way round it seems
            SaveTextToFile(strData, FullPath, "", Not sTemp)
        Catch
            SaveTextToFile(strData, FullPath, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' ConnectFTPServer returns Nothing on any connect, login or folder-change failure. Each FTP
    ''' action then returns without reporting anything.
    ''' </summary>
    Private Sub FTPDeleteDirectory(ByVal sServer As String, ByVal nPort As Integer, _
    ByVal sUser As String, ByVal sPassword As String, ByVal sDirectory As String, ByVal sKillDirectory As String)

        Dim ftp As Xceed.Ftp.FtpClient = ConnectFTPServer(sServer, nPort, sUser, sPassword, sDirectory)

        If ftp Is Nothing Then Return

        ftp.DeleteFolder(sKillDirectory, True)
        ftp.Disconnect()
    End Sub

    Private Sub FTPCreateDirectory(ByVal sServer As String, ByVal nPort As Integer, _
    ByVal sUser As String, ByVal sPassword As String, ByVal sDirectory As String, ByVal sNewDirectory As String)

        Dim ftp As Xceed.Ftp.FtpClient = ConnectFTPServer(sServer, nPort, sUser, sPassword, sDirectory)

        If ftp Is Nothing Then Return

        ftp.CreateFolder(sNewDirectory)
        ftp.Disconnect()
    End Sub

    Private Sub FTPDeleteFile(ByVal sServer As String, ByVal nPort As Integer, _
    ByVal sUser As String, ByVal sPassword As String, ByVal sDirectory As String, ByVal sFile As String)

        Dim ftp As Xceed.Ftp.FtpClient = ConnectFTPServer(sServer, nPort, sUser, sPassword, sDirectory)

        If ftp Is Nothing Then Return

        ftp.DeleteFile(sFile)
        ftp.Disconnect()
    End Sub

    ''' <summary>
    ''' The local existence check runs before connecting, so a kept file avoids any FTP traffic.
    ''' sLocalDir is joined directly to sFile and must end with a separator.
    ''' </summary>
    Private Sub FTPDownload(ByVal sServer As String, ByVal nPort As Integer, _
    ByVal sUser As String, ByVal sPassword As String, ByVal sDirectory As String, ByVal sFile As String, _
    ByVal sLocalDir As String, ByVal Overwrite As Boolean)

        If IO.File.Exists(sLocalDir & sFile) Then
            If Overwrite = True Then
                IO.File.Delete(sLocalDir & sFile)
            Else
                Return
            End If
        End If

        Dim ftp As Xceed.Ftp.FtpClient = ConnectFTPServer(sServer, nPort, sUser, sPassword, sDirectory)

        If ftp Is Nothing Then Return

        ftp.ReceiveFile(sFile, sLocalDir & sFile)
        ftp.Disconnect()
    End Sub

    Private Sub FTPUpload(ByVal sServer As String, ByVal nPort As Integer, _
    ByVal sUser As String, ByVal sPassword As String, ByVal sDirectory As String, ByVal sFile As String)

        ' Each non-empty entry in the pipe-separated list is sent over one shared connection,
        ' which is closed after the last file.
        Dim sFiles As String() = sFile.Split("|")
        Dim ftp As Xceed.Ftp.FtpClient = ConnectFTPServer(sServer, nPort, sUser, sPassword, sDirectory)

        sFile = String.Empty

        If ftp Is Nothing Then Return

        For Each sFile In sFiles
            If sFile.Length > 0 Then
                ftp.SendFile(sFile)
            End If
        Next

        ftp.Disconnect()
    End Sub

    ''' <summary>
    ''' Connects, logs in and, if a folder is given, makes it the current folder. Any exception
    ''' along the way is logged, the client is disconnected and Nothing is returned, which
    ''' callers treat as a signal to skip the action.
    ''' </summary>
    Private Function ConnectFTPServer(ByVal sServer As String, ByVal nPort As Integer, _
    ByVal sUser As String, ByVal sPassword As String, Optional ByVal sDirectory As String = Nothing) As Xceed.Ftp.FtpClient
        Dim ftp As New Xceed.Ftp.FtpClient
        Try
            ftp.Connect(sServer, nPort)
            ftp.Login(sUser, sPassword)

            If sDirectory IsNot Nothing Then
                ftp.ChangeCurrentFolder(sDirectory)
            End If

            Return ftp
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "clsMarsTask.ConnectFTPServer", 0, "")
            If ftp.Connected Then ftp.Disconnect()
            Return Nothing
        End Try
    End Function
End Class
