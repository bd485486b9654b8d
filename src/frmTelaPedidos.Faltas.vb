Imports System.Drawing.Printing   ' essa linha tem que estar no inicio do modulo
Imports System.IO

Imports WS
Imports Pedidos.BLL
Imports Pedidos.Model
Imports Pedidos.ModuloPedidos

Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    '*********************************************************************
    'TAREFAS: Updade da coluna [faltas] da tabela [pedidos]
    'Faturar os itens do pedido resolvendo as faltas
    Public Sub ProcessarFaltas()
        '***********************************************************************************************
        If Conexao.State = ConnectionState.Closed Then Conexao.Open()

        For Each row2 In DataGridviewPedido2.Rows

            For Each row In DataGridviewPedido1.Rows

                ' Products are matched as text, so every checked row with the same product code
                ' adds to this one ordered row.
                If DataGridviewPedido1.Rows(row.Index).Cells("produto").Value.ToString = DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString Then

                    ws_qte += DataGridviewPedido1.Rows(row.Index).Cells("quantidade").Value.ToString

                End If

            Next

            ' A zero total means nothing was checked for this product. It is only listed in
            ' ws_conferencia, and the database is left unchanged.
            If ws_qte = 0 Then

                ws_conferencia += DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString & " - NÃO INFORMADO  " & vbCrLf

            Else

                ' Only a shortage splits the line. For example, 10 ordered and 7 checked gives
                ' NovaQte 3: the existing line is set to qte 7 and faturar 7, and a new line is
                ' inserted with qte 3 and faltas 3.
                If ws_qte < DataGridviewPedido2.Rows(row2.Index).Cells("quantidade").Value Then 'se não faturar tudo gera a falta

                    NovaQte = DataGridviewPedido2.Rows(row2.Index).Cells("quantidade").Value - ws_qte

                    ListadePedidos = Opedidos.ConsultarPedidosLançamento(txtPedNumTB1.Text, DataGridviewPedido2.Rows(row2.Index).Cells("item").Value)

                    ' If the line cannot be found, neither the update nor the insert runs for this
                    ' product.
                    If ListadePedidos Is Nothing Then

                        MsgBox("Pedido: " & txtPedNumTB1.Text & " não encontrado.", MsgBoxStyle.Critical)

                    Else
                        'Marcar como faturado e criar a falta
                        Sql = " update pedidos set qte='" & ws_qte & "', faturar='" & ws_qte & "',faltas=0  where número =? and produto=? and lançamento=?"

                        ' The update and the insert each have their own Try. A failed update is
                        ' logged and shown, and the insert below is skipped for this product.
                        Try
                            ' OLE DB matches ? placeholders by position, not by name. The
                            ' AddWithValue calls must stay in the same order as número, produto,
                            ' lançamento in the SQL.
                            cmd = New OleDb.OleDbCommand(Sql, Conexao) : cmd.CommandText = Sql
                            cmd.Parameters.AddWithValue("numero", txtPedNumTB1.Text)
                            cmd.Parameters.AddWithValue("produto", DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString)
                            cmd.Parameters.AddWithValue("lancamento", DataGridviewPedido2.Rows(row2.Index).Cells("item").Value)

                            cmd.ExecuteNonQuery()

                            MeuLog.log(String.Format(Now & " - " & "Falta gerada para o pedido: " & txtPedNumTB1.Text & " item: " & DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString & _
                                       " Qtde: " & NovaQte & " - " & cboxVendedorTB1.Text & Sql), App_Path & "LOGConferência.dat")
                        Catch ex As Exception
                            MeuLog.log(String.Format(Now & " - " & "Erro ao criar Falta para o pedido: " & txtPedNumTB1.Text & " item: " & DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString & _
                                       " Qtde: " & NovaQte & " - " & cboxVendedorTB1.Text & " " & Err.Description & " " & Sql), App_Path & "LOGConferência.dat")
                            MsgBox("Erro ao criar Falta para o item: " & DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString & _
                                       " Qtde: " & NovaQte & " " & Err.Description, MsgBoxStyle.Critical)
                            ws_qte = 0
                            Continue For
                        Finally
                        End Try

                        ' The inserted line takes its lançamento from this counter after the
                        ' increment. The counter must already be above every lançamento the order
                        ' uses, or the new line repeats an existing number.
                        lançamentos += 1

                        Sql = " INSERT INTO Pedidos(número,Produto,lançamento, Descrição,Cliente, qte, valor, desconto,  Data, pagto, Status, PerIcms, PerIpi, ValIcms, ValIpi, tabela,Descrição2,datadeentrega,faturar,faturado,faltas,itemcompra)"

                        ' usar como base o primeiro lançamento do produto do pedido
                        Sql &= "values (" & ListadePedidos(0).número & ",?," & lançamentos & ",?,"

                        ' Cliente, valor and data are copied from the first row returned for this
                        ' item. Discount, taxes and faturado are set to zero.
                        Sql &= ListadePedidos(0).cliente & ",'" & NovaQte & "','" & ListadePedidos(0).valor & "','0','" & ListadePedidos(0).data & "','0','0','0','0','0','0','0','',null,'0','0','" & NovaQte & "','0')"

                        Try
                            cmd = New OleDb.OleDbCommand(Sql, Conexao) : cmd.CommandText = Sql
                            cmd.Parameters.AddWithValue("produto", If(ListadePedidos(0).produto, ""))
                            cmd.Parameters.AddWithValue("descricao", If(ListadePedidos(0).Descrição, ""))

                            cmd.ExecuteNonQuery()

                            MeuLog.log(String.Format(Now & " - " & "Faturamento Parcial, Duplicando Item: " & DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString & ", do Pedido : " & txtPedNumTB1.Text) & " falta=" & NovaQte, App_Path & "LOGConferência.dat")

                        Catch ex As Exception
                            MsgBox("Erro: & " & Err.Description & " - Faturamento Parcial, Duplicando Item: " & DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString & ", do Pedido : " & txtPedNumTB1.Text & " falta=" & NovaQte, MsgBoxStyle.Information)

                            MeuLog.log(String.Format(Now & " - " & "Erro: Faturamento Parcial, Duplicando Item: " & DataGridviewPedido2.Rows(row2.Index).Cells("produto").Value.ToString & ", do Pedido : " & txtPedNumTB1.Text & " falta=" & NovaQte), App_Path & "LOGConferência.dat")

                        End Try

                    End If

                End If

            End If

            ' ws_qte is a form field summed with +=, so it must go back to zero before the next
            ' product. It also has to be zero when this routine starts.
            ws_qte = 0

        Next

    End Sub


    Public Sub OperaçãoConferência()
        'Operação 1
        Dim contaPedidos As Integer    ' Conta No. Itens Pedidos
        Dim contaWPedidos As Integer  ' Conta No. Itens WPedidos
        Dim strDif As String = Nothing

        'Verifica se o cliente digitou um número de pedido válido
        If Trim(txtPedNumTB1.Text) = "" Then
            MsgBox("Favor Informar Número do Pedido.", MsgBoxStyle.Critical)
            txtPedNumTB1.Focus()
            Exit Sub
        End If

        'carregando itens do pedido
        ListadePedidos = Opedidos.ConsultarPedidoItens(txtPedNumTB1.Text)

        If ListadePedidos Is Nothing Then
            MsgBox("Pedido Não Encontrado.", MsgBoxStyle.Critical)

            Exit Sub
        End If

        'Número do cliente
        txtCodClienteTB1.Text = ListadePedidos(0).cliente

        'Captura o Nome do Cliente 
        Cliente = OClientes.ConsultarClientePorCódigo(ListadePedidos(0).cliente)

        If Cliente Is Nothing Then
            txtNomeCliTB1.Text = "Não catalogado"
        Else
            txtNomeCliTB1.Text = Cliente.RazaoSocial
        End If


        'Atribuindo o valor 0 ao total da cubagem
        totalCubagem = 0

        'ZERANDO os contadores
        contaPedidos = 0 : contaWPedidos = 0

        ws_erro = 0   'SE ALGO DER ERRADO COLOCAR 1

        ' Lines with lançamento 0, FRETE or DESCONTO lines, and products missing from the
        ' catalogue count toward neither quantity nor cubage.
        For i As Integer = 0 To ListadePedidos.Count - 1

            'Coloquei para pegar apartir do 1 lançamento
            If ListadePedidos(i).lançamento = 0 Then Continue For

            'Verifica se o produto é frete ou desconto
            If ListadePedidos(i).Descrição.ToUpper = "FRETE" Or _
               ListadePedidos(i).Descrição.ToUpper = "DESCONTO" Then
                Continue For
            End If

            'Recupera a cubagem do produto
            Produtos = OProdutos.ConsultarProdutoPorCódigo(ListadePedidos(i).produto)

            If Produtos Is Nothing Then
                MsgBox("Produto não encontrado." & ListadePedidos(i).produto)
                Continue For
            End If

            ' Cubage adds Cubagem times quantity. For example, 0.02 × 5 = 0.1 for one line.
            contaPedidos += ListadePedidos(i).qte
            'Calculando a cubagem.
            totalCubagem = totalCubagem + (Produtos.Cubagem * ListadePedidos(i).qte)

        Next

        'carregando itens do WPEDIdos
        WListadePedidos = OWpedidos.ConsultarPedidoItens("0")

        If WListadePedidos Is Nothing Then
            MsgBox("Erro na Leitura de Pedidos." & Err.Description)
            Exit Sub
        End If

        For j As Integer = 0 To WListadePedidos.Count - 1

            contaWPedidos += WListadePedidos(j).qte

        Next

        'CASO A QUANTIDADE SEJA DIFERENTE PEDE CONFIRMAÇÃO PARA CONTINUAR
        If contaPedidos <> contaWPedidos Then
            'Limpa a variável antes de cada chamada
            strDif = "Atenção! Quantidade de Itens Do Pedido: " & contaPedidos & ", Quantidade Informada: " & contaWPedidos & vbCr
            ws_erro = 1
        End If

        ' This loop starts at index 1 and skips the first row, not rows by lançamento as the loop
        ' above does.
        For k As Integer = 1 To ListadePedidos.Count - 1
            'Coloquei para pegar a partir do ao ínves do zero
            'Verifica se o produto é frete ou desconto
            If ListadePedidos(k).Descrição.ToUpper = "FRETE" Or _
               ListadePedidos(k).Descrição.ToUpper = "DESCONTO" Then
                Continue For
            End If

            WListadePedidos = OWpedidos.ConsultarPedidoItensporProduto(ListadePedidos(k).produto)

            If WListadePedidos Is Nothing Then
                ' ----------
                strDif += "Produto: " & Trim(ListadePedidos(k).produto) & " - , Não Informado para Conferência." & vbCr
                ws_erro = 1

            Else
                ' All checked rows for the product are added up and compared with the ordered
                ' quantity.
                If ListadePedidos(k).qte <> WListadePedidos.Sum(Function(w) w.qte) Then

                    strDif += "Produto: " & ListadePedidos(k).produto & " - " & WListadePedidos(0).Descrição & " -> Pedido:  " & ListadePedidos(k).qte & " -> Conferido:  " & WListadePedidos.Sum(Function(w) w.qte) & vbCr
                    strDif += " " & vbCr
                    ws_erro = 1

                End If
            End If
        Next

        ' The order is marked Conferido only when both the total and every product match.
        If ws_erro = 1 Then  'mandar mensagem pro usuário
            MsgBox(strDif, MsgBoxStyle.Critical)
        Else 'Pedido conferido 
            ' mudar status do pedido para conferido ok
            ' exibir menasgem do pedido Conferido ok

            StatusDoPedido = OStatusDoPedido.ConsultarStatusPorDescricao("Conferido")

            If StatusDoPedido Is Nothing Then

                MsgBox("Status Conferido, não consta na tabela status do pedido, verificar.", MsgBoxStyle.Critical)

            Else
                Sql = " update pedidos set statusPedido=?  where número=?"

                Try
                    If Conexao.State = ConnectionState.Closed Then Conexao.Open()

                    cmd = New OleDb.OleDbCommand(Sql, Conexao)
                    cmd.Parameters.AddWithValue("statusPedido", If(StatusDoPedido.codigo, ""))
                    cmd.Parameters.AddWithValue("numero", txtPedNumTB1.Text)
                    cmd.ExecuteNonQuery()
                    MsgBox("Pedido Conferido.", MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox("Erro ao Atualizar Status do Pedido Conferido. " & Err.Description, MsgBoxStyle.Critical)
                End Try

            End If

        End If

    End Sub

    Public Sub Verificar_Se_Ja_Existe_Pedido()
        ' Verifica se existe Pedido com o Numero.
        Sql = "Select número from pedidos where número = " & Val(txtPedNumTB1.Text)
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        ' The reader is closed before the delete runs on the same connection.
        MyDR = cmd.ExecuteReader()
        Dim existe As Boolean = MyDR.Read
        MyDR.Close()

        If existe Then
            If MsgBox("Deseja Atualizar o Pedido?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Atenção!") = vbYes Then

                ' The SQL branch uses DELETE without *. Any other TipoBcoDados gets the "Delete *"
                ' form.
                If TipoBcoDados = "SQL" Then
                    Sql = "Delete  from pedidos where número = ?"
                Else : Sql = "Delete * from pedidos where número = ?"
                End If

                cmd = New OleDb.OleDbCommand(Sql, Conexao)
                cmd.Parameters.AddWithValue("numero", txtPedNumTB1.Text)
                cmd.ExecuteNonQuery()
                ' AtualizarPedidoTB1 is set only when the order already exists. Otherwise it keeps
                ' its earlier value.
                AtualizarPedidoTB1 = "SIM"
            Else : AtualizarPedidoTB1 = "NÃO"
            End If
        End If

    End Sub

    'IMPRESSÃO 
    Private Sub ImprimindoCupomPedido()

        ' A cancelled printer dialog stops the receipt before any document is set up.
        If Fu_le_Meuini("Pedido", "SelecionarImpressora", 3).Trim = "S" Then
            ' Mostra a caixa de diálogo

            If Not Me.ImprimeCupomDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If

        Dim ImprimeCupom As New System.Drawing.Printing.PrintDocument
        AddHandler ImprimeCupom.BeginPrint, AddressOf Me.Begin_Print
        ' Both PrintPage handlers are called for every page, in the order they were added.
        AddHandler ImprimeCupom.PrintPage, AddressOf Me.imprimeCupom_PrintPage

        AddHandler ImprimeCupom.PrintPage, AddressOf Me.imprimecupom_PrintPageResumo

        AddHandler ImprimeCupom.EndPrint, AddressOf Me.End_Print

        Dim printPreview As New PrintPreviewDialog
        Dim pd As New System.Drawing.Printing.PrintDocument

    End Sub

    Private Sub Begin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        UltimoPedido1 = txtPedNumTB1.Text.Trim

        ListadePedidos = Opedidos.ConsultarPedido(UltimoPedido1)

        If ListadePedidos Is Nothing Then
            MsgBox("Pedido não encontrado(Lista).", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ContaItensDoPedido = ListadePedidos.Count
        ' Conexao is closed and replaced here with a new connection, which the reader below keeps
        ' open while pages are printed.
        Conexao.Close()
        Conexao = New System.Data.OleDb.OleDbConnection(ModuloPedidos.ConnectionString)
        MySql = "SELECT  Produto,estoque_descrição as descrição,estoque_referência,qte,pedidos.valor,desconto,vendedor,nome,pedidos.lançamento,data,hora "

        MySql = MySql & " ,qte*pedidos.valor as total FROM Pedidos,produtos"
        MySql = MySql & " WHERE número = ? And produtos.estoque_codigo = pedidos.produto and lançamento >0  order by pedidos.lançamento "
        cmd = New OleDb.OleDbCommand(MySql, Conexao)
        cmd.Parameters.AddWithValue("numero", UltimoPedido1)
        cmd.Connection.Open()

        MyDR = cmd.ExecuteReader
        ' With no rows, the page counters below are not reset.
        If Not MyDR.HasRows Then
            MsgBox("Itens do Pedido/Orçamento não encontrados. ", MsgBoxStyle.Critical)
            MyDR.Close() : Conexao.Close()
            Exit Sub
        End If

        ' The page counters and totals are reset before the first page.
        paginaAtual = 1
        xXx = 0
        TCompra = 0
        TDesconto = 0

    End Sub

    Private Sub Imprime_Cupom()

        'Imprime o Cupom 
        Dim sb As New TextBox
        'léia o arquivo texto para o texbox 
        If File.Exists(NomeArquivoImp) Then

            ' Abre um leitor para ler arquivo texto.
            Dim sr As StreamReader = File.OpenText(NomeArquivoImp)

            ' Lê o arquivo texto para o finais 
            Dim s As String = sr.ReadToEnd()

            sb.Text = s
            ' Fechar o arquivo texto 
            sr.Close()

        Else : MsgBox("Arquivo não existe: " & NomeArquivoImp, MsgBoxStyle.Critical)
            Exit Sub
        End If

        pd.DocumentName = NomeArquivoImp

        ' Each call adds another PrintPage handler to pd.
        AddHandler pd.PrintPage, AddressOf pd_PrintPage

        'Lê o arquivo texto
        Using stream As FileStream = New FileStream(pd.DocumentName, FileMode.Open)
            Using reader As StreamReader = New StreamReader(stream)
                Me.strImpressao = reader.ReadToEnd
            End Using
        End Using
        With printPreview
            .Document = pd
            .WindowState = FormWindowState.Maximized

            .PrintPreviewControl.Zoom = 1
            .Text = ""
            'Abrir a impressora de recibo
            pd.PrinterSettings.PrinterName = "\\impressora.example\MP-4200 TH"
            pd.Print()
        End With

    End Sub

    Private Sub pd_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim newNumber As Integer
        Dim linesFilled As Integer
        newNumber = 0 : linesFilled = 0

        ' MeasureString returns in newNumber how many characters fit in the margins. It uses the
        ' same StringFormat as DrawString so that count matches what was drawn. For example, with
        ' 5000 characters and 1800 fitting, the next page starts at character 1800.
        e.Graphics.MeasureString(strImpressao, Me.Font, e.MarginBounds.Size, StringFormat.GenericTypographic, newNumber, linesFilled)
        e.Graphics.DrawString(strImpressao, Me.Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)

        ' Clip the string
        strImpressao = strImpressao.Substring(newNumber)
        ' Pages keep coming until every character has been cut off the front of strImpressao.
        If (strImpressao.Length > 0) Then
            e.HasMorePages = True
        Else : e.HasMorePages = False
        End If

    End Sub

End Class
