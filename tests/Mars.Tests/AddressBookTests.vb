' Tests the address book end to end through the forms a user sees. Each test makes a fresh
' repository, seeds two contacts through Seed and opens the book from frmMain. It then clicks bar
' items by their text, and Driving hands every modal dialog that appears to a lambda that fills it
' in or answers it. Results are checked both in the ContactAttr and ContactDetail tables and in
' the book's list views. Each test closes oMain so the next starts from a new main form; the last
' two call frmPickContact and clsMarsMessaging directly instead.
Imports System.IO

''' <summary>
''' The address book as frmMain opens it: contacts and groups added, edited, deleted, imported
''' and exported through its bar; contacts picked for a message; addresses resolved at send time.
''' </summary>
Public Class AddressBookTests
    ''' <summary>
    ''' Single throws unless the command opened exactly one address book among oMain's MDI children,
    ''' so a missing or doubled window fails the test here rather than later.
    ''' </summary>
    Private Function OpenBook() As frmAddressBook
        MainCommand(OpenMain(), "address book")
        Return oMain.MdiChildren.OfType(Of frmAddressBook).Single()
    End Function

    Private Sub SeedContacts()
        ' Contact IDs 1 and 2 each get one detail row holding an address, a phone and an empty
        ' last column; only the first has a phone, which the export test reads back as an empty
        ' field for the second.
        Seed("INSERT INTO ContactAttr VALUES (1,'Alice','contact')",
             "INSERT INTO ContactDetail VALUES (11,1,'alice@example.org','111','')",
             "INSERT INTO ContactAttr VALUES (2,'Bob','contact')",
             "INSERT INTO ContactDetail VALUES (21,2,'bob@example.org','','')")
    End Sub

    <Fact>
    Public Sub AddressBookOpensWithItsBarAndEntries()
        NewRepository()
        SeedContacts()
        Dim book = OpenBook()

        Assert.Equal({"Alice", "Bob"}, book.lsvContacts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' The bar is found by its control name among all nested controls, and its items are
        ' compared by text in order, so renaming a button breaks every test that clicks it by that
        ' text.
        Dim bar = DescendantsOf(book).OfType(Of ToolStrip).Single(Function(t) t.Name = "toolbar")
        Assert.Equal({"New Contact", "New Group", "Edit", "Delete", "Import", "Export"}, bar.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub NewContactIsSavedAndADuplicateNameIsRefused()
        NewRepository()
        SeedContacts()
        Dim book = OpenBook()
        Dim sErr As String = ""

        Driving(Sub() Click(book, "New Contact"),
                Sub(f)
                    Dim c = CType(f, frmAddContact)
                    c.txtName.Text = "Carol" : c.txtAddress.Text = "carol@example.org" : c.txtPhone.Text = "333"
                    c.cmdOK.PerformClick()
                End Sub)
        ' The second contact reuses an existing name in other letter case, so the duplicate check
        ' ignores case; OK leaves the form open with an error, so the error is read first and
        ' Cancel must close it, or Driving would fail after 30 seconds.
        Driving(Sub() Click(book, "New Contact"),
                Sub(f)
                    Dim c = CType(f, frmAddContact)
                    c.txtName.Text = "alice" : c.txtAddress.Text = "other@example.org"
                    c.cmdOK.PerformClick()
                    sErr = c.ep.GetError(c.txtName)
                    c.cmdCancel.PerformClick()
                End Sub)

        Assert.Equal("carol@example.org", Scalar("SELECT EmailAddress FROM ContactDetail d INNER JOIN ContactAttr c ON c.ContactID = d.ContactID WHERE ContactName = 'Carol'"))
        Assert.Equal("A contact already exist with this name", sErr)
        ' A count of three proves the refused duplicate wrote no row.
        Assert.Equal(3, CInt(Scalar("SELECT COUNT(*) FROM ContactAttr")))
        Assert.Contains("Carol", book.lsvContacts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub NewGroupTakesAddressesAndContactNamesButNoUnknownName()
        NewRepository()
        SeedContacts()
        Dim book = OpenBook()
        Dim sErr As String = ""

        Driving(Sub() Click(book, "New Group"),
                Sub(f)
                    Dim c = CType(f, frmAddContact)
                    c.txtGroupName.Text = "Team"
                    ' The three entries are a bare address, a seeded contact's name and an unknown
                    ' name; the first two are kept and only the unknown one sets the error on
                    ' cmbAddress.
                    For Each s In {"dave@example.org", "Bob", "Nobody"}
                        c.cmbAddress.Text = s
                        c.cmdAddEmail.PerformClick()
                    Next
                    sErr = c.ep.GetError(c.cmbAddress)
                    c.cmdOK.PerformClick()
                End Sub)

        Assert.Equal("Could not find entry in the address book", sErr)
        ' Group members are stored as ContactDetail rows holding the entry as typed, so the
        ' contact name stays a name and is not replaced by its address.
        Assert.Equal("Bob;dave@example.org", Column("SELECT EmailAddress FROM ContactDetail d INNER JOIN ContactAttr c ON c.ContactID = d.ContactID WHERE ContactName = 'Team' ORDER BY EmailAddress"))
        Assert.Equal("Team", book.lsvGroups.Items(0).Text)
        oMain.Close()
    End Sub

    <Fact>
    Public Sub EditContactUpdatesItsDetails()
        NewRepository()
        SeedContacts()
        Dim book = OpenBook()

        ' Items(1) is the second seeded contact (ID 2), and Edit acts on the selected item; the
        ' check on ContactID 2 shows the row is updated in place.
        book.lsvContacts.Items(1).Selected = True
        Driving(Sub() Click(book, "Edit"),
                Sub(f)
                    Dim c = CType(f, frmAddContact)
                    c.txtName.Text = "Robert" : c.txtAddress.Text = "robert@example.org"
                    c.cmdOK.PerformClick()
                End Sub)

        Assert.Equal("robert@example.org", Scalar("SELECT EmailAddress FROM ContactDetail WHERE ContactID = 2"))
        Assert.Equal({"Alice", "Robert"}, book.lsvContacts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheContactOnlyWhenConfirmed()
        NewRepository()
        SeedContacts()
        Dim book = OpenBook()

        book.lsvContacts.Items(0).Selected = True
        ' The first Delete is answered No and the second Yes, so the asserts show that only a
        ' confirmed delete removes rows; the item is selected again before the second click.
        Driving(Sub() Click(book, "Delete"), Sub(f) Answer(f, "No"))
        book.lsvContacts.Items(0).Selected = True
        Driving(Sub() Click(book, "Delete"), Sub(f) Answer(f, "Yes"))

        ' Both the name row and its detail rows go.
        Assert.Null(Scalar("SELECT ContactName FROM ContactAttr WHERE ContactID = 1"))
        Assert.Null(Scalar("SELECT EmailAddress FROM ContactDetail WHERE ContactID = 1"))
        Assert.Equal({"Bob"}, book.lsvContacts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub ImportAddsRowsAndRenamesADuplicate()
        Dim sDir = NewRepository()
        SeedContacts()
        Dim book = OpenBook()
        Dim sFile = Path.Combine(sDir, "contacts.txt")

        ' Each line is name;address;phone; with a trailing delimiter, and the second line reuses
        ' the first seeded contact's name to force the duplicate path.
        File.WriteAllText(sFile, "Erin;erin@example.org;555;" & Environment.NewLine & "Alice;alice2@example.org;;" & Environment.NewLine)
        book.ofg.FileName = sFile
        ' The file dialog is known by its title; input boxes are known by a TextBox, where the one
        ' mentioning the delimiter gets ";" and the other gets a new name; any remaining box is
        ' answered No, so the duplicate is added under the new name.
        Driving(Sub() Click(book, "Import"),
                Sub(f)
                    If f.Text = "Please select the file to import" Then
                        Answer(f, "Open")
                    ElseIf DescendantsOf(f).OfType(Of TextBox).Any() Then
                        Answer(f, "OK", If(DescendantsOf(f).Any(Function(c) c.Text.Contains("delimiter")), ";", "Alice Two"))
                    Else
                        Answer(f, "No")
                    End If
                End Sub)

        Assert.Equal("555", Scalar("SELECT PhoneNumber FROM ContactDetail d INNER JOIN ContactAttr c ON c.ContactID = d.ContactID WHERE ContactName = 'Erin'"))
        Assert.Equal("alice2@example.org", Scalar("SELECT EmailAddress FROM ContactDetail d INNER JOIN ContactAttr c ON c.ContactID = d.ContactID WHERE ContactName = 'Alice Two'"))
        ' The original entry keeps its address, so declining the overwrite left it untouched.
        Assert.Equal("alice@example.org", Scalar("SELECT EmailAddress FROM ContactDetail WHERE ContactID = 1"))

        ' Yes overwrites the entry of that name, its addresses with it.
        File.WriteAllText(sFile, "Alice;alice3@example.org;;" & Environment.NewLine)
        Driving(Sub() Click(book, "Import"),
                Sub(f)
                    If f.Text = "Please select the file to import" Then
                        Answer(f, "Open")
                    ElseIf DescendantsOf(f).OfType(Of TextBox).Any() Then
                        Answer(f, "OK", ";")
                    Else
                        Answer(f, "Yes")
                    End If
                End Sub)
        ' ID 1 has no detail rows left, and the name now maps to the imported address, so the old
        ' rows are not kept under the same ID.
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM ContactDetail WHERE ContactID = 1"))
        Assert.Equal("alice3@example.org", Scalar("SELECT EmailAddress FROM ContactDetail d INNER JOIN ContactAttr c ON c.ContactID = d.ContactID WHERE ContactName = 'Alice'"))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub ExportWritesOneLinePerAddress()
        Dim sDir = NewRepository()
        SeedContacts()
        Dim book = OpenBook()
        Dim sFile = Path.Combine(sDir, "book.txt")

        book.sfg.FileName = sFile
        ' The save dialog is known by its title and takes the preset sfg file name; any other box
        ' is answered OK.
        Driving(Sub() Click(book, "Export"), Sub(f) Answer(f, If(f.Text = "Save export file as...", "Save", "OK")))

        ' Each address becomes one line of name, address and phone plus a trailing empty field,
        ' joined by commas, even though the import above used ";".
        Assert.Equal({"Alice,alice@example.org,111,", "Bob,bob@example.org,,"}, File.ReadAllLines(sFile))

        ' Cancel leaves the file as it is.
        File.WriteAllText(sFile, "keep")
        ' Cancel on the save dialog leaves the earlier file untouched.
        Driving(Sub() Click(book, "Export"), Sub(f) Answer(f, If(f.Text = "Save export file as...", "Cancel", "OK")))
        Assert.Equal("keep", File.ReadAllText(sFile))
        oMain.Close()
    End Sub

    <Fact>
    Public Sub PickContactReturnsAddressBookEntriesAndANewOne()
        NewRepository()
        SeedContacts()
        Dim s() As String = Nothing

        ' PickContact shows the picker modally and returns only after it closes, so it must run as
        ' the Driving job for the handler to reach the form.
        Driving(Sub() s = New frmPickContact().PickContact(),
                Sub(f)
                    ' The handler sees both the picker and the add-contact form that mnuContact
                    ' opens from inside it; since Driving answers outside its timer, the nested
                    ' form gets its own call.
                    If TypeOf f Is frmAddContact Then
                        Dim c = CType(f, frmAddContact)
                        c.txtName.Text = "Carol" : c.txtAddress.Text = "carol@example.org"
                        c.cmdOK.PerformClick()
                        Return
                    End If
                    Dim p = CType(f, frmPickContact)
                    ' Typing part of a name is enough for cmdTo to add the matching seeded
                    ' contact; the contact created through mnuContact is then added by cmdCc.
                    p.txtName.Text = "bo"
                    p.cmdTo.PerformClick()
                    p.mnuContact.PerformClick()
                    p.cmdCc.PerformClick()
                    p.cmdOK.PerformClick()
                End Sub)

        ' The result holds three fields, one per button row, and the third stays empty; entries
        ' come back as <[a]name>; tags, not as addresses.
        Assert.Equal({"<[a]Bob>;", "<[a]Carol>;", ""}, s)
    End Sub

    <Fact>
    Public Sub SendTimeResolvesNamesGroupsFilesAndLiterals()
        Dim sDir = NewRepository()
        SeedContacts()
        ' Team holds a contact name and a bare address, and All holds Team plus a contact, so
        ' resolving All must expand a group nested inside a group.
        Seed("INSERT INTO ContactAttr VALUES (3,'Team','group')",
             "INSERT INTO ContactDetail (DetailID, ContactID, EmailAddress) VALUES (31,3,'Alice')",
             "INSERT INTO ContactDetail (DetailID, ContactID, EmailAddress) VALUES (32,3,'dave@example.org')",
             "INSERT INTO ContactAttr VALUES (4,'All','group')",
             "INSERT INTO ContactDetail (DetailID, ContactID, EmailAddress) VALUES (41,4,'Team')",
             "INSERT INTO ContactDetail (DetailID, ContactID, EmailAddress) VALUES (42,4,'Bob')")
        File.WriteAllText(Path.Combine(sDir, "to.txt"), "file@example.org")
        Dim oMsg As New clsMarsMessaging

        ' Expansion goes depth first in row order: All gives Team's two addresses, then the second
        ' contact's, then the [f] file's contents, then the literal, each followed by ";".
        Assert.Equal("alice@example.org;dave@example.org;bob@example.org;file@example.org;eve@example.org;",
                     oMsg.ResolveEmailAddress("<[a]All>;<[f]" & Path.Combine(sDir, "to.txt") & ">;eve@example.org"))
        Assert.Equal("", oMsg.ResolveEmailAddress(""))
        ' A space typed after the last separator is an entry shorter than a tag.
        Assert.StartsWith("eve@example.org;", oMsg.ResolveEmailAddress("eve@example.org; "))
    End Sub
End Class
