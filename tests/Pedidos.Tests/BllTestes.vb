''' <summary>The data-access classes (Pedidos.BLL) on data the tests make.</summary>
<Collection("Programa")>
Public Class BllTestes

    <Fact>
    Public Sub Pedido_CabecalhoNoIndiceZeroDepoisItensPorLancamento()
        NovoBanco()
        ' The asserts below expect the fresh database to hold order 1000 with entries 0 to 2; this
        ' adds entry 3 with no Descrição, so that column is NULL when read back.
        Gravar("Pedidos", "insert into pedidos (número, lançamento, produto, qte) values (1000, 3, '300', 1)")
        Dim lista = New Pedidos.BLL.Pedidos().ConsultarPedido("1000")
        Assert.Equal({0, 1, 2, 3}, lista.Select(Function(p) p.lançamento).ToArray())
        Assert.Equal(45D, lista(0).valor)
        Assert.Equal(New Date(2026, 12, 10), lista(0).data)
        ' A NULL text column comes back as "".
        Assert.Equal("", lista(3).Descrição)
        Assert.Equal("200", New Pedidos.BLL.Pedidos().ConsultarPedidosLançamento("1000", "2").Single().produto)
        Gravar("WPED01", "insert into Pedido2 (Produto, lançamento, qte) values ('100', 1, 10), ('200', 2, 5)")
        Assert.Equal(5D, New Pedidos.BLL.WPedidos().ConsultarPedidoItensporProduto("200").Single().qte)
        ' Item lookup by order "0" is expected to return exactly the two rows written just above.
        Assert.Equal(2, New Pedidos.BLL.WPedidos().ConsultarPedidoItens("0").Count)
    End Sub

    <Fact>
    Public Sub Consultas_DevolvemNothingQuandoNaoHa()
        NovoBanco()
        Assert.Null(New Pedidos.BLL.Pedidos().ConsultarPedido("999"))
        Assert.Null(New Pedidos.BLL.Pedidos().ConsultarPedidosLançamento("1000", "9"))
        Assert.Null(New Pedidos.BLL.WPedidos().ConsultarPedidoItensporProduto("100"))
        Assert.Null(New Pedidos.BLL.Clientes().ConsultarClientePorCódigo("99"))
        Assert.Null(New Pedidos.BLL.Produtos().ConsultarProdutoPorCódigo("999"))
        Assert.Null(New Pedidos.BLL.Endereços().ConsultarEndereçoPorCódigo("45", "2"))
        Assert.Null(New Pedidos.BLL.Estados().ConsultarEstadoPorsigla("RJ"))
        Assert.Null(New Pedidos.BLL.Empresa().ConsultarEmpresaPorCódigo("2"))
        Assert.Null(New Pedidos.BLL.StatusPedido().ConsultarStatusPorDescricao("Cancelado"))
        Assert.Equal("LOJA MODELO", New Pedidos.BLL.Empresa().ConsultarEmpresaPorCódigo("1").b)
        Assert.Equal(12D, New Pedidos.BLL.Estados().ConsultarEstadoPorsigla("SP").Icms)
    End Sub

    <Fact>
    Public Sub ListaDePedidos_UmCabecalhoPorPedidoDoPeriodoOuFaixaComOFiltro()
        NovoBanco()
        ' Order 2000 gets a header row (lançamento 0) and one item row, so the listing has to
        ' collapse them into one entry per order.
        Gravar("Pedidos", "insert into clientes (CodigoCliente, RazaoSocial, Regiao) values (50, 'OUTRO', 1);
            insert into pedidos (número, lançamento, cliente, vendedor, data) values (2000, 0, 50, 2, '2026/11/20');
            insert into pedidos (número, lançamento, cliente, vendedor, produto, qte, data) values (2000, 1, 50, 2, '300', 3, '2026/11/20')")
        Dim pedidos As New Pedidos.BLL.Pedidos
        ' A Nothing result becomes an empty array, so the case with no match can be checked with
        ' Assert.Empty.
        Dim números = Function(l As List(Of Pedidos.Model.Pedidos)) If(l Is Nothing, New Integer() {}, l.Select(Function(p) p.número).ToArray())
        ' Order 1000 is dated 2026/12/10 and order 2000 is dated 2026/11/20, so a range ending
        ' 2026/12/31 takes both, and one ending 2026/11/30 takes only 2000.
        Assert.Equal({1000, 2000}, números(pedidos.ConsultarListaDePedidosPorData("2026/11/01", "2026/12/31", "")))
        Assert.Equal({2000}, números(pedidos.ConsultarListaDePedidosPorData("2026/11/01", "2026/11/30", "")))
        ' Order 2000's only item has product 300, so the product 100 filter leaves just order
        ' 1000.
        Assert.Equal({1000}, números(pedidos.ConsultarListaDePedidosPorNúmero("1", "5000", " and produto=100")))
        ' This filter joins the clients table; client 50 was written with region 1 for it, so only
        ' order 2000 passes.
        Assert.Equal({2000}, números(pedidos.ConsultarListaDePedidosPorNúmero("1", "5000", " and pedidos.cliente=clientes.codigocliente and clientes.regiao =1")))
        Assert.Empty(números(pedidos.ConsultarListaDePedidosPorNúmero("1", "5000", " and vendedor=9")))
    End Sub

End Class
