' Declares Telefone in BLL as an empty class with no fields or methods.
Namespace BLL
    Public Class Telefone
    End Class
End Namespace
