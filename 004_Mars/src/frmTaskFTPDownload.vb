Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Threading

''' <summary>
''' Wizard form for an FTP download task: page one hosts an FTP browser for picking the server,
''' folder and file, page two picks the local folder and the overwrite option. AddTask and EditTask
''' show it modally and write the Tasks row only if the dialog was not cancelled.
''' </summary>
Public Class frmTaskFTPDownload
    Inherits Mars.frmTaskMaster
    ''' <summary>
    ''' Created on first need by either Load or EditTask, and shared by the page handlers, the save
    ''' code and the Closing handler.
    ''' </summary>
    Dim oFtp As ucFTPBrowser
    ''' <summary>
    ''' Wizard step: 0 shows Page1 and 1 shows Page2; Next and Back change the page only when the
    ''' step is 0 and 1 respectively.
    ''' </summary>
    Dim nStep As Int32 = 0
    ''' <summary>
    ''' Starts True and is cleared only by OK; AddTask and EditTask read it after ShowDialog returns
    ''' to decide whether to save.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim fPath As String = ""

        With fbd
            .ShowNewFolderButton = True
            .Description = "Please select the destination folder"
            .ShowDialog()
        End With

        With Me
            fPath = fbd.SelectedPath

            ' An empty SelectedPath leaves the current destination unchanged.
            If fPath = "" Then
                Return
            End If

            ' Ensures a trailing separator, so "C:\Data" is stored as "C:\Data\".
            If Not fPath.Substring(fPath.Length - 1, 1) = "\" Then fPath = fPath & "\"

            txtDirectory.Text = fPath
        End With


    End Sub

    Private Sub frmTaskFTPDownload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditTask runs before ShowDialog raises Load and may already have built and filled the
        ' browser, so a second one must not replace it.
        If oFtp Is Nothing Then
            oFtp = New ucFTPBrowser
            oFtp.Left = 8
            oFtp.Top = 16
            oFtp.Visible = True
            Page1.Controls.Add(oFtp)

        End If

        ' Page1 and Page2 share the same location, so the page in front is the visible wizard
        ' step.
        Page1.BringToFront()

        FormatForWinXP(Me)

    End Sub


    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 1
                Page1.BringToFront()
                cmdNext.Enabled = True
                cmdBack.Enabled = False
                cmdOK.Enabled = False
        End Select

        nStep -= 1

    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        With oFtp
            ' A button still reading "Connect..." is taken to mean no connection; these checks run
            ' before any page change, so Next cannot leave Page1 until a server is connected and a
            ' file is chosen.
            If .cmdConnect.Text = "Connect..." Then
                ep.SetError(Me.oFtp, "Please establish a connection to the FTP Server")
                Exit Sub
            ElseIf .sFTPItem = "" Then
                ep.SetError(Me.oFtp, "Please select the file to download")
                Exit Sub
            End If
        End With

        Select Case nStep
            Case 0
                Page2.BringToFront()
                ' Only two steps exist, so Next is disabled and OK becomes available on the last
                ' page.
                cmdNext.Enabled = False
                cmdBack.Enabled = True
                cmdOK.Enabled = True
        End Select

        nStep += 1

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK is enabled only on Page2; clearing UserCancel before closing lets the calling method
        ' go on to save.
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf txtDirectory.Text.Length = 0 Then
            ep.SetError(txtDirectory, "Please enter the destination directory")
            txtDirectory.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Blocks on the dialog, then inserts a new Tasks row. ScheduleID defaults to 99999 when the
    ''' caller passes none.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True) As Object
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        Dim SQL As String
        Dim cols As String
        Dim data As String
        Dim oData As New clsMarsData
        Dim nTaskID As Long
        Dim oTask As New clsMarsTask
        Dim oRunWhen As frmTaskRunWhen
        Dim FTPFileList As String

        With oFtp
            FTPFileList = .sFTPItem

            ' The new TaskID comes from the data layer before the row is built, so the INSERT
            ' supplies it explicitly.
            nTaskID = oData._CreateDataID()

            cols = "TaskID,ScheduleID,TaskType,TaskName,FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory," & _
            "Filelist,ProgramPath, ReplaceFiles,OrderID"

            ' Text values go through SQLPrepare inside single quotes and the port through
            ' PortValue; the checkbox becomes 1 or 0, and the browser path gets a leading slash,
            ' so "pub" is stored as "/pub".
            data = nTaskID & "," & _
            ScheduleID & ",'" & _
            "FTPDownload" & "','" & _
            SQLPrepare(txtName.Text) & "','" & _
            SQLPrepare(.txtServerAddress.Text) & "'," & _
            PortValue(.txtPort.Text) & ",'" & _
            SQLPrepare(.txtUserName.Text) & "','" & _
            SQLPrepare(.txtPassword.Text) & "','" & _
            SQLPrepare("/" & .lblPath.Text) & "','" & _
            SQLPrepare(FTPFileList) & "','" & _
            SQLPrepare(txtDirectory.Text) & "'," & _
            Convert.ToInt32(chkOverwrite.Checked) & "," & _
            oTask.GetOrderID(ScheduleID)

            SQL = "INSERT INTO TASKS (" & cols & ") VALUES (" & data & ")"

            oData._WriteData(SQL)

            oRunWhen = New frmTaskRunWhen

            If ShowAfter = True Then
                oRunWhen.SetTaskRunWhen(0)
            End If
        End With

    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oRunWhen As frmTaskRunWhen
        Dim FTPFileList As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The form is filled from the stored row before it is shown, so the user sees the saved
        ' settings.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtDirectory.Text = oRs("programpath").Value
            FTPFileList = oRs("filelist").Value

            chkOverwrite.Checked = Convert.ToBoolean(oRs("replacefiles").Value)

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

                ' The browser reconnects with the stored credentials; the folder listing and file
                ' reselection happen only if that connection succeeds.
                .Connect()

                If .oFTP.Connected = True Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)
                    .GetDirContent()

                    ' Reselects the first list entry whose text equals the stored file name
                    ' exactly.
                    For Each lsv As ListViewItem In oFtp.lsvFTP.Items
                        If lsv.Text = FTPFileList Then
                            lsv.Selected = True
                            Exit For
                        End If
                    Next

                End If
            End With


        End If

        If oRs Is Nothing = False Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Return

        ' The file selected in the browser when the dialog closes replaces the stored name.
        FTPFileList = oFtp.sFTPItem

        With oFtp
            SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & PortValue(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare("/" & .lblPath.Text.TrimStart("/"c)) & "'," & _
            "ProgramPath = '" & SQLPrepare(txtDirectory.Text) & "'," & _
            "ReplaceFiles = " & Convert.ToInt32(Me.chkOverwrite.Checked) & "," & _
            "FileList = '" & SQLPrepare(FTPFileList) & "'"

        End With

        ' Updates the existing row by TaskID, leaving ScheduleID, TaskType and OrderID unchanged.
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oRunWhen = New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult closes the dialog; this flag then tells the calling method to
        ' skip saving.
        UserCancel = True

    End Sub

    ''' <summary>
    ''' Returns SQL text: a numeric port such as "21" is written bare as 21, while other text such
    ''' as "abc" is quoted through SQLPrepare as 'abc'.
    ''' </summary>
    Private Function PortValue(ByVal port As String) As String
        Dim n As Integer
        If Integer.TryParse(port, n) Then Return n.ToString(System.Globalization.CultureInfo.InvariantCulture)
        Return "'" & SQLPrepare(port) & "'"
    End Function

    Private Sub frmTaskFTPDownload_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'disconnect from the server if we are connected
        With oFtp.oFTP
            ' Runs on every close, whether by OK or Cancel, so any open session is ended before
            ' control returns to AddTask or EditTask.
            If .Connected = True Then .Disconnect()
        End With
    End Sub
End Class
