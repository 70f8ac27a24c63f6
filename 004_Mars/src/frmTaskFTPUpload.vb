Partial Public Class frmTaskFTPUpload
    ''' <summary>
    ''' Drives a two-page wizard: the first page collects the FTP connection and target folder
    ''' through an embedded ucFTPBrowser, and the second collects the local files, while the task
    ''' name sits above both. AddTask and EditTask show the form modally and act only after it
    ''' closes. Cancel sets UserCancel so that they return without writing. nStep tracks the visible
    ''' page (0 for connection, 1 for files), and Next and Back keep it in step with the enabled
    ''' buttons. After a write, frmTaskRunWhen sets the timing when ShowAfter is True.
    ''' </summary>
    Dim nStep As Int32 = 0
    Dim UserCancel As Boolean = True
    ''' <summary>
    ''' Created once, in Load or earlier by EditTask, so a pre-filled browser is not replaced when
    ''' the form loads.
    ''' </summary>
    Dim oFtp As ucFTPBrowser

    Public Sub New()
        MyBase.New()
        Xceed.Ftp.Licenser.LicenseKey = "YOUR-XCEED-LICENSE-KEY"

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmTaskFTPUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If oFtp Is Nothing Then
            oFtp = New ucFTPBrowser
            oFtp.Left = 8
            oFtp.Top = 16
            oFtp.Visible = True
            Page1.Controls.Add(oFtp)
        End If

        ' Page2 shares Page1's location and size, so whichever is brought to the front is the page
        ' shown.
        Page1.BringToFront()
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Dim File As String
        Dim item As ListViewItem
        Dim files() As String

        With ofd
            .Multiselect = True

            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        ' Every chosen path is appended, even one already listed, so duplicates are saved as they
        ' stand.
        files = ofd.FileNames

        For Each File In files
            item = lsvFiles.Items.Add(File)
            item.ImageIndex = 0
        Next

        ' Clears the error cmdOK_Click sets when the list is empty.
        ep.SetError(lsvFiles, "")

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim item As ListViewItem

        For Each item In lsvFiles.SelectedItems
            item.Remove()
        Next
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' A connect button still captioned "Connect..." is taken to mean no open connection, which
        ' keeps the user on the first page.
        If oFtp.cmdConnect.Text = "Connect..." Then
            ep.SetError(oFtp, "Please establish a connection to the FTP Server")
            Exit Sub
        End If

        Select Case nStep
            Case 0
                Page2.BringToFront()

                cmdNext.Enabled = False
                cmdBack.Enabled = True
                cmdOK.Enabled = True
        End Select

        ' Reached only past the connection check, and Next is disabled on page two, so nStep stays
        ' 0 or 1.
        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 1
                Page1.BringToFront()

                cmdNext.Enabled = True
                cmdBack.Enabled = False
                cmdOK.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult of Cancel closes the modal form, and AddTask and EditTask read
        ' this flag afterwards to skip saving.
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Checks stop at the first failure, so one error shows per click, and UserCancel is set
        ' False only when both pass.
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter a name for this task")
            txtName.Focus()
        ElseIf lsvFiles.Items.Count = 0 Then
            ep.SetError(lsvFiles, "Please select the files to upload")
            cmdAddFiles.Focus()
        Else
            UserCancel = False
            Me.Close()
        End If

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True) As Object
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oItem As ListViewItem
        Dim sFile As String
        Dim oTask As New clsMarsTask
        Dim SQL As String
        Dim Sql2 As String
        Dim sValues As String

        SQL = "TaskID,ScheduleID,TaskType,TaskName,FTPServer,FTPPort," & _
        "FTPUser,FTPPassword,FTPDirectory,Filelist,OrderID"

        ' Puts a bar after each path, so C:\a.txt and C:\b.txt give "C:\a.txt|C:\b.txt|", and
        ' EditTask splits on the same bar.
        For Each oItem In lsvFiles.Items
            sFile = sFile & oItem.Text & "|"
        Next

        With oFtp
            ' Values follow the column order above, and the port, ID and order are unquoted. The
            ' directory gains a leading slash, so lblPath "out" is stored as "/out".
            sValues = oData._CreateDataID & "," & _
            ScheduleID & ",'FTPUpload','" & _
            SQLPrepare(txtName.Text) & "','" & _
            SQLPrepare(.txtServerAddress.Text) & "'," & _
            SQLPrepare(.txtPort.Text) & ",'" & _
            SQLPrepare(.txtUserName.Text) & "','" & _
            SQLPrepare(.txtPassword.Text) & "','" & _
            SQLPrepare("/" & .lblPath.Text) & "','" & _
            SQLPrepare(sFile) & "'," & _
            oTask.GetOrderID(ScheduleID)
        End With

        Sql2 = "INSERT INTO TASKS (" & SQL & ") VALUES (" & sValues & ")"

        oData._WriteData(Sql2)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(0)
        End If
    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim sFiles As String
        Dim oItem As ListViewItem
        Dim oRunWhen As frmTaskRunWhen

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' A missing row leaves the fields empty, but the form still opens and the UPDATE below
        ' still targets nTaskID.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            sFiles = oRs("filelist").Value

            Dim sParts() As String = sFiles.Split("|"c)
            Dim s As String

            For Each s In sParts
                ' Skips the empty piece after the trailing bar, so "a|b|" yields two items.
                If s.Length > 0 Then
                    lsvFiles.Items.Add(s)
                End If
            Next

            ' EditTask can run before Load, so the browser is built here, and Load then keeps
            ' these values.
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

                ' The folder is listed only if the connection succeeds. Otherwise the fields stay
                ' filled, and Next is blocked until the user connects.
                .Connect()

                If .oFTP.Connected = True Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)
                    .GetDirContent()
                End If

            End With

        End If

        If oRs Is Nothing = False Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        sFiles = ""

        For Each oItem In lsvFiles.Items
            sFiles = sFiles & oItem.Text & "|"
        Next

        ' The directory gets the same leading slash as in AddTask, without doubling a stored one.
        With oFtp
            SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & SQLPrepare(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare("/" & .lblPath.Text.TrimStart("/"c)) & "'," & _
            "FileList = '" & SQLPrepare(sFiles) & "'"
        End With

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oRunWhen = New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub frmTaskFTPUpload_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, including after OK, so the browser's FTP session ends before
        ' ShowDialog returns to the saving code.
        If oFtp.oFTP.Connected = True Then
            oFtp.oFTP.Disconnect()
        End If
    End Sub
End Class
