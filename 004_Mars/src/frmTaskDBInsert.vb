' A three-page wizard dialog in which the user picks a data source and table, builds column/value
' pairs, and gets an INSERT statement, which is then saved as a 'DBInsert' row in the Tasks table.
' AddTask and EditTask both open the form with ShowDialog and write to the database only when
' UserCancel was cleared, which only cmdOK does after its checks pass. The stored row packs the
' connection as DSN|user|password| into ProgramParameters, the pairs as column;value| into SendTo,
' the table into ProgramPath and the finished statement into Msg. EditTask unpacks those same
' delimiters to refill the controls.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ServiceProcess
Public Class frmTaskDBInsert

    ''' <summary>
    ''' Current wizard page, 1 to 3. cmdNext adds one and cmdBack subtracts one, and each pairs the
    ''' change with the matching BringToFront.
    ''' </summary>
    Dim nStep As Integer = 1
    ''' <summary>
    ''' Starts True, so the caller sees a cancel if the dialog is closed any way other than through
    ''' cmdOK.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Next is enabled only after the DSN checks out, and the table list is then filled using
        ' the same DSN and credentials.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True
            Dim oData As New clsMarsData
            oData._GetTables(cmbTables, UcDSN.cmbDSN.Text, _
            UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            cmdNext.Enabled = False
        End If


    End Sub

    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged
        ep.SetError(cmbColumn, "")

    End Sub

    Private Sub cmbColumn_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumn.DropDown
        ' The column list is reloaded on every drop-down, so it follows whatever table is
        ' currently selected.
        Dim oData As New clsMarsData
        oData._GetColumns(cmbColumn, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, _
        UcDSN.txtPassword.Text)
    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Dim lsvItem As ListViewItem
        Dim lsvSub As ListViewItem.ListViewSubItem

        If cmbColumn.Text = "" Then
            ep.SetError(cmbColumn, "Please select the column first")
            cmbColumn.Focus()
            Return
        End If

        Dim oMylist As clsMyList = cmbColumn.Items(cmbColumn.SelectedIndex)
        ' ItemData is compared against ADO DataTypeEnum values to decide whether the value needs
        ' quoting.
        Dim nItemData As Integer = oMylist.ItemData

        ' Character and date types are wrapped in single quotes, with embedded quotes doubled, so
        ' O'Brien becomes 'O''Brien'. Other types go into the statement exactly as typed.
        If nItemData = ADODB.DataTypeEnum.adBSTR Or nItemData = ADODB.DataTypeEnum.adChar Or nItemData = ADODB.DataTypeEnum.adLongVarChar Or nItemData = ADODB.DataTypeEnum.adLongVarWChar Or nItemData = ADODB.DataTypeEnum.adVarChar Or nItemData = ADODB.DataTypeEnum.adVarWChar Or nItemData = ADODB.DataTypeEnum.adWChar _
        Or nItemData = ADODB.DataTypeEnum.adDate Or nItemData = ADODB.DataTypeEnum.adDBDate Or nItemData = ADODB.DataTypeEnum.adDBTime Or nItemData = ADODB.DataTypeEnum.adDBTimeStamp Then

            lsvItem = New ListViewItem
            lsvItem.Text = cmbColumn.Text
            lsvSub = New ListViewItem.ListViewSubItem
            lsvSub.Text = "'" & cmbValue.Text.Replace("'", "''") & "'"
            lsvItem.SubItems.Add(lsvSub)

            lsvInsert.Items.Add(lsvItem)
        Else
            lsvItem = New ListViewItem
            lsvItem.Text = cmbColumn.Text
            lsvSub = New ListViewItem.ListViewSubItem
            lsvSub.Text = cmbValue.Text
            lsvItem.SubItems.Add(lsvSub)

            lsvInsert.Items.Add(lsvItem)
        End If

        ep.SetError(lsvInsert, "")

    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        Dim lsvItem As ListViewItem

        ' Only the first selected row is removed per click.
        If lsvInsert.SelectedItems.Count = 0 Then Return
        lsvItem = lsvInsert.SelectedItems.Item(0)

        lsvItem.Remove()

    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged

    End Sub


    Private Sub cmbValue_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValue.DropDown
        Dim oData As New clsMarsData

        ' Fills the value list with the distinct values of the chosen column as suggestions. The
        ' user can still type a value of their own.
        oData._ReturnDistinctValues(cmbValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, _
        cmbColumn.Text, cmbTables.Text)
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim sCols As String
        Dim sVals As String

        Select Case nStep
            Case 1
                cmdBack.Enabled = True
                Page2.BringToFront()
            Case 2
                ' Exit Sub skips the nStep increment, so the wizard stays on page 2 until at least
                ' one pair exists.
                If lsvInsert.Items.Count = 0 Then
                    ep.SetError(lsvInsert, "Please add the records to insert into the table")
                    Exit Sub
                End If
                Page3.BringToFront()
                cmdNext.Enabled = False
                cmdOK.Enabled = True

                Dim lsv As ListViewItem

                ' Example: the rows (Name, 'Bob') and (Age, 5) give "Name,Age," and "'Bob',5,".
                ' The trailing comma is then trimmed, producing INSERT INTO People (Name,Age)
                ' VALUES ('Bob',5). Trimming cannot hit an empty string because the check above
                ' guarantees at least one row.
                For Each lsv In lsvInsert.Items
                    sCols &= lsv.Text & ","
                    sVals &= lsv.SubItems(1).Text & ","
                Next

                '//trim the comma
                sCols = sCols.Substring(0, sCols.Length - 1)
                sVals = sVals.Substring(0, sVals.Length - 1)

                txtFinal.Text = "INSERT INTO " & cmbTables.Text & " (" & sCols & ") VALUES (" & sVals & ")"
        End Select
        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' From page 3 this re-enables Next and disables OK. Going forward again rebuilds txtFinal
        ' from the current list.
        Select Case nStep
            Case 3
                cmdNext.Enabled = True
                cmdOK.Enabled = False
                Page2.BringToFront()
            Case 2
                Page1.BringToFront()
                cmdBack.Enabled = False
        End Select
        nStep -= 1
    End Sub

    Private Sub frmTaskDBInsert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every session starts on page 1, matching nStep's initial value of 1.
        Page1.BringToFront()

        FormatForWinXP(Me)
    End Sub

    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)
        ShowDialog()

        ' A cancelled dialog writes nothing.
        If UserCancel = True Then Return

        Dim oData As New clsMarsData
        Dim Task As New clsMarsTask
        Dim sFields As String
        Dim sVals As String
        Dim SQL As String
        Dim SendTo As String
        Dim lsv As ListViewItem
        Dim ConnectionString As String

        ' Same pipe layout that EditTask reads back by position, with a trailing pipe.
        ConnectionString = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & _
        "|" & UcDSN.txtPassword.Text & "|"

        ' Example: the two rows above become "Name;'Bob'|Age;5|". Rows with an empty column name
        ' are skipped.
        For Each lsv In lsvInsert.Items
            If lsv.Text <> "" Then
                SendTo &= lsv.Text & ";" & lsv.SubItems(1).Text & "|"
            End If
        Next

        sFields = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath," & _
        "SendTo,Msg,OrderID"

        ' TaskID comes from _CreateDataID and OrderID from GetOrderID for this schedule. Every
        ' text field passes through SQLPrepare before being placed inside quotes.
        sVals = oData._CreateDataID & "," & ScheduleID & ",'DBInsert','" & _
        SQLPrepare(txtName.Text) & "','" & SQLPrepare(ConnectionString) & _
        "','" & SQLPrepare(cmbTables.Text) & "','" & SQLPrepare(SendTo) & _
        "','" & SQLPrepare(txtFinal.Text) & "'," & Task.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks(" & sFields & ") VALUES (" & sVals & ")"

        oData._WriteData(SQL)

        Dim oRunWhen As New frmTaskRunWhen

        ' The run-when step is opened only when the caller asks for it.
        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(0)
        End If

    End Sub

    ''' <summary>
    ''' Loads the task row, fills the controls, shows the dialog and then rewrites the row. If the
    ''' row is missing, no dialog is shown at all.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim lsv As ListViewItem
        Dim SQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        Dim rs As ADODB.Recordset = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
        Dim ConnectionString As String
        Dim SendTo As String


        If rs Is Nothing = False Then
            If rs.EOF = False Then
                txtName.Text = rs("taskname").Value

                ConnectionString = rs("programparameters").Value

                ' Positions 1 to 3 match the DSN|user|password| layout written by AddTask.
                UcDSN.cmbDSN.Text = GetDelimitedWord(ConnectionString, 1, "|")
                UcDSN.txtUserID.Text = GetDelimitedWord(ConnectionString, 2, "|")
                UcDSN.txtPassword.Text = GetDelimitedWord(ConnectionString, 3, "|")

                cmbTables.Text = rs("programpath").Value

                SendTo = rs("sendto").Value

                ' The empty piece after the trailing pipe is skipped. Each pair is split on its
                ' first semicolon only, so "Note;'a;b'" gives Note and 'a;b'.
                For Each s As String In SendTo.Split("|")
                    If s.Length > 0 Then
                        lsv = lsvInsert.Items.Add(s.Split(New Char() {";"c}, 2)(0))
                        lsv.SubItems.Add(s.Split(New Char() {";"c}, 2)(1))
                    End If
                Next

                ' The saved statement is restored as-is. It is rebuilt only if the user steps
                ' through page 2 again with Next.
                txtFinal.Text = rs("msg").Value

                rs.Close()

                ShowDialog()

                If UserCancel = True Then
                    Return
                End If

                ' Cleared so the rebuilt list fully replaces the old value instead of appending to
                ' it.
                SendTo = ""

                ConnectionString = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & _
       "|" & UcDSN.txtPassword.Text & "|"

                For Each lsv In lsvInsert.Items
                    If lsv.Text <> "" Then
                        SendTo &= lsv.Text & ";" & lsv.SubItems(1).Text & "|"
                    End If
                Next

                SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
                "ProgramParameters = '" & SQLPrepare(ConnectionString) & "'," & _
                "ProgramPath = '" & SQLPrepare(cmbTables.Text) & "',SendTo = '" & SQLPrepare(SendTo) & _
                "',Msg = '" & SQLPrepare(txtFinal.Text) & "'"

                ' Only the user-editable fields change. TaskID, ScheduleID, TaskType and OrderID
                ' keep their stored values.
                SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

                oData._WriteData(SQL)

                Dim oRunWhen As New frmTaskRunWhen

                If ShowAfter = True Then
                    oRunWhen.SetTaskRunWhen(nTaskID)
                End If

            End If
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Explicitly marks the session as cancelled, so AddTask and EditTask return without
        ' writing.
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Both the name and the built statement are required. UserCancel is cleared only after
        ' both checks pass.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter a name for this task")
            txtName.Focus()
            Return
        End If

        If txtFinal.Text = "" Then
            ep.SetError(txtFinal, "You must build the insert query before completing")
            txtFinal.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub
End Class
