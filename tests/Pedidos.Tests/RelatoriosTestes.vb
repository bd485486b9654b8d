''' <summary>The A4 PDF reports, read back with pdftotext.</summary>
<Collection("Programa")>
Public Class RelatoriosTestes

    ''' <summary>
    ''' Turns a PDF into text with pdftotext. -layout keeps each printed row on one line, which the
    ''' \s+ patterns rely on, and "-" sends the text to standard output.
    ''' </summary>
    Private Shared Function Texto(ByVal pdf As String) As String
        ' The path becomes the failure message when no PDF was written.
        Assert.True(IO.File.Exists(pdf), pdf)
        Dim leitor = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
        ' The output is read to the end before waiting for exit, so a full pipe cannot stall the
        ' tool.
        Dim saída = leitor.StandardOutput.ReadToEnd()
        leitor.WaitForExit()
        Return saída
    End Function

    Private Shared ReadOnly Property RelatórioDePedidos As String
        Get
            ' Named after the machine inside the program's folder, where Imprimir looks for it.
            Return App_Path() & "pedidos-" & Environment.MachineName & ".pdf"
        End Get
    End Property

    ''' <summary>Order 2000 of client 50, seller BRUNO, region 2, besides order 1000.</summary>
    Private Shared Function NovoRelatório() As frmTelaPedidos
        Dim tela = TelaPedidosTestes.NovaConferencia()
        ' The old report is deleted first, so a file from an earlier test cannot pass the checks.
        IO.File.Delete(RelatórioDePedidos)
        ' Client 50 gets no telefones or enderecos rows. Order 2000 is dated 2026/11/20, and
        ' localização 1 gives the A-01 printed in item rows.
        Gravar("Pedidos", "insert into regiao values (2, 'CAPITAL'); insert into localização values (1, 'A-01');
            insert into clientes (CodigoCliente, RazaoSocial, CgcCpf, Rg_inscr, Email, Regiao) values (50, 'OUTRO CLIENTE SA', '22.333.444/0001-55', '9', 'outro@exemplo.com', 1);
            insert into pedidos (número, lançamento, cliente, vendedor, valor, desconto, data, Representante, Descrição) values (2000, 0, 50, 2, 30, 0, '2026/11/20', 1, '');
            insert into pedidos (número, lançamento, cliente, vendedor, produto, qte, valor, desconto, data, Descrição) values (2000, 1, 50, 2, '300', 3, 10, 0, '2026/11/20', '')")
        Return tela
    End Function

    ''' <summary>Procurar Pedidos, the filters set by preencher, Imprimir; the PDF's text.</summary>
    Private Shared Function Imprimir(ByVal preencher As Action(Of FrmRelatóriosPedidos)) As String
        Executar(Sub()
                     Dim tela = Pedidos.My.MyProject.Forms.frmTelaPedidos
                     tela.ProcurarPedidos.PerformClick()
                     Dim filtros = Pedidos.My.MyProject.Forms.FrmRelatóriosPedidos
                     preencher(filtros)
                     filtros.btnImprimir.PerformClick()
                     ' Closed after each print, so every call starts again from the
                     ' ProcurarPedidos button.
                     filtros.Close()
                 End Sub)
        ' An empty string when nothing was printed, which the last filter case relies on.
        Return If(IO.File.Exists(RelatórioDePedidos), Texto(RelatórioDePedidos), "")
    End Function

    <Fact>
    Public Sub RelatorioDePedidos_PorPeriodoTrazCabecalhoClienteItensETotais()
        NovoRelatório()
        Dim pdf = Imprimir(Sub(f)
                               ' Order 1000 (2026/12/10) falls in this December period; order 2000
                               ' (2026/11/20) does not.
                               f.CheckPeríodo.Checked = True
                               f.PeríodoInicial.Value = New Date(2026, 12, 1)
                               f.PeríodoFinal.Value = New Date(2026, 12, 31)
                           End Sub)
        Assert.Contains("LOJA MODELO", pdf)
        Assert.Contains("Pedido de Venda", pdf)
        Assert.Contains("1000 -", pdf)
        Assert.Contains("45 - CLIENTE MODELO LTDA", pdf)
        Assert.Contains("AV PAULISTA, 1000 SALA 5", pdf)
        Assert.Contains("PARAFUSO", pdf)
        ' The item row of product 100 reads location A-01, unit 2,50, discount 0,00 and total 10 ×
        ' 2,50 = 25,00, in Brazilian number format.
        Assert.Matches("A-01\s+2,50\s+0,00\s+25,00", pdf)
        ' The SubTotal is 25 + 5 × 4 = 45, and the 15 items are the quantities 10 + 5.
        Assert.Matches("SubTotal\s+R\$\s+45,00", pdf)
        Assert.Contains("15 Itens", pdf)
        Assert.DoesNotContain("2000", pdf)
    End Sub

    <Fact>
    Public Sub RelatorioDePedidos_PorFaixaEFiltros()
        NovoRelatório()
        Dim pdf = Imprimir(Sub(f)
                               f.Checkfaixa.Checked = True
                               f.TxtPedidoInicial.Text = "1000"
                               f.TxtPedidoFinal.Text = "2000"
                           End Sub)
        Assert.Contains("45 - CLIENTE MODELO LTDA", pdf)
        Assert.Contains("50 - OUTRO CLIENTE SA", pdf)
        ' Each order signs with its own client; client 50 has no phone or address row.
        Assert.Contains("Cliente: CLIENTE MODELO LTDA", pdf)
        Assert.Contains("Cliente: OUTRO CLIENTE SA", pdf)
        ' Only client 45 has a phone and an address row, so each appears once, under order 1000
        ' alone.
        Assert.Single(Text.RegularExpressions.Regex.Matches(pdf, "5555-6666"))
        Assert.Single(Text.RegularExpressions.Regex.Matches(pdf, "AV PAULISTA"))

        ' 41 item rows end near the foot of the first page: the totals go on a second one.
        Gravar("Pedidos", "insert into pedidos (número, lançamento, cliente, vendedor, valor, data, Descrição) values (3000, 0, 45, 1, 41, '2026/12/11', '');
            insert into pedidos (número, lançamento, cliente, vendedor, produto, qte, valor, data, Descrição) with recursive n(i) as (select 1 union all select i + 1 from n where i < 41) select 3000, i, 45, 1, '300', 1, 1, '2026/12/11', '' from n")
        ' The recursive select wrote lançamentos 1 to 41, one unit at 1 each, so the count is 41.
        pdf = Imprimir(Sub(f)
                           f.Checkfaixa.Checked = True
                           f.TxtPedidoInicial.Text = "3000"
                           f.TxtPedidoFinal.Text = "3000"
                       End Sub)
        Assert.Contains("41 Itens", pdf)
        Assert.Contains("Página. 2", pdf)

        pdf = Imprimir(Sub(f)
                           f.Checkfaixa.Checked = True
                           f.TxtPedidoInicial.Text = "1000"
                           f.TxtPedidoFinal.Text = "2000"
                           ' Seller 2 is BRUNO, seller of order 2000 only.
                           f.ComboVendedor.SelectedValue = "2"
                       End Sub)
        Assert.Contains("50 - OUTRO CLIENTE SA", pdf)
        Assert.DoesNotContain("CLIENTE MODELO", pdf)

        pdf = Imprimir(Sub(f)
                           f.Checkfaixa.Checked = True
                           f.TxtPedidoInicial.Text = "1000"
                           f.TxtPedidoFinal.Text = "2000"
                           ' Client 45 and product 200 both point to order 1000 alone.
                           f.txtCodCli.Text = "45"
                           f.TxtProduto.Text = "200"
                       End Sub)
        Assert.Contains("45 - CLIENTE MODELO LTDA", pdf)
        Assert.DoesNotContain("OUTRO CLIENTE", pdf)

        ' Deleted so that the final check shows neither of the next two prints wrote a file.
        IO.File.Delete(RelatórioDePedidos)
        Imprimir(Sub(f)
                     f.Checkfaixa.Checked = True
                     f.TxtPedidoInicial.Text = "1000"
                     f.TxtPedidoFinal.Text = "2000"
                     ' Client 99 has no orders in the range, so the window reports that and prints
                     ' nothing.
                     f.txtCodCli.Text = "99"
                 End Sub)
        ' With no filter type checked, the window asks for one.
        Imprimir(Sub(f) Return)
        ' Messages starting with "Erro Durante Visualização" are left out; the other two must come
        ' in this order.
        Assert.Equal({"Não existem pedidos para o filtro informado.", "Selecionar tipo de filtro."}, Mensagens.Where(Function(m) Not m.StartsWith("Erro Durante Visualização")).ToArray())
        Assert.False(IO.File.Exists(RelatórioDePedidos))
    End Sub

    <Fact>
    Public Sub Orcamento_TrazEmpresaClienteTransportadoraItensETotais()
        Dim tela = TelaPedidosTestes.NovaConferencia()
        ' Quote 500 of client 45 names transportadora 7 in Anotação1 and type O. Item 1 is 2 × 100
        ' with a discount of 10, and item 2 is 3 × 20.
        Gravar("Pedidos", "insert into transportadora values (7, 'TRANSPORTES RAPIDOS', '(11) 2222-0000');
            insert into tipopedido values ('O', 'ORÇAMENTO'); insert into localização values (1, 'A-01');
            insert into orçamentos (número, cliente, Data, vendedor, obs, prazo, Anotação1, Anotação3, Label22) values (500, 45, '2026/12/01', 'ANA', 'ENTREGAR PELA MANHA', '10 DIAS', '7', 'PC-77', 'O');
            insert into orça_itens (número, Lançamento, produto, qte, descricao, valor, descto) values (500, 1, '100', '2', 'PARAFUSO ESPECIAL', 100, 10), (500, 2, '200', '3', 'PORCA', 20, 0)")
        ' The file name carries the quote number. It is deleted first, so Texto's existence check
        ' proves this print wrote it.
        Dim arquivo = App_Path() & "orçamento-500.pdf"
        IO.File.Delete(arquivo)
        Executar(Sub()
                     TelaPedidosTestes.Digitar(tela, "100", "1")
                     tela.txtPedNumTB1.Text = "500"
                     tela.ImprimindoOrçamentoA4()
                 End Sub)
        Dim pdf = Texto(arquivo)
        Assert.Contains("LOJA MODELO", pdf)
        Assert.Contains("Orçamento", pdf)
        Assert.Contains("45 - CLIENTE MODELO LTDA", pdf)
        Assert.Contains("TRANSPORTES RAPIDOS", pdf)
        Assert.Contains("Data Entrega: 10 DIAS", pdf)
        ' Stored as 2026/12/01 and printed day first.
        Assert.Matches("Data:\s+01/12/2026", pdf)
        ' The item total is 2 × 100 − 10 = 190.
        Assert.Matches("PARAFUSO ESPECIAL\s+A-01\s+100,00\s+10,00\s+190,00", pdf)
        ' The SubTotal is 200 + 60 = 260 over 2 + 3 = 5 units, and the total of 250 takes off the
        ' item discount of 10.
        Assert.Matches("5 Itens\s+SubTotal\s+R\$\s+260,00", pdf)
        Assert.Matches("Total\s+R\$\s+250,00", pdf)
        Assert.Contains("Cliente: CLIENTE MODELO LTDA", pdf)

        ' A client with no phone row and an address without complement.
        Gravar("Pedidos", "delete from telefones; update enderecos set Complemento = null")
        ' Printed again over the same file after the client's rows have changed, then read back.
        Executar(Sub() tela.ImprimindoOrçamentoA4())
        pdf = Texto(arquivo)
        Assert.Contains("AV PAULISTA, 1000", pdf)
        Assert.DoesNotContain("5555-6666", pdf)
    End Sub

End Class
