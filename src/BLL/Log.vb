' Declares Log in BLL as an empty class with no fields or methods.
Namespace BLL
    Public Class Log
    End Class
End Namespace
