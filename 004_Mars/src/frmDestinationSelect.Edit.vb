Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the DestinationAttr row for nID into the controls, shows the dialog modally and,
    ''' unless the user cancels, writes the edits back. Printers are kept as separate PrinterAttr
    ''' rows, which are deleted and inserted again in full.
    ''' </summary>
    Public Sub EditDestination(ByVal nID As Integer, Optional ByVal IsDynamic As Boolean = False, Optional ByVal IsPackage As Boolean = False)
        Dim SQL As String
        Dim Dr As ADODB.Recordset
        Dim nReportID As Integer
        Dim nPackID As Integer
        Dim ReportFilter As String = " WHERE DestinationID = " & nID
        Dim sDestinations() As String

        ' These are stored before ShowDialog because the Load handler reads Package to lock the
        ' format to "Package" and disable a tab.
        Dynamic = IsDynamic
        Package = IsPackage

        ' Dynamic destinations offer no FTP choice and hide the To field and its button.
        If IsDynamic = True Then
            sDestinations = New String() {"Email", "Disk", "Printer"}

            cmdTo.Visible = False
            txtTo.Visible = False
        Else
            sDestinations = New String() {"Email", "Disk", "Printer", "FTP"}

            cmdTo.Visible = True
            txtTo.Visible = True
        End If

        cmbDestination.Items.AddRange(sDestinations)

        ' Sorting puts the list in alphabetical order: Disk, Email, FTP, Printer.
        cmbDestination.Sorted = True

        SQL = "SELECT * FROM DestinationAttr " & ReportFilter

        Dr = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If no recordset comes back, the method returns without showing the dialog.
        If Dr Is Nothing Then Exit Sub

        If Dr.EOF = False Then

            'get the destination name and type
            cmbDestination.Text = Dr.Fields("destinationtype").Value
            txtName.Text = Dr.Fields("destinationname").Value
            If Package = True Then
                cmbFormat.Items.Add("Package")
                cmbFormat.Text = "Package"
            Else
                cmbFormat.Text = Dr.Fields("outputformat").Value
            End If

            ' An empty stored extension leaves the box unchecked and the text blank.
            If Dr.Fields("customext").Value.Length > 0 Then
                chkCustomExt.Checked = True
                txtCustomExt.Text = Dr.Fields("customext").Value
            End If

            chkAppendDateTime.Checked = Convert.ToBoolean(Dr.Fields("appenddatetime").Value)
            cmbDateTime.Text = Dr.Fields("datetimeformat").Value

            ' A missing or non-convertible value falls back to unchecked rather than stopping the
            ' load.
            Try
                chkSplit.Checked = Convert.ToBoolean(Dr.Fields("htmlsplit").Value)
            Catch
                chkSplit.Checked = False
            End Try

            ' A stored custom name selects the custom naming option, and an empty one selects the
            ' default naming option.
            If Dr.Fields("customname").Value.Length > 0 Then
                optCustomName.Checked = True
                txtCustomName.Text = Dr.Fields("customname").Value
            Else
                optNaming.Checked = True
            End If

            chkIncludeAttach.Checked = Convert.ToBoolean(Dr.Fields("includeattach").Value)
            chkZip.Checked = Convert.ToBoolean(Dr.Fields("compress").Value)
            chkEmbed.Checked = Convert.ToBoolean(Dr.Fields("embed").Value)

            ' Lower-casing makes the match independent of how the type was stored, so "Email" and
            ' "EMAIL" both fill the mail fields.
            Select Case cmbDestination.Text.ToLower
                Case "email"
                    txtTo.Text = RemoveNull(Dr.Fields("sendto").Value)
                    txtCC.Text = RemoveNull(Dr.Fields("cc").Value)
                    txtBCC.Text = RemoveNull(Dr.Fields("bcc").Value)
                    txtSubject.Text = RemoveNull(Dr.Fields("subject").Value)
                    txtMsg.Text = RemoveNull(Dr.Fields("message").Value)
                    txtAttach.Text = RemoveNull(Dr.Fields("extras").Value)
                    cmbMailFormat.Text = RemoveNull(Dr.Fields("mailformat").Value)

                    ' A blank stored mail format defaults to TEXT.
                    If cmbMailFormat.Text.Length = 0 Then cmbMailFormat.Text = "TEXT"

                Case "disk"
                    txtDirectory.Text = RemoveNull(Dr.Fields("outputpath").Value)
                Case "ftp"
                    txtFTPServer.Text = RemoveNull(Dr.Fields("ftpserver").Value)
                    txtFTPUsername.Text = RemoveNull(Dr.Fields("ftpusername").Value)
                    txtFTPPassword.Text = RemoveNull(Dr.Fields("ftppassword").Value)
                    txtFTPDir.Text = RemoveNull(Dr.Fields("ftppath").Value)
                Case "printer"

                    Dim DrEx As ADODB.Recordset

                    DrEx = oData._GetData("SELECT * FROM PrinterAttr WHERE DestinationID = " & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    ' Exit Select skips loading the printers but still closes Dr and shows the
                    ' dialog.
                    If DrEx Is Nothing Then Exit Select

                    Dim LvwItem As ListViewItem

                    ' Each row becomes a list entry with the printer name and its copy count as
                    ' the first subitem. ReportID and PackID are overwritten on every row, so
                    ' after the loop they hold the last row's values, and the save step reuses
                    ' them for every printer. Missing values become 0.
                    While DrEx.EOF = False
                        LvwItem = New ListViewItem

                        Try
                            nReportID = DrEx.Fields("reportid").Value
                        Catch
                            nReportID = 0
                        End Try

                        Try
                            nPackID = DrEx.Fields("packid").Value
                        Catch
                            nPackID = 0
                        End Try

                        LvwItem.Text = DrEx.Fields("printername").Value

                        LvwItem.SubItems.Add(DrEx.Fields("copies").Value)

                        lsvPrinters.Items.Add(LvwItem)

                        DrEx.MoveNext()
                    End While
                    DrEx.Close()

            End Select

        End If

        Dr.Close()

        ' Locks the type so the save branch below matches the fields that were loaded.
        cmbDestination.Enabled = False

        ' The dialog is modal, and the Load handler runs here, after lsvPrinters has been filled,
        ' so printers already assigned are left out of cmbPrinters.
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub


        ' Each branch starts the SET list with its own type's columns. The shared part appended
        ' next begins with a comma and relies on one of these branches having run.
        Select Case cmbDestination.Text.ToLower
            Case "email"
                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "SendTo = '" & SQLPrepare(txtTo.Text) & "'," & _
                "Cc = '" & SQLPrepare(txtCC.Text) & "'," & _
                "Bcc = '" & SQLPrepare(txtBCC.Text) & "'," & _
                "Subject = '" & SQLPrepare(txtSubject.Text) & "'," & _
                "Message = '" & SQLPrepare(txtMsg.Text) & "'," & _
                "Extras = '" & SQLPrepare(txtAttach.Text) & "'," & _
                "MailFormat = '" & SQLPrepare(cmbMailFormat.Text) & "'"
            Case "disk"
                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "OutputPath = '" & SQLPrepare(txtDirectory.Text) & "'"
            Case "ftp"
                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "FTPServer = '" & SQLPrepare(txtFTPServer.Text) & "'," & _
                "FTPUserName = '" & SQLPrepare(txtFTPUsername.Text) & "'," & _
                "FTPPassword = '" & SQLPrepare(txtFTPPassword.Text) & "'," & _
                "FTPPath = '" & SQLPrepare(txtFTPDir.Text) & "'"

        End Select

        ' Check boxes are written as 0 or 1 through Convert.ToInt32, so a checked Zip box gives
        ' "Compress =1".
        SQL = SQL & _
        ",OutputFormat ='" & SQLPrepare(cmbFormat.Text) & "'," & _
        "CustomExt ='" & SQLPrepare(txtCustomExt.Text) & "'," & _
        "AppendDateTime =" & Convert.ToInt32(chkAppendDateTime.Checked) & "," & _
        "DateTimeFormat ='" & SQLPrepare(cmbDateTime.Text) & "'," & _
        "CustomName ='" & SQLPrepare(txtCustomName.Text) & "'," & _
        "Includeattach =" & Convert.ToInt32(chkIncludeAttach.Checked) & "," & _
        "Compress =" & Convert.ToInt32(chkZip.Checked) & "," & _
        "Embed =" & Convert.ToInt32(chkEmbed.Checked) & "," & _
        "HTMLSplit =" & Convert.ToInt32(chkSplit.Checked)

        ' For printers, only DestinationName is updated in DestinationAttr; the SET list built
        ' above is not used in this branch.
        If cmbDestination.Text.ToLower = "printer" Then
            ' The old printer rows are removed first, so the rows inserted afterwards match
            ' exactly the current list, including any removals.
            oData._WriteData("DELETE FROM PrinterAttr WHERE DestinationID =" & nID)
            oData._WriteData("UPDATE DestinationAttr SET DestinationName = '" & SQLPrepare(txtName.Text) & "' WHERE DestinationID =" & nID)

            Dim Counter As Integer = 1

            Dim LvwItem As ListViewItem

            For Each LvwItem In Me.lsvPrinters.Items
                ' Each row's PrinterID is the result of _CreateDataID plus Counter, so the first
                ' printer adds 1, the second adds 2, and so on. The copy count is inserted
                ' unquoted from the list's second column.
                SQL = "INSERT INTO PrinterAttr(PrinterID," & _
                "ReportID," & _
                "PackID," & _
                "PrinterName," & _
                "Copies," & _
                "DestinationID) VALUES (" & (oData._CreateDataID + Counter) & "," & _
                nReportID & "," & _
                nPackID & ",'" & _
                SQLPrepare(LvwItem.Text) & "'," & _
                LvwItem.SubItems(1).Text & "," & _
                nID & ")"

                oData._WriteData(SQL)

                Counter += 1

            Next
        Else
            ' ReportFilter limits the update to the row that was loaded.
            SQL = "UPDATE DestinationAttr SET " & SQL & ReportFilter

            oData._WriteData(SQL)

            ' HTML output has further options, kept per destination in ReportOptions.
            If cmbFormat.Text = "HTML (*.htm)" Then
                Dim oOptions As New frmRptOptions
                oOptions.HTMLOptions(nID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows an empty dialog, then inserts a new DestinationAttr row of the chosen type. A printer
    ''' destination also gets one PrinterAttr row for each listed printer, linked by the new
    ''' DestinationID. The report and package IDs are stored as given, and are 0 when omitted.
    ''' </summary>
    Public Sub AddDestination(Optional ByVal nReportID As Integer = 0, _
    Optional ByVal nPackID As Integer = 0, _
    Optional ByVal IsDynamic As Boolean = False, _
    Optional ByVal IsPackage As Boolean = False, _
    Optional ByVal PreDestination As String = "")
        Dynamic = IsDynamic
        Package = IsPackage
        Dim nCount As Integer = 1
        Dim SQLFields As String
        Dim SQLParam As String
        Dim SQL As String
        Dim sDestinations() As String

        If IsDynamic = True Then
            sDestinations = New String() {"Email", "Disk", "Printer"}

            cmdTo.Visible = False
            txtTo.Visible = False
        Else
            sDestinations = New String() {"Email", "Disk", "Printer", "FTP"}

            cmdTo.Visible = True
            txtTo.Visible = True
        End If

        cmbDestination.Items.AddRange(sDestinations)

        cmbDestination.Sorted = True

        ' A preset type is applied and locked, and the Try ignores a failed assignment.
        Try
            If PreDestination.Length > 0 Then
                cmbDestination.Text = PreDestination
                cmbDestination.Enabled = False
            End If
        Catch

        End Try

        ' This is the default mail format for new destinations. Load runs later, during
        ' ShowDialog, and may lock it.
        cmbMailFormat.Text = "TEXT"

        ShowDialog()

        If Me.UserCancel Then Exit Sub


        ' The field list and SQLParam are built in step: each type case appends its own columns
        ' with a trailing comma, the shared columns follow, and the values must keep the same
        ' order.
        SQLFields = "destinationid,destinationtype,destinationname,"

        Select Case cmbDestination.Text.ToLower
            Case "email"
                SQLFields &= "SendTo,CC,Bcc,Subject,Message,Extras,MailFormat,"
                SQLParam = oData._CreateDataID & _
                ",'Email'," & _
                "'" & SQLPrepare(txtName.Text) & "'," & _
                "'" & SQLPrepare(txtTo.Text) & "'," & _
                "'" & SQLPrepare(txtCC.Text) & "'," & _
                "'" & SQLPrepare(txtBCC.Text) & "'," & _
                "'" & SQLPrepare(txtSubject.Text) & "'," & _
                "'" & SQLPrepare(txtMsg.Text) & "'," & _
                "'" & SQLPrepare(txtAttach.Text) & "'," & _
                "'" & SQLPrepare(cmbMailFormat.Text) & "'"
            Case "disk"
                SQLFields &= "OutputPath,"
                SQLParam = oData._CreateDataID & _
                ",'Disk'," & _
                "'" & SQLPrepare(txtName.Text) & "'," & _
                "'" & SQLPrepare(txtDirectory.Text) & "'"
            Case "ftp"
                SQLFields &= "FTPServer,FTPUserName,FTPPassword,FTPPath,"
                SQLParam = oData._CreateDataID & _
                ",'FTP'," & _
                "'" & SQLPrepare(txtName.Text) & "'," & _
                "'" & SQLPrepare(txtFTPServer.Text) & "'," & _
                "'" & SQLPrepare(txtFTPUsername.Text) & "'," & _
                "'" & SQLPrepare(txtFTPPassword.Text) & "'," & _
                "'" & SQLPrepare(txtFTPDir.Text) & "'"
            ' The printer case appends its columns here but sets no values; the printer branch
            ' below builds the whole value list itself.
            Case "printer"
                SQLFields &= "Printername,Copies,"
        End Select

        SQLFields &= "ReportID,PackID,OutputFormat,Customext,AppendDateTime,DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,HTMLSplit"

        If cmbDestination.Text.ToLower = "printer" Then

            ' The ID is kept in a variable because the PrinterAttr rows must reference the same ID
            ' that the DestinationAttr row received.
            Dim DestID As Integer = oData._CreateDataID

            ' The printer name and copies columns of DestinationAttr get the fixed values
            ' 'Printer' and 1. The actual printers and their counts go to PrinterAttr.
            SQLParam = DestID & ",'Printer','" & SQLPrepare(txtName.Text) & "','Printer',1," & nReportID & "," & nPackID & _
            ",'" & SQLPrepare(cmbFormat.Text) & "','" & SQLPrepare(txtCustomExt.Text) & "'," & Convert.ToInt32(chkAppendDateTime.Checked) & "," & _
            "'" & SQLPrepare(cmbDateTime.Text) & "','" & SQLPrepare(txtCustomName.Text) & "'," & Convert.ToInt32(chkIncludeAttach.Checked) & "," & _
            Convert.ToInt32(chkZip.Checked) & "," & Convert.ToInt32(chkEmbed.Checked) & "," & Convert.ToInt32(chkSplit.Checked)

            SQL = "INSERT INTO DestinationAttr (" & SQLFields & ") VALUES (" & SQLParam & ")"

            oData._WriteData(SQL)

            SQLFields = "printerid," & _
                    "reportid," & _
                    "packid," & _
                    "printername," & _
                    "copies," & _
                    "destinationid"

            Dim LvwItem As ListViewItem

            For Each LvwItem In Me.lsvPrinters.Items
                ' PrinterID is the result of _CreateDataID plus nCount, which starts at 1 and
                ' grows by one for each printer.
                SQLParam = (oData._CreateDataID + nCount) & "," & _
                nReportID & "," & _
                nPackID & _
                ",'" & SQLPrepare(LvwItem.Text) & "'," & _
                LvwItem.SubItems(1).Text & "," & DestID

                SQL = "INSERT INTO PrinterAttr" & _
                " (" & SQLFields & ") VALUES" & _
                "(" & SQLParam & ")"

                oData._WriteData(SQL)

                nCount += 1

            Next

        Else

            ' These are the values for the shared columns, appended after the type-specific ones
            ' in the same order as the field list.
            SQLParam = SQLParam & "," & nReportID & "," & nPackID & ",'" & SQLPrepare(cmbFormat.Text) & "','" & _
                             SQLPrepare(txtCustomExt.Text) & "'," & Convert.ToInt32(chkAppendDateTime.Checked) & "," & _
                             "'" & SQLPrepare(cmbDateTime.Text) & "','" & SQLPrepare(txtCustomName.Text) & "'," & Convert.ToInt32(chkIncludeAttach.Checked) & "," & _
                             Convert.ToInt32(chkZip.Checked) & "," & Convert.ToInt32(chkEmbed.Checked) & "," & Convert.ToInt32(chkSplit.Checked)

            SQL = "INSERT INTO DestinationAttr (" & SQLFields & ") VALUES(" & SQLParam & ")"

            oData._WriteData(SQL)
        End If
    End Sub

    ''' <summary>
    ''' Runs when ShowDialog is called, so it sees the printers and the Package flag already set by
    ''' EditDestination or AddDestination.
    ''' </summary>
    Private Sub frmDestinationSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim prt As New System.Drawing.Printing.PrinterSettings
        Dim i As Integer = 0
        Dim ItemExists As Boolean
        Dim prn As String
        Dim LvwItem As ListViewItem

        ' Everything is inside the Try, so any error silently stops the rest of the setup.
        Try

            FormatForWinXP(Me)

            ' The MAPI menu is enabled only with MAPI mail, and with MAPI the mail format is fixed
            ' to TEXT.
            If MailType <> gMailType.MAPI Then mnuMAPI.Enabled = False

            If MailType = gMailType.MAPI Then
                cmbMailFormat.Text = "TEXT"
                cmbMailFormat.Enabled = False
            End If

            'cycle though the installed printers
            For Each prn In prt.InstalledPrinters
                ' ItemExists becomes True on a match, and Exit For keeps that value; otherwise it
                ' is reset to False. With an empty list it stays False, so every installed printer
                ' is offered.
                For Each LvwItem In Me.lsvPrinters.Items
                    'if the prntr is already in the list ignore
                    If prn.ToLower = LvwItem.Text.ToLower Then
                        ItemExists = True
                        Exit For
                    Else
                        ItemExists = False
                    End If

                Next

                'add the printer to the list if it doesnt exist
                If ItemExists = False Then
                    cmbPrinters.Items.Add(prn)
                End If
            Next

            ' For package destinations the format is fixed to "Package", embedding is disabled,
            ' zipping is allowed and the third tab page is disabled.
            If Me.Package Then
                tabDestination.TabPages(2).Enabled = False

                cmbFormat.Items.Add("Package")
                cmbFormat.Text = "Package"
                cmbFormat.Enabled = False
                chkEmbed.Enabled = False
                chkZip.Enabled = True
            End If
        Catch

        End Try


    End Sub

    ''' <summary>
    ''' Makes sure the chosen folder ends with a backslash, so "C:\Reports" becomes "C:\Reports\"
    ''' while "D:\" stays unchanged. An empty path returns and leaves the box as it was.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        fbg.ShowNewFolderButton = True
        fbg.Description = "Please select the destination directory"
        fbg.ShowDialog()

        Dim sFolder As String = fbg.SelectedPath

        If sFolder = "" Then Exit Sub

        If Not sFolder.Substring(sFolder.Length - 1, 1) = "\" Then
            txtDirectory.Text = sFolder & "\"
        Else
            txtDirectory.Text = sFolder
        End If

    End Sub

    Private Sub cmdAddPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPrinter.Click
        ' Because errors are resumed, non-numeric or blank input at the copies prompt leaves
        ' copies at 0, which the check at the end rejects.
        On Error Resume Next
        Dim i As Integer = 0
        Dim LvwItem As ListViewItem
        Dim copies As Integer

        ' Adding a second printer requires the Enterprise edition or higher.
        If lsvPrinters.Items.Count >= 1 Then
            If gnEdition < gEdition.ENTERPRISE Then
                _NeedUpgrade(gEdition.ENTERPRISE)
                Exit Sub
            End If
        End If

        If cmbPrinters.Text = "" Then Exit Sub

        ' An exact, case-sensitive name match blocks duplicates.
        For i = 0 To Me.lsvPrinters.Items.Count - 1
            If cmbPrinters.Text = Me.lsvPrinters.Items(i).Text Then
                Exit Sub
            End If
        Next

        ' The prompt offers 1 as the default.
        copies = CInt(InputBox("Please enter number of copies to the printer", , 1))

        ' More than one copy also requires the Enterprise edition.
        If copies > 1 Then
            If gnEdition < gEdition.ENTERPRISE Then
                _NeedUpgrade(gEdition.ENTERPRISE)
                Exit Sub
            End If
        End If

        If IsNumeric(copies) = True And copies > 0 Then
            LvwItem = Me.lsvPrinters.Items.Add(cmbPrinters.Text)
            LvwItem.SubItems.Add(copies)

            ' Removing the name from the combo prevents adding the same printer twice, and matches
            ' Load, which offers only printers not already in the list.
            cmbPrinters.Items.Remove(cmbPrinters.Text)
        Else
            Exit Sub
        End If
    End Sub
End Class
