' Declares the fields of a Windows Forms freight-calculation form: its controls, public numeric
' fields for the parts of a freight price, Pedidos business and model objects, and private
' shipment parameters. Field initializers create the Pedidos objects first. The constructor then
' calls InitializeComponent, and Dispose releases the components container before the base form.
' Because the controls are WithEvents, handlers bound with Handles follow each field as it is
' assigned.
Imports Pedidos.BLL
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CalcularFrete
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Control fields have no New, so each is Nothing until assigned; using one before the
    ''' constructor's InitializeComponent call throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnCalcularFrete As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtCidade As System.Windows.Forms.TextBox
    Friend WithEvents TxtEstado As System.Windows.Forms.TextBox
    Friend WithEvents txtValorPedido As System.Windows.Forms.TextBox
    Friend WithEvents TxtValorDoFrete As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the Txt prefix this is a ComboBox, so its value comes from Text or SelectedItem, and
    ''' TextBox-only members are unavailable.
    ''' </summary>
    Friend WithEvents TxtRegião As System.Windows.Forms.ComboBox
    Friend WithEvents ComboTipoTransporte As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboTipoDestino As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboTipoEmbalagem As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckMãoPrópria As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAvisoRecebimento As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmbalagem As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DataGridVolumes As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPeso As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtLargura As System.Windows.Forms.TextBox
    Friend WithEvents txtAltura As System.Windows.Forms.TextBox
    Friend WithEvents txtComprimento As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    ''' <summary>
    ''' Also a ComboBox under a txt name; a count read from its Text is a string and needs
    ''' conversion before arithmetic.
    ''' </summary>
    Friend WithEvents txtQtdeVolumes As System.Windows.Forms.ComboBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtValorAdicional As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ListaPedidos As System.Windows.Forms.ListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTotalCalcular As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPedidoAdicional As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents txtCompFrete As System.Windows.Forms.TextBox
    Friend WithEvents txtCompTRT As System.Windows.Forms.TextBox
    Friend WithEvents txtCompDespacho As System.Windows.Forms.TextBox
    Friend WithEvents txtCompSobreNfe As System.Windows.Forms.TextBox
    Friend WithEvents txtCompGris As System.Windows.Forms.TextBox
    Friend WithEvents group As System.Windows.Forms.GroupBox
    Friend WithEvents txtCompFator As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtCompICMS As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtCompTAS As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtCompPedágio As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtPesoAdicional As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtAdicional As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label

    ''' <summary>
    ''' Cubagem, Fator1 and Fator2 are Double while most price fields are Decimal. Under Option
    ''' Strict, storing a Double result in a Decimal field needs CDec. Double math can also carry
    ''' binary error, e.g. 0.1 + 0.2 gives 0.30000000000000004.
    ''' </summary>
    Public Cubagem As Double
    Public Fator1 As Double
    Public Fator2 As Double
    Public FreteKilo As Decimal
    Public FreteIcms As Decimal
    Public FreteMargem As Decimal
    Public FreteValor As Decimal
    Public PesoCúbico As Decimal
    Public FreteParcial As Decimal
    Public TaxaSobreNfe As Decimal
    Public TxDespacho As Decimal
    Public TaxaGris As Decimal
    Public TaxaPedágio As Decimal
    Public TaxaTAS As Decimal
    Public TaxaTRT As Decimal
    Public TaxaICMS As Decimal
    Public ValorICms As Decimal
    Public ValorFaturar As Decimal
    Public ValorFaturarAdicional As Decimal
    Public ws_calculo As Decimal
    Public ws_pesoAdicional As Decimal
    ''' <summary>
    ''' Converting a Decimal into this Integer with CInt rounds half to even (2.5 becomes 2, 3.5
    ''' becomes 4), while Int truncates.
    ''' </summary>
    Public ws_pesoAdicionalInteiro As Integer

    'CALCULO
    Public Oestados As New Pedidos.BLL.Estados
    ''' <summary>
    ''' Types here are fully qualified because Estados, Endereços and Empresa are also class names
    ''' in the imported Pedidos.BLL namespace; inside this class the bare name resolves to the
    ''' field.
    ''' </summary>
    Public Estados As New Pedidos.Model.Estados
    Public OListadepedidos As New Pedidos.BLL.Pedidos
    ''' <summary>
    ''' Created with New, so the list starts empty with Count 0 rather than Nothing.
    ''' </summary>
    Public ListadePedidos As New List(Of Pedidos.Model.Pedidos)
    Public OEndereços As New Pedidos.BLL.Endereços
    Public Endereços As New Pedidos.Model.Endereços
    Public OEmpresa As New Pedidos.BLL.Empresa
    Public Empresa As New Pedidos.Model.Empresa

    Private CodigoFormatoInt As Integer
    Private ComprimentoDecimal As Decimal
    Private AlturaDecimal As Decimal
    Private LarguraDecimal As Decimal
    Private DiametroDecimal As Decimal
    Private ValorDeclaradoDecimal As Decimal
    Private TipoEnvio As String
    ''' <summary>
    ''' Postal codes held as String keep any leading zero, which a numeric type would drop.
    ''' </summary>
    Private CepOrigem As String
    Private cepDestino As String
    Private Peso As Decimal
    Private MaoPropria As String
    Private AvisoRecebimento As String
    Public PesoTotal As Decimal

    ''' <summary>
    ''' Field initializers, including the New Pedidos objects above, run after MyBase.New and before
    ''' this body, so they already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True) and only
            ' if components was ever assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form's own cleanup still runs if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
