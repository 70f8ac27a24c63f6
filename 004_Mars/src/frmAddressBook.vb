Imports DevComponents.DotNetBar
''' <summary>
''' Drives the address book window: DrawContacts fills the contacts and groups lists from
''' ContactAttr, and selecting an entry calls OpenContact to fill the details list from
''' ContactDetail. Each list item's Tag holds the entry type and ID as "type:id", which every
''' handler splits to find what to open, edit or delete. The field oList records which of the two
''' lists is active; it is set on load and by the navigation buttons, and the menu and double-click
''' handlers act on its selection. Menu actions go through dtMan_ItemClick, which redraws both lists
''' afterwards, while import and export move data between the tables and delimited text files.
''' </summary>
Public Class frmAddressBook

    ''' <summary>
    ''' Data access object shared by every query in the form except the import, which creates its
    ''' own instance.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' The list the menu actions work on; it stays Nothing until the Load handler points it at
    ''' lsvContacts, so any handler that reads it relies on Load having run first.
    ''' </summary>
    Dim oList As ListView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Refills lsvDetails with one row per ContactDetail record of nID; sType is not read here. The
    ''' list is cleared before the null check, so a failed query leaves it empty rather than still
    ''' showing the previous entry.
    ''' </summary>
    Private Sub OpenContact(ByVal nID As Integer, ByVal sType As String)
        Dim oRs As ADODB.Recordset
        Dim oRs2 As ADODB.Recordset
        Dim sEmail As String = ""
        Dim sPhone As String
        Dim sFax As String
        Dim SQL As String = "SELECT * FROM ContactDetail WHERE ContactID =" & nID

        oRs = oData._GetData(SQL)

        lsvDetails.Items.Clear()

        If oRs Is Nothing Then Return

        ' Each row shows the email as the item text and phone and fax as subitems, and keeps its
        ' DetailID in the Tag.
        Do While oRs.EOF = False
            Dim oItem As ListViewItem = New ListViewItem

            sEmail = oRs("emailaddress").Value
            sPhone = RemoveNull(oRs("phonenumber").Value)
            sFax = RemoveNull(oRs("faxnumber").Value)

            '//the returned email address is actually a contactID
            If sEmail.IndexOf("@") < 0 Then
                ' A value without an @ is matched against ContactAttr.ContactName, and the first
                ' detail row of that named entry replaces email, phone and fax, so the row shows
                ' the referenced entry's details instead of the stored name.
                oRs2 = oData._GetData("SELECT * FROM ContactDetail c INNER JOIN ContactAttr x ON c.ContactID = " & _
                "x.ContactID WHERE x.ContactName ='" & SQLPrepare(sEmail) & "'")

                ' Any error from the lookup is swallowed, so the row still appears with whatever
                ' values were set before the failure.
                Try
                    If oRs2.EOF = False Then
                        sEmail = oRs2("emailaddress").Value
                        sPhone = RemoveNull(oRs2("phonenumber").Value)
                        sFax = RemoveNull(oRs2("faxnumber").Value)
                    End If

                    oRs2.Close()
                Catch : End Try
            End If

            With oItem
                .ImageIndex = 0
                .Text = sEmail
                .Tag = oRs("detailid").Value
                With .SubItems
                    .Add(sPhone)
                    .Add(sFax)
                End With
            End With

            lsvDetails.Items.Add(oItem)

            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds both navigation lists in name order, contacts first and then groups. If the contact
    ''' query returns Nothing, the method stops before touching lsvGroups and leaves it as it was.
    ''' </summary>
    Private Sub DrawContacts()
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim oItem As ListViewItem
        SQL = "SELECT * FROM ContactAttr WHERE ContactType ='contact' ORDER BY ContactName ASC"

        oRs = oData._GetData(SQL)

        If oRs Is Nothing Then Return

        lsvContacts.Items.Clear()

        Do While oRs.EOF = False
            oItem = New ListViewItem

            With oItem
                .Text = oRs("contactname").Value
                ' Every handler relies on this Tag format: type contact with ID 42 gives
                ' "contact:42", and splitting on the colon gives back the type and the ID.
                .Tag = oRs("contacttype").Value & ":" & oRs("contactid").Value

                ' Because the query filters by type, items here always get image 1, and group
                ' items always get image 2.
                If oRs("contacttype").Value = "contact" Then
                    .ImageIndex = 1
                Else
                    .ImageIndex = 2
                End If
            End With

            lsvContacts.Items.Add(oItem)

            oRs.MoveNext()

        Loop

        oRs.Close()

        SQL = "SELECT * FROM ContactAttr WHERE ContactType ='group' ORDER BY ContactName ASC"

        oRs = oData._GetData(SQL)

        If oRs Is Nothing Then Return

        lsvGroups.Items.Clear()

        Do While oRs.EOF = False
            Dim oItem1 As ListViewItem = New ListViewItem
            With oItem1
                .Text = oRs("contactname").Value
                .Tag = oRs("contacttype").Value & ":" & oRs("contactid").Value

                If oRs("contacttype").Value = "contact" Then
                    .ImageIndex = 1
                Else
                    .ImageIndex = 2
                End If
            End With

            lsvGroups.Items.Add(oItem1)

            oRs.MoveNext()

        Loop

        oRs.Close()
    End Sub


    ''' <summary>
    ''' Deletes the detail rows before the ContactAttr row. It then removes the first selected item
    ''' of oList, so the caller must have that item selected and it must match nID.
    ''' </summary>
    Public Sub DeleteContact(ByVal nID As Integer)

        oData._WriteData("DELETE FROM ContactDetail WHERE ContactID = " & nID)
        oData._WriteData("DELETE FROM ContactAttr WHERE ContactID = " & nID)

        '//remove the contact from the list
        oList.SelectedItems(0).Remove()

        '//clear the details
        lsvDetails.Items.Clear()

    End Sub

    ''' <summary>
    ''' The lists are drawn before oList is set, and oList starts on lsvContacts to match the
    ''' Contacts button, which the designer marks as checked.
    ''' </summary>
    Private Sub frmAddressBook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FormatForWinXP(Me)

        DrawContacts()

        oList = lsvContacts

    End Sub

    ''' <summary>
    ''' Picks the branch from the clicked item's text in lower case, so renaming an item in the bar
    ''' definition changes which branch runs.
    ''' </summary>
    Private Sub dtMan_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtMan.ItemClick
        Dim oItem As BaseItem = sender
        Dim sType As String, nID As Integer

        Select Case oItem.Text.ToLower
            Case "new contact"
                Dim oAdd As New frmAddContact

                oAdd.AddContact()
            Case "new group"
                Dim oGroup As New frmAddContact

                oGroup.AddGroup()
            Case "delete"

                If oList.SelectedItems.Count = 0 Then Exit Sub

                ' The type of the first selected item names the type in the prompt for the whole
                ' selection.
                sType = oList.SelectedItems(0).Tag.Split(":")(0)


                ' A single selected item gets a confirmation that names it; several items share
                ' one confirmation.
                If oList.SelectedItems.Count = 1 Then
                    nID = oList.SelectedItems(0).Tag.Split(":")(1)

                    Dim ans As DialogResult = MessageBox.Show("Delete the " & sType & " '" & oList.SelectedItems(0).Text & "'?", _
                    Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                    If ans = Windows.Forms.DialogResult.Yes Then
                        DeleteContact(nID)
                    End If

                Else
                    Dim ans As DialogResult = MessageBox.Show("Delete the selected" & sType & "s from the address book?", _
                        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                    If ans = Windows.Forms.DialogResult.Yes Then
                        Dim oUI As New clsMarsUI

                        ' Progress is shown only at fixed points, 50 and then 80, not once per
                        ' item.
                        oUI._BusyProgress(50, "Deleting...")

                        For Each Item As ListViewItem In oList.SelectedItems
                            nID = Item.Tag.Split(":")(1)
                            DeleteContact(nID)
                        Next

                        oUI._BusyProgress(80, "Ceaning up...")

                        oUI._BusyProgress(0, "Ready", True)
                    End If

                End If
            Case "edit"
                If oList.SelectedItems.Count = 0 Then Exit Sub

                ' Edit works on the first selected item only, and afterwards the details list is
                ' reloaded for the same ID.
                nID = oList.SelectedItems(0).Tag.Split(":")(1)

                sType = oList.SelectedItems(0).Tag.Split(":")(0)

                Dim nIndex As Integer = oList.SelectedItems(0).Index
                Dim oEdit As New frmAddContact

                oEdit.isEdit = True

                Select Case sType
                    Case "contact"
                        oEdit.EditContact(nID)
                    Case "group"
                        oEdit.EditGroup(nID)
                End Select

                OpenContact(nID, sType)
            Case "export"
                ExportAddressBook()
            Case "import"
                ImportContacts()
        End Select

        ' Reselects the panel that owns the active list, then redraws both lists so that adds,
        ' edits, deletes and imports all show.
        If oList.Name.ToLower = "lsvcontacts" Then
            Me.NavigationPanePanel1.Select()
        Else
            Me.NavigationPanePanel2.Select()
        End If

        DrawContacts()
    End Sub

    ''' <summary>
    ''' Imports rows of name, email, phone and fax, one row per line, with fields split by a
    ''' delimiter the user types. An empty delimiter or an empty file name ends the import before
    ''' anything is read.
    ''' </summary>
    Private Sub ImportContacts()
        Dim oInput As String = InputBox("Please enter the character used as the field delimiter", Application.ProductName)
        Dim oUI As New clsMarsUI
        Dim oContactData As New clsMarsData
        Dim File As String
        Dim oRow As String
        Dim Name As String
        Dim Email As String
        Dim Phone As String
        Dim Fax As String
        Dim lines As Integer
        Dim i As Int32

        If oInput.Length = 0 Then Return

        ofg.Title = "Please select the file to import"

        If ofg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        If ofg.FileName.Length = 0 Then Exit Sub

        File = ReadTextFromFile(ofg.FileName)

        ' Appends the delimiter when the text does not already end with it, before any rows are
        ' taken.
        If File.EndsWith(oInput) = False Then
            File &= oInput
        End If

        ' The value FindOccurence returns for the newline string is used as the row count for the
        ' loop.
        lines = FindOccurence(File, Environment.NewLine)

        For i = 1 To lines
            ' Progress is the row's share of the total; for example, row 3 of 12 gives 25.
            oUI._BusyProgress(CInt(i / lines * 100), "Importing...")

            oRow = GetDelimitedWord(File, i, Environment.NewLine)

            Name = GetDelimitedWord(oRow, 1, oInput).Trim
            Email = GetDelimitedWord(oRow, 2, oInput).Trim
            Phone = GetDelimitedWord(oRow, 3, oInput).Trim
            Fax = GetDelimitedWord(oRow, 4, oInput).Trim

            ' A row is imported only when it has a non-empty email and a name of at least two
            ' characters; other rows are passed over without a message.
            If Email.Length > 0 And Name.Length > 1 Then
                Dim SQL As String
                Dim sCols As String
                Dim sVals As String

                '//check for duplicates
                If oContactData._IsDuplicate("ContactAttr", "ContactName", Name, False) = True Then
                    ' Repeats until the name is settled. Yes deletes the existing ContactAttr row
                    ' of that name and its detail rows and keeps the name. No asks for a new name and asks again if
                    ' that name is also taken. Cancel or an empty new name skips to the next row.
                    Do While True
                        Select Case MessageBox.Show("The name '" & Name & "' already exists in the address book." & Environment.NewLine & _
                        "Press 'Yes' to overwrite it, 'No' to rename it or 'Cancel' to skip this entry'", _
                        Application.ProductName, MessageBoxButtons.YesNoCancel, _
                        MessageBoxIcon.Warning)
                            Case Windows.Forms.DialogResult.Yes
                                MarsCommon.Execute("DELETE FROM ContactDetail WHERE ContactID IN (SELECT ContactID FROM ContactAttr WHERE ContactName = ?)", Name)
                                oContactData._WriteData("DELETE FROM ContactAttr WHERE ContactName ='" & SQLPrepare(Name) & "'")
                            Case Windows.Forms.DialogResult.No
                                Name = InputBox("Please enter the new name", Application.ProductName)

                                If Name.Length = 0 Then Continue For

                                If oContactData._IsDuplicate("ContactAttr", "ContactName", Name, False) = True Then
                                    Continue Do
                                End If
                            Case Windows.Forms.DialogResult.Cancel
                                Continue For
                        End Select

                        Exit Do
                    Loop
                End If

                ' Each new ID adds the row number to the result of _CreateDataID; for example,
                ' base 1000 on row 3 gives 1003. The detail ID calls _CreateDataID again and adds
                ' the same row number.
                Dim nContactNo As Integer = oContactData._CreateDataID + i

                sCols = "ContactID, ContactName,ContactType"
                sVals = nContactNo & ",'" & SQLPrepare(Name) & "','contact'"

                SQL = "INSERT INTO ContactAttr (" & sCols & ") VALUES(" & sVals & ")"

                ' The detail row is written only when the ContactAttr insert reports success.
                If oContactData._WriteData(SQL) = True Then
                    sCols = "DetailID,ContactID,EmailAddress,PhoneNumber,FaxNumber"
                    sVals = oContactData._CreateDataID + i & "," & nContactNo & ",'" & SQLPrepare(Email) & "','" & SQLPrepare(Phone) & "','" & SQLPrepare(Fax) & "'"

                    SQL = "INSERT INTO ContactDetail(" & sCols & ") VALUES (" & sVals & ")"

                    oContactData._WriteData(SQL)
                End If


            End If
        Next

        ' Clears the progress display and redraws the lists; dtMan_ItemClick redraws them once
        ' more after this returns.
        oUI._BusyProgress(0, "Ready", True)

        DrawContacts()

    End Sub

    ''' <summary>
    ''' Writes one line per joined ContactAttr and ContactDetail row, as name, email, phone and fax
    ''' separated by commas. The inner join leaves out entries with no detail rows, and an entry
    ''' with several details gives several lines.
    ''' </summary>
    Private Sub ExportAddressBook()
        Dim nCount As Int32
        Dim oRs As ADODB.Recordset
        Dim oUI As clsMarsUI = New clsMarsUI
        Dim sFile As String
        Dim sOut As String

        sfg.OverwritePrompt = True
        sfg.Title = "Save export file as..."
        If sfg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        sFile = sfg.FileName

        If sFile.Length = 0 Then Exit Sub

        ' A static cursor is requested because the progress step divides by RecordCount, which ADO
        ' reports for static cursors.
        oRs = oData._GetData("SELECT * FROM  ContactAttr c INNER JOIN " & _
        "ContactDetail x ON c.ContactID = x.ContactID", ADODB.CursorTypeEnum.adOpenStatic)

        If oRs Is Nothing Then Return

        Do While oRs.EOF = False
            ' For example, with 50 rows the eleventh row, where nCount is 10, shows 20 percent.
            oUI._BusyProgress((nCount / oRs.RecordCount) * 100, "Exporting...")

            With oRs

                sOut &= .Fields("contactname").Value & "," & _
                .Fields("emailaddress").Value & "," & _
                RemoveNull(.Fields("phonenumber").Value) & "," & _
                RemoveNull(.Fields("faxnumber").Value) & Environment.NewLine

            End With

            nCount += 1

            oRs.MoveNext()
        Loop

        oRs.Close()

        oUI._BusyProgress(0, "Ready", True)

        ' The whole text is built in memory and written in one call after the recordset is closed.
        ' A query that returns Nothing ends the method earlier, with no file written and no
        ' message.
        SaveTextToFile(sOut, sFile)

        MessageBox.Show("Contacts exported successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Shows the details of the first selected contact. An empty selection, which can occur while
    ''' the selection changes, leaves the details list as it is.
    ''' </summary>
    Private Sub lsvContacts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvContacts.SelectedIndexChanged
        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = lsvContacts.SelectedItems(0).Tag.Split(":")(1)
        Dim sType As String = lsvContacts.SelectedItems(0).Tag.Split(":")(0)

        OpenContact(nID, sType)
    End Sub

    Private Sub lsvGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvGroups.SelectedIndexChanged
        If lsvGroups.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = lsvGroups.SelectedItems(0).Tag.Split(":")(1)
        Dim sType As String = lsvGroups.SelectedItems(0).Tag.Split(":")(0)

        OpenContact(nID, sType)
    End Sub

    ''' <summary>
    ''' The navigation buttons switch the active list that the menu actions use.
    ''' </summary>
    Private Sub pnContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnContacts.Click
        oList = lsvContacts
    End Sub

    Private Sub pnGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnGroups.Click
        oList = lsvGroups
    End Sub

    ''' <summary>
    ''' Reads oList rather than the clicked list, so it edits the selection of whichever list was
    ''' made active last.
    ''' </summary>
    Private Sub lsvContacts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvContacts.DoubleClick
        If oList.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = oList.SelectedItems(0).Tag.Split(":")(1)
        Dim nIndex As Integer = oList.SelectedItems(0).Index
        Dim oEdit As New frmAddContact
        Dim sType As String = oList.SelectedItems(0).Tag.Split(":")(0)

        oEdit.isEdit = True

        Select Case sType
            Case "contact"
                oEdit.EditContact(nID)
            Case "group"
                oEdit.EditGroup(nID)
        End Select

        OpenContact(nID, sType)
    End Sub

    Private Sub lsvGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvGroups.DoubleClick
        If oList.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = oList.SelectedItems(0).Tag.Split(":")(1)
        Dim nIndex As Integer = oList.SelectedItems(0).Index
        Dim oEdit As New frmAddContact
        Dim sType As String = oList.SelectedItems(0).Tag.Split(":")(0)

        oEdit.isEdit = True

        Select Case sType
            Case "contact"
                oEdit.EditContact(nID)
            Case "group"
                oEdit.EditGroup(nID)
        End Select

        OpenContact(nID, sType)
    End Sub

    ''' <summary>
    ''' Double-clicking a detail row opens the editor for the entry selected in the active list, not
    ''' for the detail row itself, and then reloads that entry's details.
    ''' </summary>
    Private Sub lsvDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDetails.DoubleClick
        If oList.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = oList.SelectedItems(0).Tag.Split(":")(1)
        Dim nIndex As Integer = oList.SelectedItems(0).Index
        Dim oEdit As New frmAddContact
        Dim sType As String = oList.SelectedItems(0).Tag.Split(":")(0)

        oEdit.isEdit = True

        Select Case sType
            Case "contact"
                oEdit.EditContact(nID)
            Case "group"
                oEdit.EditGroup(nID)
        End Select

        OpenContact(nID, sType)
    End Sub

End Class
