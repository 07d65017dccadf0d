Imports System.Reflection

''' <summary>Every form of the program is created with its resources and shown.</summary>
Public Class FormsTests
    Public Sub New()
        Host.Fresh()
    End Sub

    <Fact>
    Public Sub EveryFormIsCreatedAndShown()
        Dim failed As New List(Of String)
        Dim types = GetType(Apotek.Login).Assembly.GetTypes.Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract).ToList
        Assert.True(types.Count > 100)
        ' Find_Account opens as Auto Journal's look-up: with no opener it runs the query Account's tree
        ' left in strSQLAkun, and the shared MDT_Akun table keeps those two columns first all the run.
        Public_Var.StatusAkun = "Conected Account"
        For Each t In types
            UI(Sub()
                   Try
                       Dim f = CType(Activator.CreateInstance(t), Form)
                       f.Show()
                       Application.DoEvents()
                       f.Dispose()
                   Catch ex As Exception
                       failed.Add(t.Name & ": " & ex.GetBaseException.Message)
                   End Try
               End Sub)
        Next
        Assert.Empty(failed)
    End Sub
End Class
