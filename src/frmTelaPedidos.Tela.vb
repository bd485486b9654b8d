Imports System.Data.OleDb

Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    Private Sub frmTelaPedidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CodigosUtilitarios.LendoEstoqueINI()
        ConexaoWped = New OleDbConnection(ConnectionStringWped)
        ConexaoWped.Open()
        Empresa = OEmpresas.ConsultarEmpresaPorCódigo(CódigoDaEmpresa)
        ' ChamaPedido_TB1 compares each order's status with this code.
        StatusDoPedido = OStatusDoPedido.ConsultarStatusPorDescricao("Conferido")
        If StatusDoPedido IsNot Nothing Then ws_StatusConferido = StatusDoPedido.codigo
        ' Opens the main database and fills the Operador combo.
        CodigosUtilitarios.CarregarCombos()
        AtualizaTela_TB1()
        AtualizaTela_TB2()
    End Sub

    ''' <summary>
    ''' F2 calls up an order, F10 checks it; Enter in the product code shows its description and
    ''' Enter in the quantity records the item.
    ''' </summary>
    Private Sub frmTelaPedidos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                FrmNumPedido.txtNumPedido.Text = ""
                FrmNumPedido.ShowDialog()
                If txtPedNumTB1.Text.Trim <> "" Then ChamaPedido_TB1()
            Case Keys.F10
                btnSalvar.PerformClick()
            Case Keys.Enter
                If ActiveControl Is txtCodProdTB1 Then
                    Produtos = OProdutos.ConsultarProdutoPorCódigo(txtCodProdTB1.Text.Trim)
                    If Produtos Is Nothing Then
                        MsgBox("Produto Não Encontrado.", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    txtDescriProdTB1.Text = Produtos.estoque_descrição
                    txtQteProdTB1.Focus()
                ElseIf ActiveControl Is txtQteProdTB1 AndAlso txtDescriProdTB1.Text <> "" Then
                    IncluirItem_TB1()
                End If
        End Select
    End Sub

    ''' <summary>The packed item typed on screen goes into Pedido1, at its next lançamento.</summary>
    Private Sub IncluirItem_TB1()
        VerificarLançamento()
        Sql = "INSERT INTO Pedido1(Produto, lançamento, descrição, Cliente, qte) values (?, ?, ?, ?, ?)"
        cmd = New OleDbCommand(Sql, ConexaoWped)
        cmd.Parameters.AddWithValue("@produto", txtCodProdTB1.Text.Trim)
        cmd.Parameters.AddWithValue("@lancamento", Lançamento)
        cmd.Parameters.AddWithValue("@descricao", txtDescriProdTB1.Text)
        cmd.Parameters.AddWithValue("@cliente", Val(txtCodClienteTB1.Text))
        cmd.Parameters.AddWithValue("@qte", txtQteProdTB1.Text)
        cmd.ExecuteNonQuery()
        txtCodProdTB1.Text = ""
        txtDescriProdTB1.Text = ""
        txtQteProdTB1.Text = ""
        AtualizaTela_TB1()
        txtCodProdTB1.Focus()
    End Sub

    ''' <summary>The next free lançamento of Pedido1 into Lançamento; leaves ConexaoWped open.</summary>
    Public Sub VerificarLançamento()
        If ConexaoWped.State = ConnectionState.Closed Then
            ConexaoWped = New OleDbConnection(ConnectionStringWped)
            ConexaoWped.Open()
        End If
        cmd = New OleDbCommand("select max(lançamento) as Ultimo from Pedido1", ConexaoWped)
        MyDR = cmd.ExecuteReader
        MyDR.Read()
        Lançamento = If(IsDBNull(MyDR("Ultimo")), 0, MyDR("Ultimo")) + 1
    End Sub

    ''' <summary>The items of a work table, with the columns the check reads by name.</summary>
    Private Function ItensDaTela(ByVal tabela As String) As DataTable
        Dim itens As New DataTable
        Dim adaptador As New OleDbDataAdapter("select lançamento as item, produto, descrição, qte as quantidade from " & tabela & " order by lançamento", New OleDbConnection(ConnectionStringWped))
        adaptador.Fill(itens)
        Return itens
    End Function

    ''' <summary>Left grid: the packed items (Pedido1).</summary>
    Public Sub AtualizaTela_TB1()
        DataGridviewPedido1.DataSource = ItensDaTela("Pedido1")
    End Sub

    ''' <summary>Right grid: the order's items (Pedido2).</summary>
    Public Sub AtualizaTela_TB2()
        DataGridviewPedido2.DataSource = ItensDaTela("Pedido2")
    End Sub

    ''' <summary>Name and classification of the client in txtCodClienteTB1.</summary>
    Public Sub ChamaCliente_TB1()
        Clientes = OClientes.ConsultarClientePorCódigo(txtCodClienteTB1.Text)
        If Clientes Is Nothing Then
            txtNomeCliTB1.Text = "Não catalogado"
            LblClassificação.Visible = False
            Exit Sub
        End If
        txtNomeCliTB1.Text = Clientes.RazaoSocial
        CodigosUtilitarios.VerificaClassificaçãoCliente(Clientes.classificação)
        ws_Classificação = If(LblClassificação.Visible, LblClassificação.Text, "")
    End Sub

    ''' <summary>
    ''' Called after the discount spread changed the values of the items: the screen shows no value
    ''' of its own, so the grid of packed items is read again.
    ''' </summary>
    Public Sub ValorLabel_TB1()
        AtualizaTela_TB1()
    End Sub

    ''' <summary>Clears the check (work tables and screen) for the next order.</summary>
    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        If ConexaoWped.State = ConnectionState.Closed Then
            ConexaoWped = New OleDbConnection(ConnectionStringWped)
            ConexaoWped.Open()
        End If
        For Each tabela In {"Pedido1", "Pedido2"}
            cmd = New OleDbCommand("Delete * from " & tabela, ConexaoWped)
            cmd.ExecuteNonQuery()
        Next
        For Each caixa In {txtPedNumTB1, txtCodClienteTB1, txtNomeCliTB1, txtCodProdTB1, txtDescriProdTB1, txtQteProdTB1}
            caixa.Text = ""
        Next
        LblClassificação.Visible = False
        btnSalvar.Enabled = True
        AtualizaTela_TB1()
        AtualizaTela_TB2()
        txtPedNumTB1.Focus()
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click, Sair.Click
        Close()
    End Sub

    Private Sub ExcluirItem_Click(sender As Object, e As EventArgs) Handles ExcluirItem.Click
        If DataGridviewPedido1.CurrentRow Is Nothing Then Exit Sub
        DeletaProdutoDGV(DataGridviewPedido1.CurrentRow.Cells("item").Value)
        AtualizaTela_TB1()
    End Sub

    Private Sub ProcurarPedidos_Click(sender As Object, e As EventArgs) Handles ProcurarPedidos.Click
        FrmRelatóriosPedidos.Show()
    End Sub

End Class
