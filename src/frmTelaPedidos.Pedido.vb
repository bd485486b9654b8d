' Loads, changes and deletes order data for the order screen through OLE DB, using the
' connections, command, reader and SQL text shared in ModuloPedidos. ChamaPedido_TB1 reads an
' order in which entry 0 holds the header and later entries hold the items. It fills in missing
' item descriptions, copies the items into Pedido2 on a second connection and then refreshes the
' screen. UpdateGridTipoVenda_TB1 and DeletaProdutoDGV change rows of pedido1,
' VerificaStatusPedido_TB1 opens a permission dialog for any status other than "0", and
' GravarPedidoTroca checks an exchange order against the earlier one before deleting that one.
' Each method overwrites the shared Sql and cmd, so none can rely on what an earlier call left
' there.
Imports System.Data.OleDb
Imports Pedidos.ModuloPedidos

Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    Public Sub UpdateGridTipoVenda_TB1()
        ' OLE DB binds "?" placeholders by position, not by name, so the AddWithValue calls below
        ' must stay in the same order as the placeholders: valor, Total, Desconto, Tabela,
        ' produto.
        ModuloPedidos.Sql = "update pedido1 set valor = ?, Total = ?, Desconto = ?, Tabela = ? where produto = ?"

        Try
            cmd = New OleDbCommand(ModuloPedidos.Sql, ModuloPedidos.ConexaoWped)
            cmd.CommandText = ModuloPedidos.Sql
            cmd.Parameters.AddWithValue("@valor", CStr(ValorTabelaProdutoTabela1))
            ' Total is the gross amount minus the percentage discount. For example, a value of 10,
            ' a quantity of 3 and 5 percent give a gross of 30, a discount of 1.5 and a total of
            ' 28.5. FormatCurrency turns it into a text value in the current culture's currency
            ' format.
            cmd.Parameters.AddWithValue("@total", FormatCurrency((ValorTabelaProdutoTabela1 * QteTabela1) - (((ValorTabelaProdutoTabela1 * QteTabela1) * PorcentagemDescoTabela1) / 100), 2))
            cmd.Parameters.AddWithValue("@desconto", FormatCurrency(((ValorTabelaProdutoTabela1 * QteTabela1) * PorcentagemDescoTabela1) / 100, 2))
            ' A Nothing table or product is sent as an empty string, so the WHERE clause compares
            ' against "" instead of a null.
            cmd.Parameters.AddWithValue("@tabela", If(TabelaTabela1, ""))
            cmd.Parameters.AddWithValue("@produto", If(ProdutoTabela1, ""))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Erro ao Mudar e Gravar Tipo Do Pedido! - " & "erro:UGTV-TB1 " & Err.Description, MsgBoxStyle.Critical, "ERRO")
        End Try
    End Sub

    Public Sub ChamaPedido_TB1()
        ListadePedidos = Nothing
        ' Item 0 of the returned list is used as the order header (status, operation, seller,
        ' table), and items 1 onward are the order's products.
        ListadePedidos = Opedidos.ConsultarPedido(txtPedNumTB1.Text)

        If ListadePedidos Is Nothing Then
            MsgBox("Pedido Não Encontrado.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The count includes the header entry, so it is one more than the number of product rows.
        lançamentos = ListadePedidos.Count

        ' A conferred order disables saving and sets ws_AtualizarVolumes. Any other status allows
        ' saving.
        If ListadePedidos(0).StatusPedido.Trim = ws_StatusConferido.Trim Then
            MsgBox("Pedido já Conferido.", vbInformation)
            btnSalvar.Enabled = False
            ws_AtualizarVolumes = True
        Else
            btnSalvar.Enabled = True
            ws_AtualizarVolumes = False
        End If

        ' Items with a blank description take their description and net weight from the product
        ' record. An unknown product gets a single space, which keeps the later ToUpper calls
        ' working on a non-empty string.
        For intInd As Integer = 1 To ListadePedidos.Count - 1
            If Trim(ListadePedidos(intInd).Descrição) = "" Then
                Produtos = OProdutos.ConsultarProdutoPorCódigo(ListadePedidos(intInd).produto)
                If Produtos IsNot Nothing Then
                    ListadePedidos(intInd).Descrição = Produtos.estoque_descrição
                    ListadePedidos(intInd).PesoProduto = Produtos.estoque_pesoliq
                Else
                    ListadePedidos(intInd).Descrição = " "
                End If
            End If
        Next

        '// Mudando Operação Para 1 Caso Não Exista.
        If ListadePedidos(0).Operação = 0 Then
            ListadePedidos(0).Operação = 1
        End If

        '// Tela de Pedidos.  
        cboxVendedorTB1.SelectedValue = Trim(ListadePedidos(0).vendedor)

        If IsDBNull(ListadePedidos(0).tabela) = False Then
            ' Val reads only the leading numeric part, so a non-numeric table code gives 0.
            ws_Tabela = Val(ListadePedidos(0).tabela)
        End If

        Me.Refresh()

        Try
            '// Copiando Pedido Para Arquivo WPED01.MDB.
            ModuloPedidos.ConexaoWped2 = New OleDbConnection(ModuloPedidos.ConnectionStringWped)
            If ModuloPedidos.ConexaoWped2.State = ConnectionState.Closed Then
                ModuloPedidos.ConexaoWped2.Open()
            End If
            Contador = 0
            For intInd As Integer = 1 To ListadePedidos.Count - 1

                ' Freight and discount lines are not copied, and they do not advance Contador.
                ' Copied items are therefore numbered 1, 2, 3 and so on with no gaps.
                If ListadePedidos(intInd).Descrição.ToUpper.Contains("FRETE") Or ListadePedidos(intInd).Descrição.ToUpper.Contains("DESCONTO") Then
                    Continue For
                End If

                Contador = Contador + 1
                ' If the product already exists in the second database, its quantity is added to
                ' the existing row. Otherwise a new row is inserted.
                WListadePedidos = OWpedidos.ConsultarPedidoItensporProduto(ListadePedidos(intInd).produto)
                If WListadePedidos Is Nothing Then
                    ModuloPedidos.Sql = " INSERT INTO Pedido2(Produto, lançamento,descrição, Cliente, qte)"
                    ModuloPedidos.Sql = ModuloPedidos.Sql & "values (?, ?, ?, ?, ?)"
                Else
                    ModuloPedidos.Sql = " update Pedido2 set qte = qte + ? where produto = ?"
                End If

                Try
                    cmd = New OleDbCommand(ModuloPedidos.Sql, ModuloPedidos.ConexaoWped2)
                    cmd.CommandText = ModuloPedidos.Sql
                    If WListadePedidos Is Nothing Then
                        ' The parameters follow the placeholder order of the INSERT: Produto,
                        ' lançamento, descrição, Cliente, qte.
                        cmd.Parameters.AddWithValue("@produto", If(ListadePedidos(intInd).produto, ""))
                        cmd.Parameters.AddWithValue("@lancamento", Contador)
                        cmd.Parameters.AddWithValue("@descricao", ListadePedidos(intInd).Descrição)
                        cmd.Parameters.AddWithValue("@cliente", CStr(ListadePedidos(intInd).cliente))
                        cmd.Parameters.AddWithValue("@qte", CStr(ListadePedidos(intInd).qte))
                    Else
                        ' For the UPDATE, the quantity comes first because "qte = qte + ?" appears
                        ' before "produto = ?" in the SQL.
                        cmd.Parameters.AddWithValue("@qte", CStr(ListadePedidos(intInd).qte))
                        cmd.Parameters.AddWithValue("@produto", If(ListadePedidos(intInd).produto, ""))
                    End If
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' A failure on one item is reported and the loop moves on to the next item.
                    MsgBox("erro inserindo itens no pedido. " & Err.Description)
                End Try

                ' Each item with a customer other than "0" overwrites the customer code box, so
                ' the last such item sets it.
                If ListadePedidos(intInd).cliente <> "0" Then
                    txtCodClienteTB1.Text = Format(ListadePedidos(intInd).cliente, "#00000")
                End If

            Next
        Catch ex As Exception
            MsgBox("Erro ao Adicionar Pedido no WPED01. " & ex.Message)
        End Try

        If ModuloPedidos.Conexao.State = ConnectionState.Open Then
            ModuloPedidos.Conexao.Close()
        End If
        If ModuloPedidos.ConexaoWped2.State = ConnectionState.Open Then
            ModuloPedidos.ConexaoWped2.Close()
        End If
    
        ' These run after the customer box has been filled, so ChamaCliente_TB1 sees the order's
        ' customer code.
        AtualizaTela_TB2()
        ChamaCliente_TB1()

    End Sub


    Public Sub DeletaProdutoDGV(ByVal lançamento As Integer)

        ' The shared connection is replaced and opened only when it is closed. An open connection
        ' is reused.
        If ModuloPedidos.ConexaoWped.State = ConnectionState.Closed Then
            ModuloPedidos.ConexaoWped = New OleDbConnection(ModuloPedidos.ConnectionStringWped)
            ModuloPedidos.ConexaoWped.Open()
        End If

        ModuloPedidos.Sql = "select status from pedido1 where produto = ? and lançamento = ?"

        cmd = New OleDbCommand(ModuloPedidos.Sql, ModuloPedidos.ConexaoWped)
        ' The product comes from the grid's current row, while the entry number is passed in. Both
        ' must match for the row to be found.
        cmd.Parameters.AddWithValue("@produto", Convert.ToString(DataGridviewPedido1.CurrentRow.Cells("produto").Value))
        cmd.Parameters.AddWithValue("@lancamento", lançamento)
        ' The reader is closed before the delete runs on the same connection.
        MyDR = cmd.ExecuteReader()

        Try
            If MyDR.Read Then
                MyDR.Close()
                ' The delete uses the same product and entry number as the check above, so only
                ' the row just found is removed.
                ModuloPedidos.Sql = "Delete * from pedido1 where produto = ? " & _
                 " and lançamento = ?"
                cmd = New OleDbCommand(ModuloPedidos.Sql, ModuloPedidos.ConexaoWped)
                cmd.Parameters.AddWithValue("@produto", Convert.ToString(DataGridviewPedido1.CurrentRow.Cells("produto").Value))
                cmd.Parameters.AddWithValue("@lancamento", lançamento)
                cmd.ExecuteNonQuery()

                '// Log do Excluir Produto do Pedido.
                MeuLog.log(String.Format(Now & " - " & "Item: " & DataGridviewPedido1.CurrentRow.Cells("item").Value & " excluido do pedido: " & txtPedNumTB1.Text & " " & ModuloPedidos.Sql), ModuloPedidos.App_Path() & "LOGConferência.dat")

            End If

        Catch ex As Exception
            MsgBox("Erro ao Excluir o Produto! " & Err.Description, Title:="ERRO")
        End Try

        If ModuloPedidos.ConexaoWped.State = ConnectionState.Open Then
            ModuloPedidos.ConexaoWped.Close()
        End If

    End Sub

    Public Sub VerificaStatusPedido_TB1()
        '// Verificando o Status do Pedido. - Se For Diferente de Zero Precisa Senha Para Alterar Pedido.
        If ModuloPedidos.Conexao.State = ConnectionState.Closed Then
            ' A new connection is built only when the shared one is closed.
            ModuloPedidos.Conexao = New OleDbConnection(ModuloPedidos.ConnectionString)

            If ModuloPedidos.Conexao.State = ConnectionState.Closed Then
                ModuloPedidos.Conexao.Open()
            End If
        End If
        ModuloPedidos.Sql = "select status from pedidos where número = ?"
        cmd = New OleDbCommand(ModuloPedidos.Sql, ModuloPedidos.Conexao)
        cmd.Parameters.AddWithValue("@numero", txtPedNumTB1.Text)
        ' With CloseConnection, closing the reader further down also closes ModuloPedidos.Conexao.
        MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)

        Try
            If MyDR.Read Then
                If MyDR.Item("Status") <> "0" Then
                    ' The permission dialog is modal, so this method waits for it before closing
                    ' the reader.
                    frmPermissao.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MsgBox("Erro Verificando Status do Pedido: " & Err.Description)
        End Try
        MyDR.Close()
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        ' Only one message is shown per click, in this order: no items, no seller, then an order
        ' number longer than 10 characters. Saving happens only when all checks pass.
        If DataGridviewPedido1.Rows.Count = 0 Then
            MsgBox("Favor Inserir Itens do Pedido.", MsgBoxStyle.Critical)
            txtCodProdTB1.Focus()
        ElseIf cboxVendedorTB1.Text = "" Then
            MsgBox("Favor Selecionar Vendedor.", MsgBoxStyle.Critical)
            cboxVendedorTB1.Focus()
        ElseIf txtPedNumTB1.Text.Length > 10 Then
            MsgBox("Atenção! Verificar Tamanho do Número do Pedido.", MsgBoxStyle.Critical)
            txtPedNumTB1.Focus()
            Exit Sub
        Else
            ' LimparTela is set before ConferirPedido runs. Afterwards nPedido takes the value of
            ' ModuloPedidos.UltimoPedido1.
            ModuloPedidos.LimparTela = True
            Call ConferirPedido()
            nPedido = ModuloPedidos.UltimoPedido1
            txtPedNumTB1.Focus()
        End If
    End Sub

    Private Sub GravarPedidoTroca(ByVal XOperação As String, ByVal NumPedido As String, ByVal TotalDoPedido As Decimal)

        ' Compara o saldo Atual com o Pedido Anterior
        ' Com o Saldo do Pedido Anterior. Se o Saldo
        ' Atual for Maior Que o Pedido Anterior, Abortar.

        Dim SaldoAtual As Decimal

        If Trim(NumPedido) = "" Then
            MsgBox("Favor Informar o Pedido para Troca.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Trim(Fu_le_Meuini("pedido", "SenhaDesconto", 50)) <> "" Then

        End If

        SaldoAtual = 0
        ListadePedidos = Opedidos.ConsultarPedidoItens(NumPedido)

        If ListadePedidos Is Nothing Then
            MsgBox("Pedido Não Encontrado.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Every item worth less than 0.99, including negative ones, is added to SaldoAtual. Item 0
        ' is also included when its value is that low.
        For intInd As Integer = 0 To ListadePedidos.Count - 1
            If Convert.ToDouble(ListadePedidos(intInd).valor) < 0.99 Then
                SaldoAtual = SaldoAtual + ListadePedidos(intInd).valor
            End If
        Next

        ' The limit is the first item's value plus SaldoAtual. For example, with a first value of
        ' 100 and low items of -10 and 0.5, the limit is 90.5, so a new total of 95 cancels the
        ' operation.
        If TotalDoPedido > ListadePedidos(0).valor + SaldoAtual Then
            MsgBox("Atenção! Valor do Pedido Atual: " & Format(TotalDoPedido, "") & ", Não Pode Ser Maior Que Pedido Anterior: " & Format(ListadePedidos(0).valor, "0.00") & ", Operação Cancelada.", vbInformation)
            Exit Sub
        End If

        ws_VendedorTroca = "S"
        ws_troca = "S"
        ' The order number is recorded as the last order before the earlier order is deleted.
        ModuloPedidos.UltimoPedido1 = NumPedido

        Try

            '// Deletando o Pedido Anterior Antes de Gravar o Novo.
            ModuloPedidos.Sql = " delete * from pedidos where número = ?"

            ' This runs on ModuloPedidos.Conexao, which must already be open at this point.
            cmd = New OleDbCommand(ModuloPedidos.Sql, ModuloPedidos.Conexao)
            cmd.Parameters.AddWithValue("@numero", NumPedido)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox("Erro ao excluir pedido anterior. " & Err.Description, Title:="ERRO")
            Exit Sub
        End Try

        ' The exchange flags are "S" only while the delete runs and go back to "N" once it
        ' succeeds.
        ws_VendedorTroca = "N"
        ws_troca = "N"
        ModuloPedidos.UltimoPedido1 = NumPedido

    End Sub

End Class
