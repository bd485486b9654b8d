' Declares vendedores in BLL as an empty class with no fields or methods.
Namespace BLL
    Public Class vendedores
    End Class
End Namespace
