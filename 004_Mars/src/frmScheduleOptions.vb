''' <summary>
''' Runs a modal dialog that edits one schedule's repeat rule in the ScheduleOptions table. The
''' caller invokes WeeklyOptions, DailyOptions or MonthlyOptions with a schedule ID. That method
''' sets oFreqy, brings its panel to the front, loads any saved row into the controls and calls
''' ShowDialog. While the dialog is open, Load fills the combo boxes and cmdOK_Click validates the
''' input for the current oFreqy before closing. After ShowDialog returns, and unless Cancel was
''' clicked, the method replaces the schedule's rows with one new row; the weekly and monthly paths
''' also return a next run date from clsMarsScheduler.
''' </summary>
Public Class frmScheduleOptions
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set only by cmdCancel_Click; each options method checks it after ShowDialog returns to skip
    ''' writing to the database.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Filled by MonthlyOptions with index 0 as January through 11 as December; the MonthsIn column
    ''' stores index + 1.
    ''' </summary>
    Dim chkMonths(11) As CheckBox
    ''' <summary>
    ''' Filled by WeeklyOptions with index 0 as Sunday through 6 as Saturday; the weekly MonthsIn
    ''' column stores these indexes unchanged.
    ''' </summary>
    Dim chkDays(6) As CheckBox
    ''' <summary>
    ''' Chooses which checks cmdOK_Click runs and whether Load applies PreNum and PreDay, so it must
    ''' be set before ShowDialog.
    ''' </summary>
    Dim oFreqy As enFreqy
    Dim ep As New ErrorProvider

    ''' <summary>
    ''' Display texts of the saved monthly week and day. MonthlyOptions sets them before ShowDialog,
    ''' and Load selects them only after the combo items exist; empty means nothing is preselected.
    ''' </summary>
    Dim PreDay As String = String.Empty
    Dim PreNum As String = String.Empty

    Private Enum enFreqy
        Daily = 1
        Weekly = 2
        Monthly = 3
    End Enum
	
	''' <summary>
	''' Runs when ShowDialog is called, after the options method has set oFreqy and any saved
	''' values.
	''' </summary>
	Private Sub frmScheduleOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		FormatForWinXP(Me)
		With cmbWeekNumber
			' ItemData runs 1 to 5, and 5 means the last week; MonthlyOptions writes this number
			' to WeekNo.
			.Items.Add(New clsMyList("First", 1))
			.Items.Add(New clsMyList("Second", 2))
			.Items.Add(New clsMyList("Third", 3))
			.Items.Add(New clsMyList("Fourth", 4))
			.Items.Add(New clsMyList("Last", 5))
		End With

		With cmbDayName
			' ItemData follows a Sunday-based numbering (Sunday 0, Monday 1 through Saturday 6),
			' and 7 stands for the "Day" entry; this number is written to DayNo.
			.Items.Add(New clsMyList("Monday", 1))
			.Items.Add(New clsMyList("Tuesday", 2))
			.Items.Add(New clsMyList("Wednesday", 3))
			.Items.Add(New clsMyList("Thursday", 4))
			.Items.Add(New clsMyList("Friday", 5))
			.Items.Add(New clsMyList("Saturday", 6))
			.Items.Add(New clsMyList("Sunday", 0))
			.Items.Add(New clsMyList("Day", 7))
		End With

		' Setting Text on a DropDownList selects the item with that text. An unmatched or empty
		' value leaves nothing selected, so cmdOK_Click then asks for a selection.
		If oFreqy = enFreqy.Monthly Then
			If PreNum.Length > 0 Then cmbWeekNumber.Text = PreNum
			If PreDay.Length > 0 Then cmbDayName.Text = PreDay
		End If
	End Sub

	''' <summary>
	''' Has no declared return type. Returns Now.Date on cancel; otherwise it returns the next date
	''' that _GetNextWeek computes from the chosen day indexes.
	''' </summary>
	Public Function WeeklyOptions(ByVal ScheduleID As Integer)
		Dim SQL As String
		Dim oData As New clsMarsData

		oFreqy = enFreqy.Weekly

		grpWeekly.BringToFront()

		' The array order matches the stored day numbers, so a saved value indexes chkDays
		' directly.
		chkDays(0) = chkSun : chkDays(1) = chkMon : chkDays(2) = chkTue
		chkDays(3) = chkWed : chkDays(4) = chkThu : chkDays(5) = chkFri
		chkDays(6) = chkSat

		Dim oRs As ADODB.Recordset
		Dim oSchedule As clsMarsScheduler
		Dim sCols As String
		Dim sVals As String
		Dim sWhere As String = " WHERE ScheduleID = " & ScheduleID & _
		" AND ScheduleType = 'Weekly'"

		'get the existing data if any
		SQL = "SELECT * FROM ScheduleOptions " & sWhere

		' Opened forward-only because the row is read once, from its first record.
		oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

		Dim FixedDays As String

		If Not oRs Is Nothing Then
			If oRs.EOF = False Then
                ' nCount holds the repeat interval in weeks.
                txtWeeklyRpt.Text = oRs("ncount").Value

                Dim nWeeks As Integer
                Dim I As Integer
                Dim DayNo As Integer

                FixedDays = oRs.Fields("monthsin").Value

                ' MonthsIn here holds day indexes, each followed by a pipe; for example, Monday,
                ' Wednesday and Friday give "1|3|5|". The loop reads one entry per pipe.
                nWeeks = FindOccurence(oRs("monthsin").Value, "|")

                For I = 1 To nWeeks
                    DayNo = GetDelimitedWord(oRs("MonthsIn").Value, I, "|")

                    chkDays(DayNo).Checked = True
                Next
            Else
                ' With no saved weekly row, all seven days start checked.
                For Each i As CheckBox In chkDays
                    i.Checked = True
                Next
            End If

            oRs.Close()
        End If

        ' Blocks until cmdOK_Click closes the form after a successful check, or Cancel closes it
        ' through its DialogResult.
        Me.ShowDialog()

        If UserCancel = True Or Me.DialogResult <> DialogResult.OK Then
            Return Now.Date
        End If

        Dim iDay As Integer
        Dim DayParam As String

        ' For example, Sunday and Thursday checked give "0|4|"; the same format is read back
        ' above.
        For iDay = 0 To (chkDays.GetUpperBound(0))
            If chkDays(iDay).Checked = True Then
                DayParam &= iDay & "|"
            End If
        Next

        sCols = "OptionID,MonthsIn,nCount,ScheduleID,ScheduleType"

        ' The values are written as literal SQL text. The interval passes cmdOK_Click's
        ' Int32.Parse check and the control's range of 1 to 1000.
        sVals = oData._CreateDataID & "," & _
        "'" & DayParam & "'," & _
        Me.txtWeeklyRpt.Text & _
        "," & ScheduleID & ",'Weekly'"

        ' Deletes every row for the schedule regardless of ScheduleType, so changing the frequency
        ' leaves only the new row.
        oData._WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & ScheduleID)

        SQL = "INSERT INTO ScheduleOptions (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        oSchedule = New clsMarsScheduler

        Return oSchedule._GetNextWeek(DayParam)
    End Function

    ''' <summary>
    ''' Stores only the interval in days and computes no next date. Returns String.Empty on cancel.
    ''' </summary>
    Public Function DailyOptions(ByVal ScheduleID As Integer)

        oFreqy = enFreqy.Daily

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim oData As New clsMarsData

        grpDaily.BringToFront()
        Dim sWhere As String = " WHERE ScheduleID = " & ScheduleID & _
        " AND ScheduleType = 'Daily'"

        Dim oRs As ADODB.Recordset

        SQL = "SELECT * FROM ScheduleOptions " & sWhere

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                ' nCount is the only column the daily row uses.
                Me.txtRpt.Text = oRs("ncount").Value
            End If
            oRs.Close()
        End If


        Me.ShowDialog()

        If UserCancel = True Or Me.DialogResult <> DialogResult.OK Then
            Return String.Empty
        End If

        sCols = "OptionID,nCount,ScheduleID,ScheduleType"

        ' The daily row leaves MonthsIn, WeekNo and DayNo out of the insert.
        sVals = oData._CreateDataID & "," & _
        Me.txtRpt.Text & _
        "," & ScheduleID & ",'Daily'"

        oData._WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & ScheduleID)

        SQL = "INSERT INTO ScheduleOptions (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

    End Function

    ''' <summary>
    ''' On Error sends any runtime error in this method to eh, which returns Now, time included.
    ''' Cancel instead returns Now.Date.
    ''' </summary>
    Public Function MonthlyOptions(ByVal ScheduleID As Integer) As Date
        On Error GoTo eh
        Dim oRs As ADODB.Recordset
        Dim Choices As String
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim Day As Integer
        Dim oItem As clsMyList
        Dim sWeek As Integer
        Dim sDay As Integer

        oFreqy = enFreqy.Monthly

        grpMonthly.BringToFront()

        ' January is at index 0, so a stored month number is one more than its index.
        chkMonths(0) = chkJan : chkMonths(1) = chkFeb : chkMonths(2) = chkMar
        chkMonths(3) = chkApr : chkMonths(4) = chkMay : chkMonths(5) = chkJun
        chkMonths(6) = chkJul : chkMonths(7) = chkAug : chkMonths(8) = chkSep
        chkMonths(9) = chkOct : chkMonths(10) = chkNov : chkMonths(11) = chkDec

        Dim sWhere As String = " WHERE ScheduleID = " & ScheduleID & _
        " AND ScheduleType = 'Monthly'"


        SQL = "SELECT * FROM ScheduleOptions " & sWhere

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then

                ' Maps the stored week number back to the combo text; a value outside 1 to 5
                ' leaves PreNum empty.
                Select Case oRs("weekno").Value
                    Case 1
                        PreNum = "First"
                    Case 2
                        PreNum = "Second"
                    Case 3
                        PreNum = "Third"
                    Case 4
                        PreNum = "Fourth"
                    Case 5
                        PreNum = "Last"
                End Select

                ' 7 is the "Day" entry. Any other value is shifted by one for Sunday-first
                ' WeekdayName: for example, 3 becomes 4, which is "Wednesday" and matches that
                ' combo item's ItemData.
                Select Case oRs("dayno").Value
                    Case 7
                        PreDay = "Day"
                    Case Else
                        Dim iDay As Integer
                        iDay = oRs("dayno").Value
                        iDay += 1
                        PreDay = WeekdayName(iDay, False, FirstDayOfWeek.Sunday)
                End Select

                Dim nWeeks As Integer
                Dim I As Integer

                ' Months are stored 1-based, for example "1|4|7|10|" for quarterly months, so 1 is
                ' subtracted to reach the chkMonths index.
                nWeeks = FindOccurence(oRs("monthsin").Value, "|")

                For I = 1 To nWeeks
                    Day = GetDelimitedWord(oRs("MonthsIn").Value, I, "|") - 1

                    chkMonths(Day).Checked = True
                Next
            Else
                ' With no saved monthly row, all twelve months start checked.
                For Each i As CheckBox In chkMonths
                    i.Checked = True
                Next
            End If

            oRs.Close()
        End If


        Me.ShowDialog()

        If UserCancel = True Or Me.DialogResult <> DialogResult.OK Then
            Return Now.Date
        End If

        sCols = "OptionID,WeekNo,DayNo,MonthsIn,ScheduleID,ScheduleType"
        Dim iMonth As Integer

        ' For example, March and December checked give "3|12|".
        For iMonth = 0 To (chkMonths.GetUpperBound(0))
            If chkMonths(iMonth).Checked = True Then
                Choices &= iMonth + 1 & "|"
            End If
        Next

        ' SelectedIndex is not negative here, because cmdOK_Click rejects an empty Text and a
        ' DropDownList shows text only for a selected item.
        oItem = cmbWeekNumber.Items(cmbWeekNumber.SelectedIndex)

        sWeek = oItem.ItemData

        oItem = cmbDayName.Items(cmbDayName.SelectedIndex)

        sDay = oItem.ItemData

        ' For a week of 2, a day of 1, months "3|12|" and schedule 42, sVals becomes
        ' "<id>,2,1,'3|12|',42,'Monthly'". Slots 3 and 4 stay Nothing, and String.Concat treats
        ' Nothing as empty.
        Dim arrsVals(4) As String

        arrsVals(0) = oData._CreateDataID & "," & _
        sWeek & "," & sDay

        arrsVals(1) = ",'" & Choices & "',"

        arrsVals(2) = ScheduleID

        sVals = String.Concat(arrsVals) & ",'Monthly'"

        ' Reuses the array with five empty slots for the parts of the insert statement.
        ReDim arrsVals(4)

        arrsVals(0) = "INSERT INTO ScheduleOptions ("
        arrsVals(1) = sCols
        arrsVals(2) = ") VALUES ("
        arrsVals(3) = sVals
        arrsVals(4) = ")"

        SQL = String.Concat(arrsVals)

        ' As in the other paths, removes rows of any type for this schedule before the insert.
        oData._WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & ScheduleID)
        oData._WriteData(SQL)
        Dim oSchedule As clsMarsScheduler = New clsMarsScheduler
        Dim dTemp As Date

        ' First picks the next month from the chosen list, then the chosen week and day within
        ' that month.
        dTemp = oSchedule._GetNextMonth(Choices)

        dTemp = oSchedule._GetNthDayOfMonth(dTemp, sWeek, sDay)

        Return dTemp
eh:
        Return Now
    End Function

    ''' <summary>
    ''' The button's DialogResult of Cancel closes the form; this handler only records that Cancel
    ''' was clicked.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Each failed check shows an error on a control, moves focus to it and exits, which leaves the
    ''' dialog open; Close runs only when every check for oFreqy passes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click


        Select Case oFreqy
            Case enFreqy.Monthly
                If cmbWeekNumber.Text.Length = 0 Then
                    Me.ep.SetError(Me.cmbWeekNumber, "Please select the week number")
                    cmbWeekNumber.Focus()
                    Exit Sub
                End If

                If Me.cmbDayName.Text.Length = 0 Then
                    Me.ep.SetError(cmbDayName, "Please select the day when to run")
                    Me.cmbDayName.Focus()
                    Exit Sub
                End If

                Dim I As Integer
                Dim nChk As Integer

                Try
                    ' chkMonths is filled only by MonthlyOptions; if reading it throws, the count
                    ' is treated as zero and a month is required.
                    For I = 0 To 11
                        If chkMonths(I).Checked = True Then nChk += 1
                    Next
                Catch ex As Exception
                    nChk = 0
                End Try

                If nChk = 0 Then
                    Me.ep.SetError(chkJan, "Please select the months when to run")
                    chkJan.Focus()
                    Exit Sub
                End If
            Case enFreqy.Daily
                ' The NumericUpDown limits the value to 1 to 1000, but its Text can still be blank
                ' after the user clears it.
                If Me.txtRpt.Text.Length = 0 Then
                    Me.ep.SetError(Me.txtRpt, "Please enter the repeat interval")
                    Me.txtRpt.Focus()
                    Exit Sub
                End If

                Try
                    Int32.Parse(Me.txtRpt.Text)
                Catch ex As Exception
                    Me.ep.SetError(Me.txtRpt, "Please select a valid number ")
                    Me.txtRpt.Focus()
                    Exit Sub
                End Try
            Case enFreqy.Weekly
                If Me.txtWeeklyRpt.Text.Length = 0 Then
                    Me.ep.SetError(Me.txtWeeklyRpt, "Please enter the repeat interval")
                    Me.txtWeeklyRpt.Focus()
                    Exit Sub
                End If

                Try
                    Int32.Parse(Me.txtWeeklyRpt.Text)
                Catch ex As Exception
                    Me.ep.SetError(Me.txtWeeklyRpt, "Please select a valid number ")
                    Me.txtWeeklyRpt.Focus()
                    Exit Sub
                End Try

                Dim chk As CheckBox
                Dim nChk As Integer

                ' At least one weekday must be checked, or the weekly day list would be empty.
                For Each chk In chkDays
                    If chk.Checked = True Then nChk += 1
                Next

                If nChk = 0 Then
                    Me.ep.SetError(Me.chkMon, "Please select at least one day to run on")
                    Me.chkMon.Focus()
                    Exit Sub
                End If
        End Select

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    
    ''' <summary>
    ''' A new selection removes the error that cmdOK_Click set on this combo box.
    ''' </summary>
    Private Sub cmbWeekNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWeekNumber.SelectedIndexChanged
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmbDayName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDayName.SelectedIndexChanged
        ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' All month handlers clear the error on chkJan, because cmdOK_Click attaches the
    ''' missing-months error to that box.
    ''' </summary>
    Private Sub chkJan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJan.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkFeb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFeb.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkMar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMar.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkApr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkApr.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkMay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMay.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkJun_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJun.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkJul_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJul.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkAug_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAug.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkSep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSep.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkOct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOct.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkNov_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNov.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    Private Sub chkDec_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDec.CheckedChanged
        ep.SetError(Me.chkJan, String.Empty)
    End Sub

    ''' <summary>
    ''' Changing the interval clears the error that cmdOK_Click set on this control.
    ''' </summary>
    Private Sub txtWeeklyRpt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeeklyRpt.ValueChanged
        Me.ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' All weekday handlers clear the error on chkMon, where cmdOK_Click attaches the missing-days
    ''' error.
    ''' </summary>
    Private Sub chkMon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMon.CheckedChanged
        ep.SetError(Me.chkMon, String.Empty)
    End Sub

    Private Sub chkFri_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFri.CheckedChanged
        ep.SetError(Me.chkMon, String.Empty)
    End Sub

    Private Sub chkTue_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTue.CheckedChanged
        ep.SetError(Me.chkMon, String.Empty)
    End Sub

    Private Sub chkSat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSat.CheckedChanged
        ep.SetError(Me.chkMon, String.Empty)
    End Sub

    Private Sub chkWed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWed.CheckedChanged
        ep.SetError(Me.chkMon, String.Empty)
    End Sub

    Private Sub chkSun_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSun.CheckedChanged
        ep.SetError(Me.chkMon, String.Empty)
    End Sub

    Private Sub chkThu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkThu.CheckedChanged
        Me.ep.SetError(Me.chkMon, String.Empty)
    End Sub
End Class
