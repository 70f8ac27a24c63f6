Imports Microsoft.Win32
Imports System.IO.Path
Imports System.Drawing.Printing


Partial Public Class frmTaskPrint

    ''' <summary>
    ''' Starts True and only a validated OK clears it. AddTask and EditTask read it after ShowDialog
    ''' returns to decide whether to write anything.
    ''' </summary>
    Private UserCancel As Boolean = True

    ''' <summary>
    ''' Printer read by EditTask, selected once Load has filled the printer list.
    ''' </summary>
    Private StoredPrinter As String

    ''' <summary>
    ''' Fills the printer list with every printer installed on the machine, so the task can only
    ''' target a printer picked from that list.
    ''' </summary>
    Private Sub frmTaskPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oPrintDoc As PrinterSettings = New PrinterSettings

        Dim FormerPrinter As Integer
        FormerPrinter = 0

        For Each p As String In PrinterSettings.InstalledPrinters
            cmbPrinterName.Items.Add(p)
        Next

        If StoredPrinter <> "" Then cmbPrinterName.Text = StoredPrinter

        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Checks the name, then the printer, then the file list, and stops at the first empty one,
    ''' marking that control with the error provider. Only when all three are filled does it close
    ''' the dialog, so the calling AddTask or EditTask goes on to save.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Return
        ElseIf cmbPrinterName.Text = "" Then
            ep.SetError(cmbPrinterName, "Please select the output printer")
            cmbPrinterName.Focus()
            Return
        ElseIf lsvFiles.Items.Count = 0 Then
            ep.SetError(lsvFiles, "Please select the files to print")
            cmdAddFiles.Focus()
            Return
        Else
            UserCancel = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Adds each chosen path as a new row with the image list's first icon. Duplicates are not
    ''' filtered, so a file picked twice is listed twice. Clearing the error afterwards removes the
    ''' mark left by the OK check.
    ''' </summary>
    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Dim Item As ListViewItem
        Dim oFiles() As String

        With ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Return
        End With

        oFiles = ofd.FileNames

        For Each s As String In oFiles
            Item = lsvFiles.Items.Add(s)
            Item.ImageIndex = 0
        Next

        ep.SetError(lsvFiles, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        For Each Item As ListViewItem In lsvFiles.SelectedItems
            Item.Remove()
        Next
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shows the dialog modally and returns Nothing if it was cancelled. Otherwise it inserts one
    ''' Tasks row built from the form's fields and can then open the run-timing dialog.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If Me.UserCancel = True Then Return Nothing

        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim Item As ListViewItem
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim sFiles As String

        ' Files are joined with a trailing bar, so "a.pdf" and "b.doc" become "a.pdf|b.doc|".
        For Each Item In lsvFiles.Items
            sFiles &= Item.Text & "|"
        Next

        sCols = "TaskID,ScheduleID,TaskType,TaskName,PrinterName,FileList,OrderID"

        ' Each text value has its single quotes doubled so it stays inside its SQL literal; for
        ' example, O'Neil becomes O''Neil. The order id comes from the task helper for the same
        ' schedule.
        sVals = oData._CreateDataID & "," & _
        ScheduleID & ",'Print','" & _
        txtName.Text.Replace("'", "''") & "','" & _
        cmbPrinterName.Text.Replace("'", "''") & "','" & _
        sFiles.Replace("'", "''") & "'," & _
        oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then _
        oRunWhen.SetTaskRunWhen(0)

    End Function

    ''' <summary>
    ''' Loads the stored task into the form and shows it. If OK was pressed, it overwrites the row's
    ''' name, printer and file list, while the schedule and order stay as stored.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sFiles As String
        Dim s As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        With oRs
            If Not oRs Is Nothing AndAlso .EOF = False Then
                Me.txtName.Text = .Fields("taskname").Value
                StoredPrinter = .Fields("printername").Value
                sFiles = .Fields("filelist").Value

                ' The split yields an empty last piece after the trailing bar, which this skips.
                For Each s In sFiles.Split("|"c)
                    If s <> "" Then Me.lsvFiles.Items.Add(s)
                Next

            End If
            If Not oRs Is Nothing Then .Close()
        End With

        Me.ShowDialog()

        If UserCancel = True Then Return

        ' Reset so the list is rebuilt only from the rows still in the dialog, in the same
        ' bar-joined form that AddTask writes.
        sFiles = ""

        For Each Item As ListViewItem In lsvFiles.Items
            sFiles &= Item.Text & "|"
        Next

        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "PrinterName = '" & cmbPrinterName.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & sFiles.Replace("'", "''") & "'"

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then _
        oRunWhen.SetTaskRunWhen(nTaskID)
    End Sub

    ''' <summary>
    ''' Clears the name mark as soon as the user types.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(txtName, "")
    End Sub

    ''' <summary>
    ''' Clears the printer mark once a printer is picked.
    ''' </summary>
    Private Sub cmbPrinterName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPrinterName.SelectedIndexChanged
        ep.SetError(cmbPrinterName, "")
    End Sub

    Private Sub lsvFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvFiles.SelectedIndexChanged

    End Sub
End Class
