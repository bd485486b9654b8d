' Product and stock record, with most fields prefixed estoque_. It holds codes and descriptions,
' and Decimal stock quantities such as previous balance, inputs, outputs, reserve and minimum. It
' also has costs, prices and margins, and tax settings for ICMS, tax substitution, IPI, CFOP and
' NCM.
Namespace Model
Public Class Produtos
    Public estoque_codigo, estoque_referência, estoque_descrição, estoque_descrição2, estoque_DescrReduzida, estoque_CodBarras As String
    Public Estoque_Anterior, entradas, Saídas, estoque_reserva, estoque_minimo, estoque_pedido, estoque_custoMédio, estoque_CustoReposição, estoque_avista, estoque_tabela, estoque_promocao, estoque_desconto As Decimal
    Public estoque_clafiscal As String
    Public estoque_pesoliq, estoque_pesobru As Decimal
    Public estoque_unidade, estoque_codfor As String
    Public estoque_ultdata As Date
    Public estoque_ultqte As String
    Public estoque_ultcusto As Decimal
    Public estoque_ultprazo, estoque_linha, estoque_setor, estoque_figura, estoque_memo As String
    Public estoque_icms As Decimal
    Public estoque_Cadastro, estoque_UltVenda As Date
    Public estoque_margem, estoque_margem2, estoque_margem3 As Decimal
    Public estoque_marca As String
    Public estoque_grade, estoque_ativo As Boolean
    Public Moeda As Decimal
    ''' <summary>
    ''' decimais is held as a string, not a number.
    ''' </summary>
    Public estoque_local, TipoProduto, SitTributária, decimais As String
    Public comissionar, BaixaEstoque As Boolean
    Public IcmsBaseCalc As Decimal
    ''' <summary>
    ''' The substitution margin and the ICMS base-calculation modes are strings, while IcmsSubsTTrib
    ''' below is Decimal.
    ''' </summary>
    Public SubstTributária, CodSubstTributária, SubstMargem, SitTribIpi, CodEnquadIPi, ModalBCIcms, ModalBCIcmsSubst As String
    Public IcmsSubsTTrib As Decimal
    Public cfop, NCM As String
    Public PerComissao, Tributo, TributoST, Cubagem As Decimal
    ''' <summary>
    ''' A second barcode, paired with a Decimal quantity in codbarrascaixaQtde.
    ''' </summary>
    Public codbarrascaixa As String
    Public codbarrascaixaQtde As Decimal

End Class
End Namespace
