Namespace BLL

    ''' <summary>
    ''' The copy of the order being checked, in table Pedido2 of the work file WPED01. The work
    ''' file holds one order at a time, so its rows carry no order number.
    ''' </summary>
    Public Class WPedidos

        Public Function ConsultarPedidoItens(ByVal número As String) As List(Of Model.WPedidos)
            Return Lista(Of Model.WPedidos)(ConnectionStringWped, "select * from Pedido2 order by lançamento")
        End Function

        Public Function ConsultarPedidoItensporProduto(ByVal produto As String) As List(Of Model.WPedidos)
            Return Lista(Of Model.WPedidos)(ConnectionStringWped, "select * from Pedido2 where produto = ? order by lançamento", produto)
        End Function

    End Class

End Namespace
