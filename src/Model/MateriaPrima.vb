' Links a product code to one raw material and its quantity.
Namespace Model
Public Class MateriaPrima
    Public Codpro, MatPrima As String
    Public Qte As Decimal
End Class
End Namespace
