''' <summary>
''' A modal picker for task-list files. Load adds one item per file in the Tasks folder and stores
''' the file's full path in the item's Tag, which every later handler reads. Changing the selection
''' builds a tooltip from the recordset that clsMarsData._GetXML returns for that path. The context
''' menu renames or deletes the file and keeps the item and its Tag in step. _GetTaskListPath shows
''' the dialog and returns the selected path once it closes.
''' </summary>
Public Class frmTaskManager
    ''' <summary>
    ''' Starts True and only Select clears it; _GetTaskListPath reads it after the dialog closes.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Private Sub frmTaskManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IO.Directory.Exists(sAppPath & "Tasks") = False Then IO.Directory.CreateDirectory(sAppPath & "Tasks")

        For Each sFile As String In IO.Directory.GetFiles(sAppPath & "Tasks")
            Dim lsvitem As New ListViewItem

            ' The Replace removes ".xml" anywhere in the name, so "Daily.xml" shows as "Daily".
            lsvitem.Text = ExtractFileName(sFile).Replace(".xml", String.Empty)
            lsvitem.ImageIndex = 0
            lsvitem.Tag = sFile

            lsvTasks.Items.Add(lsvitem)
        Next
    End Sub

    Private Sub lsvTasks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.SelectedIndexChanged
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim tempMsg As String

        If lsvTasks.SelectedItems.Count = 0 Then Exit Sub

        oRs = oData._GetXML(lsvTasks.SelectedItems(0).Tag)

        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False
            ' Each row adds a line such as "- type: name"; &= treats the initial Nothing as empty
            ' text.
            tempMsg &= "- " & oRs("tasktype").Value & ": " & oRs("taskname").Value & Environment.NewLine
            oRs.MoveNext()
        Loop

        ' The tooltip is set on the whole list view, so it always describes the most recently
        ' selected list.
        Me.ToolTip1.SetToolTip(Me.lsvTasks, tempMsg)

        oRs.Close()

    End Sub

    Private Sub lsvTasks_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvTasks.MouseUp
        If lsvTasks.SelectedItems.Count = 0 Then Exit Sub

        If e.Button = MouseButtons.Right Then
            mnuTasks.Show(lsvTasks, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub mnuRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRename.Click
        If lsvTasks.SelectedItems.Count = 0 Then Exit Sub

        lsvTasks.LabelEdit = True
        lsvTasks.SelectedItems(0).BeginEdit()
    End Sub

    Private Sub lsvTasks_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lsvTasks.AfterLabelEdit
        ' A cancelled or blank edit keeps the old text, and the file is not moved.
        If e.Label Is Nothing OrElse e.Label.Length = 0 Then e.CancelEdit = True : Exit Sub

        Dim lsvItem As ListViewItem = lsvTasks.SelectedItems(0)

        ' The file is moved before the Tag changes, so if Move throws, the Tag still points at the
        ' existing file.
        Try
            System.IO.File.Move(lsvItem.Tag, sAppPath & "Tasks\" & e.Label & ".xml")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.CancelEdit = True
            Exit Sub
        End Try
        lsvItem.Tag = sAppPath & "Tasks\" & e.Label & ".xml"
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If lsvTasks.SelectedItems.Count = 0 Then Exit Sub

        Dim oRes As DialogResult = MessageBox.Show("Delete the selected task list?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If oRes = Windows.Forms.DialogResult.Yes Then
            Dim lsvItem As ListViewItem = lsvTasks.SelectedItems(0)

            ' The file is deleted before the item is removed, so if Delete throws, the item stays.
            System.IO.File.Delete(lsvItem.Tag)

            lsvItem.Remove()
        End If
    End Sub

    Public Function _GetTaskListPath() As String
        ' ShowDialog blocks until the form closes, and the list's selection can still be read
        ' afterwards.
        Me.ShowDialog()

        If UserCancel = True OrElse lsvTasks.SelectedItems.Count = 0 Then
            Return String.Empty
        Else
            Return lsvTasks.SelectedItems(0).Tag
        End If
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        If lsvTasks.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select the task list", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Clearing UserCancel before closing makes _GetTaskListPath return this item's
        ' Tag.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub lsvTasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.DoubleClick
        If lsvTasks.SelectedItems.Count = 0 Then Exit Sub

        ' A double-click follows the same path as the Select button.
        Me.cmdSelect_Click(sender, e)
    End Sub
End Class
