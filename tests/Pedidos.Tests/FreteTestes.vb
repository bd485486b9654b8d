''' <summary>
''' The freight window's jobs for order 1000 (client 45 in São Paulo, SP, value 45), on freight
''' tables the tests make. Expected values are worked out by hand from the code's formulas.
''' </summary>
<Collection("Programa")>
Public Class FreteTestes

    ''' <summary>Order 1000 called up on the main window, then the freight window opened.</summary>
    Private Shared Function AbrirFrete(Optional ByVal transporte As String = "") As CalcularFrete
        ' The main window comes first, and the freight rows below go into the Transporte database
        ' afterwards. Every expected value in this class is traced from those rows and from order
        ' 1000's total of 45 (10 × 2.50 + 5 × 4.00).
        Dim tela = TelaPedidosTestes.NovaConferencia()
        ' Several statements run as one command. TAM has two weight bands (0–20 and 20.01–50), and
        ' SP, not in the "MG-PR-RJ-SC" column, prices from "Outras". TNT's Tx Despacho, %Sobre Nfe
        ' and Gris rows carry no weight range: they give the fixed charge of 8 and the percentages
        ' 0.2 and 0.1 on the order value. Rodomax's row gives SAO PAULO 40 and 0.5 and the group
        ' GSP.
        Gravar("Transporte", "insert into TNT_Cidades values ('SP', 'SAO PAULO', 'Capital');
            insert into Rodomax values ('SAO PAULO', 40, 0.5, 'GSP');
            insert into TAM (Pesode, Pesoaté, ""MG-PR-RJ-SC"", Outras) values (0, 20, 80, 100), (20.01, 50, 120, 150);
            insert into TNT (cidadeOrigem, Pesode, Pesoaté, ""SP - SÃO PAULO"") values ('Peso', 0, 30, 50), ('Tx Despacho', null, null, 8), ('%Sobre Nfe', null, null, 0.2), ('Gris', null, null, 0.1)")
        ' Set inside the program's thread and returned after Executar, which waits for the action
        ' to finish.
        Dim frete As CalcularFrete = Nothing
        Executar(Sub()
                     TelaPedidosTestes.ChamarPedido(tela, "1000")
                     frete = Pedidos.My.MyProject.Forms.CalcularFrete
                     ' Show rather than ShowDialog keeps the window modeless. The watcher in
                     ' Programa answers only modal forms, so it leaves this one open and the
                     ' action can return.
                     frete.Show()
                     ' An empty argument leaves the transport combo as the window sets it.
                     If transporte <> "" Then frete.ComboTipoTransporte.Text = transporte
                 End Sub)
        Return frete
    End Function

    ''' <summary>
    ''' Enters one volume line and presses Enter on the weight box, which adds it to the grid and
    ''' empties the boxes, as the next test checks.
    ''' </summary>
    Private Shared Sub Volume(ByVal frete As CalcularFrete, ByVal quantidade As String, ByVal altura As String, ByVal largura As String, ByVal comprimento As String, ByVal peso As String)
        frete.txtQtdeVolumes.Text = quantidade
        frete.txtAltura.Text = altura
        frete.txtLargura.Text = largura
        frete.txtComprimento.Text = comprimento
        frete.txtPeso.Text = peso
        Tecla(frete.txtPeso, Keys.Enter)
    End Sub

    <Fact>
    Public Sub Abrir_MostraValorDoPedidoEstadoEDestinoDoTransporte()
        Dim frete = AbrirFrete()
        Executar(Sub()
                     ' 45 is order 1000's header value, and with no additional orders it is also
                     ' the total to calculate on.
                     Assert.Equal(45D, CDec(frete.txtValorPedido.Text))
                     Assert.Equal(45D, CDec(frete.txtTotalCalcular.Text))
                     Assert.Equal("SP", frete.TxtEstado.Text)
                     ' Each transport choice fills its own destination box: TNT gives the city's
                     ' type from TNT_Cidades (Capital), and Rodomax gives the region of its SAO
                     ' PAULO row's group GSP.
                     frete.ComboTipoTransporte.Text = "Terrestre - TNT"
                     Assert.Equal("Capital", frete.ComboTipoDestino.Text)
                     frete.ComboTipoTransporte.Text = "Terrestre - Rodomax"
                     Assert.Equal("Grande São Paulo", frete.TxtRegião.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Volumes_IncluidosExcluidosEQuantidadeObrigatoria()
        Dim frete = AbrirFrete()
        Executar(Sub()
                     ' With no quantity the line is refused with a message box, which the watcher
                     ' answers and records in Mensagens; no rows are added.
                     Volume(frete, "", "50", "40", "30", "10")
                     ' A quantity of 3 gives three grid rows, one per volume.
                     Volume(frete, "3", "50", "40", "30", "10")
                     Assert.Equal(3, frete.DataGridVolumes.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                     Assert.Equal("", frete.txtAltura.Text)
                     ' Only rows 1 and 2 are selected before Button8, so those two are removed and
                     ' the first stays.
                     frete.DataGridVolumes.ClearSelection()
                     frete.DataGridVolumes.Rows(1).Selected = True
                     frete.DataGridVolumes.Rows(2).Selected = True
                     frete.Button8.PerformClick()
                 End Sub)
        ' Read after Executar: the empty quantity's message must be the only one raised in the
        ' whole sequence.
        Assert.Equal({"Informar quantidade de volume(s)"}, Mensagens)
        ' The grid is already stored. The surviving row is volume 1 of order 1000, with
        ' comprimento saved as Profundidade and the weight as PesoTotal.
        Assert.Equal("1", Ler("Pedidos", "select group_concat(volumes) from pedidosvolume where número = 1000"))
        Assert.Equal("1000|1|50|40|30|10", Ler("Pedidos", "select número || '|' || volumes || '|' || Altura || '|' || largura || '|' || Profundidade || '|' || PesoTotal from pedidosvolume"))
        ' Button7 drops every volume. SQLite returns count(*) as a Long, hence 0L.
        Executar(Sub() frete.Button7.PerformClick())
        Assert.Equal(0L, Ler("Pedidos", "select count(*) from pedidosvolume"))
    End Sub

    <Fact>
    Public Sub PedidosAdicionais_SomamAoTotalELimpam()
        Dim frete = AbrirFrete()
        ' Written after the window is open, since the order is read from the database only when
        ' its number is entered.
        Gravar("Pedidos", "insert into pedidos (número, lançamento, cliente, produto, qte, valor, Faturar, Descrição) values (2000, 0, 45, null, 0, 30, 0, ''), (2000, 1, 45, '300', 3, 10, 3, ''), (2000, 2, 45, '01000', 1, 9, 1, 'FRETE(MP)')")
        Executar(Sub()
                     frete.txtPedidoAdicional.Text = "2000"
                     Tecla(frete.txtPedidoAdicional, Keys.Enter)
                     Assert.Equal({"2000"}, frete.ListaPedidos.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray())
                     ' The 30 matches both the header value and 3 × 10 of its item line; the
                     ' FRETE(MP) line's 9 is not in it, so the total is 45 + 30 = 75.
                     Assert.Equal(30D, CDec(frete.txtValorAdicional.Text))
                     Assert.Equal(75D, CDec(frete.txtTotalCalcular.Text))
                     ' Button10 empties the list of added orders and takes their value back off
                     ' the total.
                     frete.Button10.PerformClick()
                     Assert.Equal(0, frete.ListaPedidos.Items.Count)
                     Assert.Equal(45D, CDec(frete.txtTotalCalcular.Text))
                     ' After Limpar the order value is empty: the additional order is the total.
                     frete.Button3.PerformClick()
                     frete.txtPedidoAdicional.Text = "2000"
                     Tecla(frete.txtPedidoAdicional, Keys.Enter)
                     Assert.Equal(30D, CDec(frete.txtTotalCalcular.Text))
                 End Sub)
    End Sub

    <Fact>
    Public Sub TAM_UsaOMaiorEntrePesoCubadoEReal()
        Dim frete = AbrirFrete("Aéreo - TAM")
        Executar(Sub()
                     ' 60 x 40 x 50 / 6000 = 20 cubed, above the real 10: first band, "Outras" for SP.
                     Volume(frete, "1", "60", "40", "50", "10")
                     ' The freight shown is the band price alone, while the fator box reads 40,
                     ' that is 40% of 100, the same ratio as TNT's 36.61 of 91.52.
                     frete.BtnCalcularFrete.PerformClick()
                     Assert.Equal(100D, CDec(frete.TxtValorDoFrete.Text))
                     Assert.Equal(40D, CDec(frete.txtCompFator.Text))
                     ' A real weight of 25 is above the cubed 20: second band.
                     frete.Button7.PerformClick()
                     Volume(frete, "1", "60", "40", "50", "25")
                     ' The packaging is added to the second band's "Outras" price: 150 + 5 = 155.
                     frete.txtEmbalagem.Text = "5"
                     frete.BtnCalcularFrete.PerformClick()
                     Assert.Equal(155D, CDec(frete.TxtValorDoFrete.Text))
                 End Sub)
    End Sub

    <Fact>
    Public Sub TNT_SomaTaxasComTRTEGrisMinimosEICMS()
        Dim frete = AbrirFrete("Terrestre - TNT")
        Executar(Sub()
                     ' 50 x 40 x 30 x 300 / 1000000 = 18, x 1.12 = 20.16: band freight 50.
                     Volume(frete, "1", "50", "40", "30", "10")
                     ' The components before ICMS add up to 50 + 16.16 + 8 + 0.09 + 3.07 + 3.22 =
                     ' 80.54.
                     frete.BtnCalcularFrete.PerformClick()
                     Assert.Equal(50D, CDec(frete.txtCompFrete.Text))
                     Assert.Equal(16.16D, CDec(frete.txtCompTRT.Text))      ' 10% of 50 = 5, raised to 16.16
                     Assert.Equal(8D, CDec(frete.txtCompDespacho.Text))
                     Assert.Equal(0.09D, CDec(frete.txtCompSobreNfe.Text))   ' 0.2% of 45
                     Assert.Equal(3.07D, CDec(frete.txtCompGris.Text))       ' 0.1% of 45, raised to 3.07
                     Assert.Equal(3.22D, CDec(frete.txtCompPedágio.Text))    ' below 100 kg: 3.22
                     ' The divisor 0.88 agrees with 1 − 12%, the Icms the shared data stores for
                     ' SP. The ICMS shown is 91.52 − 80.54.
                     Assert.Equal(10.98D, CDec(frete.txtCompICMS.Text))      ' 80.54 / 0.88 = 91.52
                     ' 40% of 91.52 is 36.608, shown as 36.61; the final value adds it: 91.52 +
                     ' 36.61 = 128.13.
                     Assert.Equal(36.61D, CDec(frete.txtCompFator.Text))
                     Assert.Equal(128.13D, CDec(frete.TxtValorDoFrete.Text)) ' 91.52 x 1.40
                 End Sub)
    End Sub

    <Fact>
    Public Sub LimparZeraOCalculoESairFecha()
        Dim frete = AbrirFrete("Terrestre - TNT")
        Executar(Sub()
                     Volume(frete, "1", "50", "40", "30", "10")
                     frete.BtnCalcularFrete.PerformClick()
                     ' Limpar empties the results and sets the total to the text "0", not to an
                     ' empty box.
                     frete.Button3.PerformClick()
                     Assert.Equal("", frete.TxtValorDoFrete.Text)
                     Assert.Equal("", frete.txtCompTRT.Text)
                     Assert.Equal("0", frete.txtTotalCalcular.Text)
                     ' Button1 leaves the window not visible; only the launch case below checks
                     ' that the form is disposed.
                     frete.Button1.PerformClick()
                     Assert.False(frete.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Rodomax_SobeAoMinimoDaRegiao()
        Dim frete = AbrirFrete("Terrestre - Rodomax")
        Executar(Sub()
                     Volume(frete, "1", "50", "40", "30", "10")
                     frete.BtnCalcularFrete.PerformClick()
                     ' Grande São Paulo: 25 / icms 0.5 = 50, x 1.3 = 65, above the table's 40.
                     Assert.Equal(65D, CDec(frete.TxtValorDoFrete.Text))
                     Assert.Equal(1.2D, CDec(frete.txtCompSobreNfe.Text))
                     ' A region of no group has no minimum: the table's freight stands.
                     frete.TxtRegião.Text = "Local"
                     ' Recalculating with the region typed by hand shows that the region text, not
                     ' the city, decides the minimum.
                     frete.BtnCalcularFrete.PerformClick()
                     Assert.Equal(40D, CDec(frete.TxtValorDoFrete.Text))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Jamef_AvisaQueNaoHaCalculo()
        Dim frete = AbrirFrete("Terrestre - Jamef")
        ' Jamef answers only with a message box, which the watcher records.
        Executar(Sub() frete.BtnCalcularFrete.PerformClick())
        Assert.Equal({"Cálculo Jamef Não Disponível"}, Mensagens)
    End Sub

    <Fact>
    Public Sub Lancamento_GravaOFreteComoItemDePedido1()
        Dim frete = AbrirFrete("Terrestre - TNT")
        ' Pedido1 already holds lançamentos 1 and 2, so the freight goes in as lançamento 3.
        Gravar("WPED01", "insert into Pedido1 (Produto, lançamento, qte) values ('100', 1, 10), ('200', 2, 5)")
        Executar(Sub()
                     Volume(frete, "1", "50", "40", "30", "10")
                     frete.BtnCalcularFrete.PerformClick()
                     ' Button2 writes the freight line and disposes the window, not merely hiding
                     ' it.
                     frete.Button2.PerformClick()
                     Assert.True(frete.IsDisposed)
                 End Sub)
        ' 128.13 is the TNT freight of the same volume traced above, and quantity 1 makes value
        ' and total equal.
        Assert.Equal("01000|3|FRETE(MP)|45|1|128.13|128.13", Ler("WPED01", "select Produto || '|' || lançamento || '|' || Descrição || '|' || Cliente || '|' || qte || '|' || valor || '|' || total from Pedido1 where lançamento = 3"))
    End Sub

    <Fact>
    Public Sub LatamWeb_MostraACotacaoDoServico()
        Dim frete = AbrirFrete()
        Executar(Sub() frete.Button5.PerformClick())
        ' Single fails unless exactly one message was shown, so the whole quotation arrives as one
        ' message box.
        Dim cotação = Mensagens.Single()
        Assert.Contains("Origem: SAO (CEP 01001000)  Destino: GIG (CEP 01040000)", cotação)
        Assert.Contains("Cliente: EMPRESA EXEMPLO", cotação)
        Assert.Contains("Volumes: 1", cotação)
    End Sub

    <Fact>
    Public Sub Importar_MostraAPlanilhaExcelEDepoisUmArquivoTextoNaGrade()
        Dim frete = AbrirFrete()
        ' The spreadsheet is read from Dados beside the test assembly; the text file is written to
        ' the temp folder with a blank second line.
        Dim planilha = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(FreteTestes).Assembly.Location), "Dados", "tabela-tnt.xlsx")
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "tabela-frete.txt")
        ' The blank line is expected to be skipped: the grid shows three rows, not four.
        IO.File.WriteAllLines(arquivo, {"SP;50,00", "", "RJ;60,00", "MG;70,00"})
        Dim colunas As String() = Nothing, linhas As String() = Nothing, linhasTexto As String() = Nothing, segundoTexto As String() = Nothing
        ' The first queued action answers FrmTransporte, which Button4 opens modally. Each Button1
        ' inside opens a file dialog that takes the next queued action, so each EscolherArquivo is
        ' queued just before its click.
        Dialogos.Enqueue(Sub(transporte)
                             Dim importar = DirectCast(transporte, FrmTransporte)
                             importar.ComboTipoArquivo.Text = "Excel"
                             Dialogos.Enqueue(Sub(seletor) EscolherArquivo(seletor, planilha))
                             importar.Button1.PerformClick()
                             colunas = importar.dgvDados.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray()
                             linhas = importar.dgvDados.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value & "|" & r.Cells(1).Value)).ToArray()
                             ' The same opening then shows a text file, one line a row.
                             importar.ComboTipoArquivo.Text = "Texto"
                             Dialogos.Enqueue(Sub(seletor) EscolherArquivo(seletor, arquivo))
                             importar.Button1.PerformClick()
                             linhasTexto = importar.dgvDados.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                             ' A second text file, of two lines, takes the place of the first.
                             IO.File.WriteAllLines(arquivo, {"PR;80,00", "SC;90,00"})
                             Dialogos.Enqueue(Sub(seletor) EscolherArquivo(seletor, arquivo))
                             importar.Button1.PerformClick()
                             segundoTexto = importar.dgvDados.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                             ' Button3 closes the import window, which lets Button4's call, and so
                             ' Executar, return.
                             importar.Button3.PerformClick()
                         End Sub)
        Executar(Sub() frete.Button4.PerformClick())
        ' The arrays were filled by the closure on the program's thread and are read only once
        ' Executar has returned.
        Assert.Equal({"Peso", "SP - Capital"}, colunas)
        Assert.Equal({"10|50,5", "20|70"}, linhas)
        Assert.Equal({"SP;50,00", "RJ;60,00", "MG;70,00"}, linhasTexto)
        Assert.Equal({"PR;80,00", "SC;90,00"}, segundoTexto)
        ' The watcher records the title of any dialog it had no action for, so an empty list shows
        ' every window was answered as queued.
        Assert.Empty(Mensagens)
    End Sub

    ''' <summary>Types the file's path in Mono's file dialog and presses its Open button.</summary>
    Friend Shared Sub EscolherArquivo(ByVal seletor As Form, ByVal arquivo As String)
        ' A full list taken first, so setting the combo's text cannot disturb the walk.
        Dim controles = Todos(seletor).ToList()
        ' The path goes into the first visible editable combo (DropDown style).
        controles.OfType(Of ComboBox).First(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = arquivo
        ' The button is matched by its text with the & mnemonic marker removed.
        controles.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
    End Sub

    ''' <summary>
    ''' Yields each control before its own children, at any depth.
    ''' </summary>
    Private Shared Iterator Function Todos(ByVal pai As Control) As IEnumerable(Of Control)
        For Each c As Control In pai.Controls
            Yield c
            For Each filho In Todos(c)
                Yield filho
            Next
        Next
    End Function

End Class
