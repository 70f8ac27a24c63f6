Public Class frmReportAdvanced
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set only by cmdCancel_Click; GetFormula reads it after ShowDialog returns to choose between
    ''' the edited text and an empty string.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmReportAdvanced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Loads sFormula into txtSel, then blocks in ShowDialog until cmdOK or cmdCancel closes the
    ''' form. A cancel returns an empty string, which the caller cannot tell apart from a formula
    ''' the user cleared.
    ''' </summary>
    Function GetFormula(ByVal sFormula As String, Optional ByVal IsDynamic As Boolean = False, Optional ByVal sTables() As String = Nothing) As String
        txtSel.Text = sFormula
        If IsDynamic = True Then
            ' The database-field item in the text box menu is set enabled here only when IsDynamic
            ' is True.
            mnuDatabase.Enabled = True

        End If
        Me.ShowDialog()
        If UserCancel = True Then
            Return ""
        Else
            Return txtSel.Text
        End If
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        ' Escape reaches this handler too, because cmdCancel is the form's CancelButton.
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub


    Private Sub mnuMars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMars.Click
        Dim oInsert As New frmInserter

        ' The combo text is set before GetConstants is called on the same instance.
        oInsert.cmbType.Text = "@@MARS Constants"

        ' Assigning SelectedText replaces the current selection, or inserts at the caret when
        ' nothing is selected.
        txtSel.SelectedText = oInsert.GetConstants

    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        txtSel.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        txtSel.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        txtSel.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        txtSel.SelectedText = String.Empty
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        txtSel.Undo()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtSel.SelectAll()
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim oItems As New frmDataItems
        Dim sVal As String

        sVal = oItems._GetDataItem

        ' An empty result is skipped, because assigning it would delete the user's current
        ' selection.
        If sVal.Length > 0 Then
            txtSel.SelectedText = sVal
        End If
    End Sub

    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        ' e.X and e.Y are relative to cmdInsert, so the menu opens where the button was clicked.
        mnuSubInsert.Show(cmdInsert, New Point(e.X, e.Y))
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' The button menu reuses the text box menu's handlers, so both insert the same way.
        mnuMars_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        mnuDatabase_Click(sender, e)
    End Sub
End Class
