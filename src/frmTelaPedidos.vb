' Declares the order-entry form's controls, the business and model objects it works with, and its
' working state, and handles creating and disposing the form. Its controls include three order
' tabs with grids, customer and product inputs, printing and serial-port components, and a toolbar
' and context menu. Most Pedidos.BLL objects are paired with a Pedidos.Model object or list of the
' same entity, such as OClientes with Clientes and Opedidos with ListadePedidos. These objects are
' created with the form instance, before the constructor calls InitializeComponent, so they
' already exist when the controls are built. Dispose releases the component container and then
' always hands off to the base form.
Imports Pedidos.Model
Imports Pedidos.BLL
Imports System.Data.SqlClient
Imports Root.Reports
Imports BarcodeLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses; until a
    ''' control is assigned to its field, the field is Nothing and no handler fires.
    ''' </summary>
    Friend WithEvents tabelaPedidos As System.Windows.Forms.TabControl
    Friend WithEvents tbPedido2 As System.Windows.Forms.TabPage
    Friend WithEvents tbPedido3 As System.Windows.Forms.TabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbxSelecionaEmpresa As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ImprimeCupomDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents ImprimeCupom As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImprimeCupomA4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImprimeCupomA4Dialog As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A SerialPort component only performs I/O once its port is opened and read or written;
    ''' declaring it here opens nothing.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents MenuContextoPedidos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExcluirItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaturarItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ProcurarPedidos As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sair As System.Windows.Forms.ToolStripButton
    Friend WithEvents AbrirKitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents balança As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents tbPedido1 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblClassificação As System.Windows.Forms.Label
    Friend WithEvents picbxQuadroImagemTB1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnColetor As System.Windows.Forms.Button
    Friend WithEvents btnSalvar As System.Windows.Forms.Button
    Friend WithEvents btnLimpar As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents cboxVendedorTB1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNomeCliTB1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDescriProdTB1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCodClienteTB1 As System.Windows.Forms.TextBox
    Friend WithEvents txtQteProdTB1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCodProdTB1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxComplemento As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumPedTB1 As System.Windows.Forms.Label
    Friend WithEvents txtPedNumTB1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridviewPedido1 As System.Windows.Forms.DataGridView
    Friend WithEvents txtTESTE As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents DataGridviewPedido2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' EMpresas and Empresa below are two separate Empresa model instances, so data loaded into one
    ''' is not visible through the other.
    ''' </summary>
    Dim EMpresas As New Pedidos.Model.Empresa
    Dim CodigoEmpresa As String
    Dim Opedidos As New Pedidos.BLL.Pedidos
    Dim ListadePedidos As New List(Of Pedidos.Model.Pedidos)
    Dim OOrça_Itens As New Pedidos.BLL.Orça_Itens
    Dim ListaOrçaItens As New List(Of Pedidos.Model.Orça_Itens)
    Dim OWpedidos As New Pedidos.BLL.WPedidos
    Dim WListadePedidos As New List(Of Pedidos.Model.WPedidos)
    Dim OClientes As New Pedidos.BLL.Clientes
    Dim Clientes As New Pedidos.Model.Clientes
    Dim OEndereço As New Pedidos.BLL.Endereços
    Dim Endereço As New Pedidos.Model.Endereços
    Dim OProdutos As New Pedidos.BLL.Produtos
    Dim Produtos As New Pedidos.Model.Produtos
    Dim Otelefone As New Pedidos.BLL.Telefone
    Dim Telefones As New Pedidos.Model.Telefone
    Dim OEmpresas As New Pedidos.BLL.Empresa
    Dim Empresa As New Pedidos.Model.Empresa
    Dim ORegião As New Pedidos.BLL.Região
    Dim Região As New Pedidos.Model.Região
    Dim OStatusDoPedido As New Pedidos.BLL.StatusPedido
    Dim StatusDoPedido As New Pedidos.Model.StatusPedido
    Dim Oestados As New Pedidos.BLL.Estados
    Dim Estados As New Pedidos.Model.Estados
    ''' <summary>
    ''' Oendereços is a second Endereços BLL instance alongside OEndereço, and Endereços is a second
    ''' model alongside Endereço; they are distinct objects and share no state.
    ''' </summary>
    Dim Oendereços As New Pedidos.BLL.Endereços
    Dim Endereços As New Pedidos.Model.Endereços
    Dim OVendedores As New Pedidos.BLL.vendedores
    Dim Vendedores As New Pedidos.Model.Vendedores
    Dim OLOGConferência As New Pedidos.BLL.Log
    Dim LOGConferência As New Pedidos.Model.Log

    ''' <summary>
    ''' Decimal fields with no initializer start at 0, so totals that accumulate into them begin
    ''' from zero for each form instance.
    ''' </summary>
    Dim ws_preço, ws_valor, ws_qte, ws_qte2 As Decimal
    Public ws_codProduto As String
    Dim Tabela As String
    ''' <summary>
    ''' The total starts at 0 per form and is never reset by anything shown here, so any reuse
    ''' across orders must clear it explicitly.
    ''' </summary>
    Dim totalCubagem As Decimal = 0
    ''' <summary>
    ''' These Public counters can be read and changed by other classes, so any page-printing logic
    ''' that relies on them must tolerate outside writes.
    ''' </summary>
    Public LinhaAtual As Integer
    Public LinhasPorPagina As Integer
    ''' <summary>
    ''' Both objects are created once per form and reused, so settings applied to them persist
    ''' between print runs on the same form.
    ''' </summary>
    Dim printPreview As New PrintPreviewDialog
    Dim pd As New Printing.PrintDocument
    Dim strImpressao As String
    Dim AcbrAtivo As Boolean
    Dim PathAcBrNfeMonitor As String = ""
    Dim PathSaiNfe As String = ""
    Dim PathEntNfe As String = ""
    Dim ContaItensDoPedido As Integer
    Dim ws_peso As Double
    Dim achou As Boolean
    Dim ws_Faltas As Boolean
    ''' <summary>
    ''' These three Decimals start at 0 and are declared together with no individual initializers.
    ''' </summary>
    Dim NovaQte, Faltas, esperados As Decimal
    Dim lançamentos As Integer
    Dim espaço1, espaço2, espaço3, espaço4 As Integer
    ''' <summary>
    ''' nPedido and CodBarras are Public so callers can set or read them directly on the form
    ''' instance.
    ''' </summary>
    Public nPedido As String

    Public CodBarras As String

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because the controls are
    ''' Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees MyBase.Dispose runs even if disposing the components
        ' throws.
        Try
            ' Managed components are only released when disposing is True, meaning an explicit
            ' Dispose call; when disposing is False, they are left alone, and the check also skips
            ' the case where no component container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
