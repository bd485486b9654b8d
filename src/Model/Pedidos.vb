' Flat order record that mixes order-level data with one product's data. The order-level part
' covers number, customer, seller, payment, status and dates. The product part covers quantity,
' prices, ICMS/IPI and commission. Delivery, packaging, invoicing and cancellation fields follow.
Namespace Model
Public Class Pedidos
    Public número, lançamento, cliente, vendedor As Integer
    Public produto As String
    Public qte, valor, desconto, acrescimo As Decimal
    Public custo As Decimal
    Public data As Date
    Public Pagto As Integer
    Public Operação As Integer
    Public status As String
    ''' <summary>
    ''' The time is a Date field of its own, separate from data.
    ''' </summary>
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
    Public referência, tabela As String
    Public ComissRepres As Decimal
    Public TipoPedido As String
    Public StatusPedido, NumNota As String
    Public Representante As Integer
    Public Volume, Descrição, Descrição2 As String
    ''' <summary>
    ''' Three Decimal amounts kept side by side on the same record.
    ''' </summary>
    Public Faturar, Faturado, Pendente As Decimal
    Public localização As String
    Public PesoBruto As Decimal
    Public DadosEntrega As String
    Public PesoProduto, VolumeAltura, VolumeLargura, VolumeProfundidade, PesoEmbalagem, VolumeTotal As Decimal
    Public DataRecebida As Date
    Public DataRecebidaPor, DataRecebidaDoc, NotaFiscal, Emissão As String
    Public Orçamento As String
    ''' <summary>
    ''' The cancellation flag goes with DataCancelado and CanceladoObs below.
    ''' </summary>
    Public Cancelado As Boolean
    Public DataCancelado As Date
    Public CanceladoObs As String
    Public CustoPedido As Decimal
    Public FormaPagto As Integer
End Class
End Namespace
