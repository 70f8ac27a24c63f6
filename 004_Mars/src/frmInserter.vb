Imports ADODB
''' <summary>
''' Modal picker that fills two drop-down lists and turns the user's pick into a bracketed
''' placeholder token. A caller uses GetDatabaseField for a table and column, or GetConstants for a
''' built-in or user constant. Each fills cmbType, shows the dialog, then reads both combo texts
''' after it closes. Changing cmbType refills cmbName from a fixed list, from the FormulaAttr table,
''' or from the chosen table's columns through sCon. UserCancel is set only by the Cancel button and
''' makes both callers return an empty string.
''' </summary>
Public Class frmInserter

    ''' <summary>
    ''' Pipe-delimited connection data read by the table-column branch: piece 0 is the database
    ''' path, piece 1 the database name, piece 2 the password.
    ''' </summary>
    Public sCon As String
    Public sTables() As String
    ''' <summary>
    ''' Shared by both FormulaAttr loaders and the column lookup.
    ''' </summary>
    Dim oData As New clsMarsData
    Dim ep As New ErrorProvider
    Public UserCancel As Boolean

    Private Sub frmInserter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Below edition 5 the upgrade prompt runs and the form closes before any list is shown.
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Me.Close()
            Exit Sub
        End If
        FormatForWinXP(Me)
    End Sub
    Public Function GetDatabaseField(ByVal sTables() As String, ByVal sDataCon As String) As String
        sCon = sDataCon

        Try

            ' Empty names are skipped; a Nothing array throws inside For Each and is swallowed,
            ' leaving cmbType empty.
            For Each s As String In sTables

                If s.Length > 0 Then Me.cmbType.Items.Add(s)

            Next
        Catch : End Try

        Me.Label1.Text = "Table"
        Me.Label2.Text = "Column"

        Me.ShowDialog()

        If UserCancel = True Then Return String.Empty
        ' For table "Orders" and column "Total" this gives "<[x]Orders.Total>".
        Return "<[x]" & Me.cmbType.Text & "." & Me.cmbName.Text & ">"

    End Function
    Public Function GetConstants() As String
        With Me.cmbType.Items
            .Clear()
            .Add("@@MARS Constants")
            .Add("@@User Defined Constants")
        End With
        ShowDialog()
        If UserCancel = True Then
            Return String.Empty
        Else
            ' These strings must match the cases in cmbType_SelectedIndexChanged exactly. A
            ' built-in pick such as CurrentDate gives "<[m]CurrentDate>"; a user constant gives
            ' "<[u]" plus its name.
            If Me.cmbType.Text = "@@MARS Constants" Then
                Return "<[m]" & Me.cmbName.Text & ">"
            ElseIf Me.cmbType.Text = "@@User Defined Constants" Then
                Return "<[u]" & Me.cmbName.Text & ">"
            End If
        End If
    End Function
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        ' Any text other than the two constant groups is treated as a table name.
        Select Case Me.cmbType.Text
            Case "@@MARS Constants"
                With Me.cmbName.Items
                    .Clear()
                    .Add("CurrentDate")
                    .Add("CurrentTime")
                    .Add("CurrentDateTime")
                    .Add("CurrentMonth")
                    .Add("CurrentMonthName")
                    .Add("CurrentScheduleName")
                    .Add("CurrentYear")
                    .Add("CurrentDay")
                    .Add("CurrentWeekDayName")
                    .Add("Monday Last Week")
                    .Add("Tuesday Last Week")
                    .Add("Wednesday Last Week")
                    .Add("Thursday Last Week")
                    .Add("Friday Last Week")
                    .Add("Saturday Last Week")
                    .Add("Sunday Last Week")
                    .Add("Monday This Week")
                    .Add("Tuesday This Week")
                    .Add("Wednesday This Week")
                    .Add("Thursday This Week")
                    .Add("Friday This Week")
                    .Add("Saturday This Week")
                    .Add("Sunday This Week")
                    .Add("Month Start Last Month")
                    .Add("Month End Last Month")
                    .Add("Year Start Last Year")
                    .Add("Start This Year")
                    .Add("End Last Year")
                End With
            Case "@@User Defined Constants"
                With Me.cmbName.Items
                    .Clear()
                    ' "[New...]" stays first so the formula editor can be reached from the list.
                    .Add("[New...]")
                    Dim SQL As String = "SELECT * FROM FormulaAttr"
                    Dim oRs As ADODB.Recordset = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
                    Try
                        Do While oRs.EOF = False
                            .Add(oRs.Fields("FormulaName").Value)
                            oRs.MoveNext()
                        Loop
                        oRs.Close()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End With
            Case Else
                Me.cmbName.Items.Clear()
                ' For sCon "a|b|c" the path is "a", the name "b" and the password "c"; fewer than
                ' three pieces throws here.
                Dim vDBNamePath As String = sCon.Split("|"c)(0)
                Dim sDbName As String = sCon.Split("|"c)(1)
                Dim sPassword As String = sCon.Split("|"c)(2)
                oData._GetColumns(Me.cmbName, vDBNamePath, Me.cmbType.Text, sDbName, sPassword)
        End Select
    End Sub

    ''' <summary>
    ''' After the editor closes the list is rebuilt so a newly saved constant appears; Clear drops
    ''' the selection, so the user must pick again.
    ''' </summary>
    Private Sub cmbName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbName.SelectedIndexChanged
        If Me.cmbName.Text = "[New...]" Then
            Dim oForm As New frmFormulaEditor
            oForm.ShowDialog()
            oForm.Dispose()
            With Me.cmbName.Items
                .Clear()
                .Add("[New...]")
                Dim SQL As String = "SELECT * FROM FormulaAttr"
                Dim oRs As ADODB.Recordset = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
                Try
                    Do While oRs.EOF = False
                        .Add(oRs.Fields("FormulaName").Value)
                        oRs.MoveNext()
                    Loop
                    oRs.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End With
        End If
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click


        ' "[New...]" is rejected as a name because it is only a trigger for the editor.
        If Me.cmbType.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbType, "Please select the type")
            Me.cmbType.Focus()
            Exit Sub
        ElseIf Me.cmbName.Text.Length = 0 Or Me.cmbName.Text = "[New...]" Then
            Me.ep.SetError(Me.cmbName, "Please select the name")
            Me.cmbName.Focus()
            Exit Sub
        Else
            ' Close ends ShowDialog with UserCancel still False, so the caller builds a token from
            ' the combo texts.
            Me.Close()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's Cancel DialogResult closes the dialog; this flag is what the callers check.
        Me.UserCancel = True
    End Sub

End Class
