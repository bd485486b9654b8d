' Builds an A4 quotation as a PDF with the Root.Reports library and opens it in the system's
' default viewer. One method draws the company header from the empresa database. It then reads the
' quotation, its order type, customer, phone, address and carrier from the main connection, and
' draws one row per item, starting a new page when the rows reach the foot. A totals query and a
' signature block close the last page, which is saved under the application folder. Values read
' along the way go into variables not declared in the method, so they stay set after it returns.
Imports System.Data.OleDb

Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions are in millimetres. y grows down the page, from the header near 5 mm to the footer
    ''' at 292 mm, and every vertical test below, including the page breaks against 286, depends on
    ''' that scale.
    ''' </summary>
    Public Sub ImprimindoOrçamentoA4()
        Dim AvulsoEmpresa As String

        ' The printer dialog is shown when the flag is "S", before the empty-grid test, so it
        ' appears even when nothing is printed afterwards.
        If SelecionarImpressora = "S" Then
            ImprimeCupomDialog.ShowDialog()
        End If

        ' Only the grid's row count is checked; the printed items come from the database, not from
        ' the grid. With no rows, no PDF is built or opened.
        If DataGridviewPedido1.Rows.Count = 0 Then
            Exit Sub

        End If

        ' One report object collects every page, and the PdfFormatter makes Save at the end write
        ' it out as PDF.
        Dim report As Root.Reports.Report = New Root.Reports.Report(New Root.Reports.PdfFormatter())

        Dim page1 As New Root.Reports.Page(report)
        Dim lArial As New Root.Reports.FontDef(report, "Arial")

        ' Font sizes are in millimetres whatever the names suggest: 2 mm for header text and 4 mm
        ' bold for the company name. The Courier sizes below use 1.8 mm for table headings, 2.5 mm
        ' for rows and totals, and 3.2 mm for the title.
        Dim lArialNormal6 As New Root.Reports.FontPropMM(lArial, 2)
        Dim lArialBold8 As New Root.Reports.FontPropMM(lArial, 4)
        lArialBold8.bBold = True

        Dim lArialitem As New Root.Reports.FontPropMM(lArial, 2)
        lArialitem.bBold = True



        ' Pen widths are 0.2 mm and 0.4 mm; the thinner pen draws every rule on the page.
        Dim working_pen As Root.Reports.PenPropMM = New Root.Reports.PenPropMM(report, 0.2, Color.Black) 'Define uma Caneta
        Dim scama As Root.Reports.PenPropMM = New Root.Reports.PenPropMM(report, 0.4, Color.Black)

        Dim f1 As New Root.Reports.FontDef(report, Root.Reports.FontDef.StandardFont.Courier)


        Dim lCourierNormal As Root.Reports.FontProp = New Root.Reports.FontPropMM(f1, 1.8)
        Dim lCourieritem As Root.Reports.FontProp = New Root.Reports.FontPropMM(f1, 2.5)
        Dim lCourierTot As Root.Reports.FontProp = New Root.Reports.FontPropMM(f1, 3.2)

        Dim y As Integer
        Dim NúmeroDoOrçamento As String

        Dim QT As Decimal

        Dim PageCounter As Integer
        Dim CaminhoDocALT As String

        PageCounter = 0

        ' Dir finds no match when the file is absent, so the 50 by 20 mm logo is added only when
        ' Imagens\Logo.jpg exists under the application folder.
        If Dir(App_Path() & "\Imagens\Logo.jpg") <> "" Then
            Dim CaminhoLogo As String
            CaminhoLogo = App_Path() & "\Imagens\Logo.jpg"
            page1.AddCB_MM(30, 20, New Root.Reports.RepImageMM(CaminhoLogo, 50, 20))
        End If
        y = 41

        Dim Enderecoempresa As String

        ' Company data comes from its own connection. A new connection is opened here if the old
        ' one is closed, and it is closed again once the header is drawn.
        If ConexaoEmpresa.State = ConnectionState.Closed Then
            ConexaoEmpresa = New OleDbConnection(ConnectionStringEmpresa)
            ConexaoEmpresa.Open()
        End If


        ' Only the company row with código 1 is read; its fields feed CodEmpresa and the three
        ' header lines below.
        Sql = "select * from empresa where código=1"
        cmd = New OleDbCommand(Sql, ConexaoEmpresa)
        MyDrEmpresa = cmd.ExecuteReader

        If MyDrEmpresa.Read Then
            ' Pads the company name to 50 characters, so a 4-character name gets 46 trailing
            ' spaces. A longer name gets none.
            CodEmpresa = Trim(MyDrEmpresa("Empresa")) & Space(Math.Max(0, 50 - Len(Trim(MyDrEmpresa("Empresa")))))
        End If

        y = 10

        page1.AddCB_MM(5, New Root.Reports.RepString(lArialBold8, MyDrEmpresa("Empresa")))

        ' Street, number, district, city, state and CEP are each trimmed and joined into one
        ' address line for the 2 mm font.
        Enderecoempresa = Trim(MyDrEmpresa("endereço")) & "," & Trim(MyDrEmpresa("numero")) & " - " & Trim(MyDrEmpresa("bairro")) & " - " & Trim(MyDrEmpresa("cidade")) & " - " & Trim(MyDrEmpresa("estado")) & " CEP:" & Trim(MyDrEmpresa("cep"))
        page1.AddCB_MM(9, New Root.Reports.RepString(lArialNormal6, Enderecoempresa))
        AvulsoEmpresa = "Fone: " & Trim(MyDrEmpresa("Fone"))
        ' The text printed after "e-mail:" comes from the EndEntrega column, and it is appended
        ' only when that column is not null.
        If Not IsDBNull(MyDrEmpresa("EndEntrega")) Then
            AvulsoEmpresa = AvulsoEmpresa & " e-mail: " & Trim(MyDrEmpresa("EndEntrega"))
        End If

        page1.AddCB_MM(12, New Root.Reports.RepString(lArialNormal6, AvulsoEmpresa))

        page1.AddCB_MM(18, New Root.Reports.RepString(lCourierTot, "Orçamento "))

        ' Time and date go at the right edge, 3 mm apart, converted to text with the current
        ' culture's formats.
        page1.AddLT_MM(190, 7, New Root.Reports.RepString(lArialNormal6, TimeOfDay))
        page1.AddLT_MM(190, 4, New Root.Reports.RepString(lArialNormal6, Today))

        If ConexaoEmpresa.State = ConnectionState.Open Then ConexaoEmpresa.Close()
        page1.AddLT_MM(5, 20, New Root.Reports.RepLineMM(working_pen, 200, 0))

        ' Labels sit in three columns at 5, 90 and 150 mm, on rows 4 mm apart. Their values are
        ' drawn later at 21, 107 and 163 mm, once the quotation and customer have been read.
        page1.AddLT_MM(5, 22, New Root.Reports.RepString(lArialNormal6, "Número:"))
        page1.AddLT_MM(90, 22, New Root.Reports.RepString(lArialNormal6, "Vendedor:"))
        page1.AddLT_MM(150, 22, New Root.Reports.RepString(lArialNormal6, "Data:"))
        page1.AddLT_MM(5, 26, New Root.Reports.RepString(lArialNormal6, "Cliente:"))
        page1.AddLT_MM(90, 26, New Root.Reports.RepString(lArialNormal6, "Fone:"))
        page1.AddLT_MM(150, 26, New Root.Reports.RepString(lArialNormal6, "Contato:"))
        page1.AddLT_MM(5, 30, New Root.Reports.RepString(lArialNormal6, "Endereço:"))
        page1.AddLT_MM(90, 30, New Root.Reports.RepString(lArialNormal6, "Cep:"))
        page1.AddLT_MM(150, 30, New Root.Reports.RepString(lArialNormal6, "Estado:"))
        page1.AddLT_MM(5, 34, New Root.Reports.RepString(lArialNormal6, "Bairro:"))
        page1.AddLT_MM(90, 34, New Root.Reports.RepString(lArialNormal6, "Cidade:"))
        page1.AddLT_MM(5, 38, New Root.Reports.RepString(lArialNormal6, "CNPJ:"))
        page1.AddLT_MM(90, 38, New Root.Reports.RepString(lArialNormal6, "Inscr.Est:"))
        page1.AddLT_MM(150, 38, New Root.Reports.RepString(lArialNormal6, "Representante:"))

        ' NúmeroDoOrçamento is set only when the order tab can take focus. An empty number box falls back
        ' to UltimoOrçamento1.
        If tbPedido1.CanFocus Then
            If txtPedNumTB1.Text = "" Then
                NúmeroDoOrçamento = UltimoOrçamento1
            Else
                NúmeroDoOrçamento = txtPedNumTB1.Text
            End If

        End If

        ' OleDb binds parameters by position, so the "?" name does not matter. The same quotation
        ' number is bound again in the carrier, item and total queries.
        Sql = "Select * from orçamentos where número = ?"
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        cmd.Parameters.AddWithValue("?", NúmeroDoOrçamento)
        If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
        MyDR = cmd.ExecuteReader

        ' When no quotation matches, the fields below keep whatever values they held from an
        ' earlier call.
        If MyDR.Read Then
            iData = MyDR("data")

            iCvendedor = MyDR("vendedor")
            iCodCliente = MyDR("cliente")
            ObsPedido = MyDR("Obs")
            PedidoCliente = MyDR("anotação3")
            DataEntregaOrçamento = Trim(MyDR("prazo"))
            StatusPedido = MyDR("label22")

        End If
        ' The seller printed is the vendedor column as stored, with no lookup of a name.
        iVendedorNome = iCvendedor

        ' The label22 column holds a tipopedido code. The matching tipo text replaces it, or "Não
        ' Catalogado" when no row matches.
        Sql = "Select codigo,tipo from tipopedido where codigo = ?"
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        cmd.Parameters.AddWithValue("?", StatusPedido)
        If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
        MyDR = cmd.ExecuteReader

        If MyDR.Read Then
            StatusPedido = Trim(MyDR("tipo"))
        Else
            StatusPedido = "Não Catalogado"
        End If

        ' The customer fields read here feed both the header and the signature block at the foot.
        Sql = "Select codigocliente,RazaoSocial,CgcCpf,Rg_inscr,Email from clientes where CodigoCliente = ?"
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        cmd.Parameters.AddWithValue("?", iCodCliente)
        If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
        MyDR = cmd.ExecuteReader

        If MyDR.Read Then
            iRazaoSocial = MyDR("RazaoSocial")
            iCgcCpf = MyDR("CgcCpf")
            iRgInscr = MyDR("rg_inscr")
            iEmail = MyDR("email")
            CódigoCliente = MyDR("codigocliente")

        End If

        ' Only the first phone row for the customer is used. With none, both values become DBNull,
        ' so the header prints the phone placeholder and an empty contact.
        Sql = "Select Telefone, Contato from telefones where codcli = ?"
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        cmd.Parameters.AddWithValue("?", iCodCliente)
        If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
        MyDR = cmd.ExecuteReader

        If MyDR.Read Then
            iTelefone = MyDR("Telefone")
            iContato = MyDR("Contato")
        Else
            iTelefone = DBNull.Value
            iContato = DBNull.Value
        End If

        ' Address values are set in one of three ways. Customer code 0 gives empty strings. No
        ' address row gives single spaces and also clears name, phone and contact. A real row
        ' copies the columns, nulls included.
        Sql = "Select Rua, Numero, CEP, Estado, Bairro, Cidade,complemento from enderecos where codcli = ?"
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        cmd.Parameters.AddWithValue("?", iCodCliente)
        If Conexao.State = ConnectionState.Closed Then cmd.Connection.Open()
        MyDR = cmd.ExecuteReader

        If MyDR.Read Then
            If iCodCliente = 0 Then
                iRua = ""
                iNumero = ""
                iCEP = ""
                iEstado = ""
                iBairro = ""
                iCidade = ""
                iComplemento = ""
            Else
                iRua = MyDR("Rua")
                iNumero = MyDR("numero")
                iCEP = MyDR("CEP")
                iEstado = MyDR("Estado")
                iBairro = MyDR("Bairro")
                iCidade = MyDR("cidade")
                iComplemento = MyDR("complemento")
            End If
        Else
            ' These are strings, not DBNull, so the IsDBNull tests below print blanks for this
            ' case rather than placeholders; the same holds for phone and contact.
            iRua = " "
            iNumero = " "
            iCEP = " "
            iEstado = " "
            iBairro = " "
            iCidade = " "
            iComplemento = " "
            iRazaoSocial = ""
            iTelefone = ""
            iContato = ""
        End If
        page1.AddLT_MM(21, 22, New Root.Reports.RepString(lArialNormal6, NúmeroDoOrçamento))
        page1.AddLT_MM(107, 22, New Root.Reports.RepString(lArialNormal6, iVendedorNome))
        page1.AddLT_MM(163, 22, New Root.Reports.RepString(lArialNormal6, iData))
        page1.AddLT_MM(21, 26, New Root.Reports.RepString(lArialNormal6, CódigoCliente & " - " & iRazaoSocial))
        ' Placeholders appear only for database nulls. A customer with no telefones row but an
        ' address row prints "(xxx)xxxx-xxxx", while one with neither row prints an empty phone.
        If IsDBNull(iTelefone) Then
            page1.AddLT_MM(107, 26, New Root.Reports.RepString(lArialNormal6, "(xxx)xxxx-xxxx"))
        Else
            page1.AddLT_MM(107, 26, New Root.Reports.RepString(lArialNormal6, iTelefone))
        End If

        If IsDBNull(iContato) Then
            page1.AddLT_MM(162.5, 26, New Root.Reports.RepString(lArialNormal6, ""))
        Else
            page1.AddLT_MM(162.5, 26, New Root.Reports.RepString(lArialNormal6, iContato))
        End If
        ' The "XXX" placeholder needs both street and number to be null; if only one of them is
        ' null, the joined line is printed instead.
        If IsDBNull(iRua) And IsDBNull(iNumero) Then
            page1.AddLT_MM(21, 30, New Root.Reports.RepString(lArialNormal6, "XXX"))
        Else
            page1.AddLT_MM(21, 30, New Root.Reports.RepString(lArialNormal6, Trim(iRua & "") & ", " & Trim(iNumero & "") & " " & Trim(iComplemento & "")))
        End If
        If IsDBNull(iCEP) Then
            page1.AddLT_MM(107, 30, New Root.Reports.RepString(lArialNormal6, "_____-___"))
        Else
            page1.AddLT_MM(107, 30, New Root.Reports.RepString(lArialNormal6, iCEP))
        End If

        If IsDBNull(iEstado) Then
            page1.AddLT_MM(163, 30, New Root.Reports.RepString(lArialNormal6, "XX"))
        Else
            page1.AddLT_MM(163, 30, New Root.Reports.RepString(lArialNormal6, iEstado))
        End If


        If IsDBNull(iBairro) Then
            page1.AddLT_MM(21, 34, New Root.Reports.RepString(lArialNormal6, "XXX"))
        Else
            page1.AddLT_MM(21, 34, New Root.Reports.RepString(lArialNormal6, iBairro))

        End If

        If IsDBNull(iCidade) Then
            page1.AddLT_MM(107, 34, New Root.Reports.RepString(lArialNormal6, "XXX"))
        Else
            page1.AddLT_MM(107, 34, New Root.Reports.RepString(lArialNormal6, iCidade))
        End If
        page1.AddLT_MM(21, 38, New Root.Reports.RepString(lArialNormal6, iCgcCpf))
        If IsDBNull(iRgInscr) Then
            page1.AddLT_MM(107, 38, New Root.Reports.RepString(lArialNormal6, "xx.xxx.xxx-x"))
        Else
            page1.AddLT_MM(107, 38, New Root.Reports.RepString(lArialNormal6, iRgInscr))
        End If

        page1.AddLT_MM(173, 38, New Root.Reports.RepString(lArialNormal6, NomeRepresentante))
        ' Without an e-mail, "Pedido Cliente" moves left to 89 mm.
        If IsDBNull(iEmail) Then
            page1.AddLT_MM(5, 41, New Root.Reports.RepString(lArialNormal6, "e-mail   : "))
            page1.AddLT_MM(89, 41, New Root.Reports.RepString(lArialNormal6, " Pedido Cliente: " & PedidoCliente))
            page1.AddLT_MM(149, 41, New Root.Reports.RepString(lArialNormal6, " Tipo: " & StatusPedido))
        Else
            page1.AddLT_MM(5, 41, New Root.Reports.RepString(lArialNormal6, "e-mail   : " & iEmail))
            page1.AddLT_MM(107, 41, New Root.Reports.RepString(lArialNormal6, "Pedido Cliente: " & PedidoCliente))
            page1.AddLT_MM(149, 41, New Root.Reports.RepString(lArialNormal6, " Tipo: " & StatusPedido))


        End If

        page1.AddLT_MM(5, 45, New Root.Reports.RepString(lArialNormal6, "Obs: " & ObsPedido))


        page1.AddLT_MM(5, 48, New Root.Reports.RepLineMM(working_pen, 200, 0))
        page1.AddLT_MM(4, 51, New Root.Reports.RepString(lArialNormal6, "Condição Pagto:"))


        page1.AddLT_MM(150, 51, New Root.Reports.RepString(lArialNormal6, "Data Entrega: " & DataEntregaOrçamento))


        page1.AddLT_MM(4, 61, New Root.Reports.RepString(lArialNormal6, "Transportadora:"))
        page1.AddLT_MM(150, 61, New Root.Reports.RepString(lArialNormal6, "Fone:"))

        ' The carrier code is kept as text in anotação1, so Val turns it into a number to match
        ' transportadora.código. With no match, both carrier fields show placeholders; with a
        ' match, a null phone is simply left off.
        Sql = "SELECT DISTINCT transportadora.empresa, transportadora.fone1, orçamentos.anotação1 FROM transportadora, orçamentos "
        Sql = Sql & "WHERE val(orçamentos.anotação1) = transportadora.código And orçamentos.número = ?"
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        cmd.Parameters.AddWithValue("?", NúmeroDoOrçamento)
        MyDR = cmd.ExecuteReader
        If MyDR.Read Then
            page1.AddLT_MM(29, 61, New Root.Reports.RepString(lArialNormal6, MyDR("empresa")))
            If Not IsDBNull(MyDR("fone1")) Then
                page1.AddLT_MM(161, 61, New Root.Reports.RepString(lArialNormal6, MyDR("fone1")))
            End If
        Else
            page1.AddLT_MM(29, 61, New Root.Reports.RepString(lArialNormal6, "xxxxxx"))
            page1.AddLT_MM(161, 61, New Root.Reports.RepString(lArialNormal6, "(xxx)xxxx-xxxx"))
        End If

        page1.AddLT_MM(5, 66, New Root.Reports.RepLineMM(working_pen, 200, 0))
        page1.AddLT_MM(5, 67, New Root.Reports.RepLineMM(working_pen, 200, 0))
        ' Headings at 69 mm sit above the item values, which are drawn at 13, 18, 40, 148, 173,
        ' 187 and 205 mm.
        page1.AddLT_MM(5, 69, New Root.Reports.RepString(lCourierNormal, "Qtde"))
        page1.AddLT_MM(18, 69, New Root.Reports.RepString(lCourierNormal, "Código"))
        page1.AddLT_MM(40, 69, New Root.Reports.RepString(lCourierNormal, "Descrição"))

        page1.AddLT_MM(140, 69, New Root.Reports.RepString(lCourierNormal, "Local"))
        page1.AddLT_MM(150, 69, New Root.Reports.RepString(lCourierNormal, " "))
        page1.AddLT_MM(156, 69, New Root.Reports.RepString(lCourierNormal, " Valor Unitário"))
        page1.AddLT_MM(176, 69, New Root.Reports.RepString(lCourierNormal, "Desconto"))
        page1.AddLT_MM(199, 69, New Root.Reports.RepString(lCourierNormal, "Total"))
        page1.AddLT_MM(5, 73, New Root.Reports.RepLineMM(working_pen, 200, 0))
        page1.AddLT_MM(5, 74, New Root.Reports.RepLineMM(working_pen, 200, 0))

        If Conexao.State = ConnectionState.Closed Then
            If Conexao.State = ConnectionState.Closed Then Conexao.Open()
        End If

        ' The inner join on produto = estoque_codigo means an item whose product has no produtos
        ' row is not listed. Total is qte times valor minus the discount, and rows come in
        ' lançamento order.
        Sql = "SELECT orça_itens.descricao,produto,estoque_codbarras,estoque_tabela,valor,qte,descto as desconto, qte*valor-desconto As Total,estoque_local FROM"
        Sql = Sql & " orça_itens,produtos WHERE número = ?  And produto = estoque_codigo order by lançamento  "
        cmd = New OleDb.OleDbCommand(Sql, Conexao)
        cmd.Parameters.AddWithValue("?", NúmeroDoOrçamento)
        MyDR = cmd.ExecuteReader
        y = 76
        QT = 0

        DescontoTotal = 0

        ' Rows start at y = 76 mm, just under the double rule, and each item takes 5 mm.
        Do While MyDR.Read

            ' A row with a discount but a zero price only adds to DescontoTotal and is skipped: no
            ' line is printed and its quantity is not counted. Rows with a price add any positive
            ' discount and print as usual.
            If MyDR("desconto") > 0 And MyDR("valor") = 0 Then
                DescontoTotal = DescontoTotal + MyDR("desconto")
                Continue Do
            ElseIf MyDR("desconto") > 0 And MyDR("valor") > 0 Then
                DescontoTotal = DescontoTotal + MyDR("desconto")
            End If

            ' QT sums quantities, not rows: items with qte 2 and 3 give "5 Itens" in the totals.
            QT = QT + MyDR("qte")
            Dim DescriçãoDoProduto As String = MyDR("descricao")
            Dim CódigoDoProduto As String = MyDR("Produto")
            If IsDBNull(MyDR("estoque_codbarras")) Then
                CodBarras = ""
            Else
                CodBarras = MyDR("estoque_codbarras")
            End If

            page1.AddRT_MM(13, y, New Root.Reports.RepString(lCourieritem, MyDR("QTE")))
            page1.AddLT_MM(18, y, New Root.Reports.RepString(lCourieritem, CódigoDoProduto))
            ' Descriptions are cut to their first 60 characters so they end before the Local
            ' column.
            page1.AddLT_MM(40, y, New Root.Reports.RepString(lCourieritem, Mid(DescriçãoDoProduto, 1, 60)))

            ' A second reader on the same connection looks up the stock location for each item. It
            ' is closed before the next row while MyDR stays open for the loop.
            Sql = "SELECT código,descrição FROM localização WHERE código = ?"
            cmd = New OleDb.OleDbCommand(Sql, Conexao)
            cmd.Parameters.AddWithValue("?", MyDR("estoque_local"))
            MydrLocal = cmd.ExecuteReader
            If MydrLocal.Read Then
                page1.AddRightMM(148, y + 2, New Root.Reports.RepString(lCourieritem, MydrLocal("descrição")))
            End If
            MydrLocal.Close()

            ' Format "###,##0.00" shows two decimals with thousands grouping, so 1234.5 becomes
            ' 1,234.50, using the current culture's separators.
            page1.AddRightMM(173, y + 2, New Root.Reports.RepString(lCourieritem, Format(MyDR("valor"), "###,##0.00")))
            page1.AddRightMM(187, y + 2, New Root.Reports.RepString(lCourieritem, Format(MyDR("desconto"), "###,##0.00")))
            page1.AddRightMM(205, y + 2, New Root.Reports.RepString(lCourieritem, Format(MyDR("Total"), "###,##0.00")))

            y = y + 5


            ' The break tests for equality, so it fires only because both starting rows reach 286
            ' in 5 mm steps: 76 + 42×5 = 286 on the first page and 6 + 56×5 = 286 on later ones.
            ' Any change to the start, step or limit must keep that alignment.
            If y = 286 Then
                page1.AddLT_MM(5, 289, New Root.Reports.RepLineMM(working_pen, 200, 0))
                PageCounter = PageCounter + 1
                page1.AddCB_MM(197, y + 6, New Root.Reports.RepString(lArialNormal6, "Página. " & PageCounter))
                page1.AddCB_MM(18, y + 6, New Root.Reports.RepString(lArialNormal6, "Orçamento: " & NúmeroDoOrçamento))
                ' The footer above is drawn at y + 6 = 292 mm on the finished page. A fresh page
                ' then starts with rows at 6 mm, and these continuation pages repeat no header.
                page1 = New Root.Reports.Page(report)

                y = 6
            End If


        Loop

        ' The totals and the signature take 50 mm below the last row; past the page's foot they
        ' go on a new page.
        If y + 50 > 286 Then
            ' Rows ending at y = 236 leave exactly 50 mm and stay on the page; at y = 241 the
            ' totals move to a new page starting at y = 6.
            page1.AddLT_MM(5, 289, New Root.Reports.RepLineMM(working_pen, 200, 0))
            PageCounter = PageCounter + 1
            page1.AddCB_MM(197, 292, New Root.Reports.RepString(lArialNormal6, "Página. " & PageCounter))
            page1.AddCB_MM(18, 292, New Root.Reports.RepString(lArialNormal6, "Orçamento: " & NúmeroDoOrçamento))
            page1 = New Root.Reports.Page(report)
            y = 6
        End If
        page1.AddLT_MM(5, y + 5, New Root.Reports.RepLineMM(working_pen, 200, 0))


        ' Totals are recomputed over every item of the quotation, including the zero-price
        ' discount rows the loop skipped. If this read fails, only a message is shown and the PDF
        ' is still built.
        Sql = "SELECT sum(qte) as qte ,sum(valor) as valor ,sum(descto) as desconto,sum((valor*qte)-descto) as total" & vbTab & "FROM `orça_itens` where número = ?"
        Try
            cmd = New OleDb.OleDbCommand(Sql, Conexao)
            cmd.Parameters.AddWithValue("?", NúmeroDoOrçamento)
            MyDR = cmd.ExecuteReader
            If MyDR.Read Then
                page1.AddRightMM(188, y + 9, New Root.Reports.RepString(lCourieritem, "SubTotal    R$ "))
                page1.AddRightMM(188, y + 13, New Root.Reports.RepString(lCourieritem, "Descontos    R$ "))
                page1.AddRightMM(188, y + 17, New Root.Reports.RepString(lCourieritem, "Total     R$ "))

                ' SubTotal adds DescontoTotal back to the summed net total. Take a row of qte 2 at
                ' 50 with discount 10 plus a zero-price row with discount 5: total is 85 and
                ' DescontoTotal is 15, so SubTotal is 100, Descontos 15 and Total 85.
                page1.AddRightMM(205, y + 9, New Root.Reports.RepString(lCourieritem, Format(MyDR("total") + DescontoTotal, "###,##0.00")))
                page1.AddRightMM(205, y + 13, New Root.Reports.RepString(lCourieritem, Format(MyDR("desconto"), "###,##0.00")))
                page1.AddRightMM(205, y + 17, New Root.Reports.RepString(lCourieritem, Format(MyDR("total"), "###,##0.00")))
                page1.AddRightMM(156, y + 9, New Root.Reports.RepString(lCourieritem, QT & " Itens"))
            End If
        Catch ex As Exception
            MsgBox("Erro Na Leitura do Total do Orçamento. " & Err.Description)

        End Try
        ' Everything after the totals is placed relative to y, ending with the signature caption
        ' at y + 50, which the 50 mm test above keeps on the page.
        page1.AddLT_MM(5, y + 20, New Root.Reports.RepLineMM(working_pen, 200, 0))

        ' The customer name comes from the clientes row read above.
        page1.AddLT_MM(5, y + 22, New Root.Reports.RepString(lCourieritem, "Cliente: " & iRazaoSocial))
        page1.AddLT_MM(5, y + 27, New Root.Reports.RepString(lCourieritem, "RG: " & iRgInscr))

        page1.AddLT_MM(5, y + 45, New Root.Reports.RepLineMM(working_pen, 80, 0))
        page1.AddLT_MM(5, y + 50, New Root.Reports.RepString(lCourieritem, "ASSINATURA E NOME LEGÍVEL DO CLIENTE"))


        ' The last page gets the same foot rule and footer as pages closed inside the loop, so
        ' PageCounter ends equal to the number of pages.
        page1.AddLT_MM(5, 289, New Root.Reports.RepLineMM(working_pen, 200, 0))

        PageCounter = PageCounter + 1
        page1.AddCB_MM(197, 292, New Root.Reports.RepString(lArialNormal6, "Página. " & PageCounter))
        page1.AddCB_MM(18, 292, New Root.Reports.RepString(lArialNormal6, "Orçamento: " & NúmeroDoOrçamento))

        ' Number and user code are joined with no separator, so quotation 125 for user 7 is saved
        ' as orçamento-1257.pdf.
        CaminhoDocALT = App_Path() & "\orçamento-" & NúmeroDoOrçamento & CódigoDoUsuário & ".pdf"

        ' Process.Start opens the PDF with the program the system associates with .pdf files, and
        ' any failure while saving or opening shows the same message.
        Try
            report.Save(CaminhoDocALT)
            System.Diagnostics.Process.Start(CaminhoDocALT)
        Catch ex As Exception
            MsgBox("Erro Durante Visualização do Orçamento, Verificar Instalação do Adobe Reader: " & Err.Description)
        End Try

        ' The main connection is closed at the end whether it was opened here or before the call.
        If Conexao.State = ConnectionState.Open Then Conexao.Close()

    End Sub

End Class
