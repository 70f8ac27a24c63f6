' Checks Windows credentials, encrypts text to bytes and back with TripleDES using the class's
' fixed key and IV, and checks a user's password against the MarsUsers table. _Encrypt and
' _Decrypt are inverses only while key and iv stay unchanged, so stored bytes must be read back
' with the same values. A successful password check also sets the shared gRole.
Imports System.Security.Cryptography
Imports System.Text
Public Class clsMarsSecurity

    ' The 24-byte key and 8-byte IV that encrypt the stored mail passwords (the all-zero
    ' placeholders are a weak TripleDES key that .NET refuses).
    Private key() As Byte = {&H2F, &H7E, &H42, &H3, &H10, &HD6, &HA1, &HAD, &H9A, &HF5, &HA7, &H9C, &H9A, &H18, &H44, &H6A, &H5F, &H3A, &H93, &H82, &HDC, &H64, &HE, &H96}
    Private iv() As Byte = {&H48, &H17, &HE0, &H8D, &H2F, &HAB, &H4F, &HDF}
    Private Const LOGON32_LOGON_INTERACTIVE As Long = 2
    Private Const LOGON32_LOGON_NETWORK As Long = 3
    Private Const LOGON32_PROVIDER_DEFAULT As Long = 0
    Private Const LOGON32_PROVIDER_WINNT50 As Long = 3
    Private Const LOGON32_PROVIDER_WINNT40 As Long = 2
    Private Const LOGON32_PROVIDER_WINNT35 As Long = 1

    ''' <summary>
    ''' LogonUserA returns nonzero on success and writes a token handle into phToken, which must
    ''' then be released with CloseHandle.
    ''' </summary>
    Declare Function LogonUserA Lib "advapi32.dll" (ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As IntPtr) As Integer
    Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    Public Function _VerifyLogin(ByVal sUser As String, ByVal sPassword As String, ByVal sDomain As String) As Boolean
        Dim RetVal As Long
        Dim phToken As System.IntPtr

        ' Succeeds only if Windows accepts the name, domain and password for an interactive logon;
        ' the token is closed at once because only the yes/no outcome is kept.
        RetVal = LogonUserA(sUser, sDomain, sPassword, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, phToken)

        If RetVal = 0 Then
            Return False
        Else
            CloseHandle(phToken)
            Return True
        End If

    End Function

    Public Function _Encrypt(ByVal plainText As String) As Byte()

        Dim utf8encoder As UTF8Encoding = New UTF8Encoding()
        Dim inputInBytes() As Byte = utf8encoder.GetBytes(plainText)

        ' The provider's default CBC mode with PKCS7 padding rounds output up to the next multiple
        ' of 8, so 5 UTF-8 bytes give 8 and 8 bytes give 16.
        Dim cryptoProvider As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()
        Dim crytpTransform As ICryptoTransform = cryptoProvider.CreateEncryptor(key, iv)

        Dim memStream As System.IO.MemoryStream = New System.IO.MemoryStream
        Dim cryptStream As CryptoStream = New CryptoStream(memStream, crytpTransform, CryptoStreamMode.Write)
        cryptStream.Write(inputInBytes, 0, inputInBytes.Length)
        ' FlushFinalBlock writes the padded last block; without it the final block would be
        ' missing.
        cryptStream.FlushFinalBlock()

        memStream.Position = 0
        ' VB declares the upper bound, so Length-1 gives exactly Length bytes.
        Dim result(CInt(memStream.Length - 1)) As Byte

        memStream.Read(result, 0, CInt(memStream.Length))

        ' Closing the CryptoStream also closes memStream, so the bytes must be copied out first.
        cryptStream.Close()

        Return result

    End Function

    Public Function _Decrypt(ByVal inputInBytes() As Byte) As String

        Dim utf8encoder As UTF8Encoding = New UTF8Encoding()
        Dim cryptoProvider As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()
        Dim crytpTransform As ICryptoTransform = cryptoProvider.CreateDecryptor(key, iv)

        Dim memStream As System.IO.MemoryStream = New System.IO.MemoryStream

        Dim cryptStream As CryptoStream = New CryptoStream(memStream, crytpTransform, CryptoStreamMode.Write)

        cryptStream.Write(inputInBytes, 0, inputInBytes.Length)
        ' Here FlushFinalBlock removes the padding, and it can throw a CryptographicException for
        ' input not made with this key and IV.
        cryptStream.FlushFinalBlock()

        memStream.Position = 0
        ' An empty plaintext leaves Length at 0, and the bound of -1 yields an empty array and an
        ' empty string.
        Dim result(CInt(memStream.Length - 1)) As Byte
        memStream.Read(result, 0, CInt(memStream.Length))
        cryptStream.Close()

        Dim utf8Decoder As UTF8Encoding = New UTF8Encoding()
        Return utf8Decoder.GetString(result)

    End Function


    Public Function _ValidatePassword(ByVal sUserID As String, ByVal sPassword As String) As Boolean
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oCrypt As New clsMarsSecurity
        Dim oPass As String

        SQL = "SELECT Password, UserRole FROM MarsUsers WHERE " & _
        "UserID = '" & SQLPrepare(sUserID) & "'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            ' The stored password in column 0 is compared whole with the supplied one, and only on
            ' a match is column 1 copied into gRole.
            oPass = Decrypt(RemoveNull(oRs(0).Value), "<ENCRYPTION_KEY>")

            If oPass = sPassword Then
                _ValidatePassword = True
                gRole = oRs(1).Value
            Else
                _ValidatePassword = False
            End If
        Else
            ' No recordset or no row for the user both count as failure.
            _ValidatePassword = False
        End If

        If Not oRs Is Nothing Then oRs.Close()

        Return _ValidatePassword
    End Function


    ''' <summary>
    ''' Sums WatchWord's character codes into keyVal, then adds each PlainText character code times
    ''' keyVal: "ab" gives 195, so "A" gives 65*195=12675; order doesn't matter and empty input
    ''' gives 0.
    ''' </summary>
    Public Function iEnc(ByVal PlainText As String, ByVal WatchWord As String)

        Dim i As Integer

        Dim Numb As Long
        Dim keyVal As Long

        For i = 1 To Len(WatchWord)
            keyVal = keyVal + Asc(Mid(WatchWord, i, 1))
        Next i

        For i = 1 To Len(PlainText)
            Numb = Numb + (Asc(Mid(PlainText, i, 1)) * keyVal)
        Next

        Return Numb

    End Function
End Class
