''' <summary>
''' Desktop window: an MDI child of frmMain with the folder tree (Desktop, folders, packages),
''' the smart folder tree and the item list, filled through clsMarsUI. Right-clicks pop up
''' frmMain's context menus; their clicks that frmMain does not handle itself (delete, move, run,
''' preview, copy, paste, edit) are handled here for the window that popped them up.
''' </summary>
Public Class frmWindow
    Inherits System.Windows.Forms.Form

    Friend WithEvents tvFolders As New TreeView
    Friend WithEvents tvSmartFolders As New TreeView
    Friend WithEvents lsvWindow As New ListView
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' The tree node or list item that the last context menu was popped up for.
    ''' </summary>
    Dim oTarget As Object
    ''' <summary>
    ''' -1 means no column is sorted yet, so the first click on any column sorts ascending.
    ''' </summary>
    Dim nSortColumn As Integer = -1
    Dim oSortOrder As SortOrder = SortOrder.Ascending

    Public Sub New()
        Dim oSplit As New SplitContainer
        Dim oLeft As New SplitContainer

        oSplit.Dock = DockStyle.Fill
        oLeft.Dock = DockStyle.Fill
        oLeft.Orientation = Orientation.Horizontal
        tvFolders.Dock = DockStyle.Fill
        tvSmartFolders.Dock = DockStyle.Fill
        lsvWindow.Dock = DockStyle.Fill
        lsvWindow.HideSelection = False
        oLeft.Panel1.Controls.Add(tvFolders)
        oLeft.Panel2.Controls.Add(tvSmartFolders)
        oSplit.Panel1.Controls.Add(oLeft)
        oSplit.Panel2.Controls.Add(lsvWindow)
        Me.Controls.Add(oSplit)
        Me.Size = New Size(640, 420)
    End Sub

    Private Sub frmWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The saved text must name a View member, such as "Details"; the default is LargeIcon.
        lsvWindow.View = [Enum].Parse(GetType(View), oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "WindowViewStyle", "LargeIcon"))
        oUI._RefreshView(Me)
        ' Every open window subscribes to frmMain's shared menu manager, so each menu click
        ' reaches all of them; MenuClick itself picks the window that acts.
        If Not oMain Is Nothing Then AddHandler oMain.DotNetBarManager1.ItemClick, AddressOf MenuClick
    End Sub

    Private Sub frmWindow_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Removing the handler on close stops a closed window from answering menu clicks.
        If Not oMain Is Nothing Then RemoveHandler oMain.DotNetBarManager1.ItemClick, AddressOf MenuClick
    End Sub

    Private Sub frmWindow_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Tag holds this window's index; activation makes it current, which MenuClick and the
        ' wizards' refresh rely on.
        If Not Me.Tag Is Nothing Then nWindowCurrent = Me.Tag
    End Sub

    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvFolders.AfterSelect, tvSmartFolders.AfterSelect
        ' A tag such as "package:5" gives the type "package" and the ID 5.
        Dim sType As String = GetDelimitedWord(e.Node.Tag, 1, ":").ToLower
        Dim nID As Integer = GetDelimitedWord(e.Node.Tag, 2, ":")

        ' Packages and plain folders use a details builder when the list is in Details view and
        ' icons otherwise; smart folders always list through _OpenSmartFolder.
        If sType = "package" Then
            If lsvWindow.View = View.Details Then oUI._BuildPackageDetails(nID, Me) Else oUI._OpenPackage(e.Node, lsvWindow)
        ElseIf sType = "smartfolder" Then
            oUI._OpenSmartFolder(nID, lsvWindow)
        ElseIf lsvWindow.View = View.Details Then
            oUI._BuildFolderDetails(nID, Me)
        Else
            oUI._CreateDeskTop(e.Node, lsvWindow)
        End If

        ' After each refill, the saved widths are put back when the column count fits.
        ColumnWidths()
    End Sub

    ''' <summary>
    ''' Right-click pops up frmMain's context menu for folders, smart folders or items.
    ''' </summary>
    Private Sub Window_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tvFolders.MouseUp, tvSmartFolders.MouseUp, lsvWindow.MouseUp
        ' Menus live on frmMain, so nothing pops up without it; any button other than the right
        ' one is ignored.
        If e.Button <> MouseButtons.Right Or oMain Is Nothing Then Return

        If sender Is lsvWindow Then
            ' oTarget keeps what was clicked, so MenuClick acts on it later; a click on empty
            ' space pops no menu and leaves the earlier target.
            oTarget = lsvWindow.GetItemAt(e.X, e.Y)
            If oTarget Is Nothing Then Return
            CType(oTarget, ListViewItem).Selected = True
            oUI._PopUpMenu(oMain.DotNetBarManager1, "mnuItemMenu")
        Else
            oTarget = CType(sender, TreeView).GetNodeAt(e.X, e.Y)
            If oTarget Is Nothing Then Return
            ' Selecting the node also sets tvFolders.SelectedNode, which a paste on an item reads
            ' as the parent folder.
            CType(sender, TreeView).SelectedNode = oTarget
            oUI._PopUpMenu(oMain.DotNetBarManager1, IIf(sender Is tvFolders, "mnuFolderMenu", "mnuSmartMenu"))
        End If
    End Sub

    Private Sub lsvWindow_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvWindow.DoubleClick
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim sTag As String = lsvWindow.SelectedItems(0).Tag

        ' Only folders and packages open from the list; the item is looked up by its text under
        ' the tree's selected node.
        If sTag.ToLower.StartsWith("folder:") Or sTag.ToLower.StartsWith("package:") Then
            oUI._FindNode(lsvWindow.SelectedItems(0).Text, tvFolders, tvFolders.SelectedNode)
        End If
    End Sub

    Private Sub lsvWindow_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lsvWindow.ColumnClick
        ' Clicking the same column twice gives ascending, then descending; a different column
        ' starts again at ascending.
        If e.Column = nSortColumn Then
            oSortOrder = IIf(oSortOrder = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        Else
            oSortOrder = SortOrder.Ascending
        End If

        nSortColumn = e.Column
        ' Assigning a new comparer re-sorts the list at once.
        lsvWindow.ListViewItemSorter = New ListViewComparer(e.Column, oSortOrder)
    End Sub

    ''' <summary>
    ''' The context menu commands of this window.
    ''' </summary>
    Private Sub MenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Every window receives every click, so only the current window with a target acts; Equals
        ' compares the Object Tag with the index.
        If oTarget Is Nothing Or Not Equals(Me.Tag, nWindowCurrent) Then Return

        Dim sTag As String = oTarget.Tag
        Dim sType As String = GetDelimitedWord(sTag, 1, ":").ToLower
        Dim nID As Integer = GetDelimitedWord(sTag, 2, ":")
        Dim nParent As Integer
        ' The command is the item's text in lower case without its access key, so "&Delete"
        ' becomes "delete".
        Dim sCommand As String = CType(sender, DevComponents.DotNetBar.BaseItem).Text.ToLower.Replace("&", "")

        Select Case sCommand
            Case "delete"
                If MessageBox.Show("Delete '" & oTarget.Text & "'?", Application.ProductName, MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Return

                ' Other types are confirmed but not deleted; the view is still refreshed.
                Select Case sType
                    Case "folder" : oUI._DeleteFolder(nID)
                    Case "report", "packed report" : oUI._DeleteReport(nID)
                    Case "package" : oUI._DeletePackage(nID)
                    Case "automation" : oUI._DeleteAutoSchedule(nID)
                    Case "event" : oUI._DeleteEvent(nID)
                    Case "smartfolder" : oUI._DropSmartFolder(nID)
                End Select
            Case "move"
                If sType = "folder" Then oUI._MoveFolder(nID)
            Case "edit"
                If sType = "smartfolder" Then Call New frmSmartProp().EditSmartFolder(nID)
                Return
            Case "execute now", "preview"
                Dim oThread As New clsMarsThreading

                ' The ID goes into all three fields, so whichever entry point is chosen below has
                ' it.
                oThread.xReportID = nID
                oThread.xPackID = nID
                oThread.xAutoID = nID

                If sCommand = "preview" And sType = "report" Then
                    gThread = New Threading.Thread(AddressOf oThread.PreviewReport)
                ElseIf sCommand = "preview" Then
                    Return
                ElseIf sType = "report" And Execute("SELECT ReportID FROM ReportAttr WHERE Dynamic = 1 AND ReportID = ?", nID).EOF = False Then
                    gThread = New Threading.Thread(AddressOf oThread.DynamicScheduleThread)
                ElseIf sType = "report" Then
                    gThread = New Threading.Thread(AddressOf oThread.SingleScheduleThread)
                ElseIf sType = "package" Then
                    gThread = New Threading.Thread(AddressOf oThread.PackageScheduleThread)
                ElseIf sType = "automation" Then
                    gThread = New Threading.Thread(AddressOf oThread.AutoScheduleThread)
                Else
                    Return
                End If

                ' The apartment must be set before Start, because a started thread cannot change
                ' it.
                gThread.SetApartmentState(Threading.ApartmentState.STA)
                gThread.Start()
                Return
            Case "copy"
                ' Copy only records the type and ID, with no refresh; paste reads them back.
                gClipboard(0) = sType
                gClipboard(1) = nID
                Return
            Case "paste"
                ' A right-clicked folder or the desktop is itself the target; on an item, the
                ' folder selected in the tree is used, so "report:9" shown in "folder:3" pastes
                ' into 3.
                If sType = "folder" Or sType = "desktop" Then nParent = nID Else nParent = GetDelimitedWord(tvFolders.SelectedNode.Tag, 2, ":")

                Select Case gClipboard(0)
                    Case "report" : Call New clsMarsReport()._CopyReport(gClipboard(1), nParent)
                    Case "automation" : Call New clsMarsAutoSchedule().CopyAuto(gClipboard(1), nParent)
                    Case "event" : Call New clsMarsEvent().PasteSchedule()
                    Case Else : Return
                End Select
            Case Else
                Return
        End Select

        ' Reached only after delete, move and paste; the other commands return earlier.
        oUI._RefreshView(Me)
    End Sub

    ''' <summary>
    ''' Puts back the column widths SaveColumnData kept, when the list shows the same columns.
    ''' </summary>
    Private Sub ColumnWidths()
        ' The saved text ends in a comma, so "120,80,60," splits into four parts for three
        ' columns, which is why one is taken off the length.
        Dim sWidths() As String = CStr(oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "ColumnWidths", "")).Split(",")

        ' Widths saved for a list with a different column count are ignored.
        If sWidths.Length - 1 <> lsvWindow.Columns.Count Then Return

        For i As Integer = 0 To lsvWindow.Columns.Count - 1
            lsvWindow.Columns(i).Width = sWidths(i)
        Next
    End Sub

    ''' <summary>
    ''' Keeps the list's column widths in the registry for the next session.
    ''' </summary>
    Public Sub SaveColumnData()
        Dim sWidths As String = ""

        For Each oCol As ColumnHeader In lsvWindow.Columns
            sWidths &= oCol.Width & ","
        Next

        ' One registry value serves every window and every view.
        oUI._SaveRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "ColumnWidths", sWidths)
    End Sub
End Class
