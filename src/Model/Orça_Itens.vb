' One item line of a quote; the numeric keys are Double, while the quantity qte is a string.
Namespace Model
Public Class Orça_Itens
    Public número, Lançamento, NumPedido As Double
    Public produto, qte, descricao, pedido, referência, original As String
    Public valor, descto, BaseIcmsST, ValIcmsST As Decimal
    Public dataentrega As Date

End Class
End Namespace
