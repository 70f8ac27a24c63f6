''' <summary>
''' Texts of a schedule: recipients from the address book (F9), placeholders inserted by the pickers
''' (F10), user constants (F11) and data items (F12), expanded at run time by clsMarsParser (B9).
''' </summary>
Public Class ScheduleTextTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so every test gets its own parser
    ''' and data objects.
    ''' </summary>
    Private ReadOnly oParse As New clsMarsParser
    Private ReadOnly oData As New clsMarsData

    <Fact>
    Public Sub UserConstantMadeFromTheInserterExpandsInText()
        ' The opening call sets this to its return value once the dialogs that follow have been
        ' answered.
        Dim sToken As String = Nothing

        NewRepository()
        Dialogs(Sub() sToken = New frmInserter().GetConstants(),
            Sub(f)
                Dim i As frmInserter = DirectCast(f, frmInserter)

                ' The type is set first so that the name list holds user constants. Picking
                ' "[New...]" brings up the formula editor, which the next handler answers by
                ' defining Region. Only then can Region be selected.
                i.cmbType.Text = "@@User Defined Constants"
                i.cmbName.SelectedItem = "[New...]"
                i.cmbName.SelectedItem = "Region"
                i.cmdSelect.PerformClick()
            End Sub,
            Sub(f)
                Dim o As frmFormulaEditor = DirectCast(f, frmFormulaEditor)

                o.cmbName.Text = "Region"
                o.txtDefinition.Text = "North"
                ' Save stores the constant and Cancel then closes the editor. Without Save, Region
                ' would not exist when the inserter selects it.
                o.cmdSave.PerformClick()
                o.cmdCancel.PerformClick()
            End Sub)

        ' User constants are inserted as <[u]Name>, and the parser resolves that token against the
        ' saved definition.
        Assert.Equal("<[u]Region>", sToken)
        ' <[m]CurrentYear> expands to the current year, so the expected text is built from
        ' Now.Year rather than a fixed number.
        Assert.Equal("Sales North " & Now.Year, oParse._ParseString("Sales " & sToken & " <[m]CurrentYear>"))

        ' A constant that is not defined is dropped, and a token left open is kept as typed.
        Assert.Equal("Sales  " & Now.Year, oParse._ParseString("Sales <[u]Area> <[m]CurrentYear>"))
        Assert.Equal("Sales <[m]CurrentYear", oParse._ParseString("Sales <[m]CurrentYear"))
    End Sub

    <Fact>
    Public Sub DataItemMadeInItsEditorExpandsToItsQueryResult()
        Dim sToken As String = Nothing

        NewRepository()
        ' Registering MarsTest under the machine's ODBC data source list lets the DSN box offer
        ' it. Writing under LocalMachine needs rights to that registry hive.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources").SetValue("MarsTest", "PostgreSQL Unicode")
        ' The handlers answer, in turn: the items list, the name prompt, the query builder, a No
        ' reply, the builder reopened by Edit, a second No, and the name again. The returned list
        ' must be empty.
        Assert.Empty(Dialogs(Sub() sToken = New frmDataItems()._GetDataItem(),
            Sub(f)
                Dim d As frmDataItems = DirectCast(f, frmDataItems)

                d.cmdAdd.PerformClick()
                d.lsvItems.Items(0).Selected = True
                d.cmdEdit.PerformClick()
                d.lsvItems.Items(0).Selected = True
                d.cmdAddWhere.PerformClick()
                d.cmdOK.PerformClick()
            End Sub,
            Typing("Second customer"),
            Sub(f)
                Dim q As frmDynamicParameter = DirectCast(f, frmDynamicParameter)

                q.UcDSN.cmbDSN.Text = "MarsTest"
                q.UcDSN.txtUserID.Text = "mars"
                q.UcDSN.txtPassword.Text = "mars"
                q.cmdConnect.PerformClick()
                q.cmbTable.SelectedItem = "customers"
                q.cmbColumn.Text = "custname"
                q.cmbWhere.Text = "custid"
                q.cmbOperator.Text = "="
                ' Together the two conditions narrow customers to custid 2, whose name the last
                ' assertion expects to be Beta.
                q.cmbValue.Text = "2"
                q.cmdAddWhere.PerformClick()
                q.cmbWhere.Text = "custname"
                q.cmbOperator.Text = "does not begin with"
                ' The value O' carries a single quote, so the condition built from it has to be
                ' quoted correctly for Parse and the saved query to run.
                q.cmbValue.Text = "O'"
                q.cmdAddWhere.PerformClick()
                q.cmdParse.PerformClick()
                q.cmdOK.PerformClick()
            End Sub,
            Reply(DialogResult.No),
            Sub(f)
                ' Edited: the saved query parses as it is.
                DirectCast(f, frmDynamicParameter).cmdParse.PerformClick()
                DirectCast(f, frmDynamicParameter).cmdOK.PerformClick()
            End Sub,
            Reply(DialogResult.No),
            Typing("Second customer")))

        Assert.Equal("<[d]Second customer>", sToken)
        ' The connection is saved as DSN, user and password, each followed by a pipe.
        Assert.Equal("MarsTest|mars|mars|", Scalar("SELECT ConString FROM DataItems WHERE ItemName = 'Second customer'"))
        ' Parsing a <[d]Name> token runs the item's saved query and puts its result in place of
        ' the token.
        Assert.Equal("Dear Beta", oParse._ParseString("Dear " & sToken))
    End Sub

    <Fact>
    Public Sub AddressBookPickerFillsTheRecipientsOfAnEmailDestination()
        NewRepository()
        ' Contact 1 is a person with an e-mail detail row; contact 2 is a group with no detail
        ' row.
        oData._WriteData("INSERT INTO ContactAttr (ContactID, ContactName, ContactType) VALUES (1, 'Boss', 'contact'), (2, 'Sales team', 'group')")
        oData._WriteData("INSERT INTO ContactDetail (DetailID, ContactID, EmailAddress) VALUES (3, 1, 'boss@example.com')")
        ' 99999 is passed as both report and pack ID, and the assertions below look up the
        ' destination row by those two IDs.
        Dialogs(Sub() Call New frmDestinationSelect().AddDestination(99999, 99999),
            Sub(f)
                Dim d As frmDestinationSelect = DirectCast(f, frmDestinationSelect)

                d.cmbDestination.Text = "Email"
                d.txtName.Text = "Managers"
                ' This menu item brings up the address book picker answered by the next handler.
                d.mnuMARS.PerformClick()
                d.cmbFormat.Text = "HTML (*.htm)"
                d.cmdOK.PerformClick()
            End Sub,
            Sub(f)
                Dim p As frmPickContact = DirectCast(f, frmPickContact)

                ' The typed text is only the start of a name: "bo" finds Boss and "sal" finds
                ' Sales team. To and Cc then add the found entry to that field.
                p.txtName.Text = "bo"
                p.cmdTo.PerformClick()
                p.txtName.Text = "sal"
                p.cmdCc.PerformClick()
                p.cmdOK.PerformClick()
            End Sub)

        ' Recipients are saved as <[a]Name> tokens ended by a semicolon, not as e-mail addresses,
        ' so they are expanded when the schedule runs.
        Assert.Equal("<[a]Boss>;", Scalar("SELECT SendTo FROM DestinationAttr WHERE ReportID = 99999 AND PackID = 99999"))
        Assert.Equal("<[a]Sales team>;", Scalar("SELECT CC FROM DestinationAttr"))
    End Sub
End Class
