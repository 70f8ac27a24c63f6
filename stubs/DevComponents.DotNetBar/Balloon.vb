' Stand-in for DevComponents.DotNetBar (Balloon): a borderless top-most alert window with a caption
' (image and text) and a close box, which can slide in from below and close itself after a time.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' Fills a rectangular gradient box no matter what Style holds, and slides in only for
    ''' BottomToTop; any other AlertAnimation value simply shows the window in place. DotNetBar's
    ''' Balloon, by contrast, draws a balloon shape with a pointing tip when Style is Balloon and
    ''' can also animate in from the other directions.
    ''' </summary>
    Public Class Balloon
        Inherits Form

        Private Const CaptionHeight As Integer = 22
        Private ReadOnly _closeTimer As New Timer
        Private ReadOnly _slideTimer As New Timer With {.Interval = 15}
        Private _slideStart As DateTime, _targetTop As Integer
        Private _focus As Boolean = True

        Public Property BackColor2 As Color = SystemColors.Info
        Public Property CaptionFont As Font
        Public Property CaptionImage As Image
        Public Property CaptionText As String
        Public Property Style As eBallonStyle
        Public Property AutoClose As Boolean
        ''' <summary>Seconds the balloon stays before it closes itself (with AutoClose).</summary>
        Public Property AutoCloseTimeOut As Integer
        Public Property AlertAnimation As eAlertAnimation
        ''' <summary>Milliseconds the slide-in takes.</summary>
        Public Property AlertAnimationDuration As Integer = 200

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            Dim closeBox As New Label With {.Text = "x", .AutoSize = False, .Size = New Size(16, 16),
                .TextAlign = ContentAlignment.MiddleCenter, .BackColor = Color.Transparent, .Cursor = Cursors.Hand}
            AddHandler closeBox.Click, Sub() Close()
            AddHandler Resize, Sub() closeBox.Location = New Point(ClientSize.Width - 20, 3)
            Controls.Add(closeBox)
            AddHandler _closeTimer.Tick, Sub() Close()
            AddHandler _slideTimer.Tick, AddressOf SlideStep
        End Sub

        ''' <summary>Shows the balloon; with balloonFocus False it does not take the focus.</summary>
        Public Overloads Sub Show(ByVal balloonFocus As Boolean)
            _focus = balloonFocus
            _targetTop = Top
            If AlertAnimation = eAlertAnimation.BottomToTop AndAlso AlertAnimationDuration > 0 Then
                Top = _targetTop + Height
                _slideStart = DateTime.Now
                _slideTimer.Start()
            End If
            If AutoClose AndAlso AutoCloseTimeOut > 0 Then
                _closeTimer.Interval = AutoCloseTimeOut * 1000
                _closeTimer.Start()
            End If
            Show()
        End Sub

        Private Sub SlideStep(ByVal sender As Object, ByVal e As EventArgs)
            Dim f = Math.Min(1.0, (DateTime.Now - _slideStart).TotalMilliseconds / AlertAnimationDuration)
            Top = _targetTop + CInt(Height * (1 - f))
            If f >= 1 Then _slideTimer.Stop()
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return Not _focus
            End Get
        End Property

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            _closeTimer.Stop()
            _slideTimer.Stop()
            MyBase.OnFormClosed(e)
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            Dim r = ClientRectangle
            If r.Width = 0 OrElse r.Height = 0 Then Return
            Using b As New LinearGradientBrush(r, BackColor, BackColor2, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, r)
            End Using
            ControlPaint.DrawBorder(e.Graphics, r, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Dim x = 4
            If CaptionImage IsNot Nothing Then
                e.Graphics.DrawImage(CaptionImage, x, (CaptionHeight - 16) \ 2, 16, 16)
                x += 20
            End If
            TextRenderer.DrawText(e.Graphics, CaptionText, If(CaptionFont, Font),
                New Rectangle(x, 0, r.Width - x - 24, CaptionHeight), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

End Namespace
