' Fetches the first produtos row whose estoque_codigo matches the code, or Nothing when no row
' does.
Namespace BLL

    Public Class Produtos

        Public Function ConsultarProdutoPorCódigo(ByVal código As String) As Model.Produtos
            Return Primeiro(Of Model.Produtos)(ConnectionString, "select * from produtos where estoque_codigo = ?", código)
        End Function

    End Class

End Namespace
