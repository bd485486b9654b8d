' Declares Região in BLL as an empty class with no fields or methods.
Namespace BLL
    Public Class Região
    End Class
End Namespace
