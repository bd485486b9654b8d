' Fetches the first clientes row whose CodigoCliente matches, through Primeiro, or Nothing when
' none matches.
Namespace BLL

    Public Class Clientes

        Public Function ConsultarClientePorCódigo(ByVal código As String) As Model.Clientes
            Return Primeiro(Of Model.Clientes)(ConnectionString, "select * from clientes where CodigoCliente = ?", código)
        End Function

    End Class

End Namespace
