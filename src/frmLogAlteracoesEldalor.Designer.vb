<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogAlteracoesEldalor
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dtgDados = New System.Windows.Forms.DataGridView
        Me.cRev = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cDataAlteracao = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cFase = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cDescricaoWeb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cCaracteristicas = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cCategoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cSubCategoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cTipo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtgProdutos = New System.Windows.Forms.DataGridView
        Me.cRevProduto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cDataAlteracaoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cRefProduto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cDescricaoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cEan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cCor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cTamanho = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gbxCapa = New System.Windows.Forms.GroupBox
        Me.gbxProdutos = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dtgProdutos2 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtgDados2 = New System.Windows.Forms.DataGridView
        Me.rRev = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rData = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rFase = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.dtgImgs = New System.Windows.Forms.DataGridView
        Me.iData = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.iCor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.iImg1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.iImg2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.iImg3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.iImg4 = New System.Windows.Forms.DataGridViewImageColumn
        Me.iImg5 = New System.Windows.Forms.DataGridViewImageColumn
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCapa.SuspendLayout()
        Me.gbxProdutos.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dtgProdutos2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dtgDados2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dtgImgs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtgDados
        '
        Me.dtgDados.AllowUserToAddRows = False
        Me.dtgDados.AllowUserToDeleteRows = False
        Me.dtgDados.AllowUserToResizeRows = False
        Me.dtgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgDados.BackgroundColor = System.Drawing.Color.White
        Me.dtgDados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cRev, Me.cDataAlteracao, Me.cUsuario, Me.cReferencia, Me.cDescricao, Me.cFase, Me.cDescricaoWeb, Me.cCaracteristicas, Me.cCategoria, Me.cSubCategoria, Me.cTipo})
        Me.dtgDados.Location = New System.Drawing.Point(17, 14)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.RowHeadersVisible = False
        Me.dtgDados.Size = New System.Drawing.Size(231, 216)
        Me.dtgDados.TabIndex = 0
        '
        'cRev
        '
        Me.cRev.HeaderText = "Rev"
        Me.cRev.Name = "cRev"
        Me.cRev.ReadOnly = True
        '
        'cDataAlteracao
        '
        Me.cDataAlteracao.HeaderText = "Data Alteração"
        Me.cDataAlteracao.Name = "cDataAlteracao"
        Me.cDataAlteracao.ReadOnly = True
        '
        'cUsuario
        '
        Me.cUsuario.HeaderText = "Usuário"
        Me.cUsuario.Name = "cUsuario"
        Me.cUsuario.ReadOnly = True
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
        '
        'cFase
        '
        Me.cFase.HeaderText = "Fase"
        Me.cFase.Name = "cFase"
        Me.cFase.ReadOnly = True
        '
        'cDescricaoWeb
        '
        Me.cDescricaoWeb.HeaderText = "Descrição Web"
        Me.cDescricaoWeb.Name = "cDescricaoWeb"
        Me.cDescricaoWeb.ReadOnly = True
        '
        'cCaracteristicas
        '
        Me.cCaracteristicas.HeaderText = "Características"
        Me.cCaracteristicas.Name = "cCaracteristicas"
        Me.cCaracteristicas.ReadOnly = True
        '
        'cCategoria
        '
        Me.cCategoria.HeaderText = "Categorias"
        Me.cCategoria.Name = "cCategoria"
        Me.cCategoria.ReadOnly = True
        '
        'cSubCategoria
        '
        Me.cSubCategoria.HeaderText = "Sub Categoria"
        Me.cSubCategoria.Name = "cSubCategoria"
        Me.cSubCategoria.ReadOnly = True
        '
        'cTipo
        '
        Me.cTipo.HeaderText = "Tipo"
        Me.cTipo.Name = "cTipo"
        Me.cTipo.ReadOnly = True
        '
        'dtgProdutos
        '
        Me.dtgProdutos.AllowUserToAddRows = False
        Me.dtgProdutos.AllowUserToDeleteRows = False
        Me.dtgProdutos.AllowUserToResizeRows = False
        Me.dtgProdutos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgProdutos.BackgroundColor = System.Drawing.Color.White
        Me.dtgProdutos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgProdutos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cRevProduto, Me.cDataAlteracaoProduto, Me.cRefProduto, Me.cDescricaoProduto, Me.cEan, Me.cCor, Me.cTamanho})
        Me.dtgProdutos.Location = New System.Drawing.Point(6, 14)
        Me.dtgProdutos.Name = "dtgProdutos"
        Me.dtgProdutos.RowHeadersVisible = False
        Me.dtgProdutos.Size = New System.Drawing.Size(242, 216)
        Me.dtgProdutos.TabIndex = 1
        '
        'cRevProduto
        '
        Me.cRevProduto.HeaderText = "Rev"
        Me.cRevProduto.Name = "cRevProduto"
        Me.cRevProduto.ReadOnly = True
        '
        'cDataAlteracaoProduto
        '
        Me.cDataAlteracaoProduto.HeaderText = "Data Alteração"
        Me.cDataAlteracaoProduto.Name = "cDataAlteracaoProduto"
        Me.cDataAlteracaoProduto.ReadOnly = True
        '
        'cRefProduto
        '
        Me.cRefProduto.HeaderText = "Referência"
        Me.cRefProduto.Name = "cRefProduto"
        Me.cRefProduto.ReadOnly = True
        '
        'cDescricaoProduto
        '
        Me.cDescricaoProduto.HeaderText = "Descrição"
        Me.cDescricaoProduto.Name = "cDescricaoProduto"
        Me.cDescricaoProduto.ReadOnly = True
        '
        'cEan
        '
        Me.cEan.HeaderText = "Ean"
        Me.cEan.Name = "cEan"
        Me.cEan.ReadOnly = True
        '
        'cCor
        '
        Me.cCor.HeaderText = "Cor"
        Me.cCor.Name = "cCor"
        Me.cCor.ReadOnly = True
        '
        'cTamanho
        '
        Me.cTamanho.HeaderText = "Tamanho"
        Me.cTamanho.Name = "cTamanho"
        Me.cTamanho.ReadOnly = True
        '
        'gbxCapa
        '
        Me.gbxCapa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCapa.Controls.Add(Me.dtgDados)
        Me.gbxCapa.Location = New System.Drawing.Point(3, 3)
        Me.gbxCapa.Name = "gbxCapa"
        Me.gbxCapa.Size = New System.Drawing.Size(254, 236)
        Me.gbxCapa.TabIndex = 2
        Me.gbxCapa.TabStop = False
        Me.gbxCapa.Text = "ELDALOR"
        '
        'gbxProdutos
        '
        Me.gbxProdutos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxProdutos.Controls.Add(Me.dtgProdutos)
        Me.gbxProdutos.Location = New System.Drawing.Point(3, 245)
        Me.gbxProdutos.Name = "gbxProdutos"
        Me.gbxProdutos.Size = New System.Drawing.Size(254, 236)
        Me.gbxProdutos.TabIndex = 3
        Me.gbxProdutos.TabStop = False
        Me.gbxProdutos.Text = "Produtos"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gbxCapa, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gbxProdutos, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 484)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.dtgProdutos2)
        Me.GroupBox2.Location = New System.Drawing.Point(263, 245)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(254, 236)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Produtos - Revisão Anterior"
        '
        'dtgProdutos2
        '
        Me.dtgProdutos2.AllowUserToAddRows = False
        Me.dtgProdutos2.AllowUserToDeleteRows = False
        Me.dtgProdutos2.AllowUserToResizeRows = False
        Me.dtgProdutos2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgProdutos2.BackgroundColor = System.Drawing.Color.White
        Me.dtgProdutos2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgProdutos2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12})
        Me.dtgProdutos2.Location = New System.Drawing.Point(6, 14)
        Me.dtgProdutos2.Name = "dtgProdutos2"
        Me.dtgProdutos2.RowHeadersVisible = False
        Me.dtgProdutos2.Size = New System.Drawing.Size(242, 216)
        Me.dtgProdutos2.TabIndex = 2
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Rev"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Data Alteração"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Referência"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Descrição"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ean"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Cor"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tamanho"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dtgDados2)
        Me.GroupBox1.Location = New System.Drawing.Point(263, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(254, 236)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ELDALOR - Revisão Anterior"
        '
        'dtgDados2
        '
        Me.dtgDados2.AllowUserToAddRows = False
        Me.dtgDados2.AllowUserToDeleteRows = False
        Me.dtgDados2.AllowUserToResizeRows = False
        Me.dtgDados2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgDados2.BackgroundColor = System.Drawing.Color.White
        Me.dtgDados2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDados2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.rRev, Me.rData, Me.rUsuario, Me.rReferencia, Me.rDescricao, Me.rFase, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        Me.dtgDados2.Location = New System.Drawing.Point(6, 14)
        Me.dtgDados2.Name = "dtgDados2"
        Me.dtgDados2.RowHeadersVisible = False
        Me.dtgDados2.Size = New System.Drawing.Size(242, 216)
        Me.dtgDados2.TabIndex = 0
        '
        'rRev
        '
        Me.rRev.HeaderText = "Rev"
        Me.rRev.Name = "rRev"
        Me.rRev.ReadOnly = True
        '
        'rData
        '
        Me.rData.HeaderText = "Data Alteração"
        Me.rData.Name = "rData"
        Me.rData.ReadOnly = True
        '
        'rUsuario
        '
        Me.rUsuario.HeaderText = "Usuário"
        Me.rUsuario.Name = "rUsuario"
        Me.rUsuario.ReadOnly = True
        '
        'rReferencia
        '
        Me.rReferencia.HeaderText = "Referência"
        Me.rReferencia.Name = "rReferencia"
        Me.rReferencia.ReadOnly = True
        '
        'rDescricao
        '
        Me.rDescricao.HeaderText = "Descrição"
        Me.rDescricao.Name = "rDescricao"
        Me.rDescricao.ReadOnly = True
        '
        'rFase
        '
        Me.rFase.HeaderText = "Fase"
        Me.rFase.Name = "rFase"
        Me.rFase.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Descrição Web"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Características"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Categorias"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Sub Categoria"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Tipo"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.dtgImgs)
        Me.GroupBox3.Location = New System.Drawing.Point(538, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(556, 484)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Histórico Imagens:"
        '
        'dtgImgs
        '
        Me.dtgImgs.AllowUserToAddRows = False
        Me.dtgImgs.AllowUserToDeleteRows = False
        Me.dtgImgs.AllowUserToResizeRows = False
        Me.dtgImgs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgImgs.BackgroundColor = System.Drawing.Color.White
        Me.dtgImgs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgImgs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.iData, Me.iCor, Me.iImg1, Me.iImg2, Me.iImg3, Me.iImg4, Me.iImg5})
        Me.dtgImgs.Location = New System.Drawing.Point(6, 14)
        Me.dtgImgs.Name = "dtgImgs"
        Me.dtgImgs.RowHeadersVisible = False
        Me.dtgImgs.Size = New System.Drawing.Size(544, 464)
        Me.dtgImgs.TabIndex = 0
        '
        'iData
        '
        Me.iData.HeaderText = "Data Alteração"
        Me.iData.Name = "iData"
        Me.iData.ReadOnly = True
        Me.iData.Width = 120
        '
        'iCor
        '
        Me.iCor.HeaderText = "Cor"
        Me.iCor.Name = "iCor"
        Me.iCor.ReadOnly = True
        Me.iCor.Width = 150
        '
        'iImg1
        '
        Me.iImg1.HeaderText = "Img 1"
        Me.iImg1.Image = My.Resources.Resources.Sem_Imagem
        Me.iImg1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.iImg1.Name = "iImg1"
        Me.iImg1.ReadOnly = True
        Me.iImg1.Width = 50
        '
        'iImg2
        '
        Me.iImg2.HeaderText = "Img 2"
        Me.iImg2.Image = My.Resources.Resources.Sem_Imagem
        Me.iImg2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.iImg2.Name = "iImg2"
        Me.iImg2.ReadOnly = True
        Me.iImg2.Width = 50
        '
        'iImg3
        '
        Me.iImg3.HeaderText = "Img 3"
        Me.iImg3.Image = My.Resources.Resources.Sem_Imagem
        Me.iImg3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.iImg3.Name = "iImg3"
        Me.iImg3.ReadOnly = True
        Me.iImg3.Width = 50
        '
        'iImg4
        '
        Me.iImg4.HeaderText = "Img 4"
        Me.iImg4.Image = My.Resources.Resources.Sem_Imagem
        Me.iImg4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.iImg4.Name = "iImg4"
        Me.iImg4.ReadOnly = True
        Me.iImg4.Width = 50
        '
        'iImg5
        '
        Me.iImg5.HeaderText = "Img 5"
        Me.iImg5.Image = My.Resources.Resources.Sem_Imagem
        Me.iImg5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.iImg5.Name = "iImg5"
        Me.iImg5.ReadOnly = True
        Me.iImg5.Width = 50
        '
        'frmLogAlteracoesEldalor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1106, 508)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmLogAlteracoesEldalor"
        Me.Text = "Log Alterações"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCapa.ResumeLayout(False)
        Me.gbxProdutos.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dtgProdutos2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dtgDados2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dtgImgs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtgDados As System.Windows.Forms.DataGridView
    Friend WithEvents dtgProdutos As System.Windows.Forms.DataGridView
    Friend WithEvents gbxCapa As System.Windows.Forms.GroupBox
    Friend WithEvents gbxProdutos As System.Windows.Forms.GroupBox
    Friend WithEvents cRevProduto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDataAlteracaoProduto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cRefProduto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDescricaoProduto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cEan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cCor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cTamanho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtgDados2 As System.Windows.Forms.DataGridView
    Friend WithEvents dtgProdutos2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cRev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDataAlteracao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cReferencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDescricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cFase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDescricaoWeb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cCaracteristicas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cCategoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cSubCategoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rRev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rReferencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rDescricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rFase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtgImgs As System.Windows.Forms.DataGridView
    Friend WithEvents iData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iCor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iImg1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents iImg2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents iImg3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents iImg4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents iImg5 As System.Windows.Forms.DataGridViewImageColumn
End Class
