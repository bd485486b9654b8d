' Region record: a Double code and a description.
Namespace Model
Public Class Região
    Public codigo As Double
    Public Descricao As String
End Class
End Namespace
