Imports System.Data.OleDb
''' <summary>
''' A three-page wizard that collects a connection, a table definition and a final CREATE TABLE
''' query, then writes them as a task row. Page1, Page2 and Page3 sit at the same spot, and nStep
''' tracks which one is in front. AddTask and EditTask are the entry points: each shows the form
''' modally, and once it closes without UserCancel set, reads the controls back. The column list
''' becomes one "|"-joined string in SendTo, the connection a "dsn|user|password|" string in
''' ProgramParameters, the table name ProgramPath and the query Msg. Either entry point can then
''' open frmTaskRunWhen.
''' </summary>
Public Class frmTaskTableCreate
    ''' <summary>
    ''' Set only by the Cancel click and read after ShowDialog returns, so the caller skips the
    ''' database write. Nothing resets it, so it stays True for the rest of this instance.
    ''' </summary>
    Dim UserCancel As Boolean
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmTaskTableCreate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The pages overlap, so bringing one to the front is what shows it; Page1 matches the
        ' initial nStep of 1.
        Page1.BringToFront()
        Call FormatForWinXP(Me)
    End Sub

    Private Sub cmbColumnType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumnType.SelectedIndexChanged
        ' Only TEXT takes a size, defaulting to 50; every other type forces 0 and disables the
        ' box.
        If cmbColumnType.Text = "TEXT" Then
            txtColumnSize.Enabled = True
            txtColumnSize.Text = 50
        Else
            txtColumnSize.Enabled = False
            txtColumnSize.Text = 0
        End If

        Me.ep.SetError(Me.cmbColumnType, "")

    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        ' Checks run in order: a size for TEXT, then a name, then a type, stopping at the first
        ' failure.
        If cmbColumnType.Text = "TEXT" And txtColumnSize.Text = "0" Then
            ep.SetError(txtColumnSize, "Please set the correct column size")
            txtColumnSize.Focus()
            Exit Sub
        ElseIf txtColumnName.Text = "" Then
            ep.SetError(txtColumnName, "Please enter the column name")
            txtColumnName.Focus()
            Exit Sub
        ElseIf cmbColumnType.Text = "" Then
            ep.SetError(cmbColumnType, "Please select the column")
            cmbColumnType.Focus()
            Exit Sub
        Else
            Dim newItem As ListViewItem
            Dim columnName As String
            Dim columnType As String

            ' Compares the typed name, ignoring case, with the name part of each item's text, which
            ' holds the column name followed by its type.
            For Each newItem In lsvColumns.Items
                If newItem.Text.LastIndexOf(" ") > 0 AndAlso txtColumnName.Text.ToLower = newItem.Text.Substring(0, newItem.Text.LastIndexOf(" ")).Trim("["c, "]"c).ToLower Then
                    ep.SetError(txtColumnName, "The column name already exists in the table definition")
                    txtColumnName.Focus()
                    Exit Sub
                End If
            Next

            ' A space after the first character brackets the name, e.g. "First Name" becomes
            ' "[FIRST NAME]"; a space at index 0 does not.
            If txtColumnName.Text.IndexOf(" ") > 0 Then
                columnName = "[" & txtColumnName.Text.ToUpper & "]"
            Else
                columnName = txtColumnName.Text.ToUpper
            End If

            columnType = cmbColumnType.Text

            ' Maps the picked type to SQL, e.g. "Email" as TEXT with size 50 gives "EMAIL
            ' VARCHAR(50)". A typed-in type matching no case adds nothing.
            Select Case columnType
                Case "TEXT"
                    lsvColumns.Items.Add(columnName & " VARCHAR(" & txtColumnSize.Text & ")")
                Case "NUMBER"
                    lsvColumns.Items.Add(columnName & " INTEGER")
                Case "DECIMAL"
                    lsvColumns.Items.Add(columnName & " FLOAT")
                Case "DATETIME"
                    lsvColumns.Items.Add(columnName & " DATETIME")
                Case "MEMO"
                    lsvColumns.Items.Add(columnName & " TEXT")
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Closing here leaves UserCancel False, so the waiting AddTask or EditTask goes on to write
    ''' the row.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "Please build the query")
            txtFinal.Focus()
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub


    Private Sub cmdRemoveWhere_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        Dim lsv As ListViewItem

        ' Only the first selected item is removed.
        If lsvColumns.SelectedItems.Count = 0 Then Exit Sub

        lsv = lsvColumns.SelectedItems(0)
        lsv.Remove()

    End Sub

    ''' <summary>
    ''' Inserts a new Tasks row of type DBCreateTable. The TaskID comes from _CreateDataID and the
    ''' OrderID from GetOrderID for the schedule. Each text value passes through SQLPrepare before
    ''' being quoted.
    ''' </summary>
    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim strColumns As String
        Dim SQL As String
        Dim lsvItem As ListViewItem
        Dim cols As String
        Dim vals As String

        ' ShowDialog blocks until the form closes, so everything below reads the user's final
        ' entries.
        ShowDialog()

        If UserCancel = True Or Me.DialogResult <> DialogResult.OK Then Return

        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim sCon As String

        ' The trailing "|" keeps the format EditTask splits with GetDelimitedWord at fields 1 to
        ' 3.
        sCon = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        For Each lsvItem In lsvColumns.Items
            If lsvItem.Text <> "" Then
                strColumns &= lsvItem.Text & "|"
            End If
        Next

        cols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,SendTo,Msg,OrderID"

        vals = oData._CreateDataID & "," & ScheduleID & "," & _
         "'" & "DBCreateTable" & "'," & _
         "'" & SQLPrepare(txtName.Text) & "'," & _
         "'" & SQLPrepare(sCon) & "'," & _
         "'" & SQLPrepare(txtTable.Text) & "'," & _
         "'" & SQLPrepare(strColumns) & "'," & _
         "'" & SQLPrepare(txtFinal.Text) & "'," & _
         oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks(" & cols & ") VALUES (" & vals & ")"

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        ' Here the run-condition form gets 0, while EditTask passes the existing task ID.
        If ShowAfter = True Then oRunWhen.SetTaskRunWhen(0)

    End Sub

    ''' <summary>
    ''' Loads the row into the controls before showing the form. If no row is found, the dialog
    ''' never opens and nothing is written.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sVal As String
        Dim strColumns As String

        Dim sSQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        Dim Item As ListViewItem

        oRs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            sVal = oRs("programparameters").Value

            UcDSN.cmbDSN.Text = GetDelimitedWord(sVal, 1, "|")
            UcDSN.txtUserID.Text = GetDelimitedWord(sVal, 2, "|")
            UcDSN.txtPassword.Text = GetDelimitedWord(sVal, 3, "|")

            txtTable.Text = oRs("programpath").Value

            sVal = oRs("sendto").Value

            ' The stored string ends in "|", so empty pieces are skipped: "A INTEGER|B FLOAT|"
            ' gives two items.
            For Each s As String In sVal.Split("|")
                If s.Length > 0 Then Item = lsvColumns.Items.Add(s)
            Next

            txtFinal.Text = oRs("msg").Value

            oRs.Close()

            ' The form reopens on Page1 with Next disabled, so changing columns needs Connect
            ' again. OK works at once, since the query is already filled in.
            Me.ShowDialog()

            If UserCancel = True Or Me.DialogResult <> DialogResult.OK Then Return

            ' Rebuilt from the list, since the user may have added or removed columns.
            strColumns = ""

            For Each lsvItem As ListViewItem In lsvColumns.Items
                If lsvItem.Text <> "" Then
                    strColumns &= lsvItem.Text & "|"
                End If
            Next

            Dim sCon As String

            sCon = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

            sVal = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
           "ProgramParameters = '" & SQLPrepare(sCon) & "'," & _
           "ProgramPath = '" & SQLPrepare(txtTable.Text) & "'," & _
           "SendTo = '" & SQLPrepare(strColumns) & "'," & _
           "Msg = '" & SQLPrepare(txtFinal.Text) & "'"

            ' TaskID, ScheduleID, TaskType and OrderID are left unchanged.
            sSQL = "UPDATE Tasks SET " & sVal & _
            " WHERE TaskID = " & nTaskID

            oData._WriteData(sSQL)

            Dim oRunWhen As New frmTaskRunWhen

            If ShowAfter = True Then
                oRunWhen.SetTaskRunWhen(nTaskID)
            End If
        ElseIf Not oRs Is Nothing Then
            oRs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Current page, from 1 to 3. Next and Back change it only after acting on the old value.
    ''' </summary>
    Dim nStep As Int32 = 1

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                cmdBack.Enabled = True
                Page2.BringToFront()

            Case 2
                ' Exits before the increment, so nStep stays at 2.
                If lsvColumns.Items.Count = 0 Then
                    ep.SetError(lsvColumns, "Please add the table definitions")
                    Exit Sub
                Else
                    Page3.BringToFront()
                    cmdNext.Enabled = False
                    cmdOK.Enabled = True
                    Dim itm As ListViewItem

                    ' Builds e.g. "CREATE TABLE STAFF (ID INTEGER,[FIRST NAME] VARCHAR(30))". The
                    ' Substring drops the last comma, which relies on the list holding at least
                    ' one item. Rebuilding this every time Page3 opens overwrites any hand edits.
                    txtFinal.Text = "CREATE TABLE " & txtTable.Text & " ("

                    For Each itm In lsvColumns.Items
                        txtFinal.Text &= itm.Text & ","
                    Next

                    txtFinal.Text = txtFinal.Text.Substring(0, txtFinal.Text.Length - 1)
                    txtFinal.Text &= ")"

                    txtFinal.Text = txtFinal.Text.ToUpper
                End If

        End Select

        ' Next is disabled on Page3, so nStep cannot pass 3 this way.
        nStep += 1

    End Sub


    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 3
                ' Re-enables Next so the query can be rebuilt on the way forward.
                cmdNext.Enabled = True
                cmdOK.Enabled = False
                Page2.BringToFront()

            Case 2
                Page1.BringToFront()
                cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' These change handlers clear a shown error as soon as the user edits the flagged control.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.ep.SetError(Me.txtName, "")
    End Sub

    Private Sub txtColumnName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColumnName.TextChanged
        Me.ep.SetError(Me.txtColumnName, "")
    End Sub

    Private Sub txtColumnSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColumnSize.ValueChanged
        Me.ep.SetError(Me.txtColumnSize, "")
    End Sub

    Private Sub txtFinal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFinal.TextChanged
        ep.SetError(txtFinal, "")
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Next is enabled only when the connection control reports success, which gates the way to
        ' Page2.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True
        Else
            cmdNext.Enabled = False
        End If
    End Sub
End Class
