' Checks clsMarsData's listing helpers, ucDSN's login check and frmDynamicParameter's query
' parsing against a live ODBC source. The constructor runs before each test, makes a fresh
' repository and registers the source name under the machine's ODBC data sources key so the DSN
' listing finds it.
Imports Microsoft.Win32

''' <summary>
''' Building and testing SQL against an ODBC data source (F13), on the PostgreSQL source
''' "MarsTest" that .ci/datasource sets up in unixODBC.
''' </summary>
Public Class DataSourceTests
    Private ReadOnly oData As New clsMarsData

    Public Sub New()
        NewRepository()
        Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources").SetValue("MarsTest", "PostgreSQL Unicode")
    End Sub

    <Fact>
    Public Sub ListsDataSourcesTablesColumnsAndProcedures()
        Dim oCombo As New ComboBox

        oData._GetDsns(oCombo)
        Assert.Contains("MarsTest", oCombo.Items.Cast(Of String))

        ' Tables, columns and procedures are read through the data source name with a user name
        ' and a password.
        oData._GetTables(oCombo, "MarsTest", "mars", "mars")
        Assert.Contains("customers", oCombo.Items.Cast(Of String))

        oData._GetColumns(oCombo, "MarsTest", "customers", "mars", "mars")
        ' Column items are clsMyList entries whose text is the column name and whose ItemData
        ' carries a value alongside it.
        Dim oName As clsMyList = oCombo.Items.Cast(Of clsMyList).Single(Function(c) c.ToString = "custname")
        Assert.Equal(200, CInt(oName.ItemData))

        oData._GetStoredProcedures(oCombo, "MarsTest", "mars", "mars")
        Assert.Contains("touchcustomers", oCombo.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub ValidatesTheDataSourceLogin()
        Dim oDSN As New ucDSN

        oDSN.cmbDSN.Text = "MarsTest"
        oDSN.txtUserID.Text = "mars"
        oDSN.txtPassword.Text = "mars"
        ' The login is valid only with the right password.
        Assert.True(oDSN._Validate)

        oDSN.txtPassword.Text = "wrong"
        Assert.False(oDSN._Validate)
    End Sub

    <Fact>
    Public Sub ParsingAQueryEnablesOKOnlyWhenItRuns()
        Dim oForm As New frmDynamicParameter

        With oForm
            .Show()
            .UcDSN.cmbDSN.Text = "MarsTest"
            .UcDSN.txtUserID.Text = "mars"
            .UcDSN.txtPassword.Text = "mars"
            .cmbTable.Text = "customers"
            .cmbColumn.Text = "custname"
            ' The parse question is answered No; OK is enabled only when the built query runs.
            Answering(Sub() .cmdParse.PerformClick(), DialogResult.No)
            Assert.True(.cmdOK.Enabled)

            .cmbColumn.Text = "nosuchcolumn"
            Answering(Sub() .cmdParse.PerformClick(), DialogResult.No)
            Assert.False(.cmdOK.Enabled)

            ' The first click on Advanced takes the query as written.
            .cmdAdvanced.PerformClick()
            ' A hand-written query is parsed as typed.
            .txtQuery.Text = "SELECT custname FROM customers WHERE custid = 2"
            Answering(Sub() .cmdParse.PerformClick(), DialogResult.No)
            Assert.True(.cmdOK.Enabled)
        End With
    End Sub
End Class
