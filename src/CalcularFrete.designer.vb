Partial Class CalcularFrete
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalcularFrete))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtCidade = New System.Windows.Forms.TextBox()
        Me.TxtEstado = New System.Windows.Forms.TextBox()
        Me.txtValorPedido = New System.Windows.Forms.TextBox()
        Me.TxtValorDoFrete = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtRegião = New System.Windows.Forms.ComboBox()
        Me.ComboTipoTransporte = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboTipoDestino = New System.Windows.Forms.ComboBox()
        Me.ComboTipoEmbalagem = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckMãoPrópria = New System.Windows.Forms.CheckBox()
        Me.CheckAvisoRecebimento = New System.Windows.Forms.CheckBox()
        Me.txtEmbalagem = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DataGridVolumes = New System.Windows.Forms.DataGridView()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnCalcularFrete = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPeso = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLargura = New System.Windows.Forms.TextBox()
        Me.txtAltura = New System.Windows.Forms.TextBox()
        Me.txtComprimento = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.txtQtdeVolumes = New System.Windows.Forms.ComboBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtValorAdicional = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ListaPedidos = New System.Windows.Forms.ListBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotalCalcular = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPedidoAdicional = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.txtCompFrete = New System.Windows.Forms.TextBox()
        Me.txtCompTRT = New System.Windows.Forms.TextBox()
        Me.txtCompDespacho = New System.Windows.Forms.TextBox()
        Me.txtCompSobreNfe = New System.Windows.Forms.TextBox()
        Me.txtCompGris = New System.Windows.Forms.TextBox()
        Me.group = New System.Windows.Forms.GroupBox()
        Me.txtCompFator = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtCompICMS = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCompTAS = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtCompPedágio = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPesoAdicional = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtAdicional = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        CType(Me.DataGridVolumes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.group.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Região"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Estado"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Valor do Pedido"
        '
        'TxtCidade
        '
        Me.TxtCidade.Enabled = False
        Me.TxtCidade.Location = New System.Drawing.Point(225, 52)
        Me.TxtCidade.Name = "TxtCidade"
        Me.TxtCidade.Size = New System.Drawing.Size(342, 20)
        Me.TxtCidade.TabIndex = 3
        '
        'TxtEstado
        '
        Me.TxtEstado.Enabled = False
        Me.TxtEstado.Location = New System.Drawing.Point(117, 52)
        Me.TxtEstado.Name = "TxtEstado"
        Me.TxtEstado.Size = New System.Drawing.Size(46, 20)
        Me.TxtEstado.TabIndex = 2
        '
        'txtValorPedido
        '
        Me.txtValorPedido.Enabled = False
        Me.txtValorPedido.Location = New System.Drawing.Point(117, 124)
        Me.txtValorPedido.Name = "txtValorPedido"
        Me.txtValorPedido.Size = New System.Drawing.Size(120, 20)
        Me.txtValorPedido.TabIndex = 17
        Me.txtValorPedido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtValorDoFrete
        '
        Me.TxtValorDoFrete.Enabled = False
        Me.TxtValorDoFrete.Location = New System.Drawing.Point(478, 631)
        Me.TxtValorDoFrete.Name = "TxtValorDoFrete"
        Me.TxtValorDoFrete.Size = New System.Drawing.Size(90, 20)
        Me.TxtValorDoFrete.TabIndex = 18
        Me.TxtValorDoFrete.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(379, 638)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Valor do Frete"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(179, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Cidade"
        '
        'TxtRegião
        '
        Me.TxtRegião.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxtRegião.FormattingEnabled = True
        Me.TxtRegião.Location = New System.Drawing.Point(117, 29)
        Me.TxtRegião.Name = "TxtRegião"
        Me.TxtRegião.Size = New System.Drawing.Size(450, 21)
        Me.TxtRegião.TabIndex = 1
        '
        'ComboTipoTransporte
        '
        Me.ComboTipoTransporte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTipoTransporte.FormattingEnabled = True
        Me.ComboTipoTransporte.Location = New System.Drawing.Point(117, 4)
        Me.ComboTipoTransporte.Name = "ComboTipoTransporte"
        Me.ComboTipoTransporte.Size = New System.Drawing.Size(450, 21)
        Me.ComboTipoTransporte.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(17, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 13)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "Tipo Transporte"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(18, 82)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Destino Tipo:"
        '
        'ComboTipoDestino
        '
        Me.ComboTipoDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTipoDestino.FormattingEnabled = True
        Me.ComboTipoDestino.Location = New System.Drawing.Point(117, 75)
        Me.ComboTipoDestino.Name = "ComboTipoDestino"
        Me.ComboTipoDestino.Size = New System.Drawing.Size(450, 21)
        Me.ComboTipoDestino.TabIndex = 4
        '
        'ComboTipoEmbalagem
        '
        Me.ComboTipoEmbalagem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTipoEmbalagem.FormattingEnabled = True
        Me.ComboTipoEmbalagem.Items.AddRange(New Object() {"1 – Formato caixa/pacote", "2 – Formato rolo/prisma", "3 - Envelope"})
        Me.ComboTipoEmbalagem.Location = New System.Drawing.Point(117, 97)
        Me.ComboTipoEmbalagem.Name = "ComboTipoEmbalagem"
        Me.ComboTipoEmbalagem.Size = New System.Drawing.Size(206, 21)
        Me.ComboTipoEmbalagem.TabIndex = 48
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Tipo Embalagem"
        '
        'CheckMãoPrópria
        '
        Me.CheckMãoPrópria.AutoSize = True
        Me.CheckMãoPrópria.Location = New System.Drawing.Point(484, 104)
        Me.CheckMãoPrópria.Name = "CheckMãoPrópria"
        Me.CheckMãoPrópria.Size = New System.Drawing.Size(83, 17)
        Me.CheckMãoPrópria.TabIndex = 50
        Me.CheckMãoPrópria.Text = "Mão Própria"
        Me.CheckMãoPrópria.UseVisualStyleBackColor = True
        '
        'CheckAvisoRecebimento
        '
        Me.CheckAvisoRecebimento.AutoSize = True
        Me.CheckAvisoRecebimento.Location = New System.Drawing.Point(329, 102)
        Me.CheckAvisoRecebimento.Name = "CheckAvisoRecebimento"
        Me.CheckAvisoRecebimento.Size = New System.Drawing.Size(133, 17)
        Me.CheckAvisoRecebimento.TabIndex = 51
        Me.CheckAvisoRecebimento.Text = "Aviso de Recebimento"
        Me.CheckAvisoRecebimento.UseVisualStyleBackColor = True
        '
        'txtEmbalagem
        '
        Me.txtEmbalagem.Location = New System.Drawing.Point(478, 605)
        Me.txtEmbalagem.Name = "txtEmbalagem"
        Me.txtEmbalagem.Size = New System.Drawing.Size(90, 20)
        Me.txtEmbalagem.TabIndex = 53
        Me.txtEmbalagem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(379, 612)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Valor Embalagem"
        '
        'DataGridVolumes
        '
        Me.DataGridVolumes.AllowUserToAddRows = False
        Me.DataGridVolumes.AllowUserToDeleteRows = False
        Me.DataGridVolumes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVolumes.Location = New System.Drawing.Point(19, 437)
        Me.DataGridVolumes.Name = "DataGridVolumes"
        Me.DataGridVolumes.ReadOnly = True
        Me.DataGridVolumes.RowHeadersVisible = False
        Me.DataGridVolumes.Size = New System.Drawing.Size(549, 162)
        Me.DataGridVolumes.TabIndex = 54
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(412, 658)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 55)
        Me.Button5.TabIndex = 29
        Me.Button5.Text = "Latam Web"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(329, 658)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 55)
        Me.Button4.TabIndex = 27
        Me.Button4.Text = "Importar"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(179, 656)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 56)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = "Limpar"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(98, 655)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 56)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "Lançamento"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.Sair__1_
        Me.Button1.Location = New System.Drawing.Point(493, 657)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 56)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "&Sair"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BtnCalcularFrete
        '
        Me.BtnCalcularFrete.Image = My.Resources.Resources.Confirma__1_
        Me.BtnCalcularFrete.Location = New System.Drawing.Point(17, 654)
        Me.BtnCalcularFrete.Name = "BtnCalcularFrete"
        Me.BtnCalcularFrete.Size = New System.Drawing.Size(75, 56)
        Me.BtnCalcularFrete.TabIndex = 24
        Me.BtnCalcularFrete.Text = "Calcular"
        Me.BtnCalcularFrete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnCalcularFrete.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPeso)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtLargura)
        Me.GroupBox1.Controls.Add(Me.txtAltura)
        Me.GroupBox1.Controls.Add(Me.txtComprimento)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 283)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(239, 102)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        '
        'txtPeso
        '
        Me.txtPeso.Location = New System.Drawing.Point(103, 75)
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.Size = New System.Drawing.Size(119, 20)
        Me.txtPeso.TabIndex = 63
        Me.txtPeso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Peso Grs."
        '
        'txtLargura
        '
        Me.txtLargura.Location = New System.Drawing.Point(102, 33)
        Me.txtLargura.Name = "txtLargura"
        Me.txtLargura.Size = New System.Drawing.Size(120, 20)
        Me.txtLargura.TabIndex = 61
        Me.txtLargura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAltura
        '
        Me.txtAltura.Location = New System.Drawing.Point(102, 12)
        Me.txtAltura.Name = "txtAltura"
        Me.txtAltura.Size = New System.Drawing.Size(120, 20)
        Me.txtAltura.TabIndex = 60
        Me.txtAltura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtComprimento
        '
        Me.txtComprimento.Location = New System.Drawing.Point(103, 54)
        Me.txtComprimento.Name = "txtComprimento"
        Me.txtComprimento.Size = New System.Drawing.Size(119, 20)
        Me.txtComprimento.TabIndex = 62
        Me.txtComprimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Largura cm"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "Altura cm"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Comprimento cm"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.txtQtdeVolumes)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 391)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(549, 40)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " volumes"
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(180, 8)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(23, 27)
        Me.Button8.TabIndex = 67
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button8.UseVisualStyleBackColor = True
        '
        'txtQtdeVolumes
        '
        Me.txtQtdeVolumes.FormattingEnabled = True
        Me.txtQtdeVolumes.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", ""})
        Me.txtQtdeVolumes.Location = New System.Drawing.Point(76, 10)
        Me.txtQtdeVolumes.Name = "txtQtdeVolumes"
        Me.txtQtdeVolumes.Size = New System.Drawing.Size(69, 21)
        Me.txtQtdeVolumes.TabIndex = 66
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(500, 5)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(43, 30)
        Me.Button7.TabIndex = 65
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(151, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(23, 27)
        Me.Button6.TabIndex = 64
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 63
        Me.Label5.Text = "Quantidade"
        '
        'txtValorAdicional
        '
        Me.txtValorAdicional.Enabled = False
        Me.txtValorAdicional.Location = New System.Drawing.Point(117, 238)
        Me.txtValorAdicional.Name = "txtValorAdicional"
        Me.txtValorAdicional.Size = New System.Drawing.Size(120, 20)
        Me.txtValorAdicional.TabIndex = 67
        Me.txtValorAdicional.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 244)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 13)
        Me.Label13.TabIndex = 66
        Me.Label13.Text = "Valor Adicional"
        '
        'ListaPedidos
        '
        Me.ListaPedidos.FormattingEnabled = True
        Me.ListaPedidos.Location = New System.Drawing.Point(117, 167)
        Me.ListaPedidos.Name = "ListaPedidos"
        Me.ListaPedidos.Size = New System.Drawing.Size(120, 69)
        Me.ListaPedidos.TabIndex = 68
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Pedido adicional"
        '
        'txtTotalCalcular
        '
        Me.txtTotalCalcular.Location = New System.Drawing.Point(117, 260)
        Me.txtTotalCalcular.Name = "txtTotalCalcular"
        Me.txtTotalCalcular.Size = New System.Drawing.Size(120, 20)
        Me.txtTotalCalcular.TabIndex = 71
        Me.txtTotalCalcular.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 266)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 13)
        Me.Label15.TabIndex = 70
        Me.Label15.Text = "Total R$ "
        '
        'txtPedidoAdicional
        '
        Me.txtPedidoAdicional.Location = New System.Drawing.Point(117, 145)
        Me.txtPedidoAdicional.Name = "txtPedidoAdicional"
        Me.txtPedidoAdicional.Size = New System.Drawing.Size(120, 20)
        Me.txtPedidoAdicional.TabIndex = 72
        Me.txtPedidoAdicional.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(243, 143)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(23, 22)
        Me.Button9.TabIndex = 73
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(243, 167)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(23, 22)
        Me.Button10.TabIndex = 74
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button10.UseVisualStyleBackColor = True
        '
        'txtCompFrete
        '
        Me.txtCompFrete.Enabled = False
        Me.txtCompFrete.Location = New System.Drawing.Point(105, 19)
        Me.txtCompFrete.Name = "txtCompFrete"
        Me.txtCompFrete.Size = New System.Drawing.Size(125, 20)
        Me.txtCompFrete.TabIndex = 19
        Me.txtCompFrete.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompTRT
        '
        Me.txtCompTRT.Enabled = False
        Me.txtCompTRT.Location = New System.Drawing.Point(105, 41)
        Me.txtCompTRT.Name = "txtCompTRT"
        Me.txtCompTRT.Size = New System.Drawing.Size(125, 20)
        Me.txtCompTRT.TabIndex = 20
        Me.txtCompTRT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompDespacho
        '
        Me.txtCompDespacho.Enabled = False
        Me.txtCompDespacho.Location = New System.Drawing.Point(105, 63)
        Me.txtCompDespacho.Name = "txtCompDespacho"
        Me.txtCompDespacho.Size = New System.Drawing.Size(125, 20)
        Me.txtCompDespacho.TabIndex = 21
        Me.txtCompDespacho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompSobreNfe
        '
        Me.txtCompSobreNfe.Enabled = False
        Me.txtCompSobreNfe.Location = New System.Drawing.Point(105, 85)
        Me.txtCompSobreNfe.Name = "txtCompSobreNfe"
        Me.txtCompSobreNfe.Size = New System.Drawing.Size(125, 20)
        Me.txtCompSobreNfe.TabIndex = 22
        Me.txtCompSobreNfe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCompGris
        '
        Me.txtCompGris.Enabled = False
        Me.txtCompGris.Location = New System.Drawing.Point(105, 107)
        Me.txtCompGris.Name = "txtCompGris"
        Me.txtCompGris.Size = New System.Drawing.Size(125, 20)
        Me.txtCompGris.TabIndex = 23
        Me.txtCompGris.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'group
        '
        Me.group.Controls.Add(Me.txtAdicional)
        Me.group.Controls.Add(Me.Label28)
        Me.group.Controls.Add(Me.txtPesoAdicional)
        Me.group.Controls.Add(Me.Label27)
        Me.group.Controls.Add(Me.txtCompFator)
        Me.group.Controls.Add(Me.Label26)
        Me.group.Controls.Add(Me.txtCompICMS)
        Me.group.Controls.Add(Me.Label25)
        Me.group.Controls.Add(Me.txtCompTAS)
        Me.group.Controls.Add(Me.Label24)
        Me.group.Controls.Add(Me.txtCompPedágio)
        Me.group.Controls.Add(Me.Label23)
        Me.group.Controls.Add(Me.Label22)
        Me.group.Controls.Add(Me.Label21)
        Me.group.Controls.Add(Me.Label20)
        Me.group.Controls.Add(Me.Label19)
        Me.group.Controls.Add(Me.Label18)
        Me.group.Controls.Add(Me.txtCompGris)
        Me.group.Controls.Add(Me.txtCompSobreNfe)
        Me.group.Controls.Add(Me.txtCompDespacho)
        Me.group.Controls.Add(Me.txtCompTRT)
        Me.group.Controls.Add(Me.txtCompFrete)
        Me.group.Location = New System.Drawing.Point(329, 124)
        Me.group.Name = "group"
        Me.group.Size = New System.Drawing.Size(236, 266)
        Me.group.TabIndex = 34
        Me.group.TabStop = False
        Me.group.Text = " Composição "
        '
        'txtCompFator
        '
        Me.txtCompFator.Enabled = False
        Me.txtCompFator.Location = New System.Drawing.Point(105, 238)
        Me.txtCompFator.Name = "txtCompFator"
        Me.txtCompFator.Size = New System.Drawing.Size(125, 20)
        Me.txtCompFator.TabIndex = 83
        Me.txtCompFator.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(5, 244)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(31, 13)
        Me.Label26.TabIndex = 81
        Me.Label26.Text = "Fator"
        '
        'txtCompICMS
        '
        Me.txtCompICMS.Enabled = False
        Me.txtCompICMS.Location = New System.Drawing.Point(105, 171)
        Me.txtCompICMS.Name = "txtCompICMS"
        Me.txtCompICMS.Size = New System.Drawing.Size(125, 20)
        Me.txtCompICMS.TabIndex = 80
        Me.txtCompICMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(5, 178)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(33, 13)
        Me.Label25.TabIndex = 79
        Me.Label25.Text = "ICMS"
        '
        'txtCompTAS
        '
        Me.txtCompTAS.Enabled = False
        Me.txtCompTAS.Location = New System.Drawing.Point(105, 150)
        Me.txtCompTAS.Name = "txtCompTAS"
        Me.txtCompTAS.Size = New System.Drawing.Size(125, 20)
        Me.txtCompTAS.TabIndex = 78
        Me.txtCompTAS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 159)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(28, 13)
        Me.Label24.TabIndex = 77
        Me.Label24.Text = "TAS"
        '
        'txtCompPedágio
        '
        Me.txtCompPedágio.Enabled = False
        Me.txtCompPedágio.Location = New System.Drawing.Point(105, 128)
        Me.txtCompPedágio.Name = "txtCompPedágio"
        Me.txtCompPedágio.Size = New System.Drawing.Size(125, 20)
        Me.txtCompPedágio.TabIndex = 76
        Me.txtCompPedágio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 136)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 75
        Me.Label23.Text = "Pedágio"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 113)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(25, 13)
        Me.Label22.TabIndex = 74
        Me.Label22.Text = "Gris"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 92)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 13)
        Me.Label21.TabIndex = 73
        Me.Label21.Text = "% Sobre NF-e"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 70)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 13)
        Me.Label20.TabIndex = 72
        Me.Label20.Text = "Taxa Despacho"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 13)
        Me.Label19.TabIndex = 71
        Me.Label19.Text = "TRT"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 13)
        Me.Label18.TabIndex = 70
        Me.Label18.Text = "Frete"
        '
        'txtPesoAdicional
        '
        Me.txtPesoAdicional.Enabled = False
        Me.txtPesoAdicional.Location = New System.Drawing.Point(105, 192)
        Me.txtPesoAdicional.Name = "txtPesoAdicional"
        Me.txtPesoAdicional.Size = New System.Drawing.Size(125, 20)
        Me.txtPesoAdicional.TabIndex = 85
        Me.txtPesoAdicional.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(5, 198)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(77, 13)
        Me.Label27.TabIndex = 84
        Me.Label27.Text = "Peso Adicional"
        '
        'txtAdicional
        '
        Me.txtAdicional.Enabled = False
        Me.txtAdicional.Location = New System.Drawing.Point(105, 213)
        Me.txtAdicional.Name = "txtAdicional"
        Me.txtAdicional.Size = New System.Drawing.Size(125, 20)
        Me.txtAdicional.TabIndex = 87
        Me.txtAdicional.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(5, 219)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(66, 13)
        Me.Label28.TabIndex = 86
        Me.Label28.Text = "Vr. Adicional"
        '
        'CalcularFrete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 714)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.txtPedidoAdicional)
        Me.Controls.Add(Me.txtTotalCalcular)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ListaPedidos)
        Me.Controls.Add(Me.txtValorAdicional)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridVolumes)
        Me.Controls.Add(Me.txtEmbalagem)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CheckAvisoRecebimento)
        Me.Controls.Add(Me.CheckMãoPrópria)
        Me.Controls.Add(Me.ComboTipoEmbalagem)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ComboTipoDestino)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.group)
        Me.Controls.Add(Me.ComboTipoTransporte)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TxtRegião)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TxtValorDoFrete)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtValorPedido)
        Me.Controls.Add(Me.TxtEstado)
        Me.Controls.Add(Me.TxtCidade)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.BtnCalcularFrete)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CalcularFrete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CalcularFrete"
        CType(Me.DataGridVolumes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.group.ResumeLayout(False)
        Me.group.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
