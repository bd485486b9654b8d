' Order status record: a string code and its status text.
Namespace Model
Public Class StatusPedido
    Public codigo As String
    Public Status As String
End Class
End Namespace
