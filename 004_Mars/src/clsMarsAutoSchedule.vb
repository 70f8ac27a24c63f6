''' <summary>
''' Copies an automation schedule into new records (its attribute row, its timing row and its task
''' rows), and runs a schedule's tasks in their three run-time phases.
''' </summary>
Public Class clsMarsAutoSchedule

    ''' <summary>
    ''' Returns the new AutoID on success, or Nothing when the name is empty, a write fails or an
    ''' error is trapped. Each copy step runs only if the step before it set ok to True.
    ''' </summary>
    Public Function CopyAuto(ByVal nClipboard As Integer, ByVal nParent As Integer) As Object
        On Error GoTo Trap

        Dim l_nNewID As Integer
        Dim l_nNewScheduleID As Integer
        Dim oData As New clsMarsData

        ' IDs come from _CreateDataID's elapsed-seconds count, so each call gives a new value only
        ' when the clock has moved on by at least a second.
        l_nNewID = oData._CreateDataID

        Dim l_sCriteria As String = " WHERE AutoID = " & nClipboard

        'get the new name for the report
        Dim sNewName As String = InputBox("Please enter a name for the schedule", Application.ProductName)

        Dim oUI As New clsMarsUI

        ' InputBox returns an empty string on Cancel, so both an empty name and a cancel stop here
        ' before anything is written.
        If sNewName = "" Then Return Nothing

        oUI._BusyProgress(30, "Copying schedule attributes...")

        'copy the automation attributes
        Dim sCols As String = "AutoID,AutoName,Parent,Owner"

        ' In the SELECT list, the new ID, the escaped new name, the folder pasted into and the
        ' current user are literals.
        Dim oVals As String = l_nNewID & ",'" & _
        MarsCommon.SQLPrepare(sNewName) & "', " & _
        nParent & ", " & _
        "'" & MarsCommon.SQLPrepare(gUser) & "'"

        Dim SQL As String = "INSERT INTO AutomationAttr (" & _
        sCols & ") SELECT " & oVals & " FROM AutomationAttr " & l_sCriteria

        Dim ok As Boolean

        ok = oData._WriteData(SQL)

        If ok = True Then


            oUI._BusyProgress(55, "Copying schedule data...")


            'copy the automation schedule

            sCols = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,AutoID"

            l_nNewScheduleID = oData._CreateDataID

            ' Every timing column except the ID and AutoID is copied by name from the source row,
            ' so the new timing row points at the new automation record.
            oVals = l_nNewScheduleID & "," & _
            "Frequency," & _
            "StartDate," & _
            "EndDate," & _
            "NextRun," & _
            "StartTime," & _
            "Repeat," & _
            "RepeatInterval," & _
            "RepeatUntil," & _
            "Status," & _
            l_nNewID


            SQL = "INSERT INTO ScheduleAttr (" & sCols & _
            ") SELECT " & oVals & _
            " FROM ScheduleAttr " & l_sCriteria

            ok = oData._WriteData(SQL)

            If ok = False Then
                MarsCommon.Execute("DELETE FROM AutomationAttr WHERE AutoID = ?", l_nNewID)
            End If
        End If

        If ok Then
            Dim oSchedule As New clsMarsScheduler
            ' Tasks are keyed by ScheduleID, not AutoID, so the source's schedule ID is looked up
            ' to select the task rows to copy.
            Dim nID As Integer = oSchedule.GetScheduleID(, , nClipboard)

            sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,ProgramParameters,WindowStyle,PrinterName,FileList,PauseInt,ReplaceFiles,Msg,SendTo,CC,Bcc,Subject,OrderID,FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory,RunWhen,AfterType"

            ' Each source task row yields one inserted row under the new schedule ID, with every
            ' other column copied by name. Its TaskID is a new ID plus its OrderID, so each task
            ' gets its own.
            oVals = oData._CreateDataID & "+OrderID," & l_nNewScheduleID & "," & _
            "TaskType," & _
            "TaskName," & _
            "ProgramPath," & _
            "ProgramParameters," & _
            "WindowStyle," & _
            "PrinterName," & _
            "FileList," & _
            "PauseInt," & _
            "ReplaceFiles," & _
            "Msg," & _
            "SendTo," & _
            "CC," & _
            "Bcc," & _
            "Subject," & _
            "OrderID," & _
            "FTPServer," & _
            "FTPPort," & _
            "FTPUser," & _
            "FTPPassword," & _
            "FTPDirectory," & _
            "RunWhen," & _
            "AfterType"

            SQL = "INSERT INTO Tasks (" & sCols & ") " & _
            "SELECT " & oVals & " FROM Tasks WHERE ScheduleID = " & nID

            ok = oData._WriteData(SQL)

            If ok = False Then
                MarsCommon.Execute("DELETE FROM Tasks WHERE ScheduleID = ?", l_nNewScheduleID)
                MarsCommon.Execute("DELETE FROM ScheduleAttr WHERE ScheduleID = ?", l_nNewScheduleID)
                MarsCommon.Execute("DELETE FROM AutomationAttr WHERE AutoID = ?", l_nNewID)
            End If

        End If

        If ok = True Then

            'launch the automation properties window for the user to adjust
            Dim oAutoProp As frmAutoProp = New frmAutoProp
            oUI._BusyProgress(99, "Loading new schedule properties...")

            ' The progress display is reset to Ready before the properties editor opens for the
            ' new schedule.
            oUI._BusyProgress(0, "Ready", True)

            oAutoProp.EditSchedule(l_nNewID)

            ' Refreshes the current window so the new copy appears in its listing.
            oUI._RefreshView(oWindow(nWindowCurrent))
        Else
            Return Nothing
        End If

        Return l_nNewID

        Exit Function
' The error details go into the shared global error fields, and Nothing is returned just as for a
' cancelled copy.
Trap:
        gErrorDesc = Err.Description
        gErrorNumber = Err.Number
        gErrorSource = "clsMarsAutoSchedule._CopyAuto"
        gErrorLine = Erl()
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs the schedule's tasks in a fixed order: the BEFORE phase, then AFTERPROD, then AFTERDEL.
    ''' Last it writes a history entry keyed by the automation ID and passes True.
    ''' </summary>
    Public Sub ExecuteAutomationSchedule(ByVal nID As Integer)
        Dim oTask As New clsMarsTask
        Dim oSchedule As New clsMarsScheduler

        Dim nScheduleID As Integer = oSchedule.GetScheduleID(, , nID)

        ' An automation schedule's tasks are saved without a run time (its task list hides that
        ' choice), so they run first, unfiltered, as the scheduler runs them.
        oTask.ProcessTasks(nScheduleID, "NONE")

        'now run the events
        oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.BEFORE)

        'run the packages AFTER prun
        oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERPROD)

        'run the packages AFTER delivery
        oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERDEL)

        'add the history
        oSchedule._SetScheduleHistory(True, , , , nID)
    End Sub


End Class
