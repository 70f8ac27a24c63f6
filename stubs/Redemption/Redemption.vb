' Stand-in for Redemption (Outlook Redemption, SafeMailItem and MAPIUtils). Outlook/Exchange behind
' MAPI is a host program, so this works on the plain message store of the MAPI (CDO) stand-in:
' profiles are folders under <LocalApplicationData>/mapi-profiles/<profile>/, a sent message lands
' as a MIME (.eml) file in <profile>/Sent/, and the address book is <profile>/contacts.txt (one
' "Name <address>" a line). See the top of stubs/MAPI/MAPI.vb.
Imports System.Runtime.InteropServices

Namespace Global.Redemption

    ''' <summary>Wraps a CDO message (Item): body, subject and attachments are set here, then Send.</summary>
    Public Class SafeMailItem
        Private ReadOnly props As New Dictionary(Of Integer, Object)

        Public Property Item As Object
        Public Property Text As String
        Public Property Subject As String
        Public ReadOnly Property Attachments As New Attachments

        ''' <summary>MAPI properties by tag; they are kept, and the plain store has no use for them.</summary>
        Public WriteOnly Property Fields(propTag As Integer) As Object
            Set(value As Object)
                props(propTag) = value
            End Set
        End Property

        ''' <summary>Sends at once: the message is written into the profile's Sent folder.</summary>
        Public Sub Send()
            DirectCast(Item, MAPI.Message).Submit(Subject, Text, Attachments.Files)
        End Sub
    End Class

    Public Class Attachments
        Friend ReadOnly Files As New List(Of String)

        ''' <summary>Source is the path of a file to attach.</summary>
        Public Sub Add(source As Object)
            Files.Add(CStr(source))
        End Sub
    End Class

    Public Class MAPIUtils
        ''' <summary>Reads one property of a CDO Folder or Message; a missing one is MAPI_E_NOT_FOUND.</summary>
        Public Function HrGetOneProp(mapiObject As Object, propTag As Integer) As Object
            Dim value As Object = Nothing
            If Not PropsOf(mapiObject).TryGetValue(propTag, value) Then Throw New COMException("MAPI_E_NOT_FOUND", &H8004010F)
            Return value
        End Function

        Public Sub HrSetOneProp(mapiObject As Object, propTag As Integer, value As Object, save As Boolean)
            PropsOf(mapiObject)(propTag) = value
        End Sub

        ''' <summary>Nothing waits for delivery: Send already wrote the message into the Sent folder.</summary>
        Public Sub DeliverNow()
        End Sub

        ''' <summary>Nothing to release.</summary>
        Public Sub Cleanup()
        End Sub

        Private Shared Function PropsOf(mapiObject As Object) As Dictionary(Of Integer, Object)
            If TypeOf mapiObject Is MAPI.Folder Then Return DirectCast(mapiObject, MAPI.Folder).Props
            Return DirectCast(mapiObject, MAPI.Message).Props
        End Function
    End Class

End Namespace
