Option Strict Off
Option Explicit On
Imports Microsoft.Win32
''' <summary>
''' Modal dialog driven by AddTask and EditTask. Each shows it with ShowDialog, waits for it to
''' close, then writes a SendMail row to the Tasks table unless UserCancel was set. If ShowAfter is
''' True, it then passes the task to frmTaskRunWhen.
''' </summary>
Public Class frmTaskEmail
#Region "vars"
    ''' <summary>
    ''' Starts True and is cleared only by a validated OK. AddTask and EditTask read it after
    ''' ShowDialog returns to choose between saving and leaving the table untouched.
    ''' </summary>
    Dim UserCancel As Boolean = True
    ''' <summary>
    ''' Used only by the MAPI address-book menu item, which fills whichever box oField currently
    ''' points at.
    ''' </summary>
    Dim oMsg As New clsMarsMessaging
#End Region

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends every chosen file to the attachment box, each followed by a semicolon. For example,
    ''' "a.txt" plus C:\x.doc and C:\y.doc gives "a.txt;C:\x.doc;C:\y.doc;". Each append raises
    ''' txtAttach_TextChanged, so the edition check below runs on every file.
    ''' </summary>
    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        With ofd
            .Multiselect = True
            .Title = "Select files to attach"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub

            If .FileNames.GetLength(0) = 0 Then Exit Sub

            ' Adds a separator only when existing text lacks one, so entries never run together
            ' and an empty box does not start with ";".
            If txtAttach.Text.EndsWith(";") = False And txtAttach.Text.Length > 0 Then
                txtAttach.Text &= ";"
            End If

            For Each s As String In .FileNames
                txtAttach.Text &= s & ";"
            Next
        End With
    End Sub

    ''' <summary>
    ''' Only the task name and the To list are required. Any error icon set here is cleared by the
    ''' matching TextChanged handler once the user types. Clearing UserCancel before closing makes
    ''' the caller go on to save.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf txtTo.Text = "" Then
            ep.SetError(txtTo, "Please enter the email recipient(s)")
            txtTo.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' A ScheduleID of 99999 is used when the caller passes none. The dialog is modal, so
    ''' everything after ShowDialog runs only once the user has closed it.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim SQL As String
        ' The column order must match the value list built below. The mail format from
        ' cmbMailFormat is stored in the ProgramPath column, and the order ID is taken from
        ' oTask.GetOrderID for the same schedule.
        Dim Cols As String = "TaskID,ScheduleID,TaskType,TaskName,SendTo,Cc,Bcc,Msg,FileList,Subject,ProgramPath,OrderID"
        ' Each text value has its single quotes doubled before being placed in the literal, so
        ' "Bob's report" is written as 'Bob''s report'.
        Dim sVals As String

        '**SendMail**
        sVals = oData._CreateDataID() & "," & _
         ScheduleID & ",'SendMail','" & _
         txtName.Text.Replace("'", "''") & "','" & _
         txtTo.Text.Replace("'", "''") & "','" & _
         txtCC.Text.Replace("'", "''") & "','" & _
         txtBcc.Text.Replace("'", "''") & "','" & _
         txtMsg.Text.Replace("'", "''") & "','" & _
         txtAttach.Text.Replace("'", "''") & "','" & _
         txtSubject.Text.Replace("'", "''") & "','" & _
                  cmbMailFormat.Text & "'," & _
            oTask.GetOrderID(ScheduleID)

        'Put it all together
        SQL = "INSERT INTO Tasks (" & Cols & ") VALUES (" & sVals & ")"

        'write the info to the db
        oData._WriteData(SQL)

        ' New tasks pass 0 to SetTaskRunWhen, while EditTask passes the real task ID.
        Dim oWhen As New frmTaskRunWhen

        If ShowAfter = True Then oWhen.SetTaskRunWhen(0)
    End Function

    ''' <summary>
    ''' Loads the stored row into the boxes before showing the dialog, then rewrites the same row
    ''' with an UPDATE keyed on nTaskID. The mail format and order ID are not part of the UPDATE.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        'get the data for this task
        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        ' Only one pass over the row is needed, so a forward-only cursor is enough.
        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            ' If no row has this ID, the boxes stay empty, and saving still issues an UPDATE that
            ' matches nothing.
            If oRs.EOF = False Then
                ' Loading CC, Bcc and the attachment list raises their TextChanged handlers, so
                ' the edition checks can blank those boxes before the dialog appears.
                txtName.Text = oRs.Fields("taskname").Value
                txtTo.Text = oRs.Fields("sendto").Value
                txtCC.Text = oRs.Fields("cc").Value
                txtBcc.Text = oRs.Fields("bcc").Value
                txtAttach.Text = oRs.Fields("filelist").Value
                txtSubject.Text = oRs.Fields("subject").Value
                txtMsg.Text = oRs.Fields("msg").Value
            End If
        End If

        If Not oRs Is Nothing Then oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        '**SendMail**
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
            "SendTo = '" & txtTo.Text.Replace("'", "''") & "'," & _
            "CC = '" & txtCC.Text.Replace("'", "''") & "'," & _
            "Bcc = '" & txtBcc.Text.Replace("'", "''") & "'," & _
            "FileList ='" & txtAttach.Text.Replace("'", "''") & "'," & _
            "Subject = '" & txtSubject.Text.Replace("'", "''") & "'," & _
            "Msg = '" & txtMsg.Text.Replace("'", "''") & "'"

        'put it all together
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        'write the info to the db
        oData._WriteData(SQL)

        Dim oWhen As New frmTaskRunWhen

        If ShowAfter = True Then oWhen.SetTaskRunWhen(nTaskID)

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTo.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub frmTaskEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FormatForWinXP(Me)

        ' The MAPI address-book menu item stays usable only when the configured mail type is MAPI.
        If MailType <> gMailType.MAPI Then
            Me.mnuMAPI.Enabled = False
        End If

        If MailType = gMailType.MAPI Then
            Me.cmbMailFormat.Text = "TEXT"
            Me.cmbMailFormat.Enabled = False
        End If

        ' Whatever the branches above did, the format always starts as TEXT. Under MAPI the combo
        ' is also locked, so TEXT is the only value saved.
        Me.cmbMailFormat.Text = "TEXT"

    End Sub

    ''' <summary>
    ''' Shared target box for the contact, insert, edit and default-text menus. The To, Cc and Bcc
    ''' buttons set it, and so does focus or a mouse-up on the subject or message box. Until one of
    ''' those runs it is Nothing, which is why most handlers that use it swallow errors.
    ''' </summary>
    Private oField As TextBox
    Private Sub cmdTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdTo.MouseUp
        ' Only a left-button release opens the contacts menu. It appears at the click point,
        ' measured relative to the button.
        If e.Button <> MouseButtons.Left Then Exit Sub

        Me.oField = Me.txtTo

        Me.mnuContacts.Show(Me.cmdTo, New Point(e.X, e.Y))
    End Sub

    Private Sub cmdCC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCC.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub

        Me.oField = Me.txtCC

        Me.mnuContacts.Show(Me.cmdCC, New Point(e.X, e.Y))

    End Sub

    Private Sub cmdBCC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdBCC.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub

        Me.oField = Me.txtBcc

        Me.mnuContacts.Show(Me.cmdBCC, New Point(e.X, e.Y))

    End Sub

    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click

        oMsg.OutlookAddresses(Me.oField)

    End Sub

    ''' <summary>
    ''' Unlike the other contact sources, this one ignores oField. The picker's three returned
    ''' entries go to To, Cc and Bcc in that order.
    ''' </summary>
    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Exit Sub
        End If

        Dim oPick As New frmPickContact
        Dim sEmail(2) As String

        sEmail = oPick.PickContact()

        ' A Nothing result means no contact was chosen, and all three boxes stay as they were.
        If sEmail Is Nothing Then Exit Sub

        If txtTo.Text.EndsWith(";") = False And txtTo.Text.Length > 0 Then
            txtTo.Text &= ";"
        End If

        ' Each index is guarded separately, so a shorter array still fills the boxes it covers and
        ' skips the rest.
        Try
            txtTo.Text &= sEmail(0)
        Catch : End Try

        If txtCC.Text.EndsWith(";") = False And txtCC.Text.Length > 0 Then
            txtCC.Text &= ";"
        End If

        Try
            txtCC.Text &= sEmail(1)
        Catch : End Try

        If txtBcc.Text.EndsWith(";") = False And txtBcc.Text.Length > 0 Then
            txtBcc.Text &= ";"
        End If

        Try
            txtBcc.Text &= sEmail(2)
        Catch : End Try
    End Sub

    Private Sub mnuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile.Click
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Exit Sub
        End If

        With ofd
            .Title = "Please select the file to read email addresses from"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub

            If .FileName.Length > 0 Then
                If Me.oField.Text.EndsWith(";") = False And Me.oField.Text.Length > 0 Then
                    Me.oField.Text &= ";"
                End If

                Me.oField.Text &= "<[f]" & .FileName & ">;"

            End If
        End With
    End Sub

    Private Sub mnuDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDB.Click
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Exit Sub
        End If

        Dim oData As New frmDataItems
        Dim sCon As String

        ' An empty string from the data-item dialog means nothing was chosen, and the box is left
        ' unchanged.
        sCon = oData._GetDataItem()

        If sCon.Length > 0 Then
            If Me.oField.Text.Length > 0 And Me.oField.Text.EndsWith(";") = False Then
                Me.oField.Text &= ";"
            End If

            Me.oField.Text &= sCon & ";"
        End If
    End Sub

    Private Sub txtSubject_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.TextChanged

    End Sub

    ''' <summary>
    ''' Focus and mouse-up both set oField, so the insert menus target the message or subject box
    ''' whether it was entered by keyboard or by clicking.
    ''' </summary>
    Private Sub txtSubject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.GotFocus
        Me.oField = Me.txtSubject
    End Sub

    Private Sub txtSubject_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSubject.MouseUp
        Me.oField = Me.txtSubject
    End Sub

    Private Sub txtMsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMsg.TextChanged

    End Sub

    Private Sub txtMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsg.GotFocus
        Me.oField = Me.txtMsg
    End Sub

    Private Sub txtMsg_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMsg.MouseUp
        Me.oField = Me.txtMsg
    End Sub


    ''' <summary>
    ''' These edit commands act on oField rather than on the control that opened the menu, so they
    ''' can reach a box other than the message. When oField is Nothing the call fails and is
    ''' silently ignored.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Try
            Me.oField.Undo()
        Catch : End Try
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        Try
            Me.oField.Cut()
        Catch : End Try
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Try
            Me.oField.Copy()
        Catch : End Try
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Try
            Me.oField.Paste()
        Catch : End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        Me.oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Try
            Me.oField.SelectAll()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Replaces the current selection in oField with the constant returned by frmInserter. If
    ''' nothing is selected, the constant is inserted at the caret.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        Dim oInsert As New frmInserter

        Me.oField.SelectedText = oInsert.GetConstants

    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oData As New frmDataItems

        Me.oField.SelectedText = oData._GetDataItem
    End Sub

    ''' <summary>
    ''' Any mouse button opens the insert menu at the pointer. Its items mirror the Insert submenu
    ''' of the message box's context menu and forward to the same handlers.
    ''' </summary>
    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        Me.mnuSubInsert.Show(Me.cmdInsert, New Point(e.X, e.Y))
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        MenuItem2_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        mnuDatabase_Click(sender, e)
    End Sub

    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click

    End Sub

    ''' <summary>
    ''' Reads the stored default message from the application folder. If the file cannot be read, or
    ''' oField is Nothing, nothing is inserted.
    ''' </summary>
    Private Sub mnuMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMsg.Click
        Try
            Me.oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.mars")
        Catch
            Return
        End Try
    End Sub

    Private Sub mnuSig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSig.Click
        Try
            Me.oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.mars")
        Catch
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same action as the Default Message item in the message box's own context menu.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Try
            Me.oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.mars")
        Catch
            Return
        End Try
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Try
            Me.oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.mars")
        Catch
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Below the SILVER edition, any text entered here prompts for an upgrade and is wiped. Wiping
    ''' it raises this handler again, now with an empty box.
    ''' </summary>
    Private Sub txtAttach_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAttach.TextChanged
        If gnEdition < gEdition.SILVER Then
            _NeedUpgrade(gEdition.SILVER)
            Me.txtAttach.Text = String.Empty
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Cc and Bcc both require the ENTERPRISE edition. Text set from code, such as in EditTask or
    ''' the contact picker, is checked the same way as typed text.
    ''' </summary>
    Private Sub txtCC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCC.TextChanged
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Me.txtCC.Text = String.Empty
            Exit Sub
        End If
    End Sub

    Private Sub txtBcc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBcc.TextChanged
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Me.txtBcc.Text = String.Empty
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reads the DefSubject value under sKey in the LocalMachine registry hive and puts it in place
    ''' of the selection in oField.
    ''' </summary>
    Private Sub mnuDefSubject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefSubject.Click
        Dim oUI As New clsMarsUI

        Me.oField.SelectedText = oUI._ReadRegistry(Registry.LocalMachine, _
            sKey, "DefSubject", "")
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim oUI As New clsMarsUI

        Me.oField.SelectedText = oUI._ReadRegistry(Registry.LocalMachine, _
            sKey, "DefSubject", "")
    End Sub

End Class
