' Builds and fills the folder navigation UI for a scheduling database, reading everything through
' clsMarsData recordsets. It shows tree views of folders, packages, reports, automations and smart
' folders, and list views of whatever node is selected. Every node and list item gets a "Type:ID"
' tag such as "Folder:12" or "Report:7"; later calls split that tag on the colon to get the ID
' back, so the tag format ties tree building, list opening and view switching together. When
' gRole, compared in lower case, is not "administrator", queries are narrowed to IDs listed in
' UserView for gUser. The class also deletes schedules and folders across their related tables,
' wraps registry reads and writes, and drives combo-box autocompletion and the status-bar progress
' items.
Imports Microsoft.Win32
Imports ADODB
Imports System.IO

Public Class clsMarsUI
    ''' <summary>
    ''' Shared data-access object used by every query and delete here; _BuildTree, _AddChildren,
    ''' _CreateDeskTop and _OpenWindow replace it with a fresh instance before querying, so it is
    ''' not a fixed connection holder.
    ''' </summary>
    Dim oData As New clsMarsData

    ''' <summary>
    ''' Rebuilds the whole folder tree: a single "Desktop" root, the top-level folders under it,
    ''' each folder's subtree filled recursively by _AddChildren, and then the smart folders as
    ''' extra roots when ShowSmart is True. AllDetail is passed through so reports and automations
    ''' appear as leaves as well. Any runtime error jumps to L0 and is shown in a message box,
    ''' leaving the tree partly built.
    ''' </summary>
    Sub _BuildTree(ByVal oTree As TreeView, Optional ByVal AllDetail As Boolean = False, Optional ByVal ShowSmart As Boolean = True)
        On Error GoTo L0

        Dim oRs As ADODB.Recordset
        Dim oParent As TreeNode
        Dim nFolderID As String
        Dim sSQL As String
        Dim sUser As String
        Dim oStartNode As TreeNode

        oTree.Nodes.Clear()
        oTree.HideSelection = False
        oTree.ShowLines = False
        oTree.ShowRootLines = False


        ' Top-level folders are those with Parent = 0, which matches the 0 in the Desktop tag
        ' "Desktop:0"; a folder is therefore a child of the desktop exactly when its Parent column
        ' is 0.
        sSQL = "SELECT FolderName, FolderID FROM Folders WHERE Parent = 0"

        ' Non-administrators see only folders whose FolderID has a UserView row for gUser; single
        ' quotes in gUser are doubled so that a name like O'Neil stays inside the string literal.
        If gRole.ToLower <> "administrator" Then
            sUser = " AND FolderID IN (SELECT FolderID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        sSQL = sSQL & " ORDER BY FolderName"

        ' The Desktop node is added first, so it is always Nodes(0), which the Expand call below
        ' and _RefreshView both rely on.
        oStartNode = New TreeNode
        oStartNode.Text = "Desktop"
        oStartNode.Tag = "Desktop:0"
        oStartNode.ImageIndex = 0
        oTree.Nodes.Add(oStartNode)

        oData = New clsMarsData
        oRs = oData._GetData(sSQL)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False
                nFolderID = oRs.Fields("FolderID").Value

                ' Folder tags use "Folder:" plus the ID; _AddChildren reads the ID back from this
                ' tag, so the prefix and colon must stay in this form.
                oParent = oStartNode.Nodes.Add(oRs.Fields("FolderName").Value)
                oParent.Tag = "Folder:" & nFolderID
                oParent.ImageIndex = 1
                oParent.SelectedImageIndex = 2

                ' Recursion happens before MoveNext, so the tree is filled depth-first; each
                ' _AddChildren call works on its own local recordset, which leaves this loop's
                ' recordset untouched.
                _AddChildren(oParent, AllDetail)

                oRs.MoveNext()
            Loop

            oRs.Close()

        End If

        ' Smart folders are appended here as further root nodes after Desktop, in the same tree,
        ' because ClearAll is False.
        If ShowSmart = True Then _AddSmartFolders(oTree, False)

        oTree.Nodes(0).Expand()

        Return

L0:
        MsgBox(Err.Description)

    End Sub

    ''' <summary>
    ''' Adds one root node per SmartFolders row, ordered by SmartName and tagged "SmartFolder:" plus
    ''' its SmartID, all with image 5. With ClearAll True the tree is emptied first, which is how
    ''' _RefreshView fills a separate smart-folder tree; with False the nodes are appended after
    ''' whatever is already there.
    ''' </summary>
    Sub _AddSmartFolders(ByVal oTree As TreeView, ByVal ClearAll As Boolean)
        Dim data As ADODB.Recordset = New ADODB.RecordsetClass
        Dim root As TreeNode
        Dim sSQL As String
        Dim sUser As String

        If ClearAll = True Then oTree.Nodes.Clear()

        sSQL = "SELECT * FROM SmartFolders"

        ' SmartFolders has no other WHERE clause, so the user restriction starts with WHERE here
        ' rather than AND.
        If gRole.ToLower <> "administrator" Then
            sUser = " WHERE SmartID IN (SELECT SmartID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        sSQL = sSQL & " ORDER BY SmartName"

        data = oData._GetData(sSQL)

        ' The EOF check is only an early skip; an empty recordset adds no nodes and is still
        ' closed below.
        If data Is Nothing = False AndAlso data.EOF = False Then

            Do While data.EOF = False
                root = New TreeNode

                root.Text = data("smartname").Value
                root.Tag = "SmartFolder:" & data("smartid").Value
                root.SelectedImageIndex = 5
                root.ImageIndex = 5

                oTree.Nodes.Add(root)

                data.MoveNext()
            Loop
        End If

        If data IsNot Nothing Then data.Close()
    End Sub

    ''' <summary>
    ''' Fills one folder node's children, in this order: subfolders (recursively), packages, and,
    ''' only when AllDetail is True, reports and automations. Every child gets a "Type:ID" tag.
    ''' Packages pick their icon pair from the schedule Status: 1 gives images 3/4 and any other
    ''' value gives 9/10.
    ''' </summary>
    Sub _AddChildren(ByVal oParent As TreeNode, Optional ByVal AllDetail As Boolean = False)
        ' The parent ID is taken from the parent's tag by GetDelimitedWord at position 2 with ":"
        ' as the delimiter; for the Desktop node "Desktop:0" this gives 0, and for "Folder:12" it
        ' gives 12.
        Dim nParentID As Integer = GetDelimitedWord(oParent.Tag, 2, ":")
        Dim MyData As ADODB.Recordset
        Dim nID As String
        Dim oChild As TreeNode
        Dim sSQL As String
        Dim sUser As String

        'add folder children to the tree
        sSQL = "SELECT FolderName, FolderID FROM Folders WHERE Parent = " & nParentID

        If gRole.ToLower <> "administrator" Then
            sUser = " AND FolderID IN (SELECT FolderID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        sSQL = sSQL & " ORDER BY FolderName"

        ' oData is replaced on every call, including recursive ones, so after the subfolder loop
        ' the package query below runs on the instance created by the deepest call made last.
        oData = New clsMarsData
        MyData = oData._GetData(sSQL)

        If MyData Is Nothing = False Then
            Do While MyData.EOF = False
                nID = MyData.Fields("FolderID").Value

                oChild = oParent.Nodes.Add(MyData.Fields("FolderName").Value)
                oChild.Tag = "Folder:" & nID
                oChild.ImageIndex = 1
                oChild.SelectedImageIndex = 2

                ' Recursing per folder row builds nested folders to any depth; the recursion ends
                ' on a folder that has no subfolders.
                _AddChildren(oChild, AllDetail)

                MyData.MoveNext()
            Loop

            MyData.Close()
        End If

        'add package children to the tree
        sSQL = "SELECT PackageAttr.PackID, PackageName, Status FROM PackageAttr " & _
        "INNER JOIN ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID WHERE Parent = " & nParentID

        ' The package query joins ScheduleAttr, so a package with no schedule row is not listed in
        ' the tree.
        If gRole.ToLower <> "administrator" Then
            sUser = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If


        MyData = oData._GetData(sSQL)

        If MyData Is Nothing = False Then

            Do While MyData.EOF = False

                nID = MyData.Fields("PackID").Value

                oChild = oParent.Nodes.Add(MyData.Fields("PackageName").Value)
                oChild.Tag = "Package:" & nID

                ' Status 1 gives the 3/4 image pair; any other value, including 0, gives 9/10.
                If MyData.Fields("status").Value = 1 Then
                    oChild.ImageIndex = 3
                    oChild.SelectedImageIndex = 4
                Else
                    oChild.ImageIndex = 9
                    oChild.SelectedImageIndex = 10
                End If

                MyData.MoveNext()

            Loop


            MyData.Close()
        End If

        ' Reports and automations are added as leaves only when AllDetail is set, so the default
        ' tree shows folders and packages alone.
        If AllDetail = True Then
            'add report children to the tree
            sSQL = "SELECT ReportID, ReportTitle FROM ReportAttr WHERE Parent = " & nParentID

            ' These two queries use a ? placeholder and go through Execute with gUser, instead of
            ' splicing the quoted user name into the SQL as the other queries do; gUser is passed
            ' even for administrators, when the SQL has no placeholder.
            If gRole.ToLower <> "administrator" Then sSQL &= " AND ReportID IN (SELECT ReportID FROM UserView WHERE UserID = ?)"

            MyData = Execute(sSQL, gUser)

            If MyData Is Nothing = False Then
                Do While MyData.EOF = False

                    Dim nName As String = MyData.Fields("ReportID").Value

                    oChild = oParent.Nodes.Add(MyData.Fields("ReportTitle").Value)
                    oChild.Tag = "Report:" & nName
                    oChild.ImageIndex = 6
                    oChild.SelectedImageIndex = 6

                    MyData.MoveNext()
                Loop

                MyData.Close()
            End If


            'add automation children to the tree
            sSQL = "SELECT AutoID, AutoName FROM AutomationAttr WHERE Parent = " & nParentID

            If gRole.ToLower <> "administrator" Then sSQL &= " AND AutoID IN (SELECT AutoID FROM UserView WHERE UserID = ?)"

            MyData = Execute(sSQL, gUser)

            If MyData Is Nothing = False Then
                Do While MyData.EOF = False

                    Dim AutoName As String = MyData.Fields("AutoID").Value

                    oChild = oParent.Nodes.Add(MyData.Fields("autoname").Value)
                    oChild.Tag = "Automation:" & AutoName
                    oChild.ImageIndex = 7
                    oChild.SelectedImageIndex = 7

                    MyData.MoveNext()
                Loop


                MyData.Close()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Fills a list view with the items matched by one smart folder. The window caption is set from
    ''' the folder name, then _SmartQueryBuilder returns four queries whose positions mean reports,
    ''' packages, automations and events. Each result row becomes a ListViewItem with a matching tag
    ''' and icon. When the saved view style is "Details", the list is switched to Details and each
    ''' item gets frequency, next run and owner sub-items. Any error jumps to L0, which still resets
    ''' the progress bar.
    ''' </summary>
    Public Sub _OpenSmartFolder(ByVal nID As Integer, ByVal oList As ListView)
        On Error GoTo L0
        Dim i As Integer
        Dim o As ListViewItem
        Dim oUI As New clsMarsUI
        Dim Value As String
        Dim sQueries() As String
        Dim s As String
        Dim oRs As ADODB.Recordset

        ' Reads the stored view style from the sKey registry path under LocalMachine; "LargeIcon"
        ' is the fallback when the key or value is missing.
        Value = oUI._ReadRegistry(Registry.LocalMachine, sKey, "WindowViewStyle", "LargeIcon")

        '''''this opens up a smartfolder and populates the list
        oRs = oData._GetData("SELECT * FROM SmartFolders WHERE SmartID =" & nID)

        If oRs Is Nothing = False Then
            ' oWindow(nWindowCurrent) is the window whose caption becomes the smart folder's name;
            ' an unknown SmartID leaves the caption unchanged.
            If oRs.EOF = False Then oWindow(nWindowCurrent).Text = oRs("smartname").Value
            oRs.Close()
        End If

        _BusyProgress(10, "Generating queries for action...")
        ' The returned array always has four slots, 0 to 3, in the fixed order reports, packages,
        ' automations, events; a slot is an empty string when that type has no usable criteria.
        sQueries = _SmartQueryBuilder(nID)

        oList.Items.Clear()

        ' i counts slots and is incremented below for every slot, empty or not, so Case i stays
        ' matched to the slot's item type even when an earlier query was skipped.
        For Each s In sQueries
            If s.Length > 0 Then
                _BusyProgress(65, "Retrieving query data...")
                oRs = oData._GetData(s)

                If oRs Is Nothing = False Then
                    Do While oRs.EOF = False
                        _BusyProgress(90, "Adding items to smart folder...")
                        Select Case i
                            Case 0
                                o = New ListViewItem
                                o.Text = oRs("reporttitle").Value
                                ' The table-qualified field name is used because the SELECT *
                                ' query joins ReportAttr to ScheduleAttr and both tables carry a
                                ' ReportID column.
                                o.Tag = "Report:" & oRs("reportattr.reportid").Value


                                If oRs("status").Value = 1 Then
                                    o.ImageIndex = 1
                                Else
                                    o.ImageIndex = 3
                                End If

                                ' Value holds the registry string; only the exact text "Details"
                                ' switches the list to Details and adds the three sub-items, so
                                ' the columns must already exist, as _SetViewStyle sets them up.
                                If Value = "Details" Then
                                    oList.View = View.Details
                                    o.SubItems.Add(oRs("frequency").Value)
                                    o.SubItems.Add(Convert.ToString(oRs("nextrun").Value))
                                    o.SubItems.Add(oRs("owner").Value)
                                End If

                            Case 1
                                o = New ListViewItem
                                o.Text = oRs("packagename").Value
                                o.Tag = "Package:" & oRs("packageattr.packid").Value

                                If oRs("status").Value = 1 Then
                                    o.ImageIndex = 2
                                Else
                                    o.ImageIndex = 4
                                End If

                                If Value = "Details" Then
                                    oList.View = View.Details
                                    o.SubItems.Add(oRs("frequency").value)
                                    o.SubItems.Add(Convert.ToString(oRs("nextrun").Value))
                                    o.SubItems.Add(oRs("owner").Value)
                                End If

                            Case 2
                                o = New ListViewItem
                                o.Text = oRs("autoname").Value
                                o.Tag = "Automation:" & oRs("automationattr.autoid").Value

                                If oRs("status").Value = 1 Then
                                    o.ImageIndex = 5
                                Else
                                    o.ImageIndex = 6
                                End If

                                If Value = "Details" Then
                                    oList.View = View.Details
                                    o.SubItems.Add(oRs("frequency").Value)
                                    o.SubItems.Add(Convert.ToString(oRs("nextrun").Value))
                                    o.SubItems.Add(oRs("owner").Value)
                                End If

                            Case 3
                                o = New ListViewItem
                                o.Text = oRs("eventname").Value
                                o.Tag = "Event:" & oRs("eventid").Value

                                If oRs("status").Value = 1 Then
                                    o.ImageIndex = 9
                                Else
                                    o.ImageIndex = 10
                                End If

                                If Value = "Details" Then
                                    oList.View = View.Details
                                    ' Events have no schedule row in this query, so the Frequency
                                    ' column gets the fixed text "Event-Based" and Next Run gets
                                    ' "_".
                                    o.SubItems.Add("Event-Based")
                                    o.SubItems.Add("_")
                                    o.SubItems.Add(RemoveNull(oRs("owner").Value))
                                End If
                        End Select

                        ' o keeps the item from the previous row when no Case matches, but i only
                        ' runs from 0 to 3 because the array has four slots, so every row creates
                        ' a new item first.
                        If o Is Nothing = False Then oList.Items.Add(o)

                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                End If
            End If
            i += 1
        Next

        ' Passing Finish resets the progress bar and status text once all four queries are done.
        _BusyProgress(100, "Closing...", True)
        Exit Sub
L0:
        _BusyProgress(100, "Closing...", True)
    End Sub

    ''' <summary>
    ''' Turns one smart folder's stored criteria into four SELECT statements, for reports, packages,
    ''' automations and events. Each SmartFolderAttr row gives a column name and a criteria
    ''' fragment, and is rendered as "column criteria". Every row goes into the report filter; each
    ''' other type keeps only the columns it understands. The fragments are joined with AND when
    ''' SmartType is "All" and with OR for any other value. Example with type "All" and rows
    ''' (Status, "= '1'") and (ScheduleName, "LIKE 'Sales%'"): the report WHERE clause becomes
    ''' "Status = 1 AND ReportTitle LIKE 'Sales%'".
    ''' </summary>
    Public Function _SmartQueryBuilder(ByVal SmartID As Integer) As String()

        Dim sAllAndControls() As String
        Dim sPackageNormalOrControls() As String
        Dim sAutomationNormalOrControls() As String
        Dim sEventNormalOrControls() As String

        Dim sColumnNames() As String
        Dim sCriteria() As String

        Dim nArray As Integer = 0
        Dim nCount As Integer
        Dim oRs As ADODB.Recordset
        Dim sCon As String
        Dim sSQl As String
        Dim nSmartID As Integer

        ' Slots 0 to 3 are reports, packages, automations and events; _OpenSmartFolder depends on
        ' this order.
        Dim sWhere(3) As String

        Dim sRepFinalString As String
        Dim sPackFinalString As String
        Dim sAutoFinalString As String
        Dim sEventFinalString As String
        Dim sType As String

        sSQl = "SELECT * FROM SmartFolders WHERE SmartID =" & SmartID

        oRs = oData._GetData(sSQl)

        If oRs Is Nothing = False And oRs.EOF = False Then
            nCount = 0
            nSmartID = oRs("smartid").Value
            sType = oRs("smarttype").Value

            sSQl = "SELECT * FROM SmartFolderAttr WHERE SmartID = " & nSmartID

            Dim oRs2 As ADODB.Recordset

            oRs2 = oData._GetData(sSQl)

            If oRs2 Is Nothing = False Then
                Do While oRs2.EOF = False

                    ' Both arrays grow one element per row, so sColumnNames(n) and sCriteria(n)
                    ' always describe the same attribute row.
                    ReDim Preserve sColumnNames(nCount)
                    ReDim Preserve sCriteria(nCount)

                    sColumnNames(nCount) = oRs2("smartcolumn").Value
                    sCriteria(nCount) = oRs2("smartcriteria").Value

                    oRs2.MoveNext()


                    nCount += 1

                Loop
            End If

            oRs2.Close()
        End If

        oRs.Close()

        Dim X As Integer

        ' The report filter takes every attribute row and uses X directly as its index, so its
        ' length always equals the number of rows.
        For X = 0 To sColumnNames.GetUpperBound(0)
            ReDim Preserve sAllAndControls(X)

            Dim colname As String = sColumnNames(X).ToLower

            Select Case colname
                Case "status"
                    ' For Status the criteria's single quotes are stripped so "= '1'" becomes "=
                    ' 1", a numeric comparison; the same stripping is repeated for each type
                    ' below.
                    sAllAndControls(X) = sColumnNames(X) & " " & sCriteria(X).Replace("'", String.Empty)
                Case "schedulename"
                    ' "schedulename" is a generic column name that each type maps to its own name
                    ' column: ReportTitle here, then PackageName, AutoName and EventName below.
                    sAllAndControls(X) = "ReportTitle " & sCriteria(X)
                Case Else

                    sAllAndControls(X) = sColumnNames(X) & " " & sCriteria(X)
            End Select


        Next

        ''''sorting out package controls
        For X = 0 To sColumnNames.GetUpperBound(0)

            Dim colname As String = sColumnNames(X).ToLower

            Select Case colname

                ' Only these columns, plus Status and ScheduleName, go into the package filter;
                ' any other attribute is left out of the package query rather than producing an
                ' invalid column.
                Case "frequency", "startdate", "enddate", "nextrun", "starttime", "destinationtype", _
                    "sendto", "cc", "bcc", "subject", "message", "printername", "ftpserver", "ftpusername", _
                    "description", "keyword"

                    ReDim Preserve sPackageNormalOrControls(nArray)

                    sPackageNormalOrControls(nArray) = sColumnNames(X) & " " & sCriteria(X)

                    nArray += 1

                Case "status"
                    ReDim Preserve sPackageNormalOrControls(nArray)

                    sPackageNormalOrControls(nArray) = sColumnNames(X) & " " & sCriteria(X).Replace("'", String.Empty)
                    nArray += 1

                Case "schedulename"
                    ReDim Preserve sPackageNormalOrControls(nArray)

                    sPackageNormalOrControls(nArray) = "PackageName " & sCriteria(X)
                    nArray += 1
            End Select
        Next

        ' nArray is the fill position of the array currently being built, so it is reset to 0
        ' before each type's pass.
        nArray = 0

        ''''sorting out automation controls
        For X = 0 To sColumnNames.GetUpperBound(0)

            Dim colname As String = sColumnNames(X).ToLower

            Select Case colname

                Case "frequency", "startdate", "enddate", "nextrun", "starttime", "description", "keyword"

                    ReDim Preserve sAutomationNormalOrControls(nArray)

                    sAutomationNormalOrControls(nArray) = sColumnNames(X) & " " & sCriteria(X)

                    nArray += 1

                Case "schedulename"
                    ReDim Preserve sAutomationNormalOrControls(nArray)

                    sAutomationNormalOrControls(nArray) = "AutoName " & sCriteria(X)
                    nArray += 1

                Case "status"
                    ReDim Preserve sAutomationNormalOrControls(nArray)

                    sAutomationNormalOrControls(nArray) = sColumnNames(X) & " " & sCriteria(X).Replace("'", String.Empty)
                    nArray += 1
            End Select
        Next

        ' Events only take Description, Keyword, ScheduleName and Status, because the event query
        ' reads EventAttr alone with no ScheduleAttr join.
        nArray = 0

        ''''sorting out event controls
        For X = 0 To sColumnNames.GetUpperBound(0)

            Dim colname As String = sColumnNames(X).ToLower


            Select Case colname
                Case "description", "keyword"
                    ReDim Preserve sEventNormalOrControls(nArray)

                    sEventNormalOrControls(nArray) = sColumnNames(X) & " " & sCriteria(X)
                    nArray += 1
                Case "schedulename"
                    ReDim Preserve sEventNormalOrControls(nArray)

                    sEventNormalOrControls(nArray) = "EventName " & sCriteria(X)
                    nArray += 1
                Case "status"
                    ReDim Preserve sEventNormalOrControls(nArray)

                    sEventNormalOrControls(nArray) = sColumnNames(X) & " " & sCriteria(X).Replace("'", String.Empty)
                    nArray += 1
            End Select
        Next

        ' The comparison is case-sensitive: only "All" gives AND; "all" or any other value gives
        ' OR.
        If sType = "All" Then
            sCon = " AND "
        Else
            sCon = " OR "
        End If

        ' If no attribute fit this type, its array is still Nothing and GetUpperBound throws; the
        ' Catch then leaves this slot as an empty string, which _OpenSmartFolder skips.
        Try
            ' The connector is added after every fragment except the last, so three fragments a,
            ' b, c give "a AND b AND c".
            For X = 0 To sAllAndControls.GetUpperBound(0)
                If X < sAllAndControls.GetUpperBound(0) Then
                    sRepFinalString = sRepFinalString & sAllAndControls(X) & sCon
                Else
                    sRepFinalString &= sAllAndControls(X)
                End If
            Next

            sWhere(0) = "SELECT * FROM ReportAttr INNER JOIN ScheduleAttr ON ReportAttr.ReportID = " & _
            "ScheduleAttr.ReportID WHERE " & sRepFinalString

            If gRole.ToLower <> "administrator" Then
                Dim sUser As String

                sUser = " AND ReportAttr.ReportID IN (SELECT ReportID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                sWhere(0) = sWhere(0) & sUser
            End If

        Catch
            sWhere(0) = String.Empty
        End Try

        sRepFinalString = String.Empty


        Try
            For X = 0 To sPackageNormalOrControls.GetUpperBound(0)
                If X < sPackageNormalOrControls.GetUpperBound(0) Then
                    sPackFinalString = sPackFinalString & sPackageNormalOrControls(X) & sCon
                Else
                    sPackFinalString &= sPackageNormalOrControls(X)
                End If
            Next

            sWhere(1) = "SELECT * FROM PackageAttr INNER JOIN ScheduleAttr ON PackageAttr.PackID = " & _
            "ScheduleAttr.PackID WHERE " & sPackFinalString

            If gRole.ToLower <> "administrator" Then
                Dim sUser As String

                sUser = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                sWhere(1) = sWhere(1) & sUser
            End If

        Catch
            sWhere(1) = String.Empty
        End Try

        sPackFinalString = String.Empty

        Try
            For X = 0 To sAutomationNormalOrControls.GetUpperBound(0)
                If X < sAutomationNormalOrControls.GetUpperBound(0) Then
                    sAutoFinalString = sAutoFinalString & sAutomationNormalOrControls(X) & sCon
                Else
                    sAutoFinalString &= sAutomationNormalOrControls(X)
                End If
            Next

            sWhere(2) = "SELECT * FROM AutomationAttr INNER JOIN ScheduleAttr ON AutomationAttr.AutoID = " & _
            "ScheduleAttr.AutoID WHERE " & sAutoFinalString

            If gRole.ToLower <> "administrator" Then
                Dim sUser As String

                sUser = " AND AutomationAttr.AutoID IN (SELECT AutoID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                sWhere(2) = sWhere(2) & sUser
            End If

        Catch
            sWhere(2) = String.Empty
        End Try

        sAutoFinalString = String.Empty

        Try
            For X = 0 To sEventNormalOrControls.GetUpperBound(0)
                If X < sEventNormalOrControls.GetUpperBound(0) Then
                    sEventFinalString = sEventFinalString & sEventNormalOrControls(X) & sCon
                Else
                    sEventFinalString &= sEventNormalOrControls(X)
                End If
            Next

            ' The event query has no join, so unlike the other three it needs no table-qualified
            ' IDs.
            sWhere(3) = "SELECT * FROM EventAttr WHERE " & sEventFinalString

            If gRole.ToLower <> "administrator" Then
                Dim sUser As String

                sUser = " AND EventAttr.EventID IN (SELECT EventID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                sWhere(3) = sWhere(3) & sUser
            End If
        Catch
            sWhere(3) = String.Empty
        End Try

        ' Each slot is either a complete SELECT or an empty string; no slot is left out of the
        ' array.
        Return sWhere
    End Function

    ''' <summary>
    ''' Lists the reports stored inside one package, found by PackID, each with image 1 and a
    ''' "Packed Report:" tag. The package ID comes from the clicked node's tag. No user filtering is
    ''' applied here, and the view style is left to the caller.
    ''' </summary>
    Public Sub _OpenPackage(ByVal oParent As TreeNode, ByVal olist As ListView)
        ''befor you call this sub, you should set the view style you want
        Dim nID As Integer = GetDelimitedWord(oParent.Tag, 2, ":")
        Dim oItem As ListViewItem
        Dim sSQL As String
        Dim oRs As ADODB.Recordset


        olist.Items.Clear()

        ' Reports belong to a package through ReportAttr.PackID rather than through Parent, which
        ' is why this query differs from the folder queries.
        sSQL = "SELECT ReportID, ReportTitle FROM ReportAttr WHERE PackID = " & nID

        oRs = oData._GetData(sSQL)

        If oRs Is Nothing = False Then

            Do While oRs.EOF = False

                oItem = olist.Items.Add(oRs.Fields("ReportTitle").Value, 1)
                oItem.Tag = "Packed Report:" & oRs.Fields("ReportID").Value

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills a list view with a folder's contents: subfolders, then reports, packages and
    ''' automations, then events, each with an image chosen from its status. For the Desktop (ID 0)
    ''' only subfolders and events are listed, because the scheduled-item queries sit inside the nID
    ''' &gt; 0 check. The caller sets the list's view style.
    ''' </summary>
    Public Sub _CreateDeskTop(ByVal oParent As TreeNode, ByVal oList As ListView)
        'if called you have to set the view of the listview
        Dim nID As Integer = GetDelimitedWord(oParent.Tag, 2, ":")
        Dim oItem As ListViewItem
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        Dim sUser As String

        'get folders
        oList.Items.Clear() 'remove any old items

        sSQL = "SELECT FolderID, FolderName FROM Folders WHERE Parent = " & nID

        If gRole.ToLower <> "administrator" Then
            sUser = " AND FolderID IN (SELECT FolderID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        oData = New clsMarsData
        oRs = oData._GetData(sSQL)

        If oRs Is Nothing = False Then

            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("FolderName").Value, 0)
                oItem.Tag = "Folder:" & oRs("FolderID").Value

                oRs.MoveNext()

            Loop

            oRs.Close()
        End If

        'get all reports in this folder
        If nID > 0 Then
            ' The join to ScheduleAttr supplies Status for the icon; reports without a schedule
            ' row do not appear.
            sSQL = "SELECT ReportAttr.ReportID, ReportAttr.ReportTitle, ScheduleAttr.Status, " & _
            "ReportAttr.Dynamic FROM ReportAttr INNER JOIN ScheduleAttr ON ReportAttr.ReportID = ScheduleAttr.ReportID WHERE Parent=" & nID

            If gRole.ToLower <> "administrator" Then
                sUser = " AND ReportAttr.ReportID IN (SELECT ReportID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                sSQL = sSQL & sUser
            End If

            oRs = oData._GetData(sSQL)

            If oRs Is Nothing = False Then
                Do While oRs.EOF = False

                    oItem = oList.Items.Add(oRs("ReportTitle").Value, 1)
                    oItem.Tag = "Report:" & oRs("ReportID").Value
                    Dim nDynamic As Integer

                    ' If Dynamic cannot be read as an integer, the report is treated as dynamic
                    ' (1), which selects the 7/8 icon pair instead of 1/3.
                    Try
                        nDynamic = RemoveNull(oRs("dynamic").Value)
                    Catch ex As Exception
                        nDynamic = 1
                    End Try

                    ' The icon depends on two flags: dynamic with status 1 gives 7, dynamic with
                    ' another status gives 8, non-dynamic gives 1 or 3 by the same status rule.
                    If nDynamic = 1 Then
                        If oRs("status").Value = 1 Then
                            oItem.ImageIndex = 7
                        Else
                            oItem.ImageIndex = 8
                        End If
                    Else
                        If oRs("status").Value = 1 Then
                            oItem.ImageIndex = 1
                        Else
                            oItem.ImageIndex = 3
                        End If
                    End If

                    oRs.MoveNext()
                Loop

                oRs.Close()

            End If

            'get all packages in this folder
            sSQL = "SELECT ScheduleAttr.Status, PackageAttr.PackID, PackageAttr.PackageName FROM " & _
            "ScheduleAttr INNER JOIN PackageAttr ON ScheduleAttr.PackID = PackageAttr.PackID WHERE Parent=" & nID

            If gRole.ToLower <> "administrator" Then
                sUser = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                sSQL = sSQL & sUser
            End If

            oRs = oData._GetData(sSQL)

            If oRs Is Nothing = False Then
                Do While oRs.EOF = False

                    ' The image index given to Add is overwritten just below by the status check,
                    ' so the status alone decides the icon.
                    oItem = oList.Items.Add(oRs("PackageName").Value, 2)
                    oItem.Tag = "Package:" & oRs("PackID").Value

                    If oRs("status").Value = 1 Then
                        oItem.ImageIndex = 2
                    Else
                        oItem.ImageIndex = 4
                    End If

                    oRs.MoveNext()
                Loop

                oRs.Close()

            End If

            'get all automations in this folder
            sSQL = "SELECT ScheduleAttr.Status, AutomationAttr.AutoID, AutomationAttr.AutoName FROM " & _
            "ScheduleAttr INNER JOIN AutomationAttr ON AutomationAttr.AutoID = ScheduleAttr.AutoID WHERE " & _
            "Parent =" & nID

            If gRole.ToLower <> "administrator" Then
                sUser = " AND AutomationAttr.AutoID IN (SELECT AutoID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                sSQL = sSQL & sUser
            End If

            oRs = oData._GetData(sSQL)

            If oRs Is Nothing = False Then
                Do While oRs.EOF = False

                    oItem = oList.Items.Add(oRs("autoname").Value, 5)
                    oItem.Tag = "Automation:" & oRs("AutoID").Value

                    If oRs("status").Value = 1 Then
                        oItem.ImageIndex = 5
                    Else
                        oItem.ImageIndex = 6
                    End If

                    oRs.MoveNext()
                Loop

                oRs.Close()

            End If
        End If

        'get all events in this folder
        sSQL = "SELECT * FROM EventAttr WHERE Parent = " & nID

        ' Events are listed for every folder, the Desktop included, because this query sits
        ' outside the nID > 0 check.
        If gRole.ToLower <> "administrator" Then
            sUser = " AND EventAttr.EventID IN (SELECT EventID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        oRs = oData._GetData(sSQL)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("eventname").Value)
                oItem.Tag = "Event:" & oRs("eventid").Value

                If oRs("status").Value = 1 Then
                    oItem.ImageIndex = 9
                Else
                    oItem.ImageIndex = 10
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()

        End If

    End Sub

    ''' <summary>
    ''' Plain list of a folder's subfolders and reports, with fixed images 0 and 1 and no status
    ''' icons, packages, automations or events.
    ''' </summary>
    Public Sub _OpenWindow(ByVal nFolderID As Integer, ByVal oList As ListView)
        Dim oItem As ListViewItem
        Dim sSQL As String
        Dim oRs As ADODB.Recordset

        oList.Items.Clear()

        'get folders
        sSQL = "SELECT FolderID, FolderName FROM Folders WHERE Parent = " & nFolderID

        ' As in _AddChildren, the user restriction here is a ? placeholder filled through Execute
        ' with gUser.
        If gRole.ToLower <> "administrator" Then sSQL &= " AND FolderID IN (SELECT FolderID FROM UserView WHERE UserID = ?)"

        oData = New clsMarsData
        oRs = Execute(sSQL, gUser)

        If oRs Is Nothing = False Then

            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("FolderName").Value, 0)
                oItem.Tag = "Folder:" & oRs("FolderID").Value

                oRs.MoveNext()

            Loop

            oRs.Close()
        End If

        'get all reports in this folder
        sSQL = "SELECT ReportID, ReportTitle FROM ReportAttr WHERE Parent = " & nFolderID

        If gRole.ToLower <> "administrator" Then sSQL &= " AND ReportID IN (SELECT ReportID FROM UserView WHERE UserID = ?)"

        oRs = Execute(sSQL, gUser)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("ReportTitle").Value, 1)
                oItem.Tag = "Report:" & oRs("ReportID").Value

                oRs.MoveNext()
            Loop

            oRs.Close()

        End If

    End Sub

    ''' <summary>
    ''' Recursively searches below oSearchNode for a node whose Text equals sSearch, expanding the
    ''' match and its parent and selecting it in oTree. Exit For only ends the current level, so
    ''' outer levels keep scanning and a later node with the same text can replace the selection. A
    ''' node whose text matches is not searched inside.
    ''' </summary>
    Public Sub _FindNode(ByVal sSearch As String, ByVal oTree As TreeView, ByVal oSearchNode As TreeNode)
        Dim oNode As TreeNode


        For Each oNode In oSearchNode.Nodes
            If oNode.Text = sSearch Then
                oSearchNode.Expand()

                oNode.Expand()

                oTree.SelectedNode = oNode
                ' Matching is exact and case-sensitive, since it compares Text with =;
                ' _RefreshView uses this to reselect a node by its caption.
                Exit For
            ElseIf oNode.GetNodeCount(False) > 0 Then
                _FindNode(sSearch, oTree, oNode)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Clears any error icon that ErrProv shows beside the given control by setting its message to
    ''' an empty string.
    ''' </summary>
    Public Sub _ResetError(ByVal oSender As Object, ByVal ErrProv As ErrorProvider)
        ErrProv.SetError(oSender, "")
    End Sub


    ''' <summary>
    ''' Returns the registry value ValueName under ParentKey\SubKey, or the caller's original Value
    ''' when the key or value is missing or any exception occurs. Example: reading "WindowViewStyle"
    ''' with "LargeIcon" returns "LargeIcon" if it was never saved.
    ''' </summary>
    Public Function _ReadRegistry(ByVal ParentKey As RegistryKey, _
                                    ByVal SubKey As String, ByVal ValueName As String, _
                                    ByRef Value As Object) As Object
        Dim oKey As RegistryKey
        Dim sDefaultValue As Object

        ' The default is copied before Value is overwritten, because Value is ByRef and the read
        ' below replaces the caller's variable, with Nothing when the value is absent.
        sDefaultValue = Value

        Try
            ' The key is opened for writing even though only GetValue follows, so a key the
            ' process may read but not write also ends in the Catch and returns the default.
            oKey = ParentKey.OpenSubKey(SubKey, True)
            If oKey Is Nothing Then
                Return sDefaultValue
            Else
                Value = oKey.GetValue(ValueName)
                oKey.Close()

                If Value Is Nothing Then
                    Return sDefaultValue
                Else
                    Return Value
                End If
            End If

        Catch ex As Exception
            Return sDefaultValue
        End Try

    End Function
    ''' <summary>
    ''' Removes one value from ParentKey\SubKey. Returns False when the key cannot be opened, True
    ''' when the delete ran, including when the value did not exist, since DeleteValue is called
    ''' with throwOnMissingValue False. Other failures are shown in a message box and return False.
    ''' </summary>
    Public Function _DeleteRegistry(ByVal ParentKey As RegistryKey, _
                                     ByVal SubKey As String, ByVal ValueName As String) As Boolean
        Dim oKey As RegistryKey

        Try
            oKey = ParentKey.OpenSubKey(SubKey, True)
            If oKey Is Nothing Then Return False Else oKey.DeleteValue(ValueName, False)
            oKey.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes Value under ParentKey\SubKey, creating the subkey when it cannot be opened. Returns
    ''' True on success; any exception is shown in a message box and gives False. Because Value is
    ''' ByRef, a Nothing passed in is changed to "" in the caller's variable as well.
    ''' </summary>
    Public Function _SaveRegistry(ByVal ParentKey As RegistryKey, _
                                    ByVal SubKey As String, ByVal ValueName As String, _
                                    ByRef Value As Object) As Boolean
        Dim oKey As RegistryKey
        ' SetValue cannot store Nothing, so a missing value is saved as an empty string.
        If Value Is Nothing Then Value = ""

        Dim sDefaultValue As Object = Value


        Try
            ' OpenSubKey returns Nothing for a missing key, and CreateSubKey then makes it, so the
            ' first save of a setting also creates its key path.
            oKey = ParentKey.OpenSubKey(SubKey, True)
            If oKey Is Nothing Then
                oKey = ParentKey
                oKey = oKey.CreateSubKey(SubKey)
            End If
            oKey.SetValue(ValueName, Value)
            oKey.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the whole text of the file at sPath, or "" on any error such as a missing or locked
    ''' file, so an empty file and a failed read give the same result.
    ''' </summary>
    Public Function _ReadTextFile(ByVal sPath As String) As String

        On Error GoTo L0

        Dim oRead As StreamReader
        Dim sResult As String

        oRead = New StreamReader(sPath)

        sResult = oRead.ReadToEnd

        oRead.Close()

        Return sResult

L0:
        Return ""
    End Function

    ''' <summary>
    ''' Deletes an event's EventAttr row and its EventSchedule rows, using the same "EventID ="
    ''' criteria for both.
    ''' </summary>
    Public Sub _DeleteEvent(ByVal nEventID As Integer)

        Dim sCrit As String
        Dim sSQL As String

        sCrit = " WHERE EventID =" & nEventID

        sSQL = "DELETE FROM EventAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM EventSchedule " & sCrit

        oData._WriteData(sSQL)

    End Sub

    ''' <summary>
    ''' Deletes a report and its related rows across the scheduling tables. nPackID defaults to 0
    ''' for a report that stands alone; a packaged report needs its package ID, because ReportAttr,
    ''' ScheduleAttr, DestinationAttr and BlankReportAlert are matched on both ReportID and PackID.
    ''' The other tables are matched on ReportID alone.
    ''' </summary>
    Public Sub _DeleteReport(ByVal nReportID As Integer, Optional ByVal nPackID As Integer = 0)
        Dim sCrit As String
        Dim sSQL As String
        Dim nScheduleID As Integer
        Dim oRs As ADODB.Recordset

        sCrit = " WHERE ReportID = " & nReportID & " AND PackID = " & nPackID

        sSQL = "DELETE FROM ReportAttr " & sCrit

        oData._WriteData(sSQL)

        ' The ScheduleID must be read before ScheduleAttr is deleted below, because Tasks rows are
        ' found only through it; if no schedule row exists it stays 0.
        oRs = oData._GetData("SELECT ScheduleID FROM ScheduleAttr " & sCrit)

        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            nScheduleID = oRs(0).Value
        End If

        If oRs Is Nothing = False Then oRs.Close()

        sSQL = "DELETE FROM Tasks WHERE ScheduleID = " & nScheduleID

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM ScheduleAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM ReportParameter WHERE ReportID = " & nReportID

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM DestinationAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM BlankReportAlert " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM UserView WHERE ReportID = " & nReportID

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM DynamicAttr WHERE ReportID = " & nReportID

        oData._WriteData(sSQL)


        sSQL = "DELETE FROM DynamicLink WHERE ReportID = " & nReportID

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM PrinterAttr WHERE ReportID = " & nReportID

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM PackagedReportAttr WHERE ReportID = " & nReportID

        oData._WriteData(sSQL)


        sSQL = "DELETE FROM Tasks WHERE ScheduleID =" & nScheduleID

        oData._WriteData(sSQL)
    End Sub

    ''' <summary>
    ''' Deletes a package, its reports' parameters, and every row keyed by its PackID, ending with
    ''' the Tasks rows of its schedule.
    ''' </summary>
    Public Sub _DeletePackage(ByVal nPackID As Integer)
        Dim sCrit As String
        Dim sSQL As String
        Dim oSchedule As clsMarsScheduler = New clsMarsScheduler
        ' The schedule ID is fetched before any rows are removed, since GetScheduleID looks it up
        ' from rows that this method deletes.
        Dim nID As Integer = oSchedule.GetScheduleID(0, nPackID, 0)

        'remove parameters from reports in the package

        Dim orstemp As ADODB.Recordset

        ' ReportParameter rows are keyed by ReportID only, so the package's report IDs are
        ' collected through ReportAttr.PackID before ReportAttr itself is deleted.
        orstemp = oData._GetData("SELECT ReportID FROM ReportAttr WHERE PackID = " & nPackID)

        If orstemp IsNot Nothing Then
            Do While orstemp.EOF = False
                oData._WriteData("DELETE FROM ReportParameter WHERE ReportID =" & orstemp("reportid").Value)
                orstemp.MoveNext()

            Loop

            orstemp.Close()
        End If

        sCrit = " WHERE PackID = " & nPackID

        sSQL = "DELETE FROM ReportAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM ScheduleAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM DestinationAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM BlankReportAlert " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM PackageAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM UserView " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM PackagedReportAttr " & sCrit

        oData._WriteData(sSQL)


        sSQL = "DELETE FROM PrinterAttr " & sCrit

        oData._WriteData(sSQL)

        sSQL = "DELETE FROM Tasks WHERE ScheduleID =" & nID

        oData._WriteData(sSQL)

    End Sub

    ''' <summary>
    ''' Call when focus leaves an autocompleting combo box to commit the typed text as a selection.
    ''' </summary>
    Public Sub _AutoCompleteLeave(ByVal oCombo As ComboBox)
        Dim i As Integer

        'user explicitly is leaving this control so get the best match
        i = oCombo.FindStringExact(oCombo.Text)
        ' Resetting to -1 first makes the next assignment a real change, so SelectedIndexChanged
        ' fires even when the match is the item already selected; when FindStringExact finds
        ' nothing, i is -1 and the selection stays cleared.
        oCombo.SelectedIndex = -1
        oCombo.SelectedIndex = i
    End Sub


    ''' <summary>
    ''' Call from a combo box KeyUp handler: it completes the typed prefix with the first matching
    ''' item and selects the added tail so the next keystroke replaces it.
    ''' </summary>
    Public Sub _AutoCompleteKeyUp(ByVal oCombo As ComboBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim index As Integer
        Dim obj As Object
        Dim complete As String
        Dim found As String
        Dim filter As String

        Select Case e.KeyCode
            ' Caps Lock is in this list so that pressing it alone does not re-run completion on
            ' text that is already completed.
            Case Keys.Back, Keys.Capital, Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Delete
                ' don't autocomplete if the user is pressing the backspace or one 
                ' of the Arrow keys.

            Case Else
                ' search the control's item list for a match
                filter = oCombo.Text
                ' FindString does a prefix match that ignores case and returns the first hit; for
                ' a typed "rep" and an item "Reports" the tail is "orts", the text becomes
                ' "reports" and characters 3 to 6 are selected.
                index = oCombo.FindString(filter)
                If index >= 0 Then
                    ' get the item using the index
                    obj = oCombo.Items(index)
                    ' get the text using the class's GetItemText method
                    found = oCombo.GetItemText(obj)
                    ' the complete string will contain what's left in found, basically
                    ' the parts of the string from the filter to the end of the
                    ' found string.
                    complete = found.Substring(filter.Length)
                    ' set the text in the control to the typed text followed by
                    ' the completion string. by putting the entire string into the
                    ' Text, it preserves the case of the typed string that should match
                    ' the case of the characters in the list.  This is in contrast to
                    ' setting the completion string into the SelectedText property,
                    ' which will replace the case of the letters that were typed to
                    ' match the case of the completion string.  If you don't care,
                    ' then setting SelectedText might work better.
                    oCombo.Text = filter & complete
                    ' set the text because it may have changed case but this will upset
                    ' the selected text start. So, the assignment must occur before
                    ' setting the selection start.
                    oCombo.Text = filter & complete
                    ' position the edit cursor at the end of the typed text
                    oCombo.SelectionStart = filter.Length
                    ' set the selected text to the complete string, which will select
                    ' all the characters beyond the selection start
                    oCombo.SelectionLength = complete.Length
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Updates the main form's status-bar progress item, status label and cancel button, looked up
    ''' in oMain's DotNetBarManager by item name. Nothing happens unless gVisible is True. Finish
    ''' resets the bar to 0, shows "Status Ready" and disables cancel.
    ''' </summary>
    Public Sub _BusyProgress(Optional ByVal nValue As Integer = 0, Optional ByVal sMsg As String = "Ready", Optional ByVal Finish As Boolean = False)
        ' With Resume Next, a missing bar item or an absent oMain makes this do nothing instead of
        ' raising, so callers can report progress without their own error handling.
        On Error Resume Next
        Dim oProgress As DevComponents.DotNetBar.ProgressBarItem
        Dim oStatus As DevComponents.DotNetBar.LabelItem
        Dim oCancel As DevComponents.DotNetBar.ButtonItem

        oProgress = oMain.DotNetBarManager1.GetItem("item_116")
        oStatus = oMain.DotNetBarManager1.GetItem("label105")
        oCancel = oMain.DotNetBarManager1.GetItem("item_264")

        If gVisible = True Then
            oProgress.Visible = True
            oCancel.Enabled = True
            oProgress.Value = nValue
            oStatus.Text = sMsg
            ' DoEvents lets the bar and label repaint during long work that runs on the UI thread,
            ' such as the smart-folder queries.
            Application.DoEvents()
            If Finish = True Then
                oProgress.Value = 0
                oStatus.Text = "Status Ready"
                oCancel.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the chosen list view style to the registry, then applies it to every open window in
    ''' oWindow. For Details, each window's list is rebuilt according to the type in its selected
    ''' tree node's tag, because the detail columns must be filled from the database. For other
    ''' styles only the View property is set.
    ''' </summary>
    Public Sub _SetViewStyle(ByVal oView As View)
        Dim oItem As ListView
        Dim sType As String
        Dim nID As Integer
        Dim oForm As frmWindow
        Dim sRoot As String = "Software\SelreTor\" & Application.ProductName

        ' The style is stored as its enum name, such as "Details" or "LargeIcon", which is the
        ' same text _OpenSmartFolder compares against.
        _SaveRegistry(Registry.LocalMachine, sRoot, "WindowViewStyle", oView.ToString)

        For Each oForm In oWindow
            ' The empty Catch lets one window's failure pass without stopping the loop, so the
            ' remaining windows are still updated.
            Try

                If oView = View.Details Then
                    'get the current window then its curnode which has tag
                    If oForm.tvFolders.SelectedNode Is Nothing Then
                        nID = 0
                    Else
                        nID = GetDelimitedWord(oForm.tvFolders.SelectedNode.Tag, 2, ":")
                    End If

                    sType = GetDelimitedWord(oForm.tvFolders.SelectedNode.Tag, 1, ":")

                    ' Desktop and folder nodes both go to _BuildFolderDetails; Desktop's ID of 0
                    ' lists the top level.
                    If sType.ToLower = "folder" Or sType.ToLower = "desktop" Then
                        _BuildFolderDetails(nID, oForm)
                    ElseIf sType.ToLower = "smartfolder" Then

                        oItem = oForm.lsvWindow

                        With oItem
                            .View = View.Details
                            .Items.Clear()
                            .Columns.Clear()
                            With .Columns
                                .Add("Name", 100, HorizontalAlignment.Left)
                                .Add("Frequency", 100, HorizontalAlignment.Left)
                                .Add("Next Run", 100, HorizontalAlignment.Left)
                                .Add("Owner", 100, HorizontalAlignment.Left)
                            End With
                        End With

                        ' The columns are created just above because _OpenSmartFolder only adds
                        ' sub-items and does not create columns.
                        _OpenSmartFolder(nID, oForm.lsvWindow)

                    ElseIf sType.ToLower = "package" Then
                        _BuildPackageDetails(nID, oForm)
                    End If
                Else

                    oForm.lsvWindow.View = oView
                End If
            Catch : End Try
        Next
    End Sub

    ''' <summary>
    ''' Asks for a folder name and inserts a Folders row under nParent with a new ID from
    ''' _CreateDataID. Cancelling or entering an empty name inserts nothing.
    ''' </summary>
    Public Function _NewFolder(ByVal nParent As Integer)
        'create a new folder
        Dim sFolder As String = ""
        Dim nFolderId As Long = oData._CreateDataID
        Dim sVals As String
        Dim sCols As String
        Dim sSQL As String
        Dim oUser As clsMarsUsers

        sFolder = InputBox("Please enter the new input box name", Application.ProductName, "Untitled Folder")

        If sFolder = "" Then Exit Function

        sCols = "FolderID,FolderName, Parent"

        ' Single quotes in the name are doubled so that a name like "Bob's" stays one string
        ' literal in the INSERT.
        sVals = nFolderId & ",'" & sFolder.Replace("'", "''") & "'," & nParent

        sSQL = "INSERT INTO Folders (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(sSQL)

        oUser = New clsMarsUsers

        ' The new folder is registered in the creator's view through _AssignView;
        ' non-administrator queries only show folders listed in UserView, so without this the
        ' creator would not see it.
        oUser._AssignView(nFolderId, gUser, clsMarsUsers.enViewType.ViewFolder)
    End Function

    ''' <summary>
    ''' Re-parents a folder to a destination picked in frmFolders by updating its Parent column;
    ''' child items keep their Parent links and move with it.
    ''' </summary>
    Public Function _MoveFolder(ByVal nFolderID As Integer)
        Dim nParent As Integer
        Dim frmFolders As New frmFolders

        frmFolders.SelectDeskTop = True


        Dim sFolderDate() As String = frmFolders._GetFolder("Please select the folder")

        ' An empty first element is how _GetFolder reports that nothing was chosen; the second
        ' element holds the chosen folder's ID.
        If sFolderDate(0) = "" Then Exit Function

        nParent = sFolderDate(1)

        Dim sSQL As String = "UPDATE Folders SET Parent = " & nParent & " WHERE FolderID = " & nFolderID

        oData._WriteData(sSQL)

    End Function

    ''' <summary>
    ''' Deletes a folder and all it contains, depth-first: subfolders first through recursion, then
    ''' its packages, reports, automations and events, and lastly the Folders row. If the subfolder
    ''' query returns Nothing, the method stops before deleting anything for this folder.
    ''' </summary>
    Public Function _DeleteFolder(ByVal nFolderID As Integer)
        Dim oRs As ADODB.Recordset

        oRs = oData._GetData("SELECT FolderID FROM Folders WHERE Parent = " & nFolderID)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False

                ' Recursing before deleting this folder's own items means the deepest folders are
                ' emptied and removed first.
                _DeleteFolder(oRs("folderid").Value)

                oRs.MoveNext()
            Loop
            oRs.Close()
        Else
            Exit Function
        End If

        oRs = oData._GetData("SELECT PackID FROM PackageAttr WHERE Parent = " & nFolderID)

        Do While oRs.EOF = False
            _DeletePackage(oRs("packid").Value)
            oRs.MoveNext()
        Loop

        oRs.Close()

        oRs = oData._GetData("SELECT ReportID FROM ReportAttr WHERE Parent = " & nFolderID)

        Do While oRs.EOF = False
            ' _DeleteReport is called with the default PackID of 0, which matches reports that sit
            ' directly in a folder rather than inside a package.
            _DeleteReport(oRs("reportid").Value)
            oRs.MoveNext()
        Loop

        oRs.Close()

        oRs = Execute("SELECT AutoID FROM AutomationAttr WHERE Parent = ?", nFolderID)

        Do While oRs.EOF = False
            _DeleteAutoSchedule(oRs("autoid").Value)
            oRs.MoveNext()
        Loop

        oRs.Close()

        oRs = Execute("SELECT EventID FROM EventAttr WHERE Parent = ?", nFolderID)

        Do While oRs.EOF = False
            _DeleteEvent(oRs("eventid").Value)
            oRs.MoveNext()
        Loop

        oRs.Close()

        oData._WriteData("DELETE FROM Folders WHERE FolderID = " & nFolderID)
    End Function

    ''' <summary>
    ''' Rebuilds both trees of a window and tries to reselect the node that was selected before,
    ''' matching by its caption.
    ''' </summary>
    Public Sub _RefreshView(ByVal oForm As frmWindow)
        Dim sCurrentItem As String

        ' Only the caption is kept, because the old nodes are destroyed by the rebuild; with no
        ' selection the Desktop root is reselected.
        If oForm.tvFolders.SelectedNode Is Nothing Then
            sCurrentItem = "Desktop"
        Else
            sCurrentItem = oForm.tvFolders.SelectedNode.Text
        End If

        ' BeginUpdate and EndUpdate suspend drawing so the tree is repainted once after the full
        ' rebuild instead of after every node.
        oForm.tvFolders.BeginUpdate()

        _BuildTree(oForm.tvFolders, False)

        oForm.tvFolders.EndUpdate()

        oForm.tvSmartFolders.BeginUpdate()

        _AddSmartFolders(oForm.tvSmartFolders, True)

        oForm.tvSmartFolders.EndUpdate()

        If sCurrentItem = "Desktop" Then
            oForm.tvFolders.SelectedNode = oForm.tvFolders.Nodes(0)
        Else
            ' _FindNode matches by text, so if two folders share a name the reselected node may
            ' not be the one that was selected before.
            _FindNode(sCurrentItem, oForm.tvFolders, oForm.tvFolders.Nodes(0))
        End If

    End Sub

    ''' <summary>
    ''' Fills a window's list in Details view with a folder's contents: subfolders, packages,
    ''' reports, automations and events, each sorted by name. Scheduled items get Frequency, Next
    ''' Run and Owner sub-items under the four columns created here; folders get only a name. Icons
    ''' follow the same status and dynamic rules as _CreateDeskTop.
    ''' </summary>
    Public Sub _BuildFolderDetails(ByVal nParent As Integer, ByVal oForm As frmWindow)
        Dim oItem As ListViewItem
        Dim oList As ListView
        Dim oRs As ADODB.Recordset
        Dim sUser As String
        Dim sWhere As String = " WHERE Parent = " & nParent
        Dim sSQL As String

        oList = oForm.lsvWindow

        Dim dynamic As Integer

        ' The columns are cleared and recreated on every call, so their order Name, Frequency,
        ' Next Run, Owner always matches the order in which sub-items are added below.
        With oList

            'get NEW parent folder info
            .View = View.Details
            .Items.Clear()

            .Columns.Clear()
            With .Columns
                .Add("Name", 100, HorizontalAlignment.Left)
                .Add("Frequency", 100, HorizontalAlignment.Left)
                .Add("Next Run", 100, HorizontalAlignment.Left)
                .Add("Owner", 100, HorizontalAlignment.Left)
            End With

        End With

        sSQL = "SELECT foldername, folderid FROM folders " & sWhere

        If gRole.ToLower <> "administrator" Then
            sUser = " AND FolderID IN (SELECT FolderID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        sSQL = sSQL & " ORDER BY FolderName"

        oRs = oData._GetData(sSQL)


        If oRs Is Nothing = False Then


            Do While oRs.EOF = False
                oItem = oList.Items.Add(oRs("foldername").Value)
                oItem.Tag = "Folder:" & oRs("folderid").Value
                oItem.ImageIndex = 0

                oRs.MoveNext()
            Loop

        End If

        oRs.Close()


        'package info
        sSQL = "SELECT PackageAttr.PackID, PackageAttr.PackageName, PackageAttr.Owner," & _
        "ScheduleAttr.Frequency, ScheduleAttr.NextRun, ScheduleAttr.Status FROM PackageAttr" & _
        " INNER JOIN ScheduleAttr ON " & _
        "PackageAttr.PackID = ScheduleAttr.PackID WHERE PackageAttr.Parent =" & nParent

        ' Packages, reports and automations are read through an inner join with ScheduleAttr, so
        ' items without a schedule row are not listed.
        If gRole.ToLower <> "administrator" Then
            sUser = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        sSQL = sSQL & " ORDER BY PackageName"

        oRs = oData._GetData(sSQL)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("packagename").Value)

                With oItem
                    .Tag = "Package:" & oRs("packid").Value

                    With .SubItems
                        .Add(oRs("frequency").Value)
                        ' NextRun goes through Convert.ToString so a date or a Null field becomes
                        ' text for the sub-item.
                        .Add(Convert.ToString(oRs("NextRun").Value))
                        .Add(oRs("owner").Value)
                    End With
                    
                    If oRs("status").Value = 1 Then
                        .ImageIndex = 2
                    Else
                        .ImageIndex = 4
                    End If
                End With


                oRs.MoveNext()
            Loop

            oRs.Close()
        End If


        sSQL = "SELECT ReportAttr.ReportID, ReportAttr.ReportTitle, ReportAttr.Dynamic, ReportAttr.Owner," & _
            "ScheduleAttr.Frequency, ScheduleAttr.NextRun, ScheduleAttr.Status FROM ReportAttr" & _
        " INNER JOIN ScheduleAttr ON " & _
        "ReportAttr.ReportID = ScheduleAttr.ReportID WHERE ReportAttr.Parent =" & nParent

        If gRole.ToLower <> "administrator" Then
            sUser = " AND ReportAttr.ReportID IN (SELECT ReportID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        sSQL = sSQL & " ORDER BY ReportTitle"

        oRs = oData._GetData(sSQL)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("reporttitle").Value)

                With oItem

                    With .SubItems
                        .Add(oRs("Frequency").Value)
                        .Add(Convert.ToString(oRs("NextRun").Value))
                        .Add(oRs("owner").Value)
                    End With

                    .Tag = "Report:" & oRs("reportid").Value

                    ' Unlike _CreateDeskTop, an unreadable Dynamic value is treated as 0 here,
                    ' which gives the non-dynamic icons 1 and 3.
                    Try
                        dynamic = RemoveNull(oRs("dynamic").Value)

                    Catch ex As Exception
                        dynamic = 0
                    End Try

                    If dynamic = 1 Then

                        If oRs("status").Value = 1 Then
                            oItem.ImageIndex = 7
                        Else
                            .ImageIndex = 8
                        End If
                    Else
                        If oRs("status").Value = 1 Then
                            oItem.ImageIndex = 1
                        Else
                            .ImageIndex = 3
                        End If
                    End If

                End With


                oRs.MoveNext()
            Loop

        End If

        oRs.Close()
        
        sSQL = "SELECT AutomationAttr.AutoID, AutomationAttr.AutoName, ScheduleAttr.Frequency, ScheduleAttr.NextRun, " & _
            "AutomationAttr.Owner,ScheduleAttr.Status FROM AutomationAttr " & _
        "INNER JOIN ScheduleAttr ON " & _
        "AutomationAttr.AutoID = ScheduleAttr.AutoID WHERE AutomationAttr.Parent = " & nParent

        If gRole.ToLower <> "administrator" Then
            sUser = " AND AutomationAttr.AutoID IN (SELECT AutoID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If

        sSQL = sSQL & " ORDER BY AutoName"

        oRs = oData._GetData(sSQL)


        If oRs Is Nothing = False Then


            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("autoname").Value)

                With oItem

                    With .SubItems
                        .Add(oRs("frequency").Value)
                        .Add(Convert.ToString(oRs("nextrun").Value))
                        .Add(oRs("owner").Value)
                    End With


                    .Tag = "Automation:" & oRs("autoid").Value

                    If oRs("status").Value = 1 Then
                        .ImageIndex = 5
                    Else
                        .ImageIndex = 6
                    End If

                End With

                oRs.MoveNext()

            Loop

        End If

        oRs.Close()
        oData._DisposeRecordset(oRs)

        sSQL = "SELECT * FROM EventAttr WHERE Parent = " & nParent

        If gRole.ToLower <> "administrator" Then
            sUser = " AND EventAttr.EventID IN (SELECT EventID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

            sSQL = sSQL & sUser
        End If


        sSQL = sSQL & " ORDER BY EventName"

        oRs = oData._GetData(sSQL)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("eventname").Value)

                With oItem
                    .Tag = "Event:" & oRs("eventid").Value

                    If oRs("status").Value = 1 Then
                        .ImageIndex = 9
                    Else
                        .ImageIndex = 10
                    End If

                    ' Events get the fixed texts "Event-Based" and "_" for Frequency and Next Run;
                    ' the owner passes through RemoveNull before being added.
                    With .SubItems
                        .Add("Event-Based")
                        .Add("_")
                        .Add(RemoveNull(oRs("owner").Value))
                    End With
                End With

                oRs.MoveNext()
            Loop

            oRs.Close()

            
        End If

    End Sub

    ''' <summary>
    ''' Lists a package's reports in Details view, each tagged "Packed Report:". Frequency, Next Run
    ''' and Owner come from the package, not the report, because the schedule is joined on
    ''' PackageAttr.PackID and the owner is read from PackageAttr.
    ''' </summary>
    Public Sub _BuildPackageDetails(ByVal nPackID As Integer, ByVal oForm As frmWindow)
        Dim oItem As ListViewItem
        Dim oList As ListView
        Dim oRs As ADODB.Recordset
        Dim sWhere As String = " WHERE PackID = " & nPackID
        Dim sSQL As String

        sSQL = "SELECT ReportAttr.ReportID, ReportAttr.ReportTitle, PackageAttr.Owner, ScheduleAttr.Frequency, ScheduleAttr.NextRun" & _
            " FROM (PackageAttr" & _
        " INNER JOIN ReportAttr ON " & _
        "PackageAttr.PackID = ReportAttr.PackID) INNER JOIN ScheduleAttr ON" & _
        " PackageAttr.PackID = ScheduleAttr.PackID" & _
        " WHERE PackageAttr.PackID=" & nPackID

        oRs = oData._GetData(sSQL)

        oList = oForm.lsvWindow
        oList.Items.Clear()

        If oRs Is Nothing = False Then

            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("reporttitle").Value, 1)

                With oItem
                    .Tag = "Packed Report:" & oRs("reportid").Value

                    With .SubItems
                        .Add(oRs("frequency").Value)
                        .Add(Convert.ToString(oRs("nextrun").Value))
                        .Add(oRs("owner").Value)
                    End With
                End With


                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        oData._DisposeRecordset(oRs)
 
    End Sub

    ''' <summary>
    ''' Shows the DotNetBar context menu registered under sMenuName at the current mouse position.
    ''' </summary>
    Sub _PopUpMenu(ByVal oDotNetBar As DevComponents.DotNetBar.DotNetBarManager, ByVal sMenuName As String)

        Dim popup As DevComponents.DotNetBar.ButtonItem

        popup = oDotNetBar.ContextMenus(sMenuName)
        popup.Displayed = False
        popup.PopupMenu(Control.MousePosition)

    End Sub

    ''' <summary>
    ''' Deletes an automation, its schedule, its tasks and its UserView rows. The schedule ID is
    ''' looked up first, while the ScheduleAttr row that GetScheduleID reads still exists.
    ''' </summary>
    Sub _DeleteAutoSchedule(ByVal nID As Integer)
        Dim oSchedule As New clsMarsScheduler
        Dim nScheduleid As Integer = oSchedule.GetScheduleID(0, 0, nID)
        Dim oTask As New clsMarsTask

        Dim sSQL(3) As String

        sSQL(0) = "DELETE FROM AutomationAttr WHERE AutoID = " & nID

        sSQL(1) = "DELETE FROM ScheduleAttr WHERE AutoID =" & nID

        sSQL(2) = "DELETE FROM Tasks WHERE ScheduleID =" & nScheduleid

        sSQL(3) = "DELETE FROM UserView WHERE AutoID = " & nID

        ' The length check skips empty statements, so a slot can be left empty to drop one delete.
        For Each s As String In sSQL
            If s.Length > 0 Then oData._WriteData(s)
        Next

    End Sub

    ''' <summary>
    ''' Deletes a smart folder's criteria rows first and then the folder row itself; both are keyed
    ''' by SmartID.
    ''' </summary>
    Sub _DropSmartFolder(ByVal nID As Integer)
        Dim sSQL(1) As String

        sSQL(0) = "DELETE FROM SmartFolderAttr WHERE SmartID = " & nID

        sSQL(1) = "DELETE FROM SmartFolders WHERE SmartID =" & nID

        For Each s As String In sSQL
            If s.Length > 0 Then
                oData._WriteData(s)
            End If
        Next

    End Sub
End Class
