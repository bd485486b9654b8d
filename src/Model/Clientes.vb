' Plain data holder for one customer, with public fields for identity, tax documents, dates,
' notes, representative, credit limit and e-mail addresses. It has no behaviour.
Namespace Model
Public Class Clientes
    Public CodigoCliente As Integer
    Public RazaoSocial, Pessoa, CgcCpf, Rg_inscr, classificação, sexo As String
    Public nascto As Date
    Public anotações As String
    Public Cadastro, Alteração As Date
    Public seguimento, Situação As String
    Public Representante As Integer
    Public Sobrenome, profissão As String
    Public UltCompra As Date
    Public Email, Regiao As String
    Public LimiteCredito As Decimal
    Public correspondência, emailNfe, suframa As String
    Public ipisuspenso As Boolean

End Class
End Namespace
