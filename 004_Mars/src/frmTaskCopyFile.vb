Public Class frmTaskCopyFile

    ''' <summary>
    ''' Starts True and is cleared only by a validated OK; AddTask and EditTask read it after
    ''' ShowDialog returns to decide whether to save anything.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Every chosen path is appended as given, with no check against entries already listed, so
    ''' picking the same file twice lists it twice.
    ''' </summary>
    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        With ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Return
        End With

        Dim sPath As String
        Dim oItem As ListViewItem

        For Each sPath In ofd.FileNames
            oItem = lsvFiles.Items.Add(sPath)
            oItem.ImageIndex = 0
        Next

        ' Clears the "select the file(s)" error that cmdOK_Click may have put on the list.
        ep.SetError(lsvFiles, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        For Each oItem As ListViewItem In lsvFiles.SelectedItems

            oItem.Remove()
        Next
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        With fbd
            .ShowNewFolderButton = True
            .Description = "Please select the destination folder"
            If .ShowDialog() <> DialogResult.OK Then Return
        End With

        Dim Path As String = ""

        Path = fbd.SelectedPath

        ' An empty selection leaves txtPath as it was.
        If Path = "" Then Return

        ' Ensures a trailing backslash, so "C:\Out" becomes "C:\Out\" while "C:\" is kept
        ' unchanged.
        If Not Path.Substring(Path.Length - 1, 1) = "\" Then Path &= "\"

        txtPath.Text = Path

        ep.SetError(txtPath, "")
    End Sub

    ''' <summary>
    ''' The flag is set before closing so that the caller skips the database write.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the name, then the files, then the folder, and stops at the first gap, marking that
    ''' control and keeping the dialog open; only when all three are filled does it clear
    ''' UserCancel and close, which callers treat as confirmation.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
        ElseIf lsvFiles.Items.Count = 0 Then
            ep.SetError(lsvFiles, "Please select the file(s) to copy")
            cmdAddFiles.Focus()
        ElseIf txtPath.Text = "" Then
            ep.SetError(txtPath, "Please select the destination directory")
            txtPath.Focus()
        Else
            UserCancel = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing on cancel. Otherwise it stores the task under the given ScheduleID, which
    ''' defaults to 99999.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask

        Dim sFiles As String

        For Each oItem As ListViewItem In lsvFiles.Items
            ' Joins the paths with a trailing "|", so two files become "a.txt|b.txt|"; EditTask
            ' drops the empty last piece when splitting.
            sFiles &= oItem.Text & "|"
        Next

        Dim Fields As String = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,FileList,ReplaceFiles,OrderID"
        Dim Values As String

        Dim SQL As String

        ' Single quotes are doubled to keep the SQL literals intact, the destination folder goes
        ' into ProgramPath, and ReplaceFiles is stored as 1 or 0 from the checkbox.
        Values = oData._CreateDataID & "," & _
        ScheduleID & ",'CopyFile','" & _
        txtName.Text.Replace("'", "''") & "','" & _
        txtPath.Text.Replace("'", "''") & "','" & _
        sFiles.Replace("'", "''") & "'," & _
        Convert.ToInt32(chkReplace.Checked) & "," & _
        oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & Fields & ") VALUES (" & Values & ")"

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then

            ' A new task is passed 0 here, not its generated ID.
            oRunWhen.SetTaskRunWhen(0)
        End If
    End Function

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Fills the controls from the stored row before showing the dialog, then on confirm rewrites
    ''' the name, folder, file list and option for the same TaskID.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData

        Dim SQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        Dim oRs As ADODB.Recordset = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim sFiles As String
        Dim s As String

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value

            sFiles = oRs("filelist").Value

            For Each s In sFiles.Split("|")
                ' Skips empty pieces, such as the one after the trailing "|".
                If s <> "" Then lsvFiles.Items.Add(s)
            Next

            txtPath.Text = oRs("programpath").Value
            chkReplace.Checked = oRs("replacefiles").Value
        End If

        If Not oRs Is Nothing Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Return

        ' Rebuilt from the list, so files added or removed in the dialog are what gets saved.
        sFiles = ""

        For Each lsvItem As ListViewItem In lsvFiles.Items
            sFiles &= lsvItem.Text & "|"
        Next

        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & txtPath.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & sFiles.Replace("'", "''") & "'," & _
        "ReplaceFiles = " & Convert.ToInt32(chkReplace.Checked)

        ' Only these four columns change; ScheduleID, TaskType and OrderID keep their stored
        ' values.
        SQL = "UPDATE Tasks SET " & SQL & _
        " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    Private Sub frmTaskCopyFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'format the form depending on sys settings
        FormatForWinXP(Me)
    End Sub
End Class
