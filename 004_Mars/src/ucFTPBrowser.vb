Imports Xceed.Ftp

''' <summary>
''' Lets a user connect to an FTP server, browse its folders in a list view and pick one file or
''' folder name for the hosting screen. The connect button toggles between connecting and
''' disconnecting, and its own caption text is the state it checks. Connect and every folder change
''' end by calling GetDirContent, which rebuilds the list from the server's current folder. sPath
''' tracks that folder as a relative path ending in a slash, and it must change in step with each
''' ChangeCurrentFolder or ChangeToParentFolder call. Selecting a row fills sFTPItem or sFTPFolder
''' and empties the other.
''' </summary>
Public Class ucFTPBrowser

	''' <summary>
	''' Relative path of the current folder below the login folder, with each segment followed by a
	''' slash, such as "pub/docs/". It starts as Nothing, and only the disconnect branch of the
	''' button resets it to an empty string.
	''' </summary>
	Public sPath As String
	''' <summary>
	''' Name of the selected file. It is empty when a folder or the up row is selected.
	''' </summary>
	Public sFTPItem As String
	Public sFTPFolder As String

    ''' <summary>
    ''' One client is reused across connects, so Connect closes any live session on it before
    ''' connecting again.
    ''' </summary>
    Public WithEvents oFTP As Xceed.Ftp.FtpClient
	
    Sub New()
        MyBase.New()
		
		Licenser.LicenseKey = "YOUR-XCEED-FTP-LICENSE-KEY"
        oFTP = New FtpClient
		
		
		'This call is required by the Windows Form Designer.
        InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call
		
	End Sub

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        ' The caption doubles as the connection state, so the captions set here, in Connect and in
        ' Disconnect must match this literal exactly.
        If cmdConnect.Text = "Connect..." Then
            ' Fields are checked in order and only the first empty one is flagged. The port is not
            ' checked because Connect falls back to 21.
            If txtServerAddress.Text.Length = 0 Then
                ep.SetError(txtServerAddress, "Please enter the FTP Server address")
                txtServerAddress.Focus()
                Exit Sub
            ElseIf txtUserName.Text.Length = 0 Then
                ep.SetError(txtUserName, "Please provide the username")
                txtUserName.Focus()
                Exit Sub
            ElseIf txtPassword.Text.Length = 0 Then
                ep.SetError(txtPassword, "Please enter the password")
                txtPassword.Focus()
                Exit Sub
            Else
                If Connect() = True Then
                    Me.lblPath.Text = Me.sPath
                    Me.cmdConnect.Text = "Disconnect..."
                End If
            End If
        Else
            ' Disconnect swallows any error, so the list, path and caption are cleared whether or
            ' not the server call succeeded.
            Me.Disconnect()
            Me.lsvFTP.Items.Clear()
            Me.sPath = ""
            Me.lblPath.Text = ""
            Me.cmdConnect.Text = "Connect..."
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when connecting, logging in and listing all succeed. Any exception is
    ''' passed to _ErrorHandle and returns False, which leaves the caption as it was.
    ''' </summary>
    Public Function Connect() As Boolean
        Try
            Dim nPort As Int32
            Dim oUI As New clsMarsUI
            nPort = 0
            If oFTP.Connected = True Then
                oFTP.Disconnect()
            End If

            oUI._BusyProgress(25, "Connecting to FTP Server...", False)
            Try
                ' A port that doesn't parse, such as "ftp" or an empty box, falls back to 21.
                nPort = Int32.Parse(txtPort.Text)
            Catch ex As Exception
                nPort = 21
            End Try
            oFTP.Connect(Me.txtServerAddress.Text, nPort)
            oUI._BusyProgress(50, "Connected, logging in...", False)
			If oFTP.Connected = True Then
                oFTP.Login(txtUserName.Text, txtPassword.Text)
            End If
            oUI._BusyProgress(75, "Retrieving folder contents...", False)
            GetDirContent()
            oUI._BusyProgress(90, "Caching folder listing...", False)
            oUI._BusyProgress(100, "Ready", True)

            cmdConnect.Text = "Disconnect..."

            Return True
        Catch ex As Exception
            _ErrorHandle("Could not connect to the specified FTP Server.", Err.Number, "ucFTPBrowser.Connect", _GetLineNumber(ex.StackTrace), "Please check the provided port number and provided credentials")
            Return False
        End Try
    End Function

    Public Sub Disconnect()
        Try
            oFTP.Disconnect()
            cmdConnect.Text = "Connect..."
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Row 0 is always the "..." entry tagged Up, followed by one row per server item in listing
    ''' order. Folders and links get Tag "Folder" and image 1, and everything else gets Tag "File"
    ''' and image 3.
    ''' </summary>
    Public Function GetDirContent()
        Dim i As Integer = 0

        lsvFTP.Items.Clear()

        Dim oItem As FtpItemInfo
        Dim arrList As FtpItemInfoList = oFTP.GetFolderContents
        Dim sType As String

        Me.lsvFTP.Items.Add("...", 0) '0 - UP
        Me.lsvFTP.Items.Item(0).Tag = "Up"

        For Each oItem In arrList
            If oItem.Type = FtpItemType.Folder Or oItem.Type = FtpItemType.Link Then
                i = 1
                sType = "Folder"
            Else
                i = 3
                sType = "File"
            End If

            Dim itm As New ListViewItem
            With itm
                .Text = oItem.Name
                .Tag = sType
                .ImageIndex = i

                With .SubItems
                    .Add(oItem.DateTime)
                    .Add(oItem.Size)
                End With
            End With
            Me.lsvFTP.Items.Add(itm)
        Next
    End Function

    Private Sub txtServerAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerAddress.TextChanged
        ' Typing into a box clears the error marker the connect button set on it.
        ep.SetError(sender, "")
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub lsvFTP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvFTP.SelectedIndexChanged
        'we'll push the selected item back to the GET form
        If lsvFTP.SelectedItems.Count = 0 Then Exit Sub
        Dim lsvItem As ListViewItem = lsvFTP.SelectedItems(0)

        ' The row's Tag decides the result: a file clears the folder, a folder clears the file,
        ' and the up row clears both.
        If lsvItem.Tag = "File" Then
            sFTPItem = lsvItem.Text
            sFTPFolder = ""
        ElseIf lsvItem.Tag = "Folder" Then
            sFTPFolder = lsvItem.Text
            sFTPItem = ""
        Else
            sFTPItem = ""
            sFTPFolder = ""
        End If
        
    End Sub

    Private Sub lsvFTP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvFTP.DoubleClick
        If lsvFTP.SelectedItems.Count = 0 Then Exit Sub
        If oFTP.Connected = False Then
            MessageBox.Show("MARS is not connected to the FTP Server", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim lsvItem As ListViewItem = lsvFTP.SelectedItems(0)
            Dim i As String() 'shows the folder hierachy that we're in
            Dim x As Integer
            ' The server folder changes first, and only then is the name plus a slash appended to
            ' sPath.
            If lsvItem.Tag = "Folder" Then
                Try
                    oFTP.ChangeCurrentFolder(lsvItem.Text)
                    sPath &= lsvItem.Text & "/"
                    Me.lblPath.Text = sPath
                    GetDirContent()
                Catch ex As Exception
                    _ErrorHandle(ex.Message, Err.Number, "ucFTPBrowser.lsvFTP_DoubleClick", 0, "")
                End Try
            ElseIf lsvItem.Tag = "Up" Then
                Try
                    ' An empty or unset sPath is the login folder, so the server folder is not moved.
                    If String.IsNullOrEmpty(sPath) Then Exit Sub
                    oFTP.ChangeToParentFolder()
                    ' Drops the last segment. For example, "a/b/" splits to {"a","b",""} with
                    ' upper bound 2, so only index 0 is kept and sPath becomes "a/". An empty
                    ' sPath splits to one element, the loop doesn't run, and sPath stays empty.
                    i = sPath.Split("/"c)

                    sPath = ""
                    For x = 0 To i.GetUpperBound(0) - 2
                        sPath &= i(x) & "/"
                    Next

                    Me.lblPath.Text = sPath
                    GetDirContent()
                Catch ex As Exception
                    _ErrorHandle(ex.Message, Err.Number, "ucFTPBrowser.lsvFTP_DoubleClick", 0, "")
                End Try
            End If
        End If
    End Sub

    Private Sub ucFTPBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
