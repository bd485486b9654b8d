' Has the same fields and types as Pedidos, from número through Pendente, except referência. It
' lacks the fields that follow Pendente in Pedidos: location, weights, delivery, receipt, invoice,
' cancellation, order cost and payment form.
Namespace Model
Public Class WPedidos
    Public número, lançamento, cliente, vendedor As Integer
    Public produto As String
    Public qte, valor, desconto, acrescimo As Decimal
    Public custo As Decimal
    Public data As Date
    Public Pagto As Integer
    Public Operação As Integer
    Public status As String
    Public hora As Date
    Public nome As String
    Public Transporte, Condição As Integer
    Public obs, SeuPedido, flag As String
    Public cupom As Boolean
    Public PerIcms As Decimal
    Public ValIcms As Decimal
    Public PerIpi As Decimal
    Public ValIpi As Decimal
    Public DatadeEntrega As Date
    Public comissao As Decimal
    Public tabela As String
    Public ComissRepres As Decimal
    Public TipoPedido As String
    Public StatusPedido, NumNota As String
    Public Representante As Integer
    Public Volume As String
    Public Descrição, Descrição2 As String
    Public Faturar As Decimal
    Public Faturado As Decimal
    Public Pendente As Decimal
End Class
End Namespace
