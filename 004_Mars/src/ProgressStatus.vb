Imports System.Windows.Forms
Imports System.Drawing


''' <summary>
''' A StatusBar that hosts a hidden ProgressBar and lays it over whichever panel is chosen through
''' setProgressBar.
''' </summary>
Public Class ProgressStatus : Inherits StatusBar

    Public progressBar As New ProgressBar
    ''' <summary>
    ''' -1 means no panel has been chosen yet.
    ''' </summary>
    Private _progressBar As Integer = -1

    Sub New()
        progressBar.Hide()
        Me.Controls.Add(progressBar)
    End Sub

    Public Property setProgressBar() As Integer
        Get
            Return _progressBar
        End Get
        Set(ByVal i As Integer)
            If _progressBar >= 0 AndAlso _progressBar < Me.Panels.Count Then Me.Panels(_progressBar).Style = StatusBarPanelStyle.Text
            _progressBar = i
            Me.Panels(_progressBar).Style = StatusBarPanelStyle.OwnerDraw
        End Set
    End Property

    ''' <summary>
    ''' On every DrawItem the bar is moved and resized to the panel's bounds, so it follows panel
    ''' resizes, and it is shown on the first draw.
    ''' </summary>
    Private Sub Reposition(ByVal sender As Object, ByVal sbdevent As StatusBarDrawItemEventArgs) Handles MyBase.DrawItem
        If Me.Panels.IndexOf(sbdevent.Panel) <> _progressBar Then Exit Sub
        progressBar.Location = New Point(sbdevent.Bounds.X, sbdevent.Bounds.Y)
        progressBar.Size = New Size(sbdevent.Bounds.Width, sbdevent.Bounds.Height)
        progressBar.Show()
    End Sub

End Class
