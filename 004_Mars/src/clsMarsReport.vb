Imports ADODB

''' <summary>
''' Drives Access through COM to export or print reports, then delivers the result by mail, disk
''' copy or FTP. It also copies schedules and stores report parameters. The key parameter and key
''' value fields carry state from the dynamic runner to the single-schedule runner and on to
''' parameter substitution, so those calls must run on the same instance and in that order.
''' </summary>
Public Class clsMarsReport
    Dim oData As New clsMarsData
    Dim oMsg As New clsMarsMessaging
    Dim oUI As New clsMarsUI
    Public gReportID As Integer
    Public gPackId As Integer
    Public gShowFinish As Boolean
    Private sTempPath As String
    ''' <summary>
    ''' Names the report parameter that a data-driven run overrides. It is set by
    ''' _RunDynamicSchedule and read by _SetReportParameters and by the dynamic lookups in
    ''' _RunSingleSchedule.
    ''' </summary>
    Private sKeyParameter As String
    ''' <summary>
    ''' Holds the key value for the current data-driven row. It is replaced before each
    ''' single-schedule run, so every downstream lookup and substitution sees the row being
    ''' processed.
    ''' </summary>
    Private sKeyValue As String
    Private sKeyPrinter() As String
    Private oDynamcData As New clsMarsDynamic
    ''' <summary>
    ''' Converts the RTF that Access writes into PDF for the Acrobat format. It is declared
    ''' WithEvents so this class can handle its events.
    ''' </summary>
    Private WithEvents oPDF As New wPDF.RTF2PDF
    ''' <summary>
    ''' _ProcessReport sets this only when HTML output is split into several pages.
    ''' _RunSingleSchedule treats a non-empty value as the folder whose files must be delivered
    ''' together.
    ''' </summary>
    Private HTMLPath As String = ""

    Public Sub New()

        Dim lKey As UInteger

        lKey = System.Convert.ToUInt32(0)

        ' Every export is written under the Output folder beneath the application path. The folder
        ' is created here so later OutputTo calls never target a missing directory.
        sTempPath = sAppPath & "Output\"

        If IO.Directory.Exists(sTempPath) = False Then _
        IO.Directory.CreateDirectory(sTempPath)

        oPDF.SetLicense("YOUR-LICENSE-NAME", "YOUR-LICENSE-KEY", lKey)

    End Sub
    ''' <summary>
    ''' Zips either one file or every path in rptFileNames into a single archive and returns the
    ''' archive path. When sFile is given, the part of its extracted name before the first dot, plus
    ''' .zip, is appended to sOutput. For example, a name like Sales.v1.pdf yields Sales.zip in that
    ''' folder.
    ''' </summary>
    Public Function _ZipFiles(ByVal sType As String, ByVal sOutput As String, Optional ByVal sFile As String = "") As String
        Dim x As Integer
        Dim sFiles As String
        Dim oRpt As New DZACTXLib.dzactxctrl
        Dim sTemp As String

        If sFile.Length > 0 Then
            sTemp = ExtractFileName(sFile)
            sTemp = sTemp.Split(".")(0)
            sOutput = sOutput & sTemp & ".zip"
        End If

        ' Any existing archive is deleted first, so the add action builds a fresh file instead of
        ' adding to stale contents.
        If IO.File.Exists(sOutput) = True Then IO.File.Delete(sOutput)

        ' Package mode reads the shared rptFileNames array and rewrites each entry in place with
        ' quotes and a trailing space. The array no longer holds plain paths afterwards, which is
        ' why _RunPackageSchedule resets it right after zipping.
        If sType = "Package" Then
            For x = 0 To rptFileNames.GetUpperBound(0)
                rptFileNames(x) = Chr(34) & rptFileNames(x) & Chr(34) & " "
                sFiles &= rptFileNames(x)
            Next
        Else
            ' Single mode quotes the one path, so a name containing spaces stays one item in
            ' ItemList.
            sFiles = Chr(34) & sFile & Chr(34)
        End If

        With oRpt
            .ItemList = sFiles
            ' Entries are stored without folder names. DeleteOriginalFlag removes the source files
            ' once they are added, so after zipping only the archive remains.
            .NoDirectoryEntriesFlag = True
            .NoDirectoryNamesFlag = True
            .DeleteOriginalFlag = True
            .ZIPFile = sOutput
            .CompressionFactor = dzactxExCompFactor.mdzactxComp100Percent
            ' ActionDZ is assigned last, after the item list, flags, target and compression are
            ' all in place.
            .ActionDZ = dzactxExAction.mdzactxExAdd
        End With

        oRpt = Nothing

        Return sOutput
    End Function
    ''' <summary>
    ''' Runs every report of a package and delivers the collected files once per destination row.
    ''' Pre-run tasks fire first and post-production tasks fire after the files exist. Post-delivery
    ''' tasks fire only when the last delivery reported success. Errors jump to ErrHandler, which
    ''' records the global error fields, hides progress, kills Access processes and returns the
    ''' default False.
    ''' </summary>
    Public Function _RunPackageSchedule(ByVal nPackID As Integer, Optional ByVal ShowFinish As Boolean = False) As Boolean
        On Error GoTo ErrHandler

        Dim bBlank, bZip, bFailOnOne As Boolean
        Dim sPath, sName As String
        Dim I As Integer = 0

        ' rptFileNames is shared with _ZipFiles and the mailers, so it is reset before any report
        ' runs. Leftovers from an earlier run would otherwise be zipped or sent.
        ReDim rptFileNames(0)

        Dim nRetry As Integer
        Dim nScheduleID As Integer
        Dim sFile As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oRs2 As ADODB.Recordset

        Dim oSchedule As New clsMarsScheduler
        Dim oTask As New clsMarsTask

        ' The schedule ID is looked up by package, with report ID zero. It ties the BEFORE,
        ' AFTERPROD and AFTERDEL task runs to this package.
        nScheduleID = oSchedule.GetScheduleID(0, nPackID)
        Dim sDest As String
        Dim sTo, sCC, sBCC, sSubject, sExtras, sPrinterName, sPriorty, sMailFormat As String
        Dim bOK As Boolean
        Dim bPrinterReport As Boolean = False
        Dim bFailed As Boolean
        Dim bOk2 As Boolean = True
        Dim bOK3 As Boolean

        bFailOnOne = False

        oUI._BusyProgress(25, "Collecting data...")

        oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.BEFORE)

        ' The query returns one row per destination of the package, and each row repeats the
        ' package settings. The loop below therefore re-runs every report for each destination.
        SQL = "SELECT * FROM PackageAttr p INNER JOIN DestinationAttr d ON p.PackID = d.PackID WHERE p.PackID = " & nPackID

        oRs = oData._GetData(SQL)

        ' A missing recordset fills the global error fields and returns False after only the
        ' BEFORE tasks have run.
        If oRs Is Nothing Then
            gErrorDesc = "Could not obtain a valid recordset"
            gErrorNumber = -101
            gErrorSource = "clsMarsReport._RunPackageSchedule"
            gErrorLine = 290
            Return False
        End If

        Do While oRs.EOF = False
            I = 0
            bFailed = False

            sName = oRs("packagename").Value
            nRetry = oRs("retry").Value
            bZip = oRs("compress").Value
            bBlank = oRs("checkblank").Value
            bFailOnOne = oRs("failonone").Value

            gScheduleName = sName

            SQL = "SELECT * FROM ReportAttr WHERE PackID = " & nPackID

            oRs2 = oData._GetData(SQL)

            If Not oRs2 Is Nothing Then
                Do While Not oRs2.EOF = True

                    oUI._BusyProgress(35, "Processing report " & I + 1 & "...")

                    ' The flag is True while the destination row is of type Printer. That makes
                    ' _RunSingle print instead of export.
                    bPrinterReport = (oRs.Fields("destinationtype").Value = "Printer")

                    ' _RunSingle returns a file path, the word Printer, or an empty string on
                    ' failure.
                    sFile = _RunSingle(oRs2("reportid").Value, nPackID, bPrinterReport)

                    ' With fail-on-one set, the first report that produces nothing aborts the
                    ' whole package with False. Delivery and the later tasks are skipped.
                    If bFailOnOne = True And sFile.Length = 0 Then
                        Return False
                    End If

                    If sFile.Length = 0 Then bFailed = True

                    ' Printed and failed reports are skipped, so the array grows only by real
                    ' files, and ReDim Preserve keeps the earlier paths. For example, three
                    ' reports where the second fails give I = 2 and two entries.
                    If sFile <> "Printer" And sFile.Length > 0 Then
                        ReDim Preserve rptFileNames(I)
                        rptFileNames(I) = sFile
                        I += 1
                    End If

                    oRs2.MoveNext()
                Loop

                oRs2.Close()

                ' Zipping wraps and consumes the gathered files. Afterwards the array holds just
                ' the archive path, so disk and FTP delivery send one file.
                If bZip = True Then
                    oUI._BusyProgress(60, "Zipping reports...")
                    _ZipFiles("Package", sTempPath & sName & ".zip")

                    ReDim rptFileNames(0)
                    rptFileNames(0) = sTempPath & sName & ".zip"

                End If
            End If

            oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERPROD)

            ' When no file was produced, as with a printer destination, this row has nothing to
            ' deliver and the next row follows. It counts as done unless a report failed.
            If I = 0 Then
                bOK = Not bFailed
                oRs.MoveNext()
                Continue Do
            End If


            Dim oParse As New clsMarsParser
            Dim sSendTo, sSubj, sCCX, sBCCX, sCopies, sMsg As String
            Dim nCopies As Integer

            ' The destination type is compared in lower case, so stored values such as Email or
            ' EMAIL both match.
            Select Case oRs.Fields("DestinationType").Value.ToLower
                Case "email"
                    ' Addresses are resolved through the messaging class, and the subject and
                    ' message go through the parser, so placeholders are expanded before sending.
                    sSendTo = oMsg.ResolveEmailAddress(oRs("sendto").Value)
                    sSubj = oParse._ParseString(oRs("subject").Value)
                    sCC = oMsg.ResolveEmailAddress(oRs("cc").Value)
                    sBCC = oMsg.ResolveEmailAddress(oRs("bcc").Value)
                    sCopies = oRs("extras").Value
                    sMsg = oParse._ParseString(oRs("message").Value)

                    oUI._BusyProgress(75, "Emailing report...")

                    ' Only MAPI and SMTP are handled. With any other mail type, bOK keeps its
                    ' earlier value.
                    If MailType = gMailType.MAPI Then
                        bOK = oMsg.SendMAPI(sSendTo, sSubj, sMsg, "Package", , I, sCopies, sCC, sBCC, , , sName)
                    ElseIf MailType = gMailType.SMTP Then
                        bOK = oMsg.SendSMTP(sSendTo, sSubj, sMsg, "Package", , I, sCopies, sCC, sBCC, sName, , , , , "TEXT")
                    End If
                Case "disk"
                    oUI._BusyProgress(75, "Copying reports...")

                    For Each s As String In rptFileNames
                        Dim sPathX As String
                        Dim sReportName As String = ExtractFileName(s)
                        ' The output path is parsed and prepared again for each file, then joined
                        ' with the bare file name. File.Copy overwrites any existing target.
                        sPathX = oParse._ParseString(oRs("OutputPath").Value)

                        bOK = oParse._ParseDirectory(sPathX)

                        sPathX = sPathX & sReportName

                        IO.File.Copy(s, sPathX, True)
                    Next
                ' Printing already happened inside _RunSingle, so this case only updates progress
                ' and leaves bOK unchanged.
                Case "printer"
                    oUI._BusyProgress(75, "Printing reports...")
                Case "ftp"
                    oUI._BusyProgress(75, "Uploading reports...")

                    ' Each file is uploaded separately, so bOK reflects only the last upload.
                    For Each s As String In rptFileNames
                        bOK = oMsg.FTPReport(oRs("FTPserver").Value, oRs("FTPusername").Value, oRs("FTPpassword").Value, s, oRs("FTPpath").Value, sName)
                    Next
            End Select

            oRs.MoveNext()
        Loop

        oRs.Close()

        ' Post-delivery tasks run only when the final delivery step returned True.
        If bOK = True Then oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERDEL)

        oUI._BusyProgress(95, "Cleaning up...")

        ' Passing only the third argument closes the busy indicator.
        oUI._BusyProgress(, , True)
        Return bOK
' Records the error and kills Access processes, because an export may have failed with Access
' still open. The function then returns its default False.
ErrHandler:
        gErrorDesc = Err.Description
        gErrorNumber = Err.Number
        gErrorSource = "clsMarsReport._RunPackageSchedule"
        gErrorLine = Erl()

        oUI._BusyProgress(, , True)

        _CleanAccess()

    End Function
    ''' <summary>
    ''' Exports one packaged report and returns its file path. It returns "Printer" when the report
    ''' was printed, and an empty string when no row matched or an exception occurred. Settings come
    ''' from ReportAttr joined with PackagedReportAttr for this package, so the same report can have
    ''' different output in each package.
    ''' </summary>
    Public Function _RunSingle(ByVal nReportID As Integer, ByVal nPackID As Integer, Optional ByVal ToPrinter As Boolean = False) As String
        Dim sDatabase, sOutput, sPass As String
        Dim sReportName, sExt As String
        Dim bOK As Boolean
        Dim oParse As New clsMarsParser
        Dim oRs As ADODB.Recordset

        Dim sDateStamp As String

        Dim SQL As String

        _RunSingle = ""

        SQL = "SELECT * FROM ReportAttr r INNER JOIN PackagedReportAttr p ON r.ReportID = p.ReportID WHERE p.ReportID = " & nReportID & " AND p.PackID =" & nPackID

        oRs = oData._GetData(SQL)

        Try
            If oRs Is Nothing Then Return ""

            If oRs.EOF = False Then
                ' RemoveNull guards the nullable columns here. ReportTitle and CustomName are read
                ' without it.
                sDatabase = MARS.RemoveNull(oRs("DatabasePath").Value)
                Dim sReport As String = MARS.RemoveNull(oRs("ReportName").Value)
                sOutput = MARS.RemoveNull(oRs("OutputFormat").Value)
                sPass = MARS.RemoveNull(oRs("DatabasePassword").Value)
                Dim sSelect As String
                Dim sTitle As String

                ' The parser expands the selection formula here, before _ProcessReport substitutes
                ' the parameters.
                sSelect = oParse._ParseString(MARS.RemoveNull(oRs("selectionformula").Value))

                gScheduleName = oRs("reporttitle").Value

                ' A non-empty custom name, after parsing, overrides the report title as the base
                ' of the file name.
                If MARS.RemoveNull(oRs("CustomName").Value) <> "" Then
                    sTitle = oParse._ParseString(oRs("CustomName").Value)
                Else
                    sTitle = oRs("ReportTitle").Value
                End If

                sExt = MARS.RemoveNull(oRs("customext").Value)
                sExt = oParse._ParseString(sExt)

                ' A null or non-boolean AppendDateTime makes Convert.ToBoolean throw, and the
                ' Catch turns that into no date stamp.
                Try
                    If Convert.ToBoolean(oRs("AppendDateTime").Value) = True Then
                        sDateStamp = MARS.RemoveNull(oRs("DateTimeFormat").Value)
                    Else
                        sDateStamp = ""

                    End If

                Catch
                    sDateStamp = ""

                End Try

                ' A printer destination forces printing, whatever output format is stored.
                If ToPrinter = True Then
                    sOutput = "Printer Format"
                End If

                oUI._BusyProgress(50, "Exporting report..")

                If sOutput = "Printer Format" Then
                    ' The title is passed through GetDelimitedWord with index 2 and a colon
                    ' delimiter to form the file name. The custom extension is left out when
                    ' printing.
                    _ProcessReport(nReportID, sDatabase, sReport, sOutput, sTempPath, GetDelimitedWord(sTitle, 2, ":"), sPass, sDateStamp, sSelect, , nPackID, , , False)
                    _RunSingle = "Printer"
                Else
                    _RunSingle = _ProcessReport(nReportID, sDatabase, sReport, sOutput, sTempPath, GetDelimitedWord(sTitle, 2, ":"), sPass, sDateStamp, sSelect, , nPackID, , sExt, False)
                End If
            End If
        Catch ex As Exception
            gErrorDesc = ex.Message
            ' Err.Number is still set for exceptions caught in Try blocks, so the numeric code is
            ' recorded along with the message.
            gErrorNumber = Err.Number
            gErrorSource = "clsMarsReport._RunSingle"

            _RunSingle = String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Runs a data-driven report once per key value. The DynamicAttr row supplies the key
    ''' parameter, the driving query and a connection string. The first column of each row becomes
    ''' sKeyValue before _RunSingleSchedule runs, so parameters, recipients and paths follow that
    ''' row. Only the last run decides the result, and without a DynamicAttr row nothing runs and
    ''' False is returned.
    ''' </summary>
    Public Function _RunDynamicSchedule(ByVal nReportID As Integer, Optional ByVal ShowFinish As Boolean = False) As Boolean
        Dim count As Integer = 1


        Dim oRs As ADODB.Recordset
        Dim sTemp As String
        Dim oTemp As New ADODB.Recordset
        Dim oCon As New ADODB.Connection
        Dim sConString As String
        Dim SQL As String


        SQL = "SELECT * FROM DynamicAttr WHERE ReportID =" & nReportID

        oRs = oData._GetData(SQL)

        If oRs Is Nothing Then Return False

        If oRs.EOF = False Then

            sKeyParameter = oRs.Fields("keyparameter").Value
            SQL = oRs.Fields("query").Value
            sConString = oRs.Fields("constring").Value

            ' An underscore in either the query or the connection string means there is no driving
            ' query. The stored key column value is then used as the single key, and the schedule
            ' runs once.
            If SQL = "_" Or sConString = "_" Then
                sKeyValue = oRs.Fields("keycolumn").Value
                _RunDynamicSchedule = _RunSingleSchedule(nReportID)
            Else
                ' The stored connection string holds three pipe-separated parts, passed to ADODB
                ' as connection string, user ID and password. For "conn|user|pw" these are conn,
                ' user and pw. With fewer than three parts the index throws, and nothing here
                ' catches it.
                oCon.Open(sConString.Split("|")(0), sConString.Split("|")(1), sConString.Split("|")(2))

                ' A static cursor is opened so that RecordCount is known for the "Report n of m"
                ' progress text.
                oTemp.Open(SQL, oCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                Do While oTemp.EOF = False
                    oUI._BusyProgress(25, "Report " & count & " of " & oTemp.RecordCount)

                    ' Only the first column of each row is used as the key value.
                    sKeyValue = oTemp.Fields(0).Value

                    _RunDynamicSchedule = _RunSingleSchedule(nReportID)

                    oTemp.MoveNext()
                    count = count + 1
                Loop

                oTemp.Close()
            End If
        End If


    End Function
    ''' <summary>
    ''' Runs one report schedule for each destination row. It exports or prints the report, runs
    ''' AFTERPROD tasks, optionally zips, then delivers by mail, disk or FTP. When the dynamic flag
    ''' is 1, recipients, folders and printers come from _GetDynamicData for the current key, and
    ''' &lt;[x] placeholders are filled per key. Any exception records the global error fields,
    ''' kills Access processes and returns False.
    ''' </summary>
    Public Function _RunSingleSchedule(ByVal nReportID As Integer, Optional ByVal ShowFinish As Boolean = False) As Boolean
        Try
            Dim sDatabase, sOutput, sPass As String
            Dim sReportName, sFile, sExt, oLabel As String
            Dim oParse As clsMarsParser

            Dim oRs As ADODB.Recordset

            Dim sDateStamp As String

            Dim SQL As String

            Dim buserown, bHTMLsplit As Boolean
            Dim sSelect As String
            Dim sTitle As String
            Dim bOK As Boolean

            Dim oTask As New clsMarsTask
            Dim oSchedule As New clsMarsScheduler

            Dim nScheduleID As Integer

            nScheduleID = oSchedule.GetScheduleID(nReportID)

            oParse = New clsMarsParser

            oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.BEFORE)

            oUI._BusyProgress(25, "Collecting data...")

            SQL = "SELECT * FROM ReportAttr r INNER JOIN DestinationAttr d ON r.ReportID = d.ReportID WHERE r.ReportID = " & nReportID

            oRs = oData._GetData(SQL)

            ' Err.Raise throws into the Catch below, so a missing or empty recordset is reported
            ' with the given number and message.
            If oRs Is Nothing Then Err.Raise(-102, , "Failed to obtain valid recordset (ReportAttr)")
            If oRs.EOF = True Then Err.Raise(-103, , "The recordset did not return any records (ReportAttr)")

            Do While oRs.EOF = False
                sDatabase = oRs("DatabasePath").Value
                sReportName = oRs("ReportName").Value
                sPass = MARS.RemoveNull(oRs("DatabasePassword").Value)
                sSelect = oParse._ParseString(oRs("selectionformula").Value)
                sExt = oParse._ParseString(MARS.RemoveNull(oRs("customext").Value))

                ' The dynamic column marks a data-driven report. Only the value 1 enables per-key
                ' recipients, paths and printers.
                If MARS.RemoveNull(oRs("dynamic").Value) = 1 Then
                    buserown = True
                Else
                    buserown = False
                End If

                oLabel = oRs("OutputFormat").Value

                If MARS.RemoveNull(oRs("CustomName").Value) <> "" Then
                    sTitle = oParse._ParseString(oRs("CustomName").Value)
                Else
                    sTitle = oRs("ReportTitle").Value
                End If

                If Convert.ToBoolean(oRs("AppendDateTime").Value) = True Then
                    sDateStamp = MARS.RemoveNull(oRs("DateTimeFormat").Value)
                Else
                    sDateStamp = ""

                End If

                ' Convert.ToBoolean throws on a null htmlsplit value, which fails the whole run
                ' through the Catch.
                bHTMLsplit = Convert.ToBoolean(oRs("htmlsplit").Value)

                oUI._BusyProgress(50, "Exporting report...")

                If oRs.Fields("destinationtype").Value = "Printer" Then

                    oUI._BusyProgress(75, "Printing reports...")

                    gErrorDesc = ""

                    ' For data-driven printing, each non-empty value from _GetDynamicData is
                    ' passed as the printer name. The report then prints once on each of those
                    ' printers.
                    If buserown = True Then
                        Dim sRows() As String

                        sRows = oDynamcData._GetDynamicData(nReportID, sKeyParameter, sKeyValue)

                        For Each sCheck As String In sRows
                            If sCheck.Length > 0 Then
                                _ProcessReport(nReportID, sDatabase, sReportName, oLabel, sTempPath, sTitle, sPass, sDateStamp, sSelect, , , sCheck)
                            End If
                        Next

                        ' Success is judged from the global error text, which a failed print
                        ' fills.
                        If gErrorDesc.Length = 0 Then
                            bOK = True

                        End If
                    Else
                        _ProcessReport(nReportID, sDatabase, sReportName, oLabel, sTempPath, sTitle, sPass, sDateStamp, sSelect)
                        If gErrorDesc.Length = 0 Then
                            bOK = True

                        End If
                    End If

                    oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERPROD)
                Else
                    Dim sSendTo, sSubject As String
                    Dim sCC, sBcc, sExtras As String
                    Dim sMsg As String
                    Dim nCopies As Integer
                    Dim sMark As String
                    Dim sPath As String
                    Dim sDest As String
                    Dim sSubX As String
                    Dim sMsgX As String
                    Dim sMailFormat As String
                    Dim bEmbed, bIncludeGraphs As Boolean
                    Dim oDynamic As New clsMarsDynamic

                    Dim sReportType As String = "Single"
                    Dim sKeys() As String

                    ' _ProcessReport returns the output file. For split HTML it returns the folder
                    ' instead and also fills HTMLPath.
                    sFile = _ProcessReport(nReportID, sDatabase, sReportName, oLabel, sTempPath, sTitle, sPass, sDateStamp, sSelect, , , , sExt, bHTMLsplit)

                    ' A split HTML export switches the run to package mode. Every file in the
                    ' folder goes into rptFileNames so that zipping and mailing handle them
                    ' together; a folder with three pages gives three entries.
                    If HTMLPath.Length > 0 Then
                        Dim count As Integer = 0

                        sReportType = "Package"

                        ReDim rptFileNames(0)

                        For Each s As String In IO.Directory.GetFiles(HTMLPath)

                            ReDim Preserve rptFileNames(count)

                            rptFileNames(count) = s

                            count = count + 1
                        Next
                    End If

                    oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERPROD)

                    Try
                        ' Compress is compared to 1, and any error while reading it is swallowed,
                        ' so the file is then sent unzipped. After zipping, sFile holds the
                        ' archive path.
                        If oRs.Fields("compress").Value = 1 Then
                            oUI._BusyProgress(60, "Zipping report...")
                            sFile = _ZipFiles(sReportType, sTempPath, sFile)
                        End If
                    Catch : End Try

                    Select Case oRs.Fields("DestinationType").Value.ToLower
                        Case "email"
                            If buserown = False Then
                                sSendTo = oMsg.ResolveEmailAddress(oRs("sendto").Value)
                            Else
                                ' Data-driven mail goes to every non-empty value returned for the
                                ' key, joined with semicolons. For example, values A, empty and B
                                ' give "A;B;".
                                sKeys = oDynamcData._GetDynamicData(nReportID, sKeyParameter, sKeyValue)

                                For Each s As String In sKeys
                                    If s.Length > 0 Then
                                        sSendTo &= s & ";"
                                    End If
                                Next
                            End If

                            sSubX = oParse._ParseString(oRs("subject").Value)

                            ' For data-driven reports only, a subject, message or output path
                            ' containing <[x] is rewritten per key by _CreateDynamicString.
                            If buserown = True And sSubX.IndexOf("<[x]") > -1 Then
                                sSubX = oDynamcData._CreateDynamicString(sSubX, nReportID, sKeyParameter, sKeyValue)
                            End If

                            sCC = oMsg.ResolveEmailAddress(oRs("cc").Value)
                            sBCC = oMsg.ResolveEmailAddress(oRs("bcc").Value)
                            sExtras = oParse._ParseString(oRs("extras").Value)
                            sMailFormat = oRs("mailformat").Value
                            sMsgX = oParse._ParseString(oRs("message").Value)

                            If buserown = True And sMsgX.IndexOf("<[x]") > -1 Then
                                sMsgX = oDynamcData._CreateDynamicString(sMsgX, nReportID, sKeyParameter, sKeyValue)
                            End If

                            oUI._BusyProgress(75, "Emailing report...")

                            ' Missing or null embed and includeattach columns default to False
                            ' instead of failing the send.
                            Try
                                bEmbed = Convert.ToBoolean(oRs("embed").Value)
                            Catch ex As Exception
                                bEmbed = False
                            End Try

                            Try
                                bIncludeGraphs = Convert.ToBoolean(oRs("includeattach").Value)
                            Catch ex As Exception
                                bIncludeGraphs = False
                            End Try

                            If MailType = gMailType.MAPI Then
                                bOK = oMsg.SendMAPI(sSendTo, sSubX, sMsgX, sReportType, sFile, 1, sExtras, sCC, sBCC, , , sTitle)
                            ElseIf MailType = gMailType.SMTP Then
                                bOK = oMsg.SendSMTP(sSendTo, sSubX, sMsgX, sReportType, sFile, 1, sExtras, sCC, sBCC, sTitle, bEmbed, , , bIncludeGraphs, sMailFormat)
                            End If

                        Case "disk"
                            oUI._BusyProgress(75, "Copying reports...")

                            sOutput = ExtractFileName(sFile)

                            sPath = oParse._ParseString(oRs("outputpath").Value)

                            If buserown = True And sPath.IndexOf("<[x]") > -1 Then
                                sPath = oDynamcData._CreateDynamicString(sPath, nReportID, sKeyParameter, sKeyValue)
                            End If

                            ' Data-driven disk delivery copies the file into one subfolder per key
                            ' value under the parsed path. With path D:\Out\ and values A and B it
                            ' writes to D:\Out\A\ and D:\Out\B\, overwriting existing files.
                            If buserown = True Then
                                Dim sMyPath As String

                                sKeys = oDynamcData._GetDynamicData(nReportID, sKeyParameter, sKeyValue)

                                For Each s As String In sKeys
                                    If s.Length > 0 Then
                                        sMyPath = sPath
                                        sMyPath &= s & "\"

                                        bOK = oParse._ParseDirectory(sMyPath)

                                        IO.File.Copy(sFile, sMyPath & sOutput, True)
                                    End If
                                Next
                            Else

                                bOK = oParse._ParseDirectory(sPath)

                                ' Single mode copies the file and package mode each page of the
                                ' HTML folder, both overwriting what a previous run left.
                                If sReportType = "Single" Then
                                    IO.File.Copy(sFile, sPath & sOutput, True)
                                Else
                                    For Each s As String In IO.Directory.GetFiles(HTMLPath)
                                        sOutput = ExtractFileName(s)

                                        IO.File.Copy(s, sPath & sOutput, True)
                                    Next
                                End If
                            End If

                        Case "ftp"
                            oUI._BusyProgress(75, "Uploading report...")
                            If sReportType = "Single" Then
                                bOK = oMsg.FTPReport(oRs("FTPserver").Value, oRs("FTPusername").Value, oRs("FTPpassword").Value, sFile, oRs("FTPpath").Value, sDest)
                            Else
                                For Each s As String In IO.Directory.GetFiles(HTMLPath)
                                    bOK = oMsg.FTPReport(oRs("FTPserver").Value, oRs("FTPusername").Value, oRs("FTPpassword").Value, s, oRs("FTPpath").Value, sDest)
                                Next
                            End If
                    End Select

                End If

                oRs.MoveNext()

            Loop

            oRs.Close()
            ' AFTERDEL tasks run only when the last delivery or print step reported success.
            If bOK = True Then
                oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERDEL)
            End If

            oRs = Nothing

            oUI._BusyProgress(95, "Cleaning up...")

            oUI._BusyProgress(, , True)
            Return bOK

        Catch ex As Exception
            gErrorDesc = Err.Description
            gErrorNumber = Err.Number
            gErrorSource = "clsMarsReport._RunSingleSchedule"

            Dim lnNumber As Integer
            Dim stackTrace As String

            stackTrace = ex.StackTrace

            Dim lnStart As Integer = stackTrace.LastIndexOf(":line") + 5

            If lnStart > 4 Then lnNumber = CInt(stackTrace.Substring(lnStart))

            gErrorLine = Err.Erl()

            oUI._BusyProgress(, , True)

            ' Access is killed on failure because an exception inside _ProcessReport skips its own
            ' Quit call.
            _CleanAccess()

            Return False
        End Try

    End Function
    ''' <summary>
    ''' Prints an open Access report on chosen printers by swapping the system default printer. It
    ''' opens the report in normal view once per copy on each printer, then restores the old
    ''' default. The printers and copy counts come from PrinterAttr, by package when nPackID &gt; 0
    ''' and otherwise by report. A dynamic printer name bypasses the table and prints one copy.
    ''' Returns False when no printer row exists or an error occurs.
    ''' </summary>
    Public Function _PrintReport(ByVal oAcc As Access.Application, _
    Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0, Optional ByVal sDynamicPrinter As String = "") As Boolean
        Dim oRs As ADODB.Recordset
        Dim oPrinters As ADODB.Recordset
        Dim SQL As String
        Dim x As Integer
        Dim iCopies As Integer
        Dim sPrinterName As String
        Dim sReportName As String
        Dim oPrint As New clsPrinters
        Dim sDefault As String

        On Error GoTo ErrHandler

        If sDynamicPrinter.Length = 0 Then

            If nPackID > 0 Then
                SQL = "SELECT * FROM PrinterAttr WHERE PackID = " & nPackID
            Else
                SQL = "SELECT * FROM PrinterAttr WHERE ReportID = " & nReportID
            End If

            oRs = oData._GetData(SQL)

            If oRs Is Nothing Then
                Return False
            ElseIf oRs.EOF = True Then
                Return False
            Else
                iCopies = oRs("copies").Value
                sPrinterName = oRs("printername").Value

                oPrinters = oRs
            End If
        Else
            iCopies = 1
            sPrinterName = sDynamicPrinter
        End If

        ' The current default is saved before switching, because Access prints normal-view reports
        ' to the default printer.
        sDefault = oPrint.GetDefaultPrinter
NextPrinter:
        oPrint.SetDefaultPrinter(sPrinterName)

        'the report name may have changed in the frontend
        SQL = "SELECT ReportName FROM ReportAttr WHERE ReportID=" & nReportID

        oRs = oData._GetData(SQL)

        ' With no matching ReportAttr row, sReportName stays Nothing and OpenReport fails into
        ' ErrHandler.
        If oRs.EOF = False Then sReportName = oRs("reportname").Value

        oRs.Close()


        ' Each pass prints one copy, and closing without saving keeps the design unchanged between
        ' copies.
        For x = 1 To iCopies
            oAcc.DoCmd.OpenReport(sReportName, Access.AcView.acViewNormal)

            oAcc.DoCmd.Close(Access.AcObjectType.acReport, sReportName, Access.AcCloseSave.acSaveNo)
        Next

        ' The next PrinterAttr row, if any, prints its copies on its printer.
        If oPrinters IsNot Nothing Then
            oPrinters.MoveNext()
            If oPrinters.EOF = False Then
                iCopies = oPrinters("copies").Value
                sPrinterName = oPrinters("printername").Value
                GoTo NextPrinter
            End If

            oPrinters.Close()
        End If

        ' Errors are ignored from here so that restoring the printer cannot turn a finished print
        ' into a failure. Only the part before the first comma of the saved value is passed back.
        On Error Resume Next
        oPrint.SetDefaultPrinter(sDefault.Split(",")(0))

        _PrintReport = True

        Exit Function
ErrHandler:
        gErrorDesc = Err.Description
        gErrorNumber = Err.Number
        gErrorSource = "clsMarsReport._PrintReport"
        gErrorLine = Erl()

        ' The saved default printer is put back as after a finished print.
        If sDefault IsNot Nothing Then oPrint.SetDefaultPrinter(sDefault.Split(",")(0))

        _PrintReport = False
    End Function

    ''' <summary>
    ''' Substitutes stored parameter values into a selection formula and returns it; with no
    ''' parameter rows the formula comes back unchanged. Each value goes through data-item lookup,
    ''' the parser and &lt;[x] expansion, is quoted by type, and then replaces every occurrence of
    ''' the parameter name. The parameter named by sKeyParameter takes sKeyValue instead of its
    ''' stored value.
    ''' </summary>
    Public Function _SetReportParameters(ByVal nReportID As Integer, ByVal sFormula As String) As String
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim oParse As New clsMarsParser
        Dim sName As String
        Dim sValue As String
        Dim nType As DAO.DataTypeEnum
        Dim sEntries As String = String.Empty
        Dim oDynamic As New clsMarsDynamic

        SQL = "SELECT * FROM ReportParameter WHERE ReportID = " & nReportID

        oRs = oData._GetData(SQL)

        If oRs Is Nothing Then
            Return sFormula
        ElseIf oRs.EOF = True Then
            Return sFormula
        Else
            Dim sPar As String

            ' When GetDelimitedWord yields a non-blank piece for index 2 and delimiter ";", that
            ' piece becomes the formula being filled in.
            sPar = GetDelimitedWord(sFormula, 2, ";").Trim

            If sPar <> "" Then sFormula = sPar

            Do While oRs.EOF = False
                sName = oRs("parname").Value
                sValue = oRs("parvalue").Value
                nType = oRs("partype").Value

                If sName = sKeyParameter Then
                    sValue = sKeyValue
                End If

                ' Values starting with <[d], in any letter case, are resolved through frmDataItems
                ' before parsing. AndAlso lets values shorter than four characters skip the check.
                If sValue.Length >= 4 AndAlso sValue.Substring(0, 4).ToLower = "<[d]" Then
                    Dim _DD As New frmDataItems
                    sValue = _DD._GetDataItemValue(sValue)
                End If

                sValue = oParse._ParseString(sValue)

                If sValue.IndexOf("<[x]") > -1 Then sValue = oDynamic._CreateDynamicString(sValue, nReportID, sKeyParameter, sKeyValue)

                ' Text, memo and char parameters are wrapped in single quotes with embedded quotes
                ' doubled, so it's becomes 'it''s'. Other types, such as numbers, go in bare, so
                ' 42 stays 42.
                Select Case nType
                    Case DAO.DataTypeEnum.dbText, _
                    DAO.DataTypeEnum.dbMemo, _
                    DAO.DataTypeEnum.dbChar

                        sEntries = "'"
                        sValue = sValue.Replace("'", "''")
                    Case Else
                        sEntries = String.Empty
                End Select

                sValue = sEntries & sValue & sEntries

                ' Replace swaps every occurrence of the name, including where it appears inside
                ' other text of the formula.
                sFormula = sFormula.Replace(sName, sValue)

                oRs.MoveNext()
            Loop

            oRs.Close()

            Return sFormula
        End If


    End Function
    ''' <summary>
    ''' Opens the database in a hidden Access instance and, when a selection formula is given,
    ''' rewrites the report's record source query with it. It then exports in the requested format
    ''' under sOutputPath, restores the query and quits Access. The result is the output file path,
    ''' the HTML folder when split, or an empty string for printing and unmatched formats.
    ''' </summary>
    Public Function _ProcessReport(ByVal nReportID As Integer, _
        ByVal sDatabasePath As String, _
        ByVal sReportName As String, _
        ByVal sFormat As String, _
        ByVal sOutputPath As String, _
        ByVal sFileName As String, _
        ByVal sPassword As String, _
        Optional ByVal sDateStamp As String = "", _
        Optional ByVal SelectionFormula As String = "", _
        Optional ByVal nCopies As Integer = 0, _
        Optional ByVal nPackID As Integer = 0, _
        Optional ByVal sPrinter As String = "", _
        Optional ByVal sExt As String = "", _
        Optional ByVal HTMLSplit As Boolean = False) As String

        Dim sTemp, sName, SQL, sOldSQL, sNewSQL As String
        Dim sCloseSQL As String
        Dim sHTMLPath As String
        Dim sFile As String
        Dim lID As Long
        Dim oFile As Object
        Dim oTiff As CalmeZa.Tuner
        Dim sOutput As String
        Dim oRs As ADODB.Recordset

        Dim oPrints As New clsPrinters

        ' The current default printer is saved up front, because the TIFF path switches the
        ' default and restores it only after printing.
        Dim defaultPrinter As String = oPrints.GetDefaultPrinter
        Dim TIFFprinter As String

        Dim sFormatType As Object = "TIFF-Xchange V3"

        TIFFprinter = defaultPrinter.Split(",")(0)

        ' TIFF output works by printing to the named TIFF printer, so that printer becomes the
        ' default before Access opens.
        If sFormat.Split("(")(0).Trim = "TIFF" Then
            oPrints.SetDefaultPrinter(sFormatType)
        End If

        ' A custom extension without a leading dot gets one, so xls becomes .xls.
        If sExt.Length > 0 And sExt.StartsWith(".") = False Then sExt = "." & sExt

        ' The label is cut at its first parenthesis, so "Acrobat Format (*.pdf)" matches the case
        ' "Acrobat Format".
        sFormat = sFormat.Split("(")(0).Trim

        sOutput = ""
        HTMLPath = ""

        Dim strStr As String

        ' The stored date format is applied to the current time. A format of yyyyMMdd, for
        ' example, adds eight digits between the file name and the extension.
        If Not sDateStamp = "" Then
            Dim dtDateStamp As Date = Date.Now()
            sDateStamp = dtDateStamp.ToString(sDateStamp)
        End If

        'open the report
        oAcc = New Access.Application

        oAcc.OpenCurrentDatabase(sDatabasePath, False, sPassword)
        oAcc.Visible = False

        System.Windows.Forms.Application.DoEvents()


        ' The report is opened in design view only to read its RecordSource, then closed unsaved.
        oAcc.DoCmd.OpenReport(sReportName, Access.AcView.acViewDesign)

        sOldSQL = oAcc.Reports(sReportName).RecordSource

        oAcc.DoCmd.Close(Access.AcObjectType.acReport, sReportName, Access.AcCloseSave.acSaveNo)

        'handle the parameters
        SQL = SelectionFormula

        ' With a selection formula, RecordSource is treated as a saved query name. Its SQL is kept
        ' in strStr, and the query is overwritten with the filled-in formula until the export
        ' ends. If substitution returns empty, the raw formula is used instead.
        If SQL <> "" Then
            strStr = oAcc.CurrentDb.QueryDefs(sOldSQL).SQL

            sCloseSQL = _SetReportParameters(nReportID, SQL)

            If sCloseSQL = "" Then sCloseSQL = SQL
            If sCloseSQL <> "" Then
                oAcc.CurrentDb.QueryDefs(sOldSQL).SQL = sCloseSQL
            End If
        End If

        'Open the report to export
        oAcc.DoCmd.OpenReport(sReportName, Access.AcView.acViewPreview)

        ' Each format builds its path the same way: output folder, file name, date stamp, then the
        ' custom extension or the format's default. For folder C:\App\Output\, file Sales, no
        ' stamp and no custom extension, Excel gives C:\App\Output\Sales.xls.
        Select Case sFormat
            Case "Microsoft Active Server Pages"
                If sExt.Length = 0 Then sExt = ".asp"
                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, sReportName, "Microsoft Active Server Pages (*.asp)", _
                sOutput)

            Case "Microsoft Access Data Access Page"
                If sExt.Length = 0 Then sExt = ".html"
                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "Microsoft Access Data Access Page (*.htm; *.html)", sOutput)

            Case "HTML"
                If sExt.Length = 0 Then sExt = ".html"
                ' HTML is written into a fresh subfolder named by a new data ID, because Access
                ' may write one page per report page there.
                sHTMLPath = sOutputPath & oData._CreateDataID & "\"

                IO.Directory.CreateDirectory(sHTMLPath)

                sOutput = sHTMLPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "HTML (*.html)", sOutput)


                ' Unsplit HTML is merged by MergeHTMLFiles and copied to the output folder,
                ' replacing any earlier file. Split HTML returns the folder and records it in
                ' HTMLPath.
                If HTMLSplit = False Then
                    sFile = MarsCommon.MergeHTMLFiles(sHTMLPath)

                    sOutput = sOutputPath & sFileName & sDateStamp & sExt

                    If IO.File.Exists(sOutput) = True Then IO.File.Delete(sOutput)

                    IO.File.Copy(sFile, sOutput)
                Else
                    HTMLPath = sHTMLPath
                    sOutput = sHTMLPath
                End If

            Case "Microsoft IIS"
                If sExt.Length = 0 Then sExt = ".idc"
                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "Microsoft IIS (*.htx; *.idc)", sOutput)

            Case "Rich Text Format"
                If sExt.Length = 0 Then sExt = ".rtf"
                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "Rich Text Format (*.rtf)", sOutput)

            Case "Snapshot Format"
                If sExt.Length = 0 Then sExt = ".snp"
                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "Snapshot Format (*.snp)", sOutput)

            Case "MS-DOS Text"
                If sExt.Length = 0 Then sExt = ".log"

                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "MS-DOS Text (*.txt)", sOutput)

            Case "Microsoft Excel"
                If sExt.Length = 0 Then sExt = ".xls"
                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "Microsoft Excel (*.xls)", sOutput)


            ' Word output is produced as RTF, saved with the .doc extension by default.
            Case "Microsoft Word"
                If sExt.Length = 0 Then sExt = ".doc"
                sOutput = sOutputPath & sFileName & sDateStamp & sExt

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "Rich Text Format (*.rtf)", sOutput)
            Case "Acrobat Format"
                If sExt.Length = 0 Then sExt = ".pdf"
                ' PDF is made in two steps. Access writes RTF and the converter loads it, then the
                ' PDF goes to the same path with .rtf replaced by the chosen extension.
                sOutput = sOutputPath & sFileName & sDateStamp & ".rtf"

                oAcc.DoCmd.OutputTo(Access.AcOutputObjectType.acOutputReport, _
                sReportName, "Rich Text Format (*.rtf)", sOutput)
                oPDF.LoadRTF(sOutput)

                sOutput = sOutput.Replace(".rtf", sExt)

                oPDF.Export(sOutput)

            Case "TIFF"
                oTiff = CreateObject("CalmeZa.Tuner")

                If sExt.Length = 0 Then sExt = ".tif"

                ' The tuner gets the path without an extension, and the extension is appended to
                ' the returned path after printing.
                sOutput = sOutputPath & sFileName & sDateStamp
                sOutput = sOutput.Replace(".rtf", String.Empty)

                oTiff.FileName = sOutput
                oTiff.UnLock = "YOUR-UNLOCK-CODE"
                oTiff.AppPath = ""
                oTiff.Apply()

                ' Printing in normal view sends the report to the TIFF printer, and the previous
                ' default printer is restored right after.
                oAcc.DoCmd.OpenReport(sReportName, Access.AcView.acViewNormal)
                oPrints.SetDefaultPrinter(TIFFprinter)

                sOutput = sOutput & sExt

                oTiff.Revoke()

            Case "Printer Format"

                ' Printing happens inside this open Access session. When sPrinter is set, it
                ' overrides the PrinterAttr lookup.
                _PrintReport(oAcc, nReportID, nPackID, sPrinter)

        End Select

        'revert the SQL back to it's former state
        If SQL <> "" Then oAcc.CurrentDb.QueryDefs(sOldSQL).SQL = strStr

        ' Closing, quitting and then _CleanAccess ensure no Access process remains between runs.
        ' _CleanAccess also ends any other Access process on the machine.
        oAcc.DoCmd.Close(Access.AcObjectType.acReport, sReportName, Access.AcCloseSave.acSaveNo)
        oAcc.CloseCurrentDatabase()
        oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)

        oAcc = Nothing

        _CleanAccess()

        Return sOutput

    End Function
    ''' <summary>
    ''' Copies a report schedule under a new name and returns the new report ID. It returns 0 when
    ''' the name prompt is cancelled or left empty, or when an error sets the global error fields.
    ''' Each INSERT ... SELECT copies the source rows of one table, with literal values replacing
    ''' the IDs, parent, title and owner.
    ''' </summary>
    Public Function _CopyReport(ByVal nReportID As Integer, ByVal nParent As Integer) As Integer
        On Error GoTo ErrHandler

        Dim SQL, sTemp, sWhere As String
        Dim sCols As String
        Dim sTitle As String
        Dim nNewID As Integer

        sWhere = " WHERE ReportID = " & nReportID

        sTitle = InputBox("Please enter a name for the schedule", Application.ProductName)

        Dim oUI As New clsMarsUI

        If sTitle = "" Then Return Nothing

        oUI._BusyProgress(30, "Copying report attributes...")


        nNewID = oData._CreateDataID()

        sCols = "ReportID,DatabasePath,ReportName,PackID,Parent,DatabasePassword,ReportTitle,Retry,AssumeFail,CheckBlank,Owner,SelectionFormula,Dynamic"

        ' The title and user are inlined as SQL literals with single quotes doubled. Unquoted
        ' names such as DatabasePath are column references, so their values are copied from the
        ' source row.
        sTemp = nNewID & ",DatabasePath,ReportName,PackID," & nParent & ",DatabasePassword,'" & _
        sTitle.Replace("'", "''") & "',Retry,AssumeFail,CheckBlank, '" & gUser.Replace("'", "''") & "',SelectionFormula,Dynamic"

        SQL = "INSERT INTO ReportAttr (" & sCols & ") SELECT " & sTemp & " FROM ReportAttr " & sWhere

        oData._WriteData(SQL)

        oUI._BusyProgress(55, "Copying schedule data...")

        'schedule data
        sCols = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,ReportID,PackID"

        ' Each child table gets its own new ID from _CreateDataID and points at nNewID through
        ' ReportID.
        sTemp = oData._CreateDataID & ",Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status," & _
        nNewID & ",PackID"

        SQL = "INSERT INTO ScheduleAttr (" & sCols & ") SELECT " & sTemp & " FROM ScheduleAttr " & sWhere

        oData._WriteData(SQL)

        oUI._BusyProgress(75, "Copying destination data...")

        'destination data
        sCols = "DestinationID,DestinationType,SendTo,CC,BCC,Subject,Message, Extras," & _
         "OutputPath,PrinterName,PrinterDriver,PrinterPort, Orientation,PageFrom,PageTo,Copies,[Collate]," & _
         "ReportID,PackID, FTPServer,FTPUserName,FTPPassword,FTPPath,DestinationName,OutputFormat,CustomExt,AppendDateTime,CustomName,IncludeAttach,Compress,Embed,MailFormat,DateTimeFormat,HTMLSplit"

        ' Each copied destination gets its own ID: the new ID plus the number of the source's
        ' destinations before it. The copied printers below count the same way to point at theirs.
        Dim nDestID As Integer = oData._CreateDataID

        sTemp = nDestID & "+(SELECT COUNT(*) FROM DestinationAttr s WHERE s.ReportID = DestinationAttr.ReportID AND s.DestinationID < DestinationAttr.DestinationID)" & _
        ",DestinationType,SendTo,CC,BCC,Subject,Message, Extras," & _
        "OutputPath,PrinterName,PrinterDriver,PrinterPort, Orientation,PageFrom,PageTo,Copies,[Collate]," & _
        nNewID & ",PackID, FTPServer,FTPUserName,FTPPassword,FTPPath,DestinationName,OutputFormat,CustomExt,AppendDateTime,CustomName,IncludeAttach,Compress,Embed,MailFormat,DateTimeFormat,HTMLSplit"

        SQL = "INSERT INTO DestinationAttr (" & sCols & ") SELECT " & sTemp & " FROM DestinationAttr " & sWhere

        oData._WriteData(SQL)

        oUI._BusyProgress(85, "Copying report parameters...")

        'report parameters
        sCols = "ParID,ReportID,ParName,ParValue,ParType"
        sTemp = oData._CreateDataID & "," & nNewID & ",ParName,ParValue,ParType"

        SQL = "INSERT INTO ReportParameter (" & sCols & ") SELECT " & sTemp & " FROM ReportParameter " & sWhere

        oData._WriteData(SQL)

        'dynamic schedule
        sCols = "DynamicID,KeyParameter,KeyColumn,ConString,Query,ReportID"
        sTemp = oData._CreateDataID & ",KeyParameter,KeyColumn,ConString,Query," & nNewID

        SQL = "INSERT INTO DynamicAttr (" & sCols & ") SELECT " & sTemp & " FROM DynamicAttr " & sWhere

        oData._WriteData(SQL)

        'dynamic links
        sCols = "LinkID,ReportID,LinkSQL,ConString,KeyColumn,KeyParameter,ValueColumn,Table1,Table2,JoinColumn1,JoinColumn2,WhereList"
        sTemp = oData._CreateDataID & "," & nNewID & ",LinkSQL,ConString,KeyColumn,KeyParameter,ValueColumn,Table1,Table2,JoinColumn1,JoinColumn2,WhereList"

        SQL = "INSERT INTO DynamicLink (" & sCols & ") SELECT " & sTemp & " FROM DynamicLink " & sWhere

        oData._WriteData(SQL)

        'printer attributes
        sCols = "PrinterID,ReportID,PackID,PrinterName,Copies,DestinationID"
        sTemp = oData._CreateDataID & "," & nNewID & ",PackID,PrinterName,Copies," & _
        nDestID & "+(SELECT COUNT(*) FROM DestinationAttr s WHERE s.ReportID = PrinterAttr.ReportID AND s.DestinationID < PrinterAttr.DestinationID)"

        SQL = "INSERT INTO PrinterAttr (" & sCols & ") SELECT " & sTemp & " FROM PrinterAttr " & sWhere

        oData._WriteData(SQL)

        oUI._BusyProgress(95, "Cleaning up...")

        'blank alert
        sCols = "BlankID,[Type],[To],Msg,ReportID,PackID"
        sTemp = oData._CreateDataID & ",[Type],[To],Msg," & nNewID & ",PackID"

        SQL = "INSERT INTO BlankReportAlert (" & sCols & ") SELECT " & sTemp & " FROM BlankReportAlert " & sWhere

        oData._WriteData(SQL)

        Return nNewID
ErrHandler:
        gErrorDesc = Err.Description
        gErrorNumber = Err.Number
        gErrorSource = "clsMarsReport._CopyReport"
        gErrorLine = Erl()

    End Function
    ''' <summary>
    ''' Opens the report in print preview in a visible, maximized Access window and leaves it open
    ''' for the user. If anything throws, the Access instance is quit.
    ''' </summary>
    Public Sub _PreviewReport(ByVal nReportID As Integer)
        Try
            Dim sDatabase, sPass, SQL As String
            Dim sReport As String
            Dim oRs As ADODB.Recordset

            SQL = "SELECT DatabasePath, ReportName,DatabasePassword FROM ReportAttr WHERE ReportID =" & nReportID
            oRs = oData._GetData(SQL)

            If oRs Is Nothing = False Then
                If oRs.EOF = False Then
                    sDatabase = oRs("databasepath").Value
                    sPass = MARS.RemoveNull(oRs("databasepassword").Value)
                    sReport = oRs("reportname").Value

                    oAcc = New Access.Application

                    oAcc.OpenCurrentDatabase(sDatabase, False, sPass)
                    oAcc.Visible = True

                    oAcc.DoCmd.OpenReport(sReport, Access.AcView.acViewPreview)
                    oAcc.DoCmd.Maximize()

                    oRs.Close()

                End If
            End If
        Catch : oAcc.Quit(Access.AcQuitOption.acQuitSaveNone)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces all stored parameters of a report with the list items. Each item's text is the
    ''' name, its first subitem the value, and its Tag the DAO type number, inserted unquoted. IDs
    ''' are _CreateDataID plus an offset that starts at 1.
    ''' </summary>
    Public Sub _SaveReportParameters(ByVal nReportID As Integer, ByVal oList As ListView)
        Dim UpdateRow As String
        Dim Z As Integer = 1

        ' Deleting first makes the save a full replacement, so parameters removed from the list
        ' also disappear from the table.
        oData._WriteData("DELETE FROM ReportParameter WHERE ReportID = " & nReportID)

        For Each it As ListViewItem In oList.Items
            UpdateRow = "INSERT INTO ReportParameter(ParID,ReportID,ParName,ParValue,ParType) " & _
            "VALUES (" & (oData._CreateDataID + Z) & "," & nReportID & ",'" & it.Text.Replace("'", "''") & _
            "','" & it.SubItems(1).Text.Replace("'", "''") & "'," & it.Tag & ")"

            oData._WriteData(UpdateRow)

            Z += 1
        Next
    End Sub
    ''' <summary>
    ''' Terminates every process named msaccess, including ones this class did not start, so unsaved
    ''' work in those instances is lost.
    ''' </summary>
    Public Sub _CleanAccess()
        Dim oProcess As Process

        For Each oProcess In Process.GetProcessesByName("msaccess")
            If oProcess.ProcessName.ToLower = "msaccess" Then
                oProcess.Kill()
            End If
        Next
    End Sub

End Class
