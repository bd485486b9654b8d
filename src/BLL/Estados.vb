' Fetches the estados row whose Sigla matches, or Nothing when none does.
Namespace BLL

    Public Class Estados

        Public Function ConsultarEstadoPorsigla(ByVal sigla As String) As Model.Estados
            Return Primeiro(Of Model.Estados)(ConnectionString, "select * from estados where Sigla = ?", sigla)
        End Function

    End Class

End Namespace
