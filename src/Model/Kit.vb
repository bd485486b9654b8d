' One component line of a product kit, with quantity and value.
Namespace Model
Public Class Kit
    Public Codpro, Item, Referência As String
    Public Qtde, Valor As Decimal
End Class
End Namespace
