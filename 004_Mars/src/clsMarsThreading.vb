''' <summary>
''' Runs one automation, report or package schedule on demand, so xAutoID, xReportID or xPackID must
''' be set before calling the matching Sub. Each run first writes its kind and ID into the shared
''' gsID array, then executes the task. Report and package runs record the outcome in the schedule
''' history, then confirm with a message box or hand the global error description, number and source
''' to _ErrorHandle.
''' </summary>
Public Class clsMarsThreading

    Public xReportID As Integer
    Public xPackID As Integer
    Public xAutoID As Integer

    Public Sub AutoScheduleThread()

        Dim oTask As New clsMarsAutoSchedule

        gsID(0) = "Automation"
        gsID(1) = xAutoID

        oTask.ExecuteAutomationSchedule(xAutoID)

        MessageBox.Show("Schedule executed successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Public Sub DynamicScheduleThread()
        Dim oSchedule As New clsMarsScheduler
        Dim oTask As New clsMarsReport
        Dim scheduleid As Integer

        gsID(0) = "Report"
        gsID(1) = xReportID

        If oTask._RunDynamicSchedule(xReportID, False) = True Then
            scheduleid = oSchedule.GetScheduleID(xReportID, 0, 0)

            ' The report ID goes in the third argument and the package ID in the fourth, the other
            ' being 0.
            oSchedule._SetScheduleHistory(True, "", xReportID, 0, 0)

            MessageBox.Show("Schedule executed successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' A failure is stored as description then number in brackets, so "Timeout" with 5
            ' becomes "Timeout [5]".
            oSchedule._SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", xReportID, 0, 0)
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, 0, "")

        End If
    End Sub

    Public Sub SingleScheduleThread()
        Dim oSchedule As New clsMarsScheduler
        Dim oTask As New clsMarsReport
        Dim scheduleid As Integer

        gsID(0) = "Report"
        gsID(1) = xReportID

        If oTask._RunSingleSchedule(xReportID, False) = True Then
            scheduleid = oSchedule.GetScheduleID(xReportID, 0, 0)
            oSchedule._SetScheduleHistory(True, "", xReportID, 0, 0)

            MessageBox.Show("Schedule executed successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            oSchedule._SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", xReportID, 0, 0)
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, 0, "")
        End If
    End Sub

    Public Sub PackageScheduleThread()
        Dim oSchedule As New clsMarsScheduler
        Dim oTask As New clsMarsReport
        Dim scheduleid As Integer

        gsID(0) = "Package"
        gsID(1) = xPackID

        ' Package runs put xPackID in the package position and leave the report position 0.
        If oTask._RunPackageSchedule(xPackID, False) = True Then
            scheduleid = oSchedule.GetScheduleID(0, xPackID, 0)
            oSchedule._SetScheduleHistory(True, "", 0, xPackID, 0)

            MessageBox.Show("Schedule executed successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            oSchedule._SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", 0, xPackID, 0)
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, 0, "")
        End If
    End Sub

    ''' <summary>
    ''' Only opens the report for preview; it sets no gsID and writes no schedule history.
    ''' </summary>
    Public Sub PreviewReport()
        Dim oTask As New clsMarsReport

        oTask._PreviewReport(xReportID)
    End Sub
End Class
