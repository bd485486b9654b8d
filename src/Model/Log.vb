' One log entry, with a Date field and, held as text, time, user, screen, action and details.
Namespace Model
Public Class Log
    Public Data As Date
    Public Hora, Usuario, Tela, Acao, Motivo, Instrucao1, Instrucao2, Documento, Obs As String
End Class
End Namespace
