Partial Class frmTelaPedidos
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTelaPedidos))
        Me.tabelaPedidos = New System.Windows.Forms.TabControl()
        Me.tbPedido1 = New System.Windows.Forms.TabPage()
        Me.DataGridviewPedido2 = New System.Windows.Forms.DataGridView()
        Me.MenuContextoPedidos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExcluirItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaturarItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbrirKitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblClassificação = New System.Windows.Forms.Label()
        Me.picbxQuadroImagemTB1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BtnColetor = New System.Windows.Forms.Button()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.btnLimpar = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.cboxVendedorTB1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNomeCliTB1 = New System.Windows.Forms.TextBox()
        Me.txtDescriProdTB1 = New System.Windows.Forms.TextBox()
        Me.txtCodClienteTB1 = New System.Windows.Forms.TextBox()
        Me.txtQteProdTB1 = New System.Windows.Forms.TextBox()
        Me.txtCodProdTB1 = New System.Windows.Forms.TextBox()
        Me.GroupBoxComplemento = New System.Windows.Forms.GroupBox()
        Me.lblNumPedTB1 = New System.Windows.Forms.Label()
        Me.txtPedNumTB1 = New System.Windows.Forms.TextBox()
        Me.DataGridviewPedido1 = New System.Windows.Forms.DataGridView()
        Me.txtTESTE = New System.Windows.Forms.ComboBox()
        Me.tbPedido2 = New System.Windows.Forms.TabPage()
        Me.tbPedido3 = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbxSelecionaEmpresa = New System.Windows.Forms.ComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ImprimeCupomDialog = New System.Windows.Forms.PrintDialog()
        Me.ImprimeCupom = New System.Drawing.Printing.PrintDocument()
        Me.ImprimeCupomA4 = New System.Drawing.Printing.PrintDocument()
        Me.ImprimeCupomA4Dialog = New System.Windows.Forms.PrintDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ProcurarPedidos = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.balança = New System.Windows.Forms.ToolStripButton()
        Me.Sair = New System.Windows.Forms.ToolStripButton()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabelaPedidos.SuspendLayout()
        Me.tbPedido1.SuspendLayout()
        CType(Me.DataGridviewPedido2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuContextoPedidos.SuspendLayout()
        CType(Me.picbxQuadroImagemTB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBoxComplemento.SuspendLayout()
        CType(Me.DataGridviewPedido1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabelaPedidos
        '
        Me.tabelaPedidos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabelaPedidos.Controls.Add(Me.tbPedido1)
        Me.tabelaPedidos.Controls.Add(Me.tbPedido2)
        Me.tabelaPedidos.Controls.Add(Me.tbPedido3)
        Me.tabelaPedidos.ItemSize = New System.Drawing.Size(50, 20)
        Me.tabelaPedidos.Location = New System.Drawing.Point(-2, 1)
        Me.tabelaPedidos.Name = "tabelaPedidos"
        Me.tabelaPedidos.Padding = New System.Drawing.Point(187, 3)
        Me.tabelaPedidos.SelectedIndex = 0
        Me.tabelaPedidos.Size = New System.Drawing.Size(1354, 634)
        Me.tabelaPedidos.TabIndex = 0
        '
        'tbPedido1
        '
        Me.tbPedido1.BackColor = System.Drawing.Color.Transparent
        Me.tbPedido1.Controls.Add(Me.DataGridviewPedido2)
        Me.tbPedido1.Controls.Add(Me.Label3)
        Me.tbPedido1.Controls.Add(Me.LblClassificação)
        Me.tbPedido1.Controls.Add(Me.picbxQuadroImagemTB1)
        Me.tbPedido1.Controls.Add(Me.GroupBox2)
        Me.tbPedido1.Controls.Add(Me.Label4)
        Me.tbPedido1.Controls.Add(Me.Label1)
        Me.tbPedido1.Controls.Add(Me.Label5)
        Me.tbPedido1.Controls.Add(Me.txtNomeCliTB1)
        Me.tbPedido1.Controls.Add(Me.txtDescriProdTB1)
        Me.tbPedido1.Controls.Add(Me.txtCodClienteTB1)
        Me.tbPedido1.Controls.Add(Me.txtQteProdTB1)
        Me.tbPedido1.Controls.Add(Me.txtCodProdTB1)
        Me.tbPedido1.Controls.Add(Me.GroupBoxComplemento)
        Me.tbPedido1.Controls.Add(Me.DataGridviewPedido1)
        Me.tbPedido1.Controls.Add(Me.txtTESTE)
        Me.tbPedido1.Location = New System.Drawing.Point(4, 24)
        Me.tbPedido1.Name = "tbPedido1"
        Me.tbPedido1.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPedido1.Size = New System.Drawing.Size(1346, 606)
        Me.tbPedido1.TabIndex = 0
        Me.tbPedido1.Text = "Pedido(1)"
        '
        'DataGridviewPedido2
        '
        Me.DataGridviewPedido2.AllowUserToAddRows = False
        Me.DataGridviewPedido2.AllowUserToDeleteRows = False
        Me.DataGridviewPedido2.AllowUserToResizeColumns = False
        Me.DataGridviewPedido2.AllowUserToResizeRows = False
        Me.DataGridviewPedido2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridviewPedido2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridviewPedido2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridviewPedido2.ContextMenuStrip = Me.MenuContextoPedidos
        Me.DataGridviewPedido2.Location = New System.Drawing.Point(524, 32)
        Me.DataGridviewPedido2.Name = "DataGridviewPedido2"
        Me.DataGridviewPedido2.ReadOnly = True
        Me.DataGridviewPedido2.RowHeadersVisible = False
        Me.DataGridviewPedido2.Size = New System.Drawing.Size(570, 437)
        Me.DataGridviewPedido2.TabIndex = 1000000027
        '
        'MenuContextoPedidos
        '
        Me.MenuContextoPedidos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExcluirItem, Me.FaturarItem, Me.AbrirKitToolStripMenuItem})
        Me.MenuContextoPedidos.Name = "MenuContextoPedidos"
        Me.MenuContextoPedidos.Size = New System.Drawing.Size(139, 70)
        '
        'ExcluirItem
        '
        Me.ExcluirItem.Image = Global.Pedidos.My.Resources.Resources.Excluir__1_
        Me.ExcluirItem.Name = "ExcluirItem"
        Me.ExcluirItem.Size = New System.Drawing.Size(138, 22)
        Me.ExcluirItem.Text = "Excluir Item"
        '
        'FaturarItem
        '
        Me.FaturarItem.Image = Global.Pedidos.My.Resources.Resources.Confirma__1_
        Me.FaturarItem.Name = "FaturarItem"
        Me.FaturarItem.Size = New System.Drawing.Size(138, 22)
        Me.FaturarItem.Text = "Faturar Item"
        '
        'AbrirKitToolStripMenuItem
        '
        Me.AbrirKitToolStripMenuItem.Image = Global.Pedidos.My.Resources.Resources.IR
        Me.AbrirKitToolStripMenuItem.Name = "AbrirKitToolStripMenuItem"
        Me.AbrirKitToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AbrirKitToolStripMenuItem.Text = "Abrir Kit"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(6, 477)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 25)
        Me.Label3.TabIndex = 1000000026
        Me.Label3.Text = "Produto"
        '
        'LblClassificação
        '
        Me.LblClassificação.AutoSize = True
        Me.LblClassificação.ForeColor = System.Drawing.Color.Red
        Me.LblClassificação.Location = New System.Drawing.Point(576, 13)
        Me.LblClassificação.Name = "LblClassificação"
        Me.LblClassificação.Size = New System.Drawing.Size(45, 13)
        Me.LblClassificação.TabIndex = 1000000013
        Me.LblClassificação.Text = "Label60"
        Me.LblClassificação.Visible = False
        '
        'picbxQuadroImagemTB1
        '
        Me.picbxQuadroImagemTB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picbxQuadroImagemTB1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picbxQuadroImagemTB1.Location = New System.Drawing.Point(1100, 32)
        Me.picbxQuadroImagemTB1.Name = "picbxQuadroImagemTB1"
        Me.picbxQuadroImagemTB1.Size = New System.Drawing.Size(240, 206)
        Me.picbxQuadroImagemTB1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picbxQuadroImagemTB1.TabIndex = 89
        Me.picbxQuadroImagemTB1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.BtnColetor)
        Me.GroupBox2.Controls.Add(Me.btnSalvar)
        Me.GroupBox2.Controls.Add(Me.btnLimpar)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.btnSair)
        Me.GroupBox2.Controls.Add(Me.cboxVendedorTB1)
        Me.GroupBox2.Location = New System.Drawing.Point(1100, 485)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(241, 113)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'BtnColetor
        '
        Me.BtnColetor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnColetor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnColetor.FlatAppearance.BorderSize = 0
        Me.BtnColetor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnColetor.Image = CType(resources.GetObject("BtnColetor.Image"), System.Drawing.Image)
        Me.BtnColetor.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnColetor.Location = New System.Drawing.Point(126, 61)
        Me.BtnColetor.Name = "BtnColetor"
        Me.BtnColetor.Size = New System.Drawing.Size(63, 53)
        Me.BtnColetor.TabIndex = 34
        Me.BtnColetor.Text = "&Coletor"
        Me.BtnColetor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnColetor, "Coletor de Dados")
        Me.BtnColetor.UseVisualStyleBackColor = False
        '
        'btnSalvar
        '
        Me.btnSalvar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalvar.BackColor = System.Drawing.Color.AliceBlue
        Me.btnSalvar.FlatAppearance.BorderSize = 0
        Me.btnSalvar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar.Image = Global.Pedidos.My.Resources.Resources.Confirma__1_
        Me.btnSalvar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSalvar.Location = New System.Drawing.Point(0, 61)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(63, 52)
        Me.btnSalvar.TabIndex = 29
        Me.btnSalvar.Text = "&Conferir"
        Me.btnSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSalvar.UseVisualStyleBackColor = False
        '
        'btnLimpar
        '
        Me.btnLimpar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLimpar.BackColor = System.Drawing.Color.Linen
        Me.btnLimpar.FlatAppearance.BorderSize = 0
        Me.btnLimpar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLimpar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLimpar.Image = CType(resources.GetObject("btnLimpar.Image"), System.Drawing.Image)
        Me.btnLimpar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLimpar.Location = New System.Drawing.Point(69, 61)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.Size = New System.Drawing.Size(63, 52)
        Me.btnLimpar.TabIndex = 30
        Me.btnLimpar.Text = "&Limpar"
        Me.btnLimpar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLimpar.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(6, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 91
        Me.Label10.Text = "Operador"
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.Color.AliceBlue
        Me.btnSair.FlatAppearance.BorderSize = 0
        Me.btnSair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSair.Location = New System.Drawing.Point(184, 61)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(62, 52)
        Me.btnSair.TabIndex = 31
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSair.UseVisualStyleBackColor = False
        '
        'cboxVendedorTB1
        '
        Me.cboxVendedorTB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboxVendedorTB1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxVendedorTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cboxVendedorTB1.FormattingEnabled = True
        Me.cboxVendedorTB1.Location = New System.Drawing.Point(86, 24)
        Me.cboxVendedorTB1.Name = "cboxVendedorTB1"
        Me.cboxVendedorTB1.Size = New System.Drawing.Size(149, 21)
        Me.cboxVendedorTB1.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(201, 477)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 25)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Descrição"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(4, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 17)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Cliente"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(967, 477)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 25)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "Quantidade"
        '
        'txtNomeCliTB1
        '
        Me.txtNomeCliTB1.BackColor = System.Drawing.Color.White
        Me.txtNomeCliTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeCliTB1.Location = New System.Drawing.Point(132, 10)
        Me.txtNomeCliTB1.Name = "txtNomeCliTB1"
        Me.txtNomeCliTB1.ReadOnly = True
        Me.txtNomeCliTB1.Size = New System.Drawing.Size(392, 20)
        Me.txtNomeCliTB1.TabIndex = 9999
        '
        'txtDescriProdTB1
        '
        Me.txtDescriProdTB1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescriProdTB1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescriProdTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescriProdTB1.Location = New System.Drawing.Point(206, 505)
        Me.txtDescriProdTB1.Name = "txtDescriProdTB1"
        Me.txtDescriProdTB1.Size = New System.Drawing.Size(763, 31)
        Me.txtDescriProdTB1.TabIndex = 1
        '
        'txtCodClienteTB1
        '
        Me.txtCodClienteTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodClienteTB1.Location = New System.Drawing.Point(64, 10)
        Me.txtCodClienteTB1.MaxLength = 5
        Me.txtCodClienteTB1.Name = "txtCodClienteTB1"
        Me.txtCodClienteTB1.Size = New System.Drawing.Size(62, 20)
        Me.txtCodClienteTB1.TabIndex = 30
        Me.txtCodClienteTB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtQteProdTB1
        '
        Me.txtQteProdTB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQteProdTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQteProdTB1.Location = New System.Drawing.Point(972, 505)
        Me.txtQteProdTB1.Name = "txtQteProdTB1"
        Me.txtQteProdTB1.Size = New System.Drawing.Size(119, 31)
        Me.txtQteProdTB1.TabIndex = 5
        Me.txtQteProdTB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCodProdTB1
        '
        Me.txtCodProdTB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCodProdTB1.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodProdTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodProdTB1.Location = New System.Drawing.Point(11, 505)
        Me.txtCodProdTB1.Name = "txtCodProdTB1"
        Me.txtCodProdTB1.Size = New System.Drawing.Size(189, 31)
        Me.txtCodProdTB1.TabIndex = 0
        Me.txtCodProdTB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxComplemento
        '
        Me.GroupBoxComplemento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxComplemento.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxComplemento.Controls.Add(Me.lblNumPedTB1)
        Me.GroupBoxComplemento.Controls.Add(Me.txtPedNumTB1)
        Me.GroupBoxComplemento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxComplemento.ForeColor = System.Drawing.Color.White
        Me.GroupBoxComplemento.Location = New System.Drawing.Point(7, 551)
        Me.GroupBoxComplemento.Name = "GroupBoxComplemento"
        Me.GroupBoxComplemento.Size = New System.Drawing.Size(1084, 47)
        Me.GroupBoxComplemento.TabIndex = 49
        Me.GroupBoxComplemento.TabStop = False
        Me.GroupBoxComplemento.Text = "Complemento"
        '
        'lblNumPedTB1
        '
        Me.lblNumPedTB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumPedTB1.AutoSize = True
        Me.lblNumPedTB1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNumPedTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPedTB1.ForeColor = System.Drawing.Color.Blue
        Me.lblNumPedTB1.Location = New System.Drawing.Point(3, 19)
        Me.lblNumPedTB1.Name = "lblNumPedTB1"
        Me.lblNumPedTB1.Size = New System.Drawing.Size(85, 25)
        Me.lblNumPedTB1.TabIndex = 14
        Me.lblNumPedTB1.Text = "Pedido:"
        '
        'txtPedNumTB1
        '
        Me.txtPedNumTB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPedNumTB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedNumTB1.Location = New System.Drawing.Point(94, 13)
        Me.txtPedNumTB1.Name = "txtPedNumTB1"
        Me.txtPedNumTB1.Size = New System.Drawing.Size(99, 31)
        Me.txtPedNumTB1.TabIndex = 15
        '
        'DataGridviewPedido1
        '
        Me.DataGridviewPedido1.AllowUserToAddRows = False
        Me.DataGridviewPedido1.AllowUserToDeleteRows = False
        Me.DataGridviewPedido1.AllowUserToResizeColumns = False
        Me.DataGridviewPedido1.AllowUserToResizeRows = False
        Me.DataGridviewPedido1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridviewPedido1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridviewPedido1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridviewPedido1.ContextMenuStrip = Me.MenuContextoPedidos
        Me.DataGridviewPedido1.Location = New System.Drawing.Point(6, 31)
        Me.DataGridviewPedido1.Name = "DataGridviewPedido1"
        Me.DataGridviewPedido1.ReadOnly = True
        Me.DataGridviewPedido1.RowHeadersVisible = False
        Me.DataGridviewPedido1.Size = New System.Drawing.Size(512, 437)
        Me.DataGridviewPedido1.TabIndex = 999999999
        '
        'txtTESTE
        '
        Me.txtTESTE.FormattingEnabled = True
        Me.txtTESTE.Location = New System.Drawing.Point(791, 22)
        Me.txtTESTE.Name = "txtTESTE"
        Me.txtTESTE.Size = New System.Drawing.Size(74, 21)
        Me.txtTESTE.TabIndex = 1000000001
        '
        'tbPedido2
        '
        Me.tbPedido2.BackColor = System.Drawing.Color.Transparent
        Me.tbPedido2.Location = New System.Drawing.Point(4, 24)
        Me.tbPedido2.Name = "tbPedido2"
        Me.tbPedido2.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPedido2.Size = New System.Drawing.Size(1346, 606)
        Me.tbPedido2.TabIndex = 1
        Me.tbPedido2.Text = "Pedido(2)"
        '
        'tbPedido3
        '
        Me.tbPedido3.BackColor = System.Drawing.Color.Transparent
        Me.tbPedido3.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.tbPedido3.Location = New System.Drawing.Point(4, 24)
        Me.tbPedido3.Name = "tbPedido3"
        Me.tbPedido3.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPedido3.Size = New System.Drawing.Size(1346, 606)
        Me.tbPedido3.TabIndex = 2
        Me.tbPedido3.Text = "Pedido(3)"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(1125, 638)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Empresa:"
        Me.Label13.Visible = False
        '
        'cbxSelecionaEmpresa
        '
        Me.cbxSelecionaEmpresa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxSelecionaEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSelecionaEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxSelecionaEmpresa.FormattingEnabled = True
        Me.cbxSelecionaEmpresa.ItemHeight = 12
        Me.cbxSelecionaEmpresa.Location = New System.Drawing.Point(1190, 634)
        Me.cbxSelecionaEmpresa.Name = "cbxSelecionaEmpresa"
        Me.cbxSelecionaEmpresa.Size = New System.Drawing.Size(162, 20)
        Me.cbxSelecionaEmpresa.TabIndex = 10
        Me.cbxSelecionaEmpresa.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.AlwaysBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ImprimeCupomDialog
        '
        Me.ImprimeCupomDialog.UseEXDialog = True
        '
        'ImprimeCupomA4Dialog
        '
        Me.ImprimeCupomA4Dialog.UseEXDialog = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcurarPedidos, Me.ToolStripSeparator1, Me.ToolStripSeparator2, Me.balança, Me.Sair})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1364, 25)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ProcurarPedidos
        '
        Me.ProcurarPedidos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ProcurarPedidos.Image = CType(resources.GetObject("ProcurarPedidos.Image"), System.Drawing.Image)
        Me.ProcurarPedidos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ProcurarPedidos.Name = "ProcurarPedidos"
        Me.ProcurarPedidos.Size = New System.Drawing.Size(23, 22)
        Me.ProcurarPedidos.Text = "Procurar Pedidos"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'balança
        '
        Me.balança.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.balança.Image = CType(resources.GetObject("balança.Image"), System.Drawing.Image)
        Me.balança.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.balança.Name = "balança"
        Me.balança.Size = New System.Drawing.Size(23, 22)
        Me.balança.Text = "Verificar balança"
        '
        'Sair
        '
        Me.Sair.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Sair.Image = CType(resources.GetObject("Sair.Image"), System.Drawing.Image)
        Me.Sair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Sair.Name = "Sair"
        Me.Sair.Size = New System.Drawing.Size(23, 22)
        Me.Sair.Text = "Sair"
        '
        'Label70
        '
        Me.Label70.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label70.AutoSize = True
        Me.Label70.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.Red
        Me.Label70.Location = New System.Drawing.Point(690, 638)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(40, 13)
        Me.Label70.TabIndex = 12
        Me.Label70.Text = "F10 - "
        '
        'Label71
        '
        Me.Label71.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label71.AutoSize = True
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label71.Location = New System.Drawing.Point(718, 638)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(51, 13)
        Me.Label71.TabIndex = 12
        Me.Label71.Text = "Conferir"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(131, 638)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Pedido"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(103, 638)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "F2 - "
        '
        'frmTelaPedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(1364, 657)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label71)
        Me.Controls.Add(Me.Label70)
        Me.Controls.Add(Me.tabelaPedidos)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cbxSelecionaEmpresa)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmTelaPedidos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pedidos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabelaPedidos.ResumeLayout(False)
        Me.tbPedido1.ResumeLayout(False)
        Me.tbPedido1.PerformLayout()
        CType(Me.DataGridviewPedido2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuContextoPedidos.ResumeLayout(False)
        CType(Me.picbxQuadroImagemTB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBoxComplemento.ResumeLayout(False)
        Me.GroupBoxComplemento.PerformLayout()
        CType(Me.DataGridviewPedido1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
