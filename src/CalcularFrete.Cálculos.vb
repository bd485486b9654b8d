' Computes a freight value for the current order and writes it and its components into this form's
' text boxes. Each carrier routine first sums the package dimensions and weights from
' pedidosvolume for the order number typed on frmTelaPedidos. It then looks up a price in a
' carrier table of Transporte.mdb under PastaSistema, and finally adds any packaging amount. The
' routines share class-level fields (Cubagem, PesoTotal, Sql, cmd, the readers, ws_calculo), so
' each one resets its totals before reading.
Imports System.Data.OleDb

Partial Public Class CalcularFrete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the TAM price band from the greater of real and cubic weight, picks the column by
    ''' destination state, and fills the component boxes.
    ''' </summary>
    Public Sub Calculo_TAM()
        '16/07/10 ZERAR OS VALORES 
        Cubagem = 0
        PesoTotal = 0
        TxtValorDoFrete.Text = 0
        'Calculando o peso Cúbico
        Sql = "Select * from pedidosvolume where número = ?"
        Conexao = New OleDbConnection(ConnectionString)
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        Try
            ' create a instance of command object
            cmd = New OleDbCommand(Sql, Conexao)
            ' OleDb binds parameters by position, so only the order of the ? matters. A
            ' non-numeric order number makes CDbl throw, which is caught below and ends the
            ' routine.
            cmd.Parameters.AddWithValue("número", CDbl(frmTelaPedidos.txtPedNumTB1.Text))
            'Executa a Consulta
            MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If MyDR.HasRows = True Then
                Do While MyDR.Read()
                    Cubagem = Cubagem + (MyDR.Item("altura") * MyDR.Item("largura") * MyDR.Item("profundidade"))
                    PesoTotal = PesoTotal + MyDR.Item("pesototal")
                Loop
                MyDR.Close()
                ' Dividing by 6000 turns cm³ into cubic kilos. A 60x40x50 box gives 120000/6000 =
                ' 20, so with pesototal 15 the price weight is 20. With no rows, PesoCúbico is not
                ' assigned here and keeps its previous value.
                Cubagem = Cubagem / 6000
                If Cubagem < PesoTotal Then
                    PesoCúbico = PesoTotal
                Else
                    PesoCúbico = Cubagem
                End If
            End If
        Catch ex As Exception
            MsgBox("erro: " & Err.Description)
            Exit Sub
        End Try
        'Conectando na tabela TAM
        ConnectionStringTransporte = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Transporte.mdb;User Id=admin;Password=;"
        ' The weight goes into the SQL text as a literal with its comma decimal turned into a dot
        ' for Jet, e.g. 20,5 becomes 20.5. It matches the band where Pesode <= weight <= Pesoaté.
        Sql = "Select * from TAM where " & Replace(PesoCúbico, ",", ".") & " >= Pesode  and " & Replace(PesoCúbico, ",", ".") & " <= Pesoaté "

        ConexaoTransporte = New OleDbConnection(ConnectionStringTransporte)
        If ConexaoTransporte.State = ConnectionState.Closed Then
            ConexaoTransporte.Open()
        End If

        'recebendo valores do Transporte
        Try
            ' create a instance of command object
            cmd = New OleDbCommand(Sql, ConexaoTransporte)
            'Executa a Consulta
            MydrTransporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            ' Only the first matching band is read. A state outside these groups, or no band,
            ' leaves the freight at 0.
            If MydrTransporte.Read() Then
                Select Case TxtEstado.Text
                    Case "MG", "PR", "RJ", "SC"
                        TxtValorDoFrete.Text = MydrTransporte.Item("MG-PR-RJ-SC")
                    Case "DF", "ES", "GO", "MS", "RS"
                        TxtValorDoFrete.Text = MydrTransporte.Item("DF-ES-GO-MS-RS")
                    Case "BA", "MT", "TO"
                        TxtValorDoFrete.Text = MydrTransporte.Item("BA-MT-TO")
                    Case "AL", "CE", "PB", "PE", "RN", "SE"
                        TxtValorDoFrete.Text = MydrTransporte.Item("AL-CE-PB-PE-RN-SE")
                    Case "AC", "AM", "AP", "MA", "PA", "PI", "RO", "RR"
                        TxtValorDoFrete.Text = MydrTransporte.Item("AC-AM-AP-MA-PA-PI-RO-RR")
                    Case "SP"
                        TxtValorDoFrete.Text = MydrTransporte.Item("Outras")
                End Select
            End If
        Catch ex As Exception
            MsgBox("Erro Verificando Tabela Sedex. " & Err.Description)
        End Try
        ' Copied before packaging is added, so this box holds the table freight alone.
        txtCompFrete.Text = TxtValorDoFrete.Text 'Frete 40%
        ' FreteParcial still holds whatever it had before this call, because it is reassigned only
        ' at the end. For 1000 this gives 6.66.
        ws_calculo = FormatNumber(((FreteParcial * 0.666) / 100), 2)
        txtCompSobreNfe.Text = ws_calculo ' Calcula Sobre Nota Fiscal
        Fator2 = FormatNumber(CDbl(TxtValorDoFrete.Text) + ws_calculo, 2) 'Some o Frete + Sobre NF
        ' This is 40% of freight plus the invoice part. With freight 30 and 6.66 it gives 36.66 *
        ' 0.4 = 14.66.
        txtCompFator.Text = FormatNumber(((CDbl(TxtValorDoFrete.Text) + ws_calculo) * 40 / 100), 2)
        ' "1,40" parses as 1.4 only under a comma-decimal culture. For example, 36.66 * 1.4 =
        ' 51.32.
        FreteParcial = FormatNumber(Fator2 * CDbl("1,40"), 2)
        '' EMBALAGEM
        If txtEmbalagem.Text.Trim <> "" Then
            txtEmbalagem.Text = FormatNumber(txtEmbalagem.Text, 2)
            ' Packaging is added after the components are filled, so they exclude it.
            TxtValorDoFrete.Text = CDbl(TxtValorDoFrete.Text) + CDbl(txtEmbalagem.Text)
        Else
            txtEmbalagem.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Prices a Rodomax shipment by destination city and raises it to a regional minimum derived
    ''' from the table's icms value.
    ''' </summary>
    Public Sub Calculo_Rodomax_SP()

        Dim v_texto1 As String = ""
        Dim v_texto2 As String = ""
        Dim v_texto3 As String = ""
        'Calculando o peso Cúbico

        Cubagem = 0
        PesoTotal = 0
        TxtValorDoFrete.Text = 0

        Sql = "Select * from pedidosvolume where número = ?"
        Conexao = New OleDbConnection(ConnectionString)
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        Try
            ' create a instance of command object
            cmd = New OleDbCommand(Sql, Conexao)
            cmd.Parameters.AddWithValue("número", CDbl(frmTelaPedidos.txtPedNumTB1.Text))
            'Executa a Consulta
            MyDR = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            If MyDR.HasRows = True Then
                Do While MyDR.Read()
                    Cubagem = Cubagem + (MyDR.Item("altura") * MyDR.Item("largura") * MyDR.Item("profundidade"))
                    PesoTotal = PesoTotal + MyDR.Item("pesototal")
                Loop
                MyDR.Close()
                ' Takes cm³ to m³ and multiplies by 300, so 120000 cm³ gives 36. It is replaced by
                ' the real weight when that is larger.
                Cubagem = (Cubagem * 300) / 1000000
                If Cubagem < PesoTotal Then
                    Cubagem = PesoTotal
                End If
            End If
        Catch ex As Exception
            MsgBox("erro: " & Err.Description)
            Exit Sub
        End Try


        'Conectando na tabela Rodomax
        ConnectionStringTransporte = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Transporte.mdb;User Id=admin;Password=;"
        Sql = "Select * from Rodomax where cidade = ?"

        ConexaoTransporte = New OleDbConnection(ConnectionStringTransporte)
        If ConexaoTransporte.State = ConnectionState.Closed Then
            ConexaoTransporte.Open()
        End If
        'recebendo valores do Transporte
        Try
            ' create a instance of command object
            cmd = New OleDbCommand(Sql, ConexaoTransporte)
            ' The city is uppercased and stripped of accents to match the cidade column. If no row
            ' is found, the freight stays 0.
            cmd.Parameters.AddWithValue("cidade", SubstituiAcentos(TxtCidade.Text.ToUpper))

            'Executa a Consulta
            MydrTransporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            If MydrTransporte.Read() Then
                TxtValorDoFrete.Text = MydrTransporte.Item("FreteFinal")
            Else
                MsgBox("Cidade não Localizada na tabela.", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox("Erro Verificando Tabela Rodomax. " & Err.Description)
        End Try
        ws_calculo = 0
        ' The branches are tried in order, and the first match sets the minimum. Regions are
        ' tested on TxtRegião, but the named cities on TxtCidade. With base 25 and an icms of
        ' 0.88, the minimum is 28.41 * 1.3 = 36.93.
        If SubstituiAcentos(TxtRegião.Text.ToUpper).Contains("GRANDE SAO PAULO") Then
            txtCompSobreNfe.Text = 1.2
            ws_calculo = 25 ' Calcula Sobre Nota Fiscal 
            ' This reads the reader's current row, so it depends on the city lookup above having
            ' found a row.
            txtCompICMS.Text = FormatNumber(ws_calculo / MydrTransporte.Item("icms"), 2)
            ws_calculo = FormatNumber(CDbl(txtCompICMS.Text) * 1.3, 2)

        ElseIf SubstituiAcentos(TxtRegião.Text.ToUpper).Contains("CAMPINAS") Or _
        SubstituiAcentos(TxtCidade.Text.ToUpper).Contains("SANTOS") Or _
        SubstituiAcentos(TxtCidade.Text.ToUpper).Contains("SAO JOSE DOS CAMPOS") Or _
        SubstituiAcentos(TxtCidade.Text.ToUpper).Contains("SOROCABA") Then
            txtCompSobreNfe.Text = 1.5
            ws_calculo = 32 ' Calcula Sobre Nota Fiscal
            txtCompICMS.Text = FormatNumber(ws_calculo / MydrTransporte.Item("icms"), 2)
            ws_calculo = FormatNumber(CDbl(txtCompICMS.Text) * 1.3, 2)

        ElseIf SubstituiAcentos(TxtRegião.Text.ToUpper).Contains("BAURU") Or _
        SubstituiAcentos(TxtCidade.Text.ToUpper).Contains("RIBEIRAO PRETO") Or _
        SubstituiAcentos(TxtCidade.Text.ToUpper).Contains("ARARAQUARA") Or _
        SubstituiAcentos(TxtCidade.Text.ToUpper).Contains("SAO JOSE DO RIO PRETO") Then
            txtCompSobreNfe.Text = 1.5
            ws_calculo = 32 ' Calcula Sobre Nota Fiscal
            txtCompICMS.Text = FormatNumber(ws_calculo / MydrTransporte.Item("icms"), 2)
            ws_calculo = FormatNumber(CDbl(txtCompICMS.Text) * 1.3, 2)

        ElseIf SubstituiAcentos(TxtRegião.Text.ToUpper).Contains("DEMAIS CIDADES") Then
            txtCompSobreNfe.Text = 2
            ws_calculo = 39 ' Calcula Sobre Nota Fiscal
            txtCompICMS.Text = FormatNumber(ws_calculo / MydrTransporte.Item("icms"), 2)
            ws_calculo = FormatNumber(CDbl(txtCompICMS.Text) * 1.3, 2)
        End If

        ' The box is cleared only after its value has fed ws_calculo above.
        txtCompICMS.Text = 0 'Zerando o ICMS, porque no Rodomax já está incluso
        ' The freight is never below the minimum. If no region matched, there is no minimum.
        If CDbl(TxtValorDoFrete.Text) < ws_calculo Then
            TxtValorDoFrete.Text = ws_calculo
        End If

        'CAMPO EMBALAGEM

        If txtEmbalagem.Text.Trim <> "" Then
            txtEmbalagem.Text = FormatNumber(txtEmbalagem.Text, 2)
            ' Packaging is added after the minimum is applied, so it can raise the freight above
            ' the minimum.
            TxtValorDoFrete.Text = CDbl(TxtValorDoFrete.Text) + CDbl(txtEmbalagem.Text)
        Else
            txtEmbalagem.Text = 0
        End If

    End Sub
    ''' <summary>
    ''' Only shows a notice and zeroes the TRT box; TxtValorDoFrete is left as it was.
    ''' </summary>
    Public Sub Calculo_Jamef()
        MsgBox("Cálculo Jamef Não Disponível")
        txtCompTRT.Text = 0

    End Sub
End Class
