''' <summary>
''' Lets the user build To, Cc and Bcc recipient strings from contact groups and contacts read from
''' the ContactAttr and ContactDetail tables. PickContact fills the list, shows the form modally
''' and, once it closes, reads the three text boxes back. The UserCancel flag, cleared only by OK,
''' decides whether anything is returned. Typing in txtName selects the first matching name. The To,
''' Cc and Bcc buttons append the selected entries as &lt;[a]name&gt;; tokens. The New button's menu
''' creates entries and reloads the list.
''' </summary>
Public Class frmPickContact
    ''' <summary>
    ''' Starts True and only OK clears it, so PickContact treats only that close as acceptance.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmPickContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The list is loaded before ShowDialog because ShowDialog blocks until the form closes. The
    ''' result holds the box texts as they stand, including hand-typed text, in the order To, Cc,
    ''' Bcc; Nothing means the form was closed without OK.
    ''' </summary>
    Public Function PickContact() As String()
        LoadContacts()

        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        Dim [cAll](2) As String

        [cAll](0) = txtTo.Text
        [cAll](1) = txtCc.Text
        [cAll](2) = txtBcc.Text

        Return [cAll]
    End Function

    ''' <summary>
    ''' Groups are loaded first with no address column, then contacts joined to their detail rows. A
    ''' contact therefore appears once per detail row, and a contact with no detail row is not
    ''' shown. A query returning Nothing just skips its part, and the list's ascending sort mixes
    ''' both kinds by name.
    ''' </summary>
    Private Sub LoadContacts()
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem

        Me.lsvContacts.Items.Clear()

        SQL = "SELECT * FROM ContactAttr WHERE ContactType = 'group'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                oItem = New ListViewItem

                oItem.Text = oRs("contactname").Value
                oItem.ImageIndex = 2

                lsvContacts.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON " & _
            "c.ContactID = d.ContactID WHERE c.ContactType = 'contact'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                oItem = New ListViewItem

                oItem.Text = oRs("contactname").Value
                oItem.SubItems.Add(oRs("emailaddress").Value)
                oItem.ImageIndex = 1

                lsvContacts.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Dim sText As String = txtName.Text
        Dim oItem As ListViewItem
        Dim nLen As Integer = sText.Length

        If lsvContacts.Items.Count = 0 Then Exit Sub

        For Each oItem In lsvContacts.Items
            oItem.Selected = False
        Next

        ' Selections are cleared before this check, so emptying the box leaves nothing selected.
        If sText.Length = 0 Then Exit Sub

        For Each oItem In lsvContacts.Items
            ' Case-insensitive prefix match; the length test keeps Substring from throwing on
            ' shorter names. Typing "jo" selects the first sorted entry starting with "jo", such
            ' as "John", and stops there.
            If oItem.Text.Length >= nLen AndAlso oItem.Text.Substring(0, nLen).ToLower = sText.ToLower Then
                oItem.Selected = True

                oItem.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds only the first selected entry, and always to To.
    ''' </summary>
    Private Sub lsvContacts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvContacts.DoubleClick
        Dim oItem As ListViewItem

        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        oItem = lsvContacts.SelectedItems(0)

        If txtTo.Text.EndsWith(";") = False And txtTo.Text.Length > 0 Then _
        txtTo.Text &= ";"

        txtTo.Text &= "<[a]" & oItem.Text & ">;"

    End Sub

    Private Sub cmdTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTo.Click
        Dim oItem As ListViewItem

        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        ' Each selected entry is appended in turn with the same separator rule.
        For Each oItem In lsvContacts.SelectedItems
            If txtTo.Text.EndsWith(";") = False And txtTo.Text.Length > 0 Then _
                txtTo.Text &= ";"

            txtTo.Text &= "<[a]" & oItem.Text & ">;"
        Next

    End Sub

    Private Sub cmdCc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCc.Click
        Dim oItem As ListViewItem

        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        ' Same appending rule as cmdTo_Click, into the Cc box.
        For Each oItem In lsvContacts.SelectedItems
            If txtCc.Text.EndsWith(";") = False And txtCc.Text.Length > 0 Then _
                txtCc.Text &= ";"

            txtCc.Text &= "<[a]" & oItem.Text & ">;"
        Next
    End Sub

    Private Sub cmdBcc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBcc.Click
        Dim oItem As ListViewItem

        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        ' Same appending rule as cmdTo_Click, into the Bcc box.
        For Each oItem In lsvContacts.SelectedItems
            If txtBcc.Text.EndsWith(";") = False And txtBcc.Text.Length > 0 Then _
                txtBcc.Text &= ";"

            txtBcc.Text &= "<[a]" & oItem.Text & ">;"
        Next
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult closes the modal form after this runs.
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub mnuContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContact.Click
        Dim add As New frmAddContact
        Dim sName As String

        sName = add.AddContact

        ' An empty name means nothing was added, so the list is left as it is.
        If sName.Length = 0 Then Exit Sub

        ' Reloading brings in the new entry; the loop then selects the first entry whose
        ' text equals the returned name in any letter case.
        LoadContacts()

        Dim oItem As ListViewItem
        For Each oItem In lsvContacts.Items
            If oItem.Text.ToLower = sName.ToLower Then
                oItem.Selected = True
                oItem.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub mnuGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGroup.Click
        Dim add As New frmAddContact
        Dim sName As String

        ' Same flow as mnuContact_Click, creating a group instead.
        sName = add.AddGroup

        If sName.Length = 0 Then Exit Sub

        LoadContacts()

        Dim oItem As ListViewItem
        For Each oItem In lsvContacts.Items
            If oItem.Text.ToLower = sName.ToLower Then
                oItem.Selected = True
                oItem.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click

    End Sub

    Private Sub cmdNew_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdNew.MouseUp
        ' e.X and e.Y are relative to the button, so the menu opens where the mouse was released.
        mnuNew.Show(cmdNew, New Point(e.X, e.Y))
    End Sub
End Class
