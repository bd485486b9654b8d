' Address record for a customer, keyed by CodCli and Codigo.
Namespace Model
Public Class Endereços
    Public CodCli, Codigo As Integer
    Public Descricao As String
    Public Rua, Numero, Complemento, Bairro, Cidade, CEP, Estado, CodMunicípio As String
End Class
End Namespace
