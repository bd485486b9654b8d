' Seller record: a Double code and a name.
Namespace Model
Public Class Vendedores
    Public Código As Double
    Public Nome As String

End Class
End Namespace
