<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportacaoEldalor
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
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.btnSelecionar = New System.Windows.Forms.Button()
        Me.btnImportar = New System.Windows.Forms.Button()
        Me.lblErros = New System.Windows.Forms.Label()
        Me.lstErros = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lblArquivo
        '
        Me.lblArquivo.AutoSize = True
        Me.lblArquivo.Location = New System.Drawing.Point(12, 15)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.Text = "Planilha:"
        '
        'txtArquivo
        '
        Me.txtArquivo.Location = New System.Drawing.Point(80, 12)
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.Size = New System.Drawing.Size(440, 20)
        Me.txtArquivo.TabIndex = 0
        '
        'btnSelecionar
        '
        Me.btnSelecionar.Location = New System.Drawing.Point(530, 10)
        Me.btnSelecionar.Name = "btnSelecionar"
        Me.btnSelecionar.Size = New System.Drawing.Size(90, 25)
        Me.btnSelecionar.TabIndex = 1
        Me.btnSelecionar.Text = "Procurar..."
        Me.btnSelecionar.UseVisualStyleBackColor = True
        '
        'btnImportar
        '
        Me.btnImportar.Location = New System.Drawing.Point(80, 42)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(90, 25)
        Me.btnImportar.TabIndex = 2
        Me.btnImportar.Text = "Importar"
        Me.btnImportar.UseVisualStyleBackColor = True
        '
        'lblErros
        '
        Me.lblErros.AutoSize = True
        Me.lblErros.Location = New System.Drawing.Point(12, 80)
        Me.lblErros.Name = "lblErros"
        Me.lblErros.Text = "Linhas não importadas:"
        '
        'lstErros
        '
        Me.lstErros.Location = New System.Drawing.Point(12, 100)
        Me.lstErros.Name = "lstErros"
        Me.lstErros.Size = New System.Drawing.Size(608, 238)
        Me.lstErros.TabIndex = 3
        '
        'frmImportacaoEldalor
        '
        Me.ClientSize = New System.Drawing.Size(632, 350)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.btnSelecionar)
        Me.Controls.Add(Me.btnImportar)
        Me.Controls.Add(Me.lblErros)
        Me.Controls.Add(Me.lstErros)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmImportacaoEldalor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importar Produtos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblArquivo As System.Windows.Forms.Label
    Friend WithEvents txtArquivo As System.Windows.Forms.TextBox
    Friend WithEvents btnSelecionar As System.Windows.Forms.Button
    Friend WithEvents btnImportar As System.Windows.Forms.Button
    Friend WithEvents lblErros As System.Windows.Forms.Label
    Friend WithEvents lstErros As System.Windows.Forms.ListBox
End Class
