<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastrarProduto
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastrarProduto))
        Me.lbCNPJ = New System.Windows.Forms.Label()
        Me.txtReferencia = New System.Windows.Forms.TextBox()
        Me.cbxLicenciado = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbxCategoria = New System.Windows.Forms.ComboBox()
        Me.cbxColecao = New System.Windows.Forms.ComboBox()
        Me.cbxTipo = New System.Windows.Forms.ComboBox()
        Me.cbxDepartameto = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbxUnidadeMedida = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtgGrade = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGalrovioCode = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNcm = New System.Windows.Forms.TextBox()
        Me.pbxPreview = New System.Windows.Forms.PictureBox()
        Me.dtgAnexos = New System.Windows.Forms.DataGridView()
        Me.nomeArquivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fonte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.extensao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.abrir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.baixar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.renomear = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDataEntrega = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDataLancamento = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDataCadastro = New System.Windows.Forms.TextBox()
        Me.btnExportar = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtRelease = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtIPI = New System.Windows.Forms.TextBox()
        Me.cbxSubCategoria = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dtgGrade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgAnexos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbCNPJ
        '
        Me.lbCNPJ.AutoSize = True
        Me.lbCNPJ.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCNPJ.Location = New System.Drawing.Point(14, 55)
        Me.lbCNPJ.Name = "lbCNPJ"
        Me.lbCNPJ.Size = New System.Drawing.Size(66, 16)
        Me.lbCNPJ.TabIndex = 2
        Me.lbCNPJ.Text = "Referência:"
        '
        'txtReferencia
        '
        Me.txtReferencia.Location = New System.Drawing.Point(115, 52)
        Me.txtReferencia.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.Size = New System.Drawing.Size(138, 20)
        Me.txtReferencia.TabIndex = 3
        '
        'cbxLicenciado
        '
        Me.cbxLicenciado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLicenciado.FormattingEnabled = True
        Me.cbxLicenciado.Location = New System.Drawing.Point(115, 15)
        Me.cbxLicenciado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxLicenciado.Name = "cbxLicenciado"
        Me.cbxLicenciado.Size = New System.Drawing.Size(393, 24)
        Me.cbxLicenciado.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Licenciado:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Descrição:"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(115, 148)
        Me.txtDescricao.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(393, 20)
        Me.txtDescricao.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(259, 214)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 16)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Coleção:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 215)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Tipo:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 182)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Categoria:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 247)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Departamento:"
        '
        'cbxCategoria
        '
        Me.cbxCategoria.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxCategoria.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxCategoria.FormattingEnabled = True
        Me.cbxCategoria.Location = New System.Drawing.Point(115, 180)
        Me.cbxCategoria.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxCategoria.Name = "cbxCategoria"
        Me.cbxCategoria.Size = New System.Drawing.Size(138, 24)
        Me.cbxCategoria.TabIndex = 17
        '
        'cbxColecao
        '
        Me.cbxColecao.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxColecao.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxColecao.FormattingEnabled = True
        Me.cbxColecao.Location = New System.Drawing.Point(370, 214)
        Me.cbxColecao.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxColecao.Name = "cbxColecao"
        Me.cbxColecao.Size = New System.Drawing.Size(138, 24)
        Me.cbxColecao.TabIndex = 23
        '
        'cbxTipo
        '
        Me.cbxTipo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxTipo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxTipo.FormattingEnabled = True
        Me.cbxTipo.Location = New System.Drawing.Point(115, 213)
        Me.cbxTipo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxTipo.Name = "cbxTipo"
        Me.cbxTipo.Size = New System.Drawing.Size(138, 24)
        Me.cbxTipo.TabIndex = 21
        '
        'cbxDepartameto
        '
        Me.cbxDepartameto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxDepartameto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxDepartameto.FormattingEnabled = True
        Me.cbxDepartameto.Location = New System.Drawing.Point(115, 245)
        Me.cbxDepartameto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxDepartameto.Name = "cbxDepartameto"
        Me.cbxDepartameto.Size = New System.Drawing.Size(138, 24)
        Me.cbxDepartameto.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(259, 247)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Unidade de Medida:"
        '
        'cbxUnidadeMedida
        '
        Me.cbxUnidadeMedida.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxUnidadeMedida.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxUnidadeMedida.FormattingEnabled = True
        Me.cbxUnidadeMedida.Location = New System.Drawing.Point(370, 245)
        Me.cbxUnidadeMedida.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxUnidadeMedida.Name = "cbxUnidadeMedida"
        Me.cbxUnidadeMedida.Size = New System.Drawing.Size(138, 24)
        Me.cbxUnidadeMedida.TabIndex = 27
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dtgGrade)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 374)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(656, 271)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Grade"
        '
        'dtgGrade
        '
        Me.dtgGrade.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgGrade.BackgroundColor = System.Drawing.Color.White
        Me.dtgGrade.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgGrade.Location = New System.Drawing.Point(7, 25)
        Me.dtgGrade.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dtgGrade.Name = "dtgGrade"
        Me.dtgGrade.Size = New System.Drawing.Size(643, 239)
        Me.dtgGrade.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Cód. Galrovio:"
        '
        'txtGalrovioCode
        '
        Me.txtGalrovioCode.Location = New System.Drawing.Point(115, 84)
        Me.txtGalrovioCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtGalrovioCode.Name = "txtGalrovioCode"
        Me.txtGalrovioCode.Size = New System.Drawing.Size(138, 20)
        Me.txtGalrovioCode.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(14, 119)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "NCM:"
        '
        'txtNcm
        '
        Me.txtNcm.Location = New System.Drawing.Point(115, 116)
        Me.txtNcm.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNcm.Name = "txtNcm"
        Me.txtNcm.Size = New System.Drawing.Size(138, 20)
        Me.txtNcm.TabIndex = 11
        '
        'pbxPreview
        '
        Me.pbxPreview.Location = New System.Drawing.Point(6, 174)
        Me.pbxPreview.Name = "pbxPreview"
        Me.pbxPreview.Size = New System.Drawing.Size(634, 452)
        Me.pbxPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxPreview.TabIndex = 78
        Me.pbxPreview.TabStop = False
        '
        'dtgAnexos
        '
        Me.dtgAnexos.BackgroundColor = System.Drawing.Color.White
        Me.dtgAnexos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgAnexos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nomeArquivo, Me.fonte, Me.extensao, Me.abrir, Me.baixar, Me.renomear})
        Me.dtgAnexos.Location = New System.Drawing.Point(6, 16)
        Me.dtgAnexos.Name = "dtgAnexos"
        Me.dtgAnexos.RowHeadersVisible = False
        Me.dtgAnexos.Size = New System.Drawing.Size(634, 150)
        Me.dtgAnexos.TabIndex = 0
        '
        'nomeArquivo
        '
        Me.nomeArquivo.HeaderText = "Nome Arquivo"
        Me.nomeArquivo.Name = "nomeArquivo"
        Me.nomeArquivo.ReadOnly = True
        Me.nomeArquivo.Width = 350
        '
        'fonte
        '
        Me.fonte.HeaderText = "Fonte"
        Me.fonte.Name = "fonte"
        Me.fonte.ReadOnly = True
        Me.fonte.Width = 70
        '
        'extensao
        '
        Me.extensao.HeaderText = "Ext"
        Me.extensao.Name = "extensao"
        Me.extensao.ReadOnly = True
        Me.extensao.Width = 50
        '
        'abrir
        '
        Me.abrir.HeaderText = "Abrir"
        Me.abrir.Image = CType(resources.GetObject("abrir.Image"), System.Drawing.Image)
        Me.abrir.Name = "abrir"
        Me.abrir.ReadOnly = True
        Me.abrir.Width = 50
        '
        'baixar
        '
        Me.baixar.HeaderText = "Baixar"
        Me.baixar.Image = CType(resources.GetObject("baixar.Image"), System.Drawing.Image)
        Me.baixar.Name = "baixar"
        Me.baixar.ReadOnly = True
        Me.baixar.Width = 50
        '
        'renomear
        '
        Me.renomear.HeaderText = "Renomear"
        Me.renomear.Image = CType(resources.GetObject("renomear.Image"), System.Drawing.Image)
        Me.renomear.Name = "renomear"
        Me.renomear.ReadOnly = True
        Me.renomear.Width = 60
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtgAnexos)
        Me.GroupBox2.Controls.Add(Me.pbxPreview)
        Me.GroupBox2.Location = New System.Drawing.Point(678, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(644, 634)
        Me.GroupBox2.TabIndex = 34
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Anexos"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(259, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 16)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Data Entrega:"
        '
        'txtDataEntrega
        '
        Me.txtDataEntrega.Location = New System.Drawing.Point(370, 84)
        Me.txtDataEntrega.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDataEntrega.Name = "txtDataEntrega"
        Me.txtDataEntrega.Size = New System.Drawing.Size(138, 20)
        Me.txtDataEntrega.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(259, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Data Lançamento:"
        '
        'txtDataLancamento
        '
        Me.txtDataLancamento.Location = New System.Drawing.Point(370, 52)
        Me.txtDataLancamento.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDataLancamento.Name = "txtDataLancamento"
        Me.txtDataLancamento.Size = New System.Drawing.Size(138, 20)
        Me.txtDataLancamento.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(259, 119)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 16)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Data Cadastro:"
        '
        'txtDataCadastro
        '
        Me.txtDataCadastro.Location = New System.Drawing.Point(370, 116)
        Me.txtDataCadastro.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDataCadastro.Name = "txtDataCadastro"
        Me.txtDataCadastro.Size = New System.Drawing.Size(138, 20)
        Me.txtDataCadastro.TabIndex = 13
        '
        'btnExportar
        '
        Me.btnExportar.Image = My.Resources.Resources.microsoft_excel
        Me.btnExportar.Location = New System.Drawing.Point(571, 333)
        Me.btnExportar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(101, 33)
        Me.btnExportar.TabIndex = 36
        Me.btnExportar.Text = "Exportar"
        Me.btnExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExportar.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 308)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 16)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Release (Web):"
        '
        'txtRelease
        '
        Me.txtRelease.Location = New System.Drawing.Point(115, 305)
        Me.txtRelease.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRelease.Multiline = True
        Me.txtRelease.Name = "txtRelease"
        Me.txtRelease.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRelease.Size = New System.Drawing.Size(393, 61)
        Me.txtRelease.TabIndex = 31
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(14, 280)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 16)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "IPI:"
        '
        'txtIPI
        '
        Me.txtIPI.Location = New System.Drawing.Point(115, 277)
        Me.txtIPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtIPI.Name = "txtIPI"
        Me.txtIPI.Size = New System.Drawing.Size(138, 20)
        Me.txtIPI.TabIndex = 29
        '
        'cbxSubCategoria
        '
        Me.cbxSubCategoria.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbxSubCategoria.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxSubCategoria.FormattingEnabled = True
        Me.cbxSubCategoria.Location = New System.Drawing.Point(370, 182)
        Me.cbxSubCategoria.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbxSubCategoria.Name = "cbxSubCategoria"
        Me.cbxSubCategoria.Size = New System.Drawing.Size(138, 24)
        Me.cbxSubCategoria.TabIndex = 19
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(259, 182)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Sub Categoria:"
        '
        'frmCadastrarProduto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1328, 658)
        Me.Controls.Add(Me.cbxSubCategoria)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtIPI)
        Me.Controls.Add(Me.txtRelease)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btnExportar)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtDataCadastro)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtDataEntrega)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtDataLancamento)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtNcm)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtGalrovioCode)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbxUnidadeMedida)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbxDepartameto)
        Me.Controls.Add(Me.cbxColecao)
        Me.Controls.Add(Me.cbxTipo)
        Me.Controls.Add(Me.cbxCategoria)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.lbCNPJ)
        Me.Controls.Add(Me.txtReferencia)
        Me.Controls.Add(Me.cbxLicenciado)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmCadastrarProduto"
        Me.Text = "Cadastrar Produto"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dtgGrade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgAnexos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbCNPJ As Label
    Friend WithEvents txtReferencia As TextBox
    Friend WithEvents cbxLicenciado As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cbxCategoria As ComboBox
    Friend WithEvents cbxColecao As ComboBox
    Friend WithEvents cbxTipo As ComboBox
    Friend WithEvents cbxDepartameto As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cbxUnidadeMedida As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents dtgGrade As DataGridView
    Friend WithEvents Label6 As Label
    Friend WithEvents txtGalrovioCode As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtNcm As TextBox
    Friend WithEvents pbxPreview As PictureBox
    Friend WithEvents dtgAnexos As DataGridView
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtDataEntrega As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtDataLancamento As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDataCadastro As TextBox
    Friend WithEvents btnExportar As Button
    Friend WithEvents nomeArquivo As DataGridViewTextBoxColumn
    Friend WithEvents fonte As DataGridViewTextBoxColumn
    Friend WithEvents extensao As DataGridViewTextBoxColumn
    Friend WithEvents abrir As DataGridViewImageColumn
    Friend WithEvents baixar As DataGridViewImageColumn
    Friend WithEvents renomear As DataGridViewImageColumn
    Friend WithEvents Label14 As Label
    Friend WithEvents txtRelease As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtIPI As TextBox
    Friend WithEvents cbxSubCategoria As ComboBox
    Friend WithEvents Label15 As Label
End Class
