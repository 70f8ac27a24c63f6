' Stand-in for CDO 1.21 (the MAPI library). Outlook/Exchange behind it is a host program, so the
' message store is plain folders:
'   <LocalApplicationData>/mapi-profiles/<profile>/   one folder per profile; a logon without a
'       profile name but with ProfileInfo "server" & vbLf & "alias" (an Exchange mailbox) uses the
'       folder "<alias>@<server>". Logon fails (MAPI_E_LOGON_FAILED) when the folder is missing.
'   <profile>/Sent/           a sent message lands here as a MIME (.eml) file, written with MimeKit.
'   <profile>/contacts.txt    the address book: one "Name <address>" a line.
' The Redemption stand-in sends through Message.Submit below; ProfMan lists the profile folders.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Redemption")>

Namespace Global.MAPI

    Public Enum CdoDefaultFolderTypes
        CdoDefaultFolderSentItems = 3
    End Enum

    <ComVisible(True), ProgId("MAPI.Session")>
    Public Class Session
        Private profileDir As String

        Public ReadOnly Property Version As String = "1.21"

        ''' <summary>Every argument may be left out (or be Missing.Value), as in CDO.</summary>
        Public Sub Logon(Optional ProfileName As Object = Nothing, Optional ProfilePassword As Object = Nothing,
                         Optional ShowDialog As Object = Nothing, Optional NewSession As Object = Nothing,
                         Optional ParentWindow As Object = Nothing, Optional NoMail As Object = Nothing,
                         Optional ProfileInfo As Object = Nothing)
            Dim name = Given(ProfileName)
            Dim info = Given(ProfileInfo).Replace(vbCr, "").Split(ChrW(10))
            If name = "" AndAlso info.Length = 2 Then name = info(1).Trim() & "@" & info(0).Trim()
            Dim folder = Path.Combine(ProfilesRoot, name)
            If name = "" OrElse Not Directory.Exists(folder) Then
                Throw New COMException("[Collaboration Data Objects - [MAPI_E_LOGON_FAILED(80040111)]]: no profile folder " & folder, &H80040111)
            End If
            profileDir = folder
        End Sub

        Public Sub Logoff()
            profileDir = Nothing
        End Sub

        Public ReadOnly Property Outbox As Folder
            Get
                Return New Folder(Me, Path.Combine(Store, "Outbox"))
            End Get
        End Property

        Public Function GetDefaultFolder(folderType As CdoDefaultFolderTypes) As Folder
            If folderType <> CdoDefaultFolderTypes.CdoDefaultFolderSentItems Then Throw New ArgumentOutOfRangeException(NameOf(folderType))
            Return New Folder(Me, Path.Combine(Store, "Sent"))
        End Function

        ''' <summary>Shows the contacts of contacts.txt and returns the ones ticked; closing the window cancels.</summary>
        Public Function AddressBook() As Recipients
            Dim contacts = Recipients.FromFile(Path.Combine(Store, "contacts.txt"))
            Dim list As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
            For n = 1 To contacts.Count
                list.Items.Add(contacts.Item(n).Name & " <" & contacts.Item(n).Address & ">")
            Next
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Using form As New Form With {.Text = "Address Book", .Width = 360, .Height = 400, .StartPosition = FormStartPosition.CenterScreen, .AcceptButton = ok}
                form.Controls.Add(list)
                form.Controls.Add(ok)
                If form.ShowDialog() <> DialogResult.OK Then Throw New COMException("MAPI_E_USER_CANCEL", &H80040113)
            End Using
            Dim chosen As New Recipients
            For Each i As Integer In list.CheckedIndices
                chosen.Add(contacts.Item(i + 1).Name, contacts.Item(i + 1).Address)
            Next
            Return chosen
        End Function

        Friend Shared ReadOnly Property ProfilesRoot As String =
            Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "mapi-profiles")

        ''' <summary>The logged-on profile's folder.</summary>
        Friend ReadOnly Property Store As String
            Get
                If profileDir Is Nothing Then Throw New COMException("MAPI_E_NOT_INITIALIZED: not logged on", &H80040605)
                Return profileDir
            End Get
        End Property

        Private Shared Function Given(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is Reflection.Missing Then Return ""
            Return CStr(value)
        End Function
    End Class

    Public Class Folder
        Friend ReadOnly Session As Session
        ''' <summary>MAPI properties by tag; PR_ENTRYID holds the folder's path.</summary>
        Friend ReadOnly Props As New Dictionary(Of Integer, Object)

        Public ReadOnly Property ID As String
        Public ReadOnly Property Messages As Messages

        Friend Sub New(session As Session, folderPath As String)
            Me.Session = session
            ID = folderPath
            Props(&HFFF0102) = Text.Encoding.UTF8.GetBytes(folderPath)
            Messages = New Messages(Me)
        End Sub
    End Class

    Public Class Messages
        Private ReadOnly folder As Folder

        Friend Sub New(folder As Folder)
            Me.folder = folder
        End Sub

        ''' <summary>A new message, held in memory until it is sent.</summary>
        Public Function Add() As Message
            Return New Message(folder.Session)
        End Function
    End Class

    Public Class Message
        Friend ReadOnly Session As Session
        Friend ReadOnly Props As New Dictionary(Of Integer, Object)

        Public Property Recipients As New Recipients

        Friend Sub New(session As Session)
            Me.Session = session
        End Sub

        ''' <summary>
        ''' Sends the message: each recipient is resolved (an address as it is, a name through
        ''' contacts.txt) and the MIME message is written into the profile's Sent folder.
        ''' </summary>
        Friend Sub Submit(subject As String, body As String, attachments As IEnumerable(Of String))
            Dim book = Recipients.FromFile(Path.Combine(Session.Store, "contacts.txt"))
            Dim mime As New MimeKit.MimeMessage
            For n = 1 To Recipients.Count
                Dim r = Recipients.Item(n)
                Dim address As MimeKit.MailboxAddress = Nothing
                If r.Address <> "" Then
                    address = New MimeKit.MailboxAddress(r.Name, r.Address)
                Else
                    Dim known = book.Find(r.Name)
                    If known IsNot Nothing Then
                        address = New MimeKit.MailboxAddress(If(known.Name = known.Address, "", known.Name), known.Address)
                    ElseIf Not r.Name.Contains("@") OrElse Not MimeKit.MailboxAddress.TryParse(r.Name, address) Then
                        Throw New COMException("MAPI_E_NOT_FOUND: unresolved recipient '" & r.Name & "'", &H8004010F)
                    End If
                End If
                Select Case r.Type
                    Case 2 : mime.Cc.Add(address)
                    Case 3 : mime.Bcc.Add(address)
                    Case Else : mime.To.Add(address)
                End Select
            Next
            mime.Subject = If(subject, "")
            Dim builder As New MimeKit.BodyBuilder With {.TextBody = If(body, "")}
            For Each file In attachments
                ' The program's paths use "\", no separator here: the name is what follows the last one.
                builder.Attachments.Add(file.Substring(file.LastIndexOfAny({"\"c, "/"c}) + 1), IO.File.ReadAllBytes(file))
            Next
            mime.Body = builder.ToMessageBody()
            Dim sent = Path.Combine(Session.Store, "Sent")
            Directory.CreateDirectory(sent)
            mime.WriteTo(Path.Combine(sent, Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".eml"))
        End Sub
    End Class

    ''' <summary>1-based, as in CDO. Type 1 = To, 2 = Cc, 3 = Bcc.</summary>
    Public Class Recipients
        Private ReadOnly list As New List(Of Recipient)

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Public ReadOnly Property Item(index As Integer) As Recipient
            Get
                Return list(index - 1)
            End Get
        End Property

        Public Function Add(Optional Name As Object = Nothing, Optional Address As Object = Nothing, Optional Type As Object = 1) As Recipient
            Dim r As New Recipient(If(CStr(Name), ""), If(CStr(Address), ""), CInt(Type))
            list.Add(r)
            Return r
        End Function

        Friend Function Find(name As String) As Recipient
            Return list.Find(Function(r) String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase) OrElse
                                         String.Equals(r.Address, name, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Reads an address-book file of "Name &lt;address&gt;" lines; a missing file is an empty book.</summary>
        Friend Shared Function FromFile(file As String) As Recipients
            Dim book As New Recipients
            If IO.File.Exists(file) Then
                For Each line In IO.File.ReadAllLines(file)
                    Dim mailbox As MimeKit.MailboxAddress = Nothing
                    If line.Trim() <> "" AndAlso MimeKit.MailboxAddress.TryParse(line, mailbox) Then
                        book.Add(If(mailbox.Name <> "", mailbox.Name, mailbox.Address), mailbox.Address)
                    End If
                Next
            End If
            Return book
        End Function
    End Class

    Public Class Recipient
        Public ReadOnly Property Name As String
        Friend ReadOnly Address As String
        Friend ReadOnly Type As Integer

        Friend Sub New(name As String, address As String, type As Integer)
            Me.Name = name
            Me.Address = address
            Me.Type = type
        End Sub
    End Class

    ''' <summary>Only declared by the program, never used.</summary>
    Public Class Field
    End Class

    ''' <summary>CDO's creatable class name; the same session.</summary>
    Public Class SessionClass
        Inherits Session
    End Class

End Namespace
