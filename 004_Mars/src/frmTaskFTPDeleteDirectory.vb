' Shows a dialog that collects FTP connection details and a folder picked in an embedded browser
' control, then saves them as a row in the Tasks table. AddTask inserts a new row and EditTask
' updates an existing one after loading its values back into the control. Both set UserCancel to
' True before ShowDialog, and only a validated OK clears it, so any other way of closing saves
' nothing. After saving, a run-when form is shown if ShowAfter is True, and closing the dialog
' drops any open FTP connection.
Imports Redemption
Imports ADODB
Public Class frmTaskFTPDeleteDirectory
    Inherits Mars.frmTaskMaster
    ''' <summary>
    ''' One browser instance is shared by Load, EditTask and the save code, whichever creates it
    ''' first.
    ''' </summary>
    Dim oFtp As ucFTPBrowser
    ''' <summary>
    ''' True means discard the dialog's input; it is preset before each ShowDialog.
    ''' </summary>
    Dim UserCancel As Boolean
    Private Sub frmTaskFTPDeleteDirectory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditTask may already have created and filled the control before ShowDialog raises Load,
        ' so that instance is kept rather than replaced.
        If oFtp Is Nothing Then
            oFtp = New Mars.ucFTPBrowser
            oFtp.Left = 8
            oFtp.Top = 16
            oFtp.Visible = True
            Page1.Controls.Add(oFtp)
        End If

        Page1.BringToFront()

        FormatForWinXP(Me)

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The name is checked before the folder, and the first failure marks its field, moves
        ' focus there and leaves the dialog open.
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Return
        ElseIf oFtp.sFTPFolder.Length = 0 Then
            ep.SetError(oFtp, "Please select the folder to delete from the server")
            oFtp.cmdConnect.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only the flag changes; because the callers already preset it to True, this matches
        ' closing the window any other way.
        UserCancel = True
    End Sub
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        ShowDialog()


        ' A cancelled dialog returns Nothing and writes no row.
        If UserCancel = True Then Return Nothing

        Dim oData As clsMarsData = New clsMarsData
        Dim oRunWhen As frmTaskRunWhen
        Dim oTask As clsMarsTask = New clsMarsTask
        Dim sCols As String
        Dim sVals As String
        Dim sSQL As String
        Dim sFTPFolder As String

        sFTPFolder = oFtp.sFTPFolder
        With oFtp

            sCols = "TaskID,ScheduleID,TaskType,TaskName,FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory,Filelist,OrderID"

            ' Values must stay in the same order as sCols; text is wrapped in quotes after
            ' SQLPrepare, while numbers are written bare.
            sVals = oData._CreateDataID & "," & _
            ScheduleID & "," & _
            "'FTPDeleteDirectory'," & _
            "'" & SQLPrepare(txtName.Text) & "'," & _
            "'" & SQLPrepare(oFtp.txtServerAddress.Text) & "'," & _
            PortValue().ToString(Globalization.CultureInfo.InvariantCulture) & "," & _
            "'" & SQLPrepare(oFtp.txtUserName.Text) & "'," & _
            "'" & SQLPrepare(oFtp.txtPassword.Text) & "'," & _
            "'" & SQLPrepare("/" & oFtp.lblPath.Text) & "','" & SQLPrepare(sFTPFolder) & "'," & _
            oTask.GetOrderID(ScheduleID)

            sSQL = "INSERT INTO TASKS (" & sCols & ") VALUES (" & sVals & ")"

            oData._WriteData(sSQL)

            oRunWhen = New frmTaskRunWhen

            If ShowAfter = True Then oRunWhen.SetTaskRunWhen(0)


        End With

    End Function
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As clsMarsData = New clsMarsData
        Dim SQL As String
        Dim sFile As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        Dim oRs As ADODB.Recordset

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The controls are filled only when the row exists; otherwise the dialog opens with
        ' whatever they already hold.
        If oRs Is Nothing = False AndAlso Not oRs.EOF Then
            txtName.Text = oRs.Fields("taskname").Value

            sFile = oRs.Fields("filelist").Value

            '//load the ftp
            If oFtp Is Nothing Then
                oFtp = New Mars.ucFTPBrowser
                oFtp.Left = 8
                oFtp.Top = 16
                oFtp.Visible = True
                Page1.Controls.Add(oFtp)
            End If

            With oFtp
                '//load the ftp details
                .txtServerAddress.Text = oRs.Fields("ftpserver").Value
                .txtPort.Text = oRs.Fields("ftpport").Value
                .txtUserName.Text = oRs.Fields("ftpuser").Value
                .txtPassword.Text = oRs.Fields("ftppassword").Value
                .lblPath.Text = oRs.Fields("ftpdirectory").Value

                ' The saved folder is listed again only if this reconnect succeeds; otherwise no
                ' item is preselected but the typed fields still hold the saved values.
                .Connect()

                If .oFTP.Connected = True Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)
                    .GetDirContent()

                    ' The stored FileList value is compared with each item's text, and the first
                    ' exact match is selected.
                    For Each it As ListViewItem In oFtp.lsvFTP.Items
                        If it.Text = sFile Then
                            it.Selected = True
                            Exit For
                        End If
                    Next
                End If

            End With

        End If

        If oRs IsNot Nothing Then oRs.Close()

        UserCancel = True
        ShowDialog()


        If UserCancel = True Then Return
        Dim sCols As String

        sFile = oFtp.sFTPFolder

        With oFtp
            sCols = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & PortValue().ToString(Globalization.CultureInfo.InvariantCulture) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare("/" & .lblPath.Text.TrimStart("/"c)) & "'," & _
            "FileList = '" & SQLPrepare(sFile) & "'"
        End With


        SQL = "UPDATE Tasks SET " & _
        sCols & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then oRunWhen.SetTaskRunWhen(nTaskID)

    End Sub


    Private Function PortValue() As Integer
        Dim nPort As Integer
        ' If parsing fails, nPort stays 0, so a blank or non-numeric port is saved as 0, while "
        ' 21 " is trimmed and saved as 21.
        Integer.TryParse(oFtp.txtPort.Text.Trim(), nPort)
        Return nPort
    End Function

    Private Sub frmTaskFTPDeleteDirectory_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Load has created the control by the time the form closes, so the connection can be
        ' checked here without a null test.
        If oFtp.oFTP.Connected = True Then
            oFtp.oFTP.Disconnect()
        End If
    End Sub

End Class
