' Exercises the program's mail paths end to end: against the fixture's SMTP and POP3 servers, and
' against MAPI profile folders on disk. Each test seeds a repository and registry settings through
' the helpers at the top. It then drives the scheduler classes or the forms, and reads back what
' the server received, the profile's Sent folder, or the EmailLog, SendWait and EventHistory
' tables. The constructor snapshots the program's registry key and Dispose restores it, so
' settings one test writes do not reach the next. Driving answers the modal dialogs a job opens,
' and rethrows any failure raised inside them once the job returns.
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The mail jobs (P, G1, G20, H11, L5, M2-M7, M13, N7-N9, Q1, I6, F9) against the test SMTP and
''' POP3 servers and the MAPI stand-in's profile folders.
''' </summary>
Public Class MailTests
    Implements IClassFixture(Of MailServers), IDisposable

    ''' <summary>
    ''' Shared by every test in the class; tests read Received for delivered mails, Mailbox for the
    ''' POP3 folder and Logins for accepted POP3 logins, and use RefuseSmtp to make SMTP refuse.
    ''' </summary>
    Private ReadOnly oServers As MailServers
    Private ReadOnly oData As New clsMarsData
    ''' <summary>
    ''' Registry values of the program key, by name, as they stood before the test; Dispose writes
    ''' them back.
    ''' </summary>
    Private ReadOnly oSaved As New Dictionary(Of String, Object)

    Public Sub New(ByVal oServers As MailServers)
        Dim oKey As RegistryKey = Registry.LocalMachine.CreateSubKey(sKey)

        Me.oServers = oServers
        ' Mails delivered before this test are read and dropped, so a later Received() holds only
        ' this test's mails; the calendar test relies on a second read coming back empty.
        oServers.Received()
        ' Snapshot of every value present now, taken before the test changes any.
        For Each sName As String In oKey.GetValueNames()
            oSaved(sName) = oKey.GetValue(sName)
        Next
    End Sub

    ''' <summary>Puts the settings back as the test found them, for the tests of other areas.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim oKey As RegistryKey = Registry.LocalMachine.CreateSubKey(sKey)

        For Each sName As String In oKey.GetValueNames()
            ' A value the test added is deleted; a value that existed before gets its old data
            ' back.
            If oSaved.ContainsKey(sName) Then oKey.SetValue(sName, oSaved(sName)) Else oKey.DeleteValue(sName)
        Next
        ' MailType and CustID are globals held apart from the registry, so they are reset here as
        ' well.
        MailType = gMailType.NONE
        CustID = 0
    End Sub

    Private Shared Sub Setting(ByVal sName As String, ByVal oValue As Object)
        ' CreateSubKey opens the key when it already exists, so this works on a fresh machine and
        ' overwrites one value otherwise.
        Registry.LocalMachine.CreateSubKey(sKey).SetValue(sName, oValue)
    End Sub

    Private Shared Function GetSetting(ByVal sName As String) As Object
        ' Returns Nothing when the value is absent; tests read only values the code under test has
        ' just saved.
        Return Registry.LocalMachine.OpenSubKey(sKey).GetValue(sName)
    End Function

    ''' <summary>A fresh repository and the SMTP settings Options saves, pointing at the test server.</summary>
    Private Function UseSmtp() As String
        ' The result is the new repository's folder, which tests use for report files and where
        ' the error log is expected.
        UseSmtp = NewRepository()
        Setting("MailType", "SMTP")
        Setting("SMTPServer", "127.0.0.1")
        Setting("SMTPSenderAddress", "mars@example.com")
        Setting("SMTPSenderName", "Mars Scheduler")
        Setting("SMTPUserID", "")
        Setting("SMTPTimeout", "30")
        Setting("EmailRetry", "0")
        ' The MailType global is set alongside the registry value; the Options test checks that
        ' saving the page sets both.
        MailType = gMailType.SMTP
    End Function

    ''' <summary>A MAPI stand-in profile folder with an address book; deleted by the caller.</summary>
    Private Shared Function NewProfile(ByVal sName As String) As String
        ' A profile is a folder named after it under local application data; the Options drop-down
        ' lists these folders, and sends land in a Sent subfolder.
        NewProfile = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "mapi-profiles", sName)
        Directory.CreateDirectory(NewProfile)
        ' Two address-book entries in "Name <address>" form, one per line, so "Anna Smith;"
        ' resolves to her address and item 1 of the address book is Bob Jones.
        File.WriteAllText(Path.Combine(NewProfile, "contacts.txt"), "Anna Smith <anna@example.com>" & vbLf & "Bob Jones <bob@example.com>" & vbLf)
    End Function

    ''' <summary>
    ''' Runs a job; each modal dialog it opens is handed once to onDialog (on the dialog's own message
    ''' loop), which returns False to have it closed with OK instead, as message boxes are.
    ''' </summary>
    Private Shared Sub Driving(ByVal job As Action, ByVal onDialog As Func(Of Form, Boolean))
        ' Each modal form is handed on once; without this list the 200 ms timer would pass the
        ' same open dialog to onDialog on every tick.
        Dim oSeen As New List(Of Form)
        ' A Windows Forms timer ticks on the UI thread and keeps ticking inside a modal dialog's
        ' own message loop, which is how dialogs opened deep inside job are reached.
        Dim oTimer As New Timer With {.Interval = 200}
        Dim oError As Exception = Nothing

        AddHandler oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        ' Modeless forms, hidden ones and ones already handled are
                                        ' skipped.
                                        If Not f.Modal OrElse Not f.Visible OrElse oSeen.Contains(f) Then Continue For
                                        oSeen.Add(f)
                                        ' BeginInvoke posts the handler to the dialog's queue
                                        ' instead of running it inside the tick, so the dialog is
                                        ' shown and ShowDialog is waiting when onDialog touches
                                        ' it.
                                        f.BeginInvoke(Sub()
                                                          Try
                                                              If onDialog(f) Then Return
                                                          Catch ex As Exception
                                                              ' An exception, such as a failed Assert, is kept
                                                              ' rather than thrown into the modal loop; the dialog
                                                              ' is then still closed with OK so the job can
                                                              ' return.
                                                              oError = ex
                                                          End Try
                                                          ' Reached when onDialog returns False or threw:
                                                          ' message boxes and unrelated dialogs are dismissed
                                                          ' as if OK were pressed.
                                                          f.DialogResult = DialogResult.OK
                                                          f.Close()
                                                      End Sub)
                                    Next
                                End Sub
        oTimer.Start()
        Try
            job()
        Finally
            ' Stopped in Finally so that a failing job leaves no timer reaching into later tests'
            ' forms.
            oTimer.Stop()
        End Try
        ' If several handlers failed, the last recorded exception is the one thrown.
        If oError IsNot Nothing Then Throw oError
    End Sub

    Private Shared Function Report(ByVal sDir As String) As String
        ' The file keeps an .mdb name but is created as a SQLite database by the sqlite3
        ' command-line tool.
        Report = Path.Combine(sDir, "sales.mdb")
        ' Sales gets one row, North 120; MSysReports maps the report "Sales Report" to that table,
        ' and MSysQueries is left empty. WaitForExit makes sure the file exists before the
        ' schedule opens it.
        Process.Start(New ProcessStartInfo("sqlite3", Report & " ""CREATE TABLE Sales (Region TEXT, Amount INTEGER); INSERT INTO Sales VALUES ('North', 120);" & _
            "CREATE TABLE MSysReports (Name TEXT, RecordSource TEXT); INSERT INTO MSysReports VALUES ('Sales Report', 'Sales'); CREATE TABLE MSysQueries (Name TEXT, SQL TEXT);""") With {.UseShellExecute = False}).WaitForExit()
    End Function

    <Fact>
    Public Sub EmailDestinationMailsTheReportEmbeddedAndAttached()
        Dim sDir As String = UseSmtp()

        ' The database path goes in through the ? parameter of Exec.
        Exec("INSERT INTO ReportAttr (ReportID,DatabasePath,ReportName,DatabasePassword,ReportTitle,SelectionFormula) VALUES (1,?,'Sales Report','','Sales','')", Report(sDir))
        ' Embed and IncludeAttach are both 1, so the same text report is expected both in the body
        ' and as an attachment.
        oData._WriteData("INSERT INTO DestinationAttr (DestinationID,DestinationType,SendTo,CC,BCC,Subject,Message,Extras,MailFormat,OutputFormat,CustomName,Embed,IncludeAttach,ReportID) VALUES " & _
            "(2,'Email','anna@example.com;','','','Sales figures','Figures below:','','TEXT','MS-DOS Text (*.txt)','',1,1,1)")

        Assert.True(New clsMarsReport()._RunSingleSchedule(1), gErrorDesc)

        Dim sMail As String = oServers.Received().Single()
        ' The server's X-Envelope-To header lists the envelope recipients joined by ';', so the
        ' order of To, Cc and Bcc can be checked.
        Assert.StartsWith("X-Envelope-To: anna@example.com;", sMail)
        Assert.Contains("Subject: Sales figures", sMail)
        ' Embedding puts the report after the message text: tab-separated columns, CRLF between
        ' rows, the header Region/Amount and then North 120.
        Assert.Contains("Figures below:" & vbCrLf & "Region" & vbTab & "Amount" & vbCrLf & "North" & vbTab & "120", sMail)
        ' The attachment takes the report title Sales and the .log extension the text format
        ' writes.
        Assert.Contains("filename=Sales.log", sMail)
        Assert.Equal("Sales figures", Scalar("SELECT Subject FROM EmailLog"))
    End Sub

    <Fact>
    Public Sub SendMailTaskSendsThroughSmtp()
        Dim sDir As String = UseSmtp()
        Dim sFile As String = Path.Combine(sDir, "figures.txt")

        File.WriteAllText(sFile, "42")
        ' ProgramPath carries the message format here (HTML), and FileList is a ';'-terminated
        ' list of files to attach.
        Exec("INSERT INTO Tasks (TaskID,ScheduleID,TaskType,SendTo,Cc,Bcc,Subject,Msg,FileList,ProgramPath,RunWhen,AfterType) VALUES " & _
            "(1,5,'SendMail','anna@example.com;','carl@example.com;','bob@example.com;','Weekly figures','See <b>attached</b>',?,'HTML','AFTER','Delivery')", sFile & ";")

        Call New clsMarsTask().ProcessTasks(5)

        Dim sMail As String = oServers.Received().Single()
        ' The Cc and Bcc addresses both reach the envelope after the To address, in that order.
        Assert.StartsWith("X-Envelope-To: anna@example.com;carl@example.com;bob@example.com;", sMail)
        Assert.Contains("Subject: Weekly figures", sMail)
        Assert.Contains("text/html", sMail)
        Assert.Contains("filename=figures.txt", sMail)
        Assert.Equal("Weekly figures", Scalar("SELECT Subject FROM EmailLog"))
    End Sub

    <Fact>
    Public Sub RefusedMailIsQueuedAndTheBackgroundPollRetriesIt()
        Dim sReport As String = Path.Combine(UseSmtp(), "Sales.txt")
        oData._WriteData("INSERT INTO Tasks (TaskID,ScheduleID,TaskType,SendTo,Cc,Bcc,Subject,Msg,FileList,ProgramPath,RunWhen,AfterType) VALUES " & _
            "(1,5,'SendMail','anna@example.com;','','','Queued','Body','','TEXT','AFTER','Delivery')")

        ' A second refused mail embeds its report in the body, and is retried so.
        File.WriteAllText(sReport, "Beta Pears 20")
        ' While the server refuses, the task's mail and the direct SendSMTP call below both end up
        ' in SendWait instead of going out.
        oServers.RefuseSmtp = True
        Try
            Call New clsMarsTask().ProcessTasks(5)
            ' The final True asks for the report to be embedded in the body; the retry must keep
            ' it embedded, and only once.
            Call New clsMarsMessaging().SendSMTP("bob@example.com;", "Embedded", "Body", "Single", sReport, 1, , , , "Weekly", True)
        Finally
            oServers.RefuseSmtp = False
        End Try

        ' The refused mail keeps its address list and a non-empty LastResult, and nothing reaches
        ' EmailLog until a mail really goes out.
        Assert.Equal("anna@example.com;", Scalar("SELECT Addresses FROM SendWait WHERE Subject = 'Queued'"))
        Assert.NotEqual("", Scalar("SELECT LastResult FROM SendWait"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM EmailLog"))

        ' A package queued with its report, then one queued with none: each is retried with its own.
        rptFileNames = {sReport}
        Call New clsMarsMessaging().AddToMailQueue("carl@example.com;", "Package", "Body", "Package")
        rptFileNames = Nothing
        Call New clsMarsMessaging().AddToMailQueue("dora@example.com;", "Empty package", "Body", "Package")

        ' Retries are turned on only now, so the poll below is what resends the queue.
        Setting("EmailRetry", "1")
        ' RunSchedule is private to frmBgApp, so one pass of the background poll is invoked by
        ' reflection on a new instance that is never shown.
        GetType(frmBgApp).GetMethod("RunSchedule", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New frmBgApp, Nothing)

        Dim sMails As String() = oServers.Received()
        Assert.Contains(sMails, Function(m) m.Contains("Subject: Queued"))
        ' The report must appear once after the body; a doubled "Beta Pears 20" would mean the
        ' retry embedded it again into a body that already held it.
        Assert.Contains(sMails, Function(m) m.Contains("Subject: Embedded") AndAlso m.Contains("Body" & vbCrLf & "Beta Pears 20") AndAlso Not m.Contains("Beta Pears 20" & vbCrLf & "Beta Pears 20"))
        ' The package mail carries Sales.txt and the empty one does not, so each queued row is
        ' retried with its own file list.
        Assert.Contains(sMails, Function(m) m.Contains("Subject: Package") AndAlso m.Contains("Sales.txt"))
        Assert.Contains(sMails, Function(m) m.Contains("Subject: Empty package") AndAlso Not m.Contains("Sales.txt"))
        ' Each row is removed from SendWait once its mail is sent.
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM SendWait"))
    End Sub

    <Fact>
    Public Sub MapiSendsThroughTheProfileAndResolvesNames()
        ' A random profile name keeps this folder apart from any other test's.
        Dim sProfile As String = NewProfile("mars-test-" & Guid.NewGuid.ToString("N"))
        Dim sDir As String = NewRepository()
        Dim sFile As String = Path.Combine(sDir, "figures.txt")

        Try
            Setting("MAPIProfile", Path.GetFileName(sProfile))
            ' The password is stored encrypted, as Options saves it.
            Setting("MAPIPassword", New clsMarsSecurity()._Encrypt("secret"))
            Setting("MAPIType", "Single")
            ' Without UseSmtp here, the global mail type is switched to MAPI directly.
            MailType = gMailType.MAPI
            File.WriteAllText(sFile, "42")
            Exec("INSERT INTO Tasks (TaskID,ScheduleID,TaskType,SendTo,Cc,Bcc,Subject,Msg,FileList,ProgramPath,RunWhen,AfterType) VALUES " & _
                "(1,5,'SendMail','Anna Smith;','bob@example.com;','','Weekly figures','See attached',?,'TEXT','AFTER','Delivery')", sFile & ";")

            Call New clsMarsTask().ProcessTasks(5)

            ' Exactly one file is expected in the profile's Sent folder, and the sent message is
            ' read from it.
            Dim sMail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(sProfile, "Sent")).Single())
            ' "Anna Smith;" is resolved through contacts.txt to a full address, and the bare Cc
            ' address is matched back to its display name.
            Assert.Contains("To: Anna Smith <anna@example.com>", sMail)
            Assert.Contains("Cc: Bob Jones <bob@example.com>", sMail)
            Assert.Contains("filename=figures.txt", sMail)
            ' EmailLog keeps the recipient as typed, not the resolved address.
            Assert.Equal("Anna Smith;", Scalar("SELECT SendTo FROM EmailLog"))
        Finally
            Directory.Delete(sProfile, True)
        End Try
    End Sub

    <Fact>
    Public Sub ErrorAlertsAreLoggedAndMailed()
        Dim sDir As String = UseSmtp()

        ' "Both" writes the error to the log file and mails it to the AlertWho list.
        Setting("ErrorHandle", "Both")
        Setting("AlertWho", "ops@example.com;")

        _ErrorHandle("Disk full", 5, "clsMarsReport._ProcessReport")

        ' The log is marserror.log in the repository folder that UseSmtp returned.
        Assert.Contains("Disk full", File.ReadAllText(Path.Combine(sDir, "marserror.log")))
        Dim sMail As String = oServers.Received().Single()
        Assert.StartsWith("X-Envelope-To: ops@example.com;", sMail)
        Assert.Contains("Subject: MARS Error Alert", sMail)
        Assert.Contains("Error Description: Disk full", sMail)
    End Sub

    <Fact>
    Public Sub OptionsTestsTheMailSettingsOnThePageAndSavesThem()
        UseSmtp()
        ' The server setting is blanked before the form loads, so the page starts unconfigured.
        Setting("SMTPServer", "")
        Dim oOpt As New frmOptions

        oOpt.Show()
        oOpt.cmbMailType.Text = "SMTP"
        oOpt.txtSMTPServer.Text = "127.0.0.1"
        oOpt.txtSMTPSenderAddress.Text = "reports@example.com"
        oOpt.txtSMTPSenderName.Text = "Reports"
        oOpt.txtSMTPUserID.Text = "mailer"
        oOpt.txtSMTPPassword.Text = "pw"
        oOpt.optErrorMail.Checked = True
        oOpt.txtErrorAlertWho.Text = "ops@example.com;"
        ' With the mail fields edited, OK stays disabled until a test mail has gone through.
        Assert.False(oOpt.cmdOK.Enabled)

        oServers.RefuseSmtp = True
        Try
            ' The refused test mail shows a box that Answering dismisses, and OK must stay
            ' disabled afterwards.
            Answering(Sub() oOpt.cmdMailTest.PerformClick())
        Finally
            oServers.RefuseSmtp = False
        End Try
        Assert.False(oOpt.cmdOK.Enabled)

        ' With the server accepting again, the same test sends one mail and enables OK.
        Answering(Sub() oOpt.cmdMailTest.PerformClick())
        Assert.True(oOpt.cmdOK.Enabled)
        Dim sMail As String = oServers.Received().Single()
        ' The test mail goes to the sender address typed on the page, and From carries the sender
        ' name typed there.
        Assert.StartsWith("X-Envelope-To: reports@example.com;", sMail)
        Assert.Contains("From: Reports <reports@example.com>", sMail)

        ' The global is reset so the last assertion proves that OK sets it from the page.
        MailType = gMailType.NONE
        oOpt.cmdOK.PerformClick()

        Assert.Equal("SMTP", GetSetting("MailType"))
        Assert.Equal("127.0.0.1", GetSetting("SMTPServer"))
        ' The password is saved encrypted; decrypting it gives back what was typed.
        Assert.Equal("pw", New clsMarsSecurity()._Decrypt(GetSetting("SMTPPassword")))
        ' The mail-only error option is saved as "Email".
        Assert.Equal("Email", GetSetting("ErrorHandle"))
        Assert.Equal("ops@example.com;", GetSetting("AlertWho"))
        Assert.Equal(gMailType.SMTP, MailType)
    End Sub

    <Fact>
    Public Sub ClearSettingsEmptiesTheMailPage()
        UseSmtp()
        Dim oOpt As New frmOptions

        oOpt.Show()
        ' Clearing resets the page to no mail type and an empty server.
        oOpt.cmdClearSettings.PerformClick()

        Assert.Equal("", oOpt.txtSMTPServer.Text)
        Assert.Equal("NONE", oOpt.cmbMailType.Text)
        ' With mail type NONE, OK is enabled without any test mail.
        Assert.True(oOpt.cmdOK.Enabled)
        oOpt.cmdOK.PerformClick()
        Assert.Equal("", GetSetting("SMTPServer"))
        Assert.Equal("NONE", GetSetting("MailType"))
    End Sub

    <Fact>
    Public Sub OptionsListsTestsAndSavesTheMapiProfile()
        Dim sProfile As String = NewProfile("mars-test-" & Guid.NewGuid.ToString("N"))
        UseSmtp()
        Dim oOpt As New frmOptions

        Try
            oOpt.Show()
            oOpt.cmbMailType.Text = "MAPI"
            ' The drop-down handler is private and DropDown cannot be raised from outside, so the
            ' handler is invoked by reflection with the combo as sender; it fills the list from
            ' the profile folders.
            GetType(frmOptions).GetMethod("cmbMAPIProfile_DropDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oOpt, New Object() {oOpt.cmbMAPIProfile, EventArgs.Empty})
            Assert.Contains(Path.GetFileName(sProfile), oOpt.cmbMAPIProfile.Items.Cast(Of String))

            oOpt.cmbMAPIProfile.Text = Path.GetFileName(sProfile)
            oOpt.txtMAPIPassword.Text = "secret"
            Answering(Sub() oOpt.cmdMailTest.PerformClick())
            ' A successful MAPI test with this profile and password enables OK, just as an SMTP
            ' test does.
            Assert.True(oOpt.cmdOK.Enabled)
            oOpt.cmdOK.PerformClick()

            Assert.Equal(Path.GetFileName(sProfile), GetSetting("MAPIProfile"))
            Assert.Equal("secret", New clsMarsSecurity()._Decrypt(GetSetting("MAPIPassword")))
            ' Saving with MAPI chosen stores the mail type, the profile name and the encrypted
            ' password.
            Assert.Equal("MAPI", GetSetting("MailType"))
        Finally
            Directory.Delete(sProfile, True)
        End Try
    End Sub

    <Fact>
    Public Sub OutlookAddressBookFillsTheAlertRecipients()
        Dim sProfile As String = NewProfile("mars-test-" & Guid.NewGuid.ToString("N"))
        UseSmtp()
        Dim oOpt As New frmOptions

        Try
            Setting("MAPIProfile", Path.GetFileName(sProfile))
            Setting("MAPIPassword", New clsMarsSecurity()._Encrypt("secret"))
            oOpt.Show()
            ' The field starts empty so the result shows only what the address book put there.
            oOpt.txtErrorAlertWho.Text = ""
            Driving(Sub() oOpt.mnuMAPI.PerformClick(),
                    Function(f)
                        ' Only the dialog titled Address Book is handled here; Driving closes any
                        ' other with OK.
                        If f.Text <> "Address Book" Then Return False
                        ' Item 1 is Bob Jones, the second line of contacts.txt.
                        f.Controls.OfType(Of CheckedListBox).Single().SetItemChecked(1, True)
                        ' The dialog has a single button, which closes it and hands the choice
                        ' back.
                        f.Controls.OfType(Of Button).Single().PerformClick()
                        Return True
                    End Function)

            ' The display name, not the address, fills the field, ending in ';'.
            Assert.Equal("Bob Jones;", oOpt.txtErrorAlertWho.Text)
        Finally
            Directory.Delete(sProfile, True)
        End Try
    End Sub

    <Fact>
    Public Sub ExchangeLogonIsVerifiedSavedAndUsedToSend()
        ' The profile folder is named alias@server, so an Exchange logon with alias anna on that
        ' server finds this profile.
        Dim sProfile As String = NewProfile("anna@exchange-" & Guid.NewGuid.ToString("N"))
        ' For "anna@exchange-0f3c…" the split yields "exchange-0f3c…" as the server name.
        Dim sServer As String = Path.GetFileName(sProfile).Split("@"c)(1)

        NewRepository()
        Setting("MAPIPassword", New clsMarsSecurity()._Encrypt(""))
        Try
            ' MAPISetup shows frmMAPIType modally and must return True once the dialog is
            ' confirmed; Driving fills in the dialog.
            Driving(Sub() Assert.True(New frmMAPIType().MAPISetup()),
                    Function(f)
                        Dim oType As frmMAPIType = TryCast(f, frmMAPIType)
                        If oType Is Nothing Then Return False
                        oType.cmbMapiType.Text = "Exchange Server"
                        oType.txtServer.Text = sServer
                        oType.txtAlias.Text = "anna"
                        ' Verify has to succeed against the profile folder before OK is enabled.
                        oType.cmdVerify.PerformClick()
                        Assert.True(oType.cmdOK.Enabled)
                        oType.cmdOK.PerformClick()
                        Return True
                    End Function)

            ' An Exchange logon is saved as MAPIType "Server", together with the server name.
            Assert.Equal("Server", GetSetting("MAPIType"))
            Assert.Equal(sServer, GetSetting("MAPIServer"))
            ' The send uses the saved server and alias and lands in that profile's Sent folder.
            Assert.True(New clsMarsMessaging().SendMAPI("bob@example.com;", "Hello", "Body", ""), gErrorDesc)
            Assert.Single(Directory.GetFiles(Path.Combine(sProfile, "Sent")))
        Finally
            Directory.Delete(sProfile, True)
        End Try
    End Sub

    ''' <summary>Opens the system monitor as frmMain does and shows one of its panels (twice, as a user may).</summary>
    Private Shared Function Monitor(ByVal sPanel As String) As frmSystemMonitor
        ' Each call opens a new main window and monitor, so Last picks the one just opened.
        MainCommand(OpenMain(), "System Monitor")
        Monitor = Application.OpenForms.OfType(Of frmSystemMonitor).Last()
        ' The panel button is clicked twice; the counts checked afterwards show that a second
        ' click does not add the rows again.
        Monitor.NavBarControl1.Controls.OfType(Of Button).Single(Function(b) b.Text = sPanel).PerformClick()
        Monitor.NavBarControl1.Controls.OfType(Of Button).Single(Function(b) b.Text = sPanel).PerformClick()
    End Function

    <Fact>
    Public Sub MailQueueIsListedAndEmptied()
        UseSmtp()
        Dim oMsg As New clsMarsMessaging
        ' Three mails are queued straight into SendWait without any attempt to send them.
        oMsg.AddToMailQueue("anna@example.com;", "First", "Body", "")
        oMsg.AddToMailQueue("bob@example.com;", "Second", "Body", "")
        oMsg.AddToMailQueue("carl@example.com;", "Third", "Body", "")

        Dim oMon As frmSystemMonitor = Monitor("Email Queue")

        Assert.Equal(3, oMon.lsvEmailQueue.Items.Count)
        oMon.lsvEmailQueue.Items(0).Selected = True
        ' Remove One deletes only the selected row, from both the list and SendWait.
        oMon.cmdRemoveOne.PerformClick()
        Assert.Equal(2, oMon.lsvEmailQueue.Items.Count)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM SendWait WHERE Subject = 'First'"))

        ' No keeps the queue, and the list shows it still.
        Answering(Sub() oMon.cmdRemoveAll.PerformClick(), DialogResult.No)
        Assert.Equal(2, oMon.lsvEmailQueue.Items.Count)

        ' Yes to the confirmation clears both the list and the table.
        Answering(Sub() oMon.cmdRemoveAll.PerformClick(), DialogResult.Yes)
        Assert.Equal(0, oMon.lsvEmailQueue.Items.Count)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM SendWait"))
        oMon.Close()
    End Sub

    <Fact>
    Public Sub SendNowResendsTheSelectedQueuedMail()
        Dim sReport As String = Path.Combine(UseSmtp(), "Sales.txt")
        File.WriteAllText(sReport, "Beta Pears 20")
        ' Queued with the report embedded in the body.
        Call New clsMarsMessaging().AddToMailQueue("anna@example.com;", "Resent", "Body", "Single", sReport, 1, , "bob@example.com;", , "Weekly", True)

        Dim oMon As frmSystemMonitor = Monitor("Email Queue")

        oMon.lsvEmailQueue.Items(0).Selected = True
        ' Send Now sends the selected row with its stored Cc and embedded report, then removes it
        ' from the list and from SendWait.
        oMon.cmdSendNow.PerformClick()

        Dim sMail As String = oServers.Received().Single()
        ' The queued Cc, bob, follows anna in the envelope.
        Assert.StartsWith("X-Envelope-To: anna@example.com;bob@example.com;", sMail)
        Assert.Contains("Body" & vbCrLf & "Beta Pears 20", sMail)
        Assert.Equal(0, oMon.lsvEmailQueue.Items.Count)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM SendWait"))
        ' The schedule name stored with the queued mail carries into EmailLog.
        Assert.Equal("Weekly", Scalar("SELECT ScheduleName FROM EmailLog"))
        oMon.Close()
    End Sub

    <Fact>
    Public Sub SendNowSkipsAQueuedMailThatIsNoLongerQueued()
        UseSmtp()
        Dim oMsg As New clsMarsMessaging
        oMsg.AddToMailQueue("anna@example.com;", "First", "Body", "")
        oMsg.AddToMailQueue("bob@example.com;", "Second", "Body", "")

        Dim oMon As frmSystemMonitor = Monitor("Email Queue")

        ' The background retry has sent the second mail since the list was drawn.
        Exec("DELETE FROM SendWait WHERE Subject = 'Second'")
        oMon.lsvEmailQueue.Items(0).Selected = True
        oMon.lsvEmailQueue.Items(1).Selected = True
        ' Both rows are selected, but only the first is still in SendWait; Send Now sends that one
        ' and passes over the missing one without error.
        oMon.cmdSendNow.PerformClick()

        Assert.StartsWith("X-Envelope-To: anna@example.com;", oServers.Received().Single())
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM SendWait"))
        oMon.Close()
    End Sub

    <Fact>
    Public Sub EmailLogIsListedAndCleared()
        UseSmtp()
        ' Writes one EmailLog row directly: recipient, subject and schedule name.
        Call New clsMarsMessaging().EmailLog("anna@example.com;", "Sales", "Weekly")

        Dim oMon As frmSystemMonitor = Monitor("Email Log")

        ' The first column of the log list shows the schedule name.
        Assert.Equal("Weekly", oMon.lsvLog.Items.Cast(Of ListViewItem).Single().Text)
        ' Clear Log empties both the list and the EmailLog table.
        oMon.cmdClearLog.PerformClick()
        Assert.Equal(0, oMon.lsvLog.Items.Count)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM EmailLog"))
        oMon.Close()
    End Sub

    <Fact>
    Public Sub AdHocMailGoesToEveryEmailDestinationOfTheSelectedReport()
        UseSmtp()
        ' Two Email destinations for report 7; the second also has a Cc, so two mails are
        ' expected, one per destination.
        oData._WriteData("INSERT INTO DestinationAttr (DestinationID,DestinationType,SendTo,CC,BCC,Extras,ReportID) VALUES (2,'Email','anna@example.com;','','','',7)")
        oData._WriteData("INSERT INTO DestinationAttr (DestinationID,DestinationType,SendTo,CC,BCC,Extras,ReportID) VALUES (3,'Email','bob@example.com;','carl@example.com;','','',7)")
        Dim oMain As New frmMain

        ' FirstRun 0 keeps frmMain out of its first-run steps.
        Setting("FirstRun", "0")
        oMain.Show()
        ' The item's Tag "Report:7" ties it to the destinations above; selecting it in the current
        ' desktop window is what the Ad-Hoc command acts on.
        oWindow(nWindowCurrent).lsvWindow.Items.Add(New ListViewItem("Sales") With {.Tag = "Report:7"}).Selected = True
        Driving(Sub() MainCommand(oMain, "Ad-Hoc Email"),
                Function(f)
                    Dim oSend As frmAdhocSend = TryCast(f, frmAdhocSend)
                    If oSend Is Nothing Then Return False
                    oSend.txtSubject.Text = "Delayed"
                    oSend.txtBody.Text = "The report is late today."
                    oSend.cmdSend.PerformClick()
                    Return True
                End Function)
        oMain.Close()

        Dim sMails As String() = oServers.Received()
        Assert.Equal(2, sMails.Length)
        Assert.StartsWith("X-Envelope-To: anna@example.com;", sMails(0))
        ' Mails go out in destination order, with the Cc after the To address in the envelope.
        Assert.StartsWith("X-Envelope-To: bob@example.com;carl@example.com;", sMails(1))
        Assert.All(sMails, Sub(s) Assert.Contains("The report is late today.", s))
    End Sub

    <Fact>
    Public Sub SharedCalendarIsMailedToTheVendorUnderTheCustomerNumber()
        ' The customer number is stored and the globals reloaded before UseSmtp runs, so the share
        ' picks it up as its subject.
        Setting("CustNo", "2001234")
        _SetGlobalVars()
        UseSmtp()
        ' One stored date for the calendar Holidays.
        oData._WriteData("INSERT INTO CalendarAttr (CalendarID,CalendarName,CalendarDate) VALUES (1,'Holidays','2030-12-25')")

        Driving(Sub() MainCommand(New frmMain, "Custom Calendar"),
                Function(f)
                    Dim oCal As frmAddCalendar = TryCast(f, frmAddCalendar)
                    If oCal Is Nothing Then Return False
                    oCal.cmbName.Text = "Holidays"
                    oCal.cmdShare.PerformClick()
                    ' The handler closes the form itself after sharing, so Driving has nothing
                    ' left to dismiss.
                    oCal.Close()
                    Return True
                End Function)

        Dim sMail As String = oServers.Received().Single()
        ' A shared calendar goes to the vendor address, with the customer number as subject and
        ' the calendar as a .cal attachment.
        Assert.StartsWith("X-Envelope-To: support@vendor.example;", sMail)
        Assert.Contains("Subject: 2001234", sMail)
        Assert.Contains("Sharing: Holidays", sMail)
        Assert.Contains("filename=Holidays.cal", sMail)

        ' A name with no stored dates is not shared.
        Driving(Sub() MainCommand(New frmMain, "Custom Calendar"),
                Function(f)
                    Dim oCal As frmAddCalendar = TryCast(f, frmAddCalendar)
                    If oCal Is Nothing Then Return False
                    oCal.cmbName.Text = "Unsaved"
                    oCal.cmdShare.PerformClick()
                    oCal.Close()
                    Return True
                End Function)
        ' The read above emptied Received, so any mail here would have come from the second share.
        Assert.Empty(oServers.Received())
    End Sub

    <Fact>
    Public Sub UnreadMailFiresOnlyTheEventItMatches()
        NewRepository()
        ' Clears mails left in the POP3 folder so the one written below is the only unread
        ' message.
        Array.ForEach(Directory.GetFiles(oServers.Mailbox), AddressOf File.Delete)
        ' One message, with subject "Invoice 42 overdue" and body "Please pay.".
        File.WriteAllText(Path.Combine(oServers.Mailbox, "1.eml"), "From: a@example.com" & vbCrLf & "To: mars@example.com" & vbCrLf & "Subject: Invoice 42 overdue" & vbCrLf & vbCrLf & "Please pay." & vbCrLf)
        Dim sInsert As String = "INSERT INTO EventAttr (EventID,Search1,EventName,EventType,FireWhen,Search2,PopServer,PopUserID,PopPassword,PopRemove,Status) VALUES ("
        ' Search texts as typed, capitals and all: 3 matches the subject, 5 the body.
        oData._WriteData(sInsert & "3,'Invoice','Invoices','Unread email is present',1,'nothing','127.0.0.1','mars','mars',0,1)")
        ' Neither search text of event 4 appears in the message, so it must not fire.
        oData._WriteData(sInsert & "4,'refund','Refunds','Unread email is present',1,'nothing','127.0.0.1','mars','mars',0,1)")
        ' Event 5 fails on Search1 but its Search2 matches the body, so a match on either text is
        ' enough.
        oData._WriteData(sInsert & "5,'refund','Payments','Unread email is present',1,'Please Pay','127.0.0.1','mars','mars',0,1)")

        ' One pass over the active events; each event that fires gets an EventHistory row.
        Call New clsMarsEvent().RunEvents()

        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM EventHistory WHERE EventID = 3"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM EventHistory WHERE EventID = 4"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM EventHistory WHERE EventID = 5"))
    End Sub

    <Fact>
    Public Sub EventFormTestsThePop3Login()
        Dim oHost As New Form
        Dim oEvents As New ucEvents

        oHost.Controls.Add(oEvents)
        oHost.Show()
        oEvents.cmbcondition.Text = "Unread email is present"
        oEvents.txtServer.Text = "127.0.0.1"
        oEvents.txtUserID.Text = "mars"
        oEvents.txtPassword.Text = "wrong"
        ' The login list is shared with the server's connection threads, so it is cleared under
        ' its lock.
        SyncLock oServers.Logins
            oServers.Logins.Clear()
        End SyncLock

        ' A wrong password is refused, so no login is recorded; Answering dismisses the result
        ' box.
        Answering(Sub() oEvents.cmdTest.PerformClick())
        Assert.Empty(oServers.Logins)

        ' A server that does not answer is reported too.
        oEvents.txtServer.Text = "127.0.0.2"
        Answering(Sub() oEvents.cmdTest.PerformClick())
        oEvents.txtServer.Text = "127.0.0.1"

        oEvents.txtPassword.Text = "mars"
        Answering(Sub() oEvents.cmdTest.PerformClick())
        ' The correct password produces exactly one recorded login.
        Assert.Equal({"mars"}, oServers.Logins)
        oHost.Close()
    End Sub
End Class
