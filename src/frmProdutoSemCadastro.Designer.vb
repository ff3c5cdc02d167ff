<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProdutoSemCadastro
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
        Me.dtgEans = New System.Windows.Forms.DataGridView()
        Me.cEan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cQtde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtgDocumentos = New System.Windows.Forms.DataGridView()
        Me.cCnpj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dtgEans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgDocumentos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtgEans
        '
        Me.dtgEans.AllowUserToAddRows = False
        Me.dtgEans.AllowUserToDeleteRows = False
        Me.dtgEans.AllowUserToResizeRows = False
        Me.dtgEans.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtgEans.BackgroundColor = System.Drawing.Color.White
        Me.dtgEans.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgEans.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cEan, Me.cQtde})
        Me.dtgEans.Location = New System.Drawing.Point(12, 12)
        Me.dtgEans.MultiSelect = False
        Me.dtgEans.Name = "dtgEans"
        Me.dtgEans.ReadOnly = True
        Me.dtgEans.RowHeadersVisible = False
        Me.dtgEans.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgEans.Size = New System.Drawing.Size(250, 426)
        Me.dtgEans.TabIndex = 0
        '
        'cEan
        '
        Me.cEan.HeaderText = "EAN"
        Me.cEan.Name = "cEan"
        Me.cEan.Width = 130
        '
        'cQtde
        '
        Me.cQtde.HeaderText = "Qtde"
        Me.cQtde.Name = "cQtde"
        Me.cQtde.Width = 100
        '
        'dtgDocumentos
        '
        Me.dtgDocumentos.AllowUserToAddRows = False
        Me.dtgDocumentos.AllowUserToDeleteRows = False
        Me.dtgDocumentos.AllowUserToResizeRows = False
        Me.dtgDocumentos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgDocumentos.BackgroundColor = System.Drawing.Color.White
        Me.dtgDocumentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDocumentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cCnpj, Me.cNumero, Me.cData})
        Me.dtgDocumentos.Location = New System.Drawing.Point(274, 12)
        Me.dtgDocumentos.Name = "dtgDocumentos"
        Me.dtgDocumentos.ReadOnly = True
        Me.dtgDocumentos.RowHeadersVisible = False
        Me.dtgDocumentos.Size = New System.Drawing.Size(414, 426)
        Me.dtgDocumentos.TabIndex = 1
        '
        'cCnpj
        '
        Me.cCnpj.HeaderText = "CNPJ"
        Me.cCnpj.Name = "cCnpj"
        Me.cCnpj.Width = 150
        '
        'cNumero
        '
        Me.cNumero.HeaderText = "Número"
        Me.cNumero.Name = "cNumero"
        Me.cNumero.Width = 120
        '
        'cData
        '
        Me.cData.HeaderText = "Data"
        Me.cData.Name = "cData"
        '
        'frmProdutoSemCadastro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(700, 450)
        Me.Controls.Add(Me.dtgDocumentos)
        Me.Controls.Add(Me.dtgEans)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.Name = "frmProdutoSemCadastro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EAN's não cadastrados"
        CType(Me.dtgEans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgDocumentos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dtgEans As System.Windows.Forms.DataGridView
    Friend WithEvents cEan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cQtde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtgDocumentos As System.Windows.Forms.DataGridView
    Friend WithEvents cCnpj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cNumero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cData As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
