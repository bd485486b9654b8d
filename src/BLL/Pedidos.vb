Namespace BLL

    ''' <summary>
    ''' Orders (table pedidos): each order is a header row with lançamento 0 followed by its item
    ''' rows from lançamento 1.
    ''' </summary>
    Public Class Pedidos

        ''' <summary>The header row at index 0, then the items by lançamento; Nothing when absent.</summary>
        Public Function ConsultarPedido(ByVal número As String) As List(Of Model.Pedidos)
            Return Lista(Of Model.Pedidos)(ConnectionString, "select * from pedidos where número = ? order by lançamento", número)
        End Function

        Public Function ConsultarPedidoItens(ByVal número As String) As List(Of Model.Pedidos)
            Return ConsultarPedido(número)
        End Function

        Public Function ConsultarPedidosLançamento(ByVal número As String, ByVal lançamento As String) As List(Of Model.Pedidos)
            Return Lista(Of Model.Pedidos)(ConnectionString, "select * from pedidos where número = ? and lançamento = ?", número, lançamento)
        End Function

        ''' <summary>
        ''' The header rows of the orders of a period (dates as yyyy/MM/dd text) that have a row
        ''' matching filtro, a text of " and ..." conditions that may name clientes.
        ''' </summary>
        Public Function ConsultarListaDePedidosPorData(ByVal inicial As String, ByVal final As String, ByVal filtro As String) As List(Of Model.Pedidos)
            Return ListaDePedidos("data", inicial, final, filtro)
        End Function

        Public Function ConsultarListaDePedidosPorNúmero(ByVal inicial As String, ByVal final As String, ByVal filtro As String) As List(Of Model.Pedidos)
            Return ListaDePedidos("número", inicial, final, filtro)
        End Function

        Private Function ListaDePedidos(ByVal coluna As String, ByVal inicial As String, ByVal final As String, ByVal filtro As String) As List(Of Model.Pedidos)
            Return Lista(Of Model.Pedidos)(ConnectionString, "select * from pedidos where lançamento = 0 and número in (select pedidos.número from pedidos left join clientes on pedidos.cliente = clientes.codigocliente where pedidos." & coluna & " between ? and ?" & filtro & ") order by número", inicial, final)
        End Function

    End Class

End Namespace
