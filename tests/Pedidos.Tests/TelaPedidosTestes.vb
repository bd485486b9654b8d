''' <summary>The main window's jobs, through its default instance in the running program.</summary>
<Collection("Programa")>
Public Class TelaPedidosTestes

    <Fact>
    Public Sub Inicio_AbreAJanelaPrincipalELeVendedoresEmpresaEStatusConferido()
        Executar(Sub()
                     Dim tela = Pedidos.My.MyProject.Forms.frmTelaPedidos
                     Assert.Same(tela, Principal)
                     Assert.Equal("Pedidos", tela.Text)
                     Dim nomes = tela.cboxVendedorTB1.Items.Cast(Of DataRowView).Select(Function(v) CStr(v("nome"))).ToArray()
                     Assert.Equal({"ANA", "BRUNO"}, nomes)
                     Assert.Equal("5", ws_StatusConferido)
                 End Sub)
    End Sub

End Class
