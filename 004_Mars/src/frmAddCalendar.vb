#Region "imports"
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.ServiceProcess
#End Region

''' <summary>
''' Shows one named calendar at a time: cmbName holds the name, while oCal's bolded dates and the
''' rows of lsvDates hold the same set of dates. Each handler keeps those two views in step and
''' reads or writes the CalendarAttr table, which stores one row per date grouped by CalendarName.
''' </summary>
Public Class frmAddCalendar
    Dim UserCancel As Boolean
	''' <summary>
	''' This single data object is shared by every handler for reads (_GetData, _GetXML) and writes
	''' (_WriteData, _CreateXML).
	''' </summary>
	Dim oData As New clsMarsData

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Clicking a date toggles it. A date that is already bolded loses its bold and its list row;
    ''' any other date is bolded and gets a row. Only e.Start is looked at, so a dragged range
    ''' toggles just its first day.
    ''' </summary>
    Private Sub oCal_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles oCal.DateChanged
        Dim I As Boolean = False
        Dim sDate As Date
        Dim m_date As Date
        Dim lvItem As ListViewItem
        If oCal.BoldedDates.GetLength(0) > 0 Then
            For Each sDate In oCal.BoldedDates
                If e.Start = sDate Then
                    oCal.RemoveBoldedDate(sDate)
                    oCal.UpdateBoldedDates()
                    I = True
                    ' Rows are found by text, so ConDate must give the same string here as it gave
                    ' when the row was added below.
                    For Each lvItem In lsvDates.Items
                        If lvItem.Text = ConDate(sDate) Then
                            lvItem.Remove()
                        End If
                    Next
                    Exit For
                Else
                    I = False
                End If
            Next
        End If

        If I = False Then
            ' Rebuilding from year, month and day keeps only the day part for the list text, while
            ' the bold is set from e.Start itself.
            m_date = New Date(e.Start.Year, e.Start.Month, e.Start.Day)
            sDate = m_date
            oCal.AddBoldedDate(e.Start)
            oCal.UpdateBoldedDates()
            lsvDates.Items.Add(ConDate(sDate))
        End If
    End Sub

    ''' <summary>
    ''' Saves by replacement. Every row for the name is deleted, then one row is inserted per list
    ''' item, so the list becomes the whole calendar. Each ID is _CreateDataID plus a counter, so
    ''' three dates add 1, 2 and 3 to it in turn.
    ''' </summary>
    Public Sub AddCalendar()
        Dim sVals As String
        Dim NewID As Integer = 1
        Dim SQL As String
        Dim oItem As ListViewItem
        Dim sCols As String = "CalendarID,CalendarName,CalendarDate"
        Dim OK As Boolean

        SQL = "DELETE FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

        oData._WriteData(SQL)


        For Each oItem In lsvDates.Items

            sVals = CStr(oData._CreateDataID + NewID) & "," & _
            "'" & SQLPrepare(cmbName.Text) & "'," & _
            "'" & SQLPrepare(oItem.Text) & "'"

            SQL = "INSERT INTO CalendarAttr(" & sCols & ") VALUES (" & sVals & ")"

            OK = oData._WriteData(SQL)

            ' A failed insert leaves only the rows written so far under this name and skips the
            ' success message.
            If OK = False Then Exit Sub

            NewID += 1

        Next

        ' OK is True here only when the last insert succeeded. An empty list leaves OK False, but
        ' cmdOK_Click never calls this with an empty list.
        If OK = True Then MessageBox.Show("Calendar saved successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        
    End Sub

    Private Sub frmAddCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When gnEdition is below 3, _NeedUpgrade is called with gEdition.GOLD and the form closes
        ' before FormatForWinXP runs.
        If gnEdition < 3 Then
            _NeedUpgrade(gEdition.GOLD)
            Me.Close()
            Return
        End If

		FormatForWinXP(Me)
	End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		' The name is checked before the dates, and ep puts its error mark on whichever control
		' failed.
		If cmbName.Text.Length = 0 Then
			ep.SetError(cmbName, "Please enter the name for the calendar")
            cmbName.Focus()
			Exit Sub
		ElseIf lsvDates.Items.Count = 0 Then
			ep.SetError(lsvDates, "Please add dates to your calendar")
            oCal.Focus()
            Exit Sub
		Else
			AddCalendar()
		End If
	End Sub

    ''' <summary>
    ''' The designer gives this button DialogResult.Cancel, so a modal showing closes on its own;
    ''' this handler only records the flag.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		UserCancel = True
	End Sub

	''' <summary>
	''' Removes every CalendarAttr row with this name. Clearing cmbName.Text then raises
	''' TextChanged, which disables the buttons and empties both date views.
	''' </summary>
	Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
		Dim Ans As DialogResult
		Dim SQL As String

		Ans = MessageBox.Show("Delete the '" & cmbName.Text & "' calendar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

		If Ans = Windows.Forms.DialogResult.Yes Then
			SQL = "DELETE FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

			oData._WriteData(SQL)

			cmbName.Text = ""
		End If
	End Sub

	''' <summary>
	''' Any text at all enables the five action buttons, even a name that has not been saved yet.
	''' Empty text also wipes the shown dates, so the views never keep dates without a name.
	''' </summary>
	Private Sub cmbName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbName.TextChanged
		If cmbName.Text.Length = 0 Then
			cmdDelete.Enabled = False
			cmdExport.Enabled = False
            cmdOK.Enabled = False
            cmdShare.Enabled = False
            cmdUpdate.Enabled = False
            oCal.RemoveAllBoldedDates()
            oCal.UpdateBoldedDates()
            lsvDates.Items.Clear()
        Else
			cmdDelete.Enabled = True
			cmdExport.Enabled = True
            cmdOK.Enabled = True
            cmdShare.Enabled = True
            cmdUpdate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both views are cleared before the rows are checked, so a missing recordset shows an empty
    ''' calendar. Each CalendarDate becomes both a list row and a bolded date, and oCal is repainted
    ''' once at the end.
    ''' </summary>
    Private Sub cmbName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbName.SelectedIndexChanged
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT CalendarDate FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvDates.Items.Clear()

        oCal.RemoveAllBoldedDates()
        oCal.UpdateBoldedDates()

        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False
            lsvDates.Items.Add(oRs(0).Value)
            oCal.AddBoldedDate(CDate(oRs(0).Value))
            oRs.MoveNext()
        Loop

        oRs.Close()

        oCal.UpdateBoldedDates()

    End Sub
    Private Sub cmbName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbName.DropDown
        Dim oRs As ADODB.Recordset

        ' The list is rebuilt from distinct names each time it opens; clearing first stops names
        ' from piling up across openings.
        cmbName.Items.Clear()

        oRs = oData._GetData("SELECT DISTINCT CalendarName FROM CalendarAttr ORDER BY CalendarName", ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False
            cmbName.Items.Add(oRs(0).Value)
            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    ''' <summary>
    ''' Imports a .cal file. The file is copied beside itself with .xml in place of .cal and read
    ''' through _GetXML; the calendar name comes from the file name, and each calendardate row is
    ''' inserted under it. For example, C:\Cals\Holidays.cal gives C:\Cals\Holidays.xml and the name
    ''' Holidays.
    ''' </summary>
    Private Sub cmbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImport.Click
        Dim sPath As String
        Dim nXML As String
        Dim nIndex As Integer = 1
        Dim useNewName As Boolean = False
        Dim sName As String
        Dim SQL As String
        Dim oFileRs As ADODB.Recordset
        Dim oRs As New ADODB.Recordset
        Dim MyUI As New clsMarsUI

        ofd.Title = "Select the calendar file to import..."
        If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        If ofd.FileName.Length = 0 Then Exit Sub

        sPath = ofd.FileName

        nXML = IO.Path.ChangeExtension(sPath, ".xml")

        ' With no overwrite flag, an existing file of the .xml name raises an exception before
        ' anything is read.
        System.IO.File.Copy(sPath, nXML)

        'open the dsn
        MyUI._BusyProgress(20, "Reading calendar file", False)

        oFileRs = oData._GetXML(nXML)

        ' Each early exit removes the temporary copy and resets the progress, so the file can be
        ' imported again.
        If oFileRs Is Nothing Then
            IO.File.Delete(nXML)
            MyUI._BusyProgress(0, "Ready", True)
            Exit Sub
        End If

        If oFileRs.EOF = False Then

            sName = ExtractFileName(nXML)
            ' What is left is the name the dates will be stored under, unless the user renames it
            ' below.
            sName = Replace(sName, ".xml", "")

            MyUI._BusyProgress(50, "Validating file contents...", False)

            SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(sName) & "'"

            ' A static cursor is used because ADO reports RecordCount as -1 on a forward-only
            ' cursor.
            oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenStatic)

            If Not oRs Is Nothing Then
                If oRs.RecordCount > 0 Then
                    Dim Ans As DialogResult

                    Ans = MessageBox.Show("A Calendar with this name already exists in the system, add this calendar to the existing one?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    ' On No, the user is asked for a new name; cancelling InputBox returns an
                    ' empty string, which stops the import at the length check. On Yes, the rows
                    ' are added to the existing calendar, whose dates remain.
                    If Ans = Windows.Forms.DialogResult.No Then
                        sName = InputBox("Please provide a new name for the imported calendar", Application.ProductName)
                    Else
                        sName = sName
                        useNewName = True
                    End If

                End If

                oRs.Close()
            End If

            If sName.Length = 0 Then
                oFileRs.Close()
                IO.File.Delete(nXML)
                MyUI._BusyProgress(0, "Ready", True)
                Return
            End If

            MyUI._BusyProgress(75, "Importing calendar data...", False)

            While Not oFileRs.EOF

                ' IDs are _CreateDataID plus nIndex, which starts at 1 and rises per row.
                SQL = "INSERT INTO CalendarAttr(CalendarID, CalendarName, CalendarDate) Values(" & _
                oData._CreateDataID + nIndex & ",'" & SQLPrepare(sName) & "','" & SQLPrepare(oFileRs("calendardate").Value & "") & "')"

                ' A failed insert ends the loop, so the remaining file rows are skipped, yet the
                ' success message still shows.
                If oData._WriteData(SQL) = False Then Exit While
                oFileRs.MoveNext()
                nIndex += 1
            End While

            oFileRs.Close()
        Else
            oFileRs.Close()
            IO.File.Delete(nXML)
            MyUI._BusyProgress(0, "Ready", True)
            Exit Sub
        End If

        ' A merged name is already in the list, so it is only set as text; a new name is added to
        ' the items first.
        If useNewName = True Then
            cmbName.Text = sName
        Else
            cmbName.Items.Add(sName)
            cmbName.SelectedItem = cmbName.Text
        End If

        MyUI._BusyProgress(95, "Cleaning up...", False)

        ' Only the temporary .xml copy is removed; the chosen .cal file is left as it was.
        IO.File.Delete(nXML)

        MyUI._BusyProgress(0, "Ready", True)

        MessageBox.Show("Calendar imported successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Exports the current calendar. Its rows are written by _CreateXML to an .xml file, copied
    ''' over the chosen .cal path, and the .xml is then deleted.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim sPath As String
        Dim nXML As String
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim MyUI As New clsMarsUI

        sfd.OverwritePrompt = True
        sfd.Title = "Save calendar as..."
        If sfd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        If sfd.FileName.Length = 0 Then Exit Sub

        ' Lowercasing the file name makes the suffix check match any case. For example, C:\Out\Hols
        ' becomes C:\Out\hols.cal, with the working file C:\Out\hols.xml.
        sPath = GetDirectory(sfd.FileName) & ExtractFileName(sfd.FileName).ToLower

        If sPath.Substring(sPath.Length - 4, 4) <> ".cal" Then
            sPath &= ".cal"
        End If

        MyUI._BusyProgress(25, "Opening calendar...", False)

        nXML = sPath.Replace(".cal", ".xml")

        SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            MyUI._BusyProgress(60, "Configurating calendar for export...", False)
            ' A calendar with no stored rows has nothing to export, so no file is written and
            ' the user is asked for dates.
            If oRs.EOF = False Then
                oData._CreateXML(oRs, nXML)
            Else
                MyUI._BusyProgress(0, "Ready", True)
                ep.SetError(lsvDates, "Please add dates to your calendar")
                Exit Sub
            End If
        End If

        MyUI._BusyProgress(95, "Finalizing export...", False)

        System.IO.File.Copy(nXML, nXML.Replace(".xml", ".cal"), True)

        System.IO.File.Delete(nXML)

        MyUI._BusyProgress(0, "Ready", True)
        MessageBox.Show("Calendar Exported Successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub


    Private Sub lsvDates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvDates.SelectedIndexChanged
        If Me.lsvDates.SelectedItems.Count = 0 Then Exit Sub

        ' CDate parses the row text, so ConDate's output must be readable by CDate in the current
        ' culture.
        Dim sDate As Date = CDate(Me.lsvDates.SelectedItems(0).Text)

        ' Showing the date is not a click on it, so it must not toggle the date off.
        RemoveHandler oCal.DateChanged, AddressOf oCal_DateChanged
        oCal.SetSelectionRange(sDate, sDate)
        AddHandler oCal.DateChanged, AddressOf oCal_DateChanged
        Me.oCal.Update()

    End Sub

    ''' <summary>
    ''' Sends the calendar as a .cal attachment. The file is built under sAppPath's Output folder by
    ''' the same .xml-then-copy steps as export, sent by SMTP or MAPI depending on mailType, and
    ''' both files are then deleted.
    ''' </summary>
    Private Sub cmdShare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShare.Click
        Dim sPath As String
        Dim nXML As String
        Dim oRs As ADODB.Recordset
        Dim sName As String
        Dim SQL As String
        Dim MyUI As clsMarsUI
        Dim oMsg As clsMarsMessaging

        oRs = New ADODB.Recordset
        MyUI = New clsMarsUI

        sName = cmbName.Text

        ' The ordinal check is case-sensitive, so a name ending in .CAL still gets .cal appended.
        If Not sName.EndsWith(".cal", StringComparison.Ordinal) Then
            sName &= ".cal"
        End If

        sPath = sAppPath & "Output\"
        IO.Directory.CreateDirectory(sPath)

        sPath &= sName

        MyUI._BusyProgress(25, "Opening calendar...", False)

        'replace the .cal extension with .xml
        nXML = Replace(sPath, ".cal", ".xml")

        SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        MyUI._BusyProgress(60, "Configurating calendar for sharing...", False)

        ' As in export, a calendar with no stored rows is not shared.
        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                oData._CreateXML(oRs, nXML)
            Else
                MyUI._BusyProgress(0, "Ready", True)
                ep.SetError(lsvDates, "Please add dates to your calendar")
                Exit Sub
            End If
        End If

        MyUI._BusyProgress(75, "Finalizing export...", False)

        Dim cal As String

        cal = nXML.Replace(".xml", ".cal")

        System.IO.File.Copy(nXML, cal, True)

        MyUI._BusyProgress(85, "Sending calendar...", False)

        oMsg = New clsMarsMessaging

        If mailType = gMailType.SMTP Or mailType = gMailType.MARSMAIL Then
            oMsg.SendSMTP("support@vendor.example", CStr(CustID), "Sharing: " & cmbName.Text, _
            "Single", cal, 0, "", "", "", "", False, "", True, True, "TEXT")
        Else
            oMsg.SendMAPI("support@vendor.example", CStr(CustID), "Sharing: " & cmbName.Text, _
            "Single", cal, 0, "", "", "", False, "", "", True)
        End If

        ' From here on, a failed delete does not stop the progress reset or the closing message.
        On Error Resume Next

        IO.File.Delete(nXML)
        IO.File.Delete(cal)

        MyUI._BusyProgress(100, "", True)

        MessageBox.Show("Calendar shared successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Recomputes NextRun for every schedule whose CalendarName matches, passing each row's
    ''' frequency, start, repeat settings and the calendar name to _GetNextRun and writing the
    ''' result back. Any exception, including a missing recordset, ends the loop early and leaves
    ''' later schedules unchanged; it is reported in place of the success message.
    ''' </summary>
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim nextRun As Date
        Dim scheduleID As Integer
        Dim oTask As New clsMarsScheduler
        Dim srepeatInt As Double
        Dim sFreq As String
        Dim startDate As String
        Dim startTime As String
        Dim repeatUntil As String

        SQL = "SELECT * FROM ScheduleAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            With oRs
                While oRs.EOF = False
                    scheduleID = oRs("scheduleid").Value

                    sFreq = oRs("frequency").Value
                    startDate = oRs("startdate").Value
                    startTime = oRs("starttime").Value
                    srepeatInt = oRs("repeatinterval").Value
                    repeatUntil = oRs("repeatuntil").Value

                    ' The date from _GetNextRun is joined into the SQL as quoted text, so its
                    ' string form must be one the database accepts.
                    SQL = "UPDATE ScheduleAttr SET NextRun ='" & _
                    oTask._GetNextRun(scheduleID, sFreq, CDate(startDate), CDate(startTime), Convert.ToBoolean(oRs("Repeat").Value), _
                                    srepeatInt, repeatUntil, cmbName.Text) & _
                    "' " & _
                    "WHERE ScheduleID =" & scheduleID

                    oData._WriteData(SQL)

                    oRs.MoveNext()
                End While

                oRs.Close()

            End With


        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "frmAddCalendar.cmdUpdate_Click", 0, "")
            Exit Sub
        End Try

        MessageBox.Show("All schedules updated successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Starts a blank calendar in the form only. Typing a name re-enables the buttons through
    ''' TextChanged, and nothing is stored until Save.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        cmbName.Text = ""
        Me.lsvDates.Items.Clear()
        oCal.RemoveAllBoldedDates()
        oCal.UpdateBoldedDates()
    End Sub
End Class
