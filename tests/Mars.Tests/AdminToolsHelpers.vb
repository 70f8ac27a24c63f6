Imports Microsoft.Win32

''' <summary>
''' Drives the address book, calendars, options and system monitor as a user would: opens
''' frmMain, clicks bar items and buttons by text and answers the dialogs a job opens.
''' </summary>
Friend Module AdminTools
    ''' <summary>
    ''' frmMain shown as Main leaves it (not a first run), set as oMain.
    ''' </summary>
    Public Function OpenMain() As frmMain
        Registry.LocalMachine.CreateSubKey(sKey).SetValue("FirstRun", 0)
        oMain = New frmMain
        oMain.Show()
        Return oMain
    End Function

    ''' <summary>
    ''' Runs a job, handing every modal dialog it opens to answer once, as it appears (outside the
    ''' timer, so an answer may open dialogs of its own). A dialog whose answer fails, or that is
    ''' still open after 30 seconds, is closed and the job fails.
    ''' </summary>
    Public Sub Driving(ByVal job As Action, ByVal answer As Action(Of Form))
        Dim seen As New Dictionary(Of Form, Date)
        Dim failed As String = Nothing
        Dim oTimer As New Timer With {.Interval = 200}

        AddHandler oTimer.Tick, Sub()
                                    Dim open = Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToArray()

                                    ' A dialog shown again (file dialogs are) counts as new.
                                    For Each f In seen.Keys.Except(open).ToArray()
                                        seen.Remove(f)
                                    Next
                                    For Each f In open
                                        If Not seen.ContainsKey(f) Then
                                            seen(f) = Date.Now
                                            f.BeginInvoke(Sub()
                                                              Try
                                                                  answer(f)
                                                              Catch ex As Exception
                                                                  failed &= ex.ToString() & vbLf
                                                                  f.Close()
                                                              End Try
                                                          End Sub)
                                        ElseIf Date.Now.Subtract(seen(f)).TotalSeconds > 30 Then
                                            failed &= "left open: " & f.GetType().Name & " '" & f.Text & "'" & vbLf
                                            f.DialogResult = DialogResult.Cancel
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Try
            job()
        Finally
            oTimer.Stop()
        End Try
        Assert.True(failed Is Nothing, failed)
    End Sub

    Public Function DescendantsOf(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(DescendantsOf(x)))
    End Function

    ''' <summary>
    ''' Clicks the button, toolbar item or navigation link of a form with this text.
    ''' </summary>
    Public Sub Click(ByVal f As Control, ByVal sText As String)
        For Each c In DescendantsOf(f)
            If TypeOf c Is ToolStrip Then
                For Each it As ToolStripItem In CType(c, ToolStrip).Items
                    If it.Text = sText Then it.PerformClick() : Return
                Next
            ElseIf TypeOf c Is Button AndAlso c.Text = sText Then
                CType(c, Button).PerformClick() : Return
            End If
        Next
        Throw New ArgumentException("nothing to click: " & sText)
    End Sub

    ''' <summary>
    ''' Answers a message box, input box or file dialog: types the text (if any) and clicks the
    ''' button. A file dialog takes the file name preset on it by the test.
    ''' </summary>
    Public Sub Answer(ByVal f As Form, ByVal sButton As String, Optional ByVal sText As String = Nothing)
        If sText IsNot Nothing Then DescendantsOf(f).OfType(Of TextBox).First().Text = sText
        Click(f, sButton)
    End Sub

    ''' <summary>
    ''' The text of a message box (Mono's MessageBoxForm keeps it in a field).
    ''' </summary>
    Public Function BoxText(ByVal f As Form) As String
        Return f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>
    ''' The first column of every row a query on the repository returns, joined by ";".
    ''' </summary>
    Public Function Column(ByVal sSQL As String, ByVal ParamArray oVals() As Object) As String
        Dim oRs As ADODB.Recordset = Exec(sSQL, oVals)
        Dim l As New List(Of String)

        Do While Not oRs.EOF
            l.Add(Convert.ToString(oRs(0).Value))
            oRs.MoveNext()
        Loop
        oRs.Close()
        Return String.Join(";", l)
    End Function

    Public Sub Seed(ByVal ParamArray sSQL() As String)
        For Each s In sSQL
            Assert.True(New clsMarsData()._WriteData(s), s)
        Next
    End Sub
End Module
