' Fetches one address by client code and address code; the two values bind to the ? markers in
' order.
Namespace BLL

    Public Class Endereços

        Public Function ConsultarEndereçoPorCódigo(ByVal cliente As String, ByVal código As String) As Model.Endereços
            Return Primeiro(Of Model.Endereços)(ConnectionString, "select * from enderecos where CodCli = ? and Codigo = ?", cliente, código)
        End Function

    End Class

End Namespace
