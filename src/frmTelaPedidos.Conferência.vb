' Checks an order by comparing, product by product, the quantities entered in DataGridviewPedido1
' with the order items in DataGridviewPedido2, then marks the order as checked in the database.
' ConferirPedido collects every discrepancy into one message in the shared field ws_conferencia
' and logs each step to LOGConferência.dat. It then uses its flags to decide whether to stop,
' offer to generate shortages, or go on. Going on updates the order's status, inserts a history
' row whose dates pass through ConverteDataSQL, and opens the freight dialog.
Imports System.Data.OleDb
Imports System.Media
Imports BarcodeLib


Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    Public Sub ConferirPedido()

        ' The main connection is rebuilt and opened only when it is closed, so an open one is
        ' reused; the Wped connection below is created and opened anew on every call.
        If Conexao.State = ConnectionState.Closed Then
            Conexao = New OleDbConnection(ConnectionString)
            If Conexao.State = ConnectionState.Closed Then
                Conexao.Open()
            End If
        End If
        ConexaoWped = New OleDbConnection(ConnectionStringWped)
        If ConexaoWped.State = ConnectionState.Closed Then
            ConexaoWped.Open()
        End If

        ' Nothing is checked without a seller, whose name later fills RecebidoPor in the history
        ' row.
        If Me.cboxVendedorTB1.Text = "" Then
            Me.ErrorProvider1.SetError(Me.cboxVendedorTB1, "!")
            MsgBox("Favor, Selecionar o Vendedor", MsgBoxStyle.Information, "Atenção!")
        Else
            ' These form-level fields accumulate across the loops below, so they must start empty
            ' on every call or a previous check's messages and sums would leak in.
            TotaldeFaltas = 0
            TotalFaturados = 0
            TotalFaturar = 0
            ws_conferencia = ""
            ws_qte = 0
            ws_qte2 = 0
            ws_codProduto = ""
            ws_Faltas = False
            Dim bloqueiaFaltas As Boolean = False

            log(String.Format(Now() & " - Conferencia de Pedido: " & txtPedNumTB1.Text & " Iniciar conferência"), App_Path() & "LOGConferência.dat")

            For Each ROW2 In DataGridviewPedido2.Rows

                ' Each order row is checked in turn, so a product listed on several order rows is
                ' evaluated once per row and its message can appear more than once.
                ws_codProduto = DataGridviewPedido2.Rows(ROW2.Index).Cells("produto").Value.ToString
                For Each ROW In DataGridviewPedido1.Rows
                    If DataGridviewPedido1.Rows(ROW.Index).Cells("produto").Value.ToString = ws_codProduto Then
                        ws_qte = ws_qte + CDbl(DataGridviewPedido1.Rows(ROW.Index).Cells("quantidade").Value.ToString)
                    End If
                Next

                For Each ROW In DataGridviewPedido2.Rows
                    If DataGridviewPedido2.Rows(ROW.Index).Cells("produto").Value.ToString = ws_codProduto Then
                        ws_qte2 = ws_qte2 + CDbl(DataGridviewPedido2.Rows(ROW.Index).Cells("quantidade").Value.ToString)
                    End If
                Next

                ' Example: entered rows of 3 and 2 give ws_qte 5; an order row of 8 gives ws_qte2
                ' 8, so the product is short. With entered rows totalling 10 instead, it is over
                ' and blocks.
                If ws_qte = 0 Then
                    ws_conferencia = ws_conferencia & DataGridviewPedido2.Rows(ROW2.Index).Cells("produto").Value.ToString & " - NÃO INFORMADO  " & vbCrLf
                    bloqueiaFaltas = True
                Else
                    If ws_qte = ws_qte2 Then
                        'não faz nada esta OK
                    Else
                        ' The entered total is compared with the product's summed order quantity.
                        If ws_qte > ws_qte2 Then
                            'não permite, já faturou mais que o pedido
                            ws_conferencia = ws_conferencia & "Quantidade informada maior que o pedido. " & DataGridviewPedido2.Rows(ROW2.Index).Cells("produto").Value.ToString & " - Qtde Informada: " & ws_qte & "    esperada: " & DataGridviewPedido2.Rows(ROW2.Index).Cells("quantidade").Value & vbCrLf
                            ' Each discrepancy is also written to the log as it is found, not only
                            ' when the final message is shown.
                            log(String.Format(Now() & " - Quantidade informada maior que o pedido: " & txtPedNumTB1.Text & " produto: " & DataGridviewPedido2.Rows(ROW2.Index).Cells("produto").Value.ToString & " - Qtde Informada: " & ws_qte & "    esperada: " & DataGridviewPedido2.Rows(ROW2.Index).Cells("quantidade").Value), App_Path() & "LOGConferência.dat")
                            ' An over-quantity blocks the check, whatever shortages come later.
                            bloqueiaFaltas = True
                        Else
                            ' Faltam is this order row's quantity minus the entered total; when
                            ' the product has a single order row this equals ws_qte2 minus ws_qte.
                            ws_conferencia = ws_conferencia & DataGridviewPedido2.Rows(ROW2.Index).Cells("produto").Value.ToString & " - Qtde Informada: " & ws_qte & "    esperada: " & DataGridviewPedido2.Rows(ROW2.Index).Cells("quantidade").Value & "   Faltam: " & (DataGridviewPedido2.Rows(ROW2.Index).Cells("quantidade").Value - ws_qte) & vbCrLf
                            log(String.Format(Now() & " - Conferência do pedido: " & txtPedNumTB1.Text & " produto: " & DataGridviewPedido2.Rows(ROW2.Index).Cells("produto").Value.ToString & " - Qtde Informada: " & ws_qte & "    esperada: " & DataGridviewPedido2.Rows(ROW2.Index).Cells("quantidade").Value & "   Faltam: " & (DataGridviewPedido2.Rows(ROW2.Index).Cells("quantidade").Value - ws_qte)), App_Path() & "LOGConferência.dat")
                            ' Shortages alone do not block; they only enable the "generate
                            ' shortages" question below.
                            ws_Faltas = True
                        End If
                    End If
                End If
                ' Both sums are cleared here so the next product starts from zero instead of
                ' adding to this one's totals.
                ws_qte = 0
                ws_qte2 = 0
            Next

            'checar se há algum item no pedido que não pertença ao pedido
            For Each ROW3 In DataGridviewPedido1.Rows
                ' The flag is reset for each entered row; the inner loop scans every order row
                ' without stopping early.
                achou = False
                For Each ROW4 In DataGridviewPedido2.Rows
                    'Procurar código de produto
                    If DataGridviewPedido1.Rows(ROW3.Index).Cells("produto").Value.ToString = DataGridviewPedido2.Rows(ROW4.Index).Cells("produto").Value.ToString Then
                        achou = True
                    End If
                Next
                If achou = True Then
                    'ok
                Else
                    'Não achou - Erro 
                    ws_conferencia = ws_conferencia & DataGridviewPedido1.Rows(ROW3.Index).Cells("produto").Value.ToString & " - NÃO PERTENCE AO PEDIDO." & vbCrLf
                    bloqueiaFaltas = True
                End If
            Next

            ' Any message blocks the status change. Over-quantity, missing and foreign items
            ' always stop here; when there are only shortages, answering Yes runs
            ' ProcessarFaltas and goes on to mark the order checked.
            If ws_conferencia.Trim <> "" Then
                If ws_Faltas = True And Not bloqueiaFaltas Then
                    ' Answering No only logs the shortages and leaves the order's status
                    ' unchanged.
                    If MsgBox(ws_conferencia & " Deseja Gerar Faltas?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        log(String.Format(Now() & " - Conferencia de Pedido: " & txtPedNumTB1.Text & " gerar faltas: " & ws_conferencia), App_Path() & "LOGConferência.dat")
                        Exit Sub
                    Else
                        ProcessarFaltas()
                    End If
                Else
                    MsgBox(ws_conferencia, MsgBoxStyle.Critical)
                    log(String.Format(Now() & " - Conferencia de Pedido: " & txtPedNumTB1.Text & " " & ws_conferencia), App_Path() & "LOGConferência.dat")
                    Exit Sub
                End If
            End If

            ' The status code is looked up by its description; without it there is no code to
            ' write, so neither the update nor the history insert runs.
            StatusDoPedido = OStatusDoPedido.ConsultarStatusPorDescricao("Conferido")

            If StatusDoPedido Is Nothing Then
                MsgBox("Status Conferido, não consta na tabela status do pedido, verificar.", MsgBoxStyle.Critical)
            Else

                ' The status code is placed in the SQL text, while the order number goes through
                ' the single positional placeholder.
                Sql = " update pedidos set statusPedido='" & StatusDoPedido.codigo & "' " & " where número=?"

                Try

                    ' The connection is reopened if it has closed since the start of the method.
                    If Conexao.State = ConnectionState.Closed Then Conexao.Open()

                    cmd = New System.Data.OleDb.OleDbCommand(Sql, Conexao)
                    cmd.Parameters.AddWithValue("número", txtPedNumTB1.Text)
                    cmd.ExecuteNonQuery()
                    log(String.Format(Now() & " - Pedido conferido: " & txtPedNumTB1.Text & " " & Sql), App_Path() & "LOGConferência.dat")

                Catch ex As Exception
                    log(String.Format(Now() & " - Erro ao atualizar status conferido, do pedido: " & txtPedNumTB1.Text & " " & Err.Description & " " & Sql), App_Path() & "LOGConferência.dat")

                    MsgBox("Erro ao Atualizar Status do Pedido Conferido. " & Err.Description, MsgBoxStyle.Critical)
                    ' Leaving here means no history row is written for an order whose status did
                    ' not change.
                    Exit Sub
                Finally
                End Try

                ' Each completed check adds a history row carrying the status code, today's date
                ' twice and the seller.
                Sql = " insert into PedidosStatus (Codigo,Status,dataStatus,dataRecebida,RecebidoPor,Documento,Obs,número)"
                ' The Documento column receives the time of day. Today is passed as dd/MM/yyyy
                ' text, the form ConverteDataSQL slices.
                Sql = Sql & " values (" & "'" & StatusDoPedido.codigo & "','" & "CONFERIDO" & "','" & ConverteDataSQL(Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)) & "','" & ConverteDataSQL(Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)) & "',?,'" & TimeOfDay & "',' ',?)"

                Try

                    If Conexao.State = ConnectionState.Closed Then Conexao.Open()

                    ' OleDb binds ? placeholders by position, so RecebidoPor must be added before
                    ' número to match their order in the values list.
                    cmd = New System.Data.OleDb.OleDbCommand(Sql, Conexao)
                    cmd.Parameters.AddWithValue("RecebidoPor", Me.cboxVendedorTB1.Text)
                    cmd.Parameters.AddWithValue("número", txtPedNumTB1.Text)
                    cmd.ExecuteNonQuery()

                    log(String.Format(Now() & " - Status atualizado: " & txtPedNumTB1.Text & " por: " & Me.cboxVendedorTB1.Text & Sql), App_Path() & "LOGConferência.dat")

                Catch ex As Exception
                    ' A failed insert does not end the method: the status is already updated, so
                    ' the confirmation and freight dialog still follow.
                    log(String.Format(Now() & " - Erro ao criar status do pedido: " & txtPedNumTB1.Text & " " & Err.Description & " " & Sql), App_Path() & "LOGConferência.dat")

                    MsgBox("Erro ao criar status do pedido. " & Err.Description, MsgBoxStyle.Critical)
                Finally
                End Try

                MsgBox("Pedido Conferido.", MsgBoxStyle.Information)

                ' The dialog is modal, so focus returns to the order number field only after it
                ' closes.
                CalcularFrete.ShowDialog()

                txtPedNumTB1.Focus()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Expects text laid out as dd/MM/yyyy, with day in characters 1 to 2, month in 4 to 5 and year
    ''' in 7 to 10. When TipoDataSql is "103" the result is yyyy/dd/MM; for "101" or any other value
    ''' it is yyyy/MM/dd. With no declared return type, the result is returned as Object.
    ''' </summary>
    Function ConverteDataSQL(ByVal data As String)
        Select Case TipoDataSql
            Case "103"
                Return Mid(data, 7, 4) & "/" & Mid(data, 1, 2) & "/" & Mid(data, 4, 2)
            Case "101"
                Return Mid(data, 7, 4) & "/" & Mid(data, 4, 2) & "/" & Mid(data, 1, 2)
            Case Else
                Return Mid(data, 7, 4) & "/" & Mid(data, 4, 2) & "/" & Mid(data, 1, 2)
        End Select
    End Function

End Class
