' Company details and database connection settings, such as server, port, user and database type,
' all held as strings.
Namespace Model
Public Class Empresa
    Public Código, b, cgc, IEstadual, Endereço, Numero, Bairro, Cidade, Estado, Cep, Contato, Fone, Fax, EndCobrança, EndEntrega, Atualiza_Pedido, Ibge, Fantasia, CodMunicipio, Regime, BancoDeDados, NomeDoUsuario, Servidor, NomeDoBanco, Usuario, Senha, TipoDataSQL, TipoBcoDados As String
    Public Porta As String
End Class
End Namespace
