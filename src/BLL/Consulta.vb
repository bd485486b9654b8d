Imports System.Data.OleDb

Namespace BLL

    ''' <summary>
    ''' Runs a query with ? parameters and fills one model object per row: each public field takes
    ''' the column of the same name (any case). Text columns that are NULL come back as "".
    ''' </summary>
    Friend Module Consulta

        Friend Function Lista(Of T As New)(ByVal conexão As String, ByVal sql As String, ByVal ParamArray valores() As Object) As List(Of T)
            Dim adaptador As New OleDbDataAdapter(sql, New OleDbConnection(conexão))
            For Each valor In valores
                adaptador.SelectCommand.Parameters.AddWithValue("?", valor)
            Next
            Dim tabela As New DataTable
            adaptador.Fill(tabela)
            If tabela.Rows.Count = 0 Then Return Nothing

            Dim resultado As New List(Of T)
            For Each linha As DataRow In tabela.Rows
                Dim item As New T
                For Each campo In GetType(T).GetFields()
                    If Not tabela.Columns.Contains(campo.Name) Then Continue For
                    If Not IsDBNull(linha(campo.Name)) Then
                        campo.SetValue(item, CTypeDynamic(linha(campo.Name), campo.FieldType))
                    ElseIf campo.FieldType Is GetType(String) Then
                        campo.SetValue(item, "")
                    End If
                Next
                resultado.Add(item)
            Next
            Return resultado
        End Function

        Friend Function Primeiro(Of T As {Class, New})(ByVal conexão As String, ByVal sql As String, ByVal ParamArray valores() As Object) As T
            Dim resultado = Lista(Of T)(conexão, sql, valores)
            Return If(resultado Is Nothing, Nothing, resultado(0))
        End Function

    End Module

End Namespace
