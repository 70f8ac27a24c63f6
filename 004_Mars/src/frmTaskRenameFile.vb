Imports ADODB
''' <summary>
''' Callers use AddTask or EditTask, which show this form modally and write to the Tasks table only
''' after it closes without Cancel.
''' </summary>
Public Class frmTaskRenameFile

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Set True before the dialog is shown and cleared only by OK; AddTask and EditTask test it
    ''' after ShowDialog returns to decide whether to write the task.
    ''' </summary>
    Private UserCancel As Boolean

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sFile As String = ""

        ofd.Multiselect = False
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub

        sFile = ofd.FileName

        If sFile = "" Then
            Exit Sub
        End If

        txtOld.Text = sFile
        cmdNew.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the file name from the original path and places it in the chosen folder, so a move
    ''' keeps the name unless the user edits it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim sPath As String = ""
        Dim sFile() As String

        fbd.Description = "Select the new file name and path"
        sFile = txtOld.Text.Split("\"c, "/"c)

        If fbd.ShowDialog() <> DialogResult.OK Then Exit Sub

        sPath = fbd.SelectedPath

        If sPath = "" Then Exit Sub

        ' For example, original C:\In\report.pdf and folder C:\Out give C:\Out\report.pdf; a
        ' folder already ending in a backslash, such as a drive root, gets none added.
        If sPath.Substring(sPath.Length - 1, 1) <> "\" Then sPath &= "\"

        txtNew.Text = sPath & sFile(sFile.Length - 1)
        txtNew.Focus()
        txtNew.SelectAll()
    End Sub

    ''' <summary>
    ''' Keeps the folder button usable only while there is an original path to take the file name
    ''' from.
    ''' </summary>
    Private Sub txtOld_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOld.TextChanged
        If txtOld.Text.Length = 0 Then
            cmdNew.Enabled = False
        Else
            cmdNew.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and flags only the first empty one; closing on success
    ''' sets UserCancel False, which makes the caller save.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf txtOld.Text = "" Then
            ep.SetError(txtOld, "Please select the file to rename")
            txtOld.Focus()
            Exit Sub
        ElseIf txtNew.Text = "" Then
            ep.SetError(txtNew, "Please specify the new file name")
            txtNew.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub


    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oFrm As frmTaskRunWhen
        Dim SQL As String
        Dim oTask As New clsMarsTask
        Dim nID As Long


        nID = oData._CreateDataID

        ' Doubling single quotes keeps names like O'Brien valid inside the SQL literals
        ' (O''Brien); the original file goes to ProgramPath, the new name to FileList, and the
        ' checkbox to ReplaceFiles as 1 or 0.
        SQL = "INSERT INTO Tasks (TaskID,ScheduleID,TaskType,TaskName,ProgramPath," & _
                "FileList,ReplaceFiles,OrderID) VALUES (" & _
                nID & "," & ScheduleID & "," & _
                "'RenameFile','" & txtName.Text.Replace("'", "''") & "'," & _
                "'" & txtOld.Text.Replace("'", "''") & "'," & _
                "'" & txtNew.Text.Replace("'", "''") & "'," & _
                Convert.ToInt32(chkReplace.Checked) & "," & _
                oTask.GetOrderID(ScheduleID) & ")"



        oData._WriteData(SQL)

        oFrm = New frmTaskRunWhen

        ' With ShowAfter False the frmTaskRunWhen instance is created but SetTaskRunWhen is never
        ' called; here it receives 0, not the new nID.
        If ShowAfter = True Then oFrm.SetTaskRunWhen(0)
    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)

        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oFrm As frmTaskRunWhen
        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Fills the controls from the stored row before showing, so the dialog opens with the
        ' current values; with no matching row they stay empty and the later UPDATE matches no
        ' row.
        If Not oRs Is Nothing Then
            With oRs
                If Not .EOF Then
                    Me.txtName.Text = .Fields("taskname").Value
                    Me.txtOld.Text = .Fields("programpath").Value
                    Me.txtNew.Text = .Fields("filelist").Value
                    Me.chkReplace.Checked = .Fields("replacefiles").Value
                End If

                .Close()
            End With
        End If

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' Uses the same column mapping and quote doubling as AddTask, so a task saved by one
        ' method reads back correctly in the other.
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & txtOld.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & txtNew.Text.Replace("'", "''") & "'," & _
        "ReplaceFiles = " & Convert.ToInt32(chkReplace.Checked)

        SQL = "UPDATE Tasks SET " & SQL & _
        " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        oFrm = New frmTaskRunWhen

        If ShowAfter = True Then oFrm.SetTaskRunWhen(nTaskID)

    End Sub

    ''' <summary>
    ''' Clears the error flag set by cmdOK_Click as soon as the user edits the field.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Dim oControl As Control = CType(sender, Control)

        ep.SetError(oControl, "")
    End Sub

    Private Sub txtNew_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNew.TextChanged
        Dim oControl As Control = CType(sender, Control)

        ep.SetError(oControl, "")
    End Sub

    Private Sub frmTaskRenameFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'make the form winXP look-alike
        FormatForWinXP(Me)
    End Sub
End Class
