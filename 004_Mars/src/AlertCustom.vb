Public Class AlertCustom

    ''' <summary>
    ''' Builds the balloon's label, caption and Alert style through the designer-generated
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub linkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("xdg-open", "http://www.devcomponents.com")
    End Sub

End Class
