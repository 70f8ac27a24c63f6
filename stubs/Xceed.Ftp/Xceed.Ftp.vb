' Stand-in for the Xceed FTP for .NET library (Xceed.Ftp): real FTP through the FluentFTP package.
Imports System.IO

Namespace Global.Xceed.Ftp

    ''' <summary>Holds the licence key the program sets; it is only stored, never checked.</summary>
    Public Class Licenser
        Public Shared Property LicenseKey As String
    End Class

    Public Enum FtpItemType
        File
        Folder
        Link
    End Enum

    Public Class FtpItemInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property Type As FtpItemType
        Public ReadOnly Property DateTime As Date
        Public ReadOnly Property Size As Long

        Friend Sub New(item As FluentFTP.FtpListItem)
            Name = item.Name
            Select Case item.Type
                Case FluentFTP.FtpObjectType.Directory : Type = FtpItemType.Folder
                Case FluentFTP.FtpObjectType.Link : Type = FtpItemType.Link
                Case Else : Type = FtpItemType.File
            End Select
            DateTime = item.Modified
            Size = item.Size
        End Sub
    End Class

    Public Class FtpItemInfoList
        Inherits List(Of FtpItemInfo)
    End Class

    ''' <summary>
    ''' One FTP session. FluentFTP logs in as part of its own Connect, so Connect here only checks
    ''' that a server answers on host:port, and Login opens the FluentFTP session with the credentials.
    ''' </summary>
    Public Class FtpClient
        Private host As String
        Private port As Integer
        Private ftp As FluentFTP.FtpClient

        Public ReadOnly Property Connected As Boolean
            Get
                Return host IsNot Nothing AndAlso (ftp Is Nothing OrElse ftp.IsConnected)
            End Get
        End Property

        Public Sub Connect(host As String, port As Integer)
            Disconnect()
            Using probe As New System.Net.Sockets.TcpClient(host, port)
            End Using
            Me.host = host
            Me.port = port
        End Sub

        Public Sub Login(user As String, password As String)
            ftp = New FluentFTP.FtpClient(host, user, password, port)
            ftp.Config.SanitizeTraversal = False ' lets ChangeToParentFolder send "CWD .."
            ftp.Connect()
        End Sub

        Public Sub Disconnect()
            host = Nothing
            If ftp Is Nothing Then Return
            If ftp.IsConnected Then ftp.Disconnect()
            ftp.Dispose()
            ftp = Nothing
        End Sub

        Public Function GetFolderContents() As FtpItemInfoList
            Dim list As New FtpItemInfoList
            For Each item In ftp.GetListing()
                list.Add(New FtpItemInfo(item))
            Next
            Return list
        End Function

        Public Sub ChangeCurrentFolder(folder As String)
            ftp.SetWorkingDirectory(folder)
        End Sub

        Public Sub ChangeToParentFolder()
            ftp.SetWorkingDirectory("..")
        End Sub

        Public Sub CreateFolder(folder As String)
            ftp.CreateDirectory(folder, False)
        End Sub

        ''' <summary>A recursive delete removes the folder with everything in it.</summary>
        Public Sub DeleteFolder(folder As String, recursive As Boolean)
            If recursive Then
                ftp.DeleteDirectory(folder)
            Else
                Dim reply = ftp.Execute("RMD " & folder)
                If Not reply.Success Then Throw New FluentFTP.Exceptions.FtpCommandException(reply)
            End If
        End Sub

        Public Sub DeleteFile(file As String)
            ftp.DeleteFile(file)
        End Sub

        ''' <summary>Sends a local file into the current folder under its own name.</summary>
        Public Sub SendFile(localPath As String)
            If ftp.UploadFile(localPath, Path.GetFileName(localPath), FluentFTP.FtpRemoteExists.Overwrite) = FluentFTP.FtpStatus.Failed Then
                Throw New IOException("Upload of " & localPath & " failed.")
            End If
        End Sub

        Public Sub ReceiveFile(remoteFile As String, localPath As String)
            If ftp.DownloadFile(localPath, remoteFile, FluentFTP.FtpLocalExists.Overwrite) = FluentFTP.FtpStatus.Failed Then
                Throw New IOException("Download of " & remoteFile & " failed.")
            End If
        End Sub
    End Class

End Namespace
