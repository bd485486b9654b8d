' Prints an order receipt through PrintPage handlers on the order form. The item handler draws the
' header: configured text lines, the optional customer name, phone and address looked up by order
' number, then the order number with date and time, the column titles, and one block per item read
' from the open reader MyDR. The summary handler draws the salesperson line and the configured
' footer lines. Both move the shared vertical cursor PosicaoDaLinha and clear or add to the shared
' totals TCompra and TDesconto. The item handler needs MyDR open and positioned before the next
' unread item, and needs Conexao open for the customer lookups.
Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per printed page. It restarts PosicaoDaLinha at 30, so every page repeats the full
    ''' header before continuing with the next unread rows of MyDR.
    ''' </summary>
    Private Sub imprimeCupom_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' x is the left margin. With the default 100-unit margins, x - 95 gives 5, the same left
        ' column that the literal 5 gives elsewhere.
        Dim x As Single = e.MarginBounds.Left
        Dim y As Single = e.MarginBounds.Top
        Dim r As Single = e.MarginBounds.Right
        Dim b As Single = e.MarginBounds.Bottom
        'Categorias para formatação

        Dim stringFormat As New StringFormat(StringFormat.GenericDefault)
        ' Centred format, used for the dash rule so the rule is centred on x = 145.
        stringFormat.Alignment = StringAlignment.Center

        Dim stringFormat3 As New StringFormat(StringFormat.GenericDefault)
        ' Near alignment starts the text at the given x. Far alignment, below, ends it there,
        ' which right-aligns the numeric columns at 87, 140, 195 and 245.
        stringFormat3.Alignment = StringAlignment.Near
        Dim stringFormat2 As New StringFormat(StringFormat.GenericDefault)
        stringFormat2.Alignment = StringAlignment.Far

        'Canetas e auxiliares
        Dim drawPen As New Pen(Color.Black, 1.0F)
        Dim Fonte7Negrito As New Font("Arial", 7, FontStyle.Bold)
        Dim Fonte10Negrito As New Font("Arial", 10, FontStyle.Bold)
        Dim Fonte7 As New Font("Arial", 7, FontStyle.Bold)
        Dim FonteTamanhoA6 As New Font("Arial", 6)
        Dim FonteTamanhoA7 As New Font("Arial", 7)
        Dim FonteBarra As New Font("Lucida Sans Unicode", 8)
        Dim FonteBarraR As New Font("Lucida Sans Unicode", 7)
        Dim FonteA7 As New Font("Arial", 8)
        Dim Barra1 As String = "--------------------------------------------"


        LinhaAtual = 9

        Dim Contador As Integer = 0 'controlar o numero de caracteres por parágrafo
        ' Each printed row adds 15 units to the cursor in the header and 12 units in most of the
        ' body.
        PosicaoDaLinha = 30
        '''''CAbeçalho '''''''''''''''''
        VerificarIni = Fu_le_Meuini("Pedido", "CabPed1", 50)

        ' The first header line is always drawn, even when blank. Val turns the configured column
        ' into a number, and gives 0 for non-numeric text.
        e.Graphics.DrawString(Trim(VerificarIni), FonteBarraR, Brushes.Black, Val(Fu_le_Meuini("Pedido", "ColunaCabPed", 5)), PosicaoDaLinha, stringFormat3)

        If Fu_le_Meuini("Pedido", "CabPed2", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            VerificarIni = Fu_le_Meuini("Pedido", "CabPed2", 50)
            e.Graphics.DrawString(Trim(VerificarIni), FonteBarraR, Brushes.Black, Val(Fu_le_Meuini("Pedido", "ColunaCabPed", 5)), PosicaoDaLinha, stringFormat3)
        End If

        If Fu_le_Meuini("Pedido", "CabPed3", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            VerificarIni = Fu_le_Meuini("Pedido", "CabPed3", 50)
            e.Graphics.DrawString(Trim(VerificarIni), FonteBarraR, Brushes.Black, Val(Fu_le_Meuini("Pedido", "ColunaCabPed", 5)), PosicaoDaLinha, stringFormat3)
        End If

        If Fu_le_Meuini("Pedido", "CabPed4", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            VerificarIni = Fu_le_Meuini("Pedido", "CabPed4", 50)
            e.Graphics.DrawString(Trim(VerificarIni), FonteBarraR, Brushes.Black, Val(Fu_le_Meuini("Pedido", "ColunaCabPed", 5)), PosicaoDaLinha, stringFormat3)
        End If

        If Fu_le_Meuini("Pedido", "CabPed5", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            VerificarIni = Fu_le_Meuini("Pedido", "CabPed5", 50)
            e.Graphics.DrawString(Trim(VerificarIni), FonteBarraR, Brushes.Black, Val(Fu_le_Meuini("Pedido", "ColunaCabPed", 5)), PosicaoDaLinha, stringFormat3)
        End If

        PosicaoDaLinha = PosicaoDaLinha + 15
        e.Graphics.DrawString(Barra1, FonteBarra, Brushes.Black, 145, PosicaoDaLinha, stringFormat)


        ' The settings flag must be exactly "S". The name is cut to 50 characters.
        If ImprimirClienteINI = "S" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            e.Graphics.DrawString(Mid(txtNomeCliTB1.Text.Trim, 1, 50), FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
        End If


        If ImprimirTelefoneINI = "S" Then
            ' The generic "CONSUMIDOR" name, compared after trimming and uppercasing, skips the
            ' database lookup.
            If txtNomeCliTB1.Text.Trim.ToUpper <> "CONSUMIDOR" Then
                ' The cursor moves here before the query runs and again before "Fone:", so one
                ' blank row is left even when no phone is found.
                PosicaoDaLinha = PosicaoDaLinha + 15
                ' OleDb parameters are positional, so only the order of the ? markers matters, not
                ' the name given to AddWithValue.
                Sql = "Select Telefone,codcli,codigo from telefones where CodCli  in(select cliente from Pedidos where número =  ?)"
                cmd = New OleDb.OleDbCommand(Sql, Conexao)
                cmd.Parameters.AddWithValue("?", UltimoPedido1)
                MyDr1 = cmd.ExecuteReader
                ' Only the first matching phone row is used.
                If MyDr1.Read Then
                    If Not IsDBNull(MyDr1("Telefone")) Then
                        PosicaoDaLinha = PosicaoDaLinha + 15
                        e.Graphics.DrawString("Fone:", FonteBarra, Brushes.Black, 5, PosicaoDaLinha, New StringFormat)
                        PosicaoDaLinha = PosicaoDaLinha + 15
                        ' The number goes on the row below its label, at x = 52.
                        e.Graphics.DrawString(MyDr1("Telefone"), FonteBarra, Brushes.Black, 52, PosicaoDaLinha, stringFormat3)
                    End If
                End If
                MyDr1.Close()
            End If
        End If

        If ImprimirEnderecoINI = "S" Then
            If txtNomeCliTB1.Text.Trim.ToUpper <> "CONSUMIDOR" Then
                Sql = "Select Rua, Numero, Bairro, CEP, Cidade, Estado,complemento from enderecos where CodCli in(select cliente from Pedidos where número =  ?)"
                cmd = New OleDb.OleDbCommand(Sql, Conexao)
                cmd.Parameters.AddWithValue("?", UltimoPedido1)
                MyDr1 = cmd.ExecuteReader
                If MyDr1.Read Then
                    ' All the fields are joined with commas and then cut into 45-character pieces.
                    ' A 100-character address prints as 1–45, 46–90 and 91–100; the fourth piece
                    ' is empty and skipped. Anything past character 180 is not printed.
                    Dim NomeRua As String = MyDr1("Rua") & "," & MyDr1("Numero") & "," & MyDr1("Bairro") & "," & MyDr1("CEP") & "," & MyDr1("Cidade") & "," & MyDr1("Estado") & "," & MyDr1("complemento")
                    Dim endereco1 As String = Mid(NomeRua, 1, 45)
                    Dim endereco2 As String = Mid(NomeRua, 46, 45)
                    Dim endereco3 As String = Mid(NomeRua, 91, 45)
                    Dim endereco4 As String = Mid(NomeRua, 136, 45)
                    If endereco1.Trim <> "" Then
                        PosicaoDaLinha = PosicaoDaLinha + 15
                        e.Graphics.DrawString(endereco1, FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
                    End If

                    If endereco2.Trim <> "" Then
                        PosicaoDaLinha = PosicaoDaLinha + 15
                        e.Graphics.DrawString(endereco2, FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
                    End If

                    If endereco3.Trim <> "" Then
                        PosicaoDaLinha = PosicaoDaLinha + 15
                        e.Graphics.DrawString(endereco3, FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
                    End If

                    If endereco4.Trim <> "" Then
                        PosicaoDaLinha = PosicaoDaLinha + 15
                        e.Graphics.DrawString(endereco4, FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
                    End If
                End If
                MyDr1.Close()
            End If
        End If

        PosicaoDaLinha = PosicaoDaLinha + 12
        e.Graphics.DrawString(Barra1, FonteBarra, Brushes.Black, 145, PosicaoDaLinha, stringFormat)
        '''' PEDIDO E DATA''''''''''

        PosicaoDaLinha = PosicaoDaLinha + 12
        ' The date and time use the current culture's default formats.
        e.Graphics.DrawString("Pedido :" & UltimoPedido1, FonteBarraR, Brushes.Black, x - 95, PosicaoDaLinha, New StringFormat)
        e.Graphics.DrawString("     Data: " & Today, FonteBarraR, Brushes.Black, 80, PosicaoDaLinha, New StringFormat)
        e.Graphics.DrawString(TimeOfDay, FonteBarraR, Brushes.Black, 200, PosicaoDaLinha, New StringFormat)
        PosicaoDaLinha = PosicaoDaLinha + 12
        e.Graphics.DrawString(Barra1, FonteBarra, Brushes.Black, 144, PosicaoDaLinha, stringFormat)

        PosicaoDaLinha = PosicaoDaLinha + 12
        e.Graphics.DrawString("Produto", FonteA7, Brushes.Black, 5, PosicaoDaLinha, New StringFormat)
        e.Graphics.DrawString("Qte", FonteA7, Brushes.Black, 65, PosicaoDaLinha, New StringFormat)
        e.Graphics.DrawString("Unitário", FonteA7, Brushes.Black, 100, PosicaoDaLinha, New StringFormat)
        e.Graphics.DrawString("Desconto", FonteA7, Brushes.Black, 140, PosicaoDaLinha, New StringFormat)
        e.Graphics.DrawString("Valor", FonteA7, Brushes.Black, 210, PosicaoDaLinha, New StringFormat)
        PosicaoDaLinha = PosicaoDaLinha + 12
        e.Graphics.DrawString(Barra1, FonteBarra, Brushes.Black, 144, PosicaoDaLinha, stringFormat)
        '''' 'ITENS DO PEDIDO A SER IMPRESSO DB        '''' 
        LinhasPorPagina = (e.MarginBounds.Height / FonteBarra.GetHeight(e.Graphics))

        ' This fixed 88 replaces the value computed from the page height just above.
        LinhasPorPagina = 88
        ' The count starts at 10 and each item adds 2, or 3 when its description wraps. With
        ' single-row items the page ends after 39 of them: 10 + 2 × 39 = 88.
        LinhaAtual = 10
        paginaAtual = 1
        ' TDesconto restarts on every page, but TCompra keeps accumulating across pages.
        TDesconto = 0.0
        ' leio os itens que estão no banco de dados para serem impressos
        Fonte7Negrito = New Font("Arial", 7, FontStyle.Bold)
        Fonte10Negrito = New Font("Arial", 10, FontStyle.Bold)
        Fonte7 = New Font("Arial", 7, FontStyle.Bold)
        FonteTamanhoA6 = New Font("Arial", 6)
        FonteTamanhoA7 = New Font("Arial", 7)


        ' AndAlso tests the page limit first, so no row is read and lost when the page is already
        ' full.
        Do While LinhaAtual < LinhasPorPagina AndAlso MyDR.Read()
            ' This count goes down for every row read, including discount rows.
            ContaItensDoPedido = ContaItensDoPedido - 1

            Produto = MyDR("produto")
            Descrição = MyDR("descrição")
            Qte = MyDR("qte")
            Unitário = MyDR("Valor")
            Desconto = MyDR("Desconto")
            Vendedor = MyDR("Vendedor")
            Cliente = MyDR("nome")

            ' Rows described as "DESCONTO" are not drawn or totalled, but they still use 2 line
            ' units of the page.
            If Trim(Descrição).ToUpper <> "DESCONTO" Then
                If ImprimirReferênciaINI = "S" Then
                    PosicaoDaLinha = PosicaoDaLinha + 12
                    e.Graphics.DrawString("Referência:", FonteA7, Brushes.Black, 5, PosicaoDaLinha, New StringFormat)
                    e.Graphics.DrawString((Referencia.ToString), FonteA7, Brushes.Black, x - 30, PosicaoDaLinha, New StringFormat)
                End If
                PosicaoDaLinha = PosicaoDaLinha + 12
                ' The description wraps at 38 characters. The second part prints only if it is
                ' non-blank, and text past character 76 is dropped.
                e.Graphics.DrawString(Mid(Descrição, 1, 38).ToString, FonteA7, Brushes.Black, x - 95, PosicaoDaLinha, New StringFormat)
                If Mid(Descrição, 39, 38).Trim <> "" Then
                    PosicaoDaLinha = PosicaoDaLinha + 12
                    LinhaAtual += 1
                    e.Graphics.DrawString(Mid(Descrição, 39, 38).ToString, FonteA7, Brushes.Black, x - 95, PosicaoDaLinha, New StringFormat)
                End If

                PosicaoDaLinha = PosicaoDaLinha + 12
                e.Graphics.DrawString(Produto.ToString, FonteA7, Brushes.Black, x - 95, PosicaoDaLinha, New StringFormat)
                e.Graphics.DrawString(Qte.ToString, FonteA7, Brushes.Black, 87, PosicaoDaLinha, stringFormat2)
                e.Graphics.DrawString(Format(CDbl(Unitário), "###,##0.00"), FonteA7, Brushes.Black, 140, PosicaoDaLinha, stringFormat2)
                e.Graphics.DrawString(Format(CDbl(Desconto), "###,##0.00"), FonteA7, Brushes.Black, 195, PosicaoDaLinha, stringFormat2)
                ' Line value = quantity × unit − discount. For example, 3 × 2.50 − 1.00 = 6.50.
                ' The group and decimal separators follow the current culture.
                e.Graphics.DrawString(Format(Qte * Unitário - Desconto, "###,##0.00").ToString, FonteA7, Brushes.Black, 245, PosicaoDaLinha, stringFormat2)

                ' The total comes from the row's "total" column, not from the value drawn above.
                ' FormatNumber rounds the running sum to 2 decimals.
                TCompra = FormatNumber(TCompra + MyDR("total"), 2) 'acumula o total da compra
                TDesconto = TDesconto + Desconto

            End If

            LinhaAtual += 2
        Loop
        ' paginaAtual is set back to 1 at the start of each call, so this increment does not carry
        ' to the next page.
        paginaAtual += 1

        ' verifica se há mais linhas a serem impressas se há soma mais um
        If LinhaAtual >= LinhasPorPagina Then
            ' PrintDocument calls the handler again for the next page, which repeats the header
            ' and continues with the next unread rows of MyDR. If the last item exactly fills the
            ' page, an extra page with only the header and column titles is printed.
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

    Private Sub End_Print(ByVal sender As Object, ByVale As System.Drawing.Printing.PrintEventArgs)
    End Sub

    ''' <summary>
    ''' Continues from the current PosicaoDaLinha instead of resetting it. HasMorePages is never
    ''' set, so the output stays on a single page.
    ''' </summary>
    Private Sub imprimecupom_PrintPageResumo(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Single = e.MarginBounds.Left
        Dim y As Single = e.MarginBounds.Top
        Dim r As Single = e.MarginBounds.Right
        Dim b As Single = e.MarginBounds.Bottom
        'Categorias para formatação

        Dim stringFormat As New StringFormat(StringFormat.GenericDefault)
        stringFormat.Alignment = StringAlignment.Center

        Dim stringFormat3 As New StringFormat(StringFormat.GenericDefault)
        stringFormat3.Alignment = StringAlignment.Near
        Dim stringFormat2 As New StringFormat(StringFormat.GenericDefault)
        stringFormat2.Alignment = StringAlignment.Far

        'Canetas e auxiliares
        Dim drawPen As New Pen(Color.Black, 1.0F)
        Dim Fonte7Negrito As New Font("Arial", 7, FontStyle.Bold)
        Dim Fonte10Negrito As New Font("Arial", 10, FontStyle.Bold)
        Dim Fonte7 As New Font("Arial", 7, FontStyle.Bold)
        Dim FonteTamanhoA6 As New Font("Arial", 6)
        Dim FonteTamanhoA7 As New Font("Arial", 7)
        Dim FonteBarra As New Font("Lucida Sans Unicode", 8)
        Dim FonteBarraR As New Font("Lucida Sans Unicode", 7)
        Dim Barra1 As String = "--------------------------------------------"


        PosicaoDaLinha = PosicaoDaLinha + 15
        e.Graphics.DrawString(Barra1, FonteBarra, Brushes.Black, 145, PosicaoDaLinha, stringFormat)
        ' The salesperson is taken from the combo box text, with the current time printed at x =
        ' 190.
        If ImprimeVendedorINI = "S" Then
            PosicaoDaLinha = PosicaoDaLinha + 12
            e.Graphics.DrawString("Vendedor(a) :  " & cboxVendedorTB1.Text, FonteBarra, Brushes.Black, 5, PosicaoDaLinha, New StringFormat)
            e.Graphics.DrawString(TimeOfDay, FonteBarra, Brushes.Black, 190, PosicaoDaLinha, New StringFormat)
        End If
        ' Clears both totals without printing them, so the next item print starts its sums from
        ' zero.
        TDesconto = 0
        TCompra = 0
        PosicaoDaLinha = PosicaoDaLinha + 12
        e.Graphics.DrawString(Barra1, FonteBarra, Brushes.Black, 145, PosicaoDaLinha, stringFormat)

        If Fu_le_Meuini("Pedido", "CabRod1", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            e.Graphics.DrawString(Fu_le_Meuini("Pedido", "CabRod1", 50), FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
        End If

        If Fu_le_Meuini("Pedido", "CabRod2", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            e.Graphics.DrawString(Fu_le_Meuini("Pedido", "CabRod2", 50), FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
        End If

        If Fu_le_Meuini("Pedido", "CabRod3", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            e.Graphics.DrawString(Fu_le_Meuini("Pedido", "CabRod3", 50), FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
        End If

        If Fu_le_Meuini("Pedido", "CabRod4", 50).Trim <> "" Then
            PosicaoDaLinha = PosicaoDaLinha + 15
            e.Graphics.DrawString(Fu_le_Meuini("Pedido", "CabRod4", 50), FonteBarra, Brushes.Black, 5, PosicaoDaLinha, stringFormat3)
        End If

        PosicaoDaLinha = PosicaoDaLinha + 15
        e.Graphics.DrawString(Barra1, FonteBarra, Brushes.Black, 145, PosicaoDaLinha, stringFormat)


    End Sub

    Private Sub ImpressãoEpsonLX()
    End Sub

End Class
