' Fetches the first empresa row with this código from ConnectionStringEmpresa, or Nothing; column
' b repeats Empresa.
Namespace BLL

    Public Class Empresa

        Public Function ConsultarEmpresaPorCódigo(ByVal código As String) As Model.Empresa
            Return Primeiro(Of Model.Empresa)(ConnectionStringEmpresa, "select *, Empresa as b from empresa where código = ?", código)
        End Function

    End Class

End Namespace
