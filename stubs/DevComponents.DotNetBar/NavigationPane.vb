' Stand-in for DevComponents.DotNetBar (NavigationPane, NavigationPanePanel, PanelEx): a pane with a
' title panel on top, a stack of option buttons at the bottom and one page per button between them.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>A colour given as a part of the colour scheme.</summary>
    Public Class StyleColor
        Public Property ColorSchemePart As eColorSchemePart

        ''' <summary>
        ''' Each colour scheme part maps to a fixed system colour here, and any other part gives the
        ''' fallback; DotNetBar instead takes these colours from the colour scheme of the current
        ''' style.
        ''' </summary>
        Friend Function GetColor(ByVal fallback As Color) As Color
            Select Case ColorSchemePart
                Case eColorSchemePart.TitlePanelBackground : Return SystemColors.ActiveCaption
                Case eColorSchemePart.TitlePanelBackground2 : Return SystemColors.GradientActiveCaption
                Case eColorSchemePart.PanelBorder : Return SystemColors.ControlDark
                Case eColorSchemePart.ItemText : Return SystemColors.ActiveCaptionText
                Case eColorSchemePart.PanelBackground : Return SystemColors.Window
                Case eColorSchemePart.PanelBackground2 : Return SystemColors.Control
                Case eColorSchemePart.PanelText : Return SystemColors.ControlText
            End Select
            Return fallback
        End Function
    End Class

    ''' <summary>How a PanelEx paints its background, border and text.</summary>
    Public Class ElementStyle
        Public ReadOnly Property BackColor1 As New StyleColor
        Public ReadOnly Property BackColor2 As New StyleColor
        Public ReadOnly Property BorderColor As New StyleColor
        Public ReadOnly Property ForeColor As New StyleColor
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public Property MarginLeft As Integer
        Public Property Alignment As StringAlignment = StringAlignment.Near
        ''' <summary>
        ''' BackgroundImagePosition is stored but never read in this stub, so it has no effect on
        ''' painting.
        ''' </summary>
        Public Property BackgroundImagePosition As eBackgroundImagePosition
    End Class

    Public Class PanelEx
        Inherits Panel
        Public ReadOnly Property Style As New ElementStyle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim r = ClientRectangle
            If r.Width > 0 AndAlso r.Height > 0 Then
                Using b As New LinearGradientBrush(r, Style.BackColor1.GetColor(BackColor), Style.BackColor2.GetColor(BackColor), Style.GradientAngle)
                    e.Graphics.FillRectangle(b, r)
                End Using
            End If
            If Style.Border = eBorderType.SingleLine Then
                ControlPaint.DrawBorder(e.Graphics, r, Style.BorderColor.GetColor(SystemColors.ControlDark), ButtonBorderStyle.Solid)
            End If
            If Text <> "" Then
                Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or
                    If(Style.Alignment = StringAlignment.Center, TextFormatFlags.HorizontalCenter, If(Style.Alignment = StringAlignment.Far, TextFormatFlags.Right, TextFormatFlags.Left))
                Dim tr = New Rectangle(r.X + Style.MarginLeft, r.Y, r.Width - Style.MarginLeft, r.Height)
                TextRenderer.DrawText(e.Graphics, Text, Font, tr, Style.ForeColor.GetColor(ForeColor), flags)
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class

    ''' <summary>The page of a NavigationPane shown while its ParentItem button is checked.</summary>
    Public Class NavigationPanePanel
        Inherits PanelEx
        Public Property ParentItem As BaseItem
    End Class

    Public Class NavigationPane
        Inherits Panel

        Private ReadOnly _buttons As New ToolStrip With {.Dock = DockStyle.Bottom, .AutoSize = False,
            .GripStyle = ToolStripGripStyle.Hidden, .LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow}

        Public ReadOnly Property Items As New ItemCollection(Nothing)
        Public ReadOnly Property TitlePanel As New PanelEx With {.Height = 24}
        Public Property ItemPaddingTop As Integer
        Public Property ItemPaddingBottom As Integer

        Public Sub New()
            Controls.Add(_buttons)
            Items.Changed = AddressOf ItemChanged
        End Sub

        Public Property NavigationBarHeight As Integer
            Get
                Return _buttons.Height
            End Get
            Set(ByVal value As Integer)
                _buttons.Height = value
            End Set
        End Property

        Private Sub ItemChanged(ByVal item As BaseItem, ByVal index As Integer, ByVal added As Boolean)
            If added Then
                Dim v = item.MakeView(False)
                v.Padding = New Padding(0, ItemPaddingTop, 0, ItemPaddingBottom)
                v.ImageAlign = ContentAlignment.MiddleLeft
                v.TextAlign = ContentAlignment.MiddleLeft
                _buttons.Items.Insert(index, v)
                AddHandler item.Click, AddressOf ItemClicked
            Else
                _buttons.Items.Remove(item.View)
                RemoveHandler item.Click, AddressOf ItemClicked
            End If
        End Sub

        Private Sub ItemClicked(ByVal sender As Object, ByVal e As EventArgs)
            ShowPage(DirectCast(sender, BaseItem))
        End Sub

        ''' <summary>Shows the page of the given button and names it in the title.</summary>
        Private Sub ShowPage(ByVal item As BaseItem)
            For Each p In Controls.OfType(Of NavigationPanePanel)()
                p.Visible = p.ParentItem Is item
            Next
            TitlePanel.Text = item.Text
        End Sub

        ' The button stack is laid out first so that the pages fill the room left above it.
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot _buttons Then _buttons.SendToBack()
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Dim first = If(Items.OfType(Of ButtonItem)().FirstOrDefault(Function(b) b.Checked), Items.FirstOrDefault())
            If first IsNot Nothing Then ShowPage(first)
        End Sub
    End Class

End Namespace
