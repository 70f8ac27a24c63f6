' Stand-in for DevComponents.DotNetBar (DotNetBarManager and DockSite): the manager reads its bar
' definition from an embedded resource of the form's assembly and shows it with WinForms strips.
'
' Definition format. The resource is the first manifest resource of ParentForm's assembly whose
' name ends with DefinitionName (a VB project embeds "frmMain.DotNetBarManager1.xml" as
' "Mars.frmMain.DotNetBarManager1.xml"). If there is none, the manager shows nothing.
'
'   <dotnetbar>
'     <bar name="mainmenu" type="menu">                      type: menu | toolbar | status
'       <item name="item_1" text="&amp;File">                 nested items form a drop-down
'         <item name="item_2" text="E&amp;xit" tooltip="Quit"/>
'       </item>
'     </bar>
'     <bar name="tasks" type="toolbar" dock="right">         dock: top | bottom | left | right
'       <item name="taskUser" class="LabelItem" text="User"/>
'     </bar>
'     <bar name="status" type="status">
'       <item name="label105" class="LabelItem" text="Status Ready"/>
'       <item name="item_116" class="ProgressBarItem" maximum="100" value="0"/>
'       <item name="item_264" text="Cancel" enabled="false"/>
'     </bar>
'     <contextmenu name="mnuFolder"> <item .../> </contextmenu>
'   </dotnetbar>
'
' Item attributes, all optional: name, class (ButtonItem (the default) | LabelItem | ProgressBarItem),
' text, tooltip, enabled, visible, checked, optiongroup (ButtonItem), maximum, value (ProgressBarItem).
' A menu bar is a MenuStrip, a toolbar a ToolStrip, a status bar a StatusStrip; each goes into the
' dock site of its side (default: menu and toolbar top, status bottom), in document order.
' A context menu is a ButtonItem named after it whose sub-items pop up with PopupMenu.
' GetItem(name) searches the bars' items at every depth; GetItem(name, True) the context menus too.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml

Namespace DevComponents.DotNetBar

    ''' <summary>The strip of one side of the form that holds the bars docked there.</summary>
    Public Class DockSite
        Inherits Panel
        Public Property BackgroundImageAlpha As Byte = 255

        ''' <summary>Takes the room of the bars it holds: their total height, or width on the left and right.</summary>
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then
                Width = Controls.Cast(Of Control)().Sum(Function(c) c.Width)
            Else
                Height = Controls.Cast(Of Control)().Sum(Function(c) c.Height)
            End If
        End Sub
    End Class

    Public Class DotNetBarManager
        Inherits Component

        Private ReadOnly _bars As New List(Of BaseItem)
        Private ReadOnly _contextMenus As New ItemCollection(Nothing)
        Private _loaded As Boolean

        Public Event ItemClick As EventHandler

        ''' <summary>Shortcuts left to the focused control (no bar item takes a shortcut here).</summary>
        Public ReadOnly Property AutoDispatchShortcuts As New List(Of eShortcut)
        Public Property DefinitionName As String
        Private _parentForm As Form

        ''' <summary>The form the bars go on: they are built when it loads, or on first use before that.</summary>
        Public Property ParentForm As Form
            Get
                Return _parentForm
            End Get
            Set(ByVal value As Form)
                _parentForm = value
                If value IsNot Nothing Then AddHandler value.Load, Sub(s, e) EnsureLoaded()
            End Set
        End Property
        Public Property TopDockSite As DockSite
        Public Property BottomDockSite As DockSite
        Public Property LeftDockSite As DockSite
        Public Property RightDockSite As DockSite
        Public Property ShowCustomizeContextMenu As Boolean = True
        Public Property Style As eDotNetBarStyle

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property ContextMenus As ItemCollection
            Get
                EnsureLoaded()
                Return _contextMenus
            End Get
        End Property

        Public Function GetItem(ByVal name As String) As BaseItem
            Return GetItem(name, False)
        End Function

        Public Function GetItem(ByVal name As String, ByVal fullSearch As Boolean) As BaseItem
            EnsureLoaded()
            Dim roots = If(fullSearch, _bars.Concat(_contextMenus), _bars)
            For Each r In roots
                Dim f = r.Find(name)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function

        Friend Sub RaiseItemClick(ByVal item As BaseItem)
            RaiseEvent ItemClick(item, EventArgs.Empty)
        End Sub

        ''' <summary>Builds the bars once, on first use (the designer sets the properties in any order).</summary>
        Private Sub EnsureLoaded()
            If _loaded OrElse ParentForm Is Nothing OrElse String.IsNullOrEmpty(DefinitionName) Then Return
            _loaded = True
            Dim asm = ParentForm.GetType().Assembly
            Dim res = asm.GetManifestResourceNames().FirstOrDefault(Function(n) n.EndsWith(DefinitionName, StringComparison.OrdinalIgnoreCase))
            If res Is Nothing Then Return
            Dim doc As New XmlDocument
            Using s = asm.GetManifestResourceStream(res)
                doc.Load(s)
            End Using

            For Each node In doc.DocumentElement.ChildNodes.OfType(Of XmlElement)()
                If node.Name = "contextmenu" Then
                    Dim root As New ButtonItem With {.Name = node.GetAttribute("name"), .Manager = Me}
                    LoadItems(root.SubItems, node)
                    _contextMenus.Add(root)
                ElseIf node.Name = "bar" Then
                    Dim type = node.GetAttribute("type").ToLower()
                    Dim strip As ToolStrip = If(type = "menu", New MenuStrip(), If(type = "status", New StatusStrip(), New ToolStrip()))
                    strip.Name = node.GetAttribute("name")
                    Dim bar As New ItemCollection(Nothing)
                    LoadItems(bar, node)
                    For Each it In bar
                        it.Manager = Me
                        _bars.Add(it)
                        strip.Items.Add(it.MakeView(type = "menu"))
                    Next
                    Dim ds As DockSite
                    Select Case If(node.HasAttribute("dock"), node.GetAttribute("dock").ToLower(), If(type = "status", "bottom", "top"))
                        Case "bottom" : ds = BottomDockSite : strip.Dock = DockStyle.Bottom
                        Case "left" : ds = LeftDockSite : strip.Dock = DockStyle.Left
                        Case "right" : ds = RightDockSite : strip.Dock = DockStyle.Right
                        Case Else : ds = TopDockSite : strip.Dock = DockStyle.Top
                    End Select
                    If ds Is Nothing Then
                        ParentForm.Controls.Add(strip)
                    Else
                        ds.Controls.Add(strip)
                        strip.BringToFront() ' keeps document order from the form's edge inwards
                    End If
                End If
            Next
        End Sub

        Private Shared Sub LoadItems(ByVal target As ItemCollection, ByVal parent As XmlElement)
            For Each e In parent.ChildNodes.OfType(Of XmlElement)().Where(Function(x) x.Name = "item")
                Dim it As BaseItem
                Select Case e.GetAttribute("class")
                    Case "LabelItem" : it = New LabelItem()
                    Case "ProgressBarItem"
                        Dim pb As New ProgressBarItem()
                        If e.HasAttribute("maximum") Then pb.Maximum = CInt(e.GetAttribute("maximum"))
                        If e.HasAttribute("value") Then pb.Value = CInt(e.GetAttribute("value"))
                        it = pb
                    Case Else
                        Dim b As New ButtonItem()
                        If e.HasAttribute("checked") Then b.Checked = XmlConvert.ToBoolean(e.GetAttribute("checked"))
                        If e.HasAttribute("optiongroup") Then b.OptionGroup = e.GetAttribute("optiongroup")
                        it = b
                End Select
                it.Name = e.GetAttribute("name")
                it.Text = e.GetAttribute("text")
                If e.HasAttribute("tooltip") Then it.Tooltip = e.GetAttribute("tooltip")
                If e.HasAttribute("enabled") Then it.Enabled = XmlConvert.ToBoolean(e.GetAttribute("enabled"))
                If e.HasAttribute("visible") Then it.Visible = XmlConvert.ToBoolean(e.GetAttribute("visible"))
                LoadItems(it.SubItems, e)
                target.Add(it)
            Next
        End Sub

    End Class

End Namespace
