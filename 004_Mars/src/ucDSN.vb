Public Class ucDSN

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub ucDSN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Data As clsMarsData = New clsMarsData

        ' The combo is filled with data source names when the control loads.
        Data._GetDsns(Me.cmbDSN)

    End Sub

    Public Function _Validate() As Boolean
        AppStatus(True)

        Dim oCon As New ADODB.Connection

        ' An empty DSN fails before any connection is tried, and the error icon stays until
        ' another DSN is selected.
        If Me.cmbDSN.Text = "" Then
            ep.SetError(cmbDSN, "Please select the datasource name")
            Return False
        End If

        Try
            ' A connection is tried with the DSN and the optional user ID and password; on an
            ' exception its message is shown on the combo and False is returned.
            oCon.Open(Me.cmbDSN.Text, Me.txtUserID.Text, Me.txtPassword.Text)
            oCon.Close()
            Return True
        Catch ex As Exception
            ep.SetError(cmbDSN, ex.Message)
            Return False
        End Try

    End Function

    Private Sub cmbDSN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDSN.SelectedIndexChanged
        Me.ep.SetError(Me.cmbDSN, "")
    End Sub
End Class
