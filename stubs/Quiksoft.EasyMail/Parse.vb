' Stand-in for Quiksoft EasyMail .NET, parsing part (Quiksoft.EasyMail.Parse): MIME parsing through the MimeKit package.
Imports System.IO

Namespace Global.Quiksoft.EasyMail.Parse

    Public Enum BodyPartFormat
        PlainText
        HTML
    End Enum

    ''' <summary>Never raised: licence keys are not checked.</summary>
    Public Class LicenseException
        Inherits Exception
    End Class

    Public Class InputStreamException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>Never raised: nothing here writes to a stream.</summary>
    Public Class OutputStreamException
        Inherits Exception
    End Class

    Public Class ParsingException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>One text body of a message (plain or HTML); attachments are not body parts.</summary>
    Public Class BodyPart
        Public ReadOnly Property Format As BodyPartFormat
        Public ReadOnly Property BodyText As String

        Friend Sub New(part As MimeKit.TextPart)
            Format = If(part.IsHtml, BodyPartFormat.HTML, BodyPartFormat.PlainText)
            BodyText = part.Text
        End Sub
    End Class

    ''' <summary>A message parsed from a stream holding its MIME text.</summary>
    Public Class EmailMessage
        Public ReadOnly Property Subject As String
        Public ReadOnly Property [Date] As Date
        Public ReadOnly Property MessageID As String
        Public ReadOnly Property BodyParts As New List(Of BodyPart)

        Public Sub New(input As Stream)
            Dim message As MimeKit.MimeMessage
            Try
                message = MimeKit.MimeMessage.Load(input)
            Catch ex As MimeKit.ParseException
                Throw New ParsingException(ex.Message, ex)
            Catch ex As IOException
                Throw New InputStreamException(ex.Message, ex)
            End Try
            Subject = If(message.Subject, "")
            [Date] = message.Date.LocalDateTime
            MessageID = If(message.MessageId, "")
            For Each part In message.BodyParts.OfType(Of MimeKit.TextPart)()
                If Not part.IsAttachment AndAlso (part.IsPlain OrElse part.IsHtml) Then BodyParts.Add(New BodyPart(part))
            Next
        End Sub
    End Class

End Namespace
