#Region "Imports"
Imports System.Data.OleDb
#End Region

Public Class frmTaskFTPDeleteFile
    Inherits frmTaskMaster

    ''' <summary>
    ''' Either the Load handler or EditTask creates this, whichever runs first. Both check for
    ''' Nothing, so Page1 only ever holds one browser.
    ''' </summary>
    Dim ftpBrowser As ucFTPBrowser
    ''' <summary>
    ''' Starts True and only a successful OK clears it. AddTask and EditTask read it after ShowDialog
    ''' returns and skip the database write when it is True.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Private Sub frmTaskFTPDeleteFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditTask may already have built and filled the browser before ShowDialog raises Load.
        ' Reusing it keeps those loaded values instead of adding an empty second browser.
        If ftpBrowser Is Nothing Then
            ftpBrowser = New ucFTPBrowser

            ftpBrowser.Left = 8
            ftpBrowser.Top = 16
            ftpBrowser.Visible = True

            With Page1
                .Controls.Add(ftpBrowser)
            End With
        End If

        Me.Page1.BringToFront()
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The name is checked before the file. Each failure marks the control through the
        ' ErrorProvider, moves focus and leaves the dialog open.
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf ftpBrowser.sFTPItem.Length = 0 Then
            ep.SetError(ftpBrowser, "Please select the file to delete from the server")
            ftpBrowser.cmdConnect.Focus()
            Exit Sub
        End If
        ' Clearing UserCancel before closing is what lets the caller go on to save.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' cmdCancel has DialogResult Cancel, so the modal dialog closes on its own. This flag only
        ' records the choice for the caller.
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Shows the dialog modally, then inserts one Tasks row built by string concatenation. Text
    ''' values are quoted after SQLPrepare, and the port goes through Val, so "21" gives 21 and
    ''' "abc" gives 0.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim cols As String
        Dim vals As String

        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim clsMarsData As New clsMarsData
        Dim oTask As frmTaskRunWhen
        Dim oMarsTask As New clsMarsTask

        cols = "TaskID,ScheduleID,TaskType,TaskName,FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory," & _
        "Filelist,OrderID"


        ' The directory is stored with a slash added in front, so an lblPath of "pub/in" is saved
        ' as "/pub/in".
        With ftpBrowser
            vals = clsMarsData._CreateDataID & "," & _
            ScheduleID & ",'FTPDeleteFile'," & _
            "'" & SQLPrepare(txtName.Text) & "'," & _
            "'" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            Val(.txtPort.Text) & "," & _
            "'" & SQLPrepare(.txtUserName.Text) & "'," & _
            "'" & SQLPrepare(.txtPassword.Text) & "'," & _
            "'" & SQLPrepare("/" & .lblPath.Text) & "'," & _
            "'" & SQLPrepare(.sFTPItem) & "'," & _
            oMarsTask.GetOrderID(ScheduleID)
        End With

        SQL = "INSERT INTO TASKS (" & cols & ") VALUES (" & vals & ")"

        clsMarsData._WriteData(SQL)

        oTask = New frmTaskRunWhen

        If ShowAfter = True Then
            oTask.SetTaskRunWhen(0)
        End If

    End Function

    ''' <summary>
    ''' Loads the task row and fills the browser. It reconnects so the saved file can be reselected,
    ''' shows the dialog, and then rewrites the same row by TaskID.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oRecord As ADODB.Recordset
        Dim oData As New clsMarsData
        Dim oTask As frmTaskRunWhen
        Dim sFile As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRecord = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The fields are filled only when a matching row exists. Otherwise the dialog opens with
        ' its empty defaults.
        If oRecord Is Nothing = False AndAlso oRecord.EOF = False Then

            txtName.Text = oRecord("taskname").Value
            sFile = oRecord("filelist").Value

            If ftpBrowser Is Nothing Then
                ftpBrowser = New ucFTPBrowser

                ftpBrowser.Left = 8
                ftpBrowser.Top = 16
                ftpBrowser.Visible = True

                With Page1
                    .Controls.Add(ftpBrowser)
                End With
            End If

            With ftpBrowser
                .txtServerAddress.Text = oRecord("ftpserver").Value
                .txtPort.Text = oRecord("ftpport").Value
                .txtUserName.Text = oRecord("ftpuser").Value
                .txtPassword.Text = oRecord("ftppassword").Value
                .lblPath.Text = oRecord("ftpdirectory").Value

                ' Connecting and listing the saved folder lets the stored file name be matched
                ' against lsvFTP. If the connection fails, nothing is preselected.
                .Connect()

                If .oFTP.Connected = True Then

                    .oFTP.ChangeCurrentFolder(.lblPath.Text)

                    .GetDirContent()

                    ' Only the first item whose text equals the stored name is selected.
                    For Each oItem As ListViewItem In ftpBrowser.lsvFTP.Items
                        If oItem.Text = sFile Then
                            oItem.Selected = True
                            Exit For
                        End If
                    Next
                End If

            End With

        End If

        If oRecord IsNot Nothing Then oRecord.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        With ftpBrowser
            ' The file is read back from the browser, so the user's current choice replaces the
            ' stored one.
            sFile = .sFTPItem


            SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & Val(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare("/" & .lblPath.Text.TrimStart("/"c)) & "'," & _
            "FileList = '" & SQLPrepare(sFile) & "'"

        End With

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oTask = New frmTaskRunWhen

        If ShowAfter = True Then
            oTask.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    ''' <summary>
    ''' This runs however the dialog closes, so the FTP session opened while browsing is dropped
    ''' before ShowDialog returns to the caller.
    ''' </summary>
    Private Sub frmTaskFTPDeleteFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ftpBrowser.oFTP.Connected = True Then
            ftpBrowser.oFTP.Disconnect()
        End If
    End Sub
End Class
