''' <summary>
''' Asks for the first administrator when none exists (MarsGlobal._CheckAdminExists) and
''' creates it in MarsUsers through clsMarsUsers, as the user manager does.
''' </summary>
Public Class frmSetupAdmin
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtUserID As New TextBox
    Friend WithEvents txtPassword As New TextBox
    Friend WithEvents txtConfirm As New TextBox
    Friend WithEvents cmdOK As New Button
    Dim ep As New ErrorProvider

    Public Sub New()
        ' Labels go 28 pixels apart from 12, 3 pixels lower than the boxes at 12, 40 and 68.
        Dim nTop As Integer = 12

        For Each s As String In New String() {"Administrator user ID", "Password", "Confirm password"}
            Me.Controls.Add(New Label With {.Text = s, .Left = 12, .Top = nTop + 3, .Width = 130})
            nTop += 28
        Next
        txtUserID.SetBounds(150, 12, 160, 20)
        txtPassword.SetBounds(150, 40, 160, 20)
        txtConfirm.SetBounds(150, 68, 160, 20)
        txtPassword.PasswordChar = "*"
        txtConfirm.PasswordChar = "*"
        cmdOK.SetBounds(235, 100, 75, 23)
        cmdOK.Text = "&OK"
        Me.Controls.AddRange(New Control() {txtUserID, txtPassword, txtConfirm, cmdOK})
        ' Enter in any box runs cmdOK_Click.
        Me.AcceptButton = cmdOK
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(330, 135)
        Me.Text = "Set up the administrator"
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim oUser As New clsMarsUsers

        If txtUserID.Text.Length = 0 Then
            UserError("Please enter the user ID", ep, txtUserID)
            Return
        ElseIf txtPassword.Text.Length = 0 Or txtPassword.Text <> txtConfirm.Text Then
            UserError("Please enter the same password twice", ep, txtConfirm)
            Return
        End If

        ' The new user gets the "Administrator" role with two empty strings; when _AddUser does
        ' not return True, the form stays open for another try.
        If oUser._AddUser(txtUserID.Text, txtPassword.Text, "", "", "Administrator") = True Then Close()
    End Sub
End Class
