Option Strict Off
Option Explicit On
Imports DevComponents.DotNetBar
''' <summary>
''' A modal dialog that adds or edits either one contact or a named group, and the four public entry
''' points drive it. Each entry point sets sType, brings pnContact or pnGroup to the front, fills
''' the fields and calls ShowDialog. It then writes ContactAttr and ContactDetail rows after the
''' dialog closes, unless UserCancel was set. cmdOK_Click checks the input according to sType and
''' only then closes the form, so ShowDialog returns. In group mode, cmbAddress feeds lsEmails, and
''' each lsEmails item becomes one ContactDetail row.
''' </summary>
Public Class frmAddContact
    ''' <summary>
    ''' Starts True, is set by cmdCancel_Click and is cleared only by cmdOK_Click after validation; each entry point reads it
    ''' after ShowDialog returns to decide whether to skip the database writes.
    ''' </summary>
    Private UserCancel As Boolean = True
    ''' <summary>
    ''' Holds "contact" or "group". It picks the validation branch in cmdOK_Click and is written as
    ''' ContactType on insert; the edit methods load it from the stored row.
    ''' </summary>
    Private sType As String
    ''' <summary>
    ''' Used by the edit methods and cmdOK_Click; the Add methods and cmdAddFiles_Click declare a
    ''' local oData that hides this one.
    ''' </summary>
    Private oData As New clsMarsData
    ''' <summary>
    ''' When True, cmdOK_Click ignores the duplicate-name check, so an edited entry can keep its
    ''' current name.
    ''' </summary>
    Public isEdit As Boolean = False

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub frmAddContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddEmail.Click
        Dim oData As New clsMarsData

        If cmbAddress.Text.Length = 0 Then Exit Sub

        If cmbAddress.Text.IndexOf("@") < 0 Then
            Dim oRs As ADODB.Recordset
            oRs = oData._GetData("SELECT EmailAddress FROM ContactAttr c INNER JOIN ContactDetail x ON c.ContactID = x.ContactID WHERE ContactName = '" & _
            SQLPrepare(cmbAddress.Text) & "'", ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' If the query returns Nothing, the text is neither added nor flagged, but the box is
            ' still cleared below.
            If oRs IsNot Nothing Then
                If oRs.EOF = False Then
                    lsEmails.Items.Add(cmbAddress.Text)
                Else
                    ep.SetError(cmbAddress, "Could not find entry in the address book")
                    cmbAddress.Focus()
                    oRs.Close()
                    ' Leaves the text in the box so the user can correct the name.
                    Exit Sub
                End If

                oRs.Close()
            End If

        Else
            lsEmails.Items.Add(cmbAddress.Text)
        End If

        cmbAddress.Text = String.Empty
        cmbAddress.Focus()

    End Sub

    Private Sub cmdRemoveEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveEmail.Click
        If lsEmails.SelectedItems.Count = 0 Then Exit Sub

        ' Removes only the first selected item.
        lsEmails.Items.Remove(lsEmails.SelectedItems(0))
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' cmdCancel has DialogResult set to Cancel, so the click also closes the modal form; this
        ' flag tells the waiting entry point not to save.
        UserCancel = True
    End Sub

    Public Sub EditGroup(ByVal nID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' Each joined row is one group member. Name and type repeat on every row, so the last
        ' row's values remain in the fields.
        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail x ON c.ContactID = x.ContactID WHERE c.ContactID = " & nID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False
            txtGroupName.Text = oRs("contactname").Value

            sType = oRs("contacttype").value

            lsEmails.Items.Add(oRs("emailaddress").Value)

            oRs.MoveNext()
        Loop

        oRs.Close()

        ' Offers only entries whose ContactType is 'contact' as suggestions; typed group names
        ' still pass the lookup in cmdAddFiles_Click.
        oRs = oData._GetData("SELECT ContactName FROM ContactAttr WHERE ContactType = 'contact'", ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                cmbAddress.Items.Add(oRs(0).Value)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        pnGroup.BringToFront()
        lblMain.Text = "Edit Group"

        ' Blocks until cmdOK_Click closes the form after validation, or Cancel closes it.
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim sWhere As String
        Dim sCols As String

        sWhere = " WHERE ContactID =" & nID

        sCols = "ContactName = '" & SQLPrepare(txtGroupName.Text) & "'"

        SQL = "UPDATE ContactAttr SET " & sCols & sWhere

        ' The old member rows are deleted and reinserted only if the rename succeeded; the results
        ' of the delete and of each insert are not checked.
        If oData._WriteData(SQL) = True Then
            oData._WriteData("DELETE FROM ContactDetail" & sWhere)

            Dim I As Integer = lsEmails.Items.Count

            Dim sColms As String

            sColms = "DetailID,ContactID,EmailAddress"

            For K As Integer = 0 To I - 1
                Dim sValus As String
                Dim group As String

                ' Items are Objects converted late-bound to String. If that conversion throws, for
                ' example on a DBNull loaded from EmailAddress, an empty address is stored
                ' instead.
                Try
                    group = lsEmails.Items(K)
                Catch
                    group = String.Empty
                End Try

                ' The + is evaluated before &, so K + 1 is added numerically and the sum is then
                ' concatenated: a returned 500 with K = 2 gives "503,".
                sValus = oData._CreateDataID + (K + 1) & "," & nID & ",'" & _
                SQLPrepare(group) & "'"

                SQL = "INSERT INTO ContactDetail (" & sColms & ") VALUES(" & _
                sValus & ")"

                oData._WriteData(SQL)
            Next
        End If
    End Sub

    Public Sub EditContact(ByVal nID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' Only the first joined row is read. A contact with no ContactDetail row gives no rows, so
        ' the fields stay blank and the ContactDetail update below matches nothing.
        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail x ON c.ContactID = x.ContactID WHERE c.ContactID = " & nID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        If oRs.EOF = False Then
            txtName.Text = oRs("contactname").Value

            sType = oRs("contacttype").Value

            txtAddress.Text = oRs("emailaddress").Value

            ' Phone and fax pass through RemoveNull, while name and address are assigned directly.
            txtPhone.Text = RemoveNull(oRs("phonenumber").Value)
            txtFax.Text = RemoveNull(oRs("faxnumber").Value)
        End If

        oRs.Close()

        pnContact.BringToFront()
        lblMain.Text = "Edit Contact"

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim sWhere As String
        Dim sCols As String

        sWhere = " WHERE ContactID =" & nID

        sCols = "ContactName = '" & SQLPrepare(txtName.Text) & "'"

        SQL = "UPDATE ContactAttr SET " & sCols & sWhere

        ' The detail update runs whether or not this rename succeeded.
        oData._WriteData(SQL)

        sCols = "EmailAddress ='" & SQLPrepare(txtAddress.Text) & _
        "',PhoneNumber = '" & SQLPrepare(txtPhone.Text) & "'," & _
        "FaxNumber = '" & SQLPrepare(txtFax.Text) & "'"

        ' The filter is ContactID, so every detail row of this contact receives the same address,
        ' phone and fax.
        SQL = "UPDATE ContactDetail SET " & sCols & sWhere

        oData._WriteData(SQL)

    End Sub
    ''' <summary>
    ''' Returns the saved name, or an empty string on cancel or when the ContactAttr insert fails.
    ''' The header row uses one _CreateDataID value and the detail row a second call.
    ''' </summary>
    Public Function AddContact() As String
        pnContact.BringToFront()
        lblMain.Text = "Add Contact"
        sType = "contact"

        Me.ShowDialog()

        If UserCancel = True Then Return String.Empty

        Dim SQL As String
        Dim ID As Long
        Dim oData As New clsMarsData

        ID = oData._CreateDataID

        Dim sCols As String
        Dim sVals As String
        Dim bResult As Boolean

        sCols = "ContactID,ContactName,ContactType"

        ' sType is fixed to "contact" above, so only the user text goes through SQLPrepare.
        sVals = ID & ",'" & SQLPrepare(txtName.Text) & "'," & _
        "'" & sType & "'"

        SQL = "INSERT INTO COntactAttr (" & sCols & ") VALUES (" & _
        sVals & ")"

        bResult = oData._WriteData(SQL)

        If bResult = True Then
            sCols = "DetailID,ContactID,EmailAddress,PhoneNumber,FaxNumber"

            sVals = oData._CreateDataID & "," & ID & ",'" & _
            SQLPrepare(txtAddress.Text) & "','" & _
            SQLPrepare(txtPhone.Text) & "','" & SQLPrepare(txtFax.Text) & "'"

            SQL = "INSERT INTO ContactDetail (" & sCols & ") VALUES (" & _
            sVals & ")"

            bResult = oData._WriteData(SQL)

            If bResult = False Then
                ' Deletes the new header row so that no ContactAttr row is left without detail;
                ' an empty string is returned on this path.
                oData._WriteData("DELETE FROM ContactAttr WHERE ContactID =" & ID)
                Return String.Empty
            End If

            Return txtName.Text
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Works like AddContact, except that it fills the suggestion list before showing and writes
    ''' one ContactDetail row per lsEmails item, numbered as in EditGroup.
    ''' </summary>
    Public Function AddGroup() As String
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim ID As Long

        pnGroup.BringToFront()
        lblMain.Text = "Add Group"

        sType = "group"

        Dim oRs As ADODB.Recordset

        oRs = oData._GetData("SELECT ContactName FROM ContactAttr WHERE ContactType = 'contact'", ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                cmbAddress.Items.Add(oRs(0).Value)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        Me.ShowDialog()

        If UserCancel = True Then Return String.Empty

        ID = oData._CreateDataID

        Dim sCols As String
        Dim sVals As String
        Dim bResult As Boolean

        sCols = "ContactID,ContactName,ContactType"

        sVals = ID & ",'" & SQLPrepare(txtGroupName.Text) & "'," & _
        "'" & sType & "'"

        SQL = "INSERT INTO COntactAttr (" & sCols & ") VALUES (" & _
        sVals & ")"

        bResult = oData._WriteData(SQL)

        If bResult = True Then
            Dim I As Integer = lsEmails.Items.Count

            sCols = "DetailID,ContactID,EmailAddress"

            For K As Integer = 0 To I - 1
                Dim sValus As String
                Dim group As String

                Try
                    group = lsEmails.Items(K)
                Catch
                    group = String.Empty
                End Try

                sValus = oData._CreateDataID + (K + 1) & "," & ID & ",'" & _
                SQLPrepare(group) & "'"

                SQL = "INSERT INTO ContactDetail (" & sCols & ") VALUES(" & _
                sValus & ")"

                bResult = oData._WriteData(SQL)

                ' On the first failed member insert, both tables are cleared for the new ID and
                ' the remaining members are skipped.
                If bResult = False Then
                    oData._WriteData("DELETE FROM ContactAttr WHERE ContactID =" & ID)
                    oData._WriteData("DELETE FROM ContactDetail WHERE ContactID =" & ID)
                    Return String.Empty
                End If
            Next

            Return txtGroupName.Text
        Else
            Return String.Empty
        End If
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The checks run in order, and the first failure marks its control, focuses it and returns
        ' without closing, so ShowDialog keeps blocking. The duplicate check uses And rather than
        ' AndAlso, so _IsDuplicate always runs, and its result is ignored when isEdit is True. Any
        ' other sType value closes at once.
        Select Case sType
            Case "contact"
                If txtName.Text.Length = 0 Then
                    ep.SetError(txtName, "Please enter the name of the contact")
                    txtName.Focus()
                    Return
                ElseIf txtAddress.Text.Length = 0 Then
                    ep.SetError(txtAddress, "Please enter an email address")
                    txtAddress.Focus()
                    Return
                ElseIf oData._IsDuplicate("ContactAttr", "ContactName", txtName.Text, False) = True And isEdit = False Then
                    ep.SetError(txtName, "A contact already exist with this name")
                    txtName.Focus()
                    Return
                End If
            Case "group"
                If txtGroupName.Text.Length = 0 Then
                    ep.SetError(txtGroupName, "Please enter the group name")
                    txtGroupName.Focus()
                    Return
                ElseIf lsEmails.Items.Count = 0 Then
                    ep.SetError(lsEmails, "Please add an email address")
                    lsEmails.Focus()
                    Return
                ElseIf oData._IsDuplicate("ContactAttr", "ContactName", txtGroupName.Text, False) = True And isEdit = False Then
                    ep.SetError(txtGroupName, "A contact already exist with this name")
                    txtGroupName.Focus()
                    Return
                End If
        End Select

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmbAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oUI As New clsMarsUI

        oUI._AutoCompleteLeave(cmbAddress)
    End Sub

    Private Sub cmbAddress_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAddress.KeyUp
        ' Enter in the combo adds the entry the same way the add button does.
        If e.KeyCode = Keys.Enter Then
            cmdAddFiles_Click(sender, e)
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the error mark as soon as the user edits the flagged field.
        ep.SetError(sender, "")
    End Sub

    Private Sub txtAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyDown

    End Sub

    Private Sub txtAddress_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyUp

    End Sub

    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress.KeyPress
        ' Swallows typed spaces and line breaks, so the multiline address box cannot get
        ' whitespace from the keyboard.
        If Char.IsWhiteSpace(e.KeyChar) Then e.Handled = True
    End Sub

End Class
