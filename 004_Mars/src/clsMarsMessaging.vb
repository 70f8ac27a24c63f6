Imports vbSendMail
Imports Redemption
Imports Microsoft.Win32
Imports Quiksoft.EasyMail.POP3
Imports Quiksoft.EasyMail.Parse
Imports Quiksoft.EasyMail.MIME


Partial Public Class clsMarsMessaging

    '==============
    '-- MAPI
    '============
    Private WithEvents oSMTP As clsSendMail

    ''' <summary>
    ''' Shared helper that reads settings from the local-machine registry for both SendMAPI and
    ''' OutlookAddresses.
    ''' </summary>
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' Decrypts the stored MAPI password in SendMAPI before it is passed to Logon.
    ''' </summary>
    Dim oSec As New clsMarsSecurity

    ''' <summary>
    ''' Receives the explanation text whenever oSMTP raises SendFailed.
    ''' </summary>
    Dim sSMTPErr As String

    ''' <summary>
    ''' Sends one message through CDO and Redemption. It reads the profile settings and logs on in a
    ''' new session, then builds the message in the Outbox with its To, CC and BCC recipients, body,
    ''' subject and attachments, and sends and delivers it at once. Success writes an EmailLog row
    ''' and returns True. Any error jumps to error1, which returns False and fills gErrorDesc and
    ''' gErrorNumber; only when LogFailure is True does it also store the whole call in SendWait.
    ''' ProcessEmailQueue passes False, so a failed retry never adds a second queue row.
    ''' </summary>
    Public Function SendMAPI(ByVal Addresses As String, _
                        ByVal Subject As String, _
                        ByVal Body As String, _
                        ByVal SendType As String, _
                        Optional ByVal Attach As String = "", _
                        Optional ByVal Numattach As Integer = 0, _
                        Optional ByVal Extras As String = "", _
                        Optional ByVal SendCC As String = "", _
                        Optional ByVal SendBCC As String = "", _
                        Optional ByVal InBody As Boolean = False, _
                        Optional ByVal sFormat As String = "", _
                        Optional ByVal sName As String = "", _
                        Optional ByVal LogFailure As Boolean = True) As Boolean
        On Error GoTo error1

        Dim Send As MAPI.Message
        Dim Recs As MAPI.Recipients
        Dim oSession As MAPI.Session
        Dim x As Integer
        Dim I As Integer
        Dim sFile As String
        Dim sName2() As String
        Dim oMail As Redemption.SafeMailItem
        Dim sMAPIAlias As String
        Dim lFolder As Object
        Dim sType, bMAPIPassword, sMAPIProfile, sMAPIServer As String


        sMAPIProfile = oUI._ReadRegistry(Registry.LocalMachine, sKey, "MarsService", "")
        sMAPIProfile = oUI._ReadRegistry(Registry.LocalMachine, sKey, "MAPIProfile", "")
        ' All settings come from the key held in sKey; the password is kept encrypted there and
        ' decrypted before use.
        bMAPIPassword = oSec._Decrypt(oUI._ReadRegistry(Registry.LocalMachine, sKey, "MAPIPassword", ""))
        sType = oUI._ReadRegistry(Registry.LocalMachine, sKey, "MAPIType", "")
        sMAPIAlias = oUI._ReadRegistry(Registry.LocalMachine, sKey, "MAPIAlias", "")
        sMAPIServer = oUI._ReadRegistry(Registry.LocalMachine, sKey, "MAPIServer", "")


        oSession = New MAPI.SessionClass

        ' MAPIType "Single" logs on to the named profile with its password and no dialog. Any
        ' other value logs on without a profile, passing server and alias joined by a line feed as
        ' CDO's ProfileInfo argument, with NewSession and NoMail set.
        If sType = "Single" Then
            oSession.Logon(sMAPIProfile, bMAPIPassword, False, True)
        Else
            oSession.Logon(, , , True, , True, sMAPIServer & vbLf & sMAPIAlias)
        End If


        ' The message is created in the session's Outbox, and its Recipients collection receives
        ' every To, CC and BCC entry below.
        Send = oSession.Outbox.Messages.Add
        Recs = Send.Recipients

        ' Body, subject, attachments and sending all go through the Redemption SafeMailItem, which
        ' wraps the CDO message through Item.
        oMail = New Redemption.SafeMailItem
        With oMail
            lFolder = oSession.GetDefaultFolder(MAPI.CdoDefaultFolderTypes.CdoDefaultFolderSentItems).ID
            .Fields(&HE01000B) = True
            .Item = Send
        End With

        I = FindOccurence(Addresses, ";")

        If I = 0 Then I = 1

        ReDim sName2(I)

        For x = 1 To I
            sFile = sName2(x)
            sFile = GetDelimitedWord(Addresses, x, ";")

            Recs.Add(sFile)
        Next

        ' CC entries are added with recipient type 2 and BCC entries below with type 3, the CDO
        ' values for CC and BCC; entries added without a type default to To.
        If SendCC <> "" Then
            I = FindOccurence(SendCC, ";")

            If I = 0 Then I = 1

            ReDim sName2(I)

            For x = 1 To I
                sFile = sName2(x)
                sFile = GetDelimitedWord(SendCC, x, ";")

                Recs.Add(sFile, , 2)
            Next
        End If

        If SendBCC <> "" Then
            I = FindOccurence(SendBCC, ";")

            If I = 0 Then I = 1

            ReDim sName2(I)

            For x = 1 To I
                sFile = sName2(x)
                sFile = GetDelimitedWord(SendBCC, x, ";")

                Recs.Add(sFile, , 3)
            Next
        End If

        'FILL THE MESSAGE BODY
        If Not IsNothing(Body) Then
            oMail.Text = Body
        End If

        oMail.Subject = Subject

        ' "Single" attaches the one path in Attach. "Package" attaches every non-empty name in the
        ' shared rptFileNames array, which ProcessEmailQueue rebuilds from a queue row before
        ' retrying. Any other SendType adds no report attachment.
        If SendType = "Single" Then
            oMail.Attachments.Add(Attach.Clone)
        Else
            If SendType = "Package" Then
                For Each s As String In rptFileNames
                    If s.Length > 0 Then oMail.Attachments.Add(s)
                Next
            End If
        End If

        ' Extras holds extra attachment paths separated by ";", and the loop runs once per
        ' separator, so "a.pdf;b.pdf;" attaches words 1 and 2.
        If Extras <> "" Then
            For y As Integer = 1 To FindOccurence(Extras, ";")
                oMail.Attachments.Add(GetDelimitedWord(Extras, y, ";"))
            Next
        End If

        ' Copies a binary property read from the default Sent Items folder onto the outgoing CDO
        ' message before it is sent.
        Dim oMapiSet As New Redemption.MAPIUtils
        With oMapiSet
            .HrSetOneProp(Send, &HE0A0102, .HrGetOneProp(oSession.GetDefaultFolder(MAPI.CdoDefaultFolderTypes.CdoDefaultFolderSentItems), &HFFF0102), False)
        End With

        oMail.Send()

        ' DeliverNow asks MAPI to deliver pending outgoing messages immediately, and Cleanup
        ' releases the MAPIUtils object's resources.
        oMapiSet.DeliverNow()
        oMapiSet.Cleanup()
        oMail = Nothing

        ' The result is set before logging. EmailLog ignores its own errors, so a failed log write
        ' never turns a sent message into a failure.
        SendMAPI = True

        EmailLog(Addresses, Subject, sName)

        ' The session is logged off once the message is sent; a failed logoff does not change the
        ' result.
        On Error Resume Next
        oSession.Logoff()
        Exit Function
' Both branches set the same error text and number. They differ only in whether the message is
' queued for ProcessEmailQueue, with Err.Description kept as its LastResult.
error1:
        SendMAPI = False

        If LogFailure = True Then
            AddToMailQueue(Addresses, Subject, Body, SendType, Attach, Numattach, Extras, SendCC, SendBCC, sName, InBody, sFormat, Err.Description)
            gErrorDesc = "Report(s) were " & _
            "produced successfully but email failed with the following error: " & Err.Description
            gErrorNumber = Err.Number
        Else
            gErrorDesc = "Report(s) were " & _
            "produced successfully but email failed with the following error: " & Err.Description
            gErrorNumber = Err.Number
        End If

        ' The message is made only once the logon has succeeded.
        If Not Send Is Nothing Then oSession.Logoff()
    End Function

    ''' <summary>
    ''' Sends one message through the vbSendMail component with the SMTP settings saved by Options.
    ''' The arguments are those of SendMAPI, plus IncludeGraphs and MailFormat ("HTML" sends the
    ''' body as HTML). Success writes an EmailLog row and returns True. A failure returns False,
    ''' fills gErrorDesc and gErrorNumber and, when LogFailure is True, stores the call in SendWait.
    ''' </summary>
    Public Function SendSMTP(ByVal Addresses As String, _
                        ByVal Subject As String, _
                        ByVal Body As String, _
                        ByVal SendType As String, _
                        Optional ByVal Attach As String = "", _
                        Optional ByVal Numattach As Integer = 0, _
                        Optional ByVal Extras As String = "", _
                        Optional ByVal SendCC As String = "", _
                        Optional ByVal SendBCC As String = "", _
                        Optional ByVal sName As String = "", _
                        Optional ByVal InBody As Boolean = False, _
                        Optional ByVal sFormat As String = "", _
                        Optional ByVal LogFailure As Boolean = True, _
                        Optional ByVal IncludeGraphs As Boolean = True, _
                        Optional ByVal MailFormat As String = "TEXT") As Boolean
        Dim sFiles As String = ""
        Dim sUserID As String = oUI._ReadRegistry(Registry.LocalMachine, sKey, "SMTPUserID", "")

        Try
            sSMTPErr = ""
            oSMTP = CreateObject("vbSendMail.clsSendMail")

            ' InBody embeds the report's text (HTML or plain-text output) in the message sent; the
            ' report is then attached only when IncludeGraphs ("include attachment") is set. Body
            ' stays as given, so a queued retry embeds the report once.
            Dim sMessage As String = Body
            If InBody = True And SendType = "Single" Then sMessage &= vbCrLf & ReadTextFromFile(Attach)

            ' Same attachments as SendMAPI: the one report for "Single", every report file for
            ' "Package", then the extra paths.
            If SendType = "Single" And Attach <> "" And (InBody = False Or IncludeGraphs = True) Then
                sFiles = Attach & ";"
            ElseIf SendType = "Package" And Not rptFileNames Is Nothing Then
                For Each s As String In rptFileNames
                    If s.Length > 0 Then sFiles &= s & ";"
                Next
            End If

            If Extras <> "" Then sFiles &= Extras

            With oSMTP
                .set_SMTPHost(CStr(oUI._ReadRegistry(Registry.LocalMachine, sKey, "SMTPServer", "")))
                .from = oUI._ReadRegistry(Registry.LocalMachine, sKey, "SMTPSenderAddress", "")
                .FromDisplayName = oUI._ReadRegistry(Registry.LocalMachine, sKey, "SMTPSenderName", "")
                .ConnectTimeout = oUI._ReadRegistry(Registry.LocalMachine, sKey, "SMTPTimeout", 30)
                .Delimiter = ";"
                .Recipient = Addresses
                .CcRecipient = SendCC
                .BccRecipient = SendBCC
                .Subject = Subject
                .Message = sMessage
                .AsHTML = (MailFormat.ToUpper = "HTML")
                .Attachment = sFiles

                If sUserID.Length > 0 Then
                    .UseAuthentication = True
                    .Username = sUserID
                    .Password = oSec._Decrypt(oUI._ReadRegistry(Registry.LocalMachine, sKey, "SMTPPassword", ""))
                End If

                .Send()
            End With

            If sSMTPErr.Length > 0 Then Throw New Exception(sSMTPErr)

            SendSMTP = True

            EmailLog(Addresses, Subject, sName)
        Catch ex As Exception
            SendSMTP = False

            If LogFailure = True Then
                AddToMailQueue(Addresses, Subject, Body, SendType, Attach, Numattach, Extras, SendCC, SendBCC, sName, InBody, sFormat, ex.Message)
            End If

            gErrorDesc = "Report(s) were " & _
            "produced successfully but email failed with the following error: " & ex.Message
            gErrorNumber = Err.Number
        End Try
    End Function

    Public Function FTPReport(ByVal sServerName As String, ByVal sUserID As String, ByVal sPassword As String, ByVal sFilename As String, ByVal sPath As String, ByVal sTitle As String) As Boolean
        Dim oFTP As New NIBLACK.ASPFTP

        With oFTP
            '-- set server name
            .sServerName = Replace(sServerName, "ftp://", "")
            '-- set user ID (if any)
            .sUserID = sUserID
            '-- set password (if any)
            .sPassword = sPassword

            '-- attempt connection
            If .bConnect Then

                '-- set current directory
                .bSetCurrentDir(sPath)

                '-- set transfer type
                .lTransferType = 1

                '-- put file
                If .bPutFile(sFilename, ExtractFileName(sFilename)) Then
                    FTPReport = True
                Else
                    FTPReport = False
                    gErrorDesc = "Put Failed: " & .sError
                    gErrorNumber = -24051976
                End If
                oFTP = Nothing

            Else
                FTPReport = False
                '-- connection failure
                Dim sMessage As String

                sMessage = (.sError & ": Connection failure. " & .sErrorDesc)
                gErrorDesc = sMessage
            End If
        End With

    End Function


    ''' <summary>
    ''' Raised by oSMTP; the explanation is kept in sSMTPErr for later reading.
    ''' </summary>
    Private Sub oSMTP_SendFailed(ByRef Explanation As String) Handles oSMTP.SendFailed
        sSMTPErr = Explanation
    End Sub

    ''' <summary>
    ''' Lets the user pick recipients from the MAPI address book and appends each chosen display
    ''' name, followed by ";", to txtBox's existing text. It logs on with the profile and encrypted
    ''' password stored under the product's own registry key rather than sKey. Any error other than
    ''' the one resumed below goes to _ErrorHandle.
    ''' </summary>
    Public Sub OutlookAddresses(ByVal txtBox As TextBox)
        On Error GoTo ErrHandler
        Dim oMail As MAPI.Message
        Dim oAdd As MAPI.Recipient
        Dim nCount As Integer
        Dim oFields As MAPI.Field
        Dim oSession As MAPI.Session
        Dim sProfile As String
        Dim sPassword As String

        Dim oSec As New clsMarsSecurity

        Const E_ACCESSDENIED = &H80070005
        Const MAPI_E_FAILONEPROVIDER = &H80040115
        Const MAPI_E_USER_CANCEL = &H80040113
        Const MAPI_E_NOT_INITIALIZED = &H80040605
        Const MAPI_E_LOGON_FAILED = &H80040111
        Const MAPI_E_NETWORK_FAILURE = &H80040116
        Const INSUFFICIENT_RESOURCES = &H8007000E

        sProfile = oUI._ReadRegistry(Registry.LocalMachine, "Software\SelreTor\" & Application.ProductName, "MAPIProfile", "")
        sPassword = oSec._Decrypt(oUI._ReadRegistry(Registry.LocalMachine, "Software\SelreTor\" & Application.ProductName, "MAPIPassword", ""))

        'logon to a new mapi session
        oSession = CreateObject("MAPI.Session")
        oSession.Logon(sProfile, sPassword, False, True)

        oMail = oSession.Outbox.Messages.Add
        ' CDO's AddressBook shows the address-book dialog and returns the recipients the user
        ' chose. They are stored on an Outbox message that is never sent here, only so they can be
        ' read back.
        oMail.Recipients = oSession.AddressBook()

        ' CDO collections are 1-based, so the loop runs from 1 to Count.
        For nCount = 1 To oMail.Recipients.Count
            txtBox.Text &= oMail.Recipients.Item(nCount).name & ";"
        Next

        'clean up
        oSession.Logoff()
        oSession = Nothing
        oMail = Nothing
        oAdd = Nothing
        oFields = Nothing

        Exit Sub
ErrHandler:
        ' -2147221229 is the signed form of MAPI_E_USER_CANCEL declared above. A cancelled dialog
        ' therefore resumes at the statement after the one that raised it instead of reporting an
        ' error.
        If Err.Number = -2147221229 Then Resume Next
        ' A logon failure is reported with a fixed message; every other error passes its own
        ' description.
        If Err.Description Like "*MAPI_E_LOGON_FAILED*" Then
            _ErrorHandle("Logon into MAPI system failed.", Err.Number, "clsMarsMessaging.OutlookAddresses", _
            0, "")
        Else
            _ErrorHandle(Err.Description, Err.Number, "cmsMarsMessaging.OutlookAddresses", 0)
        End If
    End Sub
#Region "Email Log"
    ''' <summary>
    ''' Writes one EmailLog row with a new ID, the schedule name, recipients, subject and the
    ''' database's Now() as send time. Single quotes are doubled, so Bob's report becomes 'Bob''s
    ''' report' inside the literal. On Error Resume Next makes any failure silent.
    ''' </summary>
    Public Sub EmailLog(ByVal SendTo As String, ByVal Subject As String, Optional ByVal sName As String = "")
        On Error Resume Next

        Dim cols As String
        Dim vals As String
        Dim SQL As String
        Dim oData As New clsMarsData

        cols = "LogID,ScheduleName,SendTo,Subject,DateSent"

        vals = oData._CreateDataID() & ",'" & sName.Replace("'", "''") & "','" & SendTo.Replace("'", "''") & "','" & Subject.Replace("'", "''") & _
        "', Now()"

        SQL = "INSERT INTO EmailLog (" & cols & ") VALUES (" & vals & ")"

        oData._WriteData(SQL)

    End Sub
#End Region

#Region "Add to Mail Queue"
    ''' <summary>
    ''' Stores every SendMAPI argument as one SendWait row so ProcessEmailQueue can replay the send
    ''' later. The shared rptFileNames array is flattened with "|" after each name, so
    ''' {"a.pdf","b.pdf"} becomes "a.pdf|b.pdf|". sError becomes LastResult, and the attempt time
    ''' comes from the database's Now(). Text values pass through SQLPrepare; Numattach is written
    ''' unquoted and InBody as the quoted 1 or 0 that ProcessEmailQueue reads.
    ''' </summary>
    Public Sub AddToMailQueue(ByVal Addresses As String, _
                            ByVal Subject As String, _
                            ByVal Body As String, _
                            ByVal SendType As String, _
                            Optional ByVal Attach As String = "", _
                            Optional ByVal Numattach As Integer = 0, _
                            Optional ByVal Extras As String = "", _
                            Optional ByVal SendCC As String = "", _
                            Optional ByVal SendBCC As String = "", _
                            Optional ByVal sName As String = "", _
                            Optional ByVal InBody As Boolean = False, _
                            Optional ByVal sFormat As String = "", _
                            Optional ByVal sError As String = "")

        Dim oData As New clsMarsData
        Dim Cols As String
        Dim vals As String
        Dim Sql As String
        Dim sFileList As String = ""
        If rptFileNames IsNot Nothing Then
            For Each sFile As String In rptFileNames
                sFileList &= sFile & "|"
            Next
        End If

        Cols = "QueueNumber,Addresses,Subject,Body,SendType,Attach,NumAttach,Extras,SendCC,SendBcc,sName,InBody,sFormat,FileList,LastResult,LastAttempt"

        vals = oData._CreateDataID() & ",'" & SQLPrepare(Addresses) & "','" & SQLPrepare(Subject) & "','" & SQLPrepare(Body) & "','" & SQLPrepare(SendType) & "','" & _
        SQLPrepare(Attach) & "'," & Numattach & ",'" & SQLPrepare(Extras) & "','" & SQLPrepare(SendCC) & "','" & SQLPrepare(SendBCC) & "','" & _
        SQLPrepare(sName) & "','" & Convert.ToInt32(InBody) & "','" & SQLPrepare(sFormat) & "','" & SQLPrepare(sFileList) & "','" & SQLPrepare(sError) & "',Now()"

        Sql = "INSERT INTO SendWait (" & Cols & ") VALUES(" & vals & ")"

        oData._WriteData(Sql)
    End Sub
#End Region

#Region "Process Mail Queue"
    ''' <summary>
    ''' Retries every queued message. Each SendWait row is read back into the send arguments,
    ''' rptFileNames is rebuilt from FileList, and the message goes out through SendMAPI or SendSMTP
    ''' according to MailType. LogFailure is False on both calls, so a failure leaves the existing
    ''' row in place instead of adding another. A row is deleted only after a successful send. No
    ''' return value is assigned.
    ''' </summary>
    Public Function ProcessEmailQueue()
        Dim oData As New clsMarsData
        Dim sSQL As String = "SELECT * FROM SendWait"
        Dim Rs As ADODB.Recordset
        Dim Addresses As String
        Dim Subject As String
        Dim Body As String
        Dim SendType As String
        Dim Attach As String
        Dim NumAttach As String
        Dim Extras As String
        Dim SendTo As String
        Dim SendCC As String
        Dim SendBcc As String
        Dim sName As String
        Dim InBody As String
        Dim sFormat As String
        Dim sFiles As String
        Dim sFile As String
        Dim nCount As Integer = 0
        Dim nID As Int32
        Dim useMAPI As Boolean

        Rs = oData._GetData(sSQL)

        If Not Rs Is Nothing Then

            Do While Rs.EOF = False
                Addresses = Rs.Fields("addresses").Value
                Subject = Rs.Fields("subject").Value
                Body = Rs.Fields("body").Value
                SendType = Rs.Fields("sendtype").Value
                Attach = Rs.Fields("attach").Value
                NumAttach = Rs.Fields("numattach").Value
                ' A non-numeric attachment count falls back to 0.
                If Not IsNumeric(NumAttach) Then NumAttach = 0
                Extras = Rs.Fields("extras").Value
                ' The queued CC list is read into SendTo, which both send calls receive in the CC
                ' position.
                SendTo = Rs.Fields("sendcc").Value
                SendBcc = Rs.Fields("sendbcc").Value
                sName = Rs.Fields("sname").Value
                InBody = Rs.Fields("inbody").Value
                ' InBody is reduced to 0 or 1 before CBool: a non-numeric value or anything above
                ' 1 becomes 0, so "1" gives True and "5" gives False.
                If Not IsNumeric(InBody) Then InBody = 0 Else If Convert.ToInt32(InBody) > 1 Then InBody = 0
                sFormat = Rs.Fields("sformat").Value
                sFiles = Rs.Fields("filelist").Value

                '-- reconstruct the report file names
                If sFiles.Length > 0 Then
                    nCount = 0
                    For Each s As String In sFiles.Split("|")

                        ReDim Preserve rptFileNames(nCount)

                        rptFileNames(nCount) = s

                        nCount += 1
                    Next
                Else
                    rptFileNames = New String() {}
                End If

                nID = Rs.Fields("queuenumber").Value


                ' useMAPI holds the send result of whichever transport is used, MAPI or SMTP.
                If MailType = gMailType.MAPI Then
                    useMAPI = SendMAPI(Addresses, Subject, Body, SendType, _
                                        Attach, NumAttach, Extras, SendTo, SendBcc, _
                                        CBool(InBody), sFormat, sName, False)
                ElseIf MailType = gMailType.SMTP Or MailType = gMailType.MarsMail Then
                    useMAPI = Me.SendSMTP(Addresses, Subject, Body, SendType, _
                                    Attach, NumAttach, Extras, SendTo, SendBcc, sName, CBool(InBody), sFormat, _
                                    False, True, "TEXT")
                End If

                If useMAPI = True Then
                    oData._WriteData("DELETE FROM SendWait WHERE QueueNumber =" & nID)
                End If

                Rs.MoveNext()
            Loop

        End If

        oData._DisposeRecordset(Rs)
    End Function
#End Region

#Region "Resolve Address"
    Public Function ResolveEmailAddress(ByVal sIn As String) As String
        Dim sAdd As String
        Dim sVal As String
        Dim lsAdd() As String
        Dim Rs As ADODB.Recordset
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim sType As String
        Dim oDI As frmDataItems
        Dim nCount As Integer = 0

        If sIn.Length = 0 Then Return String.Empty

        For Each s As String In sIn.Split(";")
            If s.Length > 0 Then
                sType = s.Substring(0, Math.Min(4, s.Length)).ToLower
            Else
                Continue For
            End If

            ReDim Preserve lsAdd(nCount)

            Select Case sType
                Case "<[f]" '-- read from file
                    ' Removes the tag and every ">" character to leave the file path.
                    s = s.Replace("<[f]", String.Empty).Replace(">", String.Empty)

                    lsAdd(nCount) = ReadTextFromFile(s)

                Case "<[a]" '-- address book
                    s = s.Replace("<[a]", String.Empty).Replace(">", String.Empty)
                    SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON " & _
                    "c.ContactID = d.ContactID WHERE c.ContactName = '" & SQLPrepare(s) & "'"

                    Rs = oData._GetData(SQL)

                    If Not Rs Is Nothing Then
                        Do While Rs.EOF = False
                            ' Each matching row adds its email address plus ";".
                            sVal = Rs("emailaddress").Value & ";"

                            ' A value with no "@" is taken as another contact name and resolved
                            ' recursively, so a group contact listing "Managers" expands through
                            ' ResolveEmailAddress("<[a]Managers>;").
                            If sVal.IndexOf("@") < 0 Then
                                sVal = sVal.Replace(";", String.Empty)

                                sVal = ResolveEmailAddress("<[a]" & sVal & ">;")
                            End If

                            Rs.MoveNext()

                            lsAdd(nCount) &= sVal
                        Loop

                        Rs.Close()
                    End If

                Case "<[d]" '-- datasource
                    oDI = New frmDataItems
                    ' The whole entry, tag included, is handed to _GetDataItemValue.
                    lsAdd(nCount) = oDI._GetDataItemValue(s) & ";"

                Case Else
                    lsAdd(nCount) = s

            End Select

            ' Adds a trailing ";" to each non-empty piece so the joined result keeps its
            ' separators; empty pieces stay empty and are skipped below.
            If lsAdd(nCount).EndsWith(";") = False And lsAdd(nCount).Length > 0 Then
                lsAdd(nCount) &= ";"
            End If

            nCount += 1

        Next

        ' When no entry was non-empty, as with ";;", lsAdd was never sized and the loop fails; the
        ' Catch turns that into an empty result. When entries exist but all resolved empty, sAdd
        ' is never assigned and Nothing is returned.
        Try

            For Each s As String In lsAdd
                If s.Length > 0 Then
                    sAdd &= s
                End If
            Next
        Catch
            sAdd = String.Empty
        End Try

        Return sAdd
    End Function
#End Region

#Region "pop3"
    ''' <summary>
    ''' Connects to a POP3 server, logs in, downloads message 1 into memory and parses it. It
    ''' returns a two-element array: index 0 holds the lowercased subject and index 1 the lowercased
    ''' text of every body part joined together. Library exceptions from connecting, logging in or
    ''' parsing are caught, and only an authentication failure shows a message box. In that case the
    ''' array holds whatever had been filled so far, with Nothing elsewhere.
    ''' </summary>
    Public Function DownloadMessageToMemoryStream( _
        ByVal mailserver As String, _
        ByVal username As String, _
        ByVal password As String) As String()


        '---licence pop3---
        Quiksoft.EasyMail.POP3.License.Key = "YOUR-LICENSE-KEY"


        '---use the POP3 control---
        Dim popClient As New Quiksoft.EasyMail.POP3.POP3

        '--- an array that will hold the subject and body---
        Dim sArray(1) As String

        Dim msgText As String


        Try
            '-- create a stream to hold the message in memory
            Dim oStream As New System.IO.MemoryStream

            '---connect to an existing POP3 server---
            popClient.Connect(mailserver)

            '--- login
            popClient.Login(username, password, AuthMode.AUTH)

            ' Download the first message.
            popClient.DownloadMessage(1, oStream)

            ' Writing the download advances the stream's position, so it is rewound to 0 for
            ' EmailMessage to parse from the start.
            oStream.Position = 0

            ' Create a MIME message from the stream.
            Dim eml As New Quiksoft.EasyMail.Parse.EmailMessage(oStream)

            ' Read the message.
            sArray(0) = eml.Subject.ToLower

            msgText = "Subject: " + eml.Subject + _
                "Date: " + eml.Date.ToString + _
                "Message ID: " + eml.MessageID

            ' Only plain-text parts are added to msgText, but the text of every part, in any
            ' format, is lowercased into sArray(1).
            For Each b As Quiksoft.EasyMail.Parse.BodyPart In eml.BodyParts
                If b.Format = BodyPartFormat.PlainText Then
                    msgText &= b.BodyText
                End If

                sArray(1) &= b.BodyText.ToLower
            Next

            '----disconnect---
            popClient.Disconnect()


            '-- release the memory stream
            oStream.Close()


        Catch ex As Quiksoft.EasyMail.POP3.LicenseException

        Catch ex As Quiksoft.EasyMail.POP3.POP3AuthenticationException
            '---Handle authentication exception
            MessageBox.Show("Authentication Exception: " + ex.Message)

        Catch ex As Quiksoft.EasyMail.POP3.POP3ConnectionException
            '---Handle connection exception

        Catch ex As Quiksoft.EasyMail.POP3.POP3ProtocolException
            '---Handle protocol error

        Catch ex As Quiksoft.EasyMail.Parse.LicenseException
            ' Your licence key does not include the Parse component,
            ' or has expired.

        Catch ex As Quiksoft.EasyMail.Parse.InputStreamException
            ' Handle Input error

        Catch ex As Quiksoft.EasyMail.Parse.OutputStreamException
            ' Handle Ouput errors
        Catch ex As Quiksoft.EasyMail.Parse.ParsingException
            ' An error has occurred while parsing a MIME stream.

        End Try

        ' Also returned after a caught exception, so callers must allow Nothing in either element.
        Return sArray
    End Function
#End Region

End Class
