<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportacaoPreco
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTabela = New System.Windows.Forms.Label()
        Me.cbxTabela = New System.Windows.Forms.ComboBox()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.btnSelecionar = New System.Windows.Forms.Button()
        Me.btnImportar = New System.Windows.Forms.Button()
        Me.dtgItens = New System.Windows.Forms.DataGridView()
        Me.lblErros = New System.Windows.Forms.Label()
        Me.lstErros = New System.Windows.Forms.ListBox()
        CType(Me.dtgItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTabela
        '
        Me.lblTabela.AutoSize = True
        Me.lblTabela.Location = New System.Drawing.Point(12, 15)
        Me.lblTabela.Name = "lblTabela"
        Me.lblTabela.Text = "Tabela de preço:"
        '
        'cbxTabela
        '
        Me.cbxTabela.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTabela.Location = New System.Drawing.Point(110, 12)
        Me.cbxTabela.Name = "cbxTabela"
        Me.cbxTabela.Size = New System.Drawing.Size(300, 21)
        Me.cbxTabela.TabIndex = 0
        '
        'lblArquivo
        '
        Me.lblArquivo.AutoSize = True
        Me.lblArquivo.Location = New System.Drawing.Point(12, 45)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.Text = "Planilha:"
        '
        'txtArquivo
        '
        Me.txtArquivo.Location = New System.Drawing.Point(110, 42)
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.Size = New System.Drawing.Size(410, 20)
        Me.txtArquivo.TabIndex = 1
        '
        'btnSelecionar
        '
        Me.btnSelecionar.Location = New System.Drawing.Point(530, 40)
        Me.btnSelecionar.Name = "btnSelecionar"
        Me.btnSelecionar.Size = New System.Drawing.Size(90, 25)
        Me.btnSelecionar.TabIndex = 2
        Me.btnSelecionar.Text = "Procurar..."
        Me.btnSelecionar.UseVisualStyleBackColor = True
        '
        'btnImportar
        '
        Me.btnImportar.Location = New System.Drawing.Point(110, 72)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(90, 25)
        Me.btnImportar.TabIndex = 3
        Me.btnImportar.Text = "Importar"
        Me.btnImportar.UseVisualStyleBackColor = True
        '
        'dtgItens
        '
        Me.dtgItens.AllowUserToAddRows = False
        Me.dtgItens.AllowUserToDeleteRows = False
        Me.dtgItens.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgItens.Location = New System.Drawing.Point(12, 108)
        Me.dtgItens.Name = "dtgItens"
        Me.dtgItens.ReadOnly = True
        Me.dtgItens.RowHeadersVisible = False
        Me.dtgItens.Size = New System.Drawing.Size(608, 230)
        Me.dtgItens.TabIndex = 4
        '
        'lblErros
        '
        Me.lblErros.AutoSize = True
        Me.lblErros.Location = New System.Drawing.Point(12, 348)
        Me.lblErros.Name = "lblErros"
        Me.lblErros.Text = "Linhas não importadas:"
        '
        'lstErros
        '
        Me.lstErros.Location = New System.Drawing.Point(12, 368)
        Me.lstErros.Name = "lstErros"
        Me.lstErros.Size = New System.Drawing.Size(608, 95)
        Me.lstErros.TabIndex = 5
        '
        'frmImportacaoPreco
        '
        Me.ClientSize = New System.Drawing.Size(632, 475)
        Me.Controls.Add(Me.lblTabela)
        Me.Controls.Add(Me.cbxTabela)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.btnSelecionar)
        Me.Controls.Add(Me.btnImportar)
        Me.Controls.Add(Me.dtgItens)
        Me.Controls.Add(Me.lblErros)
        Me.Controls.Add(Me.lstErros)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmImportacaoPreco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importar Preços"
        CType(Me.dtgItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTabela As System.Windows.Forms.Label
    Friend WithEvents cbxTabela As System.Windows.Forms.ComboBox
    Friend WithEvents lblArquivo As System.Windows.Forms.Label
    Friend WithEvents txtArquivo As System.Windows.Forms.TextBox
    Friend WithEvents btnSelecionar As System.Windows.Forms.Button
    Friend WithEvents btnImportar As System.Windows.Forms.Button
    Friend WithEvents dtgItens As System.Windows.Forms.DataGridView
    Friend WithEvents lblErros As System.Windows.Forms.Label
    Friend WithEvents lstErros As System.Windows.Forms.ListBox
End Class
