' Stand-in for the NIBLACK ASPFTP component (NIBLACK.ASPFTP): real FTP through the FluentFTP package.

Namespace Global.NIBLACK

    ''' <summary>
    ''' Set the server and credentials, then bConnect logs in. A failing call returns False and
    ''' leaves the reason in sError (the FTP reply code, or the kind of failure) and sErrorDesc.
    ''' </summary>
    Public Class ASPFTP
        Public sServerName As String
        Public sUserID As String
        Public sPassword As String
        ''' <summary>1 = ASCII, 2 = binary (the WinInet FTP_TRANSFER_TYPE values).</summary>
        Public lTransferType As Integer = 2
        Public sError As String = ""
        Public sErrorDesc As String = ""

        Private ftp As FluentFTP.FtpClient

        Public Function bConnect() As Boolean
            Return Attempt(Sub()
                               ftp = New FluentFTP.FtpClient(sServerName, sUserID, sPassword)
                               ftp.Connect()
                           End Sub)
        End Function

        Public Function bSetCurrentDir(path As String) As Boolean
            Return Attempt(Sub() ftp.SetWorkingDirectory(path))
        End Function

        Public Function bPutFile(localPath As String, remoteName As String) As Boolean
            Return Attempt(Sub()
                               ftp.Config.UploadDataType = If(lTransferType = 1, FluentFTP.FtpDataType.ASCII, FluentFTP.FtpDataType.Binary)
                               If ftp.UploadFile(localPath, remoteName, FluentFTP.FtpRemoteExists.Overwrite) = FluentFTP.FtpStatus.Failed Then
                                   Throw New IO.IOException("Upload of " & localPath & " failed.")
                               End If
                           End Sub)
        End Function

        Private Function Attempt(action As Action) As Boolean
            Try
                action()
                sError = ""
                sErrorDesc = ""
                Return True
            Catch ex As FluentFTP.Exceptions.FtpCommandException
                sError = ex.CompletionCode
                sErrorDesc = ex.Message
            Catch ex As Exception
                sError = ex.GetType().Name
                sErrorDesc = ex.Message
            End Try
            Return False
        End Function
    End Class

End Namespace
