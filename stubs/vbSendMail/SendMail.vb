' Stand-in for the vbSendMail COM component (ProgId vbSendMail.clsSendMail): implements the interop
' interface vbSendMail.clsSendMail from 001_vbSendMail and sends the mail over SMTP with MailKit.
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports MailKit.Net.Pop3
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit

Namespace vbSendMailStub

    <ComVisible(True), ProgId("vbSendMail.clsSendMail")>
    Public Class SendMail
        Implements vbSendMail.clsSendMail

        Public Event SendSuccesful As vbSendMail.__clsSendMail_SendSuccesfulEventHandler Implements vbSendMail.clsSendMail.SendSuccesful
        Public Event SendFailed As vbSendMail.__clsSendMail_SendFailedEventHandler Implements vbSendMail.clsSendMail.SendFailed
        Public Event Status As vbSendMail.__clsSendMail_StatusEventHandler Implements vbSendMail.clsSendMail.Status
        Public Event Progress As vbSendMail.__clsSendMail_ProgressEventHandler Implements vbSendMail.clsSendMail.Progress

        Public Property Subject As String = "" Implements vbSendMail.clsSendMail.Subject
        Public Property [from] As String = "" Implements vbSendMail.clsSendMail.from
        Public Property FromDisplayName As String = "" Implements vbSendMail.clsSendMail.FromDisplayName
        Public Property CcDisplayName As String = "" Implements vbSendMail.clsSendMail.CcDisplayName
        Public Property CcRecipient As String = "" Implements vbSendMail.clsSendMail.CcRecipient
        Public Property EncodeType As vbSendMail.ENCODE_METHOD = vbSendMail.ENCODE_METHOD.MIME_ENCODE Implements vbSendMail.clsSendMail.EncodeType
        Public Property Recipient As String = "" Implements vbSendMail.clsSendMail.Recipient
        Public Property RecipientDisplayName As String = "" Implements vbSendMail.clsSendMail.RecipientDisplayName
        Public Property ReplyToAddress As String = "" Implements vbSendMail.clsSendMail.ReplyToAddress
        Public Property Message As String = "" Implements vbSendMail.clsSendMail.Message
        Public Property SMTPPort As Integer = 25 Implements vbSendMail.clsSendMail.SMTPPort
        ''' <summary>
        ''' EmailAddressValidation, SMTPHostValidation, ConnectRetry, PersistentSettings and
        ''' ContentBase are only stored in this stub, and nothing reads them. Addresses and the host
        ''' are never checked before sending, a failed connection is not retried, and settings are
        ''' not kept between runs, unlike vbSendMail, which acts on these settings.
        ''' </summary>
        Public Property EmailAddressValidation As vbSendMail.VALIDATE_METHOD = vbSendMail.VALIDATE_METHOD.VALIDATE_SYNTAX Implements vbSendMail.clsSendMail.EmailAddressValidation
        Public Property SMTPHostValidation As vbSendMail.VALIDATE_HOST_METHOD = vbSendMail.VALIDATE_HOST_METHOD.VALIDATE_HOST_NONE Implements vbSendMail.clsSendMail.SMTPHostValidation
        Public Property Attachment As String = "" Implements vbSendMail.clsSendMail.Attachment
        Public Property ConnectTimeout As Integer = 10 Implements vbSendMail.clsSendMail.ConnectTimeout
        Public Property MessageTimeout As Integer = 60 Implements vbSendMail.clsSendMail.MessageTimeout
        Public Property ConnectRetry As Integer Implements vbSendMail.clsSendMail.ConnectRetry
        Public Property PersistentSettings As Boolean Implements vbSendMail.clsSendMail.PersistentSettings
        Public Property Username As String = "" Implements vbSendMail.clsSendMail.Username
        Public Property Password As String = "" Implements vbSendMail.clsSendMail.Password
        Public Property UseAuthentication As Boolean Implements vbSendMail.clsSendMail.UseAuthentication
        Public Property ContentBase As String = "" Implements vbSendMail.clsSendMail.ContentBase
        Public Property AsHTML As Boolean Implements vbSendMail.clsSendMail.AsHTML
        Public Property BccRecipient As String = "" Implements vbSendMail.clsSendMail.BccRecipient
        Public Property Delimiter As String = ";" Implements vbSendMail.clsSendMail.Delimiter
        Public Property Priority As vbSendMail.MAIL_PRIORITY = vbSendMail.MAIL_PRIORITY.NORMAL_PRIORITY Implements vbSendMail.clsSendMail.Priority
        Public Property Receipt As Boolean Implements vbSendMail.clsSendMail.Receipt
        Public Property UsePopAuthentication As Boolean Implements vbSendMail.clsSendMail.UsePopAuthentication

        Private sSMTPHost As String = ""
        Private sPOP3Host As String = ""
        Private oClient As SmtpClient

        Public Function get_SMTPHost() As String Implements vbSendMail.clsSendMail.get_SMTPHost
            Return sSMTPHost
        End Function

        Public Sub set_SMTPHost(ByRef p0 As String) Implements vbSendMail.clsSendMail.set_SMTPHost
            sSMTPHost = p0
        End Sub

        Public Function get_POP3Host() As String Implements vbSendMail.clsSendMail.get_POP3Host
            Return sPOP3Host
        End Function

        Public Sub set_POP3Host(ByRef p0 As String) Implements vbSendMail.clsSendMail.set_POP3Host
            sPOP3Host = p0
        End Sub

        ' Opens the SMTP session (POP3 logon first when UsePopAuthentication); Send reuses it.
        Public Function Connect() As Boolean Implements vbSendMail.clsSendMail.Connect
            Try
                OpenSession()
                Return True
            Catch ex As Exception
                Say(ex.Message)
                Return False
            End Try
        End Function

        Public Sub Disconnect() Implements vbSendMail.clsSendMail.Disconnect
            If oClient Is Nothing Then Return
            Try
                If oClient.IsConnected Then oClient.Disconnect(True)
            Catch
            End Try
            oClient.Dispose()
            oClient = Nothing
        End Sub

        Public Sub Shutdown() Implements vbSendMail.clsSendMail.Shutdown
            Disconnect()
        End Sub

        ' Sends the message; the outcome comes back as SendSuccesful or SendFailed(explanation).
        Public Sub Send() Implements vbSendMail.clsSendMail.Send
            Dim bOwnSession As Boolean = oClient Is Nothing
            Try
                Dim msg = BuildMessage()
                Report(0)
                If bOwnSession Then OpenSession()
                Say("Sending message")
                oClient.Timeout = MessageTimeout * 1000
                oClient.Send(msg)
                Report(100)
                Say("Message sent")
                If bOwnSession Then Disconnect()
                RaiseEvent SendSuccesful()
            Catch ex As Exception
                If bOwnSession Then Disconnect()
                Dim sExplanation As String = ex.Message
                RaiseEvent SendFailed(sExplanation)
            End Try
        End Sub

        Public Function IsValidEmailAddress(ByRef AddressString As String) As Object Implements vbSendMail.clsSendMail.IsValidEmailAddress
            Dim oAddress As MailboxAddress = Nothing
            Return MailboxAddress.TryParse(AddressString, oAddress) AndAlso oAddress.Address.Contains("@")
        End Function

        ' No ICMP here: the host cannot be pinged.
        Public Function Ping(ByRef Address As String, Optional ByRef RoundTripTime As String = "", Optional ByRef DataSize As String = "", Optional ByRef DataMatch As Boolean = False) As Boolean Implements vbSendMail.clsSendMail.Ping
            Return False
        End Function

        Public Function GetIPHost() As String Implements vbSendMail.clsSendMail.GetIPHost
            Return Dns.GetHostName()
        End Function

        Public Function GetIPAddress(ByRef sHostName As String) As String Implements vbSendMail.clsSendMail.GetIPAddress
            Try
                Dim sHost = If(String.IsNullOrEmpty(sHostName), Dns.GetHostName(), sHostName)
                For Each oIP In Dns.GetHostAddresses(sHost)
                    If oIP.AddressFamily = Sockets.AddressFamily.InterNetwork Then Return oIP.ToString()
                Next
            Catch
            End Try
            Return ""
        End Function

        Public Function GetContentType(strFile As String, Optional ByRef strDefault As String = "application/octet-stream") As String Implements vbSendMail.clsSendMail.GetContentType
            Dim sType = MimeTypes.GetMimeType(strFile)
            Return If(sType = "application/octet-stream", strDefault, sType)
        End Function

        ' No DNS MX lookup here: nothing is found.
        Public Function MXQuery(Optional ByRef IPDomain As String = "") As String Implements vbSendMail.clsSendMail.MXQuery
            Return ""
        End Function

        Public Function DecodeBase64String(str2Decode As String) As String Implements vbSendMail.clsSendMail.DecodeBase64String
            Return System.Text.Encoding.Default.GetString(Convert.FromBase64String(str2Decode))
        End Function

        Private Sub OpenSession()
            Disconnect()
            If UsePopAuthentication Then
                Say("Logging on to " & sPOP3Host)
                Using oPop As New Pop3Client()
                    oPop.Connect(sPOP3Host, 110, SecureSocketOptions.Auto)
                    oPop.Authenticate(Username, Password)
                    oPop.Disconnect(True)
                End Using
            End If
            Say("Connecting to " & sSMTPHost & ":" & SMTPPort)
            oClient = New SmtpClient()
            oClient.Timeout = ConnectTimeout * 1000
            oClient.Connect(sSMTPHost, SMTPPort, SecureSocketOptions.Auto)
            If UseAuthentication Then
                Say("Authenticating as " & Username)
                oClient.Authenticate(Username, Password)
            End If
            Say("Connected")
        End Sub

        Private Function BuildMessage() As MimeMessage
            Dim msg As New MimeMessage()
            msg.From.Add(New MailboxAddress(FromDisplayName, [from]))
            AddAddresses(msg.To, Recipient, RecipientDisplayName)
            AddAddresses(msg.Cc, CcRecipient, CcDisplayName)
            AddAddresses(msg.Bcc, BccRecipient, "")
            AddAddresses(msg.ReplyTo, ReplyToAddress, "")
            msg.Subject = Subject
            Select Case Priority
                Case vbSendMail.MAIL_PRIORITY.HIGH_PRIORITY : msg.Priority = MessagePriority.Urgent
                Case vbSendMail.MAIL_PRIORITY.LOW_PRIORITY : msg.Priority = MessagePriority.NonUrgent
            End Select
            If Receipt Then msg.Headers.Add("Disposition-Notification-To", [from])

            Dim oBody As New BodyBuilder()
            If AsHTML Then oBody.HtmlBody = Message Else oBody.TextBody = Message
            For Each sFile In Parts(Attachment)
                ' The program's paths use "\", no separator here: the name is what follows the last one.
                Dim oPart = oBody.Attachments.Add(sFile.Substring(sFile.LastIndexOfAny({"\"c, "/"c}) + 1), File.ReadAllBytes(sFile))
                If EncodeType = vbSendMail.ENCODE_METHOD.UU_ENCODE Then
                    CType(oPart, MimePart).ContentTransferEncoding = ContentEncoding.UUEncode
                End If
            Next
            msg.Body = oBody.ToMessageBody()
            Return msg
        End Function

        ' Adds each address of a Delimiter-separated list, with the display name in the same place of
        ' the names list.
        Private Sub AddAddresses(oList As InternetAddressList, sAddresses As String, sNames As String)
            Dim sNameList = If(sNames, "").Split(New String() {Delimiter}, StringSplitOptions.None)
            Dim i As Integer = 0
            For Each sAddress In Parts(sAddresses)
                Dim oAddress = MailboxAddress.Parse(sAddress)
                If String.IsNullOrEmpty(oAddress.Name) AndAlso i < sNameList.Length Then oAddress.Name = sNameList(i).Trim()
                oList.Add(oAddress)
                i += 1
            Next
        End Sub

        Private Function Parts(sList As String) As List(Of String)
            Dim oParts As New List(Of String)
            For Each sPart In If(sList, "").Split(New String() {Delimiter}, StringSplitOptions.RemoveEmptyEntries)
                If sPart.Trim() <> "" Then oParts.Add(sPart.Trim())
            Next
            Return oParts
        End Function

        Private Sub Say(sText As String)
            RaiseEvent Status(sText)
        End Sub

        Private Sub Report(nPercent As Integer)
            RaiseEvent Progress(nPercent)
        End Sub

    End Class

End Namespace
