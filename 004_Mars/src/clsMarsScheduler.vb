Imports Microsoft.Win32
Imports System.ServiceProcess

Public Class clsMarsScheduler
    ''' <summary>
    ''' Controls the scheduler's Windows service (Options, scheduling page).
    ''' </summary>
    Public Shared NTController As New ServiceProcess.ServiceController("MARS")
    ''' <summary>
    ''' Data access object shared by every method here except _GetNextRun, which makes its own;
    ''' all SQL is built as text and sent through it.
    ''' </summary>
    Dim oData As clsMarsData = New clsMarsData
    ''' <summary>
    ''' Runs the report and package schedules that _Schedule finds due, returning True or False
    ''' for the history record.
    ''' </summary>
    Dim oReport As New clsMarsReport
    Dim oMsg As New clsMarsMessaging
    ''' <summary>
    ''' Selects which ID column and attribute table _DrawScheduleHistory reads: ReportID with
    ''' ReportAttr, PackID with PackageAttr, or AutoID with AutomationAttr.
    ''' </summary>
    Enum enScheduleType
        REPORT = 0
        PACKAGE = 1
        AUTOMATION = 2
    End Enum

    ''' <summary>
    ''' Looks up a schedule by the first positive ID in the order report, package, automation,
    ''' so passing a report ID causes the other two to be ignored.
    ''' </summary>
    Function GetScheduleID(Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0, Optional ByVal nAutoID As Integer = 0)
        Dim scheduleID As Integer
        Dim sSql As String
        Dim oRs As ADODB.Recordset


        If nReportID > 0 Then
            sSql = "SELECT ScheduleID FROM ScheduleAttr WHERE ReportID = " & nReportID
        ElseIf nPackID > 0 Then
            sSql = "SELECT ScheduleID FROM ScheduleAttr WHERE PackID = " & nPackID
        ElseIf nAutoID > 0 Then
            sSql = "SELECT ScheduleID FROM ScheduleAttr WHERE AutoID = " & nAutoID
        End If

        oRs = oData._GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Any failure reading the field, including an empty result, makes the result 0, so
        ' callers treat 0 as "no schedule".
        Try
            scheduleID = oRs.Fields("scheduleid").Value
        Catch
            scheduleID = 0
        End Try


        ' The recordset is released before returning, so the caller gets a plain number and no
        ' open cursor.
        oData._DisposeRecordset(oRs)

        Return scheduleID
    End Function
    ''' <summary>
    ''' One scheduler pass: dynamic events run first, then every due schedule runs in turn and
    ''' is moved to its next run time.
    ''' </summary>
    Sub _Schedule()

        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        Dim ReportID As Integer
        Dim nPackID As Integer
        Dim nAutoID As Integer
        Dim nScheduleID As Integer
        Dim sFrequency As String
        Dim StartDate As Date
        Dim StartTime As Date
        Dim Repeat As Double
        Dim sUntil As String
        Dim sWhere As String

        Dim RunSuccess As Boolean
        Try

            Dim oEvent As New clsMarsEvent

            'run all the events that are dynamically scheduled
            oEvent.RunEvents()

            'Now do the regular schedule part


            sSQL = "SELECT * FROM ScheduleAttr WHERE NextRun <= Now() AND EndDate > Now() AND Status = 1"

            oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If IsNothing(oRs) = True Then Exit Sub

            Do While oRs.EOF = False
                nScheduleID = oRs("scheduleid").Value
                nPackID = oRs("PackID").Value
                ReportID = oRs("ReportID").Value
                ' autoid goes through RemoveNull and PackID and ReportID do not, so schedule
                ' rows are expected to hold numbers in those two columns.
                nAutoID = RemoveNull(oRs("autoid").Value)
                sFrequency = oRs("Frequency").Value
                StartDate = oRs("StartDate").Value
                StartTime = oRs("StartTime").Value
                ' A missing or unreadable repeat interval becomes 0 hours.
                Try
                    Repeat = oRs("repeatinterval").Value
                Catch
                    Repeat = 0
                End Try

                sUntil = oRs("RepeatUntil").Value

                sWhere = " WHERE ScheduleID = " & nScheduleID

                ' Package takes precedence over report, and report over automation, when a row
                ' carries more than one ID.
                If nPackID > 0 Then
                    ' The TaskManager row exists only while the run is in progress, so the
                    ' monitor lists what is executing now. "Remove" deletes every row for this
                    ' ID pair.
                    _TaskManager("Add", , nPackID)
                    RunSuccess = oReport._RunPackageSchedule(nPackID, False)
                    _TaskManager("Remove", , nPackID)

                ElseIf ReportID > 0 Then
                    _TaskManager("Add", ReportID)

                    ' A data-driven report runs once for each of its key values.
                    Dim oCmd As New ADODB.Command
                    Dim oDyn As ADODB.Recordset

                    oCmd.ActiveConnection = gCon
                    oCmd.CommandText = "SELECT Dynamic FROM ReportAttr WHERE ReportID = ?"
                    oCmd.Parameters.Append(oCmd.CreateParameter("ReportID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , ReportID))
                    oDyn = oCmd.Execute()

                    If oDyn.EOF = False AndAlso RemoveNull(oDyn(0).Value) = "1" Then
                        RunSuccess = oReport._RunDynamicSchedule(ReportID, False)
                    Else
                        RunSuccess = oReport._RunSingleSchedule(ReportID, False)
                    End If
                    _TaskManager("Remove", ReportID)

                ElseIf nAutoID > 0 Then
                    Dim oTask As New clsMarsTask

                    ' Automation schedules have no success result of their own here; they are
                    ' always recorded as successful.
                    oTask.ProcessTasks(nScheduleID, 4, clsMarsTask.enAfterType.DELIVERY)

                    RunSuccess = True
                End If


                ' NextRun is written whether or not the run succeeded, so a failing schedule
                ' waits for its next slot instead of being retried on every pass.
                sSQL = "UPDATE ScheduleAttr SET NextRun = '" & _GetNextRun(nScheduleID, sFrequency, _
                 StartDate, StartTime, Convert.ToBoolean(oRs("Repeat").Value), _
                 Repeat, sUntil, RemoveNull(oRs("CalendarName").Value)) & "' " & sWhere

                oData._WriteData(sSQL)

                If RunSuccess = True Then
                    _SetScheduleHistory(True, , ReportID, nPackID, nAutoID)
                Else
                    ' The failure text comes from the shared gErrorDesc and gErrorNumber, for
                    ' example "Timeout [5]".
                    _SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", ReportID, nPackID, nAutoID)
                End If

                oRs.MoveNext()
            Loop
        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorLine = _GetLineNumber(ex.StackTrace)
            _ErrorHandle(gErrorDesc, gErrorNumber, _
            "clsMarsScheduler._Schedule", 0, "")
        End Try
    End Sub

    ''' <summary>
    ''' Repeat is in hours and is multiplied by 60 to get minutes. The result is always today's
    ''' date or the frequency's next date, joined to a time of day as text.
    ''' </summary>
    Function _GetNextRun(ByVal nScheduleID As Integer, _
    ByVal sFrequency As String, _
    ByVal StartDate As Date, _
     ByVal StartTime As Date, _
     ByVal IsRepeat As Boolean, ByVal Repeat As Double, _
     ByVal sUntil As String, Optional ByVal CalendarName As String = "") As Date

        Dim oRs As ADODB.Recordset
        Dim nDate As Date
        Dim sSQL As String
        Dim nNextMonth As Date
        Dim sTime As String
        Dim IsExceededUntil As Boolean
        Dim oData As New clsMarsData
        Dim repeatDateTime As Date

        ' sTime starts as the schedule's base time of day and may be moved forward by the
        ' repeat steps below.
        sTime = ConTime(StartTime)

        nDate = Date.Now.Date

        ' Repeat handling: if one more interval from now still fits before sUntil, the time is
        ' stepped from the start time by the interval until it is later than now. Example:
        ' start 09:00, Repeat 0.5, now 10:10, until 17:00. The test value is 10:40 and fits,
        ' so 09:00, 09:30 and 10:00 are passed over, and 10:30 is kept. An interval of 0 would
        ' never move the time, so it counts as no repeat.
        If IsRepeat = True And Repeat > 0 Then
            Dim repeatDateTimeTest As Date

            repeatDateTimeTest = Now.AddMinutes(Convert.ToDouble(Repeat) * 60)

            repeatDateTime = Date.Now

            If repeatDateTimeTest <= Convert.ToDateTime(repeatDateTime.Date & " " & sUntil) Then
                Do
                    repeatDateTime = Date.Now
                    If Convert.ToDateTime(repeatDateTime.Date & " " & sTime) > Date.Now Then Exit Do

                    repeatDateTime = Date.Now

                    sTime = ConTime(Convert.ToDateTime(repeatDateTime.Date & " " & sTime).AddMinutes(Convert.ToDouble(Repeat * 60)))
                Loop

                ' When this is True, the frequency rules below are skipped and nDate stays as
                ' today, so the repeat time is used on today's date.
                IsExceededUntil = True
            Else
                IsExceededUntil = False
            End If

        End If

        If IsExceededUntil = False Then
            Select Case UCase(sFrequency)
                ' Daily uses ncount from ScheduleOptions as the day gap, so ncount 3 gives
                ' three days from now. With no options row, or if ncount fails, the gap is one
                ' day.
                Case "DAILY"

                    sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Daily'"

                    oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If IsNothing(oRs) = True Then

                        repeatDateTime = Date.Now

                        nDate = repeatDateTime.Date.AddDays(1)

                    ElseIf oRs.EOF = True Then
                        repeatDateTime = Date.Now
                        nDate = repeatDateTime.Date.AddDays(1)
                    Else
                        Try
                            repeatDateTime = Date.Now
                            nDate = repeatDateTime.Date.AddDays(oRs("ncount").Value)
                        Catch
                            repeatDateTime = Date.Now
                            nDate = repeatDateTime.Date.AddDays(1)
                        End Try
                    End If

                ' Without an options row, StartDate is stepped forward in whole weeks until it
                ' passes today. Example: start on the 1st and today the 20th gives the 8th,
                ' then the 15th, then the 22nd.
                Case "WEEKLY"

                    sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Weekly'"

                    oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If IsNothing(oRs) = True Then
                        nDate = StartDate.AddDays(7)

                        Do Until nDate > Date.Now.Date
                            nDate = nDate.AddDays(7)
                        Loop

                    ElseIf oRs.EOF = True Then
                        nDate = StartDate.AddDays(7)

                        Do Until nDate > Date.Now.Date
                            nDate = nDate.AddDays(7)
                        Loop
                    Else
                        ' With options, ncount is the week interval and monthsin holds the
                        ' pipe-separated day numbers for _GetNextRunForWeekly.
                        nDate = _GetNextRunForWeekly(StartDate, oRs("ncount").Value, oRs("monthsin").Value)


                    End If
                ' Without options, StartDate is stepped forward month by month past today.
                ' With options, monthsin picks the month and weekno with dayno pick the day
                ' within it.
                Case "MONTHLY"

                    sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Monthly'"

                    oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If IsNothing(oRs) = True Then
                        nDate = StartDate.AddMonths(1)

                        Do Until nDate > Date.Now.Date
                            nDate = nDate.AddMonths(1)
                        Loop

                    ElseIf oRs.EOF = True Then

                        nDate = StartDate.AddMonths(1)

                        Do Until nDate > Date.Now.Date
                            nDate = nDate.AddMonths(1)
                        Loop

                        oRs.Close()
                    Else
                        nNextMonth = _GetNextMonth(oRs("monthsin").Value)


                        nDate = _GetNthDayOfMonth(nNextMonth, oRs("weekno").Value, oRs("dayno").Value)

                        oRs.Close()
                    End If

                ' Starts from tomorrow and skips Saturday and Sunday. From a Friday, this
                ' passes Saturday and Sunday and lands on Monday.
                Case "WEEK-DAILY"

                    nDate = Date.Now.Date.AddDays(1)

                    Do While nDate.DayOfWeek = DayOfWeek.Saturday Or nDate.DayOfWeek = DayOfWeek.Sunday
                        nDate = nDate.AddDays(1)
                    Loop

                ' Starts from tomorrow and moves forward to the first Saturday or Sunday. On a
                ' Saturday this gives Sunday.
                Case "WEEKENDS"

                    nDate = Date.Now.Date.AddDays(1)

                    Do Until nDate.DayOfWeek = DayOfWeek.Saturday Or nDate.DayOfWeek = DayOfWeek.Sunday
                        nDate = nDate.AddDays(1)
                    Loop

                ' StartDate is stepped forward one year at a time until it passes today.
                Case "YEARLY"

                    nDate = StartDate.AddYears(1)

                    Do Until nDate > Date.Now.Date
                        nDate = nDate.AddYears(1)
                    Loop

                Case "CUSTOM"

                    ' The calendar returns a date as text, which is converted implicitly when
                    ' assigned to nDate.
                    nDate = _GetCustomNextRunDate(CalendarName)

                Case Else
                    nDate = Date.Now.Date.AddDays(1)

            End Select
        End If

        ' Date and time are joined as text and parsed back, so both parts must use formats the
        ' current culture can read.
        Return Convert.ToDateTime(nDate & " " & sTime)
    End Function



    ''' <summary>
    ''' Success is stored as 1 or 0. Single quotes in the message are doubled so they survive
    ''' inside the SQL string literal.
    ''' </summary>
    Sub _SetScheduleHistory(ByVal Success As Boolean, Optional ByVal sErrMsg As String = "", Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0, Optional ByVal nAutoID As Integer = 0)
        Dim sSQL As String

        sSQL = "INSERT INTO ScheduleHistory(HistoryID,ReportID,PackID,AutoID,EntryDate,Success,ErrMsg) " & _
        "VALUES(" & oData._CreateDataID() & "," & nReportID & "," & nPackID & "," & nAutoID & ", Now()," & Convert.ToInt32(Success) & "," & "'" & sErrMsg.Replace("'", "''") & "')"

        oData._WriteData(sSQL)
    End Sub
    ''' <summary>
    ''' "Add" records the run with a new ID, the machine name and an "Executing..." status.
    ''' "Remove" deletes by ID pair on every machine. Any other string does nothing.
    ''' </summary>
    Sub _TaskManager(ByVal AddOrRemove As String, Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0)
        Dim IDName As String
        Dim IDValue As String
        Dim sSQL As String

        Select Case AddOrRemove
            Case "Add"
                IDName = "MonitorID,ReportID, PackID,EntryDate,PCName,Status"
                IDValue = oData._CreateDataID() & "," & nReportID & "," & nPackID & ", Now()," & "'" & System.Environment.MachineName & "'," & "'Executing...'"
                sSQL = "INSERT INTO TaskManager (" & IDName & _
                ") VALUES (" & IDValue & ")"

                oData._WriteData(sSQL)
            Case "Remove"
                'remove from the real time task
                sSQL = "DELETE FROM TaskManager WHERE ReportID = " & nReportID & _
                " AND PackID = " & nPackID

                oData._WriteData(sSQL)
        End Select
    End Sub

    ''' <summary>
    ''' Builds a tree with one root per frequency, one child per schedule, and under each child
    ''' a "Recurring" next-run node followed by that schedule's history entries.
    ''' </summary>
    Sub _DrawScheduleHistory(ByVal oTree As TreeView, ByVal sType As enScheduleType, Optional ByVal nID As Integer = 0, Optional ByVal SortOrder As String = " ASC ")
        On Error GoTo Err_Handler
        Dim oRoot As TreeNode
        Dim oChild As TreeNode
        Dim oGrandChild As TreeNode
        Dim oGreatGrandChild As TreeNode
        Dim sSQL As String
        Dim sWhere As String
        Dim IDName As String
        Dim oRs As ADODB.Recordset
        Dim oRs1 As ADODB.Recordset
        Dim oRs2 As ADODB.Recordset
        Dim sRefTable As String
        Dim sFilter As String

        Select Case sType
            Case enScheduleType.REPORT  '//report
                IDName = "ReportID"
                sRefTable = "ReportAttr"
                sFilter = " AND R.ReportID = " & nID
            Case enScheduleType.PACKAGE  '//package
                IDName = "PackID"
                sRefTable = "PackageAttr"
                sFilter = " AND R.PackID = " & nID
            Case enScheduleType.AUTOMATION
                IDName = "AutoID"
                sRefTable = "AutomationAttr"
                sFilter = " AND R.AutoID = " & nID
        End Select

        ' Only ASC or DESC ever reach the ORDER BY clause; any other text becomes ASC.
        If UCase(Trim(SortOrder)) = "DESC" Then
            SortOrder = " DESC "
        Else
            SortOrder = " ASC "
        End If

        ' With nID 0, every item that has a nonzero ID is listed and the per-item filter is
        ' cleared.
        If nID = 0 Then
            sWhere = " WHERE " & IDName & " <> 0"
            sFilter = String.Empty
        Else
            sWhere = " WHERE " & IDName & " = " & nID
        End If


        sSQL = "SELECT DISTINCT(Frequency) FROM ScheduleAttr " & sWhere

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' BeginUpdate holds off repainting until EndUpdate, so the nodes added in these loops
        ' are drawn once.
        oTree.BeginUpdate()
        oTree.Nodes.Clear()

        If IsNothing(oRs) = False Then
            If oRs.EOF = False Then
                Do While oRs.EOF = False
                    'Fill the main category
                    oRoot = oTree.Nodes.Add(oRs("frequency").Value)
                    ' Image indexes used in the tree: 1 for frequency, 0 for item, 4 for next
                    ' run, 2 for success, and 3 for failure.
                    oRoot.ImageIndex = 1
                    oRoot.SelectedImageIndex = 1
                    'Fill all packages/reports on the schedule
                    Select Case sType
                        Case enScheduleType.REPORT '//report
                            ' Reports are limited to PackID = 0, so reports that belong to a
                            ' package are not listed on their own.
                            sSQL = "SELECT ReportTitle, R.ReportID, NextRun FROM ReportAttr R INNER JOIN ScheduleAttr S ON R.ReportID = S.ReportID WHERE R.PackID = 0 AND Frequency = '" & SQLPrepare(oRoot.Text) & "'" & sFilter
                        Case enScheduleType.PACKAGE
                            sSQL = "SELECT PackageName, R.PackID, NextRun FROM PackageAttr R INNER JOIN ScheduleAttr S ON R.PackID = S.PackID WHERE Frequency = '" & SQLPrepare(oRoot.Text) & "'" & sFilter
                        Case enScheduleType.AUTOMATION
                            sSQL = "SELECT AutoName, R.AutoID, NextRun FROM AutomationAttr R INNER JOIN ScheduleAttr S ON R.AutoID = S.AutoID WHERE Frequency = '" & SQLPrepare(oRoot.Text) & "'" & sFilter
                    End Select

                    oRs1 = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    Do While oRs1.EOF = False
                        'fill the items of the main branch
                        oChild = oRoot.Nodes.Add(oRs1(0).Value)
                        oChild.ImageIndex = 0
                        oChild.SelectedImageIndex = 0
                        'put the next run event in a grandchild
                        oGrandChild = oChild.Nodes.Add("Recurring " & oRs1(2).Value)
                        oGrandChild.ImageIndex = 4
                        oGrandChild.SelectedImageIndex = 4
                        ' History is matched on the item ID column alone, using the ID in
                        ' column 1 of the item query.
                        sSQL = "SELECT * FROM ScheduleHistory WHERE " & IDName & "=" & oRs1(1).Value & " ORDER BY EntryDate " & SortOrder

                        oRs2 = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)


                        Do While oRs2.EOF = False
                            If oRs2("success").Value = 1 Then
                                ' History entries are added to the item node itself, so they
                                ' sit beside the "Recurring" node and not beneath it.
                                oGreatGrandChild = oChild.Nodes.Add(oRs2("entrydate").Value & " - Success")
                                oGreatGrandChild.ImageIndex = 2
                                oGreatGrandChild.SelectedImageIndex = 2
                            Else
                                oGreatGrandChild = oChild.Nodes.Add(oRs2("entrydate").Value & " - " & oRs2("errmsg").Value)
                                oGreatGrandChild.ImageIndex = 3
                                oGreatGrandChild.SelectedImageIndex = 3
                            End If
                            oRs2.MoveNext()
                        Loop
                        oRs2.Close()
                        oRs1.MoveNext()
                    Loop
                    oRs1.Close()
                    oRs.MoveNext()
                Loop
                oRs.Close()
            End If

        End If

        ' Each root is fully expanded so every item and its history entries are visible at
        ' once.
        For Each oNode As TreeNode In oTree.Nodes
            oNode.ExpandAll()

        Next
        oTree.EndUpdate()

        Exit Sub
' Errors are reported under the name frmSystemMonitor.SingleTree.
Err_Handler:
        _ErrorHandle(Err.Description, Err.Number, "frmSystemMonitor.SingleTree", 0, "")
    End Sub

    ''' <summary>
    ''' Returns the first calendar date after today in ascending order. Once the calendar has no
    ''' later dates, it falls back to the calendar's last date.
    ''' </summary>
    Function _GetCustomNextRunDate(ByVal CalendarName As String) As String
        Dim sSQL As String

        ' CalendarDate is compared with today formatted by ConDate, so the two must share a
        ' format that compares correctly.
        sSQL = "SELECT TOP 1 CalendarDate FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(CalendarName) & "' AND CalendarDate > '" & ConDate(Now.Date) & "' ORDER BY CalendarDate"

        Dim oRs As ADODB.Recordset

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If IsNothing(oRs) = False Then
            With oRs
                If .EOF = False Then
                    Return oRs(0).Value
                Else
                    Return _GetCustomEndDate(CalendarName)
                End If

            End With
        Else

        End If

    End Function

    ''' <summary>
    ''' Gives the latest date in the named calendar, or today formatted by ConDate when the
    ''' calendar has no dates.
    ''' </summary>
    Function _GetCustomEndDate(ByVal CalendarName As String) As String
        Dim sSQL As String
        Dim oRs As ADODB.Recordset

        sSQL = "SELECT MAX(CalendarDate) FROM CalendarAttr WHERE CalendarName = '" & _
        SQLPrepare(CalendarName) & "'"

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If IsNothing(oRs) = False Then
            With oRs
                If .EOF = False AndAlso IsDBNull(oRs(0).Value) = False Then
                    Return oRs(0).Value
                Else
                    Return ConDate(Now.Date)
                End If
            End With
        Else

        End If
    End Function

    ''' <summary>
    ''' Picks the first listed month number greater than the current month, in list order, so
    ''' the list should be ascending. Example: "3|6|9|12" in May gives June 1 of this year. In
    ''' December no entry is greater, so it gives March 1 of next year.
    ''' </summary>
    Function _GetNextMonth(ByVal sMonths As String) As Date
        'Syntax resides like this      Months|Years

        'if there is no monthno bigger than todays month 
        'then use the next monthsno and nextyear.



        Dim nCount As Integer

        Dim nNextMonth As Integer
        Dim nNextYear As Integer

        Dim arrMonths() As String = sMonths.Split("|")


        ' The current month itself is never chosen, because the comparison is strictly
        ' greater.
        For nCount = 0 To arrMonths.GetUpperBound(0)
            Dim nMonthsNo As Integer

            Try
                ' Entries that are not numbers become 0 and are never chosen by this scan.
                nMonthsNo = CInt(arrMonths(nCount))
            Catch
                nMonthsNo = 0
            End Try

            Select Case nMonthsNo
                Case Is > Now.Month


                    nNextMonth = CInt(arrMonths(nCount))
                    nNextYear = Now.Year
                    Exit For
            End Select
        Next

        ' A value of 0 here means no later month was found this year.
        If nNextMonth = 0 Then
            nNextMonth = CInt(arrMonths(0))
            nNextYear = Now.Year + 1
        End If

        Return CDate(nNextYear & "-" & nNextMonth & "-" & "01")
    End Function

    ''' <summary>
    ''' StartDate is expected to be the first of a month, since both scans start there and stop
    ''' when the month changes. For nDay 0 to 6 (Sunday to Saturday), it returns the nth such
    ''' weekday.
    ''' </summary>
    Function _GetNthDayOfMonth(ByVal StartDate As Date, ByVal n As Integer, ByVal nDay As Integer) As Date
        Dim loopDate As Date = StartDate
        Dim nDayCount As Integer

        '//if nDay = 7 then n is a day of the month, 5 meaning its last day

        If nDay = 7 Then
            Dim testDate As Date

            Select Case n
                ' With nDay 7 and n 5, it moves to the first of the next month and steps back
                ' one day. Starting from June 1, this gives July 1 and then June 30.
                Case 5 'get the last day of month
                    loopDate = loopDate.AddMonths(1)
                    loopDate = loopDate.AddDays(-loopDate.Day)
                Case Else
                    ' Any other n with nDay 7 is taken as a day of the month.
                    testDate = New Date(loopDate.Year, loopDate.Month, n)

                    loopDate = testDate
            End Select

            Return loopDate
        End If

        ' The first scan counts how often the weekday occurs, so that an n past the end is
        ' clamped to the last occurrence.
        Do Until loopDate.Month <> StartDate.Month
            If loopDate.DayOfWeek = nDay Then nDayCount += 1

            loopDate = loopDate.AddDays(1)
        Loop

        ' Example: a 30-day month starting on a Wednesday has four Mondays, on the 6th, 13th,
        ' 20th and 27th. So n 5 becomes 4, and the 27th is returned.
        If n > nDayCount Then n = nDayCount

        loopDate = StartDate
        nDayCount = 0

        Do Until loopDate.Month <> StartDate.Month
            If loopDate.DayOfWeek = nDay Then
                nDayCount += 1

                If nDayCount = n Then Exit Do
            End If
            loopDate = loopDate.AddDays(1)
        Loop

        Return loopDate
    End Function

    'returns the next run given the days selected and interval
    Function _GetNextRunForWeekly(ByVal StartDate As Date, ByVal nCount As Integer, ByVal sDays As String) As Date
        Dim nDayofWeek As Integer = Now.DayOfWeek
        Dim nScheduledDay As Integer
        Dim newDate As Date
        Dim isNextWeek As Boolean
        Dim firstScheduledDay As Integer = 0

        ' A trailing pipe is dropped so Split does not yield an empty last entry.
        If sDays.EndsWith("|") Then
            sDays = sDays.Substring(0, sDays.Length - 1)
        End If

        Dim sTemp As String() = sDays.Split("|")

        For Each s As String In sTemp
            Try
                nScheduledDay = CInt(s)
            Catch ex As Exception
                nScheduledDay = 0
            End Try

            ' The first listed day greater than today's day is taken, so the list should be in
            ' ascending order.
            If nScheduledDay > nDayofWeek Then
                firstScheduledDay = nScheduledDay
                Exit For
            End If
        Next

        If firstScheduledDay = 0 Then
            firstScheduledDay = CInt(sTemp(0))
            isNextWeek = True
        End If

        ' Moves nCount weeks ahead, back to that week's Sunday, then forward to the first
        ' listed day. Example: days "1|3" on a Thursday with nCount 2: fourteen days ahead is
        ' a Thursday, back four days is a Sunday, and forward one day is the Monday eleven
        ' days from now.
        If isNextWeek = True Then
            newDate = Now.Date.AddDays(nCount * 7)

            Do Until newDate.DayOfWeek = DayOfWeek.Sunday
                newDate = newDate.AddDays(-1)
            Loop

            Do Until newDate.DayOfWeek = firstScheduledDay
                newDate = newDate.AddDays(1)
            Loop

        Else

            ' Otherwise the day falls later this week. Example: days "1|3" on a Monday gives
            ' Wednesday, two days ahead.
            newDate = Now.Date

            Do Until newDate.DayOfWeek = firstScheduledDay
                newDate = newDate.AddDays(1)
            Loop
        End If

        Return newDate
    End Function

    ''' <summary>
    ''' Returns the next listed weekday after today within this week, or else the next
    ''' occurrence of the first listed day. Unlike _GetNextRunForWeekly, it has no week
    ''' interval.
    ''' </summary>
    Function _GetNextWeek(ByVal sDays As String) As Date
        Dim nDayOfWeek As Integer = 0
        Dim oDate As Date = Now.Date
        Dim I As Integer
        Dim CurDay As Integer

        If sDays.EndsWith("|") Then
            sDays = sDays.Substring(0, sDays.Length - 1)
        End If

        Dim arrDays() As String = sDays.Split("|")

        For I = 0 To arrDays.GetUpperBound(0)
            Try
                CurDay = CInt(arrDays(I))
            Catch ex As Exception
                CurDay = 0
                ' A non-numeric entry ends the scan, leaving later entries unchecked.
                Exit For
            End Try

            If CurDay > oDate.DayOfWeek Then
                nDayOfWeek = CurDay
                Exit For
            End If
        Next

        ' With no later day this week, the first listed day is used. The loop below then moves
        ' forward to its next occurrence.
        If nDayOfWeek = 0 Then
            nDayOfWeek = CInt(arrDays(0))
        End If

        If oDate.DayOfWeek <> nDayOfWeek Then
            Do Until oDate.DayOfWeek = nDayOfWeek
                oDate = oDate.AddDays(1)
            Loop
        End If

        Return oDate
    End Function
End Class
