<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProdutos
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
        Me.lblPesquisa = New System.Windows.Forms.Label()
        Me.txtPesquisa = New System.Windows.Forms.TextBox()
        Me.btnExportar = New System.Windows.Forms.Button()
        Me.dtgDados = New System.Windows.Forms.DataGridView()
        Me.cLicenciado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDataCadastro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDataEntrega = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDataLancamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPesquisa
        '
        Me.lblPesquisa.AutoSize = True
        Me.lblPesquisa.Location = New System.Drawing.Point(12, 17)
        Me.lblPesquisa.Name = "lblPesquisa"
        Me.lblPesquisa.Text = "Pesquisar:"
        '
        'txtPesquisa
        '
        Me.txtPesquisa.Location = New System.Drawing.Point(80, 14)
        Me.txtPesquisa.Name = "txtPesquisa"
        Me.txtPesquisa.Size = New System.Drawing.Size(300, 20)
        Me.txtPesquisa.TabIndex = 0
        '
        'btnExportar
        '
        Me.btnExportar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportar.Image = My.Resources.Resources.microsoft_excel
        Me.btnExportar.Location = New System.Drawing.Point(787, 8)
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(101, 33)
        Me.btnExportar.TabIndex = 1
        Me.btnExportar.Text = "Exportar"
        Me.btnExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExportar.UseVisualStyleBackColor = True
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
        Me.dtgDados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cLicenciado, Me.cReferencia, Me.cDescricao, Me.cDataCadastro, Me.cDataEntrega, Me.cDataLancamento})
        Me.dtgDados.Location = New System.Drawing.Point(12, 47)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.ReadOnly = True
        Me.dtgDados.RowHeadersVisible = False
        Me.dtgDados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgDados.Size = New System.Drawing.Size(876, 441)
        Me.dtgDados.TabIndex = 2
        '
        'cLicenciado
        '
        Me.cLicenciado.HeaderText = "Licenciado"
        Me.cLicenciado.Name = "cLicenciado"
        Me.cLicenciado.Width = 160
        '
        'cReferencia
        '
        Me.cReferencia.HeaderText = "Referência"
        Me.cReferencia.Name = "cReferencia"
        Me.cReferencia.Width = 120
        '
        'cDescricao
        '
        Me.cDescricao.HeaderText = "Descrição"
        Me.cDescricao.Name = "cDescricao"
        Me.cDescricao.Width = 280
        '
        'cDataCadastro
        '
        Me.cDataCadastro.HeaderText = "Data Cadastro"
        Me.cDataCadastro.Name = "cDataCadastro"
        '
        'cDataEntrega
        '
        Me.cDataEntrega.HeaderText = "Data Entrega"
        Me.cDataEntrega.Name = "cDataEntrega"
        '
        'cDataLancamento
        '
        Me.cDataLancamento.HeaderText = "Data Lançamento"
        Me.cDataLancamento.Name = "cDataLancamento"
        '
        'frmProdutos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.dtgDados)
        Me.Controls.Add(Me.btnExportar)
        Me.Controls.Add(Me.txtPesquisa)
        Me.Controls.Add(Me.lblPesquisa)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.Name = "frmProdutos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Produtos Cadastrados"
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblPesquisa As System.Windows.Forms.Label
    Friend WithEvents txtPesquisa As System.Windows.Forms.TextBox
    Friend WithEvents btnExportar As System.Windows.Forms.Button
    Friend WithEvents dtgDados As System.Windows.Forms.DataGridView
    Friend WithEvents cLicenciado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cReferencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDescricao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDataCadastro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDataEntrega As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDataLancamento As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
