Public Class frmUserSchedules
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to True only by the Cancel button. AssignSchedules reads it after ShowDialog returns to
    ''' decide whether to save; it starts False, so closing through OK lets the save run.
    ''' </summary>
    Dim UserCancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmUserSchedules_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Fills the list from the user's saved rows, shows the form modally, and on return replaces
    ''' those rows with whatever lsvSelected holds. Each list item's Tag has the form "Type:ID", and
    ''' that string is the only link between loading, adding and saving.
    ''' </summary>
    Public Sub AssignSchedules(ByVal sUserID As String)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oRsItem As ADODB.Recordset
        Dim UI As New clsMarsUI
        Dim oData As New clsMarsData
        Dim oUser As clsMarsUsers
        Dim nID As Integer

        UI._BuildTree(tvAll, True, False)

        ' Nodes(0) needs at least one root node after _BuildTree; on an empty tree this indexing
        ' throws.
        tvAll.SelectedNode = tvAll.Nodes(0)
        tvAll.Nodes(0).Expand()

        ' Doubling single quotes keeps the ID inside the SQL literal, so ab'c becomes 'ab''c'.
        SQL = "SELECT * FROM UserView WHERE UserID = '" & Replace(sUserID, "'", "''") & "'"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                ' Each UserView row is classified by the first of reportid, packid, autoid,
                ' folderid, smartid and eventid whose value is not "0", checked in that order. A
                ' row with all of them at "0" adds nothing.
                If RemoveNull(oRs("reportid").Value) <> "0" Then
                    Dim lsv As ListViewItem
                    nID = oRs("reportid").Value

                    ' The title lookup supplies the visible text. If no ReportAttr row matches,
                    ' EOF is true and nothing is added, so the next save will not write that ID
                    ' back.
                    oRsItem = oData._GetData("SELECT ReportTitle FROM ReportAttr WHERE ReportID = " & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRsItem IsNot Nothing Then
                        If oRsItem.EOF = False Then
                            lsv = New ListViewItem

                            lsv.Text = oRsItem(0).Value
                            ' Built as the kind plus the number, for example "Report:42", matching
                            ' the prefix the save loop splits on.
                            lsv.Tag = "Report:" & nID
                            lsv.ImageIndex = 6

                            Me.lsvSelected.Items.Add(lsv)
                        End If

                        ' Closed once per row inside the Nothing check, before the next lookup
                        ' reuses oRsItem.
                        oRsItem.Close()
                    End If
                ElseIf RemoveNull(oRs("packid").Value) <> "0" Then
                    Dim lsv As ListViewItem
                    nID = oRs("packid").Value

                    oRsItem = oData._GetData("SELECT PackageName FROM PackageAttr WHERE PackID = " & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRsItem IsNot Nothing Then
                        If oRsItem.EOF = False Then
                            lsv = New ListViewItem

                            lsv.Text = oRsItem(0).Value
                            lsv.Tag = "Package:" & nID
                            lsv.ImageIndex = 3

                            Me.lsvSelected.Items.Add(lsv)
                        End If

                        oRsItem.Close()
                    End If
                ElseIf RemoveNull(oRs("autoid").Value) <> "0" Then
                    Dim lsv As ListViewItem
                    nID = oRs("autoid").Value

                    oRsItem = oData._GetData("SELECT AutoName FROM AutomationAttr WHERE AutoID = " & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRsItem IsNot Nothing Then
                        If oRsItem.EOF = False Then
                            lsv = New ListViewItem

                            lsv.Text = oRsItem(0).Value
                            lsv.Tag = "Automation:" & nID
                            lsv.ImageIndex = 7

                            Me.lsvSelected.Items.Add(lsv)
                        End If

                        oRsItem.Close()
                    End If
                ElseIf RemoveNull(oRs("folderid").Value) <> "0" Then
                    AddGranted("SELECT FolderName FROM Folders WHERE FolderID = ?", oRs("folderid").Value, "Folder", 1)
                ElseIf RemoveNull(oRs("smartid").Value) <> "0" Then
                    AddGranted("SELECT SmartName FROM SmartFolders WHERE SmartID = ?", oRs("smartid").Value, "SmartFolder", 5)
                ElseIf RemoveNull(oRs("eventid").Value) <> "0" Then
                    AddGranted("SELECT EventName FROM EventAttr WHERE EventID = ?", oRs("eventid").Value, "Event", 9)
                End If

                oRs.MoveNext()
            Loop
            oRs.Close()
        End If


        For Each node As TreeNode In tvAll.Nodes
            node.Expand()
        Next

        ' Modal call: execution waits here until OK closes the form or Cancel, whose DialogResult
        ' is Cancel, dismisses it.
        Me.ShowDialog()

        If Me.UserCancel = True Then
            Exit Sub
        End If

        oUser = New clsMarsUsers

        ' Saving is delete-then-insert. Every existing row for the user is removed and one row is
        ' added per list item, so the list must hold the full set, including the items loaded
        ' above.
        SQL = "DELETE FROM UserView WHERE UserID = '" & Replace(sUserID, "'", "''") & "'"

        oData._WriteData(SQL)

        For Each lsv As ListViewItem In lsvSelected.Items
            ' Split(":")(0) picks the kind and Split(":")(1) the ID, so "Package:12" goes to
            ' ViewPackage with "12". Matching is case-sensitive, and a prefix outside these six
            ' cases writes no row.
            Select Case lsv.Tag.Split(":")(0)
                Case "Report"
                    oUser._AssignView(lsv.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewSingle)
                Case "Automation"
                    oUser._AssignView(lsv.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewAutomation)
                Case "Package"
                    oUser._AssignView(lsv.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewPackage)
                Case "Folder"
                    oUser._AssignView(lsv.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewFolder)
                Case "SmartFolder"
                    oUser._AssignView(lsv.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewSmartFolder)
                Case "Event"
                    oUser._AssignView(lsv.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewEvent)
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Lists a granted folder, smart folder or event as the branches above list a report: its name,
    ''' looked up with the ID bound to the ? mark, and a Tag of the kind and the ID. An ID with no
    ''' row adds nothing.
    ''' </summary>
    Private Sub AddGranted(ByVal sSQL As String, ByVal nID As Integer, ByVal sKind As String, ByVal nImage As Integer)
        Dim oRsItem As ADODB.Recordset = Execute(sSQL, nID)

        If oRsItem.EOF = False Then
            Me.lsvSelected.Items.Add(New ListViewItem With {.Text = oRsItem(0).Value, .Tag = sKind & ":" & nID, .ImageIndex = nImage})
        End If

        oRsItem.Close()
    End Sub

    ''' <summary>
    ''' Copies the selected tree node into lsvSelected, keeping its Tag unchanged so the save loop
    ''' can split it.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If Me.tvAll.SelectedNode Is Nothing Then Exit Sub

        ' A node tagged "Desktop" is never added.
        Select Case Me.tvAll.SelectedNode.Tag

            Case "Desktop"
                Exit Sub

        End Select

        Dim node As TreeNode = Me.tvAll.SelectedNode
        Dim lsv, x1, x2, x3, x4, x5 As ListViewItem

        ' The kind is matched in lower case here. The duplicate checks below and the save loop
        ' compare the stored prefix exactly, for example "Report", so only nodes whose tag starts
        ' with that exact spelling get saved.
        Select Case node.Tag.split(":")(0).ToLower
            Case "report"
                For Each x1 In Me.lsvSelected.Items
                    ' A duplicate is judged by the whole tag, kind and ID, so the same item is
                    ' refused while others sharing its name are not. On a match the whole handler
                    ' exits without adding anything.
                    If x1.Tag = node.Tag Then
                        Exit Sub
                    End If
                Next

                lsv = New ListViewItem

                With lsv
                    .Text = node.Text
                    .Tag = node.Tag
                    .ImageIndex = 6
                End With

                Me.lsvSelected.Items.Add(lsv)
            Case "automation"
                For Each x2 In Me.lsvSelected.Items
                    If x2.Tag = node.Tag Then
                        Exit Sub
                    End If
                Next

                lsv = New ListViewItem

                With lsv
                    .Text = node.Text
                    .Tag = node.Tag
                    .ImageIndex = 7
                End With

                Me.lsvSelected.Items.Add(lsv)
            Case "package"
                For Each x3 In Me.lsvSelected.Items
                    If x3.Tag = node.Tag Then
                        Exit Sub
                    End If
                Next

                lsv = New ListViewItem
                With lsv
                    .Text = node.Text
                    .Tag = node.Tag
                    .ImageIndex = 3
                End With

                Me.lsvSelected.Items.Add(lsv)
            Case "folder"
                For Each x4 In Me.lsvSelected.Items
                    If x4.Tag = node.Tag Then
                        Exit Sub
                    End If
                Next


                lsv = New ListViewItem
                With lsv
                    .Text = node.Text
                    .Tag = node.Tag
                    .ImageIndex = 1
                End With

                Me.lsvSelected.Items.Add(lsv)
            Case "smartfolder"
                For Each x5 In Me.lsvSelected.Items
                    If x5.Tag = node.Tag Then
                        Exit Sub
                    End If
                Next

                lsv = New ListViewItem
                With lsv
                    .Text = node.Text
                    .Tag = node.Tag
                    .ImageIndex = 5
                End With

                Me.lsvSelected.Items.Add(lsv)
        End Select


    End Sub

    ''' <summary>
    ''' Only the flag is set here; the form closes through the button's DialogResult.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
    End Sub

    ''' <summary>
    ''' Closing without touching UserCancel lets AssignSchedules go on and save.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Only the first selected item is removed per click; with nothing selected the click does
        ' nothing.
        If Me.lsvSelected.SelectedItems.Count = 0 Then Exit Sub

        Me.lsvSelected.SelectedItems(0).Remove()
    End Sub
End Class
