' Stand-in for DevExpress.XtraNavBar (DevExpress navigation bar): a panel that lists each group's
' caption with buttons for its item links below, and raises the items' LinkPressed / LinkClicked.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar

    Public Enum NavBarGroupStyle
        SmallIconsText
        LargeIconsText
    End Enum

    Public Class NavBarLinkEventArgs
        Inherits EventArgs
        Public ReadOnly Property Link As NavBarItemLink
        Friend Sub New(ByVal link As NavBarItemLink)
            Me.Link = link
        End Sub
    End Class

    Public Class NavBarItem
        Public Property Caption As String = ""
        Public Property LargeImage As Image
        Public Property Name As String = ""
        Friend ReadOnly Links As New List(Of NavBarItemLink)
        Private _enabled As Boolean = True

        Public Event LinkPressed As EventHandler(Of NavBarLinkEventArgs)
        Public Event LinkClicked As EventHandler(Of NavBarLinkEventArgs)

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                For Each l In Links
                    If l.Button IsNot Nothing Then l.Button.Enabled = value
                Next
            End Set
        End Property

        Friend Sub OnPressed(ByVal link As NavBarItemLink)
            RaiseEvent LinkPressed(Me, New NavBarLinkEventArgs(link))
        End Sub

        Friend Sub OnClicked(ByVal link As NavBarItemLink)
            RaiseEvent LinkClicked(Me, New NavBarLinkEventArgs(link))
        End Sub
    End Class

    Public Class NavBarItemLink
        Friend ReadOnly Item As NavBarItem
        Friend Button As Button

        Public Sub New(ByVal item As NavBarItem)
            Me.Item = item
            item.Links.Add(Me)
        End Sub

        Public ReadOnly Property Caption As String
            Get
                Return Item.Caption
            End Get
        End Property
    End Class

    Public Class NavBarGroup
        Public Property Caption As String = ""
        Public Property Expanded As Boolean
        Public Property GroupStyle As NavBarGroupStyle
        Public Property LargeImage As Image
        Public Property Name As String = ""
        Public ReadOnly Property ItemLinks As New List(Of NavBarItemLink)
    End Class

    ''' <summary>The styles by part name ("GroupHeader", "Item").</summary>
    Public Class NavBarStyles
        Inherits Dictionary(Of String, ViewStyleEx)
        Public Sub AddReplace(ByVal key As String, ByVal style As ViewStyleEx)
            Me(key) = style
        End Sub
    End Class

    Public Class NavBarControl
        Inherits Panel
        Implements ISupportInitialize

        Public Property ActiveGroup As NavBarGroup
        Public Property View As ViewInfo.XP2ViewInfoRegistrator
        Public ReadOnly Property Groups As New List(Of NavBarGroup)
        Public ReadOnly Property Items As New List(Of NavBarItem)
        Public ReadOnly Property Styles As New NavBarStyles

        Public Sub New()
            AutoScroll = True
            BackColor = SystemColors.Window
        End Sub

        ''' <summary>
        ''' BeginInit does nothing here, and the bar is built only in EndInit, so groups, items or
        ''' links added later, and captions changed later, are not shown. In DevExpress, the bar
        ''' updates as its collections change.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Lays out the groups and their links once the designer has set everything.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            SuspendLayout()
            Controls.Clear()
            Dim y = 4
            For Each g In Groups
                Dim header As New Label With {.Text = g.Caption, .Image = g.LargeImage, .ImageAlign = ContentAlignment.MiddleLeft,
                    .TextAlign = ContentAlignment.MiddleCenter, .Height = 26, .BackColor = SystemColors.Control}
                Apply(header, "GroupHeader")
                Place(header, y)
                ' A collapsed group shows only its header, and clicking that header does not
                ' expand it in this stub. In DevExpress, a click on a group header expands or
                ' collapses the group.
                If Not g.Expanded Then Continue For
                For Each l In g.ItemLinks
                    Dim b = LinkButton(l, g.GroupStyle = NavBarGroupStyle.LargeIconsText)
                    Apply(b, "Item")
                    b.BackColor = BackColor
                    Place(b, y)
                Next
            Next
            ResumeLayout()
        End Sub

        Private Function LinkButton(ByVal l As NavBarItemLink, ByVal large As Boolean) As Button
            Dim b As New Button With {.Text = l.Caption, .FlatStyle = FlatStyle.Flat, .Cursor = Cursors.Hand,
                .Enabled = l.Item.Enabled, .TextAlign = ContentAlignment.MiddleCenter}
            b.FlatAppearance.BorderSize = 0
            Dim img = l.Item.LargeImage
            If img IsNot Nothing AndAlso Not large Then img = New Bitmap(img, 16, 16)
            b.Image = img
            b.TextImageRelation = If(large, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            b.Height = If(large, If(img Is Nothing, 0, img.Height) + 24, 26)
            AddHandler b.MouseDown, Sub(s, e) If e.Button = MouseButtons.Left Then l.Item.OnPressed(l)
            AddHandler b.Click, Sub(s, e) l.Item.OnClicked(l)
            l.Button = b
            Return b
        End Function

        Private Sub Apply(ByVal c As Control, ByVal part As String)
            c.ForeColor = ForeColor
            Dim st As ViewStyleEx = Nothing
            If Not Styles.TryGetValue(part, st) Then Return
            If st.Font IsNot Nothing Then c.Font = st.Font
            If Not st.BackColor.IsEmpty Then c.BackColor = st.BackColor
            If Not st.ForeColor.IsEmpty Then c.ForeColor = st.ForeColor
        End Sub

        Private Sub Place(ByVal c As Control, ByRef y As Integer)
            c.SetBounds(4, y, ClientSize.Width - 8, c.Height)
            c.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            Controls.Add(c)
            y += c.Height + 2
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraNavBar.ViewInfo

    ''' <summary>Names the bar's look (the Windows XP explorer-bar style); NavBarControl draws one look only.</summary>
    Public Class XP2ViewInfoRegistrator
    End Class

End Namespace
