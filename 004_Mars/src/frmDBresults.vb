Public Class frmDBResults
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Private Sub frmDBResults_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		FormatForWinXP(Me)
	End Sub

    ''' <summary>
    ''' Lists only the first field of each row, then closes the recordset and shows the dialog
    ''' modally.
    ''' </summary>
    Public Sub _ShowResults(ByVal oRs As ADODB.Recordset)


        lsvResults.Items.Clear()

        Try
            ' A recordset already read to its end is rewound so every row is listed.
            If oRs.EOF = True AndAlso oRs.BOF = False Then
                oRs.MoveFirst()
            End If

            ' The single column header takes the first field's name.
            lsvResults.Columns(0).Text = oRs.Fields(0).Name

            Do While oRs.EOF = False
                lsvResults.Items.Add(oRs.Fields(0).Value)
                oRs.MoveNext()
            Loop

            oRs.Close()

            ' Blocks until cmdOK_Click closes the form.
            ShowDialog()
        Catch ex As Exception
            ' Any failure, including one from ShowDialog, goes to the shared handler instead of
            ' propagating.
            _ErrorHandle(ex.Message, Err.Number, "frmDBresults._ShowResults", _GetLineNumber(ex.StackTrace), "")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
