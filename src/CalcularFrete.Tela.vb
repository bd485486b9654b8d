' Freight calculation screen for the order whose number is in frmTelaPedidos.txtPedNumTB1. On load
' it fills the choice lists, then looks up that order, its customer address and state, and sums
' the billable value. It then loads the order's package volumes into the grid. Choosing a carrier
' can fill the destination type or region from a transport database. Extra orders can be added to
' raise the value to calculate, and volumes can be deleted in bulk or by selection. Several
' handlers share the class-level Sql, cmd, MyDR and Conexao fields, each rebuilding them before
' use.
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Drawing
Imports Pedidos.WebServiceLatam


Imports BarcodeLib

Partial Public Class CalcularFrete
    Inherits System.Windows.Forms.Form

    Private Sub CalcularFrete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each list is cleared before filling, so reloading the form does not duplicate entries;
        ' the leading blank item gives every combo an empty choice.
        ComboTipoTransporte.Items.Clear()
        ComboTipoTransporte.Items.Add(" ")

        ComboTipoTransporte.Items.Add("Aéreo - TAM")
        ComboTipoTransporte.Items.Add("Correios - SEDEX")
        ComboTipoTransporte.Items.Add("Terrestre - Jamef")
        ComboTipoTransporte.Items.Add("Terrestre - Sedex")
        ComboTipoTransporte.Items.Add("Terrestre - TNT")
        ComboTipoTransporte.Items.Add("Terrestre - Rodomax")
        ComboTipoTransporte.Items.Add("Correios - 40010 - SEDEX Varejo")
        ComboTipoTransporte.Items.Add("Correios - 40025 - SEDEX à Cobrar Varejo")
        ComboTipoTransporte.Items.Add("Correios - 40215 - SEDEX 10 Varejo")
        ComboTipoTransporte.Items.Add("Correios - 40290 - SEDEX Hoje Varejo")
        ComboTipoTransporte.Items.Add("Correios - 41106 - PAC Varejo")

        ComboTipoDestino.Items.Clear()
        ComboTipoDestino.Items.Add(" ")
        ComboTipoDestino.Items.Add("Capital")
        ComboTipoDestino.Items.Add("Interior")
        ComboTipoDestino.Items.Add("Outras")

        ComboTipoDestino.Items.Add("Interior 0")
        ComboTipoDestino.Items.Add("Interior 1")
        ComboTipoDestino.Items.Add("Interior 2")
        TxtRegião.Items.Clear()
        TxtRegião.Items.Add(" ")
        TxtRegião.Items.Add("Grande São Paulo")
        TxtRegião.Items.Add("CAMPINAS - SANTOS - SÃO JOSÉ DOS CAMPOS - SOROCABA")
        TxtRegião.Items.Add("BAURU - RIBEIRÃO PRETO - ARARAQUARA - SÃO JOSÉ DO RIO PRETO")
        TxtRegião.Items.Add("DEMAIS CIDADES")
        TxtRegião.Items.Add("Local")
        TxtRegião.Items.Add("Estadual-Divisa")
        ' The order number comes from another form's text box, so frmTelaPedidos must already hold
        ' the current order when this form loads.
        ListadePedidos = OListadepedidos.ConsultarPedido(frmTelaPedidos.txtPedNumTB1.Text)
        ' Each failed lookup returns early, which also skips CarregaGridVolumes at the end, so the
        ' volumes grid stays empty in that case.
        If ListadePedidos Is Nothing Then
            MsgBox("Pedido do Cliente Não Localizado, icms sobre o frete não calculado.", MsgBoxStyle.Critical)
            Return
        End If
        ' Item 0 of the order list is used only for its customer code; the totals loop below
        ' starts at index 1.
        Endereços = OEndereços.ConsultarEndereçoPorCódigo(ListadePedidos.Item(0).cliente, 1)
        If Endereços Is Nothing Then
            MsgBox("Erro na leitura do endereço do cliente, icms sobre o frete não calculado.", MsgBoxStyle.Critical)
            Return
        End If
        TxtEstado.Text = Endereços.Estado
        TxtCidade.Text = Endereços.Cidade
        ' Estados is only checked here; a missing state stops the load before the order value is
        ' computed.
        Estados = Oestados.ConsultarEstadoPorsigla(Endereços.Estado)
        If Estados Is Nothing Then
            MsgBox("Erro na leitura do estado do cliente, icms sobre o frete não calculado.", MsgBoxStyle.Critical)
            Return
        End If
        ' Only items with Faturar above zero count, and any item whose description contains
        ' "FRETE" (case-sensitive) is skipped; for example items of 2 x 10.50 and 1 x 4.00 give
        ' 25.00.
        ValorFaturar = 0
        For x As Integer = 1 To ListadePedidos.Count - 1
            If ListadePedidos.Item(x).Descrição.Contains("FRETE") Then Continue For
            If ListadePedidos.Item(x).Faturar > 0 Then ValorFaturar = ValorFaturar + (ListadePedidos.Item(x).qte * ListadePedidos.Item(x).valor)
        Next
        ' The raw number is written without FormatNumber, so it shows in the current culture's
        ' default format; txtTotalCalcular starts equal to it until extra orders are added.
        txtValorPedido.Text = ValorFaturar
        txtTotalCalcular.Text = txtValorPedido.Text

        Empresa = OEmpresa.ConsultarEmpresaPorCódigo(ModuloPedidos.CódigoDaEmpresa)
        If Empresa Is Nothing Then
            MsgBox("erro na leitura da empresa.", MsgBoxStyle.Critical)
            Return
        End If
        ' The grid is loaded last, only after order, address, state and company lookups all
        ' succeeded.
        CarregaGridVolumes()
    End Sub

    Private Sub TxtCidade_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Resets every input and result field, empties the extra-orders list, and sets the extra
        ' and total values to 0 so later numeric conversions of those boxes still work.
        ComboTipoTransporte.Text = ""

        TxtRegião.Text = ""

        TxtEstado.Text = ""

        TxtCidade.Text = ""

        ComboTipoDestino.Text = ""
        txtQtdeVolumes.Text = ""

        txtValorPedido.Text = ""
        TxtValorDoFrete.Text = ""
        txtCompFrete.Text = ""
        txtCompTRT.Text = ""
        txtCompDespacho.Text = ""
        txtCompSobreNfe.Text = ""
        txtCompGris.Text = ""
        ListaPedidos.Items.Clear()
        txtPedidoAdicional.Text = ""
        txtValorAdicional.Text = 0
        txtTotalCalcular.Text = 0
    End Sub

    ''' <summary>
    ''' The lookup runs on every selection change, and only the two branches whose exact text
    ''' matches query the transport database.
    ''' </summary>
    Private Sub ComboTipoTransporte_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboTipoTransporte.SelectedIndexChanged
        If ComboTipoTransporte.Text = "Terrestre - TNT" Then
            ' OleDb parameters are positional, so the two AddWithValue calls must stay in the same
            ' order as the question marks: state first, then city.
            Sql = "select * from TNT_Cidades where uf = ? and  municípios = ?"

            ConexaoTransporte = New OleDbConnection(ConnectionStringTransporte)
            If ConexaoTransporte.State = ConnectionState.Closed Then
                ConexaoTransporte.Open()
            End If
            Try
                cmd = New OleDbCommand(Sql, ConexaoTransporte)
                cmd.Parameters.AddWithValue("?", TxtEstado.Text.Trim)
                ' The city goes through SubstituiAcentos before matching, so city names in the
                ' table must be stored in that same form.
                cmd.Parameters.AddWithValue("?", SubstituiAcentos(Endereços.Cidade))

                ' CommandBehavior.CloseConnection ties the connection's lifetime to the reader, so
                ' closing the reader also closes the connection.
                MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                If MyDR.Read() = True Then
                    ' The table's classification text becomes the destination type, which can be
                    ' any string, not only one of the preloaded items.
                    ComboTipoDestino.Text = MyDR("classificação")
                Else
                    MsgBox("Cidade não localizada: " + Endereços.Cidade, MsgBoxStyle.Critical)
                End If

            Catch ex As Exception
                MsgBox(Err.Description, MsgBoxStyle.Critical)
            End Try
        End If
        If ComboTipoTransporte.Text = "Terrestre - Rodomax" Then
            Sql = "select * from Rodomax where cidade = ?"

            ConexaoTransporte = New OleDbConnection(ConnectionStringTransporte)
            If ConexaoTransporte.State = ConnectionState.Closed Then
                ConexaoTransporte.Open()
            End If
            Try
                cmd = New OleDbCommand(Sql, ConexaoTransporte)
                cmd.Parameters.AddWithValue("?", SubstituiAcentos(Endereços.Cidade))

                MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                If MyDR.Read() = True Then
                    If IsDBNull(MyDR("tipo")) Then
                    Else
                        ' Only the "GSP" type changes the region; any other value, or a null,
                        ' leaves the region as it was.
                        If MyDR("tipo") = "GSP" Then
                            TxtRegião.Text = "Grande São Paulo"
                        End If
                    End If

                Else
                    MsgBox("Cidade não localizada: " + Endereços.Cidade, MsgBoxStyle.Critical)
                End If

            Catch ex As Exception
                MsgBox(Err.Description, MsgBoxStyle.Critical)
            End Try
        End If
        ' Every entry containing "Correio" forces the box/package packing format.
        If ComboTipoTransporte.Text.Contains("Correio") Then
            ComboTipoEmbalagem.Text = "1 – Formato caixa/pacote"
        End If
        ' Focus moves to height to start the Enter-key chain height, width, length, weight.
        txtAltura.Focus()
    End Sub

    Private Sub TxtPesoCubagem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TxtPesoCubagem_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub txtValorPedido_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtValorPedido_GotFocus(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click



        ' The quotation request below is built wholly from fixed literals; none of the form's
        ' fields or the loaded order are read.
        Dim CnpjOrigem As String = "11222333000181"
        Dim requestCodeClient As Integer = "123"
        Dim codigoServico As String = 1

        ' The wrapper's displayQuotationByClient call sends the request object assembled below and
        ' returns the quotation response.
        Dim wrapper As New WebserviceLatamWrapper

        ' Create the request 
        Dim request As New DisplayQuotationByClientRQ
        request.Client = New DisplayQuotationByClientRQClient
        Dim cliente1 As DisplayQuotationByClientRQClient = request.Client
        cliente1.Type = 1
        cliente1.isPayer = True
        cliente1.LegalPerson = New DisplayQuotationByClientRQClientLegalPerson
        cliente1.LegalPerson.identification = New CargoIdentificationType()
        cliente1.LegalPerson.identification.id = "23232332"
        cliente1.LegalPerson.identification.code = "CNPJ"
        cliente1.LegalPerson.identification.description = "EMPRESA EXEMPLO"
        ' Clearing the local variable does not detach the client object; request.Client still
        ' holds it.
        cliente1 = Nothing

        request.Document = New DisplayQuotationByClientRQDocument
        Dim documento As DisplayQuotationByClientRQDocument = request.Document
        documento.Insurance = New DisplayQuotationByClientRQDocumentInsurance
        documento.Insurance.type = "1"
        documento.Location = New DisplayQuotationByClientRQDocumentLocation
        documento.Location.StationIata = New DisplayQuotationByClientRQDocumentLocationStationIata
        documento.Location.StationIata.origin = "SAO"
        documento.Location.StationIata.destination = "GIG"
        documento.comercialProduct = "24"
        ' As with the client, request.Document keeps the document object after the local is set to
        ' Nothing.
        documento = Nothing
        
        ' Pacote
        Dim pacote As New DisplayQuotationByClientRQCargoPacking

        ' Pacote
        pacote.Package = New CargoPackingType
        ' Each dimension object gets only its unit code; no measured values are set on height,
        ' length or width.
        With pacote.Package
            .Identificator = New CargoPackingTypeIdentificator
            .Identificator.code = "1" '* este codigo deve ser consultado do metodo listOfPackageType
            .Identificator.description = "Descrição Do Tipo de Embalagem"
            .Dimensions = New CargoPackingTypeDimensions
            .Dimensions.height = New CargoPackingTypeDimensionsHeight
            .Dimensions.height.unitDimentionCode = "1" 'obrigatório informar a unidade
            .Dimensions.length = New CargoPackingTypeDimensionsLength
            .Dimensions.length.unitDimentionCode = "1" 'obrigatório informar a unidade
            .Dimensions.width = New CargoPackingTypeDimensionsWidth
            .Dimensions.width.unitDimentionCode = "1" 'obrigatório informar a unidade
        End With

        ' Volume de Carga 
        pacote.Pieces = New DisplayQuotationByClientRQCargoPackingPieces
        ' The piece gets a weight object with only its unit code set, and is flagged as partial.
        With pacote.Pieces
            .quatity = "1"
            .weight = New CargoDocumentPiecesTypeWeight
            .weight.unitWeightCode = "10" '* este codigo deve ser consultado do metodo listOfPackageType
            'obrigatório informar a unidade
            .isParcial = True
        End With

        ' Request da Carga 
        request.Cargo = New DisplayQuotationByClientRQCargo
        ' Collection and delivery are both given code "N" with fixed postal codes, and the
        ' commodity fields are filled with fixed values.
        With request.Cargo
            .Collect = New DisplayQuotationByClientRQCargoCollect
            .Collect.code = "N"
            .Collect.postalCode = "01001000"
            .Delivery = New DisplayQuotationByClientRQCargoDelivery
            .Delivery.code = "N"
            .Delivery.postalCode = "01040000"
            .Commodity = New CargoCommodityType
            .Commodity.code = "1"
            .Commodity.name = "ewqewqew"
            .Commodity.groupCode = "1212"
            .Commodity.groupName = "1212"
        End With

        ' Seta o pacote para a requisição, neste teste só uma caixa sera enviada.
        request.Cargo.PackingList = New DisplayQuotationByClientRQCargoPacking() {pacote}

        ' Chama a função de cotação e armezena a resposta
        Dim response As DisplayQuotationByClientRS = wrapper.displayQuotationByClient(request)


        ' Shows whatever the response's ToString returns; no field of the response is read or
        ' saved.
        MsgBox(response.ToString)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtAltura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtLargura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtcomprimento_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Button6_Click_1(sender As Object, e As EventArgs)

    End Sub
    Private Sub VerificarLançamento()
        ' Lançamento is zeroed first, so it stays 0 when no row is read or when the empty Catch
        ' swallows an error raised before the assignment.
        Lançamento = 0
        ' MAX(volumes) gives the highest volume number stored for the current order.
        Sql = "Select max(volumes) as Volume from pedidosvolume where número = ?"

        Conexao = New OleDbConnection(ConnectionString)
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        Try
            cmd = New OleDbCommand(Sql, Conexao)
            cmd.Parameters.AddWithValue("?", frmTelaPedidos.txtPedNumTB1.Text)

            MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            If MyDR.Read() = True Then
                Lançamento = MyDR("volume")
            Else
                Lançamento = 0
            End If
            MyDR.Close()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub CarregaGridVolumes()
        ' The select list fixes the grid's column order: 0 Número, 1 Volume, 2 largura, 3 Altura,
        ' 4 Comprimento, 5 Peso, 6 Embalagem, 7 PesoTotal. The width settings below and the
        ' deletions in Button8 rely on these positions.
        Sql = "Select Número, volumes as Volume, largura,Altura,Profundidade as Comprimento,PesoProduto as Peso,PesoEmbalagem as Embalagem,PesoTotal from pedidosvolume where número = ? order by volumes "

        ' Unbinding first makes the grid drop the previous columns and rows before the new table
        ' is bound.
        DataGridVolumes.DataSource = Nothing
        Conexao = New OleDbConnection(ConnectionString)
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        Try
            da = New OleDbDataAdapter(Sql, Conexao)
            da.SelectCommand.Parameters.AddWithValue("?", frmTelaPedidos.txtPedNumTB1.Text)
            ds = New DataSet
            ' Fill leaves the connection open because it was already open, so it is closed
            ' explicitly after the Try.
            da.Fill(ds, "PedidosVolume")

        Catch ex As Exception
            ' The End statement terminates the whole application after this message, not just this
            ' form.
            MsgBox("Erro Durante Abertura de Pedidos volume. " + Err.Description)
            End

        End Try
        Conexao.Close()

        ' The grid shows the named table from the new DataSet, so each reload reflects the
        ' database and not earlier edits.
        DataGridVolumes.DataSource = ds.Tables("PedidosVolume")


        With DataGridVolumes.RowTemplate
            .Height = 20                              'ajusta a altura da linha
            .MinimumHeight = 20                       'Altura mínima

        End With
        DataGridVolumes.GridColor = Color.Red
        DataGridVolumes.CellBorderStyle = DataGridViewCellBorderStyle.None

        DataGridVolumes.BackgroundColor = Color.LightGray              'ajusta a cor do background
        DataGridVolumes.DefaultCellStyle.SelectionBackColor = Color.Green       'ajusta a cor quando selecionada
        DataGridVolumes.DefaultCellStyle.SelectionForeColor = Color.Yellow       'ajusta a cor quando selecionada

        DataGridVolumes.DefaultCellStyle.WrapMode = DataGridViewTriState.True      ' Quebra a linha
        DataGridVolumes.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Não deliberar redimensionamente das colunas
        DataGridVolumes.AllowUserToResizeColumns = False
        ' Cor de linhas pares
        DataGridVolumes.RowsDefaultCellStyle.BackColor = Color.Bisque
        ' Cor de linhas impares
        DataGridVolumes.AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        ' Column 0 holds the order number; it is hidden but still read by Button8 to build the
        ' delete.
        DataGridVolumes.Columns.Item(0).Visible = False
        DataGridVolumes.Columns.Item(1).Width = 50
        DataGridVolumes.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridVolumes.Columns.Item(2).Width = 60
        DataGridVolumes.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridVolumes.Columns.Item(3).Width = 60
        DataGridVolumes.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridVolumes.Columns.Item(4).Width = 60
        DataGridVolumes.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridVolumes.Columns.Item(5).Width = 60
        DataGridVolumes.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridVolumes.Columns.Item(6).Width = 70
        DataGridVolumes.Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridVolumes.Columns.Item(7).Width = 60
        DataGridVolumes.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next measurement field, so data entry can proceed without the
    ''' mouse.
    ''' </summary>
    Private Sub txtAltura_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAltura.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtLargura.Focus()

        End If

    End Sub

    Private Sub txtLargura_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtLargura_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLargura.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtComprimento.Focus()

        End If
    End Sub

    Private Sub txtComprimento_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtComprimento_KeyDown(sender As Object, e As KeyEventArgs) Handles txtComprimento.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPeso.Focus()

        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtPeso_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtPeso_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPeso.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the weight field raises Button6's Click event, so whatever handler is wired
            ' to that button runs after the last measurement.
            Button6.PerformClick()

        End If

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Blank input is ignored; the number is listed and its value added before the box is
        ' cleared and refocused for the next one.
        If txtPedidoAdicional.Text.Trim = "" Then Exit Sub
        ListaPedidos.Items.Add(txtPedidoAdicional.Text.Trim)
        ' The text is converted to Double at the call, so it must be numeric. The same number can
        ' be added again, and it is then counted twice.
        VerificarValorFaturar(txtPedidoAdicional.Text)
        txtPedidoAdicional.Text = ""
        txtPedidoAdicional.Focus()
    End Sub
    ''' <summary>
    ''' Adds one more order's billable value to the accumulated extra value and recomputes the total
    ''' as the main order's value plus that extra value.
    ''' </summary>
    Private Sub VerificarValorFaturar(numPedido As Double)
        ' Blank boxes are set to 0 first so the numeric additions below do not fail on empty text.
        If txtValorAdicional.Text.Trim = "" Then txtValorAdicional.Text = 0
        If txtValorPedido.Text.Trim = "" Then txtValorPedido.Text = 0
        ' This replaces the shared ListadePedidos field, so afterwards it holds the extra order,
        ' not the one loaded at startup.
        ListadePedidos = OListadepedidos.ConsultarPedido(numPedido)
        If ListadePedidos Is Nothing Then
            MsgBox("Pedido Não Localizado.", MsgBoxStyle.Critical)
            Return
        End If
        ValorFaturarAdicional = 0
        ' Same rule as on load: start at index 1, skip "FRETE" items and sum qte times valor only
        ' where Faturar is above zero.
        For x As Integer = 1 To ListadePedidos.Count - 1
            If ListadePedidos.Item(x).Descrição.Contains("FRETE") Then Continue For
            If ListadePedidos.Item(x).Faturar > 0 Then ValorFaturarAdicional = ValorFaturarAdicional + (ListadePedidos.Item(x).qte * ListadePedidos.Item(x).valor)
        Next
        ' The + operator converts the text to a number before adding, so with an extra value of
        ' 100.00 and a new order of 50, the box becomes 150.00.
        txtValorAdicional.Text = FormatNumber(txtValorAdicional.Text + ValorFaturarAdicional, 2)
        ' With an order value of 200 and an accumulated extra of 150, the total to calculate
        ' becomes 350.00.
        txtTotalCalcular.Text = FormatNumber(CDbl(txtValorPedido.Text) + CDbl(txtValorAdicional.Text), 2)

    End Sub

    Private Sub ListaPedidos_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ListaPedidos_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub txtAltura_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button7_Click_1(sender As Object, e As EventArgs) Handles Button7.Click
        ' Removes every volume row of the current order in one statement, then reloads the grid so
        ' it shows the empty result.
        Sql = "  delete * from pedidosVolume where número = ?"
        Try
            Conexao = New OleDbConnection(ConnectionString)
            If Conexao.State = ConnectionState.Closed Then Conexao.Open()
            cmd = New OleDbCommand(Sql, Conexao)
            cmd.CommandText = Sql
            cmd.Parameters.AddWithValue("?", frmTelaPedidos.txtPedNumTB1.Text)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Errors are only shown; the connection is still closed and the grid reloaded
            ' afterwards.
            MsgBox("Erro criando volumes. " + Err.Description)
        End Try
        Conexao.Close()
        CarregaGridVolumes()
    End Sub

    Private Sub Button8_Click_1(sender As Object, e As EventArgs) Handles Button8.Click
        ' Rows are taken from the grid as loaded; the grid is not rebound until after the loop, so
        ' deletions do not shift the rows being visited.
        For Each row In DataGridVolumes.Rows
            If row.selected Then
                ' Each selected row is deleted by its order number and volume number, so the key
                ' depends on both values.
                Sql = "  delete * from pedidosVolume where número = ? and volumes = ?"

                Try
                    Conexao = New OleDbConnection(ConnectionString)
                    If Conexao.State = ConnectionState.Closed Then Conexao.Open()
                    cmd = New OleDbCommand(Sql, Conexao)
                    cmd.CommandText = Sql
                    ' Cells 0 and 1 are the hidden order number and the volume number, by the
                    ' column order set in CarregaGridVolumes; reordering that select list would
                    ' change which rows are deleted.
                    cmd.Parameters.AddWithValue("?", DataGridVolumes.Rows.Item(row.index).Cells(0).Value.ToString)
                    cmd.Parameters.AddWithValue("?", DataGridVolumes.Rows.Item(row.index).Cells(1).Value.ToString)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Erro excluindo volume. " + Err.Description)
                End Try
                ' ExecuteNonQuery leaves the connection open, so it is closed here.
                Conexao.Close()
            End If
        Next
        ' The grid is reloaded once, after every selected volume is deleted.
        CarregaGridVolumes()

    End Sub

End Class
