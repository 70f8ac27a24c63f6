''' <summary>
''' A Windows form for viewing, adding, deleting and assigning schedules to application users. On
''' load, clsMarsUsers fills the tree. Selecting a user node reads that row from MarsUsers into the
''' detail boxes, and locks them when the node is the signed-in user. Editing a detail box or the
''' role enables Apply, which checks the required fields, saves through _AddUser, rebuilds the tree
''' and reselects the saved id. The sPrev field holds the text of the last selected node so Abandon
''' can reselect it, and Close asks before discarding while Apply is enabled.
''' </summary>
Public Class frmUserManager
    Inherits System.Windows.Forms.Form

#Region "Local Declarations"
    ''' <summary>
    ''' Text of the node most recently selected in the tree. It is set on every selection, not only
    ''' on user nodes, and Abandon reads it to restore that selection.
    ''' </summary>
    Dim sPrev As String = String.Empty


#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmUserManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        Dim oUsers As New clsMarsUsers

        ' The other handlers use Nodes(0) as the root for searching and resetting, so this list is
        ' expected to give the tree at least one top node.
        oUsers._ListUsers(Me.tvUsers)
    End Sub

    Private Sub tvUsers_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvUsers.AfterSelect
        ' The selection can be empty, for example while the tree is being rebuilt, and then there
        ' is nothing to load.
        If Me.tvUsers.SelectedNode Is Nothing Then Return

        Dim oData As New clsMarsData
        Dim oItem As System.Windows.Forms.TreeNode
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        oItem = tvUsers.SelectedNode

        ' This is recorded before the tag check, so role and parent nodes also become the target
        ' for Abandon.
        sPrev = oItem.Text

        ' Only nodes tagged userid load details. Other nodes leave the boxes as they were, but
        ' Apply is still disabled below.
        Select Case oItem.Tag.ToLower
            Case "userid"
                ' Single quotes are doubled, so a user id of O'Neil is sent as 'O''Neil' inside
                ' the SQL literal.
                SQL = "SELECT * FROM MarsUsers WHERE UserID ='" & _
                oItem.Text.Replace("'", "''") & "'"

                oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If Not oRs Is Nothing Then
                    ' An empty result leaves the previous user's values in the boxes.
                    If oRs.EOF = False Then
                        Me.txtFirstName.Text = oRs("firstname").Value
                        Me.txtLastName.Text = oRs("lastname").Value
                        Me.txtUserID.Text = oRs("userid").Value
                        ' The stored password is run through RemoveNull and then Decrypt with a
                        ' fixed key before it is shown as text.
                        Me.txtPassword.Text = Decrypt(RemoveNull(oRs("password").Value), "<ENCRYPTION_KEY>")
                        Me.cmbRole.Text = oRs("userrole").Value
                        ' Shows who last changed the row and then the change date, separated by a
                        ' space.
                        Me.lblLastMod.Text = oRs("lastmodby").Value & " " & Convert.ToString(oRs("lastmoddate").Value)
                    End If
                    oRs.Close()
                End If

                ' The comparison ignores case. When the node is the signed-in user (gUser), every
                ' text box becomes read-only, and that account cannot be removed, given a new role
                ' or given schedules.
                If oItem.Text.ToLower = gUser.ToLower Then
                    For Each ctrl As Control In Me.GroupBox2.Controls
                        If TypeOf ctrl Is TextBox Then
                            Dim txt As TextBox = CType(ctrl, TextBox)
                            txt.ReadOnly = True
                            Me.cmdRemove.Enabled = False
                            Me.cmbRole.Enabled = False
                            Me.cmdPermit.Enabled = False
                        End If
                    Next
                    ' Set after the loop has made every text box read-only, so users can still
                    ' change their own password.
                    Me.txtPassword.ReadOnly = False
                Else
                    For Each ctrl As Control In Me.GroupBox2.Controls
                        If TypeOf ctrl Is TextBox Then
                            Dim txt As TextBox = CType(ctrl, TextBox)
                            txt.ReadOnly = False
                            Me.cmdRemove.Enabled = True
                            Me.cmbRole.Enabled = True
                            Me.cmdPermit.Enabled = True
                        End If
                    Next
                End If
        End Select

        ' Filling the boxes fires their TextChanged handlers, which enable Apply, so Apply is
        ' turned off again once loading is done.
        Me.cmdApply.Enabled = False

    End Sub

    Private Sub cmdAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddUser.Click
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' Counts the users other than MarsAdmin. A result of one or more means this would be an
        ' additional user.
        SQL = "SELECT COUNT(*) FROM MarsUsers WHERE UserID <> 'MarsAdmin'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            ' If at least one such user exists and gnEdition is below 7, the upgrade prompt is
            ' shown and the form is not cleared. If reading the count throws, the error is ignored
            ' and the form is cleared for a new entry.
            If oRs(0).Value >= 1 Then
                If gnEdition < 7 Then
                    _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try

        ' Clears and unlocks every text box and resets the role to User, ready for a new entry.
        For Each ctrl As Control In Me.GroupBox2.Controls
            If TypeOf ctrl Is TextBox Then
                Dim txt As TextBox = CType(ctrl, TextBox)
                txt.Text = String.Empty
                txt.ReadOnly = False
                Me.cmbRole.Enabled = True
                Me.cmbRole.Text = "User"
            End If
        Next

        ' Schedules cannot be assigned until the new user is saved. Apply enables this button
        ' again.
        Me.cmdPermit.Enabled = False
    End Sub

    ''' <summary>
    ''' Each detail edit marks the form as changed and clears any validation error left on that
    ''' control. The handlers below do the same for the other fields.
    ''' </summary>
    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        Me.cmdApply.Enabled = True
        Me.ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged
        Me.cmdApply.Enabled = True
        Me.ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtUserID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged
        Me.cmdApply.Enabled = True
        Me.ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        Me.cmdApply.Enabled = True
        Me.ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmbRole_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRole.SelectedIndexChanged
        Me.cmdApply.Enabled = True
        Me.ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim oUsers As New clsMarsUsers
        Dim oUI As New clsMarsUI

        ' The checks run in the order first name, last name, user id, role. The first empty field
        ' gets the error icon and focus, and nothing is saved. An empty password is accepted.
        If Me.txtFirstName.Text.Length = 0 Then
            Me.ep.SetError(Me.txtFirstName, "Please enter the user's first name")
            Me.txtFirstName.Focus()
            Return
        ElseIf Me.txtLastName.Text.Length = 0 Then
            Me.ep.SetError(Me.txtLastName, "Please enter the user's last name")
            Me.txtLastName.Focus()
            Return
        ElseIf Me.txtUserID.Text.Length = 0 Then
            Me.ep.SetError(Me.txtUserID, "Please enter the user id")
            Me.txtUserID.Focus()
            Return
        ElseIf Me.cmbRole.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbRole, "Please assign the user to a role")
            Me.cmbRole.Focus()
            Return
        Else
            ' When _AddUser returns True, the tree is rebuilt and the saved id is searched for
            ' from the first root node so it is selected again.
            If oUsers._AddUser(Me.txtUserID.Text, Me.txtPassword.Text, Me.txtFirstName.Text, _
            Me.txtLastName.Text, Me.cmbRole.Text) = True Then

                oUsers._ListUsers(Me.tvUsers)
                oUI._FindNode(Me.txtUserID.Text, Me.tvUsers, Me.tvUsers.Nodes(0))
                Me.cmdApply.Enabled = False
            Else
                MessageBox.Show("Failed to add the user. Please check that the user does not already exist in the system", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' This runs whether or not the save succeeded.
            Me.cmdPermit.Enabled = True
        End If
    End Sub

    Private Sub cmdAbandon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbandon.Click
        Me.cmdApply.Enabled = False

        Dim oUI As New clsMarsUI

        ' Copied first, because moving the selection to the root fires AfterSelect, which
        ' overwrites sPrev.
        Dim prevSelect As String = sPrev

        ' Selecting the root first makes the next selection a real change, so AfterSelect fires
        ' and reloads the stored values even when the same user was already selected.
        Me.tvUsers.SelectedNode = Me.tvUsers.Nodes(0) '//clear the selected node
        oUI._FindNode(prevSelect, Me.tvUsers, Me.tvUsers.Nodes(0))

        Me.cmdPermit.Enabled = True
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' An enabled Apply means there are unsaved edits, so the user is asked before the form
        ' closes.
        If Me.cmdApply.Enabled = True Then
            Dim ans As DialogResult

            ans = MessageBox.Show("Abandon the current changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If ans = Windows.Forms.DialogResult.Yes Then
                Me.Close()
            Else
                Return
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        ' Role and Parent nodes are not users, so the handler does nothing for them. This Tag
        ' comparison is case-sensitive, unlike the one in AfterSelect.
        If Me.tvUsers.SelectedNode Is Nothing OrElse Me.tvUsers.SelectedNode.Tag = "Role" OrElse Me.tvUsers.SelectedNode.Tag = "Parent" Then Return

        Dim ans As DialogResult

        ans = MessageBox.Show("Delete the user '" & Me.tvUsers.SelectedNode.Text & "'?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If ans = Windows.Forms.DialogResult.Yes Then
            Dim oUsers As New clsMarsUsers

            oUsers._DeleteUser(Me.tvUsers.SelectedNode.Text)

            _Delay(1)

            oUsers._ListUsers(Me.tvUsers)

            ' After the tree is rebuilt, the detail boxes and the role combo are blanked because
            ' the user shown there no longer exists.
            For Each ctr As Control In Me.GroupBox2.Controls
                If TypeOf ctr Is TextBox Or TypeOf ctr Is ComboBox Then
                    ctr.Text = String.Empty
                End If
            Next
        End If

    End Sub

    Private Sub cmdPermit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPermit.Click
        If Me.tvUsers.SelectedNode Is Nothing Then Return

        Dim oItem As TreeNode = Me.tvUsers.SelectedNode

        ' Root nodes have no parent, and users under a parent named administrator (compared
        ' without case) are skipped, so schedules are assigned only to users under other parent
        ' nodes.
        If oItem.Parent Is Nothing Then Return

        If oItem.Parent.Text.ToLower = "administrator" Then Return

        Dim oFrm As New frmUserSchedules

        oFrm.AssignSchedules(oItem.Text)

    End Sub

    Private Sub txtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserID.KeyPress
        ' Only letters, digits and Backspace reach the box. Any other key, including space, is
        ' marked handled and dropped.
        If Char.IsLetterOrDigit(e.KeyChar) = False And e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub
End Class
