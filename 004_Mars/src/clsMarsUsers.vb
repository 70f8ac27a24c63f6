Imports ADODB

Public Class clsMarsUsers
    ''' <summary>
    ''' Shared data helper that every method in this class uses for both reads and writes.
    ''' </summary>
    Dim oData As clsMarsData = New clsMarsData

    ''' <summary>
    ''' Picks which UserView column receives the item ID in _AssignView; each member maps to one
    ''' column (ReportID, PackID, AutoID, FolderID, SmartID, EventID).
    ''' </summary>
    Enum enViewType
        ViewSingle = 0
        ViewPackage = 1
        ViewAutomation = 2
        ViewFolder = 3
        ViewSmartFolder = 4
        ViewEvent = 5
    End Enum

    ''' <summary>
    ''' Deletes every MarsUsers row with a matching UserID; the ID goes through SQLPrepare before it
    ''' is quoted into the WHERE clause.
    ''' </summary>
    Public Function _DeleteUser(ByVal sUserID As String)
        Dim SQL As String
        Dim SQLCrit As String

        SQLCrit = " WHERE UserID = '" & SQLPrepare(sUserID) & "'"

        SQL = "DELETE FROM MarsUsers " & SQLCrit

        oData._WriteData(SQL)
    End Function

    ''' <summary>
    ''' Works as an upsert. It first looks the UserID up. If no row exists it inserts one, otherwise
    ''' it overwrites the password, names, role and audit fields of that row. Returns the result of
    ''' _WriteData, or False when the lookup recordset is Nothing.
    ''' </summary>
    Public Function _AddUser(ByVal sUserID As String, ByVal sPassword As String, _
    ByVal sFirstName As String, ByVal sLastName As String, ByVal sRole As String) As Boolean
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim SQLCrit As String
        Dim FieldList As String
        Dim ValueList As String

        SQLCrit = " WHERE UserID = '" & SQLPrepare(sUserID) & "'"

        SQL = "SELECT * FROM MarsUsers " & SQLCrit

        oRs = oData._GetData(SQL, CursorTypeEnum.adOpenForwardOnly)

        ' A Nothing recordset means the lookup failed, so nothing is written.
        If oRs IsNot Nothing Then
            If oRs.EOF = True Then
                'add

                FieldList = "[UserID],[Password],[FirstName],[LastName],[UserRole],[LastModBy],[LastModDate]"
                ' The password is passed through Encrypt before it is stored. LastModBy records
                ' the current gUser, and LastModDate is filled by the database's Now() instead of
                ' a client-side value.
                ValueList = "'" & SQLPrepare(sUserID) & "'," & _
                "'" & SQLPrepare(Encrypt(sPassword, "<ENCRYPTION_KEY>")) & "'," & _
                "'" & SQLPrepare(sFirstName) & "'," & _
                "'" & SQLPrepare(sLastName) & "'," & _
                "'" & SQLPrepare(sRole) & "'," & _
                "'" & SQLPrepare(gUser) & "'," & _
                "Now()"

                SQL = "INSERT INTO MarsUsers (" & FieldList & ") VALUES (" & ValueList & ")"

            Else
                'update
                SQL = "[Password] = '" & SQLPrepare(Encrypt(sPassword, "<ENCRYPTION_KEY>")) & "'," & _
                "[FirstName] = '" & SQLPrepare(sFirstName) & "'," & _
                "[LastName] = '" & SQLPrepare(sLastName) & "'," & _
                "[UserRole] ='" & SQLPrepare(sRole) & "'," & _
                "[LastModBy] = '" & SQLPrepare(gUser) & "'," & _
                "[LastModDate] = Now()"

                ' The SET list built above is wrapped with UPDATE and the same WHERE criteria the
                ' lookup used, so only this user's row changes.
                SQL = "UPDATE MarsUsers SET " & SQL & SQLCrit

            End If

            oRs.Close()
            oData._DisposeRecordset(oRs)

            Return oData._WriteData(SQL)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the tree as root, then one node per distinct role, then one node per user in that
    ''' role. The Tags "Root", "Role" and "UserID" and image indices 2, 0 and 1 let callers tell
    ''' node kinds apart. The MarsAdmin account is left out at both levels, so a role held only by
    ''' MarsAdmin never appears.
    ''' </summary>
    Public Sub _ListUsers(ByVal oTree As TreeView)
        Dim oRs As ADODB.Recordset
        Dim oRs1 As ADODB.Recordset
        Dim SQL As String
        Dim sRole As String
        Dim oRoot As TreeNode


        SQL = "SELECT DISTINCT UserRole FROM MarsUsers " &
        "WHERE UserID <> 'MarsAdmin'"

        oRs = oData._GetData(SQL, CursorTypeEnum.adOpenForwardOnly)

        ' Clearing first makes the new root Nodes(0), which is expanded at the end.
        oTree.Nodes.Clear()

        oRoot = oTree.Nodes.Add("MARS Users")

        oRoot.Tag = "Root"
        oRoot.ImageIndex = 2
        oRoot.SelectedImageIndex = 2

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                Dim oNode As TreeNode = New TreeNode

                sRole = oRs("userrole").Value

                oNode.Text = sRole
                oNode.ImageIndex = 0
                oNode.SelectedImageIndex = 0
                oNode.Tag = "Role"

                ' Runs one query per role. For example, the roles Admin and Viewer cost three
                ' queries in total.
                SQL = "SELECT UserID FROM MarsUsers WHERE UserRole ='" & SQLPrepare(sRole) & "' AND UserID <> 'MarsAdmin'"

                oRs1 = oData._GetData(SQL, CursorTypeEnum.adOpenForwardOnly)

                If oRs1 IsNot Nothing Then
                    Do While oRs1.EOF = False
                        Dim vNode As New TreeNode

                        vNode.Text = oRs1("userid").Value
                        vNode.ImageIndex = 1
                        vNode.SelectedImageIndex = 1
                        vNode.Tag = "UserID"

                        oNode.Nodes.Add(vNode)

                        oRs1.MoveNext()
                    Loop

                    oRs1.Close()
                End If

                oRoot.Nodes.Add(oNode)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        oData._DisposeRecordset(oRs)
        oData._DisposeRecordset(oRs1)

        oTree.Nodes(0).ExpandAll()
    End Sub

    ''' <summary>
    ''' Inserts one UserView row linking sUserID to item nID, in the column chosen by sType. For
    ''' example, ViewFolder with nID 12 writes FolderID = 12. ViewID is a fresh value from
    ''' _CreateDataID.
    ''' </summary>
    Public Sub _AssignView(ByVal nID As Integer, ByVal sUserID As String, ByVal sType As enViewType)
        Dim SQL As String
        Dim sField As String
        Dim FieldList As String
        Dim ValueList As String
        Dim nViewID As Long

        Select Case sType
            Case enViewType.ViewSingle
                sField = "ReportID"
            Case enViewType.ViewPackage
                sField = "PackID"
            Case enViewType.ViewAutomation
                sField = "AutoID"
            Case enViewType.ViewFolder
                sField = "FolderID"
            Case enViewType.ViewSmartFolder
                sField = "SmartID"
            Case enViewType.ViewEvent
                sField = "EventID"
        End Select

        FieldList = "ViewID,UserID," & sField & ""

        nViewID = oData._CreateDataID

        ' nViewID and nID are numbers, so they are concatenated unquoted; only the user ID is
        ' quoted.
        ValueList = nViewID & ",'" & SQLPrepare(sUserID) & "'," & nID & ""

        SQL = "INSERT INTO UserView (" & FieldList & ") VALUES (" & ValueList & ")"

        oData._WriteData(SQL)
    End Sub
End Class
