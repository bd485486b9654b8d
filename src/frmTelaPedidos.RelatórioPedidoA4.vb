' Builds a single PDF of sales orders from the filters on FrmRelatóriosPedidos, then saves it
' under the application folder and opens it. The filter controls become a text fragment of extra
' SQL conditions, which goes to Opedidos with either a date range or an order-number range. Each
' returned order gets its own A4 pages, laid out in millimetres with Root.Reports: a company
' header, a customer box filled from lookups on Conexao, item rows that break onto new pages at
' 286 mm, and a totals and signature block. Many form-level variables (Sql, cmd, MyDR and the
' i-prefixed customer fields) are overwritten for every order, and the following lookups read
' them. Conexao is opened on demand for the lookups and closed after each order's item rows.
Imports Pedidos.Model
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math
Imports Root.Reports

Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gathers every order that matches the filters into one report, so a single call can produce
    ''' hundreds of pages. The count is capped at 500 orders further down.
    ''' </summary>
    Public Sub ImprimindoRelatórioPedidoA4()
        Dim Texto As String = ""

        ConexaoGarmevio = New OleDbConnection(ConnectionString)

        ' The printer dialog only opens when SelecionarImpressora is "S". Its result does not
        ' change anything below: the PDF is built and opened in every case.
        If SelecionarImpressora = "S" Then
            ImprimeCupomDialog.ShowDialog()
        End If
        ' StrSQL collects extra conditions, and each one starts with " and ". The query methods
        ' add the fragment after a condition of their own. For example, client 12 and product 5
        ' give " and cliente=12 and produto=5".
        Dim StrSQL As String = ""

        ' Val returns 0 for blank or non-numeric text, so an empty box adds no client condition.
        ' The same holds for the product box below.
        If Val(FrmRelatóriosPedidos.txtCodCli.Text) > 0 Then
            StrSQL = " and cliente=" & Val(FrmRelatóriosPedidos.txtCodCli.Text)
        End If

        If Val(FrmRelatóriosPedidos.TxtProduto.Text) > 0 Then
            StrSQL = StrSQL & " and produto=" & Val(FrmRelatóriosPedidos.TxtProduto.Text.Trim)
        End If

        ' A combo whose selected value is not greater than 0 adds no condition. That value stands
        ' for "all" vendors here, and the same rule applies to region and carrier.
        If FrmRelatóriosPedidos.ComboVendedor.SelectedValue > 0 Then
            StrSQL = StrSQL & " and vendedor=" & FrmRelatóriosPedidos.ComboVendedor.SelectedValue
        End If

        If FrmRelatóriosPedidos.ComboRegião.SelectedValue > 0 Then
            ' The region condition adds a join from pedidos to clientes by itself. It only works
            ' if the query that receives StrSQL lists the clientes table in its FROM clause.
            StrSQL = StrSQL & " and pedidos.cliente=clientes.codigocliente and clientes.regiao =" & FrmRelatóriosPedidos.ComboRegião.SelectedValue
        End If

        If FrmRelatóriosPedidos.ComboTransportadora.SelectedValue > 0 Then
            StrSQL = StrSQL & " and transporte=" & FrmRelatóriosPedidos.ComboTransportadora.SelectedValue
        End If

        ' The test looks at the typed Text, but the condition uses SelectedValue wrapped in
        ' quotes. The stored column is therefore compared as text.
        If FrmRelatóriosPedidos.ComboTipo.Text.Trim <> "" Then
            StrSQL = StrSQL & " and tipopedido='" & FrmRelatóriosPedidos.ComboTipo.SelectedValue & "'"
        End If

        If FrmRelatóriosPedidos.ComboStatus.Text <> "" Then
            StrSQL = StrSQL & " and statuspedido='" & FrmRelatóriosPedidos.ComboStatus.SelectedValue & "'"
        End If
        Dim DataInicial As String
        Dim DataFinal As String

        ' The dates are turned into yyyy/mm/dd by cutting up ToShortDateString at fixed positions
        ' 7, 4 and 1. This assumes a dd/mm/yyyy short date with two-digit day and month. Under any
        ' other culture format the pieces end up in the wrong places.
        DataInicial = Mid(FrmRelatóriosPedidos.PeríodoInicial.Value.ToShortDateString, 7, 4) & "/" & Mid(FrmRelatóriosPedidos.PeríodoInicial.Value.ToShortDateString, 4, 2) & "/" & Mid(FrmRelatóriosPedidos.PeríodoInicial.Value.ToShortDateString, 1, 2)
        DataFinal = Mid(FrmRelatóriosPedidos.PeríodoFinal.Value.ToShortDateString, 7, 4) & "/" & Mid(FrmRelatóriosPedidos.PeríodoFinal.Value.ToShortDateString, 4, 2) & "/" & Mid(FrmRelatóriosPedidos.PeríodoFinal.Value.ToShortDateString, 1, 2)

        ' When both boxes are checked, the date range wins over the number range. When neither is
        ' checked, the method stops before it builds any document.
        If FrmRelatóriosPedidos.CheckPeríodo.Checked = True Then
            ListadePedidos = Opedidos.ConsultarListaDePedidosPorData(DataInicial, DataFinal, StrSQL)

        ElseIf FrmRelatóriosPedidos.Checkfaixa.Checked = True Then
            ' The number-range bounds go to the query as raw text from the two text boxes.
            ListadePedidos = Opedidos.ConsultarListaDePedidosPorNúmero(FrmRelatóriosPedidos.TxtPedidoInicial.Text, FrmRelatóriosPedidos.TxtPedidoFinal.Text, StrSQL)


        Else
            MsgBox("Selecionar tipo de filtro.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim Doc As Report
        Dim Times As FontDef, Times2 As FontDef
        Dim x As Integer

        ' A list of Nothing is read as "no matching orders". The method then returns without
        ' changing the cursor or creating a file.
        If ListadePedidos Is Nothing Then
            MsgBox("Não existem pedidos para o filtro informado.", MsgBoxStyle.Critical)

            Exit Sub
        End If

        ' The method refuses more than 500 orders, checked before any page is built, so one run
        ' cannot grow without limit.
        If ListadePedidos.Count > 500 Then
            MsgBox("Número excessivo de pedidos: " & ListadePedidos.Count & ", selecionar período/faixa menor.", MsgBoxStyle.Critical)

            Exit Sub
        End If
        ' The wait cursor stays on until the end of the method, where it is set back to Default
        ' after the PDF is saved and opened.
        Me.Cursor = Cursors.WaitCursor

        ' The report is rendered by PdfFormatter. Times holds Arial, while Times2 holds the
        ' standard Times Roman font that the three Courier-named sizes use.
        Doc = New Report(New PdfFormatter)
        Times = New FontDef(Doc, "Arial")
        Times2 = New FontDef(Doc, FontDef.StandardFont.TimesRoman)

        Dim ProdUnitario As Decimal
        ' FontPropMM sizes are in millimetres, so 2.0 here is the text height used for most
        ' labels.
        Dim Times810 As New FontPropMM(Times, 2.0#)
        Dim Times1014 As New FontPropMM(Times, 4)
        Times1014.bBold = True
        Dim TimesClientes As New FontPropMM(Times, 2.0#)
        TimesClientes.bBold = True
        Dim a_pen As New PenPropMM(Doc, 0.2, Color.Black)
        Dim a_red As New PenPropMM(Doc, 0.4, Color.Black)
        Dim Linha As String = "------------------------------------------------------------------------------------------------------------------------------------------------------------------"
        Dim Courier12 As New FontPropMM(Times2, 1.8)
        Dim Courier15 As New FontPropMM(Times2, 2.5)
        Dim Courier18 As New FontPropMM(Times2, 3.2)

        '   ****************************************************************
        '   * Iniciando Impressão
        '   ****************************************************************
        Dim Pagina As Integer
        ' Pular_Linha is the vertical position in mm where the next item row is drawn. Pagina
        ' counts the pages printed so far for the current order.
        Dim Pular_Linha As Integer
        Dim Endereco As String
        ' ConexaoEmpresa is only replaced and opened when it is closed, so an already open company
        ' connection is reused.
        If ConexaoEmpresa.State = ConnectionState.Closed Then
            ConexaoEmpresa = New OleDbConnection(ConnectionStringEmpresa)
            ConexaoEmpresa.Open()
        End If

        ' Every order starts on a fresh Page with Pagina reset to 0, so page numbers restart for
        ' each order inside the one PDF.
        For x = 0 To ListadePedidos.Count - 1
            Dim Pag As New Page(Doc)
            Pagina = 0
            Pular_Linha = 41
            ' Dir returns an empty string when the file is missing, so the logo is simply left out
            ' when Imagens\Logo.jpg does not exist.
            If Dir(App_Path() & "\Imagens\Logo.jpg") <> "" Then
                Dim im_path As String = App_Path() & "\Imagens\Logo.jpg"
                Pag.AddCB_MM(30, 20, New RepImageMM(im_path, 50, 20))
            End If

            ' This pads the company name to 50 characters. A 12-character name gets 38 spaces,
            ' a longer name none.
            CodEmpresa = Trim(Empresa.b) & Space(Math.Max(0, 50 - Len(Trim(Empresa.b))))
            ' The header and customer box use fixed y positions. Pular_Linha only starts to matter
            ' at the item list, where it is set to 76.
            Pular_Linha = 10
            Pag.AddCB_MM(5, New RepString(Times1014, Empresa.b))
            Endereco = Trim(Empresa.Endereço) & "," & Trim(Empresa.Numero) & " - " & Trim(Empresa.Bairro) & " - " & Trim(Empresa.Cidade) & " - " & Trim(Empresa.Estado) & " CEP:" & Trim(Empresa.Cep)
            Pag.AddCB_MM(9, New RepString(Times810, Endereco))


            Endereco = "Fone: " & Trim(Empresa.Fone)
            ' EndEntrega is printed after the "e-mail:" label, and only when it is not a database
            ' null.
            If Not IsDBNull(Empresa.EndEntrega) Then
                Endereco = Endereco & " e-mail: " & Trim(Empresa.EndEntrega)
            End If

            Pag.AddCB_MM(12, New RepString(Times810, Endereco))
            Pag.AddCB_MM(18, New RepString(Courier18, "Pedido de Venda"))

            ' The current time and date are printed in the top-right corner each time the report
            ' is generated.
            Pag.AddLT_MM(190, 7, New RepString(Times810, TimeOfDay))
            Pag.AddLT_MM(190, 4, New RepString(Times810, Today))
            Pag.AddLT_MM(5, 20, New RepLineMM(a_pen, 200, 0))

            '*******************************************************************
            '* Box do Pedido
            '*******************************************************************

            Pag.AddLT_MM(5, 22, New RepString(Times810, "Pedido:"))
            Pag.AddLT_MM(110, 22, New RepString(Times810, "Vendedor:"))
            Pag.AddLT_MM(150, 22, New RepString(Times810, "Data:"))

            Pag.AddLT_MM(5, 26, New RepString(Times810, "Cliente:"))
            Pag.AddLT_MM(110, 26, New RepString(Times810, "Fone:"))
            Pag.AddLT_MM(150, 26, New RepString(Times810, "Contato:"))

            Pag.AddLT_MM(5, 30, New RepString(Times810, "Endereço:"))
            Pag.AddLT_MM(150, 30, New RepString(Times810, "Cep:"))
            Pag.AddLT_MM(175, 30, New RepString(Times810, "Estado:"))

            Pag.AddLT_MM(5, 34, New RepString(Times810, "Bairro:"))
            Pag.AddLT_MM(110, 34, New RepString(Times810, "Cidade:"))

            Pag.AddLT_MM(5, 38, New RepString(Times810, "CNPJ:"))
            Pag.AddLT_MM(110, 38, New RepString(Times810, "Inscr.Est:"))

            Pag.AddLT_MM(150, 38, New RepString(Times810, "Representante:"))

            ' The order's fields are copied into shared variables before the lookups. StatusPedido
            ' first holds the TipoPedido code, and the tipopedido lookup below replaces it with
            ' the description.
            iData = ListadePedidos.Item(x).data
            iCvendedor = ListadePedidos.Item(x).vendedor
            iCodCliente = ListadePedidos.Item(x).cliente
            IcodRepresentante = ListadePedidos.Item(x).Representante
            PedidoCliente = ListadePedidos.Item(x).SeuPedido
            ObsPedido = ListadePedidos.Item(x).obs
            StatusPedido = ListadePedidos.Item(x).TipoPedido

            ' The seller's name comes from vendedores by code. When no row matches, "Não
            ' Catalogado" is printed. The representative lookup below follows the same rule.
            Sql = "Select Nome from vendedores where código = " + iCvendedor & ""
            cmd = New OleDbCommand(Sql, Conexao)
            ' Conexao is opened only if it is closed. It then stays open through the lookups and
            ' item rows, and is closed after the items of each order.
            If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                iVendedorNome = MyDR.Item("nome")
            Else
                iVendedorNome = "Não Catalogado"
            End If

            Sql = "Select Nome from vendedores where código = " & IcodRepresentante & ""
            cmd = New OleDbCommand(Sql, Conexao)
            If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                NomeRepresentante = MyDR.Item("Nome")
            Else
                NomeRepresentante = "Não Catalogado"
            End If

            Sql = "Select codigo,tipo from tipopedido where codigo = ?"
            cmd = New OleDbCommand(Sql, Conexao)
            ' If(StatusPedido, "") sends an empty string when the order has no type, so that
            ' lookup falls through to "Não Catalogado".
            cmd.Parameters.AddWithValue("@codigo", If(StatusPedido, ""))
            If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                StatusPedido = Trim(MyDR.Item("tipo"))
            Else
                StatusPedido = "Não Catalogado"
            End If

            ' When no client row matches, iRazaoSocial, iCgcCpf, iRgInscr, iEmail and
            ' CódigoCliente keep whatever values they held before this query.
            Sql = "Select codigocliente,RazaoSocial,CgcCpf,Rg_inscr,Email,classificação from clientes where CodigoCliente = " + iCodCliente & ""
            cmd = New OleDbCommand(Sql, Conexao)
            If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                iRazaoSocial = MyDR.Item("RazaoSocial")
                iCgcCpf = MyDR.Item("CgcCpf")
                iRgInscr = MyDR.Item("rg_inscr")
                iEmail = MyDR.Item("email")
                CódigoCliente = MyDR.Item("codigocliente")
            End If

            ' Only the client's first phone row is used. Without any row, both values become
            ' DBNull, which makes the placeholders below appear.
            Sql = "Select Telefone, Contato from telefones where codcli = " + iCodCliente & ""
            cmd = New OleDbCommand(Sql, Conexao)
            If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                iTelefone = MyDR.Item("Telefone")
                iContato = MyDR.Item("Contato")
            Else
                iTelefone = DBNull.Value
                iContato = DBNull.Value
            End If

            Sql = "Select Rua, Numero, CEP, Estado, Bairro, Cidade,complemento from enderecos where codcli = " + iCodCliente & ""
            cmd = New OleDbCommand(Sql, Conexao)
            If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
            MyDR = cmd.ExecuteReader
            ' When an address row exists, each null column becomes a blank, or 0 for numero. So
            ' the "XXX"-style placeholders below only print when the client has no address row at
            ' all.
            If MyDR.Read = True Then
                If IsDBNull(MyDR.Item("rua")) = True Then
                    iRua = " "
                Else
                    iRua = MyDR.Item("Rua")
                End If

                If IsDBNull(MyDR.Item("numero")) = True Then
                    iNumero = 0
                Else
                    iNumero = MyDR.Item("numero")
                End If

                If IsDBNull(MyDR.Item("CEP")) = True Then
                    iCEP = " "
                Else
                    iCEP = MyDR.Item("CEP")
                End If

                If IsDBNull(MyDR.Item("Estado")) = True Then
                    iEstado = " "
                Else
                    iEstado = MyDR.Item("Estado")
                End If

                If IsDBNull(MyDR.Item("Bairro")) = True Then
                    iBairro = " "
                Else
                    iBairro = MyDR.Item("Bairro")
                End If

                If IsDBNull(MyDR.Item("cidade")) = True Then
                    iCidade = " "
                Else
                    iCidade = MyDR.Item("cidade")
                End If

                If IsDBNull(MyDR.Item("complemento")) = True Then
                    iComplemento = " "
                Else
                    iComplemento = MyDR.Item("complemento")
                End If
            Else
                ' Without an address row the placeholders below are printed.
                iRua = DBNull.Value : iNumero = DBNull.Value : iCEP = DBNull.Value : iEstado = DBNull.Value
                iBairro = DBNull.Value : iCidade = DBNull.Value : iComplemento = DBNull.Value
            End If

            ' The order number is printed with ws_Classificação after a dash.
            Pag.AddLT_MM(21, 22, New RepString(Times810, ListadePedidos.Item(x).número & " - " & ws_Classificação))
            Pag.AddLT_MM(123, 22, New RepString(Times810, iVendedorNome))
            Pag.AddLT_MM(163, 22, New RepString(Times810, iData))

            Pag.AddLT_MM(21, 26, New RepString(Times810, CódigoCliente & " - " & iRazaoSocial))
            ' A missing phone prints the "(xxx)xxxx-xxxx" mask. A missing contact prints an empty
            ' string.
            If IsDBNull(iTelefone) Then Pag.AddLT_MM(120, 26, New RepString(Times810, "(xxx)xxxx-xxxx")) Else Pag.AddLT_MM(120, 26, New RepString(Times810, iTelefone))
            If IsDBNull(iContato) Then Pag.AddLT_MM(162.5, 26, New RepString(Times810, "")) Else Pag.AddLT_MM(162.5, 26, New RepString(Times810, iContato))


            ' This test is true only on the no-row path above, because the reader path always
            ' gives rua and numero a value.
            If IsDBNull(iRua) = True And IsDBNull(iNumero) = True Then
                Pag.AddLT_MM(21, 30, New RepString(Times810, "XXX"))
            Else
                Pag.AddLT_MM(21, 30, New RepString(Times810, Trim(iRua) & ", " & Trim(iNumero) & " " & Trim(iComplemento)))
            End If
            If IsDBNull(iCEP) Then
                Pag.AddLT_MM(157, 30, New RepString(Times810, "_____-___"))
            Else
                Pag.AddLT_MM(157, 30, New RepString(Times810, iCEP))
            End If

            If IsDBNull(iEstado) Then
                Pag.AddLT_MM(185, 30, New RepString(Times810, "XX"))
            Else
                Pag.AddLT_MM(185, 30, New RepString(Times810, iEstado))
            End If

            If IsDBNull(iBairro) Then
                Pag.AddLT_MM(21, 34, New RepString(Times810, "XXX"))
            Else
                Pag.AddLT_MM(21, 34, New RepString(Times810, iBairro))
            End If

            If IsDBNull(iCidade) Then
                Pag.AddLT_MM(120, 34, New RepString(Times810, "XXX"))
            Else
                Pag.AddLT_MM(120, 34, New RepString(Times810, iCidade))
            End If

            ' The CNPJ/CPF is printed as read, with no null placeholder of its own.
            Pag.AddLT_MM(21, 38, New RepString(Times810, iCgcCpf))

            If IsDBNull(iRgInscr) Then
                Pag.AddLT_MM(122, 38, New RepString(Times810, "xx.xxx.xxx-x"))
            Else
                Pag.AddLT_MM(122, 38, New RepString(Times810, iRgInscr))
            End If

            Pag.AddLT_MM(173, 38, New RepString(Times810, NomeRepresentante))

            ' Both branches print the same order-reference and type lines. They differ only in
            ' whether the e-mail text follows its label.
            If IsDBNull(iEmail) Then
                Pag.AddLT_MM(5, 41, New RepString(Times810, "e-mail           "))
                Pag.AddLT_MM(110, 41, New RepString(Times810, "Pedido Cliente: " & PedidoCliente))
                Pag.AddLT_MM(149, 41, New RepString(Times810, " Tipo: " & StatusPedido))
            Else
                Pag.AddLT_MM(5, 41, New RepString(Times810, "e-mail           " & iEmail))
                Pag.AddLT_MM(110, 41, New RepString(Times810, "Pedido Cliente: " & PedidoCliente))
                Pag.AddLT_MM(149, 41, New RepString(Times810, " Tipo: " & StatusPedido))
            End If

            Pag.AddLT_MM(5, 45, New RepString(Times810, "Obs: " & ObsPedido))

            Pag.AddLT_MM(5, 48, New RepLineMM(a_pen, 200, 0))
            Pag.AddLT_MM(4, 51, New RepString(Times810, "Condição Pagto:"))

            ' The region description is joined from regiao and clientes. Nothing is printed when
            ' the client has no matching region. This query runs while Conexao is still open from
            ' the checks above.
            Sql = "SELECT DISTINCt descricao ,codigo from regiao,clientes  "
            Sql = Sql + "WHERE  codigo = clientes.regiao and codigocliente= " & ListadePedidos.Item(x).cliente & ""
            cmd = New OleDbCommand(Sql, Conexao)
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                Pag.AddLT_MM(150, 51, New RepString(Times810, "Região: " & MyDR.Item("descricao")))
            End If

            Pag.AddLT_MM(4, 56, New RepString(Times810, "Tipo de Operação:"))
            Pag.AddLT_MM(4, 61, New RepString(Times810, "Transportadora:"))
            Pag.AddLT_MM(150, 61, New RepString(Times810, "Fone:"))

            '   Imprime Condição de Pagamento
            Sql = "SELECT DISTINCt condições.descrição, pedidos.Condição FROM condições, pedidos  "
            Sql = Sql + "WHERE  pedidos.condição = condições.código And Pedidos.número = " & ListadePedidos.Item(x).número & ""
            cmd = New OleDbCommand(Sql, Conexao)
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                Pag.AddLT_MM(30, 51, New RepString(Times810, MyDR.Item("descrição")))
            End If

            ' The operation description is found the same way. Nothing is printed beside "Tipo de
            ' Operação:" when there is no match.
            Sql = "SELECT DISTINCT operação.descroperação, pedidos.operação FROM operação, pedidos  "
            Sql = Sql + "WHERE  pedidos.operação = operação.códigooperação And Pedidos.número = " & ListadePedidos.Item(x).número & ""
            cmd = New OleDbCommand(Sql, Conexao)
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                Pag.AddLT_MM(31, 56, New RepString(Times810, MyDR.Item("DescrOperação")))
            End If

            ' Unlike the previous two lookups, a missing carrier prints placeholders for both the
            ' name and the phone. A present carrier with a null fone1 leaves the phone blank.
            Sql = "SELECT DISTINCT transportadora.empresa, transportadora.fone1, pedidos.transporte FROM transportadora, pedidos "
            Sql = Sql + "WHERE pedidos.transporte = transportadora.código And Pedidos.número = " & ListadePedidos.Item(x).número & ""
            cmd = New OleDbCommand(Sql, Conexao)
            MyDR = cmd.ExecuteReader
            If MyDR.Read = True Then
                Pag.AddLT_MM(29, 61, New RepString(Times810, MyDR.Item("empresa")))
                If Not IsDBNull(MyDR.Item("fone1")) Then Pag.AddLT_MM(161, 61, New RepString(Times810, MyDR.Item("fone1")))
            Else
                Pag.AddLT_MM(29, 61, New RepString(Times810, "xxxxxx"))
                Pag.AddLT_MM(161, 61, New RepString(Times810, "(xxx)xxxx-xxxx"))
            End If

            Pag.AddLT_MM(5, 66, New RepLineMM(a_pen, 200, 0))
            Pag.AddLT_MM(5, 67, New RepLineMM(a_pen, 200, 0))

            Pag.AddLT_MM(5, 69, New RepString(Courier12, "Qtde"))
            Pag.AddLT_MM(18, 69, New RepString(Courier12, "Código"))
            Pag.AddLT_MM(40, 69, New RepString(Courier12, "Descrição"))
            ' The "ImprimirLocal" setting picks the column heading. The same setting is read again
            ' for each row, so the heading and the row values follow the same choice.
            If UCase(Fu_le_Meuini("Pedido", "ImprimirLocal", 3)) = "S" Then
                Pag.AddLT_MM(140, 69, New RepString(Courier12, "Local"))
            Else
                Pag.AddLT_MM(140, 69, New RepString(Courier12, "NCM"))
            End If

            Pag.AddLT_MM(150, 69, New RepString(Courier12, " "))
            Pag.AddLT_MM(156, 69, New RepString(Courier12, " Valor Unitário"))
            Pag.AddLT_MM(176, 69, New RepString(Courier12, "Desconto"))
            Pag.AddLT_MM(199, 69, New RepString(Courier12, "Total"))

            Pag.AddLT_MM(5, 73, New RepLineMM(a_pen, 200, 0))
            Pag.AddLT_MM(5, 74, New RepLineMM(a_pen, 200, 0))


            ' Item reading needs Conexao open. It may have been closed by the previous order's
            ' cleanup if no earlier check reopened it.
            If Conexao.State = ConnectionState.Closed Then
                If Conexao.State = ConnectionState.Closed Then Conexao.Open()
            End If

            If ws_ordemPedido Is Nothing Then ws_ordemPedido = " produto,estoque_local "

            ' The SQL computes Total per row as qte*valor-desconto. For example, qte 3, valor
            ' 10.00 and desconto 2.00 give 28.00.
            Sql = "SELECT estoque_descrição,descrição,produto,estoque_codbarras,estoque_tabela,valor,qte,desconto, qte*valor-desconto As Total,estoque_local,ncm FROM"
            Sql = Sql + " pedidos,produtos WHERE número = " & ListadePedidos(x).número & "  And produto = estoque_codigo  "
            cmd = New OleDbCommand(Sql, Conexao)
            MyDR = cmd.ExecuteReader
            Pular_Linha = 76
            ' ProdUnitario and DescontoTotal restart at 0 for each order, and the totals block
            ' reads them after the loop.
            ProdUnitario = 0
            DescontoTotal = 0

            While MyDR.Read
                ' A row with a discount and a zero value is a discount-only line: its discount is
                ' added to DescontoTotal, but no row is printed and its quantity is not counted. A
                ' row with zero value and zero discount still prints.
                If MyDR.Item("desconto") > 0 And MyDR.Item("valor") = 0 Then
                    DescontoTotal = DescontoTotal + MyDR.Item("desconto")
                Else
                    If MyDR.Item("desconto") > 0 And MyDR.Item("valor") > 0 Then
                        DescontoTotal = DescontoTotal + MyDR.Item("desconto")
                    End If

                    ' ProdUnitario adds up quantities, not rows. For example, rows with qte 2 and
                    ' 3 give "5 Itens" in the totals.
                    ProdUnitario = ProdUnitario + MyDR.Item("qte")
                    ' The order line's own description is used unless it is null or blank. In that
                    ' case the product's catalogue description takes its place.
                    If IsDBNull(MyDR.Item("descrição")) Then
                        'Descrição Cadastro de Produtos
                        Texto = MyDR.Item("estoque_descrição")
                    Else
                        If MyDR.Item("descrição").trim = "" Then
                            'Descrição Cadastro de Produtos
                            Texto = MyDR.Item("estoque_descrição")
                        Else
                            'Descrição do Pedido
                            Texto = MyDR.Item("descrição")
                        End If
                    End If
                    Dim Produto As String = MyDR.Item("Produto")
                    If IsDBNull(MyDR.Item("estoque_codbarras")) Then
                        CodBarras = ""
                    Else
                        ' The trailing space added here does not affect the blank test below,
                        ' because that test trims the value first.
                        CodBarras = Trim(MyDR.Item("estoque_codbarras")) & " "
                    End If

                    Pag.AddRT_MM(13, Pular_Linha, New RepString(Courier15, MyDR.Item("QTE")))

                    ' With "imprimirbarras" set to "S", the code column shows the five characters
                    ' starting at position 9 of the barcode. Products without a barcode fall back
                    ' to the product code.
                    If UCase(Fu_le_Meuini("Pedido", "imprimirbarras", 3)) = "S" Then
                        If Trim(CodBarras) <> "" Then
                            Pag.AddLT_MM(18, Pular_Linha, New RepString(Courier15, Mid(CodBarras, 9, 5)))
                        Else
                            Pag.AddLT_MM(18, Pular_Linha, New RepString(Courier15, Produto))
                        End If
                    Else
                        Pag.AddLT_MM(18, Pular_Linha, New RepString(Courier15, Produto))
                    End If

                    ' Descriptions are cut to their first 60 characters so they stay inside the
                    ' column before the Local or NCM field.
                    Pag.AddLT_MM(30, Pular_Linha, New RepString(Courier15, Mid(Texto, 1, 60)))

                    If UCase(Fu_le_Meuini("Pedido", "ImprimirLocal", 3)) = "S" Then
                        ' The location description is looked up once per printed row, on a second
                        ' reader that is closed straight away while MyDR keeps reading.
                        Sql = "SELECT código,descrição FROM localização WHERE código =" & MyDR.Item("estoque_local")
                        cmd = New OleDbCommand(Sql, Conexao)
                        MydrLocal = cmd.ExecuteReader
                        If MydrLocal.Read Then
                            Pag.AddRightMM(148, Pular_Linha + 2, New RepString(Courier15, MydrLocal.Item("descrição")))
                        Else
                        End If
                        MydrLocal.Close()
                    Else
                        Pag.AddRightMM(148, Pular_Linha + 2, New RepString(Courier15, MyDR.Item("ncm")))
                    End If

                    ' Money values are right-aligned 2 mm below the row's top, with two decimals
                    ' and grouped thousands. The separators follow the current culture.
                    Pag.AddRightMM(173, Pular_Linha + 2, New RepString(Courier15, Format(MyDR.Item("valor"), "###,##0.00")))
                    Pag.AddRightMM(187, Pular_Linha + 2, New RepString(Courier15, Format(MyDR.Item("desconto"), "###,##0.00")))
                    Pag.AddRightMM(205, Pular_Linha + 2, New RepString(Courier15, Format(MyDR.Item("Total"), "###,##0.00")))

                    ' Each row takes 5 mm. Starting at 76, the first page holds 42 rows before
                    ' Pular_Linha reaches 286 (76 + 42×5). A continuation page starting at 6 holds
                    ' 56 rows (6 + 56×5).
                    Pular_Linha = Pular_Linha + 5

                    ' The equality test works because 76, 6 and 286 all leave the same remainder
                    ' when divided by 5, so the 5 mm steps always land exactly on 286.
                    If Pular_Linha = 286 Then
                        Pag.AddLT_MM(5, 289, New RepLineMM(a_pen, 200, 0))
                        Pagina = Pagina + 1
                        ' Pular_Linha + 6 is 292 here, the same footer height used by the other
                        ' page endings.
                        Pag.AddCB_MM(197, Pular_Linha + 6, New RepString(Times810, "Página. " & Pagina))
                        Pag.AddCB_MM(18, Pular_Linha + 6, New RepString(Times810, "Pedido: " & ListadePedidos.Item(x).número))
                        Pag = New Page(Doc)
                        Pular_Linha = 6
                    End If
                End If
            End While

            ' Conexao is closed after each order. The next order's lookup checks reopen it.
            If Conexao.State = ConnectionState.Open Then Conexao.Close()

            '**********************************************************************
            '* Imprime Fim dos Produtos
            '**********************************************************************

            ' The totals and the signature take 50 mm below the last row; past the page's foot
            ' they go on a new page.
            If Pular_Linha + 50 > 286 Then
                ' For example, after 34 rows on the first page Pular_Linha is 246. Since 246 + 50
                ' = 296 is past 286, the totals move to a new page that starts at 6.
                Pag.AddLT_MM(5, 289, New RepLineMM(a_pen, 200, 0))
                Pagina = Pagina + 1
                Pag.AddCB_MM(197, 292, New RepString(Times810, "Página. " & Pagina))
                Pag.AddCB_MM(18, 292, New RepString(Times810, "Pedido: " & ListadePedidos.Item(x).número))
                Pag = New Page(Doc)
                Pular_Linha = 6
            End If
            Pag.AddLT_MM(5, Pular_Linha + 5, New RepLineMM(a_pen, 200, 0))
            Pag.AddRightMM(188, Pular_Linha + 9, New RepString(Courier15, "SubTotal    R$ "))
            Pag.AddRightMM(188, Pular_Linha + 13, New RepString(Courier15, "Descontos    R$ "))
            Pag.AddRightMM(188, Pular_Linha + 17, New RepString(Courier15, "Total     R$ "))
            ' The subtotal adds the summed line discounts back onto the order's net value. For
            ' example, valor 90.00 with DescontoTotal 10.00 prints 100.00. The discount row below
            ' shows the same DescontoTotal, so SubTotal less Descontos is the Total.
            Pag.AddRightMM(205, Pular_Linha + 9, New RepString(Courier15, Format(ListadePedidos.Item(x).valor + DescontoTotal, "###,##0.00")))
            Pag.AddRightMM(205, Pular_Linha + 13, New RepString(Courier15, Format(DescontoTotal, "###,##0.00")))
            Pag.AddRightMM(205, Pular_Linha + 17, New RepString(Courier15, Format(ListadePedidos.Item(x).valor, "###,##0.00")))
            ' The item count is printed left of the totals, on the SubTotal line.
            Pag.AddRightMM(156, Pular_Linha + 9, New RepString(Courier15, ProdUnitario & " Itens"))
            Pag.AddLT_MM(5, Pular_Linha + 20, New RepLineMM(a_pen, 200, 0))
            ' The signature block repeats the client name and the state registration read from the
            ' clients table.
            Pag.AddLT_MM(5, Pular_Linha + 22, New RepString(Courier15, "Cliente: " & iRazaoSocial))
            Pag.AddLT_MM(5, Pular_Linha + 27, New RepString(Courier15, "RG: " & iRgInscr))

            Pag.AddLT_MM(5, Pular_Linha + 45, New RepLineMM(a_pen, 80, 0))
            Pag.AddLT_MM(5, Pular_Linha + 50, New RepString(Courier15, "ASSINATURA E NOME LEGÍVEL DO CLIENTE"))

            ' Every order's last page gets the closing rule and footer. Pagina is increased first,
            ' so a single-page order shows page 1.
            Pag.AddLT_MM(5, 289, New RepLineMM(a_pen, 200, 0))
            Pagina = Pagina + 1

            Pag.AddCB_MM(197, 292, New RepString(Times810, "Página. " & Pagina))
            Pag.AddCB_MM(18, 292, New RepString(Times810, "Pedido: " & ListadePedidos.Item(x).número))
        Next
        Try
            ' The file name holds the machine name, so each workstation overwrites its own earlier
            ' report. Process.Start opens it with the program registered for .pdf files.
            Doc.Save(App_Path() & "\pedidos-" & Environment.MachineName & ".pdf")
            System.Diagnostics.Process.Start(App_Path() & "\pedidos-" & Environment.MachineName & ".pdf")
        Catch ex As Exception
            ' A failure while saving or opening shows Err.Description, which holds the caught
            ' exception's message.
            MsgBox("Erro Durante Visualização do Pedido, Verificar Instalação do Adobe Reader: " & Err.Description)
        End Try

        ' Conexao is closed again in case it is still open after the loop, for example when the
        ' list had no orders.
        If Conexao.State = ConnectionState.Open Then Conexao.Close()

        ' The cursor set at the start of the build goes back to Default once the file has been
        ' handed to the viewer.
        Me.Cursor = Cursors.Default
    End Sub

End Class
