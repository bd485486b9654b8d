' Declares Orça_Itens in BLL as an empty class with no fields or methods.
Namespace BLL
    Public Class Orça_Itens
    End Class
End Namespace
