''' <summary>
''' Desktop window: an MDI child of frmMain with the folder tree (Desktop, folders, packages),
''' the smart folder tree and the item list, filled through clsMarsUI.
''' </summary>
Public Class frmWindow
    Inherits System.Windows.Forms.Form

    Friend WithEvents tvFolders As New TreeView
    Friend WithEvents tvSmartFolders As New TreeView
    Friend WithEvents lsvWindow As New ListView
    Dim oUI As New clsMarsUI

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
        lsvWindow.View = [Enum].Parse(GetType(View), oUI._ReadRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "WindowViewStyle", "LargeIcon"))
        oUI._RefreshView(Me)
    End Sub

    Private Sub frmWindow_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not Me.Tag Is Nothing Then nWindowCurrent = Me.Tag
    End Sub

    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvFolders.AfterSelect, tvSmartFolders.AfterSelect
        Dim sType As String = GetDelimitedWord(e.Node.Tag, 1, ":").ToLower
        Dim nID As Integer = GetDelimitedWord(e.Node.Tag, 2, ":")

        If sType = "package" Then
            If lsvWindow.View = View.Details Then oUI._BuildPackageDetails(nID, Me) Else oUI._OpenPackage(e.Node, lsvWindow)
        ElseIf sType = "smartfolder" Then
            oUI._OpenSmartFolder(nID, lsvWindow)
        ElseIf lsvWindow.View = View.Details Then
            oUI._BuildFolderDetails(nID, Me)
        Else
            oUI._OpenWindow(nID, lsvWindow)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list's column widths in the registry for the next session.
    ''' </summary>
    Public Sub SaveColumnData()
        Dim sWidths As String = ""

        For Each oCol As ColumnHeader In lsvWindow.Columns
            sWidths &= oCol.Width & ","
        Next

        oUI._SaveRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "ColumnWidths", sWidths)
    End Sub
End Class
