''' <summary>
''' Small key-driven dialog: Enter copies the trimmed txtNumPedido text into
''' frmTelaPedidos.txtPedNumTB1, Escape blanks that field, and either key closes the form.
''' </summary>
Public Class FrmNumPedido

    Private Sub FrmNumPedido_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub FrmNumPedido_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            frmTelaPedidos.txtPedNumTB1.Text = ""
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter Then
            frmTelaPedidos.txtPedNumTB1.Text = txtNumPedido.Text.Trim
            Me.Close()
        End If
    End Sub
End Class
