''' <summary>The main window's jobs, through its default instance in the running program.</summary>
<Collection("Programa")>
Public Class TelaPedidosTestes

    ''' <summary>Fresh data and a cleared screen (Limpar); returns the main window.</summary>
    Friend Shared Function NovaConferencia() As frmTelaPedidos
        ' Each test starts from freshly seeded data. The seeded order 1000 holds product 100 with
        ' quantity 10 and product 200 with quantity 5, over three rows. The shared main window is
        ' reused, so Limpar must empty what an earlier test typed or loaded.
        NovoBanco()
        Dim tela As frmTelaPedidos = Nothing
        Executar(Sub()
                     ' The default instance from My.Forms is the same window the program runs as
                     ' Principal, so every test drives that one object.
                     tela = Pedidos.My.MyProject.Forms.frmTelaPedidos
                     ' Limpar empties the Pedido1 and Pedido2 work tables as well as the screen
                     ' fields, as Limpar_EsvaziaTabelasDeTrabalhoETela checks.
                     tela.btnLimpar.PerformClick()
                     ' Windows a test left open or filled are disposed; the next use makes new ones.
                     Pedidos.My.MyProject.Forms.CalcularFrete = Nothing
                     Pedidos.My.MyProject.Forms.FrmTransporte = Nothing
                     Pedidos.My.MyProject.Forms.FrmRelatóriosPedidos = Nothing
                 End Sub)
        Return tela
    End Function

    ''' <summary>F2, the number typed in FrmNumPedido (which opens empty), Enter.</summary>
    Friend Shared Sub ChamarPedido(ByVal tela As frmTelaPedidos, ByVal número As String)
        ' The handler is queued before F2 is pressed because the number dialog opens while the key
        ' is being handled. The handler then fills the dialog and confirms it.
        Dialogos.Enqueue(Sub(f)
                             Dim caixa = DirectCast(f, FrmNumPedido).txtNumPedido
                             ' Every opening of the dialog must show an empty box, including a
                             ' second order called in the same session.
                             Assert.Equal("", caixa.Text)
                             caixa.Text = número
                             Tecla(f, Keys.Enter)
                         End Sub)
        ' F2 on the main window opens FrmNumPedido, which the queued handler answers.
        Tecla(tela, Keys.F2)
    End Sub

    ''' <summary>Product code, Enter, quantity, Enter.</summary>
    Friend Shared Sub Digitar(ByVal tela As frmTelaPedidos, ByVal produto As String, ByVal quantidade As String)
        ' Enter acts on the field that has focus, so focus is moved to the code field before
        ' typing. The same is done for the quantity field below.
        tela.ActiveControl = tela.txtCodProdTB1
        tela.txtCodProdTB1.Text = produto
        Tecla(tela, Keys.Enter)
        tela.ActiveControl = tela.txtQteProdTB1
        tela.txtQteProdTB1.Text = quantidade
        ' The Enter on the quantity adds the item to Pedido1 and clears the code field for the
        ' next item.
        Tecla(tela, Keys.Enter)
    End Sub

    Private Shared Function Coluna(ByVal grade As DataGridView, ByVal nome As String) As String()
        ' Each cell value is read as text through Convert.ToString, so DBNull or Nothing comes out
        ' as an empty string. This lets a whole column be compared with one string array.
        Return grade.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(nome).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Inicio_AbreAJanelaPrincipalELeVendedoresEmpresaEStatusConferido()
        Executar(Sub()
                     Dim tela = Pedidos.My.MyProject.Forms.frmTelaPedidos
                     ' The window reached through My.Forms must be the same object the program
                     ' stored as Principal.
                     Assert.Same(tela, Principal)
                     Assert.Equal("Pedidos", tela.Text)
                     Dim nomes = tela.cboxVendedorTB1.Items.Cast(Of DataRowView).Select(Function(v) CStr(v("nome"))).ToArray()
                     ' The seller combo is bound to rows with a "nome" column. It lists ANA and
                     ' BRUNO in that order.
                     Assert.Equal({"ANA", "BRUNO"}, nomes)
                     ' "5" is the status code the other tests look for in StatusPedido and
                     ' PedidosStatus.
                     Assert.Equal("5", ws_StatusConferido)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F2_ChamaOPedidoParaPedido2EMostraOCliente()
        Dim tela = NovaConferencia()
        ' This adds a third row for product 100 with quantity 2, beside the seeded row with
        ' quantity 10.
        Gravar("Pedidos", "insert into pedidos (número, lançamento, cliente, produto, qte, Descrição) values (1000, 3, 45, '100', 2, '')")
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     ' Product 100 twice in the order: one row with the quantities added.
                     Assert.Equal({"100", "200"}, Coluna(tela.DataGridviewPedido2, "produto"))
                     Assert.Equal({"12", "5"}, Coluna(tela.DataGridviewPedido2, "quantidade"))
                     Assert.Equal({"PARAFUSO", "PORCA"}, Coluna(tela.DataGridviewPedido2, "descrição"))
                     ' Client 45 is shown left-padded to five digits, 00045.
                     Assert.Equal("00045", tela.txtCodClienteTB1.Text)
                     Assert.Equal("CLIENTE MODELO LTDA", tela.txtNomeCliTB1.Text)
                     Assert.Equal("OURO", tela.LblClassificação.Text)
                     Assert.Equal("ANA", tela.cboxVendedorTB1.Text)
                     ' Save is enabled because the order is not yet checked. It is disabled for
                     ' one already checked, as the next test shows.
                     Assert.True(tela.btnSalvar.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub F2_PedidoInexistenteOuJaConferido()
        Dim tela = NovaConferencia()
        Executar(Sub() ChamarPedido(tela, "999"))
        ' An unknown number gives exactly one message and nothing else.
        Assert.Equal({"Pedido Não Encontrado."}, Mensagens)

        ' Marking every row of order 1000 with status '5' makes it count as already checked.
        Gravar("Pedidos", "update pedidos set StatusPedido = '5' where número = 1000")
        Executar(Sub()
                     tela.btnLimpar.PerformClick()
                     ChamarPedido(tela, "1000")
                     ' An order that is already checked loads with Save disabled.
                     Assert.False(tela.btnSalvar.Enabled)
                 End Sub)
        Assert.Contains("Pedido já Conferido.", Mensagens)
    End Sub

    <Fact>
    Public Sub F2_SegundoPedidoDaSessaoAbreACaixaVazia()
        Dim tela = NovaConferencia()
        ' Order 1001 has a row with a null product and quantity 0 at lançamento 0, and a real
        ' item, product 300, at lançamento 1.
        Gravar("Pedidos", "insert into pedidos (número, lançamento, cliente, produto, qte, Descrição) values (1001, 0, 45, null, 0, ''), (1001, 1, 45, '300', 4, '')")
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     tela.btnLimpar.PerformClick()
                     ChamarPedido(tela, "1001")
                     ' Only the real item reaches Pedido2. The row with the null product is left
                     ' out. The ChamarPedido call also checks that the number box opened empty
                     ' again.
                     Assert.Equal({"300"}, Coluna(tela.DataGridviewPedido2, "produto"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ItensDigitadosVaoParaPedido1EExcluirItemTiraOItemComLog()
        Dim tela = NovaConferencia()
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     ' Typing the product code and pressing Enter must fill in the description
                     ' before the quantity is entered.
                     tela.ActiveControl = tela.txtCodProdTB1
                     tela.txtCodProdTB1.Text = "100"
                     Tecla(tela, Keys.Enter)
                     Assert.Equal("PARAFUSO", tela.txtDescriProdTB1.Text)
                     tela.ActiveControl = tela.txtQteProdTB1
                     tela.txtQteProdTB1.Text = "10"
                     Tecla(tela, Keys.Enter)
                     Digitar(tela, "200", "5")
                     ' Items are numbered 1, 2 in the order they were typed.
                     Assert.Equal({"1", "2"}, Coluna(tela.DataGridviewPedido1, "item"))
                     Assert.Equal({"100", "200"}, Coluna(tela.DataGridviewPedido1, "produto"))
                     Assert.Equal({"10", "5"}, Coluna(tela.DataGridviewPedido1, "quantidade"))
                     Assert.Equal("", tela.txtCodProdTB1.Text)

                     ' ExcluirItem removes the item of the current row, so the first row is
                     ' selected first.
                     tela.DataGridviewPedido1.CurrentCell = tela.DataGridviewPedido1.Rows(0).Cells("produto")
                     tela.ExcluirItem.PerformClick()
                     Assert.Equal({"200"}, Coluna(tela.DataGridviewPedido1, "produto"))
                 End Sub)
        ' The deletion also removes the row from the Pedido1 work table, leaving only product 200.
        Assert.Equal(1L, Ler("WPED01", "select count(*) from Pedido1"))
        ' The log line names the removed item number and the order.
        Assert.Contains("Item: 1 excluido do pedido: 1000", Log)
    End Sub

    <Fact>
    Public Sub ProdutoDesconhecidoNaoEntra()
        Dim tela = NovaConferencia()
        Executar(Sub()
                     ' Product 999 is not in the catalogue, so the quantity Enter adds nothing to
                     ' Pedido1.
                     Digitar(tela, "999", "1")
                     Assert.Equal(0, tela.DataGridviewPedido1.Rows.Count)
                 End Sub)
        Assert.Contains("Produto Não Encontrado.", Mensagens)
    End Sub

    <Fact>
    Public Sub Conferir_PedidoCertoFicaConferidoComHistoricoLogEFrete()
        Dim tela = NovaConferencia()
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     Digitar(tela, "100", "10")
                     Digitar(tela, "200", "5")
                     ' F10 saves the check, just as the Save button does.
                     Tecla(tela, Keys.F10)
                 End Sub)
        ' When quantities match the order exactly, the confirmation comes first and CalcularFrete
        ' follows it, with no other messages.
        Assert.Equal({"Pedido Conferido.", "CalcularFrete"}, Mensagens)
        ' All three rows of order 1000 now carry status '5'.
        Assert.Equal(3L, Ler("Pedidos", "select count(*) from pedidos where número = 1000 and StatusPedido = '5'"))
        ' A CONFERIDO history row with code '5' records the seller shown on screen, ANA, as the
        ' one who received it.
        Assert.Equal("ANA", Ler("Pedidos", "select RecebidoPor from PedidosStatus where número = 1000 and Codigo = '5' and Status = 'CONFERIDO'"))
        Assert.Contains("Iniciar conferência", Log)
        Assert.Contains("Pedido conferido: 1000", Log)
        Assert.Contains("Status atualizado: 1000 por: ANA", Log)
    End Sub

    <Fact>
    Public Sub Conferir_ComFaltaGeraAFaltaDividindoALinha()
        Dim tela = NovaConferencia()
        ' The queued Yes answers the question about creating shortages.
        Respostas.Enqueue(DialogResult.Yes)
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     Digitar(tela, "100", "7")
                     Digitar(tela, "200", "5")
                     tela.btnSalvar.PerformClick()
                 End Sub)
        ' 10 expected minus 7 given leaves 3 missing for product 100.
        Assert.Contains("100 - Qtde Informada: 7    esperada: 10   Faltam: 3", Mensagens(0))
        Assert.Contains("Deseja Gerar Faltas?", Mensagens(0))
        ' The original row is cut down to the 7 given: qte 7, faturar 7, faltas 0.
        Assert.Equal("7|7|0", Ler("Pedidos", "select qte || '|' || faturar || '|' || faltas from pedidos where número = 1000 and lançamento = 1"))
        ' The 3 missing units move to a new row, lançamento 4, with faltas 3 and valor 2.5. The
        ' order then has 4 rows.
        Assert.Equal("100|3|3|2.5", Ler("Pedidos", "select produto || '|' || qte || '|' || faltas || '|' || valor from pedidos where número = 1000 and lançamento = 4"))
        Assert.Equal(4L, Ler("Pedidos", "select count(*) from pedidos where número = 1000 and StatusPedido = '5'"))
        Assert.Contains("Falta gerada para o pedido: 1000 item: 100", Log)
    End Sub

    <Fact>
    Public Sub Conferir_FaltaRecusadaNaoMudaOPedido()
        Dim tela = NovaConferencia()
        ' Declining the shortage leaves the order unchecked and unchanged.
        Respostas.Enqueue(DialogResult.No)
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     Digitar(tela, "100", "7")
                     Digitar(tela, "200", "5")
                     tela.btnSalvar.PerformClick()
                 End Sub)
        ' The only message is the shortage question; no confirmation follows it.
        Assert.Equal(1, Mensagens.Count)
        Assert.Equal(0L, Ler("Pedidos", "select count(*) from pedidos where StatusPedido = '5'"))
        ' The refusal is still written to the log.
        Assert.Contains("gerar faltas:", Log)
    End Sub

    <Fact>
    Public Sub Conferir_ItemFaltandoEstranhoOuAMaisBloqueia()
        Dim tela = NovaConferencia()
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     Digitar(tela, "100", "12")
                     Digitar(tela, "300", "1")
                     tela.btnSalvar.PerformClick()
                 End Sub)
        ' An over-quantity, a missing product and a foreign product are all reported together in
        ' one message, and nothing is saved.
        Dim aviso = Mensagens.Single()
        Assert.Contains("Quantidade informada maior que o pedido. 100 - Qtde Informada: 12    esperada: 10", aviso)
        ' Product 200 was never typed, so it is listed as not given.
        Assert.Contains("200 - NÃO INFORMADO", aviso)
        ' Product 300 is not in order 1000, so it is listed as not belonging.
        Assert.Contains("300 - NÃO PERTENCE AO PEDIDO.", aviso)
        Assert.Equal(0L, Ler("Pedidos", "select count(*) from pedidos where StatusPedido = '5'"))

        ' An over-quantity before a shortage still blocks; no shortage is offered.
        Respostas.Enqueue(DialogResult.Yes)
        Executar(Sub()
                     ' Mensagens(1) below is the message from this second save, since the first
                     ' run left exactly one message.
                     tela.btnLimpar.PerformClick()
                     ChamarPedido(tela, "1000")
                     Digitar(tela, "100", "12")
                     ' Product 100 is over by 2 and product 200 is short by 2. The over-quantity
                     ' decides, so no shortage question is asked and the queued Yes is not used
                     ' for it.
                     Digitar(tela, "200", "3")
                     tela.btnSalvar.PerformClick()
                     ' Shortages made directly never come from an over-quantity.
                     tela.ProcessarFaltas()
                 End Sub)
        Assert.DoesNotContain("Deseja Gerar Faltas?", Mensagens(1))
        Assert.Equal(0L, Ler("Pedidos", "select count(*) from pedidos where StatusPedido = '5'"))
        ' Product 100 still has a single row with qte 10, so no shortage row was split from the
        ' over-quantity.
        Assert.Equal("10", Ler("Pedidos", "select group_concat(qte) from pedidos where número = 1000 and produto = '100'"))
    End Sub

    <Fact>
    Public Sub Conferir_SemItensPedeItens()
        Dim tela = NovaConferencia()
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     tela.btnSalvar.PerformClick()
                 End Sub)
        Assert.Equal({"Favor Inserir Itens do Pedido."}, Mensagens)
    End Sub

    <Fact>
    Public Sub Limpar_EsvaziaTabelasDeTrabalhoETela()
        Dim tela = NovaConferencia()
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     Digitar(tela, "100", "1")
                     tela.btnLimpar.PerformClick()
                     Assert.Equal(0, tela.DataGridviewPedido1.Rows.Count)
                     Assert.Equal(0, tela.DataGridviewPedido2.Rows.Count)
                     Assert.Equal("", tela.txtPedNumTB1.Text)
                     Assert.Equal("", tela.txtNomeCliTB1.Text)
                 End Sub)
        Assert.Equal(0L, Ler("WPED01", "select count(*) from Pedido1"))
        Assert.Equal(0L, Ler("WPED01", "select count(*) from Pedido2"))
    End Sub

    <Fact>
    Public Sub OperacaoConferencia_ComparaOPedidoComACopiaEConfere()
        Dim tela = NovaConferencia()
        Executar(Sub()
                     ChamarPedido(tela, "1000")
                     ' With no items typed, the check compares the order with the Pedido2 copy
                     ' made when it was loaded, and they match.
                     tela.OperaçãoConferência()
                 End Sub)
        Assert.Equal({"Pedido Conferido."}, Mensagens)
        Assert.Equal(3L, Ler("Pedidos", "select count(*) from pedidos where StatusPedido = '5'"))

        ' Lowering the copy of product 200 from 5 to 4 makes the totals differ.
        Gravar("WPED01", "update Pedido2 set qte = 4 where produto = '200'")
        Executar(Sub() tela.OperaçãoConferência())
        ' The order totals 10 + 5 = 15, while the copy now gives 10 + 4 = 14.
        Assert.Contains("Quantidade de Itens Do Pedido: 15, Quantidade Informada: 14", Mensagens(1))
        Assert.Contains("Produto: 200 - PORCA -> Pedido:  5 -> Conferido:  4", Mensagens(1))

        ' A product checked in two rows is compared by their sum.
        Gravar("WPED01", "update Pedido2 set qte = 3 where produto = '200'; insert into Pedido2 (Produto, lançamento, qte) values ('200', 3, 2)")
        Executar(Sub() tela.OperaçãoConferência())
        Assert.Equal("Pedido Conferido.", Mensagens(2))
    End Sub

    <Fact>
    Public Sub VerificarSeJaExistePedido_ApagaQuandoConfirmado()
        Dim tela = NovaConferencia()
        Respostas.Enqueue(DialogResult.Yes)
        Executar(Sub()
                     tela.txtPedNumTB1.Text = "1000"
                     ' Verificar_Se_Ja_Existe_Pedido uses the shared connection as it finds it, so
                     ' the connection is opened here if it is closed.
                     If Conexao.State = ConnectionState.Closed Then Conexao.Open()
                     tela.Verificar_Se_Ja_Existe_Pedido()
                 End Sub)
        ' Answering Yes sets AtualizarPedidoTB1 to SIM and deletes every row of order 1000.
        Assert.Equal("SIM", AtualizarPedidoTB1)
        Assert.Equal(0L, Ler("Pedidos", "select count(*) from pedidos where número = 1000"))
    End Sub

    <Fact>
    Public Sub UpdateGridTipoVenda_GravaValorTotalEDescontoDoItem()
        Dim tela = NovaConferencia()
        Gravar("WPED01", "insert into Pedido1 (Produto, lançamento, qte) values ('100', 1, 3)")
        ' These globals describe the item being priced: price 10, quantity 3, 5% discount, table
        ' 2, product 100.
        ValorTabelaProdutoTabela1 = 10 : QteTabela1 = 3 : PorcentagemDescoTabela1 = 5
        TabelaTabela1 = "2" : ProdutoTabela1 = "100"
        Executar(Sub()
                     tela.VerificarLançamento()
                     tela.UpdateGridTipoVenda_TB1()
                 End Sub)
        ' 10 × 3 = 30, and a 5% discount gives 1.5 off, so the total is 28.5. The table is
        ' recorded as 2.
        Assert.Equal("10|28.5|1.5|2", Ler("WPED01", "select valor || '|' || Total || '|' || Desconto || '|' || tabela from Pedido1"))
    End Sub

    <Fact>
    Public Sub VerificaStatusPedido_PedeSenhaDeUsuarioAtivo()
        Dim tela = NovaConferencia()
        ' ANTIGO is active but blocked, and GERENTE is active and not blocked. Order status '1' is
        ' what makes the check ask for a password.
        Gravar("Pedidos", "insert into usuarios (idUsuario, Usuario, Senha, Ativo, Bloqueado) values (1, 'GERENTE', 'segredo', 'S', 'N'), (2, 'ANTIGO', 'velha', 'S', 'S');
                           update pedidos set status = '1' where número = 1000")
        Dim resultado As DialogResult
        Dialogos.Enqueue(Sub(f)
                             Dim senha = DirectCast(f, frmPermissao)
                             senha.txtUsuario.Text = "ANTIGO" : senha.txtSenha.Text = "velha"
                             senha.btnOk.PerformClick()
                             ' Blocked credentials show the invalid message and keep the window
                             ' open for another try.
                             Assert.True(senha.Visible)
                             senha.txtUsuario.Text = "GERENTE" : senha.txtSenha.Text = "segredo"
                             senha.btnOk.PerformClick()
                             ' Valid credentials close the window with OK.
                             resultado = senha.DialogResult
                         End Sub)
        Executar(Sub()
                     tela.txtPedNumTB1.Text = "1000"
                     tela.VerificaStatusPedido_TB1()
                 End Sub)
        Assert.Equal(DialogResult.OK, resultado)
        Assert.Equal({"Usuário ou senha inválidos."}, Mensagens)

        ' The next opening does not keep the accepted user and password.
        Dialogos.Enqueue(Sub(f)
                             Dim senha = DirectCast(f, frmPermissao)
                             ' With the fields empty, OK is refused and the window stays open.
                             ' This proves the accepted credentials were not kept.
                             senha.btnOk.PerformClick()
                             Assert.True(senha.Visible)
                             senha.Close()
                         End Sub)
        Executar(Sub() tela.VerificaStatusPedido_TB1())
        ' The refused empty login adds the second invalid message.
        Assert.Equal(2, Mensagens.Count)
    End Sub

    <Fact>
    Public Sub RateioDescontoGlobal_EspalhaODescontoEAcertaOCentavoNaUltimaLinha()
        Dim tela = NovaConferencia()
        ' With no items there is nothing to spread.
        DESCONTO_RATEIO = 10
        ' The first call runs with an empty Pedido1, and the Assert.Empty below shows it raises no
        ' message.
        Executar(Sub() CodigosUtilitarios.RateioDescontoGlobal())
        ' 3.33 three times hands out 0.01 too little; 6.67 three times, 0.01 too much.
        For Each caso In {New With {.Desconto = 10, .Valores = "96.67|96.67|96.66", .Total = 290.0}, New With {.Desconto = 20, .Valores = "93.33|93.33|93.34", .Total = 280.0}}
            Gravar("WPED01", "delete from Pedido1; insert into Pedido1 (Produto, lançamento, qte, valor, desconto, Total) values ('100', 1, 1, 100, 0, 100), ('200', 2, 1, 100, 0, 100), ('300', 3, 1, 100, 0, 100)")
            DESCONTO_RATEIO = caso.Desconto
            Executar(Sub() CodigosUtilitarios.RateioDescontoGlobal())
            Assert.Equal(caso.Valores, Ler("WPED01", "select group_concat(valor, '|') from (select valor from Pedido1 order by lançamento)"))
            ' After the correction, the totals sum to exactly 300 minus the discount.
            Assert.Equal(caso.Total, Ler("WPED01", "select sum(Total) from Pedido1"))
        Next
        Assert.Empty(Mensagens)
        ' DESCONTO_RATEIO is a shared global, so it is reset to keep later tests from inheriting
        ' it.
        DESCONTO_RATEIO = 0
    End Sub

    <Fact>
    Public Sub Arredondamento_PoeADiferencaNaUltimaLinha()
        NovaConferencia()
        Gravar("WPED01", "insert into Pedido1 (Produto, lançamento, qte, valor, desconto, Total) values ('100', 1, 1, 50, 0, 50), ('200', 2, 1, 50, 0, 49.97)")
        ' AbaTabelaPedido names the work table that Arredondamento adjusts.
        AbaTabelaPedido = "Pedido1"
        Executar(Sub() CodigosUtilitarios.Arredondamento())
        ' The totals come to 99.97 against 100 from price times quantity. The last row's total is
        ' raised to 50, and the 0.03 difference is recorded as a negative discount.
        Assert.Equal("-0.03|50", Ler("WPED01", "select desconto || '|' || Total from Pedido1 where lançamento = 2"))
    End Sub

    <Fact>
    Public Sub ConsultasDoCliente_SituacaoClassificacaoETransportadora()
        NovaConferencia()
        ' Situação rows 2 and 3 exist. Code 9 has no row and falls back to "Tabela".
        Gravar("Pedidos", "insert into situação values (2, 'Revenda'), (3, 'Retira')")
        Executar(Sub()
                     Dim tela = Pedidos.My.MyProject.Forms.frmTelaPedidos
                     For Each caso In {New With {.Código = 2, .Esperada = "A Vista"}, New With {.Código = 3, .Esperada = "Retirada"}, New With {.Código = 9, .Esperada = "Tabela"}}
                         Situação = caso.Código
                         CodigosUtilitarios.VerificaSituacaoCliente("45")
                         Assert.Equal(caso.Esperada, SitCliente)
                     Next
                     ' Classification 3 shows OURO on the label, and 7 hides the label.
                     CodigosUtilitarios.VerificaClassificaçãoCliente("3")
                     Assert.True(tela.LblClassificação.Visible)
                     Assert.Equal("OURO", tela.LblClassificação.Text)
                     CodigosUtilitarios.VerificaClassificaçãoCliente("7")
                     Assert.False(tela.LblClassificação.Visible)
                     ' Closing the connection first shows that VerificaTransportadora reopens it.
                     Conexao.Close()
                     CodigosUtilitarios.VerificaTransportadora("45")
                     Assert.Equal(ConnectionState.Open, Conexao.State)
                 End Sub)
    End Sub

End Class
