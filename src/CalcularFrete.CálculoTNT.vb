' Prices a shipment with the TNT tariff for the current order and writes each component into the
' form's breakdown boxes. calculo_TNT reads the order's volumes and derives a chargeable weight.
' It then calls the lookup and surcharge helpers in a fixed order, and each one reads or changes
' the shared fields FreteParcial, Fator1 and ws_calculo. The result is grossed up for ICMS, a 40%
' factor is added and packaging is added on top. Button2 posts the final value as a freight line
' on the order.
Option Explicit On
Partial Public Class CalcularFrete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Totals the chosen order's volumes and turns them into the final freight shown in
    ''' TxtValorDoFrete. The helpers below depend on running in this order, because each one works
    ''' from the fields the earlier ones filled.
    ''' </summary>
    Public Sub calculo_TNT()
        Dim Estado As String = ""
        Dim Cidade As String = ""
        Dim Regiao As String = ""

        FreteParcial = 0
        Cubagem = 0
        PesoTotal = 0
        FreteParcial = 0
        TxtValorDoFrete.Text = 0
        'verificar valor do frete da TNT

        'Principal
        Sql = "Select * from pedidosvolume where número = ?"
        Conexao = New OleDb.OleDbConnection(ConnectionString)
        If Conexao.State = ConnectionState.Closed Then Conexao.Open()
        Try
            cmd = New OleDb.OleDbCommand(Sql, Conexao)
            cmd.Parameters.AddWithValue("?", frmTelaPedidos.txtPedNumTB1.Text)
            ' CloseConnection makes MyDR.Close below also close Conexao.
            MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If MyDR.HasRows Then
                Do While MyDR.Read
                    Me.Cubagem = Me.Cubagem + (MyDR("altura") * MyDR("largura") * MyDR("profundidade"))
                    Me.PesoTotal = Me.PesoTotal + MyDR("pesototal")
                Loop
                MyDR.Close()

                ' Example: one 50x40x30 box gives 60000, and 60000*300/1000000 = 18.
                Me.Cubagem = ((Me.Cubagem * 300) / 1000000)

                If Me.Cubagem < Me.PesoTotal Then

                    Me.Cubagem = Me.PesoTotal

                End If
                Me.Cubagem = FormatNumber(((Me.Cubagem) * 1.12), 2)
                TNT_VerificarValorFrete(TxtEstado.Text.ToUpper, TxtCidade.Text.ToUpper, Me.Cubagem)
                Me.FreteParcial = Me.FreteParcial + TxtValorDoFrete.Text

                ' TRT must run after the base freight is in FreteParcial, because it adds its
                ' surcharge there. Pedágio, further down, uses the weight after the 12% increase.
                TNT_VerificarTRT()

                TNT_VerificarTaxaDespacho(TxtEstado.Text.ToUpper, TxtCidade.Text.ToUpper)

                TNT_VerificarTaxaSobreNfe(TxtEstado.Text.ToUpper, TxtCidade.Text.ToUpper)

                TNT_VerificarTaxaGris(TxtEstado.Text.ToUpper, TxtCidade.Text.ToUpper)

                TNT_VerificarPedágio(Me.Cubagem)

                TNT_VerificarTAS()
                ' Fator1 is the pre-tax sum. ICMS then grosses it up in place.
                Fator1 = FormatNumber((Me.FreteParcial + Me.TxDespacho + Me.TaxaSobreNfe + Me.TaxaGris + Me.TaxaPedágio + Me.TaxaTAS), 2)
                TNT_VerificarICMS()

                ' The box shows the 40% share, and FreteParcial becomes Fator1 plus that share.
                ' "1,40" is turned into a number using the current culture's decimal separator.
                Me.txtCompFator.Text = FormatNumber(((Me.Fator1 * 40) / 100), 2)
                Me.FreteParcial = FormatNumber((Me.Fator1 * "1,40"), 2)

            End If
        Catch ex As Exception
            MsgBox("erro: " + Err.Description)
            ' On any error the packaging and final total steps are skipped, and the freight box
            ' keeps whatever it held.
            Exit Sub
        End Try
        ' An empty packaging box is set to 0 so the sum below still works.
        If Me.txtEmbalagem.Text.Trim <> "" Then
            Me.txtEmbalagem.Text = FormatNumber(Me.txtEmbalagem.Text, 2)
        Else
            Me.txtEmbalagem.Text = 0
        End If
        Me.ws_calculo = Me.FreteParcial + Me.txtEmbalagem.Text
        Me.TxtValorDoFrete.Text = Me.ws_calculo
    End Sub
    ''' <summary>
    ''' Grosses Fator1 up so that ICMS is included in the price. Example: Icms 12 gives 0.88, and
    ''' Fator1 100 becomes 113.64. The difference, 13.64, goes to txtCompICMS, and ws_calculo keeps
    ''' the old value only for that subtraction.
    ''' </summary>
    Private Sub TNT_VerificarICMS()
        Me.TaxaICMS = (100 - Me.Estados.Icms) / 100
        Me.ws_calculo = CDec(Me.Fator1)
        Me.Fator1 = FormatNumber((Me.Fator1 / Me.TaxaICMS), 2)
        Me.txtCompICMS.Text = FormatNumber(Me.Fator1 - CDec(Me.ws_calculo), 2)

    End Sub
    ''' <summary>
    ''' Finds the weight band row that holds Peso and reads the price from a column named after the
    ''' destination.
    ''' </summary>
    Private Sub TNT_VerificarValorFrete(ByVal Estado As String, ByVal Cidade As String, ByVal Peso As Decimal)
        ConnectionStringTransporte = "Provider= Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Transporte.mdb;User Id=admin;Password=;"

        ' Replace swaps the decimal comma for a dot so SQL reads the weight as a number. For
        ' example, 22,4 becomes 22.4.
        Sql = "Select * from TNT where " & Replace(Peso, ",", ".") & " >= Pesode  And " & Replace(Peso, ",", ".") & " <= Pesoaté "

        ConexaoTransporte = New OleDb.OleDbConnection(ConnectionStringTransporte)
        If ConexaoTransporte.State = ConnectionState.Closed Then ConexaoTransporte.Open()
        Try
            cmd = New OleDb.OleDbCommand(Sql, ConexaoTransporte)
            MydrTransporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If MydrTransporte.Read() Then
                ' For "Capital" the column is "<state> - <city>". Otherwise it is "<state> -
                ' <destination type>", and a missing column raises an error that is caught below.
                If Me.ComboTipoDestino.Text = "Capital" Then
                    Me.TxtValorDoFrete.Text = MydrTransporte(Estado & " - " & Cidade)
                Else
                    Me.TxtValorDoFrete.Text = MydrTransporte(Estado & " - " & Me.ComboTipoDestino.Text.Trim)
                End If

            End If
            MydrTransporte.Close()
        Catch ex As Exception
            MsgBox("Erro Verificando Tabela TNT. " + Err.Description)
        End Try
        ' Runs even after a failed lookup, so it formats whatever value the box holds.
        txtCompFrete.Text = FormatNumber(TxtValorDoFrete.Text, 2)

    End Sub

    ''' <summary>
    ''' Reads the dispatch fee from the TNT row marked 'Tx Despacho'. It uses the same column choice
    ''' as the freight lookup, and it is a fixed amount rather than a percentage.
    ''' </summary>
    Private Sub TNT_VerificarTaxaDespacho(ByVal Estado As String, ByVal Cidade As String)
        ConnectionStringTransporte = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Transporte.mdb;User Id=admin;Password=;"

        Sql = "Select * from TNT where cidadeOrigem='Tx Despacho' "


        ConexaoTransporte = New OleDb.OleDbConnection(ConnectionStringTransporte)
        If ConexaoTransporte.State = ConnectionState.Closed Then ConexaoTransporte.Open()
        Try

            cmd = New OleDb.OleDbCommand(Sql, ConexaoTransporte)
            MydrTransporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If MydrTransporte.Read Then
                If Me.ComboTipoDestino.Text = "Capital" Then
                    Me.TxDespacho = MydrTransporte(Estado & " - " & Cidade)
                Else
                    Me.TxDespacho = MydrTransporte(Estado & " - " & Me.ComboTipoDestino.Text.Trim)

                End If

                txtCompDespacho.Text = FormatNumber(TxDespacho, 2)
            End If
            MydrTransporte.Close()
        Catch ex As Exception
            MsgBox("Erro Verificando Tx Despacho. " + Err.Description)
        End Try

    End Sub

    Private Sub TNT_VerificarTaxaSobreNfe(ByVal Estado As String, ByVal Cidade As String)
        ConnectionStringTransporte = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Transporte.mdb;User Id=admin;Password=;"

        ' The stored value is a percentage of the invoice total in txtTotalCalcular.
        Sql = "Select * from TNT where cidadeOrigem='%Sobre Nfe' "


        ConexaoTransporte = New OleDb.OleDbConnection(ConnectionStringTransporte)
        If ConexaoTransporte.State = ConnectionState.Closed Then ConexaoTransporte.Open()
        Try

            cmd = New OleDb.OleDbCommand(Sql, ConexaoTransporte)
            MydrTransporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If MydrTransporte.Read Then
                If Me.ComboTipoDestino.Text = "Capital" Then
                    Me.TaxaSobreNfe = MydrTransporte(Estado & " - " & Cidade)
                Else
                    Me.TaxaSobreNfe = MydrTransporte(Estado & " - " & Me.ComboTipoDestino.Text.Trim)
                End If

                ' Example: a 2% rate on a total of 500 gives 10.00.
                Me.TaxaSobreNfe = FormatNumber(Me.txtTotalCalcular.Text * Me.TaxaSobreNfe / 100, 2)
                Me.txtCompSobreNfe.Text = FormatNumber(TaxaSobreNfe, 2)
            End If
            MydrTransporte.Close()
        Catch ex As Exception
            MsgBox("Erro Verificando Tx Sobre NF-e Sedex. " + Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' GRIS is a percentage of txtTotalCalcular with a floor of 3.07. For example, 0.3% of 500
    ''' gives 1.50, which is raised to 3.07.
    ''' </summary>
    Private Sub TNT_VerificarTaxaGris(ByVal Estado As String, ByVal Cidade As String)
        ConnectionStringTransporte = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Transporte.mdb;User Id=admin;Password=;"

        Sql = "Select * from TNT where cidadeOrigem='Gris' "


        ConexaoTransporte = New OleDb.OleDbConnection(ConnectionStringTransporte)
        If ConexaoTransporte.State = ConnectionState.Closed Then ConexaoTransporte.Open()
        Try

            cmd = New OleDb.OleDbCommand(Sql, ConexaoTransporte)
            MydrTransporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If MydrTransporte.Read Then
                If Me.ComboTipoDestino.Text = "Capital" Then
                    Me.TaxaGris = MydrTransporte(Estado & " - " & Cidade)
                Else
                    Me.TaxaGris = MydrTransporte(Estado & " - " & Me.ComboTipoDestino.Text.Trim)
                End If

                Me.TaxaGris = FormatNumber(Me.TaxaGris * Me.txtTotalCalcular.Text / 100, 2)

                If TaxaGris < "3,07" Then
                    Me.TaxaGris = "3,07"
                End If
                txtCompGris.Text = FormatNumber(TaxaGris, 2)
            End If
            MydrTransporte.Close()
        Catch ex As Exception
            MsgBox("Erro Verificando Tx Gris. " + Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Charges 3.22 for each 100 units of chargeable weight, with a minimum of 3.22. For example,
    ''' 22.40 is 0.224 of a unit, so it pays 3.22, while 250 gives 2.5*3.22 = 8.05.
    ''' </summary>
    Private Sub TNT_VerificarPedágio(ByVal PesoCubagem As Object)
        TaxaPedágio = PesoCubagem / 100

        If TaxaPedágio >= 1 Then
            TaxaPedágio = Me.TaxaPedágio * "3,22"
        Else
            TaxaPedágio = "3,22"
        End If
        txtCompPedágio.Text = TaxaPedágio
    End Sub
    Private Sub TNT_VerificarTAS()
        ' The listed states pay no TAS, and every other state pays a fixed 3.23.
        Select Case TxtEstado.Text.ToUpper
            Case "PR", "RS", "SC", "ES", "MG", "RJ", "SP"
                TaxaTAS = Nothing
            Case Else
                TaxaTAS = "3,23"

        End Select
        txtCompTAS.Text = FormatNumber(TaxaTAS, 2)
    End Sub

    ''' <summary>
    ''' Sets a TRT rate of 10% for SP and for the listed RJ and MG cities, after accents are
    ''' stripped from the city name. It then adds the surcharge straight into FreteParcial.
    ''' </summary>
    Private Sub TNT_VerificarTRT()
        Select Case TxtEstado.Text.ToUpper
            Case "SP"
                TaxaTRT = "10"
            Case "RJ"

                Select Case SubstituiAcentos(TxtCidade.Text.ToUpper)
                    Case "DUQUE DE CAXIAS", "NITEROI", "NOVA FRIBURGO", "NOVA IGUACU", "RIO DE JANEIRO"

                        TaxaTRT = "10"

                    Case Else
                        TaxaTRT = "0"

                End Select
            Case "MG"

                Select Case SubstituiAcentos(TxtCidade.Text.ToUpper)
                    Case "BELO HORIZONTE", "CONSELHEIRO LAFAIETE", "DIAMANTINA", "OURO PRETO"

                        TaxaTRT = "10"

                    Case Else
                        TaxaTRT = "0"

                End Select
            Case Else
                TaxaTRT = Nothing
        End Select

        Me.ws_calculo = FormatNumber((FreteParcial * TaxaTRT) / 100, 2)
        ' A nonzero surcharge has a floor of 16.16, and the >0 test keeps zero-rate destinations
        ' at zero. For example, 10% of 100 is 10, which is raised to 16.16.
        If Me.ws_calculo > 0 And ws_calculo < "16,16" Then
            Me.ws_calculo = "16,16"
        End If
        Me.FreteParcial = FormatNumber(FreteParcial + Me.ws_calculo, 2)
        txtCompTRT.Text = FormatNumber(ws_calculo, 2)

    End Sub


    ''' <summary>
    ''' Empties the transport and region lists before closing the form.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ComboTipoTransporte.SelectedIndex = -1
        ComboTipoTransporte.Items.Clear()
        TxtRegião.Items.Clear()
        ComboTipoTransporte.Items.Clear()
        Close()
    End Sub

    ''' <summary>
    ''' Writes the computed freight into Pedido1 as a one-unit line item with product code 01000.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        frmTelaPedidos.VerificarLançamento()
        frmTelaPedidos.txtCodProdTB1.Text = "01000"
        frmTelaPedidos.txtDescriProdTB1.Text = "FRETE" & "(MP)"
        Sql = " INSERT INTO Pedido1(Produto, Lançamento, Descrição, Cliente, Qte, valor, Desconto, total, Data, pagto, Status, PerIcms, PerIpi, ValIcms, ValIpi, tabela, Descrição2, faturar, faturado, faltas)"
        Sql = Sql & "values (?, ?,'FRETE" & "(MP)', ? , '1', ?,"
        Sql = Sql & "'0', ?,'" & Format(Today, "dd/MM/yyyy") & "',"
        ' OleDb fills the "?" placeholders in order, so the AddWithValue calls must follow this
        ' order: product, Lançamento, client, valor, total, tabela.
        Sql = Sql & "0,0,'0','0','0','0', ?,' ','0','0','0')"

        Try
            cmd = New OleDb.OleDbCommand(Sql, ConexaoWped)
            cmd.CommandText = Sql
            cmd.Parameters.AddWithValue("?", frmTelaPedidos.txtCodProdTB1.Text)
            cmd.Parameters.AddWithValue("?", Lançamento)
            cmd.Parameters.AddWithValue("?", frmTelaPedidos.txtCodClienteTB1.Text)
            cmd.Parameters.AddWithValue("?", Me.TxtValorDoFrete.Text)
            cmd.Parameters.AddWithValue("?", Me.TxtValorDoFrete.Text)
            cmd.Parameters.AddWithValue("?", TabelaTabela1)
            cmd.ExecuteNonQuery()
            ' Blocks the UI thread for three seconds before refreshing the order screen.
            Call System.Threading.Thread.Sleep(3000)
            frmTelaPedidos.Refresh()

            Close()
        Catch ex As Exception
            MsgBox("Erro Gerando Lançamento do Frete no Pedido. " & Err.Description)
        End Try
        ' Runs after both success and failure, so ConexaoWped is closed either way.
        ConexaoWped.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' These handlers have no Handles clause, so these declarations do not attach them to any
    ''' control event.
    ''' </summary>
    Private Sub TxtCubagem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub TxtCubagem_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TxtCubagem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtQtdeVolumes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtQtdeVolumes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
