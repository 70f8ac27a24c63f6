Public Class frmTaskRunWhen
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmTaskRunWhen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Keeps the after-type options in step with the choice: BEFORE disables them, since no after
    ''' type is stored for it, and below edition 6 both BEFORE and BOTH are refused and fall back to
    ''' AFTER.
    ''' </summary>
    Private Sub cmbRunWhen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRunWhen.SelectedIndexChanged
        If cmbRunWhen.Text = "BEFORE" Then
            '//Not allowed until Enterprise Edition
            If gnEdition < 6 Then
                _NeedUpgrade(gEdition.ENTERPRISEPRO)
                ' Setting the text selects AFTER, which raises this handler again and so
                ' re-enables the options and clears the error.
                cmbRunWhen.Text = "AFTER"
                Return
            Else
                GroupBox2.Enabled = False
            End If
        ElseIf cmbRunWhen.Text = "BOTH" Then
            '//Not allowed until Enterprise Edition
            If gnEdition < 6 Then
                _NeedUpgrade(gEdition.ENTERPRISEPRO)
                cmbRunWhen.Text = "AFTER"
                Return
            Else
                GroupBox2.Enabled = True
            End If
        Else
            GroupBox2.Enabled = True
        End If

        ' Clears the message that cmdOK_Click sets when nothing is chosen.
        ep.SetError(cmbRunWhen, "")
    End Sub

#Region "Get/Set Task RunWhen Text"
    ''' <summary>
    ''' Shows the dialog modally and writes the choice to the task's row; with no ID given it writes
    ''' to the task with the highest TaskID.
    ''' </summary>
    Public Function SetTaskRunWhen(Optional ByVal nTaskID As Integer = 0) As String()
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        If nTaskID > 0 Then
            SQL = "SELECT RunWhen, AfterType FROM Tasks WHERE TaskID = " & nTaskID
            oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False AndAlso oRs.EOF = False Then
                ' Setting the text raises cmbRunWhen_SelectedIndexChanged, so a stored value goes
                ' through the same edition check and enables or disables the options.
                Me.cmbRunWhen.Text = oRs("runwhen").Value

                With Me
                    If .cmbRunWhen.Text <> "BEFORE" Then
                        Select Case oRs("aftertype").Value
                            Case "Delivery"
                                .optDelivery.Checked = True
                            Case "Production"
                                .optProduction.Checked = True
                        End Select
                    End If
                End With
            End If

            If oRs IsNot Nothing Then oRs.Close()
        Else
            SQL = "SELECT MAX(TaskID) FROM Tasks"
            oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False AndAlso oRs.EOF = False Then
                nTaskID = oRs(0).Value
            End If

            If oRs IsNot Nothing Then oRs.Close()
        End If

        oData._DisposeRecordset(oRs)

        ' Blocks until cmdOK_Click closes the form; with the control box hidden that is the only
        ' way out.
        Me.ShowDialog()

        ' Element 0 holds RunWhen and element 1 the checked radio button's Tag as AfterType;
        ' BEFORE stores an empty AfterType, BOTH keeps one.
        Dim sValue(1) As String
        Dim sAfter As String

        If cmbRunWhen.Text = "BEFORE" Then
            sValue(0) = "BEFORE"
            sValue(1) = ""
        Else
            If optDelivery.Checked = True Then
                sAfter = optDelivery.Tag
            ElseIf optProduction.Checked = True Then
                sAfter = optProduction.Tag
            End If

            sValue(0) = cmbRunWhen.Text
            sValue(1) = sAfter
        End If

        ' Single quotes are doubled, so a value such as O'x is written as 'O''x'.
        SQL = "RunWhen = '" & Replace(sValue(0), "'", "''") & "'," & _
        "AfterType = '" & Replace(sValue(1), "'", "''") & "'"

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        oData._WriteData(SQL)

        Return sValue
    End Function
#End Region

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The list starts with no selection, so the user must pick one before the form closes.
        If cmbRunWhen.Text.Length = 0 Then
            ep.SetError(cmbRunWhen, "Please set when the task should run")
            cmbRunWhen.Focus()
            Return
        End If

        Me.Close()
    End Sub
End Class
