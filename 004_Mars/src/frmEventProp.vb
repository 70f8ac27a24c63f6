''' <summary>
''' Holds the properties dialog for one event-based schedule. EditSchedule fills every page from
''' EventAttr and EventSchedule and then shows the form modally. cmdApply_Click checks the inputs
''' page by page, rewrites the EventAttr row and rebuilds the EventSchedule links from lsvSchedules.
''' The five group boxes share one location and size, so a nav link shows its page by bringing that
''' box to the front.
''' </summary>
Public Class frmEventProp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Error provider for this form's own controls. UcEvents has its own ep for its fields, except
    ''' the parse check, which reports through this one. Add, remove and the name and folder edits
    ''' clear their error here.
    ''' </summary>
    Dim ep As New ErrorProvider
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Shows a page by raising its group box above the others stacked at the same spot, and puts
    ''' the page name in the header label.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        Me.grpGeneral.BringToFront()
        Me.Label1.Text = "General"
    End Sub

    Private Sub NavBarItem2_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        Me.grpCondition.BringToFront()
        Me.Label1.Text = "Condition"
    End Sub

    Private Sub NavBarItem6_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem6.LinkClicked
        Me.grpSchedules.BringToFront()
        Me.Label1.Text = "Schedules"
    End Sub

    ''' <summary>
    ''' Redraws the run history every time the page is opened, for the event ID that EditSchedule
    ''' stored in txtID, always in ascending order. The sort radio buttons redraw it in the chosen
    ''' order.
    ''' </summary>
    Private Sub NavBarItem7_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem7.LinkClicked
        Me.grpHistory.BringToFront()
        Me.Label1.Text = "History"
        Dim oHist As clsMarsEvent

        oHist = New clsMarsEvent

        oHist.DrawEventHistory(Me.tvHistory, Me.txtID.Text, "ASC")

    End Sub

    ''' <summary>
    ''' Runs when EditSchedule calls ShowDialog, so the fields are already filled by then. It only
    ''' builds the folder tree and resets the visible page to General. Selecting Nodes(0) needs
    ''' _BuildTree to have added at least one root node.
    ''' </summary>
    Private Sub frmEventProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.grpGeneral.BringToFront()

        FormatForWinXP(Me)

        Dim oUI As clsMarsUI = New clsMarsUI

        oUI._BuildTree(Me.tvFolders, True, True)

        Me.tvFolders.SelectedNode = Me.tvFolders.Nodes(0)
        Me.tvFolders.Nodes(0).Expand()

        Me.Label1.Text = "General"
    End Sub

    ''' <summary>
    ''' Adds the selected tree node to the linked-schedule list. Node tags have the form "type:id",
    ''' and only the part before the colon is tested. For a tag of "Report:12" the key is "report",
    ''' which is accepted, while folder, desktop and smart-folder nodes are ignored. Nothing is
    ''' written to the database until Apply runs.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If Me.tvFolders.SelectedNode Is Nothing Then Return

        Dim oList As ListViewItem
        Dim oItem As TreeNode
        Dim sKey As String

        oItem = Me.tvFolders.SelectedNode

        sKey = oItem.Tag
        sKey = sKey.Split(":")(0).ToLower

        If sKey = "folder" Or sKey = "desktop" Or sKey = "smartfolder" Then Return

        ' Stops a second copy of the same node: the name and the full tag must both match,
        ' ignoring case.
        For Each oList In Me.lsvSchedules.Items
            If oList.Text.ToLower = oItem.Text.ToLower And _
            oList.Tag.ToLower = oItem.Tag.ToLower Then
                Return
            End If
        Next

        oList = New ListViewItem

        oList.Text = oItem.Text
        oList.Tag = oItem.Tag
        oList.ImageIndex = oItem.ImageIndex

        Me.lsvSchedules.Items.Add(oList)

        Me.cmdApply.Enabled = True

        ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Takes the selected links out of the list only. The EventSchedule rows change when Apply
    ''' rebuilds them.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If Me.lsvSchedules.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem

        For Each oItem In Me.lsvSchedules.SelectedItems
            oItem.Remove()
        Next

        Me.cmdApply.Enabled = True

        ep.SetError(sender, String.Empty)
    End Sub
    ''' <summary>
    ''' Loads the event whose ID is nEventID into every page and then shows the dialog modally, so
    ''' the call returns only after the form closes. If no EventAttr row exists, or any step throws,
    ''' the Catch ends the method and the dialog is never shown.
    ''' </summary>
    Public Sub EditSchedule(ByVal nEventID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oData As clsMarsData = New clsMarsData
        Dim SQLTable As String
        Dim Key As String
        Dim SQLField As String
        Dim recType As Integer

        SQL = "SELECT * FROM EventAttr WHERE EventID =" & nEventID
        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Custom tasks are loaded before the event row is read, so they load even when the row
        ' turns out to be missing.
        Me.UcTasks.ScheduleID = nEventID
        Me.UcTasks.LoadTasks()

        ' txtID keeps the event ID for Apply's UPDATE and for the history queries. Handing
        ' UcEvents the Apply button lets edits inside the condition control enable it.
        Me.txtID.Text = nEventID
        Me.UcEvents.cmdApply = Me.cmdApply

        Try


            If oRs.EOF = True Then
                oRs.Close()
                Exit Sub
            Else
                Me.txtName.Text = oRs("eventname").Value
                Me.Text = "Event-Based Schedule Properties - " & Me.txtName.Text

                'get the folder
                Dim SQLTemp As String

                ' Parent holds a FolderID. The folder name is shown, and the ID goes into
                ' txtFolder's Tag, which Apply writes back as Parent.
                SQLTemp = "SELECT FolderName FROM Folders WHERE FolderID = " & oRs("Parent").Value

                Dim oRs2 As ADODB.Recordset = oData._GetData(SQLTemp, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Me.txtFolder.Text = oRs2(0).Value
                Me.txtFolder.Tag = oRs("Parent").Value

                oRs2.Close()

                Dim eventType As String

                eventType = oRs("eventtype").Value

                ' A status of 0 means disabled; any other value means enabled.
                If oRs("status").Value = 0 Then
                    Me.chkStatus.Checked = False
                Else
                    Me.chkStatus.Checked = True
                End If

                eventType = eventType.ToLower

                Me.txtDesc.Text = MarsCommon.RemoveNull(oRs("description").Value)
                Me.txtKeyWord.Text = MarsCommon.RemoveNull(oRs("keyword").Value)

                With Me.UcEvents
                    ' The reverse of Apply's mapping: firewhen 1 shows "TRUE", and any other value
                    ' shows "FALSE".
                    If oRs("firewhen").Value = 1 Then
                        .cmbValue.Text = "TRUE"
                    Else
                        .cmbValue.Text = "FALSE"
                    End If

                    ' The combo gets the stored text in its original case, while the Select below
                    ' compares the lowercased copy.
                    .cmbcondition.Text = oRs("eventtype").Value

                    Select Case eventType
                        Case "file exists"
                            .txtPath.Text = oRs("filepath").Value
                        Case "file has been modified"
                            .txtModPath.Text = oRs("filepath").Value
                        Case "database record exists"
                            Dim temp As String

                            ' search1 packs the DSN, user and password joined by pipes, with a
                            ' trailing pipe added by Apply. For "Orders|admin|x|" the split gives
                            ' "Orders", "admin", "x" and an empty fourth part.
                            temp = oRs("search1").Value

                            .UcDSN.cmbDSN.Text = temp.Split("|")(0)
                            .UcDSN.txtUserID.Text = temp.Split("|")(1)
                            .UcDSN.txtPassword.Text = temp.Split("|")(2)

                            .txtQuery.Text = oRs("search2").Value
                        Case "window is present"
                            .cmbWindowName.Text = oRs("search1").Value
                        Case "process exists"
                            .cmbProcess.Text = oRs("search1").Value
                        Case "unread email is present"
                            .txtServer.Text = oRs("popserver").Value
                            .txtUserID.Text = oRs("popuserid").Value
                            .txtPassword.Text = oRs("poppassword").Value
                            .txtSubject.Text = oRs("search1").Value
                            .txtMessage.Text = oRs("search2").Value

                            ' If popremove can't be converted to a Boolean, the checkbox is left
                            ' unchecked rather than failing the whole load.
                            Try
                                .chkRemove.Checked = Convert.ToBoolean(oRs("popremove").Value)
                            Catch ex As Exception
                                .chkRemove.Checked = False
                            End Try
                    End Select
                End With

                oRs.Close()
            End If

            ' Each EventSchedule row links this event to a report, package or automation. The type
            ' picks the table, the name column, the key column and the image index in imgFolders
            ' that is shown for the item.
            SQL = "SELECT * FROM EventSchedule WHERE EventID =" & nEventID
            oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While oRs.EOF = False
                Select Case oRs("scheduletype").Value.ToLower
                    Case "report"
                        SQLField = "ReportTitle"
                        SQLTable = "ReportAttr"
                        Key = "ReportID"
                        recType = 6
                    Case "package"
                        SQLField = "PackageName"
                        SQLTable = "PackageAttr"
                        Key = "PackID"
                        recType = 3
                    Case "automation"
                        SQLField = "AutoName"
                        SQLTable = "AutomationAttr"
                        Key = "AutoID"
                        recType = 7
                End Select

                SQL = "SELECT " & SQLField & "," & Key & _
                " FROM " & SQLTable & " WHERE " & Key & "=" & oRs("scheduleid").Value

                Dim oRs3 As ADODB.Recordset = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' A link whose target row no longer exists is not listed. Because Apply rebuilds
                ' EventSchedule from this list, such a link is dropped at the next save.
                If oRs3.EOF = False Then
                    Dim oItem As New ListViewItem

                    oItem.Text = oRs3(0).Value
                    oItem.ImageIndex = recType
                    ' Uses the same "type:id" tag format as the tree nodes, so cmdAdd's duplicate
                    ' check and Apply's split work on loaded and added items alike.
                    oItem.Tag = oRs("scheduletype").Value & ":" & oRs("scheduleid").Value

                    Me.lsvSchedules.Items.Add(oItem)

                End If

                oRs3.Close()

                oRs.MoveNext()

            Loop

            oRs.Close()


            ' Load runs here, after all the fields above are set.
            Me.ShowDialog()
        Catch
            If Not oRs Is Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order: General, then Condition, then Schedules. Each failure shows the
    ''' right page, marks the field, focuses it and returns without writing anything. After the
    ''' checks it updates EventAttr, then deletes and reinserts every EventSchedule row for this
    ''' event.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        If Me.txtName.Text.Length = 0 Then
            ep.SetError(Me.txtName, "Please enter the name of the schedule")
            Me.grpGeneral.BringToFront()
            Me.Label1.Text = "General"

            Me.txtName.Focus()

            Exit Sub
        ElseIf Me.txtFolder.Text.Length = 0 Then
            ep.SetError(Me.txtFolder, "Please select the schedule's destination folder")
            Me.grpGeneral.BringToFront()
            Me.Label1.Text = "General"

            Me.txtFolder.Focus()

            Exit Sub
        End If

        With Me.UcEvents
            If .cmbValue.Text.Length = 0 Then
                .ep.SetError(.cmbValue, "Please select desired result")
                Me.grpCondition.BringToFront()
                Me.Label1.Text = "Condition"

                .cmbValue.Focus()

                Exit Sub
            End If

            ' The brackets are needed because CType is a Visual Basic keyword.
            Dim [cType] As String = .cmbcondition.Text.ToLower

            Select Case [cType]
                Case "file exists"
                    If .txtPath.Text.Length = 0 Then
                        .ep.SetError(.txtPath, "Please select the file path")
                        Me.grpCondition.BringToFront()
                        Me.Label1.Text = "Condition"

                        .txtPath.Focus()

                        Exit Sub
                    End If
                Case "file has been modified"
                    If .txtModPath.Text.Length = 0 Then
                        .ep.SetError(.txtModPath, "Please select the file path")
                        Me.grpCondition.BringToFront()
                        Me.Label1.Text = "Condition"

                        .txtModPath.Focus()

                        Exit Sub
                    End If
                Case "database record exists"
                    ' A database condition counts as valid only once UcEvents has set SQLValid, so
                    ' the focus goes to its parse button.
                    If .SQLValid = False Then
                        Me.ep.SetError(.txtQuery, "Please parse the query")
                        Me.grpCondition.BringToFront()
                        Me.Label1.Text = "Condition"

                        .cmdParse.Focus()

                        Exit Sub
                    End If
                Case "window is present"
                    If .cmbWindowName.Text.Length = 0 Then
                        .ep.SetError(.cmbWindowName, "Please enter the window name")
                        Me.grpCondition.BringToFront()
                        Me.Label1.Text = "Condition"

                        .cmbWindowName.Focus()

                        Exit Sub
                    End If
                Case "process exists"
                    If .cmbProcess.Text.Length = 0 Then
                        .ep.SetError(.cmbProcess, "Please select the window name")
                        Me.grpCondition.BringToFront()
                        Me.Label1.Text = "Condition"

                        .cmbProcess.Focus()

                        Exit Sub
                    End If
                Case "unread email is present"
                    If .txtServer.Text.Length = 0 Then
                        .ep.SetError(.txtServer, "Please enter the POP3 server name")
                        Me.grpCondition.BringToFront()
                        Me.Label1.Text = "Condition"

                        .txtServer.Focus()

                        Exit Sub
                    ElseIf .txtUserID.Text.Length = 0 Then
                        Me.grpCondition.BringToFront()
                        .ep.SetError(.txtUserID, "Please enter the POP3 userid")
                        .txtUserID.Focus()
                        Me.Label1.Text = "Condition"


                        Exit Sub
                    ElseIf .txtPassword.Text.Length = 0 Then
                        .ep.SetError(.txtPassword, "Please enter the POP3 password")
                        Me.grpCondition.BringToFront()
                        Me.Label1.Text = "Condition"

                        .txtPassword.Focus()

                        Exit Sub
                    End If
            End Select
        End With

        ' At least one linked report, package or automation is required.
        If Me.lsvSchedules.Items.Count = 0 Then
            ep.SetError(Me.cmdAdd, "Please add a schedules to execute")
            Me.grpSchedules.BringToFront()
            Me.Label1.Text = "Schedules"
            Me.cmdAdd.Focus()
            Exit Sub
        End If

        Dim oData As clsMarsData = New clsMarsData
        Dim sCols As String
        Dim sVals As String


        Dim sWhere As String
        Dim nCount As Integer
        Dim nFireWhen As Integer
        Dim sSQL As String
        Dim SQL As String

        ' Only the exact text "TRUE" gives 1; an empty value was already rejected above, so
        ' anything else gives 0.
        If Me.UcEvents.cmbValue.Text = "TRUE" Then
            nFireWhen = 1
        Else
            nFireWhen = 0
        End If

        ' Despite its name, sWhere is the SET list of the UPDATE. It ends with a comma, so the
        ' condition-specific columns below must follow it. Text values go through SQLPrepare,
        ' while Parent comes unquoted from the folder ID in txtFolder's Tag.
        sWhere = "EventName = '" & MarsCommon.SQLPrepare(Me.txtName.Text) & "'," & _
        "Parent =" & Me.txtFolder.Tag & "," & _
        "EventType = '" & MarsCommon.SQLPrepare(Me.UcEvents.cmbcondition.Text) & "'," & _
        "Status = " & Convert.ToInt32(Me.chkStatus.Checked) & "," & _
        "FireWhen = " & nFireWhen & "," & _
        "Description = '" & MarsCommon.SQLPrepare(Me.txtDesc.Text) & "'," & _
        "KeyWord = '" & MarsCommon.SQLPrepare(Me.txtKeyWord.Text) & "',"

        With Me.UcEvents

            Select Case .cmbcondition.Text.ToLower
                Case "file exists"
                    sWhere &= "FilePath ='" & MarsCommon.SQLPrepare(.txtPath.Text) & "'"
                Case "file has been modified"
                    sWhere &= "FilePath ='" & MarsCommon.SQLPrepare(.txtModPath.Text) & "'"
                Case "window is present"
                    sWhere &= "Search1 ='" & MarsCommon.SQLPrepare(.cmbWindowName.Text) & "'"
                Case "process exists"
                    sWhere &= "Search1 ='" & MarsCommon.SQLPrepare(.cmbProcess.Text) & "'"
                Case "database record exists"
                    Dim sDSN As String

                    With .UcDSN
                        ' Packs the DSN in the pipe format that EditSchedule splits when it loads:
                        ' index 0 is the DSN, 1 the user and 2 the password.
                        sDSN = .cmbDSN.Text & "|" & _
                                            .txtUserID.Text & "|" & _
                                            .txtPassword.Text & "|"
                    End With

                    sWhere &= "Search1 ='" & MarsCommon.SQLPrepare(sDSN) & "'," & _
                    "Search2 = '" & MarsCommon.SQLPrepare(.txtQuery.Text) & "'"
                Case "unread email is present"
                    sWhere &= "Search1 ='" & MarsCommon.SQLPrepare(.txtSubject.Text) & "'," & _
                    "Search2 ='" & MarsCommon.SQLPrepare(.txtMessage.Text) & "'," & _
                    "PopServer ='" & MarsCommon.SQLPrepare(.txtServer.Text) & "'," & _
                    "PopUserID ='" & MarsCommon.SQLPrepare(.txtUserID.Text) & "'," & _
                    "PopPassword ='" & MarsCommon.SQLPrepare(.txtPassword.Text) & "'," & _
                    "PopRemove = " & Convert.ToInt32(.chkRemove.Checked)
            End Select
        End With

        SQL = "UPDATE EventAttr SET " & sWhere & " WHERE EventID = " & Me.txtID.Text

        ' The links are rewritten only if the UPDATE reports success. All existing rows for this
        ' event are deleted, and one row is inserted per list item.
        If oData._WriteData(SQL) = True Then

            nCount = 1

            sCols = "ID,EventID,ScheduleID,ScheduleType"

            oData._WriteData("DELETE FROM EventSchedule WHERE EventID =" & Me.txtID.Text)

            For Each oItem As ListViewItem In lsvSchedules.Items

                ' A tag of "Package:7" gives nID 7 and type "Package".
                Dim nID As Integer = oItem.Tag.Split(":")(1)
                Dim type As String = oItem.Tag.Split(":")(0)

                ' The + is evaluated before the &, so nCount is added to the _CreateDataID result
                ' before the values are joined. nCount starts at 1 and rises with each successful
                ' insert.
                sVals = oData._CreateDataID + nCount & "," & _
                    Me.txtID.Text & "," & _
                    nID & ",'" & _
                    type & "'"

                sSQL = "INSERT INTO EventSchedule(" & sCols & ")" & _
                " VALUES(" & sVals & ")"

                ' The first failed insert ends the loop. Rows already inserted stay, and the later
                ' items are not written.
                If oData._WriteData(sSQL) = False Then
                    Exit For
                Else
                    nCount += 1
                End If
            Next
        End If

        ' Apply is disabled once the writes have been attempted. A failed check returns earlier,
        ' so Apply stays enabled in that case.
        Me.cmdApply.Enabled = False
    End Sub

    ''' <summary>
    ''' _GetFolder returns the folder name at index 0 and its ID at index 1. An empty name or
    ''' "Desktop" leaves the current folder unchanged. The ReDim array is replaced by the returned
    ''' one.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolders As frmFolders = New frmFolders
        Dim sPath() As String

        ReDim sPath(1)

        sPath = oFolders._GetFolder("Please select the folder")

        If sPath(0) = "" Or sPath(0) = "Desktop" Then
            Exit Sub
        Else
            Me.txtFolder.Text = sPath(0)
            Me.txtFolder.Tag = sPath(1)
        End If
    End Sub

    ''' <summary>
    ''' Runs the Apply handler directly, closes the form once it returns with no failed check, and
    ''' then refreshes the view of the current main window.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.cmdApply.Enabled = True
        Me.cmdApply_Click(sender, e)

        ' A failed check leaves Apply enabled, so the form stays open for the input to be corrected.
        If Me.cmdApply.Enabled Then Return

        Me.Close()

        Dim oUI As clsMarsUI = New clsMarsUI
        oUI._RefreshView(oWindow(nWindowCurrent))
    End Sub

    ''' <summary>
    ''' This also fires when EditSchedule sets the name, so Apply is already enabled right after a
    ''' load.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Fires when cmdLoc or EditSchedule sets the folder, which enables Apply and clears any folder
    ''' error.
    ''' </summary>
    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        Me.cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub NavBarItem3_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        Me.grpTasks.BringToFront()
        Me.Label1.Text = "Custom Tasks"
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on the button being cleared as well as the one being set. Testing
    ''' Checked means the history is redrawn once per switch. Any error while drawing is ignored.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        Try
            If Me.optAsc.Checked Then
                Dim oHist As clsMarsEvent

                oHist = New clsMarsEvent

                oHist.DrawEventHistory(Me.tvHistory, Me.txtID.Text, "ASC")
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Mirrors the ascending handler: it redraws the same event's history in descending order only
    ''' when this button becomes checked.
    ''' </summary>
    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        Try
            If Me.optDesc.Checked Then
                Dim oHist As clsMarsEvent

                oHist = New clsMarsEvent

                oHist.DrawEventHistory(Me.tvHistory, Me.txtID.Text, "DESC")
            End If
        Catch : End Try
    End Sub
End Class
