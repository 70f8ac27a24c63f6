' Tests custom calendars as frmMain opens them. OnCalendar opens a fresh main form and hands
' frmAddCalendar to the test's steps, answering every other dialog by what it contains, then
' closes the main form. Each CalendarAttr row is one date of a named calendar, written and read
' through ConDate so stored text and expected text match. Export and import use the form's save
' and open dialogs preset with files in the test repository. The last test checks that updating a
' calendar moves the NextRun of a schedule that names it.
Imports System.IO

''' <summary>
''' Custom calendars as frmMain opens them: create, edit, delete, export and import, and the next
''' runs of the schedules that use one.
''' </summary>
Public Class CalendarTests
    ''' <summary>
    ''' Both dates lie ahead of today with d1 first, so they sort in that order in Dates and d1 is
    ''' the next run in the update test.
    ''' </summary>
    Private ReadOnly d1 As Date = Date.Today.AddDays(5)
    Private ReadOnly d2 As Date = Date.Today.AddDays(10)

    Private Sub SeedHolidays()
        ' Two rows share the calendar name, one per date.
        Exec("INSERT INTO CalendarAttr VALUES (1,'Holidays',?)", ConDate(d1))
        Exec("INSERT INTO CalendarAttr VALUES (2,'Holidays',?)", ConDate(d2))
    End Sub

    ''' <summary>
    ''' Opens the calendar form from frmMain and runs steps on it; message boxes get "OK" or the
    ''' given answer, file dialogs their preset file, input boxes the given text.
    ''' </summary>
    Private Sub OnCalendar(ByVal steps As Action(Of frmAddCalendar), Optional ByVal sAnswer As String = "OK", Optional ByVal sInput As String = Nothing)
        Driving(Sub() MainCommand(OpenMain(), "custom calendar"),
                Sub(f)
                    If TypeOf f Is frmAddCalendar Then
                        steps(CType(f, frmAddCalendar))
                        ' The form is closed after the steps so the job can return; otherwise
                        ' Driving would close it only after 30 seconds and fail.
                        f.Close()
                    ElseIf DescendantsOf(f).OfType(Of TextBox).Any() Then
                        Answer(f, "OK", sInput)
                    Else
                        Dim b = DescendantsOf(f).OfType(Of Button).Select(Function(x) x.Text)
                        ' Open or Save picks a file dialog, which takes the preset name; otherwise
                        ' sAnswer is clicked if the box offers it, else OK.
                        Answer(f, If(b.Contains("Open"), "Open", If(b.Contains("Save"), "Save", If(b.Contains(sAnswer), sAnswer, "OK"))))
                    End If
                End Sub)
        oMain.Close()
    End Sub

    Private Sub Pick(ByVal c As frmAddCalendar, ByVal sName As String)
        ' The list is dropped down while the item is set and closed again, as a user's pick would
        ' be, after which the form shows that calendar's dates.
        c.cmbName.DroppedDown = True
        c.cmbName.SelectedItem = sName
        c.cmbName.DroppedDown = False
    End Sub

    Private Function Dates(ByVal sName As String) As String
        ' The dates come back joined by ";" in date order, or "" when the name has none.
        Return Column("SELECT CalendarDate FROM CalendarAttr WHERE CalendarName = ? ORDER BY CalendarDate", sName)
    End Function

    <Fact>
    Public Sub NewCalendarIsSavedWithTheDatesClickedButNotWithoutDates()
        NewRepository()
        Dim sErr As String = ""

        OnCalendar(Sub(c)
                       c.cmbName.Text = "Holidays"
                       ' OK with no dates sets the error on lsvDates and saves nothing; after two
                       ' dates are clicked, the second OK saves both.
                       c.cmdOK.PerformClick()
                       sErr = c.ep.GetError(c.lsvDates)
                       c.oCal.SetDate(d1)
                       c.oCal.SetDate(d2)
                       c.cmdOK.PerformClick()
                   End Sub)

        Assert.Equal("Please add dates to your calendar", sErr)
        Assert.Equal(ConDate(d1) & ";" & ConDate(d2), Dates("Holidays"))
    End Sub

    <Fact>
    Public Sub EditedCalendarReplacesItsDates()
        NewRepository()
        SeedHolidays()
        Dim d3 = d2.AddDays(1)

        ' Selecting a date's row shows it and keeps it.
        OnCalendar(Sub(c)
                       Pick(c, "Holidays")
                       c.lsvDates.Items(1).Selected = True
                       ' Clicking d1, already listed, drops it and clicking d3 adds it, so the
                       ' saved set is d2 and d3.
                       c.oCal.SetDate(d1)
                       c.oCal.SetDate(d3)
                       c.cmdOK.PerformClick()
                   End Sub)

        Assert.Equal(ConDate(d2) & ";" & ConDate(d3), Dates("Holidays"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCalendar()
        NewRepository()
        SeedHolidays()

        OnCalendar(Sub(c)
                       Pick(c, "Holidays")
                       c.cmdDelete.PerformClick()
                   End Sub, "Yes")

        ' With Yes to the confirmation, no rows of that name remain.
        Assert.Equal("", Dates("Holidays"))
    End Sub

    <Fact>
    Public Sub ExportedCalendarImportsBackAndATakenNameIsRenamed()
        Dim sDir = NewRepository()
        SeedHolidays()
        Dim sFolder = Directory.CreateDirectory(Path.Combine(sDir, "Calendars")).FullName

        ' The export writes the file name in lower case; the import takes the calendar's name from
        ' it, which is taken, so it asks for another.
        OnCalendar(Sub(c)
                       Pick(c, "Holidays")
                       ' The export writes the file named in lower case, so the import opens the
                       ' lower-case name; it answers No to the question and types "Copy" as the
                       ' new name.
                       c.sfd.FileName = Path.Combine(sFolder, "Holidays.cal")
                       c.cmdExport.PerformClick()
                       c.ofd.FileName = Path.Combine(sFolder, "holidays.cal")
                       c.cmbImport.PerformClick()
                   End Sub, "No", "Copy")

        Assert.Equal(ConDate(d1) & ";" & ConDate(d2), Dates("Copy"))
        ' Four rows are the two originals plus two copied under the new name.
        Assert.Equal(4, CInt(Scalar("SELECT COUNT(*) FROM CalendarAttr")))
        Assert.False(File.Exists(Path.Combine(sFolder, "holidays.xml")))

        ' A file that holds no dates imports nothing.
        Execute("SELECT * FROM CalendarAttr WHERE CalendarID = -1").Save(Path.Combine(sFolder, "empty.cal"), ADODB.PersistFormatEnum.adPersistXML)
        OnCalendar(Sub(c)
                       c.ofd.FileName = Path.Combine(sFolder, "empty.cal")
                       c.cmbImport.PerformClick()
                       ' A file with no dates adds no name to the list.
                       Assert.DoesNotContain("empty", c.cmbName.Items.Cast(Of Object).Select(Function(o) CStr(o)))
                   End Sub)
        Assert.Equal(4, CInt(Scalar("SELECT COUNT(*) FROM CalendarAttr")))

        ' A name with no stored dates writes no file; an upper-case extension imports; a file that
        ' is no calendar leaves no copy behind.
        Dim sErr = ""
        File.Copy(Path.Combine(sFolder, "holidays.cal"), Path.Combine(sFolder, "Trips.CAL"))
        File.WriteAllText(Path.Combine(sFolder, "notes.cal"), "not a calendar")
        OnCalendar(Sub(c)
                       ' With a name that has no stored dates, export sets the dates error and
                       ' writes nothing; the upper-case .CAL file then imports under its base
                       ' name.
                       c.cmbName.Text = "Unsaved"
                       c.sfd.FileName = Path.Combine(sFolder, "unsaved.cal")
                       c.cmdExport.PerformClick()
                       sErr = c.ep.GetError(c.lsvDates)
                       c.ofd.FileName = Path.Combine(sFolder, "Trips.CAL")
                       c.cmbImport.PerformClick()
                   End Sub)
        ' The file that is no calendar is imported in its own run of the form.
        OnCalendar(Sub(c)
                       c.ofd.FileName = Path.Combine(sFolder, "notes.cal")
                       c.cmbImport.PerformClick()
                   End Sub)
        Assert.Equal("Please add dates to your calendar", sErr)
        Assert.False(File.Exists(Path.Combine(sFolder, "unsaved.cal")))
        Assert.Equal(ConDate(d1) & ";" & ConDate(d2), Dates("Trips"))
        Assert.False(File.Exists(Path.Combine(sFolder, "notes.xml")))
    End Sub

    <Fact>
    Public Sub UpdateMovesTheNextRunOfItsSchedulesToTheNextDate()
        NewRepository()
        SeedHolidays()
        ' A Custom schedule bound to the calendar, with a past NextRun and a 09:00 start time.
        Seed("INSERT INTO ScheduleAttr (ScheduleID, Frequency, StartDate, EndDate, NextRun, StartTime, RepeatUntil, Status, AutoID, CalendarName) " &
             "VALUES (5,'Custom','2020-01-01','3020-01-01','2020-01-01 09:00:00','09:00:00','17:00:00',1,7,'Holidays')")

        OnCalendar(Sub(c)
                       Pick(c, "Holidays")
                       c.cmdUpdate.PerformClick()
                   End Sub)

        ' After the update, NextRun is the first calendar date at the start time, d1 plus nine
        ' hours.
        Assert.Equal(d1.AddHours(9), CDate(Scalar("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 5")))
    End Sub
End Class
