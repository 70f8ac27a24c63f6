Imports System.IO
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class ucTasks
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' One task helper shared by the delete and move buttons; it holds no per-selection state here,
    ''' so every call passes the task ID and, for moves, the schedule ID.
    ''' </summary>
    Dim oTask As New clsMarsTask
    ''' <summary>
    ''' Every query, insert and dialog in this control is scoped by this value, so the host must set
    ''' it before calling LoadTasks or AddTasks or letting the user press a button.
    ''' </summary>
    Public ScheduleID As Integer = 99999
    ''' <summary>
    ''' Passed to the add dialog and to every edit form, so all of them get the same setting the
    ''' host chose for this panel.
    ''' </summary>
    Public ShowAfterType As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Opens the task picker for this schedule with the host's ShowAfterType setting, then reloads
    ''' the list after the dialog closes so a newly added task appears in its ordered place.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim oItem As New frmTaskSelection

        oItem.ShowAfter = ShowAfterType
        oItem.ScheduleID = ScheduleID
        oItem.ShowDialog()

        LoadTasks()
    End Sub

    ''' <summary>
    ''' Public route for the host to open the task picker. Unlike the Add button it leaves the
    ''' picker's ShowAfter at its own default, then reloads the list the same way.
    ''' </summary>
    Public Sub AddTasks()
        Dim oItem As New frmTaskSelection

        oItem.ScheduleID = ScheduleID

        oItem.ShowDialog()

        LoadTasks()
    End Sub


    ''' <summary>
    ''' Rebuilds the list from the Tasks table for the current ScheduleID. Add, edit and move all
    ''' call it afterwards, so the display always follows the stored OrderID.
    ''' </summary>
    Public Sub LoadTasks()
        Dim lsvItem As ListViewItem
        Dim lID As Integer
        Dim Data As New clsMarsData
        Dim rsTasks As ADODB.Recordset
        Dim sWhere As String
        Dim sOrder As String
        Dim SQL As String
        Dim sTaskTAG As String

        sWhere = " WHERE ScheduleID = " & ScheduleID

        sOrder = " ORDER BY OrderID"

        ' The list is cleared before the query runs, so if the query returns no recordset the
        ' panel is left empty rather than showing the old rows.
        If lsvTasks.Items.Count > 0 Then
            lsvTasks.Items.Clear()
        End If

        ' Sorting by OrderID makes row order match the order the move buttons change through
        ' MoveTask. Reloading after a move is therefore enough to show the new position.
        SQL = "SELECT * FROM Tasks " & sWhere & sOrder

        ' A forward-only cursor is enough because the rows are read once, top to bottom, and then
        ' closed.
        rsTasks = Data._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not rsTasks Is Nothing Then
            With rsTasks
                Do While .EOF = False
                    lsvItem = New ListViewItem
                    sTaskTAG = RemoveNull(.Fields("tasktype").Value)
                    lID = .Fields("taskid").Value

                    ' The Tag is the only link from a row back to its record, in the form type:id,
                    ' for example sendmail:42. Edit, delete and the move buttons split it on ':'
                    ' to recover the type (field 1) and the ID (field 2).
                    lsvItem.Tag = sTaskTAG & ":" & lID

                    lsvItem.Text = .Fields("taskname").Value

                    ' The stored type is compared in lower case, so mixed-case values still pick
                    ' their icon. A type not listed keeps the ListViewItem default ImageIndex of
                    ' -1 and shows no icon.
                    Select Case sTaskTAG.ToLower
                        Case "copyfile"
                            lsvItem.ImageIndex = 5
                        Case "deletefile"
                            lsvItem.ImageIndex = 7
                        Case "sendmail"
                            lsvItem.ImageIndex = 13
                        Case "createfolder"
                            lsvItem.ImageIndex = 9
                        Case "movefolder"
                            lsvItem.ImageIndex = 11
                        Case "pause"
                            lsvItem.ImageIndex = 14
                        Case "print"
                            lsvItem.ImageIndex = 2
                        Case "program"
                            lsvItem.ImageIndex = 1
                        Case "renamefile"
                            lsvItem.ImageIndex = 6
                        Case "webbrowse"
                            lsvItem.ImageIndex = 15
                        Case "writefile"
                            lsvItem.ImageIndex = 8

                            'db
                        Case "sqlscript"
                            lsvItem.ImageIndex = 22
                        Case "sqlproc"
                            lsvItem.ImageIndex = 21

                        Case "dbupdate"
                            lsvItem.ImageIndex = 35
                        Case "dbinsert"
                            lsvItem.ImageIndex = 33
                        Case "dbdelete"
                            lsvItem.ImageIndex = 34
                        Case "dbcreatetable"
                            lsvItem.ImageIndex = 23
                        Case "dbdeletetable"
                            lsvItem.ImageIndex = 24
                        Case "dbmodifytable_add"
                            lsvItem.ImageIndex = 25
                        Case "dbmodifytable_drop"
                            lsvItem.ImageIndex = 26
                            'ftp
                        Case "ftpupload"
                            lsvItem.ImageIndex = 29
                        Case "ftpdownload"
                            lsvItem.ImageIndex = 30
                        ' Both FTP delete kinds share one icon here, although the edit handler
                        ' opens a different form for each.
                        Case "ftpdeletefile", "ftpdeletedirectory"
                            lsvItem.ImageIndex = 31
                        Case "ftpcreatedirectory"
                            lsvItem.ImageIndex = 32

                        Case "registrycreatekey"
                            lsvItem.ImageIndex = 39
                        Case "registrydeletekey"
                            lsvItem.ImageIndex = 38
                        Case "registrysetkey"
                            lsvItem.ImageIndex = 37

                        Case "runschedule"
                            lsvItem.ImageIndex = 40
                    End Select

                    ' The sub-items fill the Run and After Type columns in that order, matching
                    ' the column headers in the designer.
                    With lsvItem.SubItems
                        .Add(RemoveNull(rsTasks.Fields("runwhen").Value))
                        .Add(RemoveNull(rsTasks.Fields("aftertype").Value))
                    End With

                    lsvTasks.Items.Add(lsvItem)
                    .MoveNext()
                Loop

                .Close()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Only the first selected row is edited. Its type from the Tag chooses which editor form to
    ''' open, and its ID is passed to that form's EditTask together with ShowAfterType.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        Dim lsvSelected As ListViewItem = lsvTasks.SelectedItems(0)
        Dim sType As String = GetDelimitedWord(lsvSelected.Tag, 1, ":")
        Dim lTaskID As Integer = GetDelimitedWord(lsvSelected.Tag, 2, ":")

        Select Case sType.ToLower
            Case "copyfile"
                Dim oItem As New frmTaskCopyFile

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "deletefile"
                Dim oItem As New frmTaskDeleteFile

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "sendmail"
                Dim oItem As New frmTaskEmail

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "createfolder"
                Dim oItem As New frmTaskFolderCreate

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "movefolder"
                Dim oItem As New frmTaskFolderMove

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "pause"
                Dim oItem As New frmTaskPause

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "print"
                Dim oItem As New frmTaskPrint

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "program"
                Dim oItem As New frmTaskProgram

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "renamefile"
                Dim oItem As New frmTaskRenameFile

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "webbrowse"
                Dim oItem As New frmTaskWebBrowse

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "writefile"
                Dim oItem As New frmTaskWriteFile

                oItem.EditTask(lTaskID, ShowAfterType)

                'db
            Case "sqlscript"
                Dim oItem As New frmTaskSQLScript

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "sqlproc"
                Dim oItem As New frmTaskSQLProc

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "dbupdate"
                Dim oItem As New frmTaskDBUpdate

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "dbinsert"
                Dim oItem As New frmTaskDBInsert

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "dbdelete"
                Dim oItem As New frmTaskDBDelete

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "dbcreatetable"
                Dim oItem As New frmTaskTableCreate

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "dbdeletetable"
                Dim oItem As New frmTaskTableDelete

                oItem.EditTask(lTaskID, ShowAfterType)
            ' Both modify-table variants open the same editor form; the stored type still tells
            ' them apart when the list is reloaded.
            Case "dbmodifytable_add", "dbmodifytable_drop"
                Dim oItem As New frmTaskTableModify

                oItem.EditTask(lTaskID, ShowAfterType)
                'ftp
            Case "ftpupload"
                Dim oItem As New frmTaskFTPUpload

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "ftpdownload"
                Dim oItem As New frmTaskFTPDownload

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "ftpdeletefile"
                Dim oItem As New frmTaskFTPDeleteFile

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "ftpcreatedirectory"
                Dim oItem As New frmTaskFTPCreateDirectory

                oItem.EditTask(lTaskID, ShowAfterType)
            Case "ftpdeletedirectory"
                Dim oItem As New frmTaskFTPDeleteDirectory

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "registrycreatekey"
                Dim oItem As New frmTaskAddKey

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "registrydeletekey"
                Dim oItem As New frmTaskDeleteKey

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "registrysetkey"
                Dim oItem As New frmTaskSetKey

                oItem.EditTask(lTaskID, ShowAfterType)

            Case "runschedule"
                Dim oItem As New frmTaskRunSchedule

                oItem.EditTask(lTaskID, ShowAfterType)
        End Select

        ' The list is reloaded even when the type matched no case and no editor was opened.
        LoadTasks()
    End Sub

    Private Sub ucTasks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Asks once for the whole selection, then deletes each selected task by the ID taken from its
    ''' Tag.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        If MessageBox.Show("Delete the selected task(s)?", Application.ProductName, MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question) <> DialogResult.Yes Then Return


        For Each item As ListViewItem In lsvTasks.SelectedItems
            Dim lsvSelected As ListViewItem = item
            Dim lTaskID As Integer = GetDelimitedWord(lsvSelected.Tag, 2, ":")

            ' The record is deleted first and the row is removed from the list directly, so the
            ' list is not reloaded and the remaining OrderID values are shown as they stand.
            Me.oTask.DeleteTask(lTaskID)

            item.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Moves only the first selected task one place up within this schedule, then reloads so the
    ''' new OrderID order is shown and the selection is cleared.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        Dim lsvSelected As ListViewItem = lsvTasks.SelectedItems(0)
        Dim lTaskID As Integer = GetDelimitedWord(lsvSelected.Tag, 2, ":")

        oTask.MoveTask(ScheduleID, lTaskID, clsMarsTask.TaskDirection.Up)

        LoadTasks()
    End Sub

    ''' <summary>
    ''' Same as moving up but in the Down direction. It moves the first selected task only and
    ''' reloads afterwards.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        Dim lsvSelected As ListViewItem = lsvTasks.SelectedItems(0)
        Dim lTaskID As Integer = GetDelimitedWord(lsvSelected.Tag, 2, ":")

        oTask.MoveTask(ScheduleID, lTaskID, clsMarsTask.TaskDirection.Down)

        LoadTasks()
    End Sub

    Private Sub lsvTasks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.SelectedIndexChanged


    End Sub


    Private Sub lsvTasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.DoubleClick

    End Sub

    ''' <summary>
    ''' Exports all task rows of this schedule to an XML file in the Tasks folder under sAppPath.
    ''' Nothing happens and no message appears when the schedule has no tasks.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim SQL As String
        Dim Data As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sFolder As String
        Dim sFile As String

        SQL = "SELECT * FROM Tasks WHERE ScheduleID = " & Me.ScheduleID

        oRs = Data._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If Not oRs.EOF Then
                ' The folder is created on demand, so the first export works on a fresh install.
                sFolder = sAppPath & "\Tasks\"

                If System.IO.Directory.Exists(sFolder) = False Then System.IO.Directory.CreateDirectory(sFolder)

                sFile = InputBox("Please enter the name of the task list", Application.ProductName)

                ' An empty name, including the empty string returned when the input box is
                ' cancelled, ends the export without writing anything.
                If sFile.Length = 0 Then Return

                sFolder &= sFile

                ' The check is case-sensitive, so a name typed as list.XML becomes list.XML.xml,
                ' while list.xml is kept as typed.
                If sFolder.EndsWith(".xml") = False Then
                    sFolder &= ".xml"
                End If

                If System.IO.File.Exists(sFolder) = True Then
                    If MessageBox.Show("A task list with that name already exists. Ok to overwrite?", _
                    Application.ProductName, MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = DialogResult.No Then Return
                End If

                ' The recordset is written as it stands. The query has no ORDER BY, so the row
                ' order in the file depends on the database rather than on OrderID.
                Data._CreateXML(oRs, sFolder)

                MessageBox.Show("Task list saved successfully")
            End If
        Catch ex As Exception
            ' Any exception from the prompts, the file checks or the XML write is reported through
            ' _ErrorHandle with the exception text, and the export stops.
            _ErrorHandle("Failed to export the task list (" & ex.Message & ")", Err.Number, "ucTasks.cmdSave_click", _
            0, "")
        Finally
            ' _CreateXML already closes the recordset after a successful save.
            If Not oRs Is Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the value into a string and doubles every single quote, so O'Brien becomes O''Brien.
    ''' The caller wraps the result in quotes as an SQL text literal.
    ''' </summary>
    Private Function SQLText(ByVal value As Object) As String
        Return CStr(value & "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Produces an unquoted SQL literal. Nothing, DBNull, NaN, infinity and values that will not
    ''' convert all become NULL, and a Boolean becomes True or False.
    ''' </summary>
    Private Function SQLNumber(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return "NULL"
        If TypeOf value Is Boolean Then Return CBool(value).ToString()

        Try
            ' Invariant culture is used both to read and to write the number, so 2.5 stays 2.5
            ' instead of becoming 2,5 on machines whose culture uses a decimal comma.
            Dim d As Double = Convert.ToDouble(value, CultureInfo.InvariantCulture)
            If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return "NULL"
            Return d.ToString(CultureInfo.InvariantCulture)
        Catch
            Return "NULL"
        End Try
    End Function

    ''' <summary>
    ''' Imports a saved task list into the current schedule. Each XML row is inserted as a new task
    ''' owned by this ScheduleID, with a fresh TaskID and an OrderID placing it after the existing
    ''' tasks.
    ''' </summary>
    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        Dim oLoad As New frmTaskManager
        Dim sPath As String = oLoad._GetTaskListPath
        Dim oData As clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sCols As String
        Dim iTask As Integer
        Dim sVals As String
        Dim oTasks As clsMarsTask

        ' An empty path, taken as the user choosing no file, ends the import before any data is
        ' read.
        If sPath.Length = 0 Then Return

        oData = New clsMarsData

        oRs = oData._GetXML(sPath)

        If oRs Is Nothing Then Return

        oTasks = New clsMarsTask

        ' The column list must stay in the same order as the values built below. PauseInt,
        ' ReplaceFiles and OrderID are written unquoted and every other value is quoted text.
        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,ProgramParameters," & _
        "WindowStyle,PrinterName,FileList,PauseInt,ReplaceFiles,Msg,SendTo,Cc,Bcc,Subject," & _
        "OrderID,FTPServer,FtpPort,FTPUser,FTPPassword,FTPDirectory,RunWhen,AfterType"


        Do While oRs.EOF = False
            ' Because + binds tighter than &, the counter iTask, which starts at 0, is added to
            ' the _CreateDataID() result before the string is joined. For example, a result of
            ' 1000 gives the three imported rows TaskIDs 1000, 1001 and 1002, unless _CreateDataID
            ' changes between calls.
            sVals = oData._CreateDataID() + iTask & "," & Me.ScheduleID & ",'" & _
            SQLText(oRs("tasktype").Value) & "','" & _
            SQLText(oRs("taskname").Value) & "','" & _
            SQLText(oRs("programpath").Value) & "','" & _
            SQLText(oRs("programparameters").Value) & "','" & _
            SQLText(oRs("windowstyle").Value) & "','" & _
            SQLText(oRs("printername").Value) & "','" & _
            SQLText(oRs("filelist").Value) & "'," & _
            SQLNumber(oRs("pauseint").Value) & "," & _
            SQLNumber(oRs("replacefiles").Value) & ",'" & _
            SQLText(oRs("msg").Value) & "','" & _
            SQLText(oRs("sendto").Value) & "','" & _
            SQLText(oRs("cc").Value) & "','" & _
            SQLText(oRs("bcc").Value) & "','" & _
            SQLText(oRs("subject").Value) & "'," & _
            oTasks.GetOrderID(ScheduleID) & ",'" & _
            SQLText(oRs("ftpserver").Value) & "','" & _
            SQLText(oRs("ftpport").Value) & "','" & _
            SQLText(oRs("ftpuser").Value) & "','" & _
            SQLText(oRs("ftppassword").Value) & "','" & _
            SQLText(oRs("ftpdirectory").Value) & "','" & _
            SQLText(oRs("runwhen").Value) & "','" & _
            SQLText(oRs("aftertype").Value) & "'"


            SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

            ' A failed insert stops the import at once. Rows already inserted stay in the table,
            ' and the list is not reloaded.
            If oData._WriteData(SQL) = False Then
                oRs.Close()
                Exit Sub
            End If

            oRs.MoveNext()
            iTask += 1
        Loop

        oRs.Close()

        ' The list is reloaded only after every row has been inserted, so the imported tasks
        ' appear together in OrderID order.
        Me.LoadTasks()

    End Sub
End Class
