' Phone record for a customer, keyed by CodCli and Codigo.
Namespace Model
Public Class Telefone
    Public CodCli, Codigo As Integer
    Public Descricao, c, Contato, Ramal As String
End Class
End Namespace
