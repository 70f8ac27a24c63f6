Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form
#Region "GUI Events"

    ''' <summary>
    ''' Moves the selected printers from the list view back into the printer combo so they can be
    ''' picked again. Every selected name is copied to the combo first, and only then are the
    ''' selected rows deleted, so the names are saved before the items go.
    ''' </summary>
    Private Sub cmdRemovePrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemovePrinter.Click
        Dim oItem As ListViewItem

        ' Exits when the list is empty or nothing is selected, because there is nothing to move.
        If lsvPrinters.Items.Count = 0 Or lsvPrinters.SelectedItems.Count = 0 Then Exit Sub

        For Each oItem In lsvPrinters.SelectedItems
            cmbPrinters.Items.Add(oItem.Text)
        Next

        For Each oItem In lsvPrinters.Items
            If oItem.Selected = True Then oItem.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Shows the panel for the chosen destination and makes the format list and email options match
    ''' it. "Printer Format" is added only for the printer destination and is removed for every
    ''' other one. If the format text was still set to it, the text is cleared, so cmdOK_Click's
    ''' format check fails until a real format is chosen.
    ''' </summary>
    Private Sub cmbDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDestination.SelectedIndexChanged
        ' Clears the "select the destination" error that cmdOK_Click may have set.
        ep.SetError(sender, "")

        ' The match ignores case, so "Email" and "email" both take the email branch.
        Select Case cmbDestination.Text.ToLower
            Case "email"
                grpEmail.Visible = True
                grpEmail.BringToFront()

                cmbFormat.Items.Remove("Printer Format")

                If cmbFormat.Text = "Printer Format" Then cmbFormat.Text = ""

                ' When Package is True the two tab pages are left in whatever state they already
                ' had.
                If Package = False Then
                    Me.tabDestination.TabPages(1).Enabled = True
                    Me.tabDestination.TabPages(2).Enabled = True
                End If

                ' Embedding is offered only when the mail type is not MAPI.
                ' cmbFormat_SelectedIndexChanged then narrows it further by output format.
                If MailType <> gMailType.MAPI Then
                    chkEmbed.Enabled = True
                End If
            Case "disk"
                grpFile.Visible = True
                grpFile.BringToFront()

                cmbFormat.Items.Remove("Printer Format")

                If cmbFormat.Text = "Printer Format" Then cmbFormat.Text = ""

                If Package = False Then
                    Me.tabDestination.TabPages(1).Enabled = True
                    Me.tabDestination.TabPages(2).Enabled = True
                End If

                ' A disk destination has no message body, so embedding is disabled and including
                ' attachments is unticked and disabled.
                chkEmbed.Enabled = False
                Me.chkIncludeAttach.Checked = False
                chkIncludeAttach.Enabled = False
            Case "printer"
                grpPrinter.Visible = True
                grpPrinter.BringToFront()

                ' Adds the printer-only format and selects it, so the format check in cmdOK_Click
                ' passes for printers without the user choosing a format.
                cmbFormat.Items.Add("Printer Format")
                cmbFormat.Text = "Printer Format"

                ' The printer branch disables these two tab pages whatever Package is, unlike the
                ' other branches.
                Me.tabDestination.TabPages(1).Enabled = False
                Me.tabDestination.TabPages(2).Enabled = False
            Case "ftp"
                ' Editions are compared as ordered values, so any edition below PLATINUM gets the
                ' upgrade prompt. The destination is then set back to Email, and the FTP panel is
                ' never shown.
                If gnEdition < gEdition.PLATINUM Then
                    _NeedUpgrade(gEdition.PLATINUM)
                    Me.cmbDestination.Text = "Email"
                    Exit Sub
                End If

                grpFTP.Visible = True
                grpFTP.BringToFront()

                cmbFormat.Items.Remove("Printer Format")

                If cmbFormat.Text = "Printer Format" Then cmbFormat.Text = ""

                chkEmbed.Enabled = False
                Me.chkIncludeAttach.Checked = False
                chkIncludeAttach.Enabled = False

                If Package = False Then
                    Me.tabDestination.TabPages(1).Enabled = True
                    Me.tabDestination.TabPages(2).Enabled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Tries to log in to the FTP server up to three times with the entered server, user name and
    ''' password, and updates the busy progress before each attempt. The first success ends the
    ''' loop. After the third failure the server's error code and description are shown.
    ''' </summary>
    Private Sub cmdFTPTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFTPTest.Click
        Dim oFtp As New NIBLACK.ASPFTP
        Dim oUI As New clsMarsUI
        ' Attempt counter used in the progress text; it runs from 1 to 3.
        Dim I As Int32 = 1

        oFtp.sServerName = Replace(Me.txtFTPServer.Text, "ftp://", "")
        oFtp.sUserID = Me.txtFTPUsername.Text
        oFtp.sPassword = Me.txtFTPPassword.Text

        ' AppStatus(True) is paired with AppStatus(False) at the end, and every path out of the
        ' retry loop reaches that call.
        AppStatus(True)

Start:
        oUI._BusyProgress(50, "Connecting...Attempt number " & I & " of 3")

        ' bConnect is read once per attempt, and a True result stops the retries.
        If oFtp.bConnect Then
            oUI._BusyProgress(0, "Ready", True)
            MessageBox.Show("FTP Connected successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            oFtp = Nothing
        ElseIf I < 3 Then
            I += 1
            GoTo Start
        Else
            oUI._BusyProgress(0, "Ready", True)
            MessageBox.Show("FTP Connection failed. Reseason code: " & oFtp.sError & " [" & oFtp.sErrorDesc & "]", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        oFtp = Nothing

        AppStatus(False)
    End Sub

    ''' <summary>
    ''' Checks the entries in a fixed order and stops at the first problem. It switches to the tab
    ''' that holds the field, flags the field through ep and focuses it. General fields
    ''' (destination, name, format, naming options) are checked before the destination-specific
    ''' ones, so the user sees one error at a time. Only when every check passes does the form
    ''' close.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If cmbDestination.Text = "" Then
            ep.SetError(cmbDestination, "Please select the schedule destination")
            cmbDestination.Focus()
            Exit Sub
        ElseIf txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please provide a name for this destination")
            txtName.Focus()
            Exit Sub
        ElseIf cmbFormat.Text.Length = 0 Then
            tabDestination.SelectedTab = tbOutput
            ep.SetError(cmbFormat, "Please select the output format")
            cmbFormat.Focus()
            Exit Sub
        ElseIf optCustomName.Checked = True And txtCustomName.Text.Length = 0 Then
            tabDestination.SelectedTab = tbNaming
            ep.SetError(txtCustomName, "Please enter the custom output name")
            txtCustomName.Focus()
            Exit Sub
        ElseIf chkCustomExt.Checked = True And txtCustomExt.Text.Length = 0 Then
            tabDestination.SelectedTab = tbNaming
            ep.SetError(txtCustomExt, "Please enter the custom extension")
            txtCustomExt.Focus()
            Exit Sub
        ElseIf chkAppendDateTime.Checked = True And cmbDateTime.Text.Length = 0 Then
            tabDestination.SelectedTab = tbNaming
            ep.SetError(cmbDateTime, "Please select the date/time format")
            cmbDateTime.Focus()
            Exit Sub
        Else
            ' When Dynamic is True the recipient, directory and printer checks are skipped. The
            ' FTP server, user name and password are required in every case.
            Select Case cmbDestination.Text.ToLower
                Case "email"
                    If txtTo.Text = "" And Dynamic = False Then
                        ep.SetError(txtTo, "Please provide the email recipient")
                        tabDestination.SelectedTab = tbDestination
                        txtTo.Focus()
                        Exit Sub
                    End If
                Case "disk"
                    If txtDirectory.Text = "" And Dynamic = False Then
                        ep.SetError(txtDirectory, "Please select the output directory for the schedule")
                        tabDestination.SelectedTab = tbDestination
                        txtDirectory.Focus()
                        Exit Sub
                    End If
                Case "ftp"
                    If txtFTPServer.Text = "" Then
                        ep.SetError(txtFTPServer, "Please specify the FTP Server address")
                        tabDestination.SelectedTab = tbDestination
                        txtFTPServer.Focus()
                        Exit Sub
                    ElseIf txtFTPUsername.Text = "" Then
                        ep.SetError(txtFTPUsername, "Please specify the FTP username")
                        tabDestination.SelectedTab = tbDestination
                        txtFTPUsername.Focus()
                        Exit Sub
                    ElseIf txtFTPPassword.Text = "" Then
                        ep.SetError(txtFTPPassword, "Please specify the FTP password")
                        tabDestination.SelectedTab = tbDestination
                        txtFTPPassword.Focus()
                        Exit Sub
                    End If
                Case "printer"
                    If lsvPrinters.Items.Count <= 0 And Dynamic = False Then
                        ep.SetError(cmbPrinters, "Please select at least one printer for the schedule")
                        tabDestination.SelectedTab = tbDestination
                        cmbPrinters.Focus()
                        Exit Sub
                    End If
            End Select

            ' Closes without changing UserCancel, which only cmdCancel_Click sets to True.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' This handler and the TextChanged handlers after it clear the error that cmdOK_Click put on
    ''' their own field as soon as the user edits it.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTo.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtDirectory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirectory.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtFTPServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPServer.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtFTPUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPUsername.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtFTPPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPPassword.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtFTPDir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPDir.TextChanged

    End Sub

    ''' <summary>
    ''' Only sets UserCancel to True; nothing in this handler closes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' A right-click on the To button makes txtTo the target field and opens the contacts menu at
    ''' the click point. Other mouse buttons are ignored. The menu handlers then write into oField.
    ''' </summary>
    Private Sub cmdTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdTo.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        oField = txtTo

        mnuContacts.Show(cmdTo, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Same as the To button, but the target field is txtCC.
    ''' </summary>
    Private Sub cmdCC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCC.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        oField = txtCC

        mnuContacts.Show(cmdCC, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Same as the To button, but the target field is txtBCC.
    ''' </summary>
    Private Sub cmdBcc_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdBcc.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        oField = txtBCC

        mnuContacts.Show(cmdBcc, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Passes the current target field to the Outlook address lookup. oField must already have been
    ''' set by one of the MouseUp handlers.
    ''' </summary>
    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        Dim oMsg As New clsMarsMessaging

        oMsg.OutlookAddresses(oField)
    End Sub

    ''' <summary>
    ''' Picks a contact and appends its three columns to To, CC and BCC in that order, whichever
    ''' button opened the menu. The ENTERPRISE check here is the same one txtCC_TextChanged and
    ''' txtBCC_TextChanged apply, so the appended CC and BCC text is not cleared again.
    ''' </summary>
    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Exit Sub
        End If

        Dim oPick As New frmPickContact
        Dim sCols(2) As String

        ' The array declared above is replaced by what PickContact returns.
        sCols = oPick.PickContact

        ' Nothing means the picker returned no contact, and all three fields are left unchanged.
        If sCols Is Nothing Then Exit Sub

        ' Adds ";" only when the field has text that does not already end with one. For example,
        ' "a@x" becomes "a@x;" before the new address, while "" and "a@x;" stay as they are.
        If txtTo.Text.EndsWith(";") = False And txtTo.Text.Length > 0 Then txtTo.Text &= ";"
        ' Any error while appending, such as the returned array having fewer than three entries,
        ' is ignored so the remaining fields are still filled.
        Try
            txtTo.Text &= sCols(0)
        Catch

        End Try
        If txtCC.Text.EndsWith(";") = False And txtCC.Text.Length > 0 Then txtCC.Text &= ";"
        Try
            txtCC.Text &= sCols(1)
        Catch

        End Try
        If txtBCC.Text.EndsWith(";") = False And txtBCC.Text.Length > 0 Then txtBCC.Text &= ";"
        Try
            txtBCC.Text &= sCols(2)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Appends a reference to an address file to the target field. The chosen path is wrapped as
    ''' "&lt;[f]path&gt;" and followed by ";". This needs ENTERPRISEPROPLUS or higher.
    ''' </summary>
    Private Sub mnuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile.Click
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Exit Sub
        End If

        Me.ofg.Title = "Please select the file to read email addresses from"
        If Me.ofg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Stops when ofg holds no file name.
        If ofg.FileName.Length = 0 Then Exit Sub

        ' Uses the same separator rule as mnuMARS_Click, but on whichever field oField points at.
        If oField.Text.EndsWith(";") = False And oField.Text.Length > 0 Then oField.Text &= ";"

        oField.Text &= "<[f]" & ofg.FileName & ">;"
    End Sub

    ''' <summary>
    ''' Lets the user pick several files and appends each full path followed by ";" to the
    ''' attachment list.
    ''' </summary>
    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        ofg.Multiselect = True
        ofg.Title = "Select files to attach"
        If ofg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' GetLength(0) is the number of files in FileNames.
        If Me.ofg.FileNames.GetLength(0) = 0 Then Exit Sub

        If txtAttach.Text.EndsWith(";") = False And txtAttach.Text.Length > 0 Then txtAttach.Text &= ";"

        ' Each append raises txtAttach_TextChanged, which empties the list in editions below
        ' SILVER.
        For Each file As String In ofg.FileNames
            txtAttach.Text &= file & ";"
        Next
    End Sub

    ''' <summary>
    ''' Appends a data item picked from frmDataItems to the target field, followed by ";". This
    ''' needs ENTERPRISE or higher.
    ''' </summary>
    Private Sub mnuDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDB.Click
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Exit Sub
        End If

        Dim oData As New frmDataItems
        Dim sVal As String

        sVal = oData._GetDataItem

        ' An empty string means no item was picked.
        If sVal.Length = 0 Then Exit Sub

        If oField.Text.Length > 0 And oField.Text.EndsWith(";") = False Then oField.Text &= ";"

        oField.Text &= sVal & ";"
    End Sub

    ''' <summary>
    ''' These focus handlers record which text box the insert and edit menus act on. oField is the
    ''' one shared target for all of them.
    ''' </summary>
    Private Sub txtSubject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.GotFocus
        oField = txtSubject
    End Sub

    Private Sub txtMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsg.GotFocus
        oField = txtMsg
    End Sub

    ''' <summary>
    ''' The edit menu items act on the field oField points at. Any error, including oField not being
    ''' set yet, is ignored.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Try
            oField.Undo()
        Catch

        End Try
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        ' On Error Resume Next turns a failed edit into a silent no-op.
        On Error Resume Next

        oField.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next

        oField.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next

        oField.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next

        ' Setting SelectedText to an empty string deletes the selection.
        oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        oField.SelectAll()
    End Sub

    ''' <summary>
    ''' Inserts a constant picked from frmInserter at the caret and replaces any selected text.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        Dim oInsert As New frmInserter

        oField.SelectedText = oInsert.GetConstants
    End Sub

    ''' <summary>
    ''' For a destination that is not Dynamic, the value comes from frmDataItems. For a Dynamic one,
    ''' it comes from frmInserter.GetDatabaseField using gTables and gsCon. Either way it replaces
    ''' the selection in oField.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        If Dynamic = False Then
            Dim oData As New frmDataItems

            oField.SelectedText = oData._GetDataItem
        Else
            Dim oInsert As New frmInserter

            oField.SelectedText = oInsert.GetDatabaseField(gTables, gsCon)
        End If

    End Sub

    ''' <summary>
    ''' Both the focus and mouse-up handlers make the directory box the target, so the insert menu
    ''' acts on it however the user entered the box.
    ''' </summary>
    Private Sub txtDirectory_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirectory.GotFocus
        oField = txtDirectory
    End Sub

    Private Sub txtDirectory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDirectory.MouseUp
        oField = txtDirectory
    End Sub

    ''' <summary>
    ''' Reacts to a format choice. Some formats are first limited by edition, then the format
    ''' decides whether embedding and splitting apply.
    ''' </summary>
    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        Dim sFormat As String = cmbFormat.Text
        ' Takes the text before the first "(", lowercased and trimmed. For example, "CSV (*.csv)"
        ' gives "csv", the form the Case list compares against.
        Dim sCheck As String = sFormat.Split("("c)(0).ToLower.Trim

        Select Case sCheck
            Case "microst iis", "microsoft active server pages", _
            "csv", "tiff"
                ' In editions below ENTERPRISE these formats fall back to Rich Text Format after
                ' the prompt.
                If gnEdition < gEdition.ENTERPRISE Then
                    _NeedUpgrade(gEdition.ENTERPRISE)
                    cmbFormat.Text = "Rich Text Format (*.rtf)"
                    Exit Sub
                End If
        End Select

        ' For non-MAPI email, embedding is enabled only for HTML or plain-text output. For other
        ' destinations, chkEmbed keeps the state cmbDestination_SelectedIndexChanged gave it.
        If MailType <> gMailType.MAPI And cmbDestination.Text = "Email" Then
            If cmbFormat.Text = "HTML (*.htm)" Or cmbFormat.Text = "MS-DOS Text (*.txt)" Then
                chkEmbed.Enabled = True
            Else
                chkEmbed.Enabled = False
            End If
        End If

        ' Splitting is enabled only for HTML output, whatever the destination.
        If cmbFormat.Text = "HTML (*.htm)" Then
            chkSplit.Enabled = True
        Else
            chkSplit.Enabled = False
        End If

        ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Including attachments follows the embed box: it is enabled and ticked together with it.
    ''' Embedding unticks zip and split, and chkZip_CheckedChanged and chkMerge_CheckedChanged
    ''' untick embed. These handlers trigger each other, but each only sets a box to False, so the
    ''' chain stops after one step.
    ''' </summary>
    Private Sub chkEmbed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmbed.CheckedChanged
        Me.chkIncludeAttach.Enabled = Me.chkEmbed.Checked

        chkIncludeAttach.Checked = chkEmbed.Checked

        If Me.chkEmbed.Checked = True Then
            chkZip.Checked = False
            chkSplit.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The custom name box can be used only while the option is on. Turning the option off also
    ''' empties the box, so no leftover text is kept, and any error on the box is cleared.
    ''' </summary>
    Private Sub optCustomName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCustomName.CheckedChanged
        If optCustomName.Checked = True Then
            txtCustomName.Enabled = True
        Else
            txtCustomName.Enabled = False
            txtCustomName.Text = ""
        End If

        ep.SetError(txtCustomName, String.Empty)
    End Sub

    ''' <summary>
    ''' Same rule as the custom name: the extension box is enabled only while the option is ticked,
    ''' and it is emptied when the option is unticked.
    ''' </summary>
    Private Sub chkCustomExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomExt.CheckedChanged
        If chkCustomExt.Checked = True Then
            txtCustomExt.Enabled = True
        Else
            txtCustomExt.Enabled = False
            txtCustomExt.Text = ""
        End If

        ep.SetError(txtCustomExt, String.Empty)
    End Sub

    ''' <summary>
    ''' Same rule for the date/time format: the combo is enabled only while the option is ticked,
    ''' and its text is cleared when the option is unticked.
    ''' </summary>
    Private Sub chkAppendDateTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppendDateTime.CheckedChanged
        If chkAppendDateTime.Checked = True Then
            cmbDateTime.Enabled = True
        Else
            cmbDateTime.Enabled = False
            cmbDateTime.Text = String.Empty
        End If

        ep.SetError(cmbDateTime, String.Empty)
    End Sub

    Private Sub txtCustomName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomName.TextChanged
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtCustomExt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomExt.TextChanged
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmbDateTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateTime.SelectedIndexChanged
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click

    End Sub

    ''' <summary>
    ''' The insert menu opens only after some field has become the target. Any error while showing
    ''' it is ignored.
    ''' </summary>
    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        Try
            If oField Is Nothing Then Exit Sub

            mnuSubInsert.Show(cmdInsert, New Point(e.X, e.Y))
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The second insert button always makes the directory box the target before opening the menu.
    ''' </summary>
    Private Sub cmdInsert2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert2.MouseUp
        oField = txtDirectory

        mnuSubInsert.Show(cmdInsert2, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Menu items that reuse the constants handler and the database handler, so both menus act the
    ''' same way.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        MenuItem2_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        mnuDatabase_Click(sender, e)
    End Sub
    Private Sub txtAttach_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAttach.GotFocus
        oField = txtAttach
    End Sub

    Private Sub txtCustomName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomName.GotFocus
        oField = txtCustomName
    End Sub

    Private Sub txtCustomExt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomExt.GotFocus
        oField = txtCustomExt
    End Sub

    ''' <summary>
    ''' Zipping rules out embedding, so ticking zip unticks embed.
    ''' </summary>
    Private Sub chkZip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZip.CheckedChanged
        If chkZip.Checked = True Then
            chkEmbed.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler listens to chkSplit. Splitting also rules out embedding.
    ''' </summary>
    Private Sub chkMerge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSplit.CheckedChanged
        If chkSplit.Checked = True Then chkEmbed.Checked = False
    End Sub

    ''' <summary>
    ''' Inserts the text of defmsg.mars from the application folder at the caret. A read error or an
    ''' unset oField is ignored.
    ''' </summary>
    Private Sub mnuDefMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefMsg.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.mars")
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Does the same with defsig.mars for the signature.
    ''' </summary>
    Private Sub mnuSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSignature.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.mars")
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Same as mnuDefMsg_Click, for another menu item.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.mars")
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Same as mnuSignature_Click, for another menu item.
    ''' </summary>
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.mars")
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Editions below SILVER cannot set attachments, so any change shows the upgrade prompt and
    ''' empties the box.
    ''' </summary>
    Private Sub txtAttach_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAttach.TextChanged
        If gnEdition < gEdition.SILVER Then
            _NeedUpgrade(gEdition.SILVER)
            txtAttach.Text = String.Empty
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' CC and BCC need ENTERPRISE or higher. Below that, any text typed or appended is removed
    ''' after the prompt.
    ''' </summary>
    Private Sub txtCC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCC.TextChanged
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            txtCC.Text = String.Empty
            Exit Sub
        End If
    End Sub

    Private Sub txtBCC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBCC.TextChanged
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            txtBCC.Text = String.Empty
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Inserts the DefSubject value read under sKey in HKEY_LOCAL_MACHINE through
    ''' clsMarsUI._ReadRegistry. Unlike the file-based inserts, errors here are not caught.
    ''' </summary>
    Private Sub mnuDefSubject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefSubject.Click
        Dim oUI As New clsMarsUI

        oField.SelectedText = oUI._ReadRegistry(Registry.LocalMachine, _
        sKey, "DefSubject", "")
    End Sub

    ''' <summary>
    ''' Same as mnuDefSubject_Click, for another menu item.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim oUI As New clsMarsUI

        oField.SelectedText = oUI._ReadRegistry(Registry.LocalMachine, _
        sKey, "DefSubject", "")
    End Sub


#End Region

End Class
