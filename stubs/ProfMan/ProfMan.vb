' Stand-in for ProfMan (the MAPI profile enumerator). MAPI here is the plain store of the MAPI (CDO)
' stand-in, where each profile is a folder under <LocalApplicationData>/mapi-profiles/.
Imports System.IO

Namespace Global.ProfMan

    ''' <summary>The profiles, 1-based, in name order.</summary>
    Public Class Profiles
        Private ReadOnly names As String() = {}

        Public Sub New()
            Dim root = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "mapi-profiles")
            If Directory.Exists(root) Then names = Directory.GetDirectories(root).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(n) n).ToArray()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return names.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Profile
            Get
                Return New Profile(names(index - 1))
            End Get
        End Property
    End Class

    Public Class Profile
        Public ReadOnly Property Name As String

        Friend Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace
