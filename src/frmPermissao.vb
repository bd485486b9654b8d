Imports System.Data.OleDb

''' <summary>
''' Asks for a user and password before an order whose status is not "0" is changed
''' (frmTelaPedidos.VerificaStatusPedido_TB1). OK only for an active, unblocked user of usuarios.
''' </summary>
Public Class frmPermissao

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim conexão As New OleDbConnection(ConnectionString)
        conexão.Open()
        Dim comando As New OleDbCommand("select Usuario from usuarios where Usuario = ? and Senha = ? and Ativo = 'S' and Bloqueado <> 'S'", conexão)
        comando.Parameters.AddWithValue("@usuario", txtUsuario.Text.Trim)
        comando.Parameters.AddWithValue("@senha", txtSenha.Text)
        Dim permitido = comando.ExecuteReader(CommandBehavior.CloseConnection)
        If permitido.Read Then
            DialogResult = DialogResult.OK
            txtUsuario.Text = ""
            txtSenha.Text = ""
        Else
            MsgBox("Usuário ou senha inválidos.", MsgBoxStyle.Critical)
            txtSenha.Text = ""
            txtSenha.Focus()
        End If
        permitido.Close()
    End Sub

End Class
