Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the program up as Main leaves it after the edition check, on a fresh copy of the
''' repository template, and answers the dialogs a job opens.
''' </summary>
Friend Module TestEnv
    Public ReadOnly Property Template As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mars.dat")
        End Get
    End Property

    ''' <summary>
    ''' A new folder holding marslive.dat, opened as the repository; returns the folder.
    ''' </summary>
    Public Function NewRepository(Optional ByVal sRole As String = "Administrator") As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "mars-test-" & Guid.NewGuid.ToString("N"))
        Dim oData As New clsMarsData

        Directory.CreateDirectory(sDir)
        File.Copy(Template, Path.Combine(sDir, "marslive.dat"))
        sAppPath = sDir & "/"
        sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sDir & "/marslive.dat;Persist Security Info=False"
        gnEdition = gEdition.CORPORATE
        gsEdition = "Corporate"
        gUser = "tester"
        gRole = sRole
        gVisible = False
        oData._CloseMainDataConnection()
        oData._OpenMainDataConnection()
        ' No window of an earlier test stays open into this one.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Dispose()
        Next
        oMain = Nothing
        Return sDir
    End Function

    ''' <summary>
    ''' Runs a statement on the repository with the values bound to its ? marks in order.
    ''' </summary>
    Public Function Exec(ByVal sSQL As String, ByVal ParamArray oVals() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command With {.ActiveConnection = gCon, .CommandText = sSQL}

        For Each oVal As Object In oVals
            cmd.Parameters.Append(cmd.CreateParameter(, , , , oVal))
        Next
        Return cmd.Execute()
    End Function

    ''' <summary>
    ''' The first column of the first row a query on the repository returns, or Nothing.
    ''' </summary>
    Public Function Scalar(ByVal sSQL As String, ByVal ParamArray oVals() As Object) As Object
        Dim oRs As ADODB.Recordset = Exec(sSQL, oVals)

        If oRs.EOF Then Return Nothing
        Scalar = oRs(0).Value
        oRs.Close()
    End Function

    ''' <summary>
    ''' Sends a menu command to frmMain as its bar does, by the item's text.
    ''' </summary>
    Public Sub MainCommand(ByVal oMain As frmMain, ByVal sText As String)
        Dim oItem As New DevComponents.DotNetBar.ButtonItem With {.Text = sText}

        GetType(frmMain).GetMethod("DotNetBarManager1_ItemClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oMain, New Object() {oItem, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs a job that opens modal dialogs, closing each one as it appears with the given answer.
    ''' </summary>
    Public Sub Answering(ByVal job As Action, Optional ByVal answer As DialogResult = DialogResult.OK)
        Answering(job, Sub(f As Form) f.DialogResult = answer)
    End Sub

    ''' <summary>
    ''' The same, letting fill() fill in each dialog (a name, a choice) before it closes with OK,
    ''' unless fill() closed it already.
    ''' </summary>
    Public Sub Answering(ByVal job As Action, ByVal fill As Action(Of Form))
        Dim oTimer As New Timer With {.Interval = 300}

        AddHandler oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If f.Modal And f.Visible Then
                                            fill(f)
                                            If f.Visible And f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.OK
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Try
            job()
        Finally
            oTimer.Stop()
        End Try
    End Sub
End Module
