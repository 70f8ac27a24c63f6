Imports System.Math
Imports RDO = Redemption
Imports Redemption
Imports Microsoft.VisualBasic.ErrObject
Imports Microsoft.Win32
Imports System.IO
Imports System.Threading

''' <summary>
''' MarsGlobal holds process-wide state that Main fills in a fixed order: _SetGlobalVars first,
''' because it sets sAppPath and sCon, which _GetEdition and the data layer rely on.
''' </summary>
Module MarsGlobal
    Public Const sDSN As String = ""
    Public oAcc As Access.Application
    Public oMain As frmMain
	''' <summary>
	''' Declared with no bounds, so it stays Nothing until some other code gives it a size.
	''' </summary>
	Public oWindow() As frmWindow
	Public Enum gMailType
		NONE = 0
		MAPI = 1
        SMTP = 2
        MARSMAIL = 3
	End Enum

    ''' <summary>
    ''' Windows.Forms has no default imports here, so the Application and MessageBox references
    ''' resolve through the project-level imports.
    ''' </summary>
    Public nWindowCount As Integer = 0
	Public nWindowCurrent As Integer = 0
	Public gErrorDesc As String = ""
    Public gErrorSource As String = ""
    Public sCon As String
    Public rptFileNames() As String
	Public MailType As gMailType = gMailType.NONE
	Public SMTPErr As String
    Public CurVersion As String
    Public CustID As Integer 'The ID of the customer
    ''' <summary>
    ''' VB array bounds are upper bounds, so gClipboard, gsID and gTables each hold two elements,
    ''' indexes 0 and 1.
    ''' </summary>
    Public gClipboard(1) As String 'Use this global to copy items and paste them around
    Public gsID(1) As String 'The base datafolder Id e.g. Schedules, Automation, Events
    Public gScheduleName As String = ""
    Public gTables(1) As String 'Summary table for each data tab folder (from the ID above i.e. SUMMARY1 FOR SCHEDULES
    ''' <summary>
    ''' Registry subkey under LocalMachine that holds every setting this module reads or writes,
    ''' such as FirstRun, MailType, ErrorHandle, AlertWho and EdTemp.
    ''' </summary>
    Public sKey As String = "Software\SelreTor\" & Application.ProductName
	Public sAppPath As String 'path of the executable
    Public gErrorNumber As Long 'the global error number if an error occured
    Public gErrorLine As Integer 'the line in which the error occured
	Public gVisible As Boolean 'when using as command line
    Public ServiceType As String
    Public gsEdition As String
    Public gnEdition As gEdition
    Public nMax As Integer
    Public nTimeLeft As String
    Public gsCon As String
    Public gThread As Threading.Thread
    Public gUser As String
    Public gRole As String

    ''' <summary>
    ''' EVALUATION is 10, outside the 1–8 range of the paid editions, and _GetEdition also maps a
    ''' decoded value of 0 to it.
    ''' </summary>
    Public Enum gEdition
        EVALUATION = 10
        BRONZE = 1
        SILVER = 2
        GOLD = 3
        PLATINUM = 4
        ENTERPRISE = 5
        ENTERPRISEPRO = 6
        ENTERPRISEPROPLUS = 7
        CORPORATE = 8
        DEMO = 0
    End Enum

    Public gCon As ADODB.Connection
    Public gPath As String

    Public Const acFormatASP As String = "Microsoft Active Server Pages (*.asp)"
    Public Const acFormatDAP As String = "Microsoft Access Data Access Page (*.htm; *.html)"
    Public Const acFormatHTML As String = "HTML (*.html)"
    Public Const acFormatIIS As String = "Microsoft IIS (*.htx; *.idc)"
    Public Const acFormatRTF As String = "Rich Text Format (*.rtf)"
    Public Const acFormatSNP As String = "Snapshot Format (*.snp)"
    Public Const acFormatTXT As String = "MS-DOS Text (*.txt)"
    Public Const acFormatXLS As String = "Microsoft Excel (*.xls)"

    ''' <summary>
    ''' Runs the linker synchronously, then reads the encrypted EdTemp value it leaves in the
    ''' registry, decrypts it and turns it into an edition. Every failure path ends the whole
    ''' process through End rather than returning.
    ''' </summary>
    Public Sub _GetEdition()
        'extracts the size of credits encoded within the system registry
        Dim sCredits As String
        Dim nTemp As Integer
        Dim c As New clsMarsUI

        Dim pro As Process = New Process()
        Dim sLink As String = sAppPath & "link.exe"

        ' Clearing EdTemp before the linker runs means a value left by an earlier run can never be
        ' read as this run's result.
        c._DeleteRegistry(Registry.LocalMachine, sKey, "EdTemp")

        If System.IO.File.Exists(sLink) = False Then
            MessageBox.Show("Could not locate system linker (Code -1090)", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End If

        ' The linker path comes from sAppPath, so this method fails with code -1090 unless
        ' _SetGlobalVars has already run.
        pro.StartInfo.FileName = sLink
        pro.Start()

        ' Blocks until the linker exits, so EdTemp is complete before it is read.
        pro.WaitForExit()

        '/*** Get the edition ***/
        sCredits = "NOTOK"

        sCredits = c._ReadRegistry(Registry.LocalMachine, sKey, "EdTemp", "")
        nTimeLeft = c._ReadRegistry(Registry.LocalMachine, sKey, "TimeLeft", "Unknown")
        sCredits = Decrypt(sCredits, "ENCRYPTION_KEY_PLACEHOLDER")

        ' The decrypted value is already held in sCredits, so the registry copy is removed at
        ' once.
        c._DeleteRegistry(Registry.LocalMachine, sKey, "EdTemp")

        Try
            If sCredits Is Nothing Then
                MessageBox.Show("Could not validate system edition (Code -1080)", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End
            End If
            ' CInt throws on non-numeric text, and the Catch turns that into the same -1080 exit
            ' as a Nothing result.
            nTemp = CInt(sCredits)
        Catch
            MessageBox.Show("Could not validate system edition (Code -1080)", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End
        End Try

        ' For an Integer, Nothing equals 0, so a decoded "0" becomes EVALUATION (10).
        If nTemp = Nothing Then _
        nTemp = gEdition.EVALUATION

        'get the max number of schedules allowed
        gnEdition = nTemp

        ' Bronze, Silver and Gold get caps of 15, 30 and 50; Evaluation and every edition from
        ' Platinum up get nMax = 0. Values such as 9 or 11 reach Case Else and end the process.
        Select Case gnEdition
            Case gEdition.EVALUATION
                gsEdition = "Evaluation"
                nMax = 0
            Case gEdition.BRONZE
                gsEdition = "Bronze"
                nMax = 15
            Case gEdition.SILVER
                gsEdition = "Silver"
                nMax = 30
            Case gEdition.GOLD
                gsEdition = "Gold"
                nMax = 50
            Case gEdition.PLATINUM
                gsEdition = "Platinum"
                nMax = 0
            Case gEdition.ENTERPRISE
                gsEdition = "Enterprise"
                nMax = 0
            Case gEdition.ENTERPRISEPRO
                gsEdition = "Enterprise Pro"
                nMax = 0
            Case gEdition.ENTERPRISEPROPLUS
                gsEdition = "Enterprise Pro Plus"
                nMax = 0
            Case gEdition.CORPORATE
                gsEdition = "Corporate"
                nMax = 0
            Case Else
                MessageBox.Show("Could not validate system edition (Code -1080)", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End
        End Select
    End Sub

    ''' <summary>
    ''' Looks for any Administrator other than the built-in MarsAdmin account, and opens the admin
    ''' setup dialog modally if there is none.
    ''' </summary>
    Public Sub _CheckAdminExists()
        Dim oData As New clsMarsData
        'check to see if there is an admin

        Dim sSQL As String = "SELECT * FROM MarsUsers WHERE UserRole = 'Administrator' AND UserID <> 'MarsAdmin'"
        Dim oRs As ADODB.Recordset = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' A Nothing recordset from the query is treated the same as an empty one, so the setup
        ' dialog still appears when the query fails.
        If Not oRs Is Nothing Then
            If oRs.EOF = True Then
                Dim oSet As New frmSetupAdmin

                oSet.ShowDialog()
            End If
            oRs.Close()
        Else
            Dim oSet As New frmSetupAdmin

            oSet.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Runs only once. It registers a hidden autostart entry, uninstalls the service build, records
    ''' the WindowsApp mode, clears FirstRun, and then starts a hidden background instance.
    ''' </summary>
    Public Sub _FirstRun()
        'Creates the system registry skeleton and other necessary stuff
        Dim oUI As New clsMarsUI
        Dim bFirstRun As Boolean
        Dim sCons As String = """"
        Dim oService As New ServiceProcess.ServiceController("MARS")
        Dim sArgs(9) As String

        ' FirstRun defaults to 1 when it is absent, and a failed read or conversion also counts as
        ' a first run.
        Try
            bFirstRun = oUI._ReadRegistry(Registry.LocalMachine, sKey, "FirstRun", 1)
        Catch
            bFirstRun = True
        End Try


        If bFirstRun = False Then Exit Sub

        oUI._BusyProgress(50, "Installing application...", False)

        ' The executable path is wrapped in double quotes, so a path with spaces survives. At
        ' logon "-hide" is passed, which matches none of Main's named switches and so takes the
        ' background branch.
        oUI._SaveRegistry(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Run", "MARS", sCons & sAppPath & "mars.exe" & sCons & " -hide")


        If Not oService Is Nothing Then
            Try
                ' The service is stopped before it is uninstalled. If no such service exists,
                ' Status throws, and the empty Catch skips the whole uninstall step.
                If oService.Status = ServiceProcess.ServiceControllerStatus.Running Then oService.Stop()
                sArgs(0) = sCons
                sArgs(1) = sAppPath
                sArgs(2) = "installUtil.exe"
                sArgs(3) = sCons
                sArgs(4) = " "
                sArgs(5) = sCons
                sArgs(6) = sAppPath
                sArgs(7) = "mars.exe"
                sArgs(8) = sCons
                sArgs(9) = " /u"

                ' With sAppPath set to C:\App\, the concatenation gives "C:\App\installUtil.exe"
                ' "C:\App\mars.exe" /u, which runs installUtil's uninstall on the executable.
                SuperShell(String.Concat(sArgs))
            Catch : End Try
        End If


        oUI._BusyProgress(95, "Cleaning up...", False)

        oUI._SaveRegistry(Registry.LocalMachine, sKey, "MarsService", "WindowsApp")
        ServiceType = "WindowsApp"


        ' Setting FirstRun to 0 makes every later call leave at the early Exit Sub.
        oUI._SaveRegistry(Registry.LocalMachine, sKey, "FirstRun", 0)

        ' The single argument "hide" gives the new process two command-line entries, so its Main
        ' takes the background branch.
        Dim oProc As New Process
        With oProc
            .StartInfo.Arguments = "hide"
            .StartInfo.FileName = sAppPath & "mars.exe"
            .Start()
        End With

        oUI._BusyProgress(0, "Ready", True)
    End Sub

    ''' <summary>
    ''' Startup order matters: paths and mail type come first, then the edition check, then the
    ''' database is created, opened and cleaned, and only then does the UI or the background form
    ''' start.
    ''' </summary>
    <STAThread()> Public Sub Main()
        Dim sCmds() As String
        Dim sCommand As String
        Dim oUI As New clsMarsUI

        'get the command line arguments
        Xceed.Ftp.Licenser.LicenseKey = "XCEED_FTP_LICENSE_KEY_PLACEHOLDER"

        ' Element 0 is the executable path, so a length of 1 means no arguments were given.
        sCmds = System.Environment.GetCommandLineArgs

        'set global vars depending on the system
        _SetGlobalVars()

        _GetEdition()

        Dim oDataSet As New clsMarsData

        oDataSet._CreateDB()
        oDataSet._OpenMainDataConnection()
        oDataSet._CleanDB()

        Dim oSplash As New frmSplash

        ' With no arguments the interactive UI runs; any argument leads either to a linker command
        ' or to the hidden background form.
        If sCmds.Length = 1 Then
            gVisible = True
            'shows when the user double - clicks on the file

            _CheckAdminExists()

            oSplash.ShowDialog()

            ' If the splash does not validate, the process ends before the main form exists.
            If oSplash.IsValidated = False Then End


            oMain = New frmMain

            ' The registry value defaults to 1, so the message is shown until that key is changed.
            ' _ShowMsg receives the key name, and the arguments 376 and 256 go to it unchanged.
            If oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "ShowAccessMacroWarning", 1) Then

                Dim sMsg As String
                Dim oMsg As New frmMarsMsg

                sMsg = "For Office 2003 Users: " & Environment.NewLine & _
                        "In order to allow MARS to seamlessly integrate with MS Access, please set Macro Security to low: " & Environment.NewLine & _
                        "1. In MS Access, go to 'Tools -> Macro -> Security...' Menu " & Environment.NewLine & _
                        "2. In the 'Security Level' tab, select Low..."

                oMsg._ShowMsg(sMsg, "ShowAccessMacroWarning", 376, 256, "MARS")

            End If

            Application.Run(oMain)

            ' Application.Run returns only when the main form closes, so the connection is closed
            ' at shutdown.
            oDataSet._CloseMainDataConnection()

        Else
            ' Only the first argument is looked at, and it is lowercased, so "REGISTER" and
            ' "register" act the same.
            sCommand = sCmds(1).ToLower


            If sCommand = "register" Then
                'Admin switch
                Dim p As Process = New Process

                p.StartInfo.Arguments = "register"
                p.StartInfo.FileName = sAppPath & "link.exe"

                ' Each linker switch starts link.exe and returns without waiting for it to finish.
                p.Start()
            ElseIf sCommand = "fixclock" Then
                Dim p As Process = New Process

                p.StartInfo.Arguments = "fixclock"
                p.StartInfo.FileName = sAppPath & "link.exe"

                p.Start()
            ElseIf sCommand = "unregister" Then
                Dim p As Process = New Process

                p.StartInfo.Arguments = "unregister"
                p.StartInfo.FileName = sAppPath & "link.exe"

                p.Start()
            ElseIf sCommand = "service" Then
                'started by the service manager
                gVisible = False
                System.ServiceProcess.ServiceBase.Run(New clsMarsService)
            Else
                'background switch

                gVisible = False
                oDataSet._OpenMainDataConnection()
                Dim oBgApp As New frmBgApp


                oBgApp.Visible = False

                ' The background form runs a full message loop while staying hidden; gVisible =
                ' False keeps _ErrorHandle from showing dialogs.
                Application.Run(oBgApp)

                oDataSet._CloseMainDataConnection()

            End If
        End If
    End Sub

    Public Sub _SetGlobalVars()
        Dim oUI As New clsMarsUI
        Dim sMailType As String

        ' A value that matches no Case leaves MailType at its previous value, which is NONE when
        ' the process starts.
        sMailType = oUI._ReadRegistry(Registry.LocalMachine, sKey, "MailType", "NONE")

        Select Case sMailType
            Case "MAPI"
                MailType = gMailType.MAPI
            Case "SMTP"
                MailType = gMailType.SMTP
            Case "NONE"
                MailType = gMailType.NONE
            Case "MARSMAIL"
                MailType = gMailType.MARSMAIL
        End Select

        ' The customer number Options saves (CustNo), e.g. the subject of a shared calendar.
        CustID = Val(oUI._ReadRegistry(Registry.LocalMachine, sKey, "CustNo", "0"))

        ' The folder keeps its case, so C:\Tools\mars.exe gives C:\Tools\marslive.dat. Replace
        ' matches only the lowercase file name "mars.exe".
        Dim sDataFile As String = Application.ExecutablePath.Replace("mars.exe", "marslive.dat")

        sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sDataFile & ";" & _
                    "Persist Security Info=False"

        ' Gives C:\Tools\ for the same example. Every later path is built by plain concatenation
        ' onto this value.
        sAppPath = Application.ExecutablePath.Replace("mars.exe", "")

        If sAppPath.Substring(sAppPath.Length - 1, 1) <> "\" Then _
        sAppPath &= "\"

        gPath = sAppPath & "Samples"
    End Sub


    ''' <summary>
    ''' Logs or e-mails a framed error block, depending on the ErrorHandle registry value. Any value
    ''' other than log, email or both (case-insensitive) records nothing beyond the optional dialog.
    ''' </summary>
    Public Sub _ErrorHandle(ByVal sMsg As String, ByVal nNumber As Long, ByVal sSource As String, Optional ByVal nLine As Long = 0, _
    Optional ByVal sSuggest As String = "")
        'this is the global error handler...all error messages are created by this
        'sub and raised in a messagebox

        Dim oError As frmError
        Dim oUI As New clsMarsUI
        Dim msg As String = ""
        Dim ErrorLog As String
        Dim sHandle As String
        Dim sAlert As String
        Dim oMsg As clsMarsMessaging

        msg = "Date: " & Date.Now & Environment.NewLine & _
        "Error Description: " & sMsg & Environment.NewLine & _
        "Error Number: " & nNumber & Environment.NewLine & _
        "Error Source: " & sSource & Environment.NewLine & _
        "Line Number: " & nLine

        msg = "-----------------------------------------------------" & Environment.NewLine & _
        msg & Environment.NewLine & _
        "-----------------------------------------------------"

        ' Only interactive runs show the dialog; background runs log or mail silently.
        If gVisible = True Then
            oError = New frmError

            oError._ShowError(nNumber, sSource, sMsg, nLine, sSuggest)
        End If

        sHandle = oUI._ReadRegistry(Registry.LocalMachine, sKey, "ErrorHandle", "Log")

        If sHandle.ToLower = "log" Then
            ErrorLog = sAppPath & "marserror.log"

            SaveTextToFile(msg, ErrorLog, "", True)

        ElseIf sHandle.ToLower = "email" Then
            oMsg = New clsMarsMessaging

            sAlert = oUI._ReadRegistry(Registry.LocalMachine, sKey, "AlertWho", "")

            ' With no AlertWho address nothing is sent. With MailType NONE, neither branch below
            ' sends anything either.
            If sAlert.Length = 0 Then Exit Sub

            If MailType = gMailType.MAPI Then
                oMsg.SendMAPI(sAlert, "MARS Error Alert", msg, "", "", 0, "", "", "", False, "", "", True)
            ElseIf MailType = gMailType.SMTP Or MailType = gMailType.MARSMAIL Then
                oMsg.SendSMTP(sAlert, "MARS Error Alert", msg, "", "", 0, "", "", "", "", False, "", True, True, "TEXT")
            End If

        ElseIf sHandle.ToLower = "both" Then
            ' In "both" mode the log is written before the AlertWho check, so an empty address
            ' still leaves a log entry.
            ErrorLog = sAppPath & "marserror.log"

            SaveTextToFile(msg, ErrorLog, "", True)

            oMsg = New clsMarsMessaging

            sAlert = oUI._ReadRegistry(Registry.LocalMachine, sKey, "AlertWho", "")
            If sAlert.Length = 0 Then Exit Sub


            If MailType = gMailType.MAPI Then
                oMsg.SendMAPI(sAlert, "MARS Error Alert", msg, "", "", 0, "", "", "", False, "", "", True)
            ElseIf MailType = gMailType.SMTP Or MailType = gMailType.MARSMAIL Then
                oMsg.SendSMTP(sAlert, "MARS Error Alert", msg, "", "", 0, "", "", "", "", False, "", True, True, "TEXT")
            End If
        End If
    End Sub

    Public Sub ThrowUserError(ByVal sMsg As String, Optional ByVal oIcon As MessageBoxIcon = MessageBoxIcon.Warning)
        'User error handler

        MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.OK, oIcon)
    End Sub

    ''' <summary>
    ''' ErrorProvider shows sMsg as an icon beside the control; passing an empty string removes the
    ''' icon.
    ''' </summary>
    Public Sub UserError(ByVal sMsg As String, ByVal oErr As ErrorProvider, ByVal oControl As Control)
        'Error provider version of user error
        oErr.SetError(oControl, sMsg)
    End Sub

    ''' <summary>
    ''' The argument is multiplied by 1000 before Thread.Sleep, which takes milliseconds, so the
    ''' unit is seconds: 1.5 sleeps 1500 ms.
    ''' </summary>
    Public Sub _Delay(ByVal nHowMuch As Double)
        'milliseconds
        Dim nDelay As Long

        nDelay = nHowMuch * 1000

        AppStatus(True)
        ' Pending window messages are handled once before the thread blocks, so the UI repaints
        ' before the pause; it stays unresponsive during the sleep.
        Application.DoEvents()
        Thread.Sleep(nDelay)

        AppStatus(False)
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively and applies flat styles, colours and text limits by
    ''' control type.
    ''' </summary>
    Public Sub FormatForWinXP(ByVal oControl As Control)
        ' Any exception, such as reading Tag.ToLower on a control whose Tag is Nothing, is skipped
        ' and the walk continues.
        On Error Resume Next
        Dim oCon As Control
        Dim oGroup As GroupBox
        Dim oCheck As CheckBox
        Dim oOption As RadioButton
        Dim oButton As Button
        Dim oText As TextBox
        Dim oLabel As Label
        Dim oCombo As ComboBox
        Dim oTree As TreeView
        Dim oListView As ListView

        For Each oCon In oControl.Controls
            If TypeOf oCon Is GroupBox Then
                oGroup = oCon

                ' Both statements after Then belong to the single-line If, so a GroupBox tagged
                ' "3dline" keeps both its style and its colour.
                If oGroup.Tag <> "3dline" Then _
                oGroup.FlatStyle = FlatStyle.Flat : oGroup.ForeColor = Color.Black
            ElseIf TypeOf oCon Is CheckBox Then
                oCheck = oCon

                oCheck.FlatStyle = FlatStyle.Flat
                oCheck.ForeColor = Color.Black
            ElseIf TypeOf oCon Is RadioButton Then
                oOption = oCon

                oOption.FlatStyle = FlatStyle.Flat
                oOption.ForeColor = Color.Black
            ElseIf TypeOf oCon Is Button Then
                oButton = oCon

                ' Buttons with an image keep their current FlatStyle, because System style does
                ' not draw images.
                If oButton.Image Is Nothing Then _
                oButton.FlatStyle = FlatStyle.System

                oButton.ForeColor = Color.Black
            ElseIf TypeOf oCon Is TextBox Then
                oText = oCon

                oText.ForeColor = Color.Navy

                ' Text boxes are capped at 50 characters unless tagged "memo" in any letter case.
                If oText.Tag.ToLower <> "memo" Then _
                oText.MaxLength = 50
            ElseIf TypeOf oCon Is Label Then
                oLabel = oCon
                ' Labels of 10 points or larger are left untouched, and smaller ones are also
                ' forced to Enabled.
                If oLabel.Font.SizeInPoints < 10 Then
                    oLabel.ForeColor = Color.Black
                    oLabel.Enabled = True
                End If
            ElseIf TypeOf oCon Is ComboBox Then
                oCombo = oCon

                oCombo.ForeColor = Color.Navy
                oCombo.MaxLength = 50
            ElseIf TypeOf oCon Is TreeView Then
                oTree = oCon

                oTree.ForeColor = Color.Navy
            ElseIf TypeOf oCon Is ListView Then
                oListView = oCon

                oListView.ForeColor = Color.Navy
            End If

            ' The recursion reaches controls nested inside panels, group boxes and tab pages,
            ' whatever type the container is.
            If oCon.Controls.Count > 0 Then
                FormatForWinXP(oCon)
            End If
        Next
    End Sub

End Module
