Public Class frmFolders
    ''' <summary>
    ''' Set True by _GetFolder before showing the dialog and cleared only by OK, so Cancel, Escape
    ''' (the form's CancelButton) and the title-bar close all leave it True; _GetFolder reads it
    ''' after the dialog closes and then resets it so the same instance can be shown again.
    ''' </summary>
    Dim isCancel As Boolean
	''' <summary>
	''' When True, AfterSelect also lets a node whose Tag type is "Desktop" enable OK; set it before
	''' calling _GetFolder.
	''' </summary>
	Public SelectDeskTop As Boolean = False
	''' <summary>
	''' The node last selected; the tree itself clears its selection when the dialog closes.
	''' </summary>
	Dim oSelected As TreeNode

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        isCancel = True
        Me.Close()
    End Sub

    Private Sub frmFolders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oUI As New clsMarsUI

		MarsGlobal.FormatForWinXP(Me)
		oUI._BuildTree(Me.tvFolders, False, True)
        Me.tvFolders.Nodes(0).Expand()
    End Sub

    ''' <summary>
    ''' Shows the form modally and returns a two-element array: the selected node's full path and,
    ''' as the ID, the second ':'-separated field of its Tag, or an empty path and "0" after Cancel.
    ''' </summary>
    Public Function _GetFolder(Optional ByVal sTitle As String = "Please select the folder") As String()
        Dim sVals(1) As String

        Me.Label1.Text = sTitle

        ' OK and Cancel both just close the form, so isCancel is the only thing that tells them
        ' apart here.
        isCancel = True
        Me.ShowDialog()

        If isCancel = True Then
            sVals(0) = ""
            sVals(1) = 0
            Me.Close()
            isCancel = False
            Return sVals
        Else
            sVals(0) = oSelected.FullPath
            sVals(1) = GetDelimitedWord(oSelected.Tag, 2, ":")

            Return sVals
        End If
    End Function

    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect
        Dim sVals As String

        oSelected = e.Node
        sVals = GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":")

		If sVals = "Folder" Then
			cmdOK.Enabled = True
		Else
			If Me.SelectDeskTop = True Then
				If sVals = "Desktop" Then
					cmdOK.Enabled = True
				Else
					cmdOK.Enabled = False
				End If
			Else
				cmdOK.Enabled = False
			End If
		End If
    End Sub

    Private Sub tvFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolders.Click
		If GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":") = "Folder" OrElse (Me.SelectDeskTop = True AndAlso GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":") = "Desktop") Then
			cmdOK.Enabled = True
		Else
			cmdOK.Enabled = False
		End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        isCancel = False
        Me.Close()
    End Sub

    Private Sub tvFolders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolders.DoubleClick
        ' Only nodes with no descendants at any depth accept on double-click, so double-clicking a
        ' parent still just expands or collapses it.
        If cmdOK.Enabled = True And tvFolders.SelectedNode.GetNodeCount(True) = 0 Then
            cmdOK_Click(sender, e)
        End If
    End Sub
End Class
