Imports System.IO

''' <summary>
''' Polls the active event-based schedules and runs their linked schedules when a condition
''' holds. It also logs each firing to EventHistory, clones an event taken from gClipboard, and
''' draws the firing history as a tree.
''' </summary>
Public Class clsMarsEvent
    ''' <summary>
    ''' The shared data helper used by every method for reads, writes and new IDs.
    ''' </summary>
    Dim oData As New clsMarsData

    ''' <summary>
    ''' Clones the event whose ID is in gClipboard(1) under a new ID, a new name and the current
    ''' user as owner. It then copies the event's linked schedule rows and opens the property
    ''' form on the copy.
    ''' </summary>
    Sub PasteSchedule()

        Dim NewID As Long = oData._CreateDataID
        Dim NewName As String

        NewName = InputBox("Please enter the new event-based schedule name", _
        Application.ProductName, , , )

        ' Cancelling the InputBox returns an empty string, so both Cancel and a blank name end
        ' without any change.
        If NewName.Length = 0 Then
            Exit Sub
        End If

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String

        sCols = "EventID," & _
        "EventName,Parent,EventType,FireWhen,FilePath," & _
        "ModDateTime,Search1,Search2,PopServer,PopUserID," & _
        "PopPassword,Status,Owner,PopRemove"

        ' Only the ID, name and owner are literal values. The other entries are column names,
        ' so INSERT … SELECT copies those fields straight from the source row in one
        ' statement.
        sVals = NewID & ",'" & SQLPrepare(NewName) & "'," & _
        "Parent,EventType,FireWhen,FilePath,ModDateTime," & _
        "Search1,Search2,PopServer,PopUserID,PopPassword," & _
        "Status,'" & SQLPrepare(gUser) & "',PopRemove"

        SQL = "INSERT INTO EventAttr(" & sCols & ") " & _
        "SELECT " & sVals & " FROM EventAttr WHERE EventID =" & gClipboard(1)

        ' Schedule links are copied only if the event row was inserted. They keep their
        ' ScheduleID and ScheduleType and point to NewID.
        If oData._WriteData(SQL) = True Then
            'copy over the schedules if any
            sCols = "ID,EventID,ScheduleID,ScheduleType"

            ' Each copied link gets its own ID: the new ID plus the number of the source's links
            ' before it.
            sVals = oData._CreateDataID & "+(SELECT COUNT(*) FROM EventSchedule s WHERE s.EventID = EventSchedule.EventID AND s.ID < EventSchedule.ID)," & NewID & _
            ",ScheduleID,ScheduleType"

            SQL = "INSERT INTO EventSchedule (" & sCols & ") " & _
            "SELECT " & sVals & " FROM EventSchedule WHERE EventID = " & _
            gClipboard(1)

            oData._WriteData(SQL)
        End If

        ' The property form is filled with the new name and has Cancel hidden, then loads
        ' NewID for editing.
        Dim oEv As New frmEventProp
        oEv.txtName.Text = NewName
        oEv.cmdCancel.Visible = False

        oEv.EditSchedule(NewID)
    End Sub
    ''' <summary>
    ''' Tests each EventAttr row with Status 1 by its EventType. For each event that fires, it
    ''' runs the linked schedules, runs after-delivery tasks on success, and writes a history
    ''' row. An exception while checking or running one event skips that event silently, and the
    ''' pass goes on with the next.
    ''' </summary>
    Public Function RunEvents()
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        Dim fireWhen As Boolean
        Dim oParse As New clsMarsParser

        sSQL = "SELECT * FROM EventAttr WHERE Status = 1"

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim fileMod As DateTime
        Dim eventID As Integer
        Dim fire As Boolean
        Dim search1, search2 As String

        Try
            While oRs.EOF = False
                Dim eventType As String
                Dim folder, filter As String
                Dim dateMod As Date

                fire = False

                Try
                eventType = oRs.Fields("eventtype").Value
                eventID = CInt(oRs.Fields("eventid").Value)
                ' The global gScheduleName holds the name of the event being checked for the
                ' rest of this iteration.
                gScheduleName = oRs.Fields("eventname").Value

                ' FireWhen sets the polarity: True fires when the condition holds and False
                ' fires when it does not. A value Convert.ToBoolean rejects, such as a
                ' database Null, counts as True.
                Try
                    fireWhen = Convert.ToBoolean(oRs.Fields("firewhen").Value)
                Catch ex As Exception
                    fireWhen = True
                End Try

                'determine what type of event this is.

                Select Case eventType.ToLower
                    ' The stored path is expanded by the parser before the check. With
                    ' FireWhen False the event fires while the file is missing.
                    Case "file exists"
                        folder = oRs.Fields("filepath").Value

                        '//parse the path
                        folder = oParse._ParseString(folder)

                        '//see if the scedule satisfies the criterai 
                        If System.IO.File.Exists(folder) = fireWhen Then
                            fire = True
                        End If

                    ' The saved time and the file's last write time are both rebuilt through
                    ' ConDate and ConTime, so they are compared at the same formatting. They
                    ' fire when they differ and FireWhen is True.
                    Case "file has been modified"
                        filter = oRs.Fields("filepath").Value
                        dateMod = oRs.Fields("moddatetime").Value

                        fileMod = File.GetLastWriteTime(filter)

                        dateMod = ConDate(dateMod) & " " & ConTime(dateMod)
                        fileMod = ConDate(fileMod) & " " & ConTime(fileMod)

                        If (Date.Compare(fileMod, dateMod) <> 0) = fireWhen Then
                            fire = True
                        End If
                    ' Search1 holds server|user|password and Search2 holds the query. With
                    ' FireWhen True the event fires when the query returns rows.
                    Case "database record exists"
                        Dim server, userID, password As String
                        Dim oCon As ADODB.Connection
                        Dim oRs1 As ADODB.Recordset

                        search1 = oRs.Fields("search1").Value
                        search2 = oRs.Fields("search2").Value

                        server = search1.Split("|")(0)
                        userID = search1.Split("|")(1)
                        password = search1.Split("|")(2)

                        oCon = New ADODB.Connection
                        oRs1 = New ADODB.Recordset

                        oCon.Open(server, userID, password)
                        oRs1.Open(search2, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                        ADODB.LockTypeEnum.adLockReadOnly)

                        If oRs1.EOF <> fireWhen Then
                            fire = True
                        End If

                        oRs1.Close()
                        oCon.Close()
                    ' The case-insensitive title match stops at the first window holding
                    ' Search1. With FireWhen False the event fires when no window holds it.
                    Case "window is present"
                        search1 = oRs.Fields("search1").Value
                        fire = Not fireWhen

                        For Each sTitle As String In WindowTitles()
                            If sTitle.Length > 0 Then
                                If sTitle.ToLower.IndexOf(search1.ToLower) > -1 Then
                                    fire = fireWhen

                                    Exit For
                                End If
                            End If
                        Next
                    ' Uses the same first-match logic as the window check but tests process
                    ' names, which are always non-empty for listed processes.
                    Case "process exists"

                        search1 = oRs.Fields("search1").Value
                        fire = Not fireWhen

                        For Each prc As Process In Process.GetProcesses
                            If prc.ProcessName.Length > 0 Then
                                If prc.ProcessName.ToLower.IndexOf(search1.ToLower) > -1 Then
                                    fire = fireWhen

                                    Exit For
                                End If
                            End If
                        Next
                    ' The messaging call returns the subject at index 0 and the body at index
                    ' 1. The subject is tested against Search1 first and the body against
                    ' Search2 only if the subject test fails; both come lower-cased, so both
                    ' tests ignore case.
                    Case "unread email is present"
                        Dim oMsg As New clsMarsMessaging
                        Dim results(1) As String
                        Dim subject, body, server, userID, password As String

                        server = oRs.Fields("popserver").Value
                        userID = oRs.Fields("popuserid").Value
                        password = oRs.Fields("poppassword").Value

                        '//get the email server, userID and password

                        search1 = oRs.Fields("search1").Value 'email subject
                        search2 = oRs.Fields("search2").Value 'email body

                        results = oMsg.DownloadMessageToMemoryStream(server, userID, password)

                        subject = results(0)
                        body = results(1)

                        Console.WriteLine(subject.IndexOf(search1))
                        If (subject.IndexOf(search1.ToLower) > -1) = fireWhen Then
                            fire = True
                        ElseIf ((body.IndexOf(search2.ToLower) > -1) = fireWhen) Then
                            fire = True
                        End If

                End Select

                ' Only file-modified events write the checked write time back to
                ' ModDateTime, on every pass, fired or not and whatever the schedule result.
                ' The same change therefore compares equal on the next pass.
                If eventType.ToLower = "file has been modified" Then
                    oData._WriteData("UPDATE EventAttr SET ModDateTime = '" & _
                    fileMod & "' WHERE EventID =" & eventID)
                End If

                If fire = True Then
                    'run the schedule
                    Dim bSuccess As Boolean

                    bSuccess = ExecuteSchedule(eventID)

                    ' On success, after-delivery tasks run and a success row is logged. On
                    ' failure, the error globals set by ExecuteSchedule are stored as "message
                    ' [number]".
                    If bSuccess = True Then
                        Dim oTask As New clsMarsTask

                        oTask.ProcessTasks(eventID, "AFTER", clsMarsTask.enAfterType.DELIVERY)

                        SaveEventHistory(eventID, bSuccess)
                    Else
                        SaveEventHistory(eventID, bSuccess, gErrorDesc & " [" & _
                        gErrorNumber & "]")
                    End If
                End If
                Catch ex As Exception
                End Try

                oRs.MoveNext()
            End While

            oRs.Close()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Runs every schedule linked to the event according to its type. Success keeps the result
    ''' of the last row handled: it stays False when there are no links, and a type outside the
    ''' three cases leaves it unchanged. An exception stores its number and message in the error
    ''' globals and returns False.
    ''' </summary>
    Private Function ExecuteSchedule(ByVal nID As Integer) As Boolean
        Dim oRs As ADODB.Recordset
        Dim oRep As New clsMarsReport
        Dim sSQL As String
        Dim ScheduleID As Integer
        Dim ScheduleType As String
        Dim oAuto As New clsMarsAutoSchedule
        Dim Success As Boolean

        sSQL = "SELECT * FROM EventSchedule WHERE EventID =" & nID
        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            While oRs.EOF = False
                ScheduleType = oRs.Fields("scheduletype").Value
                ScheduleID = CInt(oRs.Fields("scheduleid").Value)

                Select Case ScheduleType.ToLower
                    Case "report"
                        Success = oRep._RunSingleSchedule(ScheduleID, False)
                    Case "package"
                        Success = oRep._RunPackageSchedule(ScheduleID, False)
                    Case "automation"
                        ' Automation schedules are counted as successful before they run;
                        ' their own result is not checked.
                        Success = True
                        oAuto.ExecuteAutomationSchedule(ScheduleID)
                End Select

                oRs.MoveNext()
            End While

            Return Success
        Catch ex As Exception
            gErrorNumber = Err.Number
            gErrorDesc = ex.Message

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends one history row with a new ID and the database's Now() as the firing time.
    ''' Status is stored as 1 for True and 0 for False, and the message passes through
    ''' SQLPrepare before it is quoted.
    ''' </summary>
    Public Sub SaveEventHistory(ByVal nID As Integer, ByVal Status As Boolean, _
    Optional ByVal sMsg As String = "")
        

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String

        sCols = "HistoryID,EventID,LastFired,Status,ErrMsg"

        sVals = oData._CreateDataID & "," & nID & "," & _
        "Now()," & Convert.ToInt32(Status) & ",'" & _
        SQLPrepare(sMsg) & "'"

        SQL = "INSERT INTO EventHistory (" & sCols & ") VALUES (" & _
        sVals & ")"

        oData._WriteData(SQL)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree in three levels: event types, then events, then history entries
    ''' ordered by LastFired in SortOrder. An nID above 0 limits every level to that one event,
    ''' and 0 shows all events.
    ''' </summary>
    Public Sub DrawEventHistory(ByVal oTree As TreeView, Optional ByVal nID As Integer = 0, _
    Optional ByVal SortOrder As String = "ASC")
        Dim oRs1, oRs2, oRs3 As ADODB.Recordset
        Dim sSQL As String
        Dim oEvent, oHistory, oType As TreeNode
        Dim sWhere As String = String.Empty
        Dim nEventID As Integer

        oTree.Nodes.Clear()

        If nID > 0 Then sWhere = " WHERE EventID =" & nID

        sSQL = "SELECT DISTINCT EventType FROM EventAttr " & sWhere

        oRs1 = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            While oRs1.EOF = False
                sSQL = "SELECT * FROM EventAttr WHERE EventType = '" & oRs1.Fields(0).Value & "'"

                If nID > 0 Then sSQL &= " AND EventID =" & nID

                oType = New TreeNode

                oType.Text = oRs1.Fields(0).Value
                ' The image indexes follow one pattern throughout: 3 for type nodes, 0 for
                ' events, 1 for successful firings and 2 for failed ones.
                oType.ImageIndex = 3
                oType.SelectedImageIndex = 3

                oRs2 = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' The nested Try blocks swallow errors, so a failing query only cuts short its
                ' own branch and the type node is still added.
                Try
                    While oRs2.EOF = False
                        nEventID = oRs2.Fields("eventid").Value

                        oEvent = New TreeNode

                        oEvent.Text = oRs2.Fields("eventname").Value
                        oEvent.ImageIndex = 0
                        oEvent.SelectedImageIndex = 0

                        oType.Nodes.Add(oEvent)

                        sSQL = "SELECT * FROM EventHistory WHERE EventID =" & nEventID & " ORDER BY LastFired " & SortOrder

                        oRs3 = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        Try
                            While oRs3.EOF = False
                                oHistory = New TreeNode

                                ' Status 1 is the success value written by SaveEventHistory.
                                ' Any other value shows the stored error message.
                                If oRs3.Fields("status").Value = 1 Then
                                    oHistory.Text = "Last Fired: " & oRs3.Fields("lastfired").Value & "[Success]"
                                    oHistory.ImageIndex = 1
                                    oHistory.SelectedImageIndex = 1
                                Else
                                    oHistory.Text = "Last Fired: " & oRs3.Fields("lastfired").Value & " [Failed - " & _
                                    oRs3.Fields("errmsg").Value & "]"
                                    oHistory.ImageIndex = 2
                                    oHistory.SelectedImageIndex = 2
                                End If

                                oEvent.Nodes.Add(oHistory)

                                oRs3.MoveNext()
                            End While

                            oRs3.Close()
                        Catch ex As Exception

                        End Try

                        oRs2.MoveNext()
                    End While

                    oRs2.Close()
                Catch ex As Exception

                End Try

                oTree.Nodes.Add(oType)

                oRs1.MoveNext()
            End While

            oRs1.Close()

            ' With no event types, Nodes(0) throws, and the empty Catch leaves the tree empty.
            oTree.Nodes(0).Expand()
        Catch : End Try
    End Sub

    Private Declare Function XOpenDisplay Lib "libX11" (ByVal sName As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11" (ByVal hDisplay As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11" (ByVal hDisplay As IntPtr, ByVal hWnd As IntPtr, ByRef hRoot As IntPtr, ByRef hParent As IntPtr, ByRef pChildren As IntPtr, ByRef nChildren As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11" (ByVal hDisplay As IntPtr, ByVal hWnd As IntPtr, ByRef pName As IntPtr) As Integer
    Private Declare Function XFree Lib "libX11" (ByVal pData As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11" (ByVal hDisplay As IntPtr) As Integer

    ''' <summary>
    ''' The titles of the windows on the X display (Mono gives no process a main-window title);
    ''' none when there is no display.
    ''' </summary>
    Public Shared Function WindowTitles() As List(Of String)
        Dim oTitles As New List(Of String)
        Dim hDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)

        If hDisplay = IntPtr.Zero Then Return oTitles

        AddWindowTitles(hDisplay, XDefaultRootWindow(hDisplay), oTitles)
        XCloseDisplay(hDisplay)

        Return oTitles
    End Function

    Private Shared Sub AddWindowTitles(ByVal hDisplay As IntPtr, ByVal hWnd As IntPtr, ByVal oTitles As List(Of String))
        Dim hRoot, hParent, pChildren, pName As IntPtr
        Dim nChildren As Integer

        If XFetchName(hDisplay, hWnd, pName) <> 0 Then
            oTitles.Add(Runtime.InteropServices.Marshal.PtrToStringAnsi(pName))
            XFree(pName)
        End If

        If XQueryTree(hDisplay, hWnd, hRoot, hParent, pChildren, nChildren) = 0 Or nChildren = 0 Then Return

        Dim hChildren(nChildren - 1) As IntPtr

        Runtime.InteropServices.Marshal.Copy(pChildren, hChildren, 0, nChildren)
        XFree(pChildren)

        For Each hChild As IntPtr In hChildren
            AddWindowTitles(hDisplay, hChild, oTitles)
        Next
    End Sub
End Class
