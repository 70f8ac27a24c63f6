' Stand-in for Quiksoft EasyMail .NET, POP3 part (Quiksoft.EasyMail.POP3): real POP3 through the MailKit package.
Imports System.IO

Namespace Global.Quiksoft.EasyMail.POP3

    ''' <summary>Holds the licence key the program sets; it is only stored, never checked.</summary>
    Public NotInheritable Class License
        Public Shared Property Key As String
    End Class

    ''' <summary>Auto lets the client pick (SASL, APOP or USER/PASS); AUTH insists on the SASL AUTH command.</summary>
    Public Enum AuthMode
        Auto
        AUTH
    End Enum

    ''' <summary>Never raised: licence keys are not checked.</summary>
    Public Class LicenseException
        Inherits Exception
    End Class

    Public Class POP3AuthenticationException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class POP3ConnectionException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class POP3ProtocolException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>A POP3 session on port 110 without TLS; messages are numbered from 1.</summary>
    Public Class POP3
        Private ReadOnly client As New MailKit.Net.Pop3.Pop3Client

        Public Sub Connect(server As String)
            Run(Sub() client.Connect(server, 110, MailKit.Security.SecureSocketOptions.None))
        End Sub

        Public Sub Login(user As String, password As String, mode As AuthMode)
            Run(Sub()
                    If mode = AuthMode.AUTH AndAlso client.AuthenticationMechanisms.Count = 0 Then
                        Throw New MailKit.Security.AuthenticationException("The server offers no AUTH mechanism.")
                    End If
                    client.Authenticate(user, password)
                End Sub)
        End Sub

        Public Sub DownloadMessage(messageNumber As Integer, output As Stream)
            Run(Sub() client.GetStream(messageNumber - 1).CopyTo(output))
        End Sub

        Public Sub Disconnect()
            Run(Sub() client.Disconnect(True))
        End Sub

        Private Shared Sub Run(action As Action)
            Try
                action()
            Catch ex As MailKit.Security.AuthenticationException
                Throw New POP3AuthenticationException(ex.Message, ex)
            Catch ex As MailKit.Net.Pop3.Pop3CommandException
                Throw New POP3ProtocolException(ex.Message, ex)
            Catch ex As MailKit.Net.Pop3.Pop3ProtocolException
                Throw New POP3ProtocolException(ex.Message, ex)
            Catch ex As Net.Sockets.SocketException
                Throw New POP3ConnectionException(ex.Message, ex)
            Catch ex As IOException
                Throw New POP3ConnectionException(ex.Message, ex)
            End Try
        End Sub
    End Class

End Namespace
