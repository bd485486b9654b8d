''' <summary>
''' Shared helpers for the order screen frmTelaPedidos: they fill the vendedores combo from the main
''' database, read order settings from an INI file into shared variables, and spread a global
''' discount over the items of an order table in the Wped database. State passes through shared
''' variables rather than parameters, so each call depends on what earlier calls left there. These
''' include Conexao, ConexaoWped, cmd, MyDR, Sql, DESCONTO_RATEIO, AbaTabelaPedido and the RT
''' accumulators. RateioDescontoGlobal first calls RecalculoGlobal, which adds the items' own
''' discounts into DESCONTO_RATEIO, and then rewrites each row's unit value. Arredondamento moves
''' the remaining cent difference onto the row with the highest lançamento. The last methods look up
''' client situation and classification and set SitCliente or a label on the form.
''' </summary>
Friend Class CodigosUtilitarios
    Public Shared VProd As Double

    Public Shared Sub CarregarCombos()
        'conexao com o banco de dados
        Try
            ' A new connection replaces Conexao on every call, so the State check after it only
            ' applies to this fresh object.
            Conexao = New OleDb.OleDbConnection(ConnectionString)
            If Conexao.State = ConnectionState.Closed Then
                Conexao.Open()
            End If
        Catch ex As Exception
            ' End stops the whole application, so nothing below ever runs without a database
            ' connection.
            MsgBox("Erro na Abertura do Banco de Dados. " & Err.Description)
            End
        End Try

        'carrega o vendedor
        Sql = "Select código,nome from vendedores order by nome asc"
        Try
            cmd = New OleDb.OleDbCommand(Sql, Conexao)
            ' The adapter builds its own command from Sql and Conexao and reads every row into the
            ' table, which becomes the combo's data source.
            Dim Da As New OleDb.OleDbDataAdapter(Sql, Conexao)
            Dim Ds As New DataTable()
            Da.Fill(Ds)
            ' carregaCombo is False while the DataSource is swapped and goes back to True once
            ' DisplayMember and ValueMember are in place, so code reading the flag sees False
            ' during binding.
            carregaCombo = False
            ' Clearing DataSource first detaches the old table; DisplayMember and ValueMember must
            ' match the query's column names nome and código.
            frmTelaPedidos.cboxVendedorTB1.DataSource = Nothing
            frmTelaPedidos.cboxVendedorTB1.DataSource = Ds
            frmTelaPedidos.cboxVendedorTB1.DisplayMember = "nome"
            frmTelaPedidos.cboxVendedorTB1.ValueMember = "código"
            carregaCombo = True
        Catch ex As Exception
            MsgBox("Erro na Busca de Vendedores(Combo)." & vbCrLf & Err.Description, vbCritical, "ERRO")
        End Try

        'carrega o representante
        Sql = "Select código,nome from vendedores order by nome asc"
        ' Runs the same vendedores query into a separate table, and any error here is reported
        ' with the representantes message.
        Try
            cmd = New OleDb.OleDbCommand(Sql, Conexao)
            Dim Da As New OleDb.OleDbDataAdapter(Sql, Conexao)
            Dim Ds As New DataTable()
            Da.Fill(Ds)
            carregaCombo = False

            carregaCombo = True
        Catch ex As Exception
            MsgBox("Erro na Busca de Representantes(Combo)." & vbCrLf & Err.Description, vbCritical, "ERRO")
        End Try
    End Sub


    'lê o INI e preenchea variáveis com as informaçãoes
    Public Shared Sub LendoEstoqueINI()
        ' An empty Status entry is seeded with N, so the key exists after this call.
        If UCase(Fu_le_Meuini("Pedido", "Status", 3)) = "" Then
            EscreveIni("Pedido", "Status", "N")
        End If
        ' Only a trimmed S, in either case, turns recalculation on; a missing or empty entry gives
        ' False.
        If UCase(Trim(Fu_le_Meuini("Pedido", "RecalculaPedido", 10))) = "S" Then
            Recalcular = True
        Else
            Recalcular = False
        End If
        AgruparItensINI = Fu_le_Meuini("Pedido", "AgruparItens", 3)
        Comanda = Fu_le_Meuini("Pedido", "Comanda", 3)
        DigitarValorINI = Fu_le_Meuini("Pedido", "DigitarValor", 3)
        PorcentagemMaximoDescontoINI = Fu_le_Meuini("Pedido", "DescontoMaximo", 10)
        ' An empty DescontoMaximo falls back to 100.
        If Trim(PorcentagemMaximoDescontoINI) = "" Then
            PorcentagemMaximoDescontoINI = 100
        End If
        RatearDescontoINI = Fu_le_Meuini("Pedido", "rateardesconto", 3)
        ComissaoNoPedidoINI = Fu_le_Meuini("Pedido", "ComissaoNoPedido", 3)
        BaixarEstoquePedidoINI = Fu_le_Meuini("Sistema", "BaixarEstoquePedido", 3)
        ImprimirClienteINI = Fu_le_Meuini("Pedido", "ImprimirCliente", 3)
        ImprimirTelefoneINI = Fu_le_Meuini("Pedido", "ImprimirTelefone", 3)
        ImprimeVendedorINI = Fu_le_Meuini("Pedido", "ImprimeVendedor", 3)
        ImprimirEnderecoINI = Fu_le_Meuini("Pedido", "ImprimirEndereco", 3)
        ImprimirReferênciaINI = Fu_le_Meuini("Pedido", "ImprimirReferência", 3)
        PerguntarImprimirINI = Fu_le_Meuini("Pedido", "PerguntarImprimir", 3)
        ExibirPedidoNaTelaINI = Fu_le_Meuini("Pedido", "ExibirPedidoNaTela", 3)
        ExibirNúmeroPedidoNaTelaINI = Fu_le_Meuini("Pedido", "MostrarNumeroTela", 3)
        LimparCampoDescontoINI = Fu_le_Meuini("Pedido", "LimparCampoDesconto", 3)
        LimparVendedorINI = Fu_le_Meuini("Pedido", "LimparVendedor", 3)
        ImprimirCopiaINI = Fu_le_Meuini("Pedido", "ImprimirCopia", 3)
        ImprimirINI = Fu_le_Meuini("Pedido", "Imprimir", 3)
        SenhaDescontoINI = Fu_le_Meuini("Pedido", "SenhaDesconto", 15)
        ImprimirA4 = Fu_le_Meuini("Pedido", "PedidoA4", 15)
        SelecionarImpressora = Fu_le_Meuini("Pedido", "SelecionarImpressora", 3)
        Comanda = Fu_le_Meuini("Pedido", "Comanda", 3)
    End Sub


    Public Shared Sub RateioDescontoGlobal()
        If ConexaoWped.State = ConnectionState.Closed Then
            ConexaoWped = New OleDb.OleDbConnection(ConnectionStringWped)
            ConexaoWped.Open()
        End If

        ' The tab page that can take focus decides which order table, Pedido1 to Pedido3, is
        ' rewritten; if none can, AbaTabelaPedido keeps its previous value.
        If frmTelaPedidos.tbPedido1.CanFocus Then
            AbaTabelaPedido = "Pedido1"
        ElseIf frmTelaPedidos.tbPedido2.CanFocus Then
            AbaTabelaPedido = "Pedido2"
        ElseIf frmTelaPedidos.tbPedido3.CanFocus Then
            AbaTabelaPedido = "Pedido3"
        End If

        ' RecalculoGlobal adds every row's existing desconto to DESCONTO_RATEIO and closes
        ' ConexaoWped, which is why the connection is checked and reopened below.
        RecalculoGlobal()


        If ConexaoWped.State = ConnectionState.Closed Then
            ConexaoWped = New OleDb.OleDbConnection(ConnectionStringWped)
            ConexaoWped.Open()
        End If

        ' VALOR_SUBTOTAL is the gross value before any discount and is the base for each row's
        ' share of DESCONTO_RATEIO.
        Sql = "select sum(valor*qte) as ValorTotal from " & AbaTabelaPedido & ""
        cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
        MyDR = cmd.ExecuteReader()

        ' An empty order table sums to null, and its subtotal stays as it was.
        If MyDR.Read AndAlso Not IsDBNull(MyDR("ValorTotal")) Then
            VALOR_SUBTOTAL = Format(CDbl(MyDR("ValorTotal")), "###,##0.00")
        End If
        MyDR.Close()

        Dim QteDoItem As Decimal = Nothing
        Sql = "select lançamento,produto, valor, qte,Total from " & AbaTabelaPedido & ""
        cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
        MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Try
            Do While MyDR.Read
                ' For each row, share = row total / subtotal * 100, cut = DESCONTO_RATEIO * share
                ' / 100, and new unit value = (row total - cut) / qte, each rounded to 2 places.
                ' Example: three rows of 100 with qte 1 and a discount of 10 give a share of 33.33
                ' and a cut of 3.33 per row. Each valor becomes 96.67, and TotalDescontoRT ends at
                ' 9.99.
                TOTAL_RT = FormatNumber(MyDR("valor") * MyDR("qte"), 2)

                ProdutoRT = MyDR("produto")
                PorcentagemRT = FormatNumber(TOTAL_RT / VALOR_SUBTOTAL * 100, 2)

                ValorRT = FormatNumber(DESCONTO_RATEIO * PorcentagemRT / 100, 2)
                TotalDescontoRT += ValorRT
                PorcentagemTotalRT += PorcentagemRT

                TOTAL_RT = FormatNumber(TOTAL_RT - ValorRT, 2)
                TOTAL_RT = FormatNumber(TOTAL_RT / MyDR("qte"), 2)

                ' The discount is folded into valor, so desconto is reset to 0. The row is matched
                ' on both produto and lançamento, and quotes in produto are doubled for the SQL
                ' literal.
                MySql = "update " & AbaTabelaPedido & " set desconto = '0', valor ='" & TOTAL_RT & "', Total = '" & FormatNumber(TOTAL_RT * MyDR("qte"), 2) & "'  where produto ='" & Replace(ProdutoRT, "'", "''") & "' and lançamento=" & MyDR("lançamento")
                cmd = New OleDb.OleDbCommand(MySql, ConexaoWped)
                cmd.CommandText = MySql
                cmd.ExecuteNonQuery()
                ' Contador, QteDoItem, TOTAL_RT and ProdutoRT keep the last row's values for the
                ' rounding step after the loop.
                Contador = MyDR("lançamento")
                QteDoItem = (MyDR("qte"))
            Loop

            ' Any rounding gap between DESCONTO_RATEIO and the discount actually handed out is
            ' put on the last row read. The gap is given back to or taken from that row's unit
            ' value, and its Total is recomputed with that row's qte. In the example, the
            ' missing 0.01 comes off the last row.
            If DESCONTO_RATEIO < TotalDescontoRT Then
                TOTAL_RT = FormatNumber(TOTAL_RT - (DESCONTO_RATEIO - TotalDescontoRT), 2)
                MySql = "update " & AbaTabelaPedido & " set desconto = '0', valor ='" & TOTAL_RT & "', Total = '" & TOTAL_RT * QteDoItem & "'  where produto ='" & Replace(ProdutoRT, "'", "''") & "' and lançamento =" & Contador
            End If
            ' Continuing the example, 10 - 9.99 = 0.01, so the last valor becomes 96.67 - 0.01 =
            ' 96.66 and the handed-out discounts add up to exactly 10.
            If DESCONTO_RATEIO > TotalDescontoRT Then
                TOTAL_RT = FormatNumber(TOTAL_RT - (DESCONTO_RATEIO - TotalDescontoRT), 2)
                MySql = "update " & AbaTabelaPedido & " set desconto = '0', valor ='" & TOTAL_RT & "', Total = '" & TOTAL_RT * QteDoItem & "'  where produto ='" & Replace(ProdutoRT, "'", "''") & "' and lançamento =" & Contador
            End If
            ' When the two totals are equal, MySql still holds the last update from the loop, and
            ' that statement is executed again with the same values.
            cmd = New OleDb.OleDbCommand(MySql, ConexaoWped)
            cmd.CommandText = MySql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Erro Rateio erroL202RTP" & vbCrLf & Err.Description, vbCritical, "Erro")
        End Try

        If ConexaoWped.State = ConnectionState.Open Then
            ConexaoWped.Close()
        End If
        frmTelaPedidos.ValorLabel_TB1()
        ' These accumulators are shared and grow with +=, so they are zeroed for the next call;
        ' DESCONTO_RATEIO is left as RecalculoGlobal set it.
        PorcentagemRT = 0
        TotalDescontoRT = 0
        ValorRT = 0
        PorcentagemTotalRT = 0

    End Sub

    'Recalculo Global de Toda a Tela

    Public Shared Sub RecalculoGlobal()

        If frmTelaPedidos.tbPedido1.CanFocus Then
            AbaTabelaPedido = "Pedido1"
        ElseIf frmTelaPedidos.tbPedido2.CanFocus Then
            AbaTabelaPedido = "Pedido2"
        ElseIf frmTelaPedidos.tbPedido3.CanFocus Then
            AbaTabelaPedido = "Pedido3"
        End If
        ' With no tab able to take focus and no earlier value, the first order table is used.
        If AbaTabelaPedido = Nothing Then
            AbaTabelaPedido = "Pedido1"
        End If
        Try
            If ConexaoWped.State = ConnectionState.Closed Then
                ConexaoWped = New OleDb.OleDbConnection(ConnectionStringWped)
                ConexaoWped.Open()
            End If
        Catch ex As Exception
            MsgBox("Erro Abrindo Conexão Wped: " & Err.Description)
        End Try


        ' The total column is computed in SQL as qte * valor, not read from the stored Total
        ' column.
        Sql = "SELECT produto, qte, valor, desconto, qte *  valor AS total from " & AbaTabelaPedido & ""
        cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
        MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        ' Both sums restart at zero on each call, but DESCONTO_RATEIO is added to rather than
        ' replaced, so the result depends on the value it held before.
        SomaDesconto_Recalculo = 0
        SubTotal1 = 0
        Do While MyDR.Read
            If MyDR("desconto") <> 0 Then
                SomaDesconto_Recalculo += MyDR("desconto")
            End If
            SubTotal1 += MyDR("total")
        Loop
        ' Example: rows with desconto 2 and 3 and a prior DESCONTO_RATEIO of 10 leave it at 15.
        DESCONTO_RATEIO = DESCONTO_RATEIO + SomaDesconto_Recalculo

        ' Conexao, the main database connection, is opened here, while ConexaoWped is closed along
        ' with the reader that was tied to it.
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        If ConexaoWped.State = ConnectionState.Open Then
            ConexaoWped.Close()
        End If
    End Sub

    Public Shared Sub Arredondamento()
        ' DESCONTO_RATEIO is zeroed first, so the branches below compare the discount already on
        ' the rows against zero.
        DESCONTO_RATEIO = 0
        If ConexaoWped.State = ConnectionState.Closed Then
            ConexaoWped = New OleDb.OleDbConnection(ConnectionStringWped)
            ConexaoWped.Open()
        End If
        ' ValorInteiro - SubTotal is the discount implied by the stored Total column. This method
        ' does not pick the tab table and uses whatever AbaTabelaPedido already holds.
        Sql = "Select sum(Valor*qte) as [ValorInteiro], Sum(Desconto) as DesconTo, sum(Total) as [SubTotal] from " & AbaTabelaPedido & ""
        cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
        MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Try
            If MyDR.Read Then
                ' Format returns text that is converted back to Double, rounding the difference to
                ' cents.
                Dim ValorArredonda As Double = Format(MyDR("ValorInteiro") - MyDR("SubTotal"), "###,##0.00")
                If DESCONTO_RATEIO > ValorArredonda Then
                    Dim ValorArredondado As Double = Format(DESCONTO_RATEIO - ValorArredonda, "###,##0.00")
                    ' The row with the highest lançamento takes the whole difference, and both the
                    ' select and the update find it by max(lançamento).
                    Sql = "select desconto, total from " & AbaTabelaPedido & " where lançamento in (select max(lançamento) as UltimoLançamento from " & AbaTabelaPedido & ")"
                    cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
                    MyDr1 = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                    If MyDr1.Read Then
                        Sql = "update " & AbaTabelaPedido & " set desconto = '" & MyDr1("Desconto") + ValorArredondado & "', total = '" & MyDr1("total") - ValorArredondado & "' where lançamento in (select max(lançamento) as UltimoLançamento from " & AbaTabelaPedido & ")"
                        cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
                        cmd.CommandText = Sql
                        cmd.ExecuteNonQuery()
                    End If
                ElseIf DESCONTO_RATEIO < ValorArredonda Then
                    Dim ValorArredondado As Double = Format(ValorArredonda - DESCONTO_RATEIO, "###,##0.00")
                    Sql = "select desconto, total from " & AbaTabelaPedido & " where lançamento in (select max(lançamento) as UltimoLançamento from " & AbaTabelaPedido & ")"
                    cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
                    MyDr1 = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                    If MyDr1.Read Then
                        Sql = "update " & AbaTabelaPedido & " set desconto = '" & MyDr1("Desconto") - ValorArredondado & "', total = '" & MyDr1("total") + ValorArredondado & "' where lançamento in (select max(lançamento) as UltimoLançamento from " & AbaTabelaPedido & ")"
                        cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
                        cmd.CommandText = Sql
                        cmd.ExecuteNonQuery()
                    End If
                End If


            End If
        Catch ex As Exception
            MsgBox("Erro Arredondamento erroL370Arr" & vbCrLf & Err.Description, vbCritical, "Erro")
        End Try

        If ConexaoWped.State = ConnectionState.Open Then
            ConexaoWped.Close()
        End If
    End Sub

    Public Shared Sub VerificaSituacaoCliente(ByVal CodClienteSit As String)


        If Conexao.State = ConnectionState.Closed Then
            Conexao = New OleDb.OleDbConnection(ConnectionString)
            Conexao.Open()
        End If


        ' The lookup uses the shared Situação value; when it is 0 or less nothing runs and
        ' SitCliente keeps its previous value.
        If Situação > 0 Then
            Sql = "SELECT sit_codigo,sit_descrição FROM situação WHERE sit_codigo=" & Val(Situação) & ""
            cmd = New OleDb.OleDbCommand(Sql, Conexao)
            MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            Try
                If MyDR.Read Then
                    ' Descriptions collapse into four groups: A Vista, Promoção, Tabela and
                    ' Retirada. An unlisted description leaves SitCliente unchanged, while a code
                    ' with no row gives Tabela.
                    Select Case MyDR("sit_descrição")
                        Case "A Vista"
                            SitCliente = "A Vista"
                        Case "Revenda"
                            SitCliente = "A Vista"
                        Case "Atacado"
                            SitCliente = "A Vista"
                        Case "Consignação"
                            SitCliente = "Promoção"
                        Case "Promoção"
                            SitCliente = "Promoção"
                        Case "Site"
                            SitCliente = "Promoção"
                        Case "Tabela"
                            SitCliente = "Tabela"
                        Case "Retira", "Retirada"
                            SitCliente = "Retirada"
                        Case Else
                    End Select
                Else
                    SitCliente = "Tabela"
                End If
            Catch ex As Exception
                MsgBox(Err.Description, vbCritical, "Erro")
            End Try
            MyDR.Close()
        End If
    End Sub
    'verifica a classificação do cliente
    Public Shared Sub VerificaClassificaçãoCliente(ByVal ClassCliente As String)

        If Conexao.State = ConnectionState.Closed Then
            Conexao = New OleDb.OleDbConnection(ConnectionString)
            Conexao.Open()
        End If

        ' Val reads the leading number of the code, so text with no leading digits queries code 0.
        Sql = "SELECT class_codigo,class_descrição FROM classificação WHERE class_codigo=" & Val(ClassCliente) & ""
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Try
            ' The label shows the trimmed description when the code exists and is hidden
            ' otherwise, so an earlier client's classification does not stay on screen.
            If MyDR.Read Then
                frmTelaPedidos.LblClassificação.Visible = True
                frmTelaPedidos.LblClassificação.Text = Trim(MyDR("class_descrição"))
            Else
                frmTelaPedidos.LblClassificação.Visible = False
            End If
        Catch ex As Exception
            MsgBox(Err.Description, vbCritical, "Erro")
        End Try
        MyDR.Close()

    End Sub

    Public Shared Sub VerificaTransportadora(ByVal CodClienteSit As String)


        ' Ends with Conexao open, replacing it with a new connection only when the current one is
        ' closed.
        If Conexao.State = ConnectionState.Closed Then
            Conexao = New OleDb.OleDbConnection(ConnectionString)
            Conexao.Open()
        End If

    End Sub
End Class
