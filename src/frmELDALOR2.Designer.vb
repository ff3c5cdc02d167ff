Partial Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmELDALOR2))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbxFase = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLicenciado = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.txtRelease = New System.Windows.Forms.TextBox()
        Me.lblReleaseWEB = New System.Windows.Forms.Label()
        Me.txtCaracteristicas = New System.Windows.Forms.TextBox()
        Me.lblCaracteristicas = New System.Windows.Forms.Label()
        Me.txtReferencia = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCategoriaView = New System.Windows.Forms.TextBox()
        Me.lblCategoriaView = New System.Windows.Forms.Label()
        Me.txtSubCategoriaView = New System.Windows.Forms.TextBox()
        Me.lblSubCategoriaView = New System.Windows.Forms.Label()
        Me.txtTipoView = New System.Windows.Forms.TextBox()
        Me.lblTipoView = New System.Windows.Forms.Label()
        Me.txtDepartamentoView = New System.Windows.Forms.TextBox()
        Me.lblDepartamentoView = New System.Windows.Forms.Label()
        Me.txtColecaoView = New System.Windows.Forms.TextBox()
        Me.lblColecaoView = New System.Windows.Forms.Label()
        Me.txtUnidadeView = New System.Windows.Forms.TextBox()
        Me.lblUnidadeView = New System.Windows.Forms.Label()
        Me.txtNCM = New System.Windows.Forms.TextBox()
        Me.lblNCM = New System.Windows.Forms.Label()
        Me.txtPrecoSellIn = New System.Windows.Forms.TextBox()
        Me.lblPrecoSellIn = New System.Windows.Forms.Label()
        Me.txtIPI = New System.Windows.Forms.TextBox()
        Me.lblAliquotaIPI = New System.Windows.Forms.Label()
        Me.btnSalvarEldalor = New System.Windows.Forms.Button()
        Me.dtpLancamento = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesenvolvimento = New System.Windows.Forms.DateTimePicker()
        Me.lblDataLancamento = New System.Windows.Forms.Label()
        Me.lblDataDesenv = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgDados = New System.Windows.Forms.TabPage()
        Me.cbxOrigem = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtPeso = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtComprimento = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtLargura = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtAltura = New System.Windows.Forms.TextBox()
        Me.lblDivisaoView = New System.Windows.Forms.Label()
        Me.txtDivisaoView = New System.Windows.Forms.TextBox()
        Me.lblFuncionalidadeView = New System.Windows.Forms.Label()
        Me.txtFuncionalidadeView = New System.Windows.Forms.TextBox()
        Me.lblLinhaView = New System.Windows.Forms.Label()
        Me.txtLinhaView = New System.Windows.Forms.TextBox()
        Me.lblGarantiaView = New System.Windows.Forms.Label()
        Me.txtGarantiaView = New System.Windows.Forms.TextBox()
        Me.cbxGarantia = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbxLinha = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbxFuncionalidade = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbxDivisao = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbxColecao = New System.Windows.Forms.ComboBox()
        Me.lblColecao = New System.Windows.Forms.Label()
        Me.cbxUnidade = New System.Windows.Forms.ComboBox()
        Me.lblCategoria = New System.Windows.Forms.Label()
        Me.lblUnidade = New System.Windows.Forms.Label()
        Me.cbxCategoria = New System.Windows.Forms.ComboBox()
        Me.cbxDepartamento = New System.Windows.Forms.ComboBox()
        Me.lblSubCategoria = New System.Windows.Forms.Label()
        Me.lblDepartamento = New System.Windows.Forms.Label()
        Me.cbxSubCategoria = New System.Windows.Forms.ComboBox()
        Me.cbxTipo = New System.Windows.Forms.ComboBox()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.lblPrecoSellOut = New System.Windows.Forms.Label()
        Me.txtPrecoSellOut = New System.Windows.Forms.TextBox()
        Me.tpgSKU = New System.Windows.Forms.TabPage()
        Me.btnForcarIntegracaoProdutos = New System.Windows.Forms.Button()
        Me.txtReleaseSKU = New System.Windows.Forms.TextBox()
        Me.lblReleaseSKU = New System.Windows.Forms.Label()
        Me.txtDescricaoSKU = New System.Windows.Forms.TextBox()
        Me.lblDescricaoSKU = New System.Windows.Forms.Label()
        Me.btnAdicionarSKU = New System.Windows.Forms.Button()
        Me.cbxCor = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cbxTamanho = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtEan = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtReferenciaSKU = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.dtgSKUs = New System.Windows.Forms.DataGridView()
        Me.cRemover = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTamanhoview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTamanho = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cCorview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCor = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cRelease = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpgInfAdicionais = New System.Windows.Forms.TabPage()
        Me.cbxInfAdicional8 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional8 = New System.Windows.Forms.Label()
        Me.cbxInfAdicional7 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional7 = New System.Windows.Forms.Label()
        Me.cbxInfAdicional6 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional6 = New System.Windows.Forms.Label()
        Me.cbxInfAdicional5 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional5 = New System.Windows.Forms.Label()
        Me.cbxInfAdicional4 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional4 = New System.Windows.Forms.Label()
        Me.cbxInfAdicional3 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional3 = New System.Windows.Forms.Label()
        Me.cbxInfAdicional2 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional2 = New System.Windows.Forms.Label()
        Me.cbxInfAdicional1 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicional1 = New System.Windows.Forms.Label()
        Me.tpgVitrine = New System.Windows.Forms.TabPage()
        Me.btnSalvarSEO = New System.Windows.Forms.Button()
        Me.btnGerarSEO = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDescricaoProdutoAnuncio = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNomeComplementar = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPalavrasChave = New System.Windows.Forms.TextBox()
        Me.tpgAnalise = New System.Windows.Forms.TabPage()
        Me.txtObsAnalise = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cbxAprovadoAnalise = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cbxExclusivoLicenciado = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.gbxAprovacaoPretendida = New System.Windows.Forms.GroupBox()
        Me.chkExpositor = New System.Windows.Forms.CheckBox()
        Me.chkEmbalagem = New System.Windows.Forms.CheckBox()
        Me.chkProgramacaoVisual = New System.Windows.Forms.CheckBox()
        Me.chkModelo = New System.Windows.Forms.CheckBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpgDesenvolvimento = New System.Windows.Forms.TabPage()
        Me.txtObsDesenvolvimento = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cbxProgVisualDesenv = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cbxModelo = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.tpgMarketing = New System.Windows.Forms.TabPage()
        Me.txtObsMarketing = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cbxProgVisualMkt = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tpgComercial = New System.Windows.Forms.TabPage()
        Me.txtObsComercial = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cbxEspecificoFranquias = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtMkpObservacao = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbxMkpDimensoes = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbxMkpImagens = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbxMkpCaracteristica = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbxMkpDescricao = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbxMkpNome = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpgConferencia = New System.Windows.Forms.TabPage()
        Me.dtgConferencia = New System.Windows.Forms.DataGridView()
        Me.cSetor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cObservacao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpgInfAdicionaisCat = New System.Windows.Forms.TabPage()
        Me.lblSubcategory = New System.Windows.Forms.Label()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat8 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat8 = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat7 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat7 = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat6 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat6 = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat5 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat5 = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat4 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat4 = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat3 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat3 = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat2 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat2 = New System.Windows.Forms.Label()
        Me.cbxInfAdicionalCat1 = New System.Windows.Forms.ComboBox()
        Me.lblInfAdicionalCat1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlImagens = New System.Windows.Forms.Panel()
        Me.gbxImagens = New System.Windows.Forms.GroupBox()
        Me.btnFotosVTEX = New System.Windows.Forms.Button()
        Me.btnAtualizarFotos = New System.Windows.Forms.Button()
        Me.lblCorSelecionada = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pbxImagem4 = New System.Windows.Forms.PictureBox()
        Me.pbxImagem3 = New System.Windows.Forms.PictureBox()
        Me.pbxImagem2 = New System.Windows.Forms.PictureBox()
        Me.pbxImagem1 = New System.Windows.Forms.PictureBox()
        Me.pbxImagem5 = New System.Windows.Forms.PictureBox()
        Me.btnEnviarAprovacao = New System.Windows.Forms.Button()
        Me.btnEnviarAnalise = New System.Windows.Forms.Button()
        Me.btnAprovar = New System.Windows.Forms.Button()
        Me.btnEnviarCorrecao = New System.Windows.Forms.Button()
        Me.bgWorker = New System.ComponentModel.BackgroundWorker()
        Me.btnReprovar = New System.Windows.Forms.Button()
        Me.txtIDEldalor2 = New System.Windows.Forms.TextBox()
        Me.cbxEldalor1 = New System.Windows.Forms.ComboBox()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.btnInclusao = New System.Windows.Forms.Button()
        Me.btnForcarSim = New System.Windows.Forms.Button()
        Me.btnSolicitarAlteracao = New System.Windows.Forms.Button()
        Me.pbxEstrela1 = New System.Windows.Forms.PictureBox()
        Me.pbxEstrela2 = New System.Windows.Forms.PictureBox()
        Me.pbxEstrela3 = New System.Windows.Forms.PictureBox()
        Me.pbxEstrela4 = New System.Windows.Forms.PictureBox()
        Me.pbxEstrela5 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.tpgDados.SuspendLayout()
        Me.tpgSKU.SuspendLayout()
        CType(Me.dtgSKUs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgInfAdicionais.SuspendLayout()
        Me.tpgVitrine.SuspendLayout()
        Me.tpgAnalise.SuspendLayout()
        Me.gbxAprovacaoPretendida.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tpgDesenvolvimento.SuspendLayout()
        Me.tpgMarketing.SuspendLayout()
        Me.tpgComercial.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tpgConferencia.SuspendLayout()
        CType(Me.dtgConferencia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgInfAdicionaisCat.SuspendLayout()
        Me.gbxImagens.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pbxImagem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImagem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImagem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImagem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImagem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxEstrela1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxEstrela2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxEstrela3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxEstrela4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxEstrela5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Licenciado:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(463, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "ID Eldalor 2:"
        '
        'cbxFase
        '
        Me.cbxFase.Enabled = False
        Me.cbxFase.FormattingEnabled = True
        Me.cbxFase.Location = New System.Drawing.Point(839, 12)
        Me.cbxFase.Name = "cbxFase"
        Me.cbxFase.Size = New System.Drawing.Size(141, 24)
        Me.cbxFase.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(771, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Fase:"
        '
        'txtLicenciado
        '
        Me.txtLicenciado.Enabled = False
        Me.txtLicenciado.Location = New System.Drawing.Point(107, 14)
        Me.txtLicenciado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLicenciado.Name = "txtLicenciado"
        Me.txtLicenciado.Size = New System.Drawing.Size(344, 20)
        Me.txtLicenciado.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(626, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "ID Eldalor 1:"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(97, 35)
        Me.txtDescricao.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDescricao.MaxLength = 999
        Me.txtDescricao.Multiline = True
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescricao.Size = New System.Drawing.Size(344, 55)
        Me.txtDescricao.TabIndex = 3
        '
        'lblDescricao
        '
        Me.lblDescricao.AutoSize = True
        Me.lblDescricao.Location = New System.Drawing.Point(9, 37)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(38, 16)
        Me.lblDescricao.TabIndex = 2
        Me.lblDescricao.Text = "Nome:"
        '
        'txtRelease
        '
        Me.txtRelease.Location = New System.Drawing.Point(97, 98)
        Me.txtRelease.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRelease.Multiline = True
        Me.txtRelease.Name = "txtRelease"
        Me.txtRelease.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRelease.Size = New System.Drawing.Size(344, 55)
        Me.txtRelease.TabIndex = 5
        '
        'lblReleaseWEB
        '
        Me.lblReleaseWEB.AutoSize = True
        Me.lblReleaseWEB.Location = New System.Drawing.Point(9, 100)
        Me.lblReleaseWEB.Name = "lblReleaseWEB"
        Me.lblReleaseWEB.Size = New System.Drawing.Size(86, 16)
        Me.lblReleaseWEB.TabIndex = 4
        Me.lblReleaseWEB.Text = "Descrição WEB:"
        '
        'txtCaracteristicas
        '
        Me.txtCaracteristicas.Location = New System.Drawing.Point(97, 161)
        Me.txtCaracteristicas.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCaracteristicas.Multiline = True
        Me.txtCaracteristicas.Name = "txtCaracteristicas"
        Me.txtCaracteristicas.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCaracteristicas.Size = New System.Drawing.Size(344, 55)
        Me.txtCaracteristicas.TabIndex = 7
        '
        'lblCaracteristicas
        '
        Me.lblCaracteristicas.AutoSize = True
        Me.lblCaracteristicas.Location = New System.Drawing.Point(9, 163)
        Me.lblCaracteristicas.Name = "lblCaracteristicas"
        Me.lblCaracteristicas.Size = New System.Drawing.Size(90, 16)
        Me.lblCaracteristicas.TabIndex = 6
        Me.lblCaracteristicas.Text = "Características:"
        '
        'txtReferencia
        '
        Me.txtReferencia.BackColor = System.Drawing.Color.White
        Me.txtReferencia.Location = New System.Drawing.Point(97, 7)
        Me.txtReferencia.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.Size = New System.Drawing.Size(121, 20)
        Me.txtReferencia.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Referência:"
        '
        'txtCategoriaView
        '
        Me.txtCategoriaView.BackColor = System.Drawing.Color.White
        Me.txtCategoriaView.Enabled = False
        Me.txtCategoriaView.Location = New System.Drawing.Point(912, 35)
        Me.txtCategoriaView.Name = "txtCategoriaView"
        Me.txtCategoriaView.Size = New System.Drawing.Size(176, 20)
        Me.txtCategoriaView.TabIndex = 41
        '
        'lblCategoriaView
        '
        Me.lblCategoriaView.AutoSize = True
        Me.lblCategoriaView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoriaView.Location = New System.Drawing.Point(785, 39)
        Me.lblCategoriaView.Name = "lblCategoriaView"
        Me.lblCategoriaView.Size = New System.Drawing.Size(82, 16)
        Me.lblCategoriaView.TabIndex = 40
        Me.lblCategoriaView.Text = "Categoria ERP:"
        '
        'txtSubCategoriaView
        '
        Me.txtSubCategoriaView.Enabled = False
        Me.txtSubCategoriaView.Location = New System.Drawing.Point(912, 66)
        Me.txtSubCategoriaView.Name = "txtSubCategoriaView"
        Me.txtSubCategoriaView.Size = New System.Drawing.Size(176, 20)
        Me.txtSubCategoriaView.TabIndex = 43
        '
        'lblSubCategoriaView
        '
        Me.lblSubCategoriaView.AutoSize = True
        Me.lblSubCategoriaView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCategoriaView.Location = New System.Drawing.Point(785, 70)
        Me.lblSubCategoriaView.Name = "lblSubCategoriaView"
        Me.lblSubCategoriaView.Size = New System.Drawing.Size(102, 16)
        Me.lblSubCategoriaView.TabIndex = 42
        Me.lblSubCategoriaView.Text = "Sub Categoria ERP:"
        '
        'txtTipoView
        '
        Me.txtTipoView.Enabled = False
        Me.txtTipoView.Location = New System.Drawing.Point(912, 96)
        Me.txtTipoView.Name = "txtTipoView"
        Me.txtTipoView.Size = New System.Drawing.Size(176, 20)
        Me.txtTipoView.TabIndex = 45
        '
        'lblTipoView
        '
        Me.lblTipoView.AutoSize = True
        Me.lblTipoView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoView.Location = New System.Drawing.Point(785, 100)
        Me.lblTipoView.Name = "lblTipoView"
        Me.lblTipoView.Size = New System.Drawing.Size(53, 16)
        Me.lblTipoView.TabIndex = 44
        Me.lblTipoView.Text = "Tipo ERP:"
        '
        'txtDepartamentoView
        '
        Me.txtDepartamentoView.Enabled = False
        Me.txtDepartamentoView.Location = New System.Drawing.Point(912, 126)
        Me.txtDepartamentoView.Name = "txtDepartamentoView"
        Me.txtDepartamentoView.Size = New System.Drawing.Size(176, 20)
        Me.txtDepartamentoView.TabIndex = 47
        '
        'lblDepartamentoView
        '
        Me.lblDepartamentoView.AutoSize = True
        Me.lblDepartamentoView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartamentoView.Location = New System.Drawing.Point(785, 130)
        Me.lblDepartamentoView.Name = "lblDepartamentoView"
        Me.lblDepartamentoView.Size = New System.Drawing.Size(68, 16)
        Me.lblDepartamentoView.TabIndex = 46
        Me.lblDepartamentoView.Text = "Gênero ERP:"
        '
        'txtColecaoView
        '
        Me.txtColecaoView.Enabled = False
        Me.txtColecaoView.Location = New System.Drawing.Point(912, 186)
        Me.txtColecaoView.Name = "txtColecaoView"
        Me.txtColecaoView.Size = New System.Drawing.Size(176, 20)
        Me.txtColecaoView.TabIndex = 51
        '
        'lblColecaoView
        '
        Me.lblColecaoView.AutoSize = True
        Me.lblColecaoView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColecaoView.Location = New System.Drawing.Point(785, 190)
        Me.lblColecaoView.Name = "lblColecaoView"
        Me.lblColecaoView.Size = New System.Drawing.Size(71, 16)
        Me.lblColecaoView.TabIndex = 50
        Me.lblColecaoView.Text = "Coleção ERP:"
        '
        'txtUnidadeView
        '
        Me.txtUnidadeView.Enabled = False
        Me.txtUnidadeView.Location = New System.Drawing.Point(912, 156)
        Me.txtUnidadeView.Name = "txtUnidadeView"
        Me.txtUnidadeView.Size = New System.Drawing.Size(176, 20)
        Me.txtUnidadeView.TabIndex = 49
        '
        'lblUnidadeView
        '
        Me.lblUnidadeView.AutoSize = True
        Me.lblUnidadeView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidadeView.Location = New System.Drawing.Point(785, 160)
        Me.lblUnidadeView.Name = "lblUnidadeView"
        Me.lblUnidadeView.Size = New System.Drawing.Size(72, 16)
        Me.lblUnidadeView.TabIndex = 48
        Me.lblUnidadeView.Text = "Unidade ERP:"
        '
        'txtNCM
        '
        Me.txtNCM.Location = New System.Drawing.Point(99, 224)
        Me.txtNCM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNCM.Name = "txtNCM"
        Me.txtNCM.Size = New System.Drawing.Size(101, 20)
        Me.txtNCM.TabIndex = 9
        '
        'lblNCM
        '
        Me.lblNCM.AutoSize = True
        Me.lblNCM.Location = New System.Drawing.Point(9, 226)
        Me.lblNCM.Name = "lblNCM"
        Me.lblNCM.Size = New System.Drawing.Size(33, 16)
        Me.lblNCM.TabIndex = 8
        Me.lblNCM.Text = "NCM:"
        '
        'txtPrecoSellIn
        '
        Me.txtPrecoSellIn.Location = New System.Drawing.Point(99, 251)
        Me.txtPrecoSellIn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPrecoSellIn.Name = "txtPrecoSellIn"
        Me.txtPrecoSellIn.Size = New System.Drawing.Size(101, 20)
        Me.txtPrecoSellIn.TabIndex = 11
        '
        'lblPrecoSellIn
        '
        Me.lblPrecoSellIn.AutoSize = True
        Me.lblPrecoSellIn.Location = New System.Drawing.Point(9, 253)
        Me.lblPrecoSellIn.Name = "lblPrecoSellIn"
        Me.lblPrecoSellIn.Size = New System.Drawing.Size(70, 16)
        Me.lblPrecoSellIn.TabIndex = 10
        Me.lblPrecoSellIn.Text = "Preço Sell In:"
        '
        'txtIPI
        '
        Me.txtIPI.Location = New System.Drawing.Point(342, 280)
        Me.txtIPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtIPI.Name = "txtIPI"
        Me.txtIPI.Size = New System.Drawing.Size(101, 20)
        Me.txtIPI.TabIndex = 15
        '
        'lblAliquotaIPI
        '
        Me.lblAliquotaIPI.AutoSize = True
        Me.lblAliquotaIPI.Location = New System.Drawing.Point(234, 282)
        Me.lblAliquotaIPI.Name = "lblAliquotaIPI"
        Me.lblAliquotaIPI.Size = New System.Drawing.Size(68, 16)
        Me.lblAliquotaIPI.TabIndex = 14
        Me.lblAliquotaIPI.Text = "Aliquota IPI:"
        '
        'btnSalvarEldalor
        '
        Me.btnSalvarEldalor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalvarEldalor.Image = CType(resources.GetObject("btnSalvarEldalor.Image"), System.Drawing.Image)
        Me.btnSalvarEldalor.Location = New System.Drawing.Point(1045, 907)
        Me.btnSalvarEldalor.Name = "btnSalvarEldalor"
        Me.btnSalvarEldalor.Size = New System.Drawing.Size(100, 50)
        Me.btnSalvarEldalor.TabIndex = 14
        Me.btnSalvarEldalor.Text = "Salvar Alterações"
        Me.btnSalvarEldalor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSalvarEldalor.UseVisualStyleBackColor = True
        '
        'dtpLancamento
        '
        Me.dtpLancamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpLancamento.Location = New System.Drawing.Point(344, 253)
        Me.dtpLancamento.Name = "dtpLancamento"
        Me.dtpLancamento.Size = New System.Drawing.Size(99, 20)
        Me.dtpLancamento.TabIndex = 19
        '
        'dtpDesenvolvimento
        '
        Me.dtpDesenvolvimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesenvolvimento.Location = New System.Drawing.Point(344, 223)
        Me.dtpDesenvolvimento.Name = "dtpDesenvolvimento"
        Me.dtpDesenvolvimento.Size = New System.Drawing.Size(99, 20)
        Me.dtpDesenvolvimento.TabIndex = 17
        '
        'lblDataLancamento
        '
        Me.lblDataLancamento.AutoSize = True
        Me.lblDataLancamento.Location = New System.Drawing.Point(234, 256)
        Me.lblDataLancamento.Name = "lblDataLancamento"
        Me.lblDataLancamento.Size = New System.Drawing.Size(72, 16)
        Me.lblDataLancamento.TabIndex = 18
        Me.lblDataLancamento.Text = "Lançamento:"
        '
        'lblDataDesenv
        '
        Me.lblDataDesenv.AutoSize = True
        Me.lblDataDesenv.Location = New System.Drawing.Point(234, 225)
        Me.lblDataDesenv.Name = "lblDataDesenv"
        Me.lblDataDesenv.Size = New System.Drawing.Size(77, 16)
        Me.lblDataDesenv.TabIndex = 16
        Me.lblDataDesenv.Text = "Data Desenv.:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgDados)
        Me.TabControl1.Controls.Add(Me.tpgSKU)
        Me.TabControl1.Controls.Add(Me.tpgInfAdicionais)
        Me.TabControl1.Controls.Add(Me.tpgVitrine)
        Me.TabControl1.Controls.Add(Me.tpgAnalise)
        Me.TabControl1.Controls.Add(Me.tpgConferencia)
        Me.TabControl1.Controls.Add(Me.tpgInfAdicionaisCat)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.ItemSize = New System.Drawing.Size(99, 25)
        Me.TabControl1.Location = New System.Drawing.Point(6, 500)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1139, 401)
        Me.TabControl1.TabIndex = 13
        '
        'tpgDados
        '
        Me.tpgDados.Controls.Add(Me.cbxOrigem)
        Me.tpgDados.Controls.Add(Me.Label23)
        Me.tpgDados.Controls.Add(Me.Label22)
        Me.tpgDados.Controls.Add(Me.txtPeso)
        Me.tpgDados.Controls.Add(Me.Label21)
        Me.tpgDados.Controls.Add(Me.txtComprimento)
        Me.tpgDados.Controls.Add(Me.Label20)
        Me.tpgDados.Controls.Add(Me.txtLargura)
        Me.tpgDados.Controls.Add(Me.Label19)
        Me.tpgDados.Controls.Add(Me.txtAltura)
        Me.tpgDados.Controls.Add(Me.lblDivisaoView)
        Me.tpgDados.Controls.Add(Me.txtDivisaoView)
        Me.tpgDados.Controls.Add(Me.lblFuncionalidadeView)
        Me.tpgDados.Controls.Add(Me.txtFuncionalidadeView)
        Me.tpgDados.Controls.Add(Me.lblLinhaView)
        Me.tpgDados.Controls.Add(Me.txtLinhaView)
        Me.tpgDados.Controls.Add(Me.lblGarantiaView)
        Me.tpgDados.Controls.Add(Me.txtGarantiaView)
        Me.tpgDados.Controls.Add(Me.cbxGarantia)
        Me.tpgDados.Controls.Add(Me.Label15)
        Me.tpgDados.Controls.Add(Me.cbxLinha)
        Me.tpgDados.Controls.Add(Me.Label12)
        Me.tpgDados.Controls.Add(Me.cbxFuncionalidade)
        Me.tpgDados.Controls.Add(Me.Label13)
        Me.tpgDados.Controls.Add(Me.cbxDivisao)
        Me.tpgDados.Controls.Add(Me.Label14)
        Me.tpgDados.Controls.Add(Me.cbxColecao)
        Me.tpgDados.Controls.Add(Me.lblColecao)
        Me.tpgDados.Controls.Add(Me.cbxUnidade)
        Me.tpgDados.Controls.Add(Me.lblCategoria)
        Me.tpgDados.Controls.Add(Me.lblUnidade)
        Me.tpgDados.Controls.Add(Me.cbxCategoria)
        Me.tpgDados.Controls.Add(Me.cbxDepartamento)
        Me.tpgDados.Controls.Add(Me.lblSubCategoria)
        Me.tpgDados.Controls.Add(Me.lblDepartamento)
        Me.tpgDados.Controls.Add(Me.cbxSubCategoria)
        Me.tpgDados.Controls.Add(Me.cbxTipo)
        Me.tpgDados.Controls.Add(Me.lblTipo)
        Me.tpgDados.Controls.Add(Me.lblPrecoSellOut)
        Me.tpgDados.Controls.Add(Me.txtPrecoSellOut)
        Me.tpgDados.Controls.Add(Me.txtReferencia)
        Me.tpgDados.Controls.Add(Me.lblTipoView)
        Me.tpgDados.Controls.Add(Me.txtTipoView)
        Me.tpgDados.Controls.Add(Me.txtSubCategoriaView)
        Me.tpgDados.Controls.Add(Me.lblDepartamentoView)
        Me.tpgDados.Controls.Add(Me.lblSubCategoriaView)
        Me.tpgDados.Controls.Add(Me.txtDepartamentoView)
        Me.tpgDados.Controls.Add(Me.txtCategoriaView)
        Me.tpgDados.Controls.Add(Me.lblUnidadeView)
        Me.tpgDados.Controls.Add(Me.lblCategoriaView)
        Me.tpgDados.Controls.Add(Me.txtUnidadeView)
        Me.tpgDados.Controls.Add(Me.Label10)
        Me.tpgDados.Controls.Add(Me.dtpLancamento)
        Me.tpgDados.Controls.Add(Me.lblColecaoView)
        Me.tpgDados.Controls.Add(Me.txtCaracteristicas)
        Me.tpgDados.Controls.Add(Me.dtpDesenvolvimento)
        Me.tpgDados.Controls.Add(Me.txtColecaoView)
        Me.tpgDados.Controls.Add(Me.lblDataLancamento)
        Me.tpgDados.Controls.Add(Me.lblCaracteristicas)
        Me.tpgDados.Controls.Add(Me.txtRelease)
        Me.tpgDados.Controls.Add(Me.lblDataDesenv)
        Me.tpgDados.Controls.Add(Me.txtNCM)
        Me.tpgDados.Controls.Add(Me.lblReleaseWEB)
        Me.tpgDados.Controls.Add(Me.lblNCM)
        Me.tpgDados.Controls.Add(Me.lblPrecoSellIn)
        Me.tpgDados.Controls.Add(Me.txtIPI)
        Me.tpgDados.Controls.Add(Me.txtDescricao)
        Me.tpgDados.Controls.Add(Me.txtPrecoSellIn)
        Me.tpgDados.Controls.Add(Me.lblAliquotaIPI)
        Me.tpgDados.Controls.Add(Me.lblDescricao)
        Me.tpgDados.ImageIndex = 0
        Me.tpgDados.Location = New System.Drawing.Point(4, 29)
        Me.tpgDados.Name = "tpgDados"
        Me.tpgDados.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDados.Size = New System.Drawing.Size(1131, 368)
        Me.tpgDados.TabIndex = 0
        Me.tpgDados.Text = "Dados do Produto"
        Me.tpgDados.UseVisualStyleBackColor = True
        '
        'cbxOrigem
        '
        Me.cbxOrigem.FormattingEnabled = True
        Me.cbxOrigem.Location = New System.Drawing.Point(579, 336)
        Me.cbxOrigem.Name = "cbxOrigem"
        Me.cbxOrigem.Size = New System.Drawing.Size(176, 24)
        Me.cbxOrigem.TabIndex = 69
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(452, 340)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 16)
        Me.Label23.TabIndex = 68
        Me.Label23.Text = "Origem:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(234, 337)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 66
        Me.Label22.Text = "Peso (Kg):"
        '
        'txtPeso
        '
        Me.txtPeso.Location = New System.Drawing.Point(342, 335)
        Me.txtPeso.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.Size = New System.Drawing.Size(101, 20)
        Me.txtPeso.TabIndex = 67
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(234, 310)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(103, 16)
        Me.Label21.TabIndex = 64
        Me.Label21.Text = "Comprimento (Cm):"
        '
        'txtComprimento
        '
        Me.txtComprimento.Location = New System.Drawing.Point(342, 308)
        Me.txtComprimento.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtComprimento.Name = "txtComprimento"
        Me.txtComprimento.Size = New System.Drawing.Size(101, 20)
        Me.txtComprimento.TabIndex = 65
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 337)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(77, 16)
        Me.Label20.TabIndex = 62
        Me.Label20.Text = "Largura (Cm):"
        '
        'txtLargura
        '
        Me.txtLargura.Location = New System.Drawing.Point(99, 335)
        Me.txtLargura.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLargura.Name = "txtLargura"
        Me.txtLargura.Size = New System.Drawing.Size(101, 20)
        Me.txtLargura.TabIndex = 63
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 310)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 16)
        Me.Label19.TabIndex = 60
        Me.Label19.Text = "Altura (Cm):"
        '
        'txtAltura
        '
        Me.txtAltura.Location = New System.Drawing.Point(99, 308)
        Me.txtAltura.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAltura.Name = "txtAltura"
        Me.txtAltura.Size = New System.Drawing.Size(101, 20)
        Me.txtAltura.TabIndex = 61
        '
        'lblDivisaoView
        '
        Me.lblDivisaoView.AutoSize = True
        Me.lblDivisaoView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDivisaoView.Location = New System.Drawing.Point(785, 220)
        Me.lblDivisaoView.Name = "lblDivisaoView"
        Me.lblDivisaoView.Size = New System.Drawing.Size(68, 16)
        Me.lblDivisaoView.TabIndex = 52
        Me.lblDivisaoView.Text = "Divisão ERP:"
        '
        'txtDivisaoView
        '
        Me.txtDivisaoView.Enabled = False
        Me.txtDivisaoView.Location = New System.Drawing.Point(912, 216)
        Me.txtDivisaoView.Name = "txtDivisaoView"
        Me.txtDivisaoView.Size = New System.Drawing.Size(176, 20)
        Me.txtDivisaoView.TabIndex = 53
        '
        'lblFuncionalidadeView
        '
        Me.lblFuncionalidadeView.AutoSize = True
        Me.lblFuncionalidadeView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncionalidadeView.Location = New System.Drawing.Point(785, 250)
        Me.lblFuncionalidadeView.Name = "lblFuncionalidadeView"
        Me.lblFuncionalidadeView.Size = New System.Drawing.Size(106, 16)
        Me.lblFuncionalidadeView.TabIndex = 54
        Me.lblFuncionalidadeView.Text = "Funcionalidade ERP:"
        '
        'txtFuncionalidadeView
        '
        Me.txtFuncionalidadeView.Enabled = False
        Me.txtFuncionalidadeView.Location = New System.Drawing.Point(912, 246)
        Me.txtFuncionalidadeView.Name = "txtFuncionalidadeView"
        Me.txtFuncionalidadeView.Size = New System.Drawing.Size(176, 20)
        Me.txtFuncionalidadeView.TabIndex = 55
        '
        'lblLinhaView
        '
        Me.lblLinhaView.AutoSize = True
        Me.lblLinhaView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinhaView.Location = New System.Drawing.Point(785, 280)
        Me.lblLinhaView.Name = "lblLinhaView"
        Me.lblLinhaView.Size = New System.Drawing.Size(59, 16)
        Me.lblLinhaView.TabIndex = 56
        Me.lblLinhaView.Text = "Linha ERP:"
        '
        'txtLinhaView
        '
        Me.txtLinhaView.Enabled = False
        Me.txtLinhaView.Location = New System.Drawing.Point(912, 276)
        Me.txtLinhaView.Name = "txtLinhaView"
        Me.txtLinhaView.Size = New System.Drawing.Size(176, 20)
        Me.txtLinhaView.TabIndex = 57
        '
        'lblGarantiaView
        '
        Me.lblGarantiaView.AutoSize = True
        Me.lblGarantiaView.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGarantiaView.Location = New System.Drawing.Point(785, 310)
        Me.lblGarantiaView.Name = "lblGarantiaView"
        Me.lblGarantiaView.Size = New System.Drawing.Size(76, 16)
        Me.lblGarantiaView.TabIndex = 58
        Me.lblGarantiaView.Text = "Garantia ERP:"
        '
        'txtGarantiaView
        '
        Me.txtGarantiaView.Enabled = False
        Me.txtGarantiaView.Location = New System.Drawing.Point(912, 306)
        Me.txtGarantiaView.Name = "txtGarantiaView"
        Me.txtGarantiaView.Size = New System.Drawing.Size(176, 20)
        Me.txtGarantiaView.TabIndex = 59
        '
        'cbxGarantia
        '
        Me.cbxGarantia.FormattingEnabled = True
        Me.cbxGarantia.Location = New System.Drawing.Point(579, 306)
        Me.cbxGarantia.Name = "cbxGarantia"
        Me.cbxGarantia.Size = New System.Drawing.Size(176, 24)
        Me.cbxGarantia.TabIndex = 39
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(452, 310)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 16)
        Me.Label15.TabIndex = 38
        Me.Label15.Text = "Garantia"
        '
        'cbxLinha
        '
        Me.cbxLinha.FormattingEnabled = True
        Me.cbxLinha.Location = New System.Drawing.Point(579, 276)
        Me.cbxLinha.Name = "cbxLinha"
        Me.cbxLinha.Size = New System.Drawing.Size(176, 24)
        Me.cbxLinha.TabIndex = 37
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(452, 280)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 16)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Linha:"
        '
        'cbxFuncionalidade
        '
        Me.cbxFuncionalidade.FormattingEnabled = True
        Me.cbxFuncionalidade.Location = New System.Drawing.Point(579, 246)
        Me.cbxFuncionalidade.Name = "cbxFuncionalidade"
        Me.cbxFuncionalidade.Size = New System.Drawing.Size(176, 24)
        Me.cbxFuncionalidade.TabIndex = 35
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(452, 250)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 16)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Funcionalidade:"
        '
        'cbxDivisao
        '
        Me.cbxDivisao.FormattingEnabled = True
        Me.cbxDivisao.Location = New System.Drawing.Point(579, 216)
        Me.cbxDivisao.Name = "cbxDivisao"
        Me.cbxDivisao.Size = New System.Drawing.Size(176, 24)
        Me.cbxDivisao.TabIndex = 33
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(452, 220)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 16)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Divisão:"
        '
        'cbxColecao
        '
        Me.cbxColecao.FormattingEnabled = True
        Me.cbxColecao.Location = New System.Drawing.Point(579, 186)
        Me.cbxColecao.Name = "cbxColecao"
        Me.cbxColecao.Size = New System.Drawing.Size(176, 24)
        Me.cbxColecao.TabIndex = 31
        '
        'lblColecao
        '
        Me.lblColecao.AutoSize = True
        Me.lblColecao.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColecao.Location = New System.Drawing.Point(452, 190)
        Me.lblColecao.Name = "lblColecao"
        Me.lblColecao.Size = New System.Drawing.Size(50, 16)
        Me.lblColecao.TabIndex = 30
        Me.lblColecao.Text = "Coleção:"
        '
        'cbxUnidade
        '
        Me.cbxUnidade.FormattingEnabled = True
        Me.cbxUnidade.Location = New System.Drawing.Point(579, 156)
        Me.cbxUnidade.Name = "cbxUnidade"
        Me.cbxUnidade.Size = New System.Drawing.Size(176, 24)
        Me.cbxUnidade.TabIndex = 29
        '
        'lblCategoria
        '
        Me.lblCategoria.AutoSize = True
        Me.lblCategoria.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoria.Location = New System.Drawing.Point(452, 39)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.Size = New System.Drawing.Size(61, 16)
        Me.lblCategoria.TabIndex = 20
        Me.lblCategoria.Text = "Categoria:"
        '
        'lblUnidade
        '
        Me.lblUnidade.AutoSize = True
        Me.lblUnidade.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidade.Location = New System.Drawing.Point(452, 160)
        Me.lblUnidade.Name = "lblUnidade"
        Me.lblUnidade.Size = New System.Drawing.Size(51, 16)
        Me.lblUnidade.TabIndex = 28
        Me.lblUnidade.Text = "Unidade:"
        '
        'cbxCategoria
        '
        Me.cbxCategoria.FormattingEnabled = True
        Me.cbxCategoria.Location = New System.Drawing.Point(579, 35)
        Me.cbxCategoria.Name = "cbxCategoria"
        Me.cbxCategoria.Size = New System.Drawing.Size(176, 24)
        Me.cbxCategoria.TabIndex = 21
        '
        'cbxDepartamento
        '
        Me.cbxDepartamento.FormattingEnabled = True
        Me.cbxDepartamento.Location = New System.Drawing.Point(579, 126)
        Me.cbxDepartamento.Name = "cbxDepartamento"
        Me.cbxDepartamento.Size = New System.Drawing.Size(176, 24)
        Me.cbxDepartamento.TabIndex = 27
        '
        'lblSubCategoria
        '
        Me.lblSubCategoria.AutoSize = True
        Me.lblSubCategoria.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCategoria.Location = New System.Drawing.Point(452, 70)
        Me.lblSubCategoria.Name = "lblSubCategoria"
        Me.lblSubCategoria.Size = New System.Drawing.Size(81, 16)
        Me.lblSubCategoria.TabIndex = 22
        Me.lblSubCategoria.Text = "Sub Categoria:"
        '
        'lblDepartamento
        '
        Me.lblDepartamento.AutoSize = True
        Me.lblDepartamento.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartamento.Location = New System.Drawing.Point(452, 130)
        Me.lblDepartamento.Name = "lblDepartamento"
        Me.lblDepartamento.Size = New System.Drawing.Size(47, 16)
        Me.lblDepartamento.TabIndex = 26
        Me.lblDepartamento.Text = "Gênero:"
        '
        'cbxSubCategoria
        '
        Me.cbxSubCategoria.FormattingEnabled = True
        Me.cbxSubCategoria.Location = New System.Drawing.Point(579, 66)
        Me.cbxSubCategoria.Name = "cbxSubCategoria"
        Me.cbxSubCategoria.Size = New System.Drawing.Size(176, 24)
        Me.cbxSubCategoria.TabIndex = 23
        '
        'cbxTipo
        '
        Me.cbxTipo.FormattingEnabled = True
        Me.cbxTipo.Location = New System.Drawing.Point(579, 96)
        Me.cbxTipo.Name = "cbxTipo"
        Me.cbxTipo.Size = New System.Drawing.Size(176, 24)
        Me.cbxTipo.TabIndex = 25
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.Location = New System.Drawing.Point(452, 100)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(32, 16)
        Me.lblTipo.TabIndex = 24
        Me.lblTipo.Text = "Tipo:"
        '
        'lblPrecoSellOut
        '
        Me.lblPrecoSellOut.AutoSize = True
        Me.lblPrecoSellOut.Location = New System.Drawing.Point(8, 282)
        Me.lblPrecoSellOut.Name = "lblPrecoSellOut"
        Me.lblPrecoSellOut.Size = New System.Drawing.Size(79, 16)
        Me.lblPrecoSellOut.TabIndex = 12
        Me.lblPrecoSellOut.Text = "Preço Sell Out:"
        '
        'txtPrecoSellOut
        '
        Me.txtPrecoSellOut.Location = New System.Drawing.Point(99, 280)
        Me.txtPrecoSellOut.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPrecoSellOut.Name = "txtPrecoSellOut"
        Me.txtPrecoSellOut.Size = New System.Drawing.Size(101, 20)
        Me.txtPrecoSellOut.TabIndex = 13
        '
        'tpgSKU
        '
        Me.tpgSKU.Controls.Add(Me.btnForcarIntegracaoProdutos)
        Me.tpgSKU.Controls.Add(Me.txtReleaseSKU)
        Me.tpgSKU.Controls.Add(Me.lblReleaseSKU)
        Me.tpgSKU.Controls.Add(Me.txtDescricaoSKU)
        Me.tpgSKU.Controls.Add(Me.lblDescricaoSKU)
        Me.tpgSKU.Controls.Add(Me.btnAdicionarSKU)
        Me.tpgSKU.Controls.Add(Me.cbxCor)
        Me.tpgSKU.Controls.Add(Me.Label32)
        Me.tpgSKU.Controls.Add(Me.cbxTamanho)
        Me.tpgSKU.Controls.Add(Me.Label31)
        Me.tpgSKU.Controls.Add(Me.txtEan)
        Me.tpgSKU.Controls.Add(Me.Label30)
        Me.tpgSKU.Controls.Add(Me.txtReferenciaSKU)
        Me.tpgSKU.Controls.Add(Me.Label29)
        Me.tpgSKU.Controls.Add(Me.dtgSKUs)
        Me.tpgSKU.ImageIndex = 1
        Me.tpgSKU.Location = New System.Drawing.Point(4, 29)
        Me.tpgSKU.Name = "tpgSKU"
        Me.tpgSKU.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSKU.Size = New System.Drawing.Size(1131, 368)
        Me.tpgSKU.TabIndex = 1
        Me.tpgSKU.Text = "SKUs"
        Me.tpgSKU.UseVisualStyleBackColor = True
        '
        'btnForcarIntegracaoProdutos
        '
        Me.btnForcarIntegracaoProdutos.Image = My.Resources.Resources.synchronization_arrows
        Me.btnForcarIntegracaoProdutos.Location = New System.Drawing.Point(990, 48)
        Me.btnForcarIntegracaoProdutos.Name = "btnForcarIntegracaoProdutos"
        Me.btnForcarIntegracaoProdutos.Size = New System.Drawing.Size(135, 38)
        Me.btnForcarIntegracaoProdutos.TabIndex = 19
        Me.btnForcarIntegracaoProdutos.Text = "Forçar Envio SIM"
        Me.btnForcarIntegracaoProdutos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnForcarIntegracaoProdutos.UseVisualStyleBackColor = True
        '
        'txtReleaseSKU
        '
        Me.txtReleaseSKU.Location = New System.Drawing.Point(310, 32)
        Me.txtReleaseSKU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReleaseSKU.Name = "txtReleaseSKU"
        Me.txtReleaseSKU.Size = New System.Drawing.Size(405, 20)
        Me.txtReleaseSKU.TabIndex = 3
        '
        'lblReleaseSKU
        '
        Me.lblReleaseSKU.AutoSize = True
        Me.lblReleaseSKU.Location = New System.Drawing.Point(222, 33)
        Me.lblReleaseSKU.Name = "lblReleaseSKU"
        Me.lblReleaseSKU.Size = New System.Drawing.Size(72, 16)
        Me.lblReleaseSKU.TabIndex = 6
        Me.lblReleaseSKU.Text = "Release Web:"
        '
        'txtDescricaoSKU
        '
        Me.txtDescricaoSKU.Location = New System.Drawing.Point(310, 7)
        Me.txtDescricaoSKU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDescricaoSKU.Name = "txtDescricaoSKU"
        Me.txtDescricaoSKU.Size = New System.Drawing.Size(405, 20)
        Me.txtDescricaoSKU.TabIndex = 2
        '
        'lblDescricaoSKU
        '
        Me.lblDescricaoSKU.AutoSize = True
        Me.lblDescricaoSKU.Location = New System.Drawing.Point(222, 8)
        Me.lblDescricaoSKU.Name = "lblDescricaoSKU"
        Me.lblDescricaoSKU.Size = New System.Drawing.Size(61, 16)
        Me.lblDescricaoSKU.TabIndex = 2
        Me.lblDescricaoSKU.Text = "Descrição:"
        '
        'btnAdicionarSKU
        '
        Me.btnAdicionarSKU.Image = CType(resources.GetObject("btnAdicionarSKU.Image"), System.Drawing.Image)
        Me.btnAdicionarSKU.Location = New System.Drawing.Point(610, 57)
        Me.btnAdicionarSKU.Name = "btnAdicionarSKU"
        Me.btnAdicionarSKU.Size = New System.Drawing.Size(105, 32)
        Me.btnAdicionarSKU.TabIndex = 6
        Me.btnAdicionarSKU.Text = "Adicionar SKU"
        Me.btnAdicionarSKU.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdicionarSKU.UseVisualStyleBackColor = True
        '
        'cbxCor
        '
        Me.cbxCor.FormattingEnabled = True
        Me.cbxCor.Location = New System.Drawing.Point(310, 62)
        Me.cbxCor.Name = "cbxCor"
        Me.cbxCor.Size = New System.Drawing.Size(283, 24)
        Me.cbxCor.TabIndex = 5
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Enabled = False
        Me.Label32.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(228, 66)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 16)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "Cor:"
        '
        'cbxTamanho
        '
        Me.cbxTamanho.FormattingEnabled = True
        Me.cbxTamanho.Location = New System.Drawing.Point(97, 62)
        Me.cbxTamanho.Name = "cbxTamanho"
        Me.cbxTamanho.Size = New System.Drawing.Size(121, 24)
        Me.cbxTamanho.TabIndex = 4
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(9, 66)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 16)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Tamanho:"
        '
        'txtEan
        '
        Me.txtEan.Location = New System.Drawing.Point(97, 35)
        Me.txtEan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEan.Name = "txtEan"
        Me.txtEan.Size = New System.Drawing.Size(121, 20)
        Me.txtEan.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(9, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 16)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Ean:"
        '
        'txtReferenciaSKU
        '
        Me.txtReferenciaSKU.Location = New System.Drawing.Point(97, 7)
        Me.txtReferenciaSKU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReferenciaSKU.Name = "txtReferenciaSKU"
        Me.txtReferenciaSKU.Size = New System.Drawing.Size(121, 20)
        Me.txtReferenciaSKU.TabIndex = 0
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(9, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 16)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Referência:"
        '
        'dtgSKUs
        '
        Me.dtgSKUs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgSKUs.BackgroundColor = System.Drawing.Color.White
        Me.dtgSKUs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgSKUs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cRemover, Me.cReferencia, Me.cDescricao, Me.cEan, Me.cTamanhoview, Me.cTamanho, Me.cCorview, Me.cCor, Me.cRelease})
        Me.dtgSKUs.Location = New System.Drawing.Point(7, 92)
        Me.dtgSKUs.Name = "dtgSKUs"
        Me.dtgSKUs.RowHeadersVisible = False
        Me.dtgSKUs.Size = New System.Drawing.Size(1118, 214)
        Me.dtgSKUs.TabIndex = 0
        '
        'cRemover
        '
        Me.cRemover.HeaderText = ""
        Me.cRemover.Image = CType(resources.GetObject("cRemover.Image"), System.Drawing.Image)
        Me.cRemover.Name = "cRemover"
        Me.cRemover.ReadOnly = True
        Me.cRemover.Width = 30
        '
        'cReferencia
        '
        Me.cReferencia.HeaderText = "Referência"
        Me.cReferencia.Name = "cReferencia"
        Me.cReferencia.ReadOnly = True
        '
        'cDescricao
        '
        Me.cDescricao.HeaderText = "Descrição"
        Me.cDescricao.Name = "cDescricao"
        Me.cDescricao.ReadOnly = True
        Me.cDescricao.Width = 215
        '
        'cEan
        '
        Me.cEan.HeaderText = "Ean"
        Me.cEan.Name = "cEan"
        Me.cEan.ReadOnly = True
        '
        'cTamanhoview
        '
        Me.cTamanhoview.HeaderText = "Tamanho ERP"
        Me.cTamanhoview.Name = "cTamanhoview"
        Me.cTamanhoview.ReadOnly = True
        Me.cTamanhoview.Width = 60
        '
        'cTamanho
        '
        Me.cTamanho.HeaderText = "Tamanho"
        Me.cTamanho.Name = "cTamanho"
        Me.cTamanho.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cTamanho.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cTamanho.Width = 60
        '
        'cCorview
        '
        Me.cCorview.HeaderText = "Cor ERP"
        Me.cCorview.Name = "cCorview"
        Me.cCorview.ReadOnly = True
        Me.cCorview.Width = 150
        '
        'cCor
        '
        Me.cCor.HeaderText = "Cor"
        Me.cCor.Name = "cCor"
        Me.cCor.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cCor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cCor.Width = 300
        '
        'cRelease
        '
        Me.cRelease.HeaderText = "Release Web"
        Me.cRelease.Name = "cRelease"
        Me.cRelease.ReadOnly = True
        '
        'tpgInfAdicionais
        '
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional8)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional8)
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional7)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional7)
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional6)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional6)
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional5)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional5)
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional4)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional4)
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional3)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional3)
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional2)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional2)
        Me.tpgInfAdicionais.Controls.Add(Me.cbxInfAdicional1)
        Me.tpgInfAdicionais.Controls.Add(Me.lblInfAdicional1)
        Me.tpgInfAdicionais.ImageIndex = 2
        Me.tpgInfAdicionais.Location = New System.Drawing.Point(4, 29)
        Me.tpgInfAdicionais.Name = "tpgInfAdicionais"
        Me.tpgInfAdicionais.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInfAdicionais.Size = New System.Drawing.Size(1131, 368)
        Me.tpgInfAdicionais.TabIndex = 4
        Me.tpgInfAdicionais.Text = "Informações Complementares"
        Me.tpgInfAdicionais.UseVisualStyleBackColor = True
        '
        'cbxInfAdicional8
        '
        Me.cbxInfAdicional8.FormattingEnabled = True
        Me.cbxInfAdicional8.Location = New System.Drawing.Point(628, 97)
        Me.cbxInfAdicional8.Name = "cbxInfAdicional8"
        Me.cbxInfAdicional8.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional8.TabIndex = 53
        Me.cbxInfAdicional8.Visible = False
        '
        'lblInfAdicional8
        '
        Me.lblInfAdicional8.AutoSize = True
        Me.lblInfAdicional8.Location = New System.Drawing.Point(480, 101)
        Me.lblInfAdicional8.Name = "lblInfAdicional8"
        Me.lblInfAdicional8.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional8.TabIndex = 52
        Me.lblInfAdicional8.Text = "Inf. Complementar 8:"
        Me.lblInfAdicional8.Visible = False
        '
        'cbxInfAdicional7
        '
        Me.cbxInfAdicional7.FormattingEnabled = True
        Me.cbxInfAdicional7.Location = New System.Drawing.Point(628, 67)
        Me.cbxInfAdicional7.Name = "cbxInfAdicional7"
        Me.cbxInfAdicional7.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional7.TabIndex = 51
        Me.cbxInfAdicional7.Visible = False
        '
        'lblInfAdicional7
        '
        Me.lblInfAdicional7.AutoSize = True
        Me.lblInfAdicional7.Location = New System.Drawing.Point(480, 71)
        Me.lblInfAdicional7.Name = "lblInfAdicional7"
        Me.lblInfAdicional7.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional7.TabIndex = 50
        Me.lblInfAdicional7.Text = "Inf. Complementar 7:"
        Me.lblInfAdicional7.Visible = False
        '
        'cbxInfAdicional6
        '
        Me.cbxInfAdicional6.FormattingEnabled = True
        Me.cbxInfAdicional6.Location = New System.Drawing.Point(628, 37)
        Me.cbxInfAdicional6.Name = "cbxInfAdicional6"
        Me.cbxInfAdicional6.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional6.TabIndex = 49
        Me.cbxInfAdicional6.Visible = False
        '
        'lblInfAdicional6
        '
        Me.lblInfAdicional6.AutoSize = True
        Me.lblInfAdicional6.Location = New System.Drawing.Point(480, 41)
        Me.lblInfAdicional6.Name = "lblInfAdicional6"
        Me.lblInfAdicional6.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional6.TabIndex = 48
        Me.lblInfAdicional6.Text = "Inf. Complementar 6:"
        Me.lblInfAdicional6.Visible = False
        '
        'cbxInfAdicional5
        '
        Me.cbxInfAdicional5.FormattingEnabled = True
        Me.cbxInfAdicional5.Location = New System.Drawing.Point(628, 7)
        Me.cbxInfAdicional5.Name = "cbxInfAdicional5"
        Me.cbxInfAdicional5.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional5.TabIndex = 47
        Me.cbxInfAdicional5.Visible = False
        '
        'lblInfAdicional5
        '
        Me.lblInfAdicional5.AutoSize = True
        Me.lblInfAdicional5.Location = New System.Drawing.Point(480, 11)
        Me.lblInfAdicional5.Name = "lblInfAdicional5"
        Me.lblInfAdicional5.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional5.TabIndex = 46
        Me.lblInfAdicional5.Text = "Inf. Complementar 5:"
        Me.lblInfAdicional5.Visible = False
        '
        'cbxInfAdicional4
        '
        Me.cbxInfAdicional4.FormattingEnabled = True
        Me.cbxInfAdicional4.Location = New System.Drawing.Point(157, 97)
        Me.cbxInfAdicional4.Name = "cbxInfAdicional4"
        Me.cbxInfAdicional4.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional4.TabIndex = 45
        Me.cbxInfAdicional4.Visible = False
        '
        'lblInfAdicional4
        '
        Me.lblInfAdicional4.AutoSize = True
        Me.lblInfAdicional4.Location = New System.Drawing.Point(10, 101)
        Me.lblInfAdicional4.Name = "lblInfAdicional4"
        Me.lblInfAdicional4.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional4.TabIndex = 44
        Me.lblInfAdicional4.Text = "Inf. Complementar 4:"
        Me.lblInfAdicional4.Visible = False
        '
        'cbxInfAdicional3
        '
        Me.cbxInfAdicional3.FormattingEnabled = True
        Me.cbxInfAdicional3.Location = New System.Drawing.Point(157, 67)
        Me.cbxInfAdicional3.Name = "cbxInfAdicional3"
        Me.cbxInfAdicional3.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional3.TabIndex = 43
        Me.cbxInfAdicional3.Visible = False
        '
        'lblInfAdicional3
        '
        Me.lblInfAdicional3.AutoSize = True
        Me.lblInfAdicional3.Location = New System.Drawing.Point(10, 71)
        Me.lblInfAdicional3.Name = "lblInfAdicional3"
        Me.lblInfAdicional3.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional3.TabIndex = 42
        Me.lblInfAdicional3.Text = "Inf. Complementar 3:"
        Me.lblInfAdicional3.Visible = False
        '
        'cbxInfAdicional2
        '
        Me.cbxInfAdicional2.FormattingEnabled = True
        Me.cbxInfAdicional2.Location = New System.Drawing.Point(157, 37)
        Me.cbxInfAdicional2.Name = "cbxInfAdicional2"
        Me.cbxInfAdicional2.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional2.TabIndex = 41
        Me.cbxInfAdicional2.Visible = False
        '
        'lblInfAdicional2
        '
        Me.lblInfAdicional2.AutoSize = True
        Me.lblInfAdicional2.Location = New System.Drawing.Point(10, 41)
        Me.lblInfAdicional2.Name = "lblInfAdicional2"
        Me.lblInfAdicional2.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional2.TabIndex = 40
        Me.lblInfAdicional2.Text = "Inf. Complementar 2:"
        Me.lblInfAdicional2.Visible = False
        '
        'cbxInfAdicional1
        '
        Me.cbxInfAdicional1.FormattingEnabled = True
        Me.cbxInfAdicional1.Location = New System.Drawing.Point(157, 7)
        Me.cbxInfAdicional1.Name = "cbxInfAdicional1"
        Me.cbxInfAdicional1.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicional1.TabIndex = 39
        Me.cbxInfAdicional1.Visible = False
        '
        'lblInfAdicional1
        '
        Me.lblInfAdicional1.AutoSize = True
        Me.lblInfAdicional1.Location = New System.Drawing.Point(10, 11)
        Me.lblInfAdicional1.Name = "lblInfAdicional1"
        Me.lblInfAdicional1.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicional1.TabIndex = 38
        Me.lblInfAdicional1.Text = "Inf. Complementar 1:"
        Me.lblInfAdicional1.Visible = False
        '
        'tpgVitrine
        '
        Me.tpgVitrine.Controls.Add(Me.btnSalvarSEO)
        Me.tpgVitrine.Controls.Add(Me.btnGerarSEO)
        Me.tpgVitrine.Controls.Add(Me.Label16)
        Me.tpgVitrine.Controls.Add(Me.txtDescricaoProdutoAnuncio)
        Me.tpgVitrine.Controls.Add(Me.Label17)
        Me.tpgVitrine.Controls.Add(Me.txtNomeComplementar)
        Me.tpgVitrine.Controls.Add(Me.Label18)
        Me.tpgVitrine.Controls.Add(Me.txtPalavrasChave)
        Me.tpgVitrine.Location = New System.Drawing.Point(4, 29)
        Me.tpgVitrine.Name = "tpgVitrine"
        Me.tpgVitrine.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgVitrine.Size = New System.Drawing.Size(1131, 368)
        Me.tpgVitrine.TabIndex = 6
        Me.tpgVitrine.Text = "Dados Adicionais Vitrine"
        Me.tpgVitrine.UseVisualStyleBackColor = True
        '
        'btnSalvarSEO
        '
        Me.btnSalvarSEO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalvarSEO.Image = CType(resources.GetObject("btnSalvarSEO.Image"), System.Drawing.Image)
        Me.btnSalvarSEO.Location = New System.Drawing.Point(409, 212)
        Me.btnSalvarSEO.Name = "btnSalvarSEO"
        Me.btnSalvarSEO.Size = New System.Drawing.Size(135, 38)
        Me.btnSalvarSEO.TabIndex = 32
        Me.btnSalvarSEO.Text = "Salvar SEO"
        Me.btnSalvarSEO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSalvarSEO.UseVisualStyleBackColor = True
        '
        'btnGerarSEO
        '
        Me.btnGerarSEO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGerarSEO.Image = My.Resources.Resources.edit
        Me.btnGerarSEO.Location = New System.Drawing.Point(268, 212)
        Me.btnGerarSEO.Name = "btnGerarSEO"
        Me.btnGerarSEO.Size = New System.Drawing.Size(135, 38)
        Me.btnGerarSEO.TabIndex = 19
        Me.btnGerarSEO.Text = "Gerar SEO"
        Me.btnGerarSEO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGerarSEO.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 125)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(122, 16)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Desc. Produto Anúncio:"
        '
        'txtDescricaoProdutoAnuncio
        '
        Me.txtDescricaoProdutoAnuncio.Location = New System.Drawing.Point(157, 124)
        Me.txtDescricaoProdutoAnuncio.Multiline = True
        Me.txtDescricaoProdutoAnuncio.Name = "txtDescricaoProdutoAnuncio"
        Me.txtDescricaoProdutoAnuncio.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescricaoProdutoAnuncio.Size = New System.Drawing.Size(387, 82)
        Me.txtDescricaoProdutoAnuncio.TabIndex = 30
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 96)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 16)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Nome Complemento:"
        '
        'txtNomeComplementar
        '
        Me.txtNomeComplementar.Location = New System.Drawing.Point(157, 94)
        Me.txtNomeComplementar.Multiline = True
        Me.txtNomeComplementar.Name = "txtNomeComplementar"
        Me.txtNomeComplementar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNomeComplementar.Size = New System.Drawing.Size(387, 24)
        Me.txtNomeComplementar.TabIndex = 28
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 16)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Palavras Chave:"
        '
        'txtPalavrasChave
        '
        Me.txtPalavrasChave.Location = New System.Drawing.Point(157, 6)
        Me.txtPalavrasChave.Multiline = True
        Me.txtPalavrasChave.Name = "txtPalavrasChave"
        Me.txtPalavrasChave.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPalavrasChave.Size = New System.Drawing.Size(387, 82)
        Me.txtPalavrasChave.TabIndex = 26
        '
        'tpgAnalise
        '
        Me.tpgAnalise.Controls.Add(Me.txtObsAnalise)
        Me.tpgAnalise.Controls.Add(Me.Label35)
        Me.tpgAnalise.Controls.Add(Me.cbxAprovadoAnalise)
        Me.tpgAnalise.Controls.Add(Me.Label34)
        Me.tpgAnalise.Controls.Add(Me.cbxExclusivoLicenciado)
        Me.tpgAnalise.Controls.Add(Me.Label33)
        Me.tpgAnalise.Controls.Add(Me.gbxAprovacaoPretendida)
        Me.tpgAnalise.Controls.Add(Me.TabControl2)
        Me.tpgAnalise.ImageIndex = 3
        Me.tpgAnalise.Location = New System.Drawing.Point(4, 29)
        Me.tpgAnalise.Name = "tpgAnalise"
        Me.tpgAnalise.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAnalise.Size = New System.Drawing.Size(1131, 368)
        Me.tpgAnalise.TabIndex = 2
        Me.tpgAnalise.Text = "Análise"
        Me.tpgAnalise.UseVisualStyleBackColor = True
        '
        'txtObsAnalise
        '
        Me.txtObsAnalise.Location = New System.Drawing.Point(295, 67)
        Me.txtObsAnalise.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtObsAnalise.Multiline = True
        Me.txtObsAnalise.Name = "txtObsAnalise"
        Me.txtObsAnalise.ReadOnly = True
        Me.txtObsAnalise.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObsAnalise.Size = New System.Drawing.Size(826, 63)
        Me.txtObsAnalise.TabIndex = 11
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Enabled = False
        Me.Label35.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(177, 66)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(71, 16)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = "Observação:"
        '
        'cbxAprovadoAnalise
        '
        Me.cbxAprovadoAnalise.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxAprovadoAnalise.Enabled = False
        Me.cbxAprovadoAnalise.FormattingEnabled = True
        Me.cbxAprovadoAnalise.Location = New System.Drawing.Point(295, 36)
        Me.cbxAprovadoAnalise.Name = "cbxAprovadoAnalise"
        Me.cbxAprovadoAnalise.Size = New System.Drawing.Size(121, 24)
        Me.cbxAprovadoAnalise.TabIndex = 9
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Enabled = False
        Me.Label34.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(177, 40)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(58, 16)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Aprovado:"
        '
        'cbxExclusivoLicenciado
        '
        Me.cbxExclusivoLicenciado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxExclusivoLicenciado.Enabled = False
        Me.cbxExclusivoLicenciado.FormattingEnabled = True
        Me.cbxExclusivoLicenciado.Location = New System.Drawing.Point(295, 6)
        Me.cbxExclusivoLicenciado.Name = "cbxExclusivoLicenciado"
        Me.cbxExclusivoLicenciado.Size = New System.Drawing.Size(121, 24)
        Me.cbxExclusivoLicenciado.TabIndex = 7
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Enabled = False
        Me.Label33.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(177, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(114, 16)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "Exclusivo Licenciado:"
        '
        'gbxAprovacaoPretendida
        '
        Me.gbxAprovacaoPretendida.Controls.Add(Me.chkExpositor)
        Me.gbxAprovacaoPretendida.Controls.Add(Me.chkEmbalagem)
        Me.gbxAprovacaoPretendida.Controls.Add(Me.chkProgramacaoVisual)
        Me.gbxAprovacaoPretendida.Controls.Add(Me.chkModelo)
        Me.gbxAprovacaoPretendida.Enabled = False
        Me.gbxAprovacaoPretendida.Location = New System.Drawing.Point(6, 6)
        Me.gbxAprovacaoPretendida.Name = "gbxAprovacaoPretendida"
        Me.gbxAprovacaoPretendida.Size = New System.Drawing.Size(163, 125)
        Me.gbxAprovacaoPretendida.TabIndex = 1
        Me.gbxAprovacaoPretendida.TabStop = False
        Me.gbxAprovacaoPretendida.Text = "Aprovação Pretendida Para:"
        '
        'chkExpositor
        '
        Me.chkExpositor.AutoSize = True
        Me.chkExpositor.Location = New System.Drawing.Point(6, 98)
        Me.chkExpositor.Name = "chkExpositor"
        Me.chkExpositor.Size = New System.Drawing.Size(74, 20)
        Me.chkExpositor.TabIndex = 3
        Me.chkExpositor.Text = "Expositor"
        Me.chkExpositor.UseVisualStyleBackColor = True
        '
        'chkEmbalagem
        '
        Me.chkEmbalagem.AutoSize = True
        Me.chkEmbalagem.Location = New System.Drawing.Point(6, 72)
        Me.chkEmbalagem.Name = "chkEmbalagem"
        Me.chkEmbalagem.Size = New System.Drawing.Size(80, 20)
        Me.chkEmbalagem.TabIndex = 2
        Me.chkEmbalagem.Text = "Embalagem"
        Me.chkEmbalagem.UseVisualStyleBackColor = True
        '
        'chkProgramacaoVisual
        '
        Me.chkProgramacaoVisual.AutoSize = True
        Me.chkProgramacaoVisual.Location = New System.Drawing.Point(6, 46)
        Me.chkProgramacaoVisual.Name = "chkProgramacaoVisual"
        Me.chkProgramacaoVisual.Size = New System.Drawing.Size(123, 20)
        Me.chkProgramacaoVisual.TabIndex = 1
        Me.chkProgramacaoVisual.Text = "Programação Visual"
        Me.chkProgramacaoVisual.UseVisualStyleBackColor = True
        '
        'chkModelo
        '
        Me.chkModelo.AutoSize = True
        Me.chkModelo.Location = New System.Drawing.Point(6, 20)
        Me.chkModelo.Name = "chkModelo"
        Me.chkModelo.Size = New System.Drawing.Size(60, 20)
        Me.chkModelo.TabIndex = 0
        Me.chkModelo.Text = "Modelo"
        Me.chkModelo.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpgDesenvolvimento)
        Me.TabControl2.Controls.Add(Me.tpgMarketing)
        Me.TabControl2.Controls.Add(Me.tpgComercial)
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Location = New System.Drawing.Point(6, 137)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1119, 187)
        Me.TabControl2.TabIndex = 0
        '
        'tpgDesenvolvimento
        '
        Me.tpgDesenvolvimento.Controls.Add(Me.txtObsDesenvolvimento)
        Me.tpgDesenvolvimento.Controls.Add(Me.Label38)
        Me.tpgDesenvolvimento.Controls.Add(Me.cbxProgVisualDesenv)
        Me.tpgDesenvolvimento.Controls.Add(Me.Label36)
        Me.tpgDesenvolvimento.Controls.Add(Me.cbxModelo)
        Me.tpgDesenvolvimento.Controls.Add(Me.Label37)
        Me.tpgDesenvolvimento.Location = New System.Drawing.Point(4, 25)
        Me.tpgDesenvolvimento.Name = "tpgDesenvolvimento"
        Me.tpgDesenvolvimento.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDesenvolvimento.Size = New System.Drawing.Size(1111, 158)
        Me.tpgDesenvolvimento.TabIndex = 0
        Me.tpgDesenvolvimento.Text = "Desenvolvimento"
        Me.tpgDesenvolvimento.UseVisualStyleBackColor = True
        '
        'txtObsDesenvolvimento
        '
        Me.txtObsDesenvolvimento.Location = New System.Drawing.Point(129, 68)
        Me.txtObsDesenvolvimento.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtObsDesenvolvimento.Multiline = True
        Me.txtObsDesenvolvimento.Name = "txtObsDesenvolvimento"
        Me.txtObsDesenvolvimento.ReadOnly = True
        Me.txtObsDesenvolvimento.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObsDesenvolvimento.Size = New System.Drawing.Size(976, 84)
        Me.txtObsDesenvolvimento.TabIndex = 15
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Enabled = False
        Me.Label38.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(11, 67)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(71, 16)
        Me.Label38.TabIndex = 14
        Me.Label38.Text = "Observação:"
        '
        'cbxProgVisualDesenv
        '
        Me.cbxProgVisualDesenv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxProgVisualDesenv.Enabled = False
        Me.cbxProgVisualDesenv.FormattingEnabled = True
        Me.cbxProgVisualDesenv.Location = New System.Drawing.Point(129, 37)
        Me.cbxProgVisualDesenv.Name = "cbxProgVisualDesenv"
        Me.cbxProgVisualDesenv.Size = New System.Drawing.Size(121, 24)
        Me.cbxProgVisualDesenv.TabIndex = 13
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Enabled = False
        Me.Label36.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(10, 40)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(112, 16)
        Me.Label36.TabIndex = 12
        Me.Label36.Text = "Prog. Visual Confere:"
        '
        'cbxModelo
        '
        Me.cbxModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxModelo.Enabled = False
        Me.cbxModelo.FormattingEnabled = True
        Me.cbxModelo.Location = New System.Drawing.Point(129, 7)
        Me.cbxModelo.Name = "cbxModelo"
        Me.cbxModelo.Size = New System.Drawing.Size(121, 24)
        Me.cbxModelo.TabIndex = 11
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Enabled = False
        Me.Label37.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(10, 10)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(88, 16)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "Modelo Confere:"
        '
        'tpgMarketing
        '
        Me.tpgMarketing.Controls.Add(Me.txtObsMarketing)
        Me.tpgMarketing.Controls.Add(Me.Label39)
        Me.tpgMarketing.Controls.Add(Me.cbxProgVisualMkt)
        Me.tpgMarketing.Controls.Add(Me.Label40)
        Me.tpgMarketing.Location = New System.Drawing.Point(4, 25)
        Me.tpgMarketing.Name = "tpgMarketing"
        Me.tpgMarketing.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMarketing.Size = New System.Drawing.Size(1111, 158)
        Me.tpgMarketing.TabIndex = 1
        Me.tpgMarketing.Text = "Marketing"
        Me.tpgMarketing.UseVisualStyleBackColor = True
        '
        'txtObsMarketing
        '
        Me.txtObsMarketing.Location = New System.Drawing.Point(127, 37)
        Me.txtObsMarketing.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtObsMarketing.Multiline = True
        Me.txtObsMarketing.Name = "txtObsMarketing"
        Me.txtObsMarketing.ReadOnly = True
        Me.txtObsMarketing.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObsMarketing.Size = New System.Drawing.Size(978, 114)
        Me.txtObsMarketing.TabIndex = 19
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Enabled = False
        Me.Label39.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(9, 36)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 16)
        Me.Label39.TabIndex = 18
        Me.Label39.Text = "Observação:"
        '
        'cbxProgVisualMkt
        '
        Me.cbxProgVisualMkt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxProgVisualMkt.Enabled = False
        Me.cbxProgVisualMkt.FormattingEnabled = True
        Me.cbxProgVisualMkt.Location = New System.Drawing.Point(127, 6)
        Me.cbxProgVisualMkt.Name = "cbxProgVisualMkt"
        Me.cbxProgVisualMkt.Size = New System.Drawing.Size(121, 24)
        Me.cbxProgVisualMkt.TabIndex = 17
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Enabled = False
        Me.Label40.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(8, 9)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(112, 16)
        Me.Label40.TabIndex = 16
        Me.Label40.Text = "Prog. Visual Confere:"
        '
        'tpgComercial
        '
        Me.tpgComercial.Controls.Add(Me.txtObsComercial)
        Me.tpgComercial.Controls.Add(Me.Label41)
        Me.tpgComercial.Controls.Add(Me.cbxEspecificoFranquias)
        Me.tpgComercial.Controls.Add(Me.Label42)
        Me.tpgComercial.Location = New System.Drawing.Point(4, 25)
        Me.tpgComercial.Name = "tpgComercial"
        Me.tpgComercial.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgComercial.Size = New System.Drawing.Size(1111, 158)
        Me.tpgComercial.TabIndex = 2
        Me.tpgComercial.Text = "Comercial"
        Me.tpgComercial.UseVisualStyleBackColor = True
        '
        'txtObsComercial
        '
        Me.txtObsComercial.Location = New System.Drawing.Point(126, 38)
        Me.txtObsComercial.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtObsComercial.Multiline = True
        Me.txtObsComercial.Name = "txtObsComercial"
        Me.txtObsComercial.ReadOnly = True
        Me.txtObsComercial.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObsComercial.Size = New System.Drawing.Size(978, 114)
        Me.txtObsComercial.TabIndex = 23
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Enabled = False
        Me.Label41.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(8, 37)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(71, 16)
        Me.Label41.TabIndex = 22
        Me.Label41.Text = "Observação:"
        '
        'cbxEspecificoFranquias
        '
        Me.cbxEspecificoFranquias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxEspecificoFranquias.Enabled = False
        Me.cbxEspecificoFranquias.FormattingEnabled = True
        Me.cbxEspecificoFranquias.Location = New System.Drawing.Point(126, 7)
        Me.cbxEspecificoFranquias.Name = "cbxEspecificoFranquias"
        Me.cbxEspecificoFranquias.Size = New System.Drawing.Size(121, 24)
        Me.cbxEspecificoFranquias.TabIndex = 21
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Enabled = False
        Me.Label42.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(7, 10)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(114, 16)
        Me.Label42.TabIndex = 20
        Me.Label42.Text = "Específico Franquias:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtMkpObservacao)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.cbxMkpDimensoes)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.cbxMkpImagens)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.cbxMkpCaracteristica)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.cbxMkpDescricao)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cbxMkpNome)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1111, 158)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Marketplace"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtMkpObservacao
        '
        Me.txtMkpObservacao.Location = New System.Drawing.Point(325, 10)
        Me.txtMkpObservacao.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMkpObservacao.Multiline = True
        Me.txtMkpObservacao.Name = "txtMkpObservacao"
        Me.txtMkpObservacao.ReadOnly = True
        Me.txtMkpObservacao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMkpObservacao.Size = New System.Drawing.Size(783, 142)
        Me.txtMkpObservacao.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(207, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 16)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Observação:"
        '
        'cbxMkpDimensoes
        '
        Me.cbxMkpDimensoes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMkpDimensoes.Enabled = False
        Me.cbxMkpDimensoes.FormattingEnabled = True
        Me.cbxMkpDimensoes.Location = New System.Drawing.Point(127, 128)
        Me.cbxMkpDimensoes.Name = "cbxMkpDimensoes"
        Me.cbxMkpDimensoes.Size = New System.Drawing.Size(72, 24)
        Me.cbxMkpDimensoes.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 132)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 16)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Dimensões:"
        '
        'cbxMkpImagens
        '
        Me.cbxMkpImagens.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMkpImagens.Enabled = False
        Me.cbxMkpImagens.FormattingEnabled = True
        Me.cbxMkpImagens.Location = New System.Drawing.Point(127, 96)
        Me.cbxMkpImagens.Name = "cbxMkpImagens"
        Me.cbxMkpImagens.Size = New System.Drawing.Size(72, 24)
        Me.cbxMkpImagens.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Imagens:"
        '
        'cbxMkpCaracteristica
        '
        Me.cbxMkpCaracteristica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMkpCaracteristica.Enabled = False
        Me.cbxMkpCaracteristica.FormattingEnabled = True
        Me.cbxMkpCaracteristica.Location = New System.Drawing.Point(127, 66)
        Me.cbxMkpCaracteristica.Name = "cbxMkpCaracteristica"
        Me.cbxMkpCaracteristica.Size = New System.Drawing.Size(72, 24)
        Me.cbxMkpCaracteristica.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Característica:"
        '
        'cbxMkpDescricao
        '
        Me.cbxMkpDescricao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMkpDescricao.Enabled = False
        Me.cbxMkpDescricao.FormattingEnabled = True
        Me.cbxMkpDescricao.Location = New System.Drawing.Point(127, 36)
        Me.cbxMkpDescricao.Name = "cbxMkpDescricao"
        Me.cbxMkpDescricao.Size = New System.Drawing.Size(72, 24)
        Me.cbxMkpDescricao.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Descrição:"
        '
        'cbxMkpNome
        '
        Me.cbxMkpNome.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMkpNome.Enabled = False
        Me.cbxMkpNome.FormattingEnabled = True
        Me.cbxMkpNome.Location = New System.Drawing.Point(127, 6)
        Me.cbxMkpNome.Name = "cbxMkpNome"
        Me.cbxMkpNome.Size = New System.Drawing.Size(72, 24)
        Me.cbxMkpNome.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Nome:"
        '
        'tpgConferencia
        '
        Me.tpgConferencia.Controls.Add(Me.dtgConferencia)
        Me.tpgConferencia.ImageIndex = 4
        Me.tpgConferencia.Location = New System.Drawing.Point(4, 29)
        Me.tpgConferencia.Name = "tpgConferencia"
        Me.tpgConferencia.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgConferencia.Size = New System.Drawing.Size(1131, 368)
        Me.tpgConferencia.TabIndex = 5
        Me.tpgConferencia.Text = "Conferência"
        Me.tpgConferencia.UseVisualStyleBackColor = True
        '
        'dtgConferencia
        '
        Me.dtgConferencia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgConferencia.BackgroundColor = System.Drawing.Color.White
        Me.dtgConferencia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgConferencia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cSetor, Me.cStatus, Me.cObservacao})
        Me.dtgConferencia.Location = New System.Drawing.Point(6, 6)
        Me.dtgConferencia.Name = "dtgConferencia"
        Me.dtgConferencia.Size = New System.Drawing.Size(1119, 314)
        Me.dtgConferencia.TabIndex = 0
        '
        'cSetor
        '
        Me.cSetor.HeaderText = "Setor"
        Me.cSetor.Name = "cSetor"
        '
        'cStatus
        '
        Me.cStatus.HeaderText = "Status"
        Me.cStatus.Name = "cStatus"
        Me.cStatus.ReadOnly = True
        Me.cStatus.Visible = False
        '
        'cObservacao
        '
        Me.cObservacao.HeaderText = "Observação"
        Me.cObservacao.Name = "cObservacao"
        Me.cObservacao.ReadOnly = True
        Me.cObservacao.Width = 800
        '
        'tpgInfAdicionaisCat
        '
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblSubcategory)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblCategory)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat8)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat8)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat7)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat7)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat6)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat6)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat5)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat5)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat4)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat4)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat3)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat3)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat2)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat2)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.cbxInfAdicionalCat1)
        Me.tpgInfAdicionaisCat.Controls.Add(Me.lblInfAdicionalCat1)
        Me.tpgInfAdicionaisCat.ImageIndex = 2
        Me.tpgInfAdicionaisCat.Location = New System.Drawing.Point(4, 29)
        Me.tpgInfAdicionaisCat.Name = "tpgInfAdicionaisCat"
        Me.tpgInfAdicionaisCat.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInfAdicionaisCat.Size = New System.Drawing.Size(1131, 368)
        Me.tpgInfAdicionaisCat.TabIndex = 7
        Me.tpgInfAdicionaisCat.Text = "Inf. Adicionais Categoria"
        Me.tpgInfAdicionaisCat.UseVisualStyleBackColor = True
        '
        'lblSubcategory
        '
        Me.lblSubcategory.AutoSize = True
        Me.lblSubcategory.Location = New System.Drawing.Point(9, 158)
        Me.lblSubcategory.Name = "lblSubcategory"
        Me.lblSubcategory.Size = New System.Drawing.Size(77, 16)
        Me.lblSubcategory.TabIndex = 71
        Me.lblSubcategory.Text = "Subcategoria:"
        Me.lblSubcategory.Visible = False
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.Location = New System.Drawing.Point(9, 135)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(61, 16)
        Me.lblCategory.TabIndex = 70
        Me.lblCategory.Text = "Categoria:"
        Me.lblCategory.Visible = False
        '
        'cbxInfAdicionalCat8
        '
        Me.cbxInfAdicionalCat8.FormattingEnabled = True
        Me.cbxInfAdicionalCat8.Location = New System.Drawing.Point(628, 97)
        Me.cbxInfAdicionalCat8.Name = "cbxInfAdicionalCat8"
        Me.cbxInfAdicionalCat8.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat8.TabIndex = 69
        Me.cbxInfAdicionalCat8.Visible = False
        '
        'lblInfAdicionalCat8
        '
        Me.lblInfAdicionalCat8.AutoSize = True
        Me.lblInfAdicionalCat8.Location = New System.Drawing.Point(480, 101)
        Me.lblInfAdicionalCat8.Name = "lblInfAdicionalCat8"
        Me.lblInfAdicionalCat8.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat8.TabIndex = 68
        Me.lblInfAdicionalCat8.Text = "Inf. Complementar 8:"
        Me.lblInfAdicionalCat8.Visible = False
        '
        'cbxInfAdicionalCat7
        '
        Me.cbxInfAdicionalCat7.FormattingEnabled = True
        Me.cbxInfAdicionalCat7.Location = New System.Drawing.Point(628, 67)
        Me.cbxInfAdicionalCat7.Name = "cbxInfAdicionalCat7"
        Me.cbxInfAdicionalCat7.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat7.TabIndex = 67
        Me.cbxInfAdicionalCat7.Visible = False
        '
        'lblInfAdicionalCat7
        '
        Me.lblInfAdicionalCat7.AutoSize = True
        Me.lblInfAdicionalCat7.Location = New System.Drawing.Point(480, 71)
        Me.lblInfAdicionalCat7.Name = "lblInfAdicionalCat7"
        Me.lblInfAdicionalCat7.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat7.TabIndex = 66
        Me.lblInfAdicionalCat7.Text = "Inf. Complementar 7:"
        Me.lblInfAdicionalCat7.Visible = False
        '
        'cbxInfAdicionalCat6
        '
        Me.cbxInfAdicionalCat6.FormattingEnabled = True
        Me.cbxInfAdicionalCat6.Location = New System.Drawing.Point(628, 37)
        Me.cbxInfAdicionalCat6.Name = "cbxInfAdicionalCat6"
        Me.cbxInfAdicionalCat6.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat6.TabIndex = 65
        Me.cbxInfAdicionalCat6.Visible = False
        '
        'lblInfAdicionalCat6
        '
        Me.lblInfAdicionalCat6.AutoSize = True
        Me.lblInfAdicionalCat6.Location = New System.Drawing.Point(480, 41)
        Me.lblInfAdicionalCat6.Name = "lblInfAdicionalCat6"
        Me.lblInfAdicionalCat6.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat6.TabIndex = 64
        Me.lblInfAdicionalCat6.Text = "Inf. Complementar 6:"
        Me.lblInfAdicionalCat6.Visible = False
        '
        'cbxInfAdicionalCat5
        '
        Me.cbxInfAdicionalCat5.FormattingEnabled = True
        Me.cbxInfAdicionalCat5.Location = New System.Drawing.Point(628, 7)
        Me.cbxInfAdicionalCat5.Name = "cbxInfAdicionalCat5"
        Me.cbxInfAdicionalCat5.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat5.TabIndex = 63
        Me.cbxInfAdicionalCat5.Visible = False
        '
        'lblInfAdicionalCat5
        '
        Me.lblInfAdicionalCat5.AutoSize = True
        Me.lblInfAdicionalCat5.Location = New System.Drawing.Point(480, 11)
        Me.lblInfAdicionalCat5.Name = "lblInfAdicionalCat5"
        Me.lblInfAdicionalCat5.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat5.TabIndex = 62
        Me.lblInfAdicionalCat5.Text = "Inf. Complementar 5:"
        Me.lblInfAdicionalCat5.Visible = False
        '
        'cbxInfAdicionalCat4
        '
        Me.cbxInfAdicionalCat4.FormattingEnabled = True
        Me.cbxInfAdicionalCat4.Location = New System.Drawing.Point(157, 97)
        Me.cbxInfAdicionalCat4.Name = "cbxInfAdicionalCat4"
        Me.cbxInfAdicionalCat4.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat4.TabIndex = 61
        Me.cbxInfAdicionalCat4.Visible = False
        '
        'lblInfAdicionalCat4
        '
        Me.lblInfAdicionalCat4.AutoSize = True
        Me.lblInfAdicionalCat4.Location = New System.Drawing.Point(10, 101)
        Me.lblInfAdicionalCat4.Name = "lblInfAdicionalCat4"
        Me.lblInfAdicionalCat4.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat4.TabIndex = 60
        Me.lblInfAdicionalCat4.Text = "Inf. Complementar 4:"
        Me.lblInfAdicionalCat4.Visible = False
        '
        'cbxInfAdicionalCat3
        '
        Me.cbxInfAdicionalCat3.FormattingEnabled = True
        Me.cbxInfAdicionalCat3.Location = New System.Drawing.Point(157, 67)
        Me.cbxInfAdicionalCat3.Name = "cbxInfAdicionalCat3"
        Me.cbxInfAdicionalCat3.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat3.TabIndex = 59
        Me.cbxInfAdicionalCat3.Visible = False
        '
        'lblInfAdicionalCat3
        '
        Me.lblInfAdicionalCat3.AutoSize = True
        Me.lblInfAdicionalCat3.Location = New System.Drawing.Point(10, 71)
        Me.lblInfAdicionalCat3.Name = "lblInfAdicionalCat3"
        Me.lblInfAdicionalCat3.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat3.TabIndex = 58
        Me.lblInfAdicionalCat3.Text = "Inf. Complementar 3:"
        Me.lblInfAdicionalCat3.Visible = False
        '
        'cbxInfAdicionalCat2
        '
        Me.cbxInfAdicionalCat2.FormattingEnabled = True
        Me.cbxInfAdicionalCat2.Location = New System.Drawing.Point(157, 37)
        Me.cbxInfAdicionalCat2.Name = "cbxInfAdicionalCat2"
        Me.cbxInfAdicionalCat2.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat2.TabIndex = 57
        Me.cbxInfAdicionalCat2.Visible = False
        '
        'lblInfAdicionalCat2
        '
        Me.lblInfAdicionalCat2.AutoSize = True
        Me.lblInfAdicionalCat2.Location = New System.Drawing.Point(10, 41)
        Me.lblInfAdicionalCat2.Name = "lblInfAdicionalCat2"
        Me.lblInfAdicionalCat2.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat2.TabIndex = 56
        Me.lblInfAdicionalCat2.Text = "Inf. Complementar 2:"
        Me.lblInfAdicionalCat2.Visible = False
        '
        'cbxInfAdicionalCat1
        '
        Me.cbxInfAdicionalCat1.FormattingEnabled = True
        Me.cbxInfAdicionalCat1.Location = New System.Drawing.Point(157, 7)
        Me.cbxInfAdicionalCat1.Name = "cbxInfAdicionalCat1"
        Me.cbxInfAdicionalCat1.Size = New System.Drawing.Size(176, 24)
        Me.cbxInfAdicionalCat1.TabIndex = 55
        Me.cbxInfAdicionalCat1.Visible = False
        '
        'lblInfAdicionalCat1
        '
        Me.lblInfAdicionalCat1.AutoSize = True
        Me.lblInfAdicionalCat1.Location = New System.Drawing.Point(10, 11)
        Me.lblInfAdicionalCat1.Name = "lblInfAdicionalCat1"
        Me.lblInfAdicionalCat1.Size = New System.Drawing.Size(112, 16)
        Me.lblInfAdicionalCat1.TabIndex = 54
        Me.lblInfAdicionalCat1.Text = "Inf. Complementar 1:"
        Me.lblInfAdicionalCat1.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "review.png")
        Me.ImageList1.Images.SetKeyName(1, "barcode2.png")
        Me.ImageList1.Images.SetKeyName(2, "information.png")
        Me.ImageList1.Images.SetKeyName(3, "analise.png")
        Me.ImageList1.Images.SetKeyName(4, "Analisa.png")
        '
        'pnlImagens
        '
        Me.pnlImagens.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlImagens.AutoScroll = True
        Me.pnlImagens.BackColor = System.Drawing.Color.White
        Me.pnlImagens.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlImagens.Location = New System.Drawing.Point(9, 301)
        Me.pnlImagens.Name = "pnlImagens"
        Me.pnlImagens.Size = New System.Drawing.Size(1115, 149)
        Me.pnlImagens.TabIndex = 2
        '
        'gbxImagens
        '
        Me.gbxImagens.Controls.Add(Me.btnFotosVTEX)
        Me.gbxImagens.Controls.Add(Me.btnAtualizarFotos)
        Me.gbxImagens.Controls.Add(Me.lblCorSelecionada)
        Me.gbxImagens.Controls.Add(Me.pnlImagens)
        Me.gbxImagens.Controls.Add(Me.TableLayoutPanel1)
        Me.gbxImagens.Location = New System.Drawing.Point(12, 42)
        Me.gbxImagens.Name = "gbxImagens"
        Me.gbxImagens.Size = New System.Drawing.Size(1133, 452)
        Me.gbxImagens.TabIndex = 8
        Me.gbxImagens.TabStop = False
        Me.gbxImagens.Text = "Imagens"
        '
        'btnFotosVTEX
        '
        Me.btnFotosVTEX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFotosVTEX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFotosVTEX.Image = CType(resources.GetObject("btnFotosVTEX.Image"), System.Drawing.Image)
        Me.btnFotosVTEX.Location = New System.Drawing.Point(937, 13)
        Me.btnFotosVTEX.Name = "btnFotosVTEX"
        Me.btnFotosVTEX.Size = New System.Drawing.Size(90, 30)
        Me.btnFotosVTEX.TabIndex = 26
        Me.btnFotosVTEX.Text = "Fotos VTEX"
        Me.btnFotosVTEX.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFotosVTEX.UseVisualStyleBackColor = True
        '
        'btnAtualizarFotos
        '
        Me.btnAtualizarFotos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAtualizarFotos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAtualizarFotos.Image = CType(resources.GetObject("btnAtualizarFotos.Image"), System.Drawing.Image)
        Me.btnAtualizarFotos.Location = New System.Drawing.Point(1033, 13)
        Me.btnAtualizarFotos.Name = "btnAtualizarFotos"
        Me.btnAtualizarFotos.Size = New System.Drawing.Size(91, 30)
        Me.btnAtualizarFotos.TabIndex = 25
        Me.btnAtualizarFotos.Text = "Fotos FTP"
        Me.btnAtualizarFotos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAtualizarFotos.UseVisualStyleBackColor = True
        '
        'lblCorSelecionada
        '
        Me.lblCorSelecionada.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCorSelecionada.BackColor = System.Drawing.Color.GhostWhite
        Me.lblCorSelecionada.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorSelecionada.Location = New System.Drawing.Point(10, 13)
        Me.lblCorSelecionada.Name = "lblCorSelecionada"
        Me.lblCorSelecionada.Size = New System.Drawing.Size(1114, 30)
        Me.lblCorSelecionada.TabIndex = 0
        Me.lblCorSelecionada.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pbxImagem4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pbxImagem3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pbxImagem2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pbxImagem1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pbxImagem5, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 46)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1121, 252)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'pbxImagem4
        '
        Me.pbxImagem4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxImagem4.BackColor = System.Drawing.Color.White
        Me.pbxImagem4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImagem4.Image = My.Resources.Resources.Sem_Imagem
        Me.pbxImagem4.Location = New System.Drawing.Point(675, 3)
        Me.pbxImagem4.Name = "pbxImagem4"
        Me.pbxImagem4.Size = New System.Drawing.Size(218, 246)
        Me.pbxImagem4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImagem4.TabIndex = 3
        Me.pbxImagem4.TabStop = False
        '
        'pbxImagem3
        '
        Me.pbxImagem3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxImagem3.BackColor = System.Drawing.Color.White
        Me.pbxImagem3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImagem3.Image = My.Resources.Resources.Sem_Imagem
        Me.pbxImagem3.Location = New System.Drawing.Point(451, 3)
        Me.pbxImagem3.Name = "pbxImagem3"
        Me.pbxImagem3.Size = New System.Drawing.Size(218, 246)
        Me.pbxImagem3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImagem3.TabIndex = 2
        Me.pbxImagem3.TabStop = False
        '
        'pbxImagem2
        '
        Me.pbxImagem2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxImagem2.BackColor = System.Drawing.Color.White
        Me.pbxImagem2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImagem2.Image = My.Resources.Resources.Sem_Imagem
        Me.pbxImagem2.Location = New System.Drawing.Point(227, 3)
        Me.pbxImagem2.Name = "pbxImagem2"
        Me.pbxImagem2.Size = New System.Drawing.Size(218, 246)
        Me.pbxImagem2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImagem2.TabIndex = 1
        Me.pbxImagem2.TabStop = False
        '
        'pbxImagem1
        '
        Me.pbxImagem1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxImagem1.BackColor = System.Drawing.Color.White
        Me.pbxImagem1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImagem1.Image = My.Resources.Resources.Sem_Imagem
        Me.pbxImagem1.Location = New System.Drawing.Point(3, 3)
        Me.pbxImagem1.Name = "pbxImagem1"
        Me.pbxImagem1.Size = New System.Drawing.Size(218, 246)
        Me.pbxImagem1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImagem1.TabIndex = 0
        Me.pbxImagem1.TabStop = False
        '
        'pbxImagem5
        '
        Me.pbxImagem5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxImagem5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImagem5.Image = My.Resources.Resources.Sem_Imagem
        Me.pbxImagem5.Location = New System.Drawing.Point(899, 3)
        Me.pbxImagem5.Name = "pbxImagem5"
        Me.pbxImagem5.Size = New System.Drawing.Size(219, 246)
        Me.pbxImagem5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImagem5.TabIndex = 4
        Me.pbxImagem5.TabStop = False
        '
        'btnEnviarAprovacao
        '
        Me.btnEnviarAprovacao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviarAprovacao.Image = CType(resources.GetObject("btnEnviarAprovacao.Image"), System.Drawing.Image)
        Me.btnEnviarAprovacao.Location = New System.Drawing.Point(621, 907)
        Me.btnEnviarAprovacao.Name = "btnEnviarAprovacao"
        Me.btnEnviarAprovacao.Size = New System.Drawing.Size(100, 50)
        Me.btnEnviarAprovacao.TabIndex = 16
        Me.btnEnviarAprovacao.Text = "Enviar p/ Aprovação"
        Me.btnEnviarAprovacao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnviarAprovacao.UseVisualStyleBackColor = True
        '
        'btnEnviarAnalise
        '
        Me.btnEnviarAnalise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviarAnalise.Image = CType(resources.GetObject("btnEnviarAnalise.Image"), System.Drawing.Image)
        Me.btnEnviarAnalise.Location = New System.Drawing.Point(515, 907)
        Me.btnEnviarAnalise.Name = "btnEnviarAnalise"
        Me.btnEnviarAnalise.Size = New System.Drawing.Size(100, 50)
        Me.btnEnviarAnalise.TabIndex = 17
        Me.btnEnviarAnalise.Text = "Enviar p/ Análise"
        Me.btnEnviarAnalise.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnviarAnalise.UseVisualStyleBackColor = True
        '
        'btnAprovar
        '
        Me.btnAprovar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAprovar.Image = CType(resources.GetObject("btnAprovar.Image"), System.Drawing.Image)
        Me.btnAprovar.Location = New System.Drawing.Point(409, 907)
        Me.btnAprovar.Name = "btnAprovar"
        Me.btnAprovar.Size = New System.Drawing.Size(100, 50)
        Me.btnAprovar.TabIndex = 0
        Me.btnAprovar.Text = "Finalizar / Aprovar"
        Me.btnAprovar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAprovar.UseVisualStyleBackColor = True
        '
        'btnEnviarCorrecao
        '
        Me.btnEnviarCorrecao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviarCorrecao.Image = CType(resources.GetObject("btnEnviarCorrecao.Image"), System.Drawing.Image)
        Me.btnEnviarCorrecao.Location = New System.Drawing.Point(303, 907)
        Me.btnEnviarCorrecao.Name = "btnEnviarCorrecao"
        Me.btnEnviarCorrecao.Size = New System.Drawing.Size(100, 50)
        Me.btnEnviarCorrecao.TabIndex = 1
        Me.btnEnviarCorrecao.Text = "Enviar p/ Correção"
        Me.btnEnviarCorrecao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnviarCorrecao.UseVisualStyleBackColor = True
        '
        'btnReprovar
        '
        Me.btnReprovar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReprovar.Image = CType(resources.GetObject("btnReprovar.Image"), System.Drawing.Image)
        Me.btnReprovar.Location = New System.Drawing.Point(197, 907)
        Me.btnReprovar.Name = "btnReprovar"
        Me.btnReprovar.Size = New System.Drawing.Size(100, 50)
        Me.btnReprovar.TabIndex = 2
        Me.btnReprovar.Text = "Reprovar ELDALOR"
        Me.btnReprovar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReprovar.UseVisualStyleBackColor = True
        '
        'txtIDEldalor2
        '
        Me.txtIDEldalor2.Enabled = False
        Me.txtIDEldalor2.Location = New System.Drawing.Point(551, 14)
        Me.txtIDEldalor2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtIDEldalor2.Name = "txtIDEldalor2"
        Me.txtIDEldalor2.Size = New System.Drawing.Size(66, 20)
        Me.txtIDEldalor2.TabIndex = 3
        '
        'cbxEldalor1
        '
        Me.cbxEldalor1.FormattingEnabled = True
        Me.cbxEldalor1.Location = New System.Drawing.Point(685, 12)
        Me.cbxEldalor1.Name = "cbxEldalor1"
        Me.cbxEldalor1.Size = New System.Drawing.Size(80, 24)
        Me.cbxEldalor1.TabIndex = 5
        '
        'btnExcluir
        '
        Me.btnExcluir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
        Me.btnExcluir.Location = New System.Drawing.Point(91, 907)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(100, 50)
        Me.btnExcluir.TabIndex = 3
        Me.btnExcluir.Text = "Cancelar Aprovação"
        Me.btnExcluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExcluir.UseVisualStyleBackColor = True
        '
        'btnInclusao
        '
        Me.btnInclusao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInclusao.Image = CType(resources.GetObject("btnInclusao.Image"), System.Drawing.Image)
        Me.btnInclusao.Location = New System.Drawing.Point(833, 907)
        Me.btnInclusao.Name = "btnInclusao"
        Me.btnInclusao.Size = New System.Drawing.Size(100, 50)
        Me.btnInclusao.TabIndex = 15
        Me.btnInclusao.Text = "Finalizar Inclusão"
        Me.btnInclusao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInclusao.UseVisualStyleBackColor = True
        '
        'btnForcarSim
        '
        Me.btnForcarSim.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForcarSim.Image = CType(resources.GetObject("btnForcarSim.Image"), System.Drawing.Image)
        Me.btnForcarSim.Location = New System.Drawing.Point(939, 907)
        Me.btnForcarSim.Name = "btnForcarSim"
        Me.btnForcarSim.Size = New System.Drawing.Size(100, 50)
        Me.btnForcarSim.TabIndex = 18
        Me.btnForcarSim.Text = "Reenviar SIM"
        Me.btnForcarSim.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnForcarSim.UseVisualStyleBackColor = True
        '
        'btnSolicitarAlteracao
        '
        Me.btnSolicitarAlteracao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSolicitarAlteracao.Image = CType(resources.GetObject("btnSolicitarAlteracao.Image"), System.Drawing.Image)
        Me.btnSolicitarAlteracao.Location = New System.Drawing.Point(727, 907)
        Me.btnSolicitarAlteracao.Name = "btnSolicitarAlteracao"
        Me.btnSolicitarAlteracao.Size = New System.Drawing.Size(100, 50)
        Me.btnSolicitarAlteracao.TabIndex = 19
        Me.btnSolicitarAlteracao.Text = "Solicitar Alteração"
        Me.btnSolicitarAlteracao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSolicitarAlteracao.UseVisualStyleBackColor = True
        '
        'pbxEstrela1
        '
        Me.pbxEstrela1.Image = My.Resources.Resources.icons8_estrela_16
        Me.pbxEstrela1.Location = New System.Drawing.Point(1041, 14)
        Me.pbxEstrela1.Name = "pbxEstrela1"
        Me.pbxEstrela1.Size = New System.Drawing.Size(16, 16)
        Me.pbxEstrela1.TabIndex = 20
        Me.pbxEstrela1.TabStop = False
        '
        'pbxEstrela2
        '
        Me.pbxEstrela2.Image = CType(resources.GetObject("pbxEstrela2.Image"), System.Drawing.Image)
        Me.pbxEstrela2.Location = New System.Drawing.Point(1063, 14)
        Me.pbxEstrela2.Name = "pbxEstrela2"
        Me.pbxEstrela2.Size = New System.Drawing.Size(16, 16)
        Me.pbxEstrela2.TabIndex = 21
        Me.pbxEstrela2.TabStop = False
        '
        'pbxEstrela3
        '
        Me.pbxEstrela3.Image = CType(resources.GetObject("pbxEstrela3.Image"), System.Drawing.Image)
        Me.pbxEstrela3.Location = New System.Drawing.Point(1085, 14)
        Me.pbxEstrela3.Name = "pbxEstrela3"
        Me.pbxEstrela3.Size = New System.Drawing.Size(16, 16)
        Me.pbxEstrela3.TabIndex = 22
        Me.pbxEstrela3.TabStop = False
        '
        'pbxEstrela4
        '
        Me.pbxEstrela4.Image = CType(resources.GetObject("pbxEstrela4.Image"), System.Drawing.Image)
        Me.pbxEstrela4.Location = New System.Drawing.Point(1107, 14)
        Me.pbxEstrela4.Name = "pbxEstrela4"
        Me.pbxEstrela4.Size = New System.Drawing.Size(16, 16)
        Me.pbxEstrela4.TabIndex = 23
        Me.pbxEstrela4.TabStop = False
        '
        'pbxEstrela5
        '
        Me.pbxEstrela5.Image = CType(resources.GetObject("pbxEstrela5.Image"), System.Drawing.Image)
        Me.pbxEstrela5.Location = New System.Drawing.Point(1129, 14)
        Me.pbxEstrela5.Name = "pbxEstrela5"
        Me.pbxEstrela5.Size = New System.Drawing.Size(16, 16)
        Me.pbxEstrela5.TabIndex = 24
        Me.pbxEstrela5.TabStop = False
        '
        'frmELDALOR2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1152, 1002)
        Me.Controls.Add(Me.pbxEstrela5)
        Me.Controls.Add(Me.pbxEstrela4)
        Me.Controls.Add(Me.pbxEstrela3)
        Me.Controls.Add(Me.pbxEstrela2)
        Me.Controls.Add(Me.pbxEstrela1)
        Me.Controls.Add(Me.btnSolicitarAlteracao)
        Me.Controls.Add(Me.btnInclusao)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.cbxEldalor1)
        Me.Controls.Add(Me.btnReprovar)
        Me.Controls.Add(Me.btnEnviarCorrecao)
        Me.Controls.Add(Me.btnAprovar)
        Me.Controls.Add(Me.btnEnviarAnalise)
        Me.Controls.Add(Me.btnEnviarAprovacao)
        Me.Controls.Add(Me.btnSalvarEldalor)
        Me.Controls.Add(Me.gbxImagens)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtLicenciado)
        Me.Controls.Add(Me.cbxFase)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtIDEldalor2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnForcarSim)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmELDALOR2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ficha de Análise de Produto 2"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.tpgDados.ResumeLayout(False)
        Me.tpgDados.PerformLayout()
        Me.tpgSKU.ResumeLayout(False)
        Me.tpgSKU.PerformLayout()
        CType(Me.dtgSKUs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgInfAdicionais.ResumeLayout(False)
        Me.tpgInfAdicionais.PerformLayout()
        Me.tpgVitrine.ResumeLayout(False)
        Me.tpgVitrine.PerformLayout()
        Me.tpgAnalise.ResumeLayout(False)
        Me.tpgAnalise.PerformLayout()
        Me.gbxAprovacaoPretendida.ResumeLayout(False)
        Me.gbxAprovacaoPretendida.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.tpgDesenvolvimento.ResumeLayout(False)
        Me.tpgDesenvolvimento.PerformLayout()
        Me.tpgMarketing.ResumeLayout(False)
        Me.tpgMarketing.PerformLayout()
        Me.tpgComercial.ResumeLayout(False)
        Me.tpgComercial.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tpgConferencia.ResumeLayout(False)
        CType(Me.dtgConferencia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgInfAdicionaisCat.ResumeLayout(False)
        Me.tpgInfAdicionaisCat.PerformLayout()
        Me.gbxImagens.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pbxImagem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImagem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImagem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImagem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImagem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxEstrela1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxEstrela2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxEstrela3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxEstrela4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxEstrela5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cbxFase As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtLicenciado As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents lblDescricao As Label
    Friend WithEvents txtRelease As TextBox
    Friend WithEvents lblReleaseWEB As Label
    Friend WithEvents txtCaracteristicas As TextBox
    Friend WithEvents lblCaracteristicas As Label
    Friend WithEvents txtReferencia As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtCategoriaView As TextBox
    Friend WithEvents lblCategoriaView As Label
    Friend WithEvents txtSubCategoriaView As TextBox
    Friend WithEvents lblSubCategoriaView As Label
    Friend WithEvents txtTipoView As TextBox
    Friend WithEvents lblTipoView As Label
    Friend WithEvents txtDepartamentoView As TextBox
    Friend WithEvents lblDepartamentoView As Label
    Friend WithEvents txtColecaoView As TextBox
    Friend WithEvents lblColecaoView As Label
    Friend WithEvents txtUnidadeView As TextBox
    Friend WithEvents lblUnidadeView As Label
    Friend WithEvents txtNCM As TextBox
    Friend WithEvents lblNCM As Label
    Friend WithEvents txtPrecoSellIn As TextBox
    Friend WithEvents lblPrecoSellIn As Label
    Friend WithEvents txtIPI As TextBox
    Friend WithEvents lblAliquotaIPI As Label
    Friend WithEvents lblDataLancamento As Label
    Friend WithEvents lblDataDesenv As Label
    Friend WithEvents dtpLancamento As DateTimePicker
    Friend WithEvents dtpDesenvolvimento As DateTimePicker
    Friend WithEvents btnSalvarEldalor As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpgDados As TabPage
    Friend WithEvents tpgSKU As TabPage
    Friend WithEvents btnAdicionarSKU As Button
    Friend WithEvents cbxCor As ComboBox
    Friend WithEvents Label32 As Label
    Friend WithEvents cbxTamanho As ComboBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txtEan As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txtReferenciaSKU As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents dtgSKUs As DataGridView
    Friend WithEvents pnlImagens As Panel
    Friend WithEvents gbxImagens As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents pbxImagem4 As PictureBox
    Friend WithEvents pbxImagem3 As PictureBox
    Friend WithEvents pbxImagem2 As PictureBox
    Friend WithEvents pbxImagem1 As PictureBox
    Friend WithEvents lblCorSelecionada As Label
    Friend WithEvents btnEnviarAprovacao As Button
    Friend WithEvents btnEnviarAnalise As System.Windows.Forms.Button
    Friend WithEvents btnAprovar As System.Windows.Forms.Button
    Friend WithEvents btnEnviarCorrecao As System.Windows.Forms.Button
    Friend WithEvents tpgAnalise As System.Windows.Forms.TabPage
    Friend WithEvents txtObsAnalise As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cbxAprovadoAnalise As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cbxExclusivoLicenciado As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents gbxAprovacaoPretendida As System.Windows.Forms.GroupBox
    Friend WithEvents chkExpositor As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmbalagem As System.Windows.Forms.CheckBox
    Friend WithEvents chkProgramacaoVisual As System.Windows.Forms.CheckBox
    Friend WithEvents chkModelo As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tpgDesenvolvimento As System.Windows.Forms.TabPage
    Friend WithEvents tpgMarketing As System.Windows.Forms.TabPage
    Friend WithEvents tpgComercial As System.Windows.Forms.TabPage
    Friend WithEvents txtObsDesenvolvimento As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cbxProgVisualDesenv As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cbxModelo As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtObsMarketing As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cbxProgVisualMkt As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtObsComercial As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cbxEspecificoFranquias As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lblPrecoSellOut As System.Windows.Forms.Label
    Friend WithEvents txtPrecoSellOut As System.Windows.Forms.TextBox
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtDescricaoSKU As System.Windows.Forms.TextBox
    Friend WithEvents lblDescricaoSKU As System.Windows.Forms.Label
    Friend WithEvents txtReleaseSKU As System.Windows.Forms.TextBox
    Friend WithEvents lblReleaseSKU As System.Windows.Forms.Label
    Friend WithEvents cbxColecao As System.Windows.Forms.ComboBox
    Friend WithEvents lblColecao As System.Windows.Forms.Label
    Friend WithEvents cbxUnidade As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategoria As System.Windows.Forms.Label
    Friend WithEvents lblUnidade As System.Windows.Forms.Label
    Friend WithEvents cbxCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents cbxDepartamento As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubCategoria As System.Windows.Forms.Label
    Friend WithEvents lblDepartamento As System.Windows.Forms.Label
    Friend WithEvents cbxSubCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents pbxImagem5 As System.Windows.Forms.PictureBox
    Friend WithEvents btnReprovar As System.Windows.Forms.Button
    Friend WithEvents txtIDEldalor2 As System.Windows.Forms.TextBox
    Friend WithEvents cbxEldalor1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnExcluir As System.Windows.Forms.Button
    Friend WithEvents cRemover As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents cReferencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDescricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cEan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cTamanhoview As DataGridViewTextBoxColumn
    Friend WithEvents cTamanho As DataGridViewComboBoxColumn
    Friend WithEvents cCorview As DataGridViewTextBoxColumn
    Friend WithEvents cCor As DataGridViewComboBoxColumn
    Friend WithEvents cRelease As DataGridViewTextBoxColumn
    Friend WithEvents tpgInfAdicionais As TabPage
    Friend WithEvents cbxInfAdicional8 As ComboBox
    Friend WithEvents lblInfAdicional8 As Label
    Friend WithEvents cbxInfAdicional7 As ComboBox
    Friend WithEvents lblInfAdicional7 As Label
    Friend WithEvents cbxInfAdicional6 As ComboBox
    Friend WithEvents lblInfAdicional6 As Label
    Friend WithEvents cbxInfAdicional5 As ComboBox
    Friend WithEvents lblInfAdicional5 As Label
    Friend WithEvents cbxInfAdicional4 As ComboBox
    Friend WithEvents lblInfAdicional4 As Label
    Friend WithEvents cbxInfAdicional3 As ComboBox
    Friend WithEvents lblInfAdicional3 As Label
    Friend WithEvents cbxInfAdicional2 As ComboBox
    Friend WithEvents lblInfAdicional2 As Label
    Friend WithEvents cbxInfAdicional1 As ComboBox
    Friend WithEvents lblInfAdicional1 As Label
    Friend WithEvents btnInclusao As Button
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents txtMkpObservacao As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cbxMkpDimensoes As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cbxMkpImagens As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cbxMkpCaracteristica As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cbxMkpDescricao As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbxMkpNome As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tpgConferencia As TabPage
    Friend WithEvents dtgConferencia As DataGridView
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents cSetor As DataGridViewTextBoxColumn
    Friend WithEvents cStatus As DataGridViewTextBoxColumn
    Friend WithEvents cObservacao As DataGridViewTextBoxColumn
    Friend WithEvents cbxGarantia As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents cbxLinha As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents cbxFuncionalidade As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cbxDivisao As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents lblDivisaoView As Label
    Friend WithEvents txtDivisaoView As TextBox
    Friend WithEvents lblFuncionalidadeView As Label
    Friend WithEvents txtFuncionalidadeView As TextBox
    Friend WithEvents lblLinhaView As Label
    Friend WithEvents txtLinhaView As TextBox
    Friend WithEvents lblGarantiaView As Label
    Friend WithEvents txtGarantiaView As TextBox
    Friend WithEvents tpgVitrine As TabPage
    Friend WithEvents Label16 As Label
    Friend WithEvents txtDescricaoProdutoAnuncio As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtNomeComplementar As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtPalavrasChave As TextBox
    Friend WithEvents Label22 As Label
End Class
