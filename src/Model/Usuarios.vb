' User record; the Ativo, Tipo and Bloqueado values are held as strings.
Namespace Model
Public Class Usuarios
    Public idUsuario As Double
    Public Usuario, Senha, Ativo, Tipo, Bloqueado As String
    Public Data As Date
End Class
End Namespace
