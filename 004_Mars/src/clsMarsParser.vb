Public Class clsMarsParser


    ''' <summary>
    ''' Rewrites the text in three passes, always in this order: date tokens "&lt;[m]name&gt;", then
    ''' formula tokens "&lt;[u]name&gt;", then data-item tokens "&lt;[d]...&gt;". Each token runs
    ''' from its marker to the first "&gt;" after it; a marker with no "&gt;" after it ends that
    ''' pass. Replace swaps every copy of a token at once, so a token used several times is worked
    ''' out only once.
    ''' </summary>
    Public Function _ParseString(ByVal sIn As String) As String
        Dim st As Integer
        Dim et As Integer
        Dim oT As String
        Dim oV As String


        'change all the <[m]  values to their datetime equivalent
        Do Until sIn.IndexOf("<[m]") = -1
            st = sIn.IndexOf("<[m]")
            et = sIn.IndexOf(">", st) + 1
            If et = 0 Then Exit Do

            oT = sIn.Substring(st, et - st)

            ' Strips the marker and ">" to leave the bare name, for example "<[m]CurrentYear>"
            ' becomes "CurrentYear", which _CalculateValue matches exactly against its cases.
            oV = _CalculateValue(oT.Replace("<[m]", String.Empty).Replace(">", String.Empty))

            sIn = sIn.Replace(oT, oV)
        Loop

        Dim oData As New clsMarsData
        Dim sSQL As String
        Dim oRs As ADODB.Recordset

        'change all the <[u] values to the matching formula
        Do While sIn.IndexOf("<[u]") > -1
            st = sIn.IndexOf("<[u]")
            et = sIn.IndexOf(">", st) + 1
            If et = 0 Then Exit Do

            oT = sIn.Substring(st, et - st)

            Dim formulaName As String

            formulaName = oT.Replace("<[u]", String.Empty).Replace(">", String.Empty)

            ' The formula name goes through SQLPrepare before it is placed inside the quoted SQL
            ' literal.
            sSQL = "SELECT * FROM FormulaAttr WHERE FormulaName ='" & SQLPrepare(formulaName) & "'"

            oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' A name with no formula, or a definition that cannot be read, removes the token, and
            ' the recordset is still closed afterwards.
            Try
                If oRs.EOF = False Then
                    ' The whole token, markers included, is swapped for the stored
                    ' FormulaDef text of the first matching row.
                    sIn = sIn.Replace(oT, oRs("FormulaDef").Value)
                Else
                    sIn = sIn.Replace(oT, String.Empty)
                End If
            Catch ex As Exception
                sIn = sIn.Replace(oT, String.Empty)
            End Try

            oRs.Close()
        Loop

        ' Runs last, so it also expands data-item tokens that formula definitions brought in.
        Do While sIn.IndexOf("<[d]") > -1
            st = sIn.IndexOf("<[d]")
            et = sIn.IndexOf(">", st) + 1
            If et = 0 Then Exit Do

            oT = sIn.Substring(st, et - st)

            Dim oItem As New frmDataItems

            ' The full token, markers and ">" included, is passed to _GetDataItemValue, and a new
            ' frmDataItems is made for each token.
            oV = oItem._GetDataItemValue(oT)

            sIn = sIn.Replace(oT, oV)
        Loop

        Return sIn
    End Function

    ''' <summary>
    ''' Maps a date keyword to a string. Keywords that resolve to a date fall through to the final
    ''' ConDate call. The time, schedule-name, month, year, day and weekday keywords return early
    ''' with their own formatting.
    ''' </summary>
    Public Function _CalculateValue(ByVal sName As Object) As String
        Dim dDate As Date = Date.Now
        Dim dResult As Date
        Dim iDay As Integer = dDate.DayOfWeek

        Select Case sName
            Case "CurrentDate"
                dResult = Date.Now.Date
            Case "CurrentTime"
                dResult = Date.Now
                Return ConTime(dResult)
            Case "CurrentDateTime"
                dResult = Date.Now

                Return ConDate(dResult) & " " & ConTime(dResult)
            Case "CurrentMonth"
                dDate = Date.Now

                ' "MMMM" gives the full month name in the current culture.
                Return dDate.ToString("MMMM")
            Case "CurrentScheduleName"
                Return gScheduleName
            Case "CurrentMonthName"
                dDate = Date.Now
                Dim mm As Integer

                mm = dDate.Month

                ' Returns the month number, for example "3" in March, not a name.
                Return mm.ToString
            Case "CurrentYear"
                dDate = Date.Now

                ' The Integer year and day values are converted to String implicitly on return.
                Return dDate.Year
            Case "CurrentDay"
                dDate = Date.Now

                Return dDate.Day
            Case "CurrentWeekDayName"
                dDate = Date.Now

                Return dDate.DayOfWeek.ToString
            ' Starts from the same weekday one week back. If that day falls after the target
            ' weekday, the loop steps back to it; if it falls on or before the target, the loop
            ' steps forward. For example, on a Wednesday it starts from last Wednesday (3 > 1) and
            ' steps back two days to Monday. On a Sunday it starts from last Sunday (0) and steps
            ' forward one day. The time of day is kept until the final .Date.
            Case "Monday Last Week"
                Dim temp As Date

                temp = Date.Now.AddDays(-7)

                If temp.DayOfWeek > 1 Then
                    While temp.DayOfWeek <> DayOfWeek.Monday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Monday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Tuesday Last Week"
                Dim temp As Date

                temp = Date.Now.AddDays(-7)

                If temp.DayOfWeek > 2 Then
                    While temp.DayOfWeek <> DayOfWeek.Tuesday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Tuesday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Wednesday Last Week"
                Dim temp As Date

                temp = Date.Now.AddDays(-7)

                If temp.DayOfWeek > 3 Then
                    While temp.DayOfWeek <> DayOfWeek.Wednesday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Wednesday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Thursday Last Week"
                Dim temp As Date

                temp = Date.Now.AddDays(-7)

                If temp.DayOfWeek > 4 Then
                    While temp.DayOfWeek <> DayOfWeek.Thursday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Thursday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Friday Last Week"
                Dim temp As Date

                temp = Date.Now.AddDays(-7)

                If temp.DayOfWeek > 5 Then
                    While temp.DayOfWeek <> DayOfWeek.Friday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Friday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Saturday Last Week"
                Dim temp As Date

                temp = Date.Now.AddDays(-7)

                ' DayOfWeek never goes above 6, so this case always takes the forward branch and
                ' lands on the Saturday on or after the date one week back.
                If temp.DayOfWeek > 6 Then
                    While temp.DayOfWeek <> DayOfWeek.Saturday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Saturday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Sunday Last Week"
                Dim temp As Date

                temp = Date.Now.AddDays(-7)

                ' Every day except Sunday takes the backward branch, so the result is the Sunday
                ' on or before the date one week back.
                If temp.DayOfWeek > 0 Then
                    While temp.DayOfWeek <> DayOfWeek.Sunday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Sunday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp

            ' Uses the same pattern from today. On a Wednesday it steps back to Monday. On a
            ' Sunday (0) it steps forward to the next day's Monday.
            Case "Monday This Week"
                Dim temp As Date

                temp = Date.Now

                If temp.DayOfWeek > 1 Then
                    While temp.DayOfWeek <> DayOfWeek.Monday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Monday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Tuesday This Week"
                Dim temp As Date

                temp = Date.Now

                If temp.DayOfWeek > 2 Then
                    While temp.DayOfWeek <> DayOfWeek.Tuesday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Tuesday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Wednesday This Week"
                Dim temp As Date

                temp = Date.Now

                If temp.DayOfWeek > 3 Then
                    While temp.DayOfWeek <> DayOfWeek.Wednesday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Wednesday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Thursday This Week"
                Dim temp As Date

                temp = Date.Now

                If temp.DayOfWeek > 4 Then
                    While temp.DayOfWeek <> DayOfWeek.Thursday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Thursday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp
            Case "Friday This Week"
                Dim temp As Date

                temp = Date.Now

                If temp.DayOfWeek > 5 Then
                    While temp.DayOfWeek <> DayOfWeek.Friday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Friday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp

            Case "Saturday This Week"
                Dim temp As Date

                temp = Date.Now

                ' This condition never holds, so the result is today, if it is Saturday, or the
                ' coming Saturday.
                If temp.DayOfWeek > 6 Then
                    While temp.DayOfWeek <> DayOfWeek.Saturday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Saturday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp

            Case "Sunday This Week"
                Dim temp As Date

                temp = Date.Now

                ' Steps back to the most recent Sunday, or keeps today if today is Sunday.
                If temp.DayOfWeek > 0 Then
                    While temp.DayOfWeek <> DayOfWeek.Sunday
                        temp = temp.AddDays(-1)
                    End While
                Else
                    While temp.DayOfWeek <> DayOfWeek.Sunday
                        temp = temp.AddDays(1)
                    End While
                End If

                dResult = temp

            Case "Month Start Last Month"
                dDate = Date.Now
                ' AddMonths caps the day at the end of the shorter month, for example 31 March
                ' becomes 28 or 29 February. Only the year and month are then kept, giving 1
                ' February.
                dDate = dDate.AddMonths(-1)

                dResult = New Date(dDate.Year, dDate.Month, 1)
            Case "Month End Last Month"
                dDate = Date.Now
                dResult = New Date(dDate.Year, dDate.Month, 1)
                ' The first of the current month minus one day gives the last day of the previous
                ' month, for example 15 March gives the last day of February, leap years included.
                dResult = dResult.AddDays(-1)
            Case "Year Start Last Year"
                Dim temp As Date

                temp = Date.Now

                dResult = New Date(temp.Year - 1, 1, 1)
            Case "Start This Year"
                Dim temp As Date

                temp = Date.Now

                dResult = New Date(temp.Year, 1, 1)
            Case "End Last Year"
                Dim temp As Date

                temp = Date.Now

                dResult = New Date(temp.Year - 1, 12, 31)
        End Select
        ' Drops the time part before formatting. If no case matched, dResult still holds the
        ' default Date value, and that value is what gets formatted here.
        Return ConDate(dResult.Date)

    End Function

    ''' <summary>
    ''' Builds the path one segment at a time and creates each level that does not exist yet. It
    ''' returns True when every level was handled and False on the first exception. Levels created
    ''' before the failure are left in place.
    ''' </summary>
    Public Function _ParseDirectory(ByVal sPath As String) As Boolean
        Dim sCurPath As String

        Try

            ' Splitting on backslashes leaves empty segments for a leading "\\" or for doubled
            ' separators. The length check skips those, so a UNC prefix is not kept.
            For Each folder As String In sPath.Split("\"c)
                If folder.Length > 0 Then
                    ' Removes characters that are not allowed in folder names. The colon is not
                    ' removed, so a drive segment such as "C:" survives.
                    folder = folder.Replace("*", "").Replace("""", "").Replace("?", "").Replace("<", "").Replace(">", "").Replace("|", "")

                    ' sCurPath starts as Nothing, which VB concatenation treats as empty. For
                    ' example, "C:\Reports\Q1" builds "C:\", then "C:\Reports\", then
                    ' "C:\Reports\Q1\".
                    sCurPath &= folder & "\"

                    If IO.Directory.Exists(sCurPath) = False Then
                        IO.Directory.CreateDirectory(sCurPath)
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function
End Class
