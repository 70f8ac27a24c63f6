#Region " Imports"
Imports System.Data.OleDb
#End Region

Public Class frmTaskProgram
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts True and is cleared only by a validated OK; AddTask and EditTask read it after
    ''' ShowDialog returns to decide whether to save, so any other way of closing saves nothing.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Dim sPath As String = ""

        Me.ofd.Multiselect = False
        ' txtPath is read-only, so this dialog is the only way to fill it; an empty FileName
        ' leaves the current path unchanged.
        Me.ofd.ShowDialog()

        sPath = Me.ofd.FileName

        If sPath = "" Then
            Exit Sub
        Else
            Me.txtPath.Text = sPath
        End If

    End Sub


    ''' <summary>
    ''' Fields are checked in order, and only the first empty one is flagged and focused while the
    ''' form stays open; parameters may be left blank.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdOK.Click
        If Me.txtName.Text = "" Then
            ep.SetError(Me.txtName, "Please enter a name for this task")
            Me.txtName.Focus()
            Exit Sub
        ElseIf Me.txtPath.Text = "" Then
            ep.SetError(Me.txtPath, "Please select the program/document path")
            Me.txtPath.Focus()
            Exit Sub
        ElseIf Me.cmbWindowStyle.Text = "" Then
            ep.SetError(Me.cmbWindowStyle, "Please select the window style for the program/document")
            Me.cmbWindowStyle.Focus()
            Exit Sub
        End If

        ' Clearing UserCancel before closing tells the caller to save.
        UserCancel = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' ShowDialog blocks until OK or Cancel closes the form, so the insert below only runs after a
    ''' valid OK.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Function

        Dim oData As clsMarsData = New clsMarsData
        Dim SQL As String
        Dim oRun As frmTaskRunWhen
        Dim oTask As New clsMarsTask
        Dim sCols As String
        Dim sVals As String

        sCols = "TaskID,[ScheduleID],[TaskType],[TaskName],[ProgramPath],[ProgramParameters],[WindowStyle],OrderID"

        ' Values follow the order of sCols, and quotes are doubled for SQL, so a name O'Neil is
        ' stored from 'O''Neil'; the window style comes from a fixed list and is not escaped.
        sVals = oData._CreateDataID() & "," & ScheduleID & ",'Program','" & _
                Me.txtName.Text.Replace("'", "''") & "','" & Me.txtPath.Text.Replace("'", "''") & "','" & Me.txtParameters.Text.Replace("'", "''") & "','" & _
        Me.cmbWindowStyle.Text & "', " & oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks(" & sCols & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        oRun = New frmTaskRunWhen

        If ShowAfter = True Then
            ' A new task is passed 0 here, not the TaskID just generated.
            oRun.SetTaskRunWhen(0)
        End If

    End Function

    ''' <summary>
    ''' The stored values are loaded into the controls before the dialog opens, so the user edits
    ''' the current settings.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData

        Dim SQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        Dim oRs As ADODB.Recordset = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim sVals As String
        Dim oRun As frmTaskRunWhen

        If Not oRs Is Nothing AndAlso Not oRs.EOF Then
            With oRs
                Me.txtName.Text = .Fields("taskname").Value
                Me.txtPath.Text = .Fields("programpath").Value
                Me.txtParameters.Text = .Fields("programparameters").Value
                Me.cmbWindowStyle.Text = .Fields("windowstyle").Value
            End With
        End If

        If Not oRs Is Nothing Then oRs.Close()

        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        sVals = "TaskName = '" & Me.txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & Me.txtPath.Text.Replace("'", "''") & "'," & _
        "ProgramParameters = '" & Me.txtParameters.Text.Replace("'", "''") & "'," & _
        "WindowStyle = '" & Me.cmbWindowStyle.Text & "'"

        ' ScheduleID, TaskType and OrderID are left as they were; only the four editable fields
        ' change.
        SQL = "UPDATE Tasks SET " & sVals & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oRun = New frmTaskRunWhen

        If ShowAfter = True Then
            oRun.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.TextChanged
        ' An empty message removes the error icon set by cmdOK_Click once the user types.
        ep.SetError(txtName, "")
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPath.TextChanged
        ep.SetError(txtPath, "")
    End Sub

    Private Sub frmTaskProgram_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The list is DropDownList, so Text stays empty until an item is picked; picking one clears
    ''' the error.
    ''' </summary>
    Private Sub cmbWindowStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbWindowStyle.SelectedIndexChanged
        ep.SetError(cmbWindowStyle, "")
    End Sub

End Class
