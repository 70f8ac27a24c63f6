Imports System.Reflection

''' <summary>
''' Every form and control of the program builds its designer layout, resources included.
''' </summary>
Public Class FormsTests
    <Fact>
    Public Sub EveryFormAndControlBuildsItsLayout()
        Dim failed As New List(Of String)

        For Each t As Type In GetType(frmMain).Assembly.GetTypes()
            If GetType(Control).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                Try
                    CType(Activator.CreateInstance(t), Control).Dispose()
                Catch ex As Exception
                    failed.Add(t.Name & ": " & If(ex.InnerException, ex).Message)
                End Try
            End If
        Next

        Assert.Empty(failed)
    End Sub
End Class
