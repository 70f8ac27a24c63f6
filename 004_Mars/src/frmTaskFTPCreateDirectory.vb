Public Class frmTaskFTPCreateDirectory
    Inherits frmTaskMaster
    ''' <summary>
    ''' Set before the dialog is shown and cleared only once the OK checks pass; AddTask and EditTask
    ''' read it after ShowDialog returns to decide whether to write anything.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Embedded FTP browser, created by whichever of Load or EditTask runs first; the checks in
    ''' cmdOK_Click and the SQL built afterwards both read its fields.
    ''' </summary>
    Dim oFtp As ucFTPBrowser

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmTaskFTPCreateDirectory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditTask can create and fill the browser before ShowDialog raises Load, so this check
        ' keeps that filled instance instead of replacing it.
        If oFtp Is Nothing Then
            oFtp = New ucFTPBrowser
            oFtp.Left = 8
            oFtp.Top = 16
            oFtp.Visible = True

            Page1.Controls.Add(oFtp)
        End If

        Page1.BringToFront()
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checks run in order and stop at the first failure, marking that control through the
        ' error provider and focusing it so the dialog stays open.
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf oFtp.cmdConnect.Text = "Connect..." Then
            ep.SetError(oFtp, "Please connect to the ftp server")
            oFtp.cmdConnect.Focus()
            Exit Sub
        ElseIf txtDirectory.Text.Length = 0 Then
            ep.SetError(txtDirectory, "Please enter the new directory name")
            txtDirectory.Focus()
            Exit Sub
        Else
            For Each o As ListViewItem In oFtp.lsvFTP.Items
                ' Only listed items tagged "Folder" are compared, case-insensitively, so "Reports"
                ' is rejected when "reports" is shown, but a file named "Reports" is not.
                If o.Tag = "Folder" And o.Text.ToLower = Me.txtDirectory.Text.ToLower Then
                    ep.SetError(txtDirectory, "A folder with this name already exists " & _
                    "on the server")
                    txtDirectory.Focus()
                    Exit Sub
                End If
            Next

            ' Clearing UserCancel here lets the caller go on to save.
            Me.UserCancel = False
            Me.Close()
        End If
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
    End Sub
    ''' <summary>
    ''' Shows the dialog modally and, unless cancelled, inserts one TASKS row built from this form
    ''' and the browser's fields.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim clsData As New clsMarsData
        Dim oTask As New clsMarsTask

        Dim SQL As String
        Dim sCols As String
        Dim SqlVals As String

        ' FTPDirectory holds the browser's current path, where the folder is made, and ProgramPath
        ' holds the name of the new folder.
        sCols = "TaskID,ScheduleID,TaskType,TaskName,FTPServer," & _
        "FTPPort,FTPUser,FTPPassword,FTPDirectory,ProgramPath, OrderID"

        With oFtp
            ' Text values pass through SQLPrepare and are quoted; the port goes through Val, so
            ' non-numeric text becomes 0.
            SqlVals = clsData._CreateDataID() & "," & ScheduleID & ",'FTPCreateDirectory','" & SQLPrepare(txtName.Text) & "','" & _
            SQLPrepare(.txtServerAddress.Text) & "'," & Val(.txtPort.Text) & ",'" & _
            SQLPrepare(.txtUserName.Text) & "','" & SQLPrepare(.txtPassword.Text) & "','" & _
            SQLPrepare("/" & .lblPath.Text) & _
            "','" & SQLPrepare(Me.txtDirectory.Text) & "'," & _
            oTask.GetOrderID(ScheduleID)
        End With

        SQL = "INSERT INTO TASKS (" & sCols & ") VALUES (" & SqlVals & ")"

        clsData._WriteData(SQL)

        Dim oSettings As New frmTaskRunWhen

        If ShowAfter = True Then oSettings.SetTaskRunWhen(0)
    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As clsMarsData = New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Fields are filled only when the row exists; the browser then reconnects with the stored
        ' settings and lists the saved path, giving the duplicate check content to compare.
        If Not oRs Is Nothing AndAlso Not oRs.EOF Then
            txtName.Text = oRs("taskname").Value
            txtDirectory.Text = oRs("programpath").Value

            If oFtp Is Nothing Then
                oFtp = New ucFTPBrowser
                oFtp.Left = 8
                oFtp.Top = 16
                oFtp.Visible = True

                Page1.Controls.Add(oFtp)
            End If

            With oFtp
                .txtServerAddress.Text = oRs("ftpserver").Value
                .txtPort.Text = oRs("ftpport").Value
                .txtUserName.Text = oRs("ftpuser").Value
                .txtPassword.Text = oRs("ftppassword").Value
                .lblPath.Text = oRs("ftpdirectory").Value

                .Connect()

                ' The folder change and listing run only if Connect succeeded; otherwise the
                ' fields stay filled and the list is left as it was.
                If .oFTP.Connected = True Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)
                    .GetDirContent()
                End If
            End With

        End If

        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim sFTPItem As String = oFtp.sFTPItem

        With oFtp
            ' Updates the same columns AddTask writes, except TaskID, ScheduleID, TaskType and
            ' OrderID, which keep their stored values.
            SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & Val(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare("/" & .lblPath.Text.TrimStart("/"c)) & "'," & _
            "ProgramPath = '" & SQLPrepare(txtDirectory.Text) & "'"
        End With

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim oSettings As New frmTaskRunWhen

        ' Unlike AddTask, passes the edited task's own ID.
        If ShowAfter = True Then oSettings.SetTaskRunWhen(nTaskID)
    End Sub

End Class
