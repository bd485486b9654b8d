Imports System.Data.OleDb

''' <summary>
''' Globals shared by the forms: connections and readers, the settings read from Pedidos.ini, the
''' work fields of the check, the discount spread and the printouts.
''' </summary>
Public Module ModuloPedidos

    ' Settings: where the databases are and which company this is.
    Public PastaSistema As String = IO.Path.Combine(App_Path(), Fu_le_Meuini("Sistema", "PastaSistema", 255))
    ''' <summary>
    ''' Read from the [Sistema] key Empresa and cut to at most 10 characters. Pedidos.ini must exist
    ''' in the program folder, or the first use of this module fails.
    ''' </summary>
    Public CódigoDaEmpresa As String = Fu_le_Meuini("Sistema", "Empresa", 10)
    ''' <summary>
    ''' Module fields are initialised in the order they are declared, so PastaSistema is already set
    ''' when this path is built. Moving this line above PastaSistema would build the path from an
    ''' unset folder.
    ''' </summary>
    Public ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Pedidos.mdb;User Id=admin;Password=;"
    ''' <summary>
    ''' Points at the same Pedidos.mdb. Assigning a new ConnectionString later does not change this
    ''' copy.
    ''' </summary>
    Public ConnectionStringEmpresa As String = ConnectionString
    Public ConnectionStringWped As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\WPED01.mdb;User Id=admin;Password=;"
    Public ConnectionStringTransporte As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & PastaSistema & "\Transporte.mdb;User Id=admin;Password=;"

    ''' <summary>
    ''' Each name gets its own OleDbConnection. The forms replace Conexao and ConexaoTransporte with
    ''' a new connection before each query.
    ''' </summary>
    Public Conexao, ConexaoWped, ConexaoWped2, ConexaoEmpresa, ConexaoTransporte, ConexaoGarmevio As New OleDbConnection
    Public cmd As OleDbCommand
    ''' <summary>
    ''' Shared by all forms. The readers are opened with CommandBehavior.CloseConnection, so closing
    ''' one also closes its connection.
    ''' </summary>
    Public MyDR, MyDr1, MyDrEmpresa, MydrLocal, MydrTransporte As OleDbDataReader
    Public da As OleDbDataAdapter
    Public ds As DataSet
    Public dt As DataTable
    ''' <summary>
    ''' Each method sets Sql just before building its command, so its value is only meaningful until
    ''' the next query.
    ''' </summary>
    Public Sql, MySql As String

    ' Order being checked.
    Public UltimoPedido1, UltimoOrçamento1 As String
    Public LimparTela As Boolean
    Public Lançamento, Contador As Integer
    Public ws_conferencia As String
    Public ws_erro As Integer
    Public TotaldeFaltas, TotalFaturados, TotalFaturar As Decimal
    Public ws_StatusConferido As String = ""
    Public ws_AtualizarVolumes As Boolean
    Public ws_Tabela As Integer
    Public ws_troca, ws_VendedorTroca, AtualizarPedidoTB1 As String
    Public TipoBcoDados, TipoDataSql As String
    Public ws_ordemPedido, ws_Classificação As String
    Public CódigoDoUsuário As String
    Public Cliente As Object
    Public ValorTabelaProdutoTabela1, QteTabela1, PorcentagemDescoTabela1 As Decimal
    Public TabelaTabela1, ProdutoTabela1 As String

    ' Settings of [Pedido] (CodigosUtilitarios.LendoEstoqueINI).
    Public carregaCombo, Recalcular As Boolean
    Public AgruparItensINI, Comanda, DigitarValorINI, PorcentagemMaximoDescontoINI, RatearDescontoINI, ComissaoNoPedidoINI, BaixarEstoquePedidoINI As String
    Public ImprimirClienteINI, ImprimirTelefoneINI, ImprimeVendedorINI, ImprimirEnderecoINI, ImprimirReferênciaINI, PerguntarImprimirINI As String
    Public ExibirPedidoNaTelaINI, ExibirNúmeroPedidoNaTelaINI, LimparCampoDescontoINI, LimparVendedorINI, ImprimirCopiaINI, ImprimirINI As String
    Public SenhaDescontoINI, ImprimirA4, SelecionarImpressora, VerificarIni As String

    ' Discount spread and client look-ups (CodigosUtilitarios).
    Public AbaTabelaPedido, ProdutoRT, SitCliente As String
    Public VALOR_SUBTOTAL, TOTAL_RT, PorcentagemRT, ValorRT, DESCONTO_RATEIO, TotalDescontoRT, PorcentagemTotalRT, SomaDesconto_Recalculo, SubTotal1 As Decimal
    Public Situação As Integer

    ' Printouts: receipt and A4 reports. Values read straight from the database may be DBNull.
    Public PosicaoDaLinha, paginaAtual, xXx As Integer
    Public TCompra, TDesconto, DescontoTotal, Qte, Unitário, Desconto As Decimal
    Public Produto, Descrição, Vendedor, Referencia, NomeArquivoImp, CodEmpresa, NomeRepresentante As String
    Public iData, iCvendedor, iCodCliente, IcodRepresentante, iVendedorNome, CódigoCliente As String
    Public iRazaoSocial, iCgcCpf, iRgInscr, iEmail, iTelefone, iContato As Object
    Public iRua, iNumero, iCEP, iEstado, iBairro, iCidade, iComplemento As Object
    Public PedidoCliente, ObsPedido, StatusPedido, DataEntregaOrçamento As Object

    ''' <summary>The program's folder, ending in a separator.</summary>
    Public Function App_Path() As String
        ' Ends in a separator so callers can append a file name directly, as in App_Path() &
        ' "Pedidos.ini".
        Return IO.Path.GetDirectoryName(GetType(ModuloPedidos).Assembly.Location) & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' A key of the settings file Pedidos.ini, at most tamanho characters; "" when it is missing.
    ''' </summary>
    Public Function Fu_le_Meuini(ByVal seção As String, ByVal chave As String, ByVal tamanho As Integer) As String
        ' Holds the section of the line being read. It is updated at each "[...]" header, and keys
        ' count only while it equals seção.
        Dim atual As String = ""
        For Each linha In IO.File.ReadAllLines(App_Path() & "Pedidos.ini")
            linha = linha.Trim
            If linha.StartsWith("[") Then
                atual = linha.Trim("["c, "]"c)
            ElseIf String.Equals(atual, seção, StringComparison.OrdinalIgnoreCase) AndAlso linha.Contains("=") AndAlso String.Equals(linha.Split("="c)(0).Trim, chave, StringComparison.OrdinalIgnoreCase) Then
                ' The value is the trimmed text after the first "=". Example: "Empresa =
                ' 0012345678901" with tamanho 10 gives "0012345678". Sections and keys match
                ' case-insensitively, and the first match wins.
                Return Left(linha.Substring(linha.IndexOf("="c) + 1).Trim, tamanho)
            End If
        Next
        Return ""
    End Function

    ''' <summary>Writes a key of Pedidos.ini, adding it (and its section) when missing.</summary>
    Public Sub EscreveIni(ByVal seção As String, ByVal chave As String, ByVal valor As String)
        Dim arquivo = App_Path() & "Pedidos.ini"
        Dim linhas As New List(Of String)(IO.File.ReadAllLines(arquivo))
        ' Finds the section header, ignoring case and surrounding spaces. A missing section is
        ' appended at the end of the file.
        Dim inicio = linhas.FindIndex(Function(l) String.Equals(l.Trim, "[" & seção & "]", StringComparison.OrdinalIgnoreCase))
        If inicio < 0 Then
            linhas.Add("[" & seção & "]")
            inicio = linhas.Count - 1
        End If
        ' The section ends at the next header or at the end of the file. Example: [Sistema] at 0,
        ' a key at 1 and [Pedido] at 2 give fim 2, so the key search covers index 1 with a count
        ' of 1.
        Dim fim = linhas.FindIndex(inicio + 1, Function(l) l.Trim.StartsWith("["))
        If fim < 0 Then fim = linhas.Count
        Dim existente = linhas.FindIndex(inicio + 1, fim - inicio - 1, Function(l) String.Equals(l.Split("="c)(0).Trim, chave, StringComparison.OrdinalIgnoreCase))
        If existente >= 0 Then
            linhas(existente) = chave & "=" & valor
        Else
            ' A new key goes at fim, after the section's last line and before the next header, so
            ' it stays inside its section.
            linhas.Insert(fim, chave & "=" & valor)
        End If
        ' Rewrites the whole file, so every other section and line is kept as read.
        IO.File.WriteAllLines(arquivo, linhas)
    End Sub

    ''' <summary>The text without accents ("SÃO JOSÉ" gives "SAO JOSE").</summary>
    Public Function SubstituiAcentos(ByVal texto As String) As String
        ' FormD splits "Ç" into "C" plus a combining cedilla. Dropping the non-spacing marks
        ' leaves the bare letters, and FormC recomposes what remains. Used for the city lookups in
        ' the transport tables.
        Return New String(texto.Normalize(Text.NormalizationForm.FormD).Where(Function(c) Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark).ToArray()).Normalize(Text.NormalizationForm.FormC)
    End Function

End Module
