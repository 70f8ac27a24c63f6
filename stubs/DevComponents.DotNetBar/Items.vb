' Stand-in for DevComponents.DotNetBar (bar items): each item keeps its state and shows it on a
' WinForms ToolStripItem (menu item, button, label or progress bar) once placed in a bar, a context
' menu or a NavigationPane; a click raises the item's Click and the manager's ItemClick.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>Child items of an item (or the buttons of a NavigationPane); tells its owner of additions and removals.</summary>
    Public Class ItemCollection
        Inherits Collection(Of BaseItem)

        Friend ReadOnly Owner As BaseItem
        Friend Changed As Action(Of BaseItem, Integer, Boolean) ' item, index, added

        Friend Sub New(ByVal owner As BaseItem)
            Me.Owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As BaseItem
            Get
                Return Me.FirstOrDefault(Function(i) i.Name = name)
            End Get
        End Property

        Public Sub AddRange(ByVal items As BaseItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BaseItem)
            MyBase.InsertItem(index, item)
            item.Container = Me
            If Changed IsNot Nothing Then Changed(item, index, True)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            item.Container = Nothing
            If Changed IsNot Nothing Then Changed(item, index, False)
        End Sub
    End Class

    Public MustInherit Class BaseItem
        Private _name, _text, _tooltip As String
        Private _enabled As Boolean = True, _visible As Boolean = True
        Friend View As ToolStripItem          ' the WinForms item showing this one, once placed
        Friend Container As ItemCollection    ' the collection holding this item
        Friend Manager As DotNetBarManager    ' set on the top items the manager builds

        Public Event Click As EventHandler

        Public ReadOnly Property SubItems As ItemCollection

        Public Sub New()
            SubItems = New ItemCollection(Me)
            SubItems.Changed = AddressOf SubItemChanged
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
                If View IsNot Nothing Then View.Name = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
                If View IsNot Nothing Then View.Text = value
            End Set
        End Property

        Public Property Tooltip As String
            Get
                Return _tooltip
            End Get
            Set(ByVal value As String)
                _tooltip = value
                If View IsNot Nothing Then View.ToolTipText = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                If View IsNot Nothing Then View.Enabled = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If View IsNot Nothing Then View.Visible = value
            End Set
        End Property

        ''' <summary>Creates the WinForms item for this kind of item; inMenu is True inside a menu or drop-down.</summary>
        Protected MustOverride Function CreateView(ByVal inMenu As Boolean) As ToolStripItem

        ''' <summary>Copies this item's own state (beyond the common one) onto View.</summary>
        Protected Overridable Sub ApplyState()
        End Sub

        ''' <summary>Builds (again) the WinForms item showing this item and its sub-items.</summary>
        Friend Function MakeView(ByVal inMenu As Boolean) As ToolStripItem
            View = CreateView(inMenu)
            View.Name = _name
            View.Text = _text
            View.ToolTipText = _tooltip
            View.Enabled = _enabled
            View.Visible = _visible
            ApplyState()
            AddHandler View.Click, Sub(s, e) OnClick()
            If ChildViews IsNot Nothing Then
                For Each c In SubItems
                    ChildViews.Add(c.MakeView(True))
                Next
            End If
            Return View
        End Function

        ''' <summary>Where the sub-items' WinForms items go: the drop-down of View, if it has one.</summary>
        Friend Overridable ReadOnly Property ChildViews As ToolStripItemCollection
            Get
                Dim dd = TryCast(View, ToolStripDropDownItem)
                Return If(dd Is Nothing, Nothing, dd.DropDownItems)
            End Get
        End Property

        Private Sub SubItemChanged(ByVal item As BaseItem, ByVal index As Integer, ByVal added As Boolean)
            If ChildViews Is Nothing Then Return
            If added Then
                ChildViews.Insert(index, item.MakeView(True))
            ElseIf item.View IsNot Nothing Then
                ChildViews.Remove(item.View)
            End If
        End Sub

        Protected Overridable Sub OnClick()
            RaiseEvent Click(Me, EventArgs.Empty)
            ' The manager is found on this item or on the nearest item above it.
            Dim it As BaseItem = Me
            Do While it.Manager Is Nothing AndAlso it.Container IsNot Nothing AndAlso it.Container.Owner IsNot Nothing
                it = it.Container.Owner
            Loop
            If it.Manager IsNot Nothing Then it.Manager.RaiseItemClick(Me)
        End Sub

        Friend Function Find(ByVal name As String) As BaseItem
            If Me.Name = name Then Return Me
            For Each c In SubItems
                Dim f = c.Find(name)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function
    End Class

    Public Class ButtonItem
        Inherits BaseItem
        Private _checked As Boolean
        Private _image As Image
        Private _popup As ContextMenuStrip

        Public Property ButtonStyle As eButtonStyle
        Public Property Style As eDotNetBarStyle
        ''' <summary>Items of one group act as radio buttons: a click checks this one and clears the others.</summary>
        Public Property OptionGroup As String
        Public Property Displayed As Boolean

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                _checked = value
                ApplyState()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value
                If View IsNot Nothing Then View.Image = value
            End Set
        End Property

        Protected Overrides Function CreateView(ByVal inMenu As Boolean) As ToolStripItem
            If inMenu Then Return New ToolStripMenuItem()
            If SubItems.Count > 0 Then Return New ToolStripDropDownButton()
            Return New ToolStripButton()
        End Function

        Protected Overrides Sub ApplyState()
            If View Is Nothing Then Return
            View.Image = _image
            If TypeOf View Is ToolStripMenuItem Then DirectCast(View, ToolStripMenuItem).Checked = _checked
            If TypeOf View Is ToolStripButton Then DirectCast(View, ToolStripButton).Checked = _checked
        End Sub

        Protected Overrides Sub OnClick()
            If Not String.IsNullOrEmpty(OptionGroup) AndAlso Container IsNot Nothing Then
                For Each b In Container.OfType(Of ButtonItem)()
                    If b.OptionGroup = OptionGroup Then b.Checked = b Is Me
                Next
            End If
            MyBase.OnClick()
        End Sub

        Friend Overrides ReadOnly Property ChildViews As ToolStripItemCollection
            Get
                Return If(_popup IsNot Nothing, _popup.Items, MyBase.ChildViews)
            End Get
        End Property

        ''' <summary>Shows the sub-items as a pop-up menu at the given screen point.</summary>
        Public Sub PopupMenu(ByVal p As Point)
            If _popup Is Nothing Then
                _popup = New ContextMenuStrip()
                For Each c In SubItems
                    _popup.Items.Add(c.MakeView(True))
                Next
            End If
            Displayed = True
            _popup.Show(p)
        End Sub
    End Class

    Public Class LabelItem
        Inherits BaseItem

        Protected Overrides Function CreateView(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripLabel()
        End Function
    End Class

    Public Class ProgressBarItem
        Inherits BaseItem
        Private _value As Integer, _maximum As Integer = 100

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(ByVal value As Integer)
                _maximum = value
                ApplyState()
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value > _maximum Then Throw New ArgumentOutOfRangeException("Value")
                _value = value
                ApplyState()
            End Set
        End Property

        Protected Overrides Function CreateView(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripProgressBar()
        End Function

        Protected Overrides Sub ApplyState()
            Dim pb = TryCast(View, ToolStripProgressBar)
            If pb Is Nothing Then Return
            pb.Maximum = _maximum
            pb.Value = _value
        End Sub
    End Class

    ''' <summary>A tab of a tab strip; the program only creates orphan ones in designers.</summary>
    Public Class TabItem
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public Property PredefinedColor As eTabItemColor

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class

End Namespace
