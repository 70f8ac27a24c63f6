''' <summary>
''' Lets the user pick a task type from the grouped tree and opens the editor form for that task. A
''' double-click on a node, or the Select button, runs one dispatcher. The dispatcher ignores group
''' nodes, matches the lower-cased text of the selected leaf to a task, and checks the global
''' gnEdition against that task's minimum gEdition. If the edition is too low, it calls _NeedUpgrade
''' and stops; otherwise it creates the editor and calls AddTask with this form's ScheduleID and
''' ShowAfter. The caller must set those two public fields before the user picks a task, because
''' they are read at dispatch time. The dispatcher never closes this dialog, so several tasks can be
''' added before Done closes it with a Cancel result.
''' </summary>
Public Class frmTaskSelection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed unchanged as the first argument to every AddTask call, so it stays 99999 unless the
    ''' caller assigns a value before the user picks a task.
    ''' </summary>
    Public ScheduleID As Int32 = 99999
    ''' <summary>
    ''' Passed unchanged as the second argument to every AddTask call; what it controls is decided
    ''' inside each task editor.
    ''' </summary>
    Public ShowAfter As Boolean = True

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent builds the whole task tree with its node texts and image indexes, so the
    ''' nodes the dispatcher matches on exist before Load runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

   
    Private Sub tvTaskTypes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvTaskTypes.DoubleClick
        ' GetNodeCount(False) counts only direct children, so only leaves dispatch. For example,
        ' "Internet" has 3 children and does nothing, and "FTP" has 5 and does nothing, while
        ' "Send Email" has 0 and goes on to the Select Case.
        If Not Me.tvTaskTypes.SelectedNode Is Nothing AndAlso Me.tvTaskTypes.SelectedNode.GetNodeCount(False) = 0 Then
            Dim entry As String
            ' Each variable below is used by at most one case, so a single call creates exactly
            ' one editor.
            Dim oTask As frmTaskProgram
            Dim oPrint As frmTaskPrint
            Dim oPause As frmTaskPause
            Dim oCopy As frmTaskCopyFile
            Dim oRen As frmTaskRenameFile
            Dim oDel As frmTaskDeleteFile
            Dim oWrite As frmTaskWriteFile
            Dim oFolder As frmTaskFolderCreate
            Dim oEmail As frmTaskEmail
            Dim oURL As frmTaskWebBrowse
            Dim oSQLScript As frmTaskSQLScript
            Dim oSQLProc As frmTaskSQLProc
            Dim oDBUpdate As frmTaskDBUpdate
            Dim oDBInsert As frmTaskDBInsert
            Dim oDBDelete As frmTaskDBDelete
            Dim oTableCreate As frmTaskTableCreate
            Dim oTableDelete As frmTaskTableDelete
            Dim oTableModify As frmTaskTableModify
            Dim oFTPUpload As frmTaskFTPUpload
            Dim oFTPDownld As frmTaskFTPDownload
            Dim oFTPFileDelete As frmTaskFTPDeleteFile
            Dim oFTPDirCreate As frmTaskFTPCreateDirectory
            Dim oFTPDirDelete As frmTaskFTPDeleteDirectory
            Dim oRegSet As frmTaskAddKey
            Dim oRegDelete As frmTaskDeleteKey
            Dim oRegCreate As frmTaskSetKey
            Dim oExecSchedule As frmTaskRunSchedule
            Dim oFolderMove As frmTaskFolderMove

            ' The node's display text is the only key. Renaming a node in the designer means
            ' changing the matching Case string here, and leaf texts must stay distinct from one
            ' another. For example, "Upload File(s)" becomes "upload file(s)".
            entry = Me.tvTaskTypes.SelectedNode.Text.ToLower

            ' Most cases follow the same pattern. If gnEdition is numerically below the task's
            ' minimum, the required edition goes to _NeedUpgrade and the Sub exits; otherwise the
            ' editor is created and AddTask is called. Any edition whose value is at or above the
            ' minimum passes.
            Select Case entry
                Case "run program/open document"
                    ' The General program task requires at least GOLD, while "print document"
                    ' below requires ENTERPRISE, so tasks in one tree group can have different
                    ' gates.
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    Else
                        oTask = New frmTaskProgram
                        oTask.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "print document"
                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    Else
                        oPrint = New frmTaskPrint
                        oPrint.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "wait/pause"
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    Else
                        oPause = New frmTaskPause
                        oPause.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "copy file"
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    Else
                        oCopy = New frmTaskCopyFile
                        oCopy.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "rename/move file"
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    Else
                        oRen = New frmTaskRenameFile
                        oRen.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "delete file"
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    Else
                        oDel = New frmTaskDeleteFile
                        oDel.AddTask(ScheduleID, ShowAfter)
                    End If
                ' Writing a text file and creating a folder require ENTERPRISE, while copying,
                ' renaming and deleting files need only GOLD.
                Case "write text file"
                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    Else
                        oWrite = New frmTaskWriteFile
                        oWrite.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "create folder"
                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    Else
                        oFolder = New frmTaskFolderCreate
                        oFolder.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "send email"
                    If gnEdition < gEdition.GOLD Then
                        _NeedUpgrade(gEdition.GOLD)
                        Exit Sub
                    Else
                        oEmail = New frmTaskEmail
                        oEmail.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "open web address"
                    If gnEdition < gEdition.ENTERPRISE Then
                        _NeedUpgrade(gEdition.ENTERPRISE)
                        Exit Sub
                    Else
                        oURL = New frmTaskWebBrowse
                        oURL.AddTask(ScheduleID, ShowAfter)
                    End If
                ' Every database task that has an edition check, script, stored procedure, record
                ' update, insert or delete, and table create or delete, requires
                ' ENTERPRISEPROPLUS.
                Case "execute sql script (from file)"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    Else
                        oSQLScript = New frmTaskSQLScript
                        oSQLScript.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "run a stored procedure"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    Else
                        oSQLProc = New frmTaskSQLProc
                        oSQLProc.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "update a database record"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    Else
                        oDBUpdate = New frmTaskDBUpdate
                        oDBUpdate.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "insert a database record"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    Else
                        oDBInsert = New frmTaskDBInsert
                        oDBInsert.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "delete a database record"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    Else
                        oDBDelete = New frmTaskDBDelete
                        oDBDelete.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "create a table"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    Else
                        oTableCreate = New frmTaskTableCreate
                        oTableCreate.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "delete a table"
                    If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                        _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                        Exit Sub
                    Else
                        oTableDelete = New frmTaskTableDelete
                        oTableDelete.AddTask(ScheduleID, ShowAfter)
                    End If
                ' The two column tasks have no edition check and share frmTaskTableModify. Each
                ' one presets cmbModifyType.Text ("ADD COLUMN" or "DROP COLUMN") before AddTask,
                ' so the editor starts in the chosen mode; swapping the two steps would run
                ' AddTask before the mode is set.
                Case "add column to table"
                    oTableModify = New frmTaskTableModify
                    oTableModify.cmbModifyType.Text = "ADD COLUMN"
                    oTableModify.AddTask(ScheduleID, ShowAfter)
                Case "delete column from table"
                    oTableModify = New frmTaskTableModify
                    oTableModify.cmbModifyType.Text = "DROP COLUMN"
                    oTableModify.AddTask(ScheduleID, ShowAfter)
                ' All five FTP leaves require ENTERPRISEPRO. "delete directory" is matched
                ' separately from "delete ftp file" even though both nodes share image 31.
                Case "upload file(s)"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oFTPUpload = New frmTaskFTPUpload
                        oFTPUpload.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "download file"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oFTPDownld = New frmTaskFTPDownload
                        oFTPDownld.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "delete ftp file"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oFTPFileDelete = New frmTaskFTPDeleteFile
                        oFTPFileDelete.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "create directory"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oFTPDirCreate = New frmTaskFTPCreateDirectory
                        oFTPDirCreate.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "delete directory"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oFTPDirDelete = New frmTaskFTPDeleteDirectory
                        oFTPDirDelete.AddTask(ScheduleID, ShowAfter)
                    End If
                ' The mapping goes by this code, not by the variable names: "create key" opens
                ' frmTaskAddKey, "delete key" opens frmTaskDeleteKey, and "set value" opens
                ' frmTaskSetKey, all gated at ENTERPRISEPRO.
                Case "create key"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oRegSet = New frmTaskAddKey
                        oRegSet.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "delete key"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oRegDelete = New frmTaskDeleteKey
                        oRegDelete.AddTask(ScheduleID, ShowAfter)
                    End If
                Case "set value"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oRegCreate = New frmTaskSetKey
                        oRegCreate.AddTask(ScheduleID, ShowAfter)
                    End If
                ' Although the tree lists it under General, this task is gated at ENTERPRISEPRO
                ' rather than at GOLD like the other General tasks.
                Case "execute schedule"
                    If gnEdition < gEdition.ENTERPRISEPRO Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    Else
                        oExecSchedule = New frmTaskRunSchedule
                        oExecSchedule.AddTask(ScheduleID, ShowAfter)
                    End If
                ' This case has no edition check, so every edition can add a folder move. A leaf
                ' whose text matches no Case, such as a node newly added in the designer, falls
                ' out of the Select with no action and no message.
                Case "rename/move folder"
                    oFolderMove = New frmTaskFolderMove
                    oFolderMove.AddTask(ScheduleID, ShowAfter)
            End Select
            
        End If
    End Sub

    ''' <summary>
    ''' Reuses the double-click dispatcher instead of duplicating it. The handler ignores sender and
    ''' e and reads the selection from tvTaskTypes, so forwarding the button's own arguments works.
    ''' Because cmdSelect is the AcceptButton, pressing Enter also lands here.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        tvTaskTypes_DoubleClick(sender, e)
    End Sub

    Private Sub frmTaskSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs at Load, after InitializeComponent has created every control, so FormatForWinXP
        ' receives the fully built form.
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Left empty, so selecting a node has no effect on its own; the dispatcher reads SelectedNode
    ''' when Select or a double-click fires.
    ''' </summary>
    Private Sub tvTaskTypes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTaskTypes.AfterSelect

    End Sub
End Class
