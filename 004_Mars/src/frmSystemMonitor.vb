Imports System.Data.OleDb
''' <summary>
''' Monitoring form built as a stack of group boxes in one spot. Each navigation-bar link brings one
''' box to the front, sets the caption in Label1 and reloads that panel's data, so the visible panel
''' is always the one most recently brought forward.
''' </summary>
Public Class frmSystemMonitor
    ''' <summary>
    ''' Single clsMarsData instance shared by every read (_GetData) and write (_WriteData) on this
    ''' form.
    ''' </summary>
    Dim oData As New clsMarsData

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Makes the form an MDI child of oMain and opens on the single-schedule panel, drawing its
    ''' history before the user picks anything.
    ''' </summary>
    Private Sub frmSystemMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = oMain

        grpSingle.BringToFront()

        Me.Label1.Text = "Single Schedule History"

        Dim oSchedules As clsMarsScheduler = New clsMarsScheduler
        ' " ASC " matches the designer default, where optSingleAsc.Checked is True, so the tree
        ' order and the checked radio agree on first display.
        oSchedules._DrawScheduleHistory(Me.tvSingle, clsMarsScheduler.enScheduleType.REPORT, 0, " ASC ")

        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Fills lsvTaskManager from four queries in turn: standalone report rows in TaskManager,
    ''' package rows in TaskManager, then reports and packages whose NextRun is today. Every item
    ''' gets a Tag of the form "Report:&lt;id&gt;" or "Package:&lt;id&gt;", which mnuRemove_Click
    ''' splits on ':' to find the schedule again.
    ''' </summary>
    Public Sub ScheduleMonitor(Optional ByVal sType As String = "Current")
        Dim I As Integer
        Dim ScheduleNames As ListViewItem
        Dim oRs As ADODB.Recordset
        Dim sCols() As String
        Dim SubI As ListViewItem.ListViewSubItemCollection

        Try
            ' Clearing first makes each visit rebuild the list instead of appending to it.
            Me.lsvTaskManager.Items.Clear()

            ' sCols holds one query here and is resized to two for the loop further down; ReDim
            ' without Preserve discards the earlier text, which has already been run by then.
            ReDim sCols(0)

            ' PackID = 0 limits this to reports outside any package, so a report inside a package
            ' appears only through its package row.
            sCols(0) = "SELECT * FROM TaskManager, ReportAttr " & _
                "WHERE (ReportAttr.ReportID = TaskManager.ReportID) " & _
                "AND ReportAttr.PackID = 0"

            oRs = oData._GetData(sCols(0), ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing Then
                Do While oRs.EOF = False
                    ' Items.Add(text) returns the item it created, so the tag and subitems are set
                    ' on an item that is already in the list.
                    ScheduleNames = Me.lsvTaskManager.Items.Add(oRs("reporttitle").Value)

                    ' For example, report 42 gets the Tag "Report:42"; mnuRemove_Click depends on
                    ' exactly this "type:id" shape.
                    ScheduleNames.Tag = "Report:" & oRs("reportattr.reportid").Value

                    SubI = ScheduleNames.SubItems

                    ' Subitems must follow the designer column order: Added to Queue, PC Name,
                    ' Status. Convert.ToString turns a DBNull entry date into an empty cell.
                    SubI.Add(Convert.ToString(oRs("entrydate").Value))
                    SubI.Add(MarsCommon.RemoveNull(oRs("pcname").Value))
                    SubI.Add(MarsCommon.RemoveNull(oRs("status").Value))

                    SubI = Nothing

                    oRs.MoveNext()
                Loop
            End If
            oRs.Close()

            ' Package rows are joined on PackID. The item is built detached, filled, and only then
            ' added to the list, with the Tag "Package:<packid>".
            sCols(0) = "SELECT * FROM TaskManager, PackageAttr WHERE " & _
            "(PackageAttr.PackID = TaskManager.PackID)"

            oRs = oData._GetData(sCols(0), ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing Then
                Do While oRs.EOF = False
                    ScheduleNames = New ListViewItem

                    ScheduleNames.Text = oRs("packagename").Value
                    ScheduleNames.Tag = "Package:" & oRs("packageattr.packid").Value

                    SubI = ScheduleNames.SubItems

                    SubI.Add(Convert.ToString(oRs("entrydate").Value))
                    SubI.Add(oRs("pcname").Value)
                    SubI.Add(oRs("status").Value)

                    SubI = Nothing

                    Me.lsvTaskManager.Items.Add(ScheduleNames)
                    oRs.MoveNext()
                Loop
            End If
            oRs.Close()

            ReDim sCols(1)

            ' DATEDIFF('d', NextRun, Now()) = 0 keeps rows whose NextRun falls on the current
            ' calendar day. For example, 23:00 today qualifies, but 00:05 tomorrow gives 1 and is
            ' left out.
            sCols(0) = "SELECT ReportTitle,ReportAttr.ReportID, NextRun " & _
            "FROM ReportAttr, ScheduleAttr " & _
            "WHERE (ReportAttr.ReportID = ScheduleAttr.ReportID) " & _
                "AND DATEDIFF('d', NextRun,Now()) = 0"
            sCols(1) = "SELECT PackageName, PackageAttr.PackID, NextRun " & _
            "FROM PackageAttr, ScheduleAttr " & _
            "WHERE (PackageAttr.PackID = ScheduleAttr.PackID) " & _
                "AND DATEDIFF('d', NextRun,Now()) = 0"

            For I = 0 To 1

                oRs = oData._GetData(sCols(I), ADODB.CursorTypeEnum.adOpenForwardOnly)

                If Not oRs Is Nothing Then
                    Do While oRs.EOF = False
                        ScheduleNames = Me.lsvTaskManager.Items.Add(oRs(0).Value)
                        If I = 0 Then
                            ScheduleNames.Tag = "Report:" & oRs(1).Value
                        Else
                            ScheduleNames.Tag = "Package:" & oRs(1).Value
                        End If

                        SubI = ScheduleNames.SubItems

                        ' For these rows the "Added to Queue" column shows the NextRun time, and
                        ' PC Name and Status are filled locally rather than read from the
                        ' database.
                        SubI.Add(Convert.ToString(oRs("NextRun").Value))
                        SubI.Add(Environment.MachineName)
                        SubI.Add("Waiting...")

                        SubI = Nothing

                        oRs.MoveNext()
                    Loop
                    oRs.Close()
                End If
            Next

        Catch ex As Exception
            ' Items already added before a failure stay in the list. The line number is taken from
            ' the exception's stack trace.
            _ErrorHandle(ex.Message, Err.Number, "frmSystemMonitor.ScheduleMonitor", _GetLineNumber(ex.StackTrace), "")
        End Try
    End Sub
    ''' <summary>
    ''' Loads every SendWait row into lsvEmailQueue and stores queuenumber in the Tag, which Remove
    ''' Selected and Send Now put into their WHERE clauses. With On Error GoTo, any failure jumps to
    ''' ErrHandler and leaves the remaining rows unread.
    ''' </summary>
    Public Sub EmailQueue()

        On Error GoTo ErrHandler

        Dim ScheduleNames As ListViewItem
        Dim oRs As ADODB.Recordset
        Dim Sql As String

        Sql = "SELECT * FROM SendWait"

        oRs = oData._GetData(Sql)

        Me.lsvEmailQueue.Items.Clear()

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False

                ScheduleNames = Me.lsvEmailQueue.Items.Add(oRs("sname").Value)

                With ScheduleNames
                    .Tag = oRs("queuenumber").Value

                    With .SubItems
                        ' The order must match the designer columns: Addresses, CC, Subject, Last
                        ' Attempt, Last Result.
                        .Add(oRs("addresses").Value)
                        .Add(oRs("sendcc").Value)
                        .Add(oRs("subject").Value)
                        ' Only the attempt date goes through Convert.ToString, so a null date
                        ' shows as an empty cell.
                        .Add(Convert.ToString(oRs("lastattempt").Value))
                        .Add(oRs("lastresult").Value)
                    End With
                End With
                oRs.MoveNext()
            Loop
        End If

        If oRs IsNot Nothing Then oRs.Close()
        oData._DisposeRecordset(oRs)

        Exit Sub

ErrHandler:
        _ErrorHandle(Err.Description, Err.Number, "frmSystemMonitor.SingleTree")
    End Sub

    ''' <summary>
    ''' Lists EmailLog rows in lsvLog with logid kept in the Tag. The subitems after the schedule
    ''' name follow the designer columns Sent To, Subject and Date Sent.
    ''' </summary>
    Public Sub EmailLog()

        On Error GoTo ErrHandler

        Dim oResults As ListViewItem
        Dim oRs As ADODB.Recordset
        Dim Sql As String

        Sql = "SELECT * FROM EmailLog"

        oRs = oData._GetData(Sql)

        Me.lsvLog.Items.Clear()

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False

                oResults = Me.lsvLog.Items.Add(oRs("schedulename").Value)

                With oResults
                    .Tag = oRs("logid").Value

                    With .SubItems
                        .Add(oRs("sendto").Value)
                        .Add(oRs("subject").Value)
                        .Add(Convert.ToString(oRs("datesent").Value))
                    End With
                End With
                oRs.MoveNext()
            Loop
        End If

        oData._DisposeRecordset(oRs)

        Exit Sub

ErrHandler:
        _ErrorHandle(Err.Description, Err.Number, "frmSystemMonitor.SingleTree")
    End Sub

    ''' <summary>
    ''' Builds tvSingle directly from the database in three levels. Each distinct frequency gets
    ''' image 2. Under it, each standalone report with that frequency gets image 0 and a "Recurring
    ''' &lt;NextRun&gt;" child with image 5. Each report then gets one node per ScheduleHistory row:
    ''' image 3 when success is 1, otherwise image 4 with the stored errmsg. The order comes from
    ''' optSingleDesc.
    ''' </summary>
    Public Sub SingleTree()
        On Error GoTo ErrHandler

        Dim oRs As ADODB.Recordset
        Dim oRs2 As ADODB.Recordset
        Dim oRs3 As ADODB.Recordset
        Dim oNode As TreeNode
        Dim oSubNode As TreeNode
        Dim oSubSubNode As TreeNode
        Dim onextrun As TreeNode
        Dim sSort As String

        If Me.optSingleDesc.Checked = True Then
            sSort = " ORDER BY entrydate DESC"
        Else
            sSort = " ORDER BY entrydate ASC"
        End If

        oRs = oData._GetData("SELECT DISTINCT(Frequency) FROM ScheduleAttr WHERE ReportID <> 0")

        ' BeginUpdate holds back repainting during the nested loops, and EndUpdate below repaints
        ' once. The sort group stays disabled for the whole rebuild.
        Me.tvSingle.BeginUpdate()

        Me.grpSingleSort.Enabled = False

        tvSingle.Nodes.Clear()

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            Do While oRs.EOF = False
                oNode = tvSingle.Nodes.Add(oRs("frequency").Value)
                oNode.ImageIndex = 2
                oNode.SelectedImageIndex = 2

                'get the schedules for this frequency

                oRs2 = oData._GetData("SELECT ReportTitle, R.ReportID, NextRun FROM " & _
                "ReportAttr R INNER JOIN ScheduleAttr S ON R.ReportID = S.ReportID " & _
                "WHERE R.PackID = 0 AND Frequency = '" & oNode.Text.Replace("'", "''") & "'")

                Do While oRs2.EOF = False
                    oSubNode = oNode.Nodes.Add(oRs2("reporttitle").Value)
                    oSubNode.ImageIndex = 0
                    oSubNode.SelectedImageIndex = 0

                    onextrun = oSubNode.Nodes.Add("Recurring " & oRs2("nextrun").Value)
                    onextrun.ImageIndex = 5
                    onextrun.SelectedImageIndex = 5

                    ' sSort is appended last so that ORDER BY entrydate applies to this report's
                    ' history rows.
                    oRs3 = oData._GetData("SELECT * FROM ScheduleHistory WHERE PackID = 0 AND ReportID = " & oRs2("reportid").Value & sSort)

                    Do While oRs3.EOF = False
                        ' Only the value 1 counts as success; any other value shows the entry date
                        ' followed by errmsg.
                        If oRs3("success").Value = 1 Then
                            oSubSubNode = oSubNode.Nodes.Add(oRs3("entrydate").Value & " - Success")
                            oSubSubNode.ImageIndex = 3
                            oSubSubNode.SelectedImageIndex = 3
                        Else
                            oSubSubNode = oSubNode.Nodes.Add(oRs3("entrydate").Value & " - " & oRs3("errmsg").Value)
                            oSubSubNode.ImageIndex = 4
                            oSubSubNode.SelectedImageIndex = 4
                        End If

                        oRs3.MoveNext()
                    Loop

                    oRs3.Close()

                    oRs2.MoveNext()
                Loop

                oRs2.Close()

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        ' ExpandAll is called on top-level nodes only, because it opens every descendant below
        ' them.
        For Each oParentNode As TreeNode In Me.tvSingle.Nodes
            oParentNode.ExpandAll()
        Next

        Me.tvSingle.EndUpdate()

        Me.grpSingleSort.Enabled = True

        Exit Sub

ErrHandler:
        _ErrorHandle(Err.Description, Err.Number, "frmSystemMonitor.SingleTree")
    End Sub

    ''' <summary>
    ''' Builds the same three-level tree as SingleTree, but for packages. Package nodes use image 1,
    ''' history is filtered by PackID alone, and the order comes from optPackageDesc.
    ''' </summary>
    Public Sub PackageTree()
        On Error GoTo ErrHandler

        Dim oRs As ADODB.Recordset
        Dim oRs2 As ADODB.Recordset
        Dim oRs3 As ADODB.Recordset
        Dim oNode As TreeNode
        Dim oSubNode As TreeNode
        Dim oSubSubNode As TreeNode
        Dim onextrun As TreeNode
        Dim sSort As String

        If Me.optPackageDesc.Checked = True Then
            sSort = " ORDER BY entrydate DESC"
        Else
            sSort = " ORDER BY entrydate ASC"
        End If

        oRs = oData._GetData("SELECT DISTINCT(Frequency) FROM ScheduleAttr WHERE PackID <> 0")

        Me.tvPackage.BeginUpdate()

        Me.grpPackageSort.Enabled = False

        tvPackage.Nodes.Clear()

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            Do While oRs.EOF = False
                oNode = tvPackage.Nodes.Add(oRs("frequency").Value)
                oNode.ImageIndex = 2
                oNode.SelectedImageIndex = 2

                'get the schedules for this frequency

                oRs2 = oData._GetData("SELECT PackageName, P.PackID, NextRun FROM " & _
                        "PackageAttr P INNER JOIN ScheduleAttr S ON P.PackID = S.PackID " & _
                        "WHERE Frequency = '" & oNode.Text.Replace("'", "''") & "'")

                Do While oRs2.EOF = False
                    oSubNode = oNode.Nodes.Add(oRs2("packagename").Value)
                    oSubNode.ImageIndex = 1
                    oSubNode.SelectedImageIndex = 1

                    onextrun = oSubNode.Nodes.Add("Recurring " & oRs2("nextrun").Value)
                    onextrun.ImageIndex = 5
                    onextrun.SelectedImageIndex = 5

                    oRs3 = oData._GetData("SELECT * FROM ScheduleHistory WHERE PackID = " & oRs2("packid").Value & sSort)

                    Do While oRs3.EOF = False
                        If oRs3("success").Value = 1 Then
                            oSubSubNode = oSubNode.Nodes.Add(oRs3("entrydate").Value & " - Success")
                            oSubSubNode.ImageIndex = 3
                            oSubSubNode.SelectedImageIndex = 3
                        Else
                            oSubSubNode = oSubNode.Nodes.Add(oRs3("entrydate").Value & " - " & oRs3("errmsg").Value)
                            oSubSubNode.ImageIndex = 4
                            oSubSubNode.SelectedImageIndex = 4
                        End If

                        oRs3.MoveNext()
                    Loop

                    oRs3.Close()

                    oRs2.MoveNext()
                Loop

                oRs2.Close()

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        For Each oParentNode As TreeNode In Me.tvPackage.Nodes
            oParentNode.ExpandAll()
        Next

        tvPackage.EndUpdate()

        Me.grpPackageSort.Enabled = True

        Exit Sub

ErrHandler:
        _ErrorHandle(Err.Description, Err.Number, "frmSystemMonitor.SingleTree")
    End Sub

    ''' <summary>
    ''' Reads the radio state on every visit, so returning to this panel redraws in whichever order
    ''' is currently chosen.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        Dim oSchedules As clsMarsScheduler = New clsMarsScheduler
        Dim sSort As String

        If Me.optSingleAsc.Checked = True Then
            sSort = " ASC "
        Else
            sSort = " DESC "
        End If

        oSchedules._DrawScheduleHistory(Me.tvSingle, clsMarsScheduler.enScheduleType.REPORT, 0, sSort)

        Me.grpSingle.BringToFront()

        Me.Label1.Text = "Single Schedule History"

    End Sub

    ''' <summary>
    ''' Reads the package sort radios the same way before redrawing tvPackage and bringing
    ''' grpPackage forward.
    ''' </summary>
    Private Sub NavBarItem2_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        Dim oSchedules As clsMarsScheduler = New clsMarsScheduler
        Dim sSort As String

        If Me.optPackageAsc.Checked = True Then
            sSort = " ASC "
        Else
            sSort = " DESC "
        End If

        oSchedules._DrawScheduleHistory(Me.tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, 0, sSort)

        Me.grpPackage.BringToFront()

        Me.Label1.Text = "Package Schedule History"
    End Sub

    ''' <summary>
    ''' The sort group is disabled while the tree is redrawn and enabled again afterwards.
    ''' </summary>
    Private Sub optSingleAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSingleAsc.CheckedChanged
        Dim oSchedules As clsMarsScheduler = New clsMarsScheduler

        Me.grpSingleSort.Enabled = False

        oSchedules._DrawScheduleHistory(Me.tvSingle, clsMarsScheduler.enScheduleType.REPORT, 0, " ASC ")

        Me.grpSingleSort.Enabled = True

    End Sub

    Private Sub optSingleDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSingleDesc.CheckedChanged
        Dim oSchedules As clsMarsScheduler = New clsMarsScheduler

        Me.grpSingleSort.Enabled = False

        oSchedules._DrawScheduleHistory(Me.tvSingle, clsMarsScheduler.enScheduleType.REPORT, 0, " DESC ")

        Me.grpSingleSort.Enabled = True
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the radio being cleared. Testing Checked means only the newly
    ''' selected radio triggers a redraw.
    ''' </summary>
    Private Sub optPackageAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPackageAsc.CheckedChanged
        If Me.optPackageAsc.Checked = True Then
            Dim oSchedules As clsMarsScheduler = New clsMarsScheduler

            Me.grpPackageSort.Enabled = False

            oSchedules._DrawScheduleHistory(Me.tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, 0, " ASC ")

            Me.grpPackageSort.Enabled = True

        End If
    End Sub

    Private Sub optPackageDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPackageDesc.CheckedChanged
        If Me.optPackageDesc.Checked = True Then
            Dim oSchedules As clsMarsScheduler = New clsMarsScheduler

            Me.grpPackageSort.Enabled = False

            oSchedules._DrawScheduleHistory(Me.tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, 0, " DESC ")

            Me.grpPackageSort.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Brings the log panel forward first, then refills it from EmailLog.
    ''' </summary>
    Private Sub NavBarItem3_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        Me.grpLog.BringToFront()

        Me.Label1.Text = "Email Log"

        EmailLog()
    End Sub

    Private Sub NavBarItem4_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem4.LinkClicked
        Me.grpQue.BringToFront()

        Me.Label1.Text = "Email Queue"

        EmailQueue()
    End Sub

    ''' <summary>
    ''' Deletes each selected queue row by the queue number in its Tag, then removes the matching
    ''' list item.
    ''' </summary>
    Private Sub cmdRemoveOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveOne.Click
        Dim oItems As ListViewItem
        Dim SQL As String

        If Me.lsvEmailQueue.SelectedItems.Count = 0 Then Return

        For Each oItems In Me.lsvEmailQueue.SelectedItems
            SQL = "DELETE FROM SendWait WHERE QueueNumber = " & oItems.Tag
            oData._WriteData(SQL)
            Me.lsvEmailQueue.Items.Remove(oItems)
        Next
    End Sub

    ''' <summary>
    ''' Only a Yes answer deletes the SendWait rows; the confirmation box uses the application's
    ''' product name as its title.
    ''' </summary>
    Private Sub cmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        Dim Res As DialogResult

        Res = _
        MessageBox.Show("Clear all mails from the queue?", Application.ProductName, MessageBoxButtons.YesNo)

        If Res = Windows.Forms.DialogResult.Yes Then
            Dim SQL As String = "DELETE FROM SendWait"
            oData._WriteData(SQL)
            Me.lsvEmailQueue.Items.Clear()
        End If


    End Sub

    ''' <summary>
    ''' For each selected item, rereads the whole SendWait row, including body, attachments and BCC,
    ''' which the list does not show. It sends the row through the transport set in
    ''' MarsGlobal.MailType. Only when the send returns True are the queue row and its list item
    ''' removed, so failed mails stay queued.
    ''' </summary>
    Private Sub cmdSendNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendNow.Click
        Dim oItems As ListViewItem
        Dim SQL As String
        Dim oMessages As clsMarsMessaging = New clsMarsMessaging
        Dim oRs As ADODB.Recordset
        Dim sTo, sBody, sSubject, sFormat, sExtras, sAttach, sCC, sSendType, sBCC, sSendAsType, sSigFile As String
        Dim nAttach As Integer
        Dim sOK As Boolean

        If Me.lsvEmailQueue.SelectedItems.Count = 0 Then Return

        For Each oItems In Me.lsvEmailQueue.SelectedItems
            SQL = "SELECT * FROM SendWait WHERE QueueNumber = " & oItems.Tag

            oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing AndAlso _
            oRs.EOF = False Then


                sTo = RemoveNull(oRs("addresses").Value)
                sSubject = RemoveNull(oRs("subject").Value)
                sBody = RemoveNull(oRs("body").Value)
                sSendType = RemoveNull(oRs("sendtype").Value)
                sAttach = RemoveNull(oRs("attach").Value)
                nAttach = RemoveNull(oRs("numattach").Value)
                sExtras = RemoveNull(oRs("extras").Value)
                sCC = RemoveNull(oRs("sendcc").Value)
                sBCC = RemoveNull(oRs("sendbcc").Value)
                sSendAsType = RemoveNull(oRs("sname").Value)
                sSigFile = RemoveNull(oRs("inbody").Value)
                sFormat = RemoveNull(oRs("sformat").Value)

                Dim sFiles As String = RemoveNull(oRs("filelist").Value)
                ' filelist holds names separated by '|'. For example, "a.pdf|b.xls" gives a
                ' two-entry MarsGlobal.rptFileNames, set globally before the send call.
                MarsGlobal.rptFileNames = sFiles.Split("|"c)

                oRs.Close()
            Else
                If oRs IsNot Nothing Then oRs.Close()
                Continue For
            End If


            ' SMTP and MARSMAIL share the SendSMTP path. Any other MailType value sends nothing.
            Select Case MarsGlobal.MailType
                Case MarsGlobal.gMailType.MAPI
                    ' The inbody column holds the 1 or 0 that AddToMailQueue writes; CBool takes it.
                    sOK = oMessages.SendMAPI(sTo, sSubject, sBody, sSendType, sAttach, _
                    nAttach, sExtras, sCC, sBCC, CBool(sSigFile), sFormat, sSendAsType, False)
                Case MarsGlobal.gMailType.SMTP, MarsGlobal.gMailType.MARSMAIL
                    sOK = oMessages.SendSMTP(sTo, sSubject, sBody, sSendType, _
                         sAttach, nAttach, sExtras, sCC, sBCC, sSendAsType, _
                         CBool(sSigFile), sFormat, False, True, "TEXT")
            End Select

            If sOK = True Then
                SQL = "DELETE FROM SendWait WHERE QueueNumber =" & oItems.Tag
                oData._WriteData(SQL)
                Me.lsvEmailQueue.Items.Remove(oItems)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Refreshes the queue list each time the Schedule Manager panel is opened.
    ''' </summary>
    Private Sub NavBarItem5_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem5.LinkClicked
        Me.Label1.Text = "Schedule Manager"
        Me.grpTaskManager.BringToFront()
        ScheduleMonitor("Current")
    End Sub

    ''' <summary>
    ''' The log file is read only if it exists; otherwise the text box keeps its previous contents.
    ''' sAppPath is joined directly to the file name, so it must end with a path separator.
    ''' </summary>
    Private Sub NavBarItem6_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem6.LinkClicked
        Me.Label1.Text = "Error Log"
        Me.grpErrorLog.BringToFront()

        If System.IO.File.Exists(MarsGlobal.sAppPath & "marserror.log") = True Then
            txtErrorLog.Text = MarsCommon.ReadTextFromFile(MarsGlobal.sAppPath & "marserror.log")
        End If
    End Sub

    ''' <summary>
    ''' Event-based history is drawn with "ASC" each time this panel is opened.
    ''' </summary>
    Private Sub NavBarItem8_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem8.LinkClicked
        Me.Label1.Text = "Event-Based Schedules History"

        Me.grpEventHistory.BringToFront()

        Dim oSchedules As clsMarsEvent = New clsMarsEvent

        oSchedules.DrawEventHistory(tvHistory, 0, "ASC")
    End Sub

    ''' <summary>
    ''' Redraws only when this radio becomes checked, not when it is cleared.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        Dim oSchedules As clsMarsEvent = New clsMarsEvent

        If Me.optAsc.Checked = True Then
            oSchedules.DrawEventHistory(Me.tvHistory, 0, "ASC")
        End If

    End Sub

    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        Dim oSchedules As clsMarsEvent = New clsMarsEvent

        If Me.optDesc.Checked = True Then
            oSchedules.DrawEventHistory(Me.tvHistory, 0, "DESC")
        End If
    End Sub

    ''' <summary>
    ''' Draws the automation history into tvAutoHistory before that panel is brought forward.
    ''' </summary>
    Private Sub NavBarItem7_LinkClicked(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem7.LinkClicked
        Dim oSchedules As New clsMarsScheduler

        oSchedules._DrawScheduleHistory(Me.tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, 0, " ASC ")

        Me.Label1.Text = "Automation Schedule History"

        Me.grpAutoHistory.BringToFront()

    End Sub

    ''' <summary>
    ''' Like the other sort radios, redraws only for the radio that became checked.
    ''' </summary>
    Private Sub optAutoAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAutoAsc.CheckedChanged
        If Me.optAutoAsc.Checked = True Then
            Dim oSchedules As New clsMarsScheduler

            oSchedules._DrawScheduleHistory(Me.tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, 0, "ASC")
        End If

    End Sub

    Private Sub optAutoDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAutoDesc.CheckedChanged
        If Me.optAutoDesc.Checked = True Then
            Dim oSchedules As New clsMarsScheduler

            oSchedules._DrawScheduleHistory(Me.tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, 0, "DESC")
        End If

    End Sub

    ''' <summary>
    ''' Deletes every EmailLog row without confirmation and then empties the list.
    ''' </summary>
    Private Sub cmdClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearLog.Click
        Dim SQL As String = "DELETE FROM EmailLog"
        oData._WriteData(SQL)
        lsvLog.Items.Clear()
    End Sub

    ''' <summary>
    ''' For each selected task row, reads the schedule type and id from its Tag. It looks up the
    ''' ScheduleAttr row, computes the next run with _GetNextRun, writes that back to NextRun, and
    ''' records a success history entry saying the user removed it from the queue.
    ''' </summary>
    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        If lsvTaskManager.SelectedItems.Count = 0 Then Return
        Dim o As ListViewItem
        Dim scheduleType As String
        Dim scheduleID, frequency As Integer
        Dim oTasks As New clsMarsScheduler
        Dim oRS As ADODB.Recordset
        Dim NextRun As Date
        Dim SQL As String


        For Each o In lsvTaskManager.SelectedItems
            ' For example, the Tag "Package:17" gives scheduleType "Package" and frequency 17.
            ' ToLower lets the Case labels match either capitalisation.
            scheduleType = CType(o.Tag.Split(":")(0), String)
            frequency = CType(o.Tag.Split(":")(1), Integer)

            Select Case scheduleType.ToLower
                Case "report"
                    ' A report id goes in the first argument of GetScheduleID and, below, a
                    ' package id goes in the second; _SetScheduleHistory uses the same positions.
                    scheduleID = oTasks.GetScheduleID(frequency, 0, 0)
                    oRS = oData._GetData("SELECT * FROM ScheduleAttr WHERE ScheduleID = " & scheduleID, ADODB.CursorTypeEnum.adOpenForwardOnly)
                    If oRS IsNot Nothing Then
                        If oRS.EOF = False Then

                            NextRun = oTasks._GetNextRun(scheduleID, _
                            oRS("frequency").Value, oRS("startdate").Value, _
                            oRS("starttime").Value, Convert.ToBoolean(oRS("repeat").Value), _
                            oRS("repeatinterval").Value, _
                            oRS("repeatuntil").Value, RemoveNull(oRS("calendarname").Value))

                            ' NextRun is placed in a quoted literal using the Date's default
                            ' string form.
                            SQL = "UPDATE ScheduleAttr SET NextRun ='" & NextRun & "' WHERE ScheduleID = " & scheduleID

                            oData._WriteData(SQL)

                            oTasks._SetScheduleHistory(True, "User remove schedule from queue", frequency, 0, 0)
                        End If
                        oRS.Close()
                    End If
                Case "package"
                    scheduleID = oTasks.GetScheduleID(0, frequency, 0)
                    oRS = oData._GetData("SELECT * FROM ScheduleAttr WHERE ScheduleID = " & scheduleID, ADODB.CursorTypeEnum.adOpenForwardOnly)
                    If oRS IsNot Nothing Then
                        If oRS.EOF = False Then
                            NextRun = oTasks._GetNextRun(scheduleID, _
                            oRS("frequency").Value, oRS("startdate").Value, _
                            oRS("starttime").Value, Convert.ToBoolean(oRS("repeat").Value), _
                            oRS("repeatinterval").Value, _
                            oRS("repeatuntil").Value, RemoveNull(oRS("calendarname").Value))

                            SQL = "UPDATE ScheduleAttr SET NextRun ='" & NextRun & "' WHERE ScheduleID = " & scheduleID

                            oData._WriteData(SQL)

                            oTasks._SetScheduleHistory(True, "User remove schedule from queue", 0, frequency, 0)
                        End If
                        oRS.Close()
                    End If
            End Select

            ' The list item is removed for every selected entry, including those whose
            ' ScheduleAttr row was not found.
            o.Remove()
        Next
    End Sub
End Class
