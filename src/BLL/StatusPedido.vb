' Finds the statuspedido row whose Status text equals the given description, or Nothing; it
' matches by text, not by code.
Namespace BLL

    Public Class StatusPedido

        Public Function ConsultarStatusPorDescricao(ByVal descrição As String) As Model.StatusPedido
            Return Primeiro(Of Model.StatusPedido)(ConnectionString, "select * from statuspedido where Status = ?", descrição)
        End Function

    End Class

End Namespace
