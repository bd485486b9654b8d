<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRelatóriosPedidos
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodCli = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtProduto = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboVendedor = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboRegião = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboTransportadora = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboTipo = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboStatus = New System.Windows.Forms.ComboBox()
        Me.CheckPeríodo = New System.Windows.Forms.CheckBox()
        Me.PeríodoInicial = New System.Windows.Forms.DateTimePicker()
        Me.PeríodoFinal = New System.Windows.Forms.DateTimePicker()
        Me.Checkfaixa = New System.Windows.Forms.CheckBox()
        Me.TxtPedidoInicial = New System.Windows.Forms.TextBox()
        Me.TxtPedidoFinal = New System.Windows.Forms.TextBox()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Cliente"
        '
        'txtCodCli
        '
        Me.txtCodCli.Location = New System.Drawing.Point(110, 12)
        Me.txtCodCli.Name = "txtCodCli"
        Me.txtCodCli.Size = New System.Drawing.Size(250, 21)
        Me.txtCodCli.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Produto"
        '
        'TxtProduto
        '
        Me.TxtProduto.Location = New System.Drawing.Point(110, 39)
        Me.TxtProduto.Name = "TxtProduto"
        Me.TxtProduto.Size = New System.Drawing.Size(250, 21)
        Me.TxtProduto.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Vendedor"
        '
        'ComboVendedor
        '
        Me.ComboVendedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboVendedor.Location = New System.Drawing.Point(110, 66)
        Me.ComboVendedor.Name = "ComboVendedor"
        Me.ComboVendedor.Size = New System.Drawing.Size(250, 21)
        Me.ComboVendedor.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Região"
        '
        'ComboRegião
        '
        Me.ComboRegião.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboRegião.Location = New System.Drawing.Point(110, 93)
        Me.ComboRegião.Name = "ComboRegião"
        Me.ComboRegião.Size = New System.Drawing.Size(250, 21)
        Me.ComboRegião.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Transportadora"
        '
        'ComboTransportadora
        '
        Me.ComboTransportadora.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTransportadora.Location = New System.Drawing.Point(110, 120)
        Me.ComboTransportadora.Name = "ComboTransportadora"
        Me.ComboTransportadora.Size = New System.Drawing.Size(250, 21)
        Me.ComboTransportadora.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Tipo"
        '
        'ComboTipo
        '
        Me.ComboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTipo.Location = New System.Drawing.Point(110, 147)
        Me.ComboTipo.Name = "ComboTipo"
        Me.ComboTipo.Size = New System.Drawing.Size(250, 21)
        Me.ComboTipo.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Status"
        '
        'ComboStatus
        '
        Me.ComboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboStatus.Location = New System.Drawing.Point(110, 174)
        Me.ComboStatus.Name = "ComboStatus"
        Me.ComboStatus.Size = New System.Drawing.Size(250, 21)
        Me.ComboStatus.TabIndex = 6
        '
        'CheckPeríodo
        '
        Me.CheckPeríodo.Location = New System.Drawing.Point(12, 209)
        Me.CheckPeríodo.Name = "CheckPeríodo"
        Me.CheckPeríodo.Size = New System.Drawing.Size(90, 21)
        Me.CheckPeríodo.TabIndex = 7
        Me.CheckPeríodo.Text = "Período"
        '
        'PeríodoInicial
        '
        Me.PeríodoInicial.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.PeríodoInicial.Location = New System.Drawing.Point(110, 209)
        Me.PeríodoInicial.Name = "PeríodoInicial"
        Me.PeríodoInicial.Size = New System.Drawing.Size(120, 21)
        Me.PeríodoInicial.TabIndex = 8
        '
        'PeríodoFinal
        '
        Me.PeríodoFinal.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.PeríodoFinal.Location = New System.Drawing.Point(240, 209)
        Me.PeríodoFinal.Name = "PeríodoFinal"
        Me.PeríodoFinal.Size = New System.Drawing.Size(120, 21)
        Me.PeríodoFinal.TabIndex = 9
        '
        'Checkfaixa
        '
        Me.Checkfaixa.Location = New System.Drawing.Point(12, 239)
        Me.Checkfaixa.Name = "Checkfaixa"
        Me.Checkfaixa.Size = New System.Drawing.Size(90, 21)
        Me.Checkfaixa.TabIndex = 10
        Me.Checkfaixa.Text = "Pedidos"
        '
        'TxtPedidoInicial
        '
        Me.TxtPedidoInicial.Location = New System.Drawing.Point(110, 239)
        Me.TxtPedidoInicial.Name = "TxtPedidoInicial"
        Me.TxtPedidoInicial.Size = New System.Drawing.Size(120, 21)
        Me.TxtPedidoInicial.TabIndex = 11
        '
        'TxtPedidoFinal
        '
        Me.TxtPedidoFinal.Location = New System.Drawing.Point(240, 239)
        Me.TxtPedidoFinal.Name = "TxtPedidoFinal"
        Me.TxtPedidoFinal.Size = New System.Drawing.Size(120, 21)
        Me.TxtPedidoFinal.TabIndex = 12
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(285, 274)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(75, 23)
        Me.btnImprimir.TabIndex = 13
        Me.btnImprimir.Text = "&Imprimir"
        '
        'FrmRelatóriosPedidos
        '
        Me.ClientSize = New System.Drawing.Size(374, 309)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCodCli)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtProduto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboVendedor)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboRegião)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboTransportadora)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboTipo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboStatus)
        Me.Controls.Add(Me.CheckPeríodo)
        Me.Controls.Add(Me.PeríodoInicial)
        Me.Controls.Add(Me.PeríodoFinal)
        Me.Controls.Add(Me.Checkfaixa)
        Me.Controls.Add(Me.TxtPedidoInicial)
        Me.Controls.Add(Me.TxtPedidoFinal)
        Me.Controls.Add(Me.btnImprimir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmRelatóriosPedidos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Pedidos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodCli As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtProduto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboVendedor As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboRegião As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboTransportadora As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents CheckPeríodo As System.Windows.Forms.CheckBox
    Friend WithEvents PeríodoInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents PeríodoFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Checkfaixa As System.Windows.Forms.CheckBox
    Friend WithEvents TxtPedidoInicial As System.Windows.Forms.TextBox
    Friend WithEvents TxtPedidoFinal As System.Windows.Forms.TextBox
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
End Class
