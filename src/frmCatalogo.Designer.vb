<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCatalogo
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dtgCatalogo = New System.Windows.Forms.DataGridView()
        Me.cCapa = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCategoria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSubCategoria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cColecao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDepartamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cUnidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNcm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cIpi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cPreco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDesenvolvimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cLancamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCores = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTamanhos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEans = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dtgCatalogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtgCatalogo
        '
        Me.dtgCatalogo.AllowUserToAddRows = False
        Me.dtgCatalogo.AllowUserToDeleteRows = False
        Me.dtgCatalogo.AllowUserToResizeRows = False
        Me.dtgCatalogo.BackgroundColor = System.Drawing.Color.White
        Me.dtgCatalogo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgCatalogo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cCapa, Me.cReferencia, Me.cDescricao, Me.cCategoria, Me.cSubCategoria, Me.cTipo, Me.cColecao, Me.cDepartamento, Me.cUnidade, Me.cNcm, Me.cIpi, Me.cPreco, Me.cDesenvolvimento, Me.cLancamento, Me.cCores, Me.cTamanhos, Me.cEans})
        Me.dtgCatalogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgCatalogo.Location = New System.Drawing.Point(0, 0)
        Me.dtgCatalogo.Name = "dtgCatalogo"
        Me.dtgCatalogo.ReadOnly = True
        Me.dtgCatalogo.RowHeadersVisible = False
        Me.dtgCatalogo.RowTemplate.Height = 100
        Me.dtgCatalogo.Size = New System.Drawing.Size(1200, 650)
        Me.dtgCatalogo.TabIndex = 0
        '
        'cCapa
        '
        Me.cCapa.HeaderText = "Capa"
        Me.cCapa.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.cCapa.Name = "cCapa"
        Me.cCapa.Width = 100
        '
        'cReferencia
        '
        Me.cReferencia.HeaderText = "Referência"
        Me.cReferencia.Name = "cReferencia"
        '
        'cDescricao
        '
        Me.cDescricao.HeaderText = "Descrição"
        Me.cDescricao.Name = "cDescricao"
        Me.cDescricao.Width = 200
        '
        'cCategoria
        '
        Me.cCategoria.HeaderText = "Categoria"
        Me.cCategoria.Name = "cCategoria"
        '
        'cSubCategoria
        '
        Me.cSubCategoria.HeaderText = "SubCategoria"
        Me.cSubCategoria.Name = "cSubCategoria"
        '
        'cTipo
        '
        Me.cTipo.HeaderText = "Tipo"
        Me.cTipo.Name = "cTipo"
        '
        'cColecao
        '
        Me.cColecao.HeaderText = "Coleção"
        Me.cColecao.Name = "cColecao"
        '
        'cDepartamento
        '
        Me.cDepartamento.HeaderText = "Gênero"
        Me.cDepartamento.Name = "cDepartamento"
        '
        'cUnidade
        '
        Me.cUnidade.HeaderText = "Unidade"
        Me.cUnidade.Name = "cUnidade"
        Me.cUnidade.Width = 70
        '
        'cNcm
        '
        Me.cNcm.HeaderText = "NCM"
        Me.cNcm.Name = "cNcm"
        Me.cNcm.Width = 70
        '
        'cIpi
        '
        Me.cIpi.HeaderText = "IPI"
        Me.cIpi.Name = "cIpi"
        Me.cIpi.Width = 50
        '
        'cPreco
        '
        Me.cPreco.HeaderText = "Preço"
        Me.cPreco.Name = "cPreco"
        Me.cPreco.Width = 70
        '
        'cDesenvolvimento
        '
        Me.cDesenvolvimento.HeaderText = "Desenvolvimento"
        Me.cDesenvolvimento.Name = "cDesenvolvimento"
        Me.cDesenvolvimento.Width = 80
        '
        'cLancamento
        '
        Me.cLancamento.HeaderText = "Lançamento"
        Me.cLancamento.Name = "cLancamento"
        Me.cLancamento.Width = 80
        '
        'cCores
        '
        Me.cCores.HeaderText = "Cores"
        Me.cCores.Name = "cCores"
        '
        'cTamanhos
        '
        Me.cTamanhos.HeaderText = "Tamanhos"
        Me.cTamanhos.Name = "cTamanhos"
        '
        'cEans
        '
        Me.cEans.HeaderText = "EANs"
        Me.cEans.Name = "cEans"
        Me.cEans.Width = 110
        Me.cEans.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'frmCatalogo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1200, 650)
        Me.Controls.Add(Me.dtgCatalogo)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.Name = "frmCatalogo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Catálogo"
        CType(Me.dtgCatalogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dtgCatalogo As System.Windows.Forms.DataGridView
    Friend WithEvents cCapa As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents cReferencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDescricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cCategoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cSubCategoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cColecao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDepartamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cUnidade As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cNcm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cIpi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cPreco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDesenvolvimento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cLancamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cCores As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cTamanhos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cEans As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
