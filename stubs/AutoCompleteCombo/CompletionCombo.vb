' Stand-in for the AutoCompleteCombo library: a ComboBox that completes typed text from its items.
Imports System.Windows.Forms

Namespace AutoCompleteCombo

    Public Class CompletionCombo
        Inherits ComboBox

        ''' <summary>When typing at the end of the text, fills in the rest of the first item that starts
        ''' with what was typed and selects the filled-in part, so further typing replaces it.</summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse SelectionStart + SelectionLength < Text.Length Then Return
            Dim typed = Text.Substring(0, SelectionStart) & e.KeyChar
            Dim i = FindString(typed)
            If i < 0 Then Return
            Text = typed & GetItemText(Items(i)).Substring(typed.Length)
            Me.Select(typed.Length, Text.Length - typed.Length)
            e.Handled = True
        End Sub
    End Class

End Namespace
