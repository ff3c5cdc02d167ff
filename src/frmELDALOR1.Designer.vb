<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmELDALOR1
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLicenciado = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtIDEldalor1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbxFase = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtReferencia = New System.Windows.Forms.TextBox()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.btnEnviarCorrecao = New System.Windows.Forms.Button()
        Me.btnAprovar = New System.Windows.Forms.Button()
        Me.btnEnviarAnalise = New System.Windows.Forms.Button()
        Me.btnEnviarAprovacao = New System.Windows.Forms.Button()
        Me.btnSalvarEldalor = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Licenciado:"
        '
        'txtLicenciado
        '
        Me.txtLicenciado.Enabled = False
        Me.txtLicenciado.Location = New System.Drawing.Point(97, 14)
        Me.txtLicenciado.Name = "txtLicenciado"
        Me.txtLicenciado.Size = New System.Drawing.Size(200, 20)
        Me.txtLicenciado.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(310, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "ID Eldalor 1:"
        '
        'txtIDEldalor1
        '
        Me.txtIDEldalor1.Enabled = False
        Me.txtIDEldalor1.Location = New System.Drawing.Point(385, 14)
        Me.txtIDEldalor1.Name = "txtIDEldalor1"
        Me.txtIDEldalor1.Size = New System.Drawing.Size(66, 20)
        Me.txtIDEldalor1.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(465, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Fase:"
        '
        'cbxFase
        '
        Me.cbxFase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxFase.Enabled = False
        Me.cbxFase.Location = New System.Drawing.Point(505, 13)
        Me.cbxFase.Name = "cbxFase"
        Me.cbxFase.Size = New System.Drawing.Size(141, 24)
        Me.cbxFase.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Referência:"
        '
        'txtReferencia
        '
        Me.txtReferencia.Location = New System.Drawing.Point(97, 54)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.Size = New System.Drawing.Size(121, 20)
        Me.txtReferencia.TabIndex = 6
        '
        'lblDescricao
        '
        Me.lblDescricao.AutoSize = True
        Me.lblDescricao.Location = New System.Drawing.Point(12, 85)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Text = "Nome:"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(97, 82)
        Me.txtDescricao.MaxLength = 999
        Me.txtDescricao.Multiline = True
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescricao.Size = New System.Drawing.Size(344, 55)
        Me.txtDescricao.TabIndex = 7
        '
        'btnEnviarCorrecao
        '
        Me.btnEnviarCorrecao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviarCorrecao.Location = New System.Drawing.Point(122, 155)
        Me.btnEnviarCorrecao.Name = "btnEnviarCorrecao"
        Me.btnEnviarCorrecao.Size = New System.Drawing.Size(100, 50)
        Me.btnEnviarCorrecao.TabIndex = 8
        Me.btnEnviarCorrecao.Text = "Enviar p/ Correção"
        Me.btnEnviarCorrecao.UseVisualStyleBackColor = True
        '
        'btnAprovar
        '
        Me.btnAprovar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAprovar.Location = New System.Drawing.Point(228, 155)
        Me.btnAprovar.Name = "btnAprovar"
        Me.btnAprovar.Size = New System.Drawing.Size(100, 50)
        Me.btnAprovar.TabIndex = 9
        Me.btnAprovar.Text = "Finalizar / Aprovar"
        Me.btnAprovar.UseVisualStyleBackColor = True
        '
        'btnEnviarAnalise
        '
        Me.btnEnviarAnalise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviarAnalise.Location = New System.Drawing.Point(334, 155)
        Me.btnEnviarAnalise.Name = "btnEnviarAnalise"
        Me.btnEnviarAnalise.Size = New System.Drawing.Size(100, 50)
        Me.btnEnviarAnalise.TabIndex = 10
        Me.btnEnviarAnalise.Text = "Enviar p/ Análise"
        Me.btnEnviarAnalise.UseVisualStyleBackColor = True
        '
        'btnEnviarAprovacao
        '
        Me.btnEnviarAprovacao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviarAprovacao.Location = New System.Drawing.Point(440, 155)
        Me.btnEnviarAprovacao.Name = "btnEnviarAprovacao"
        Me.btnEnviarAprovacao.Size = New System.Drawing.Size(100, 50)
        Me.btnEnviarAprovacao.TabIndex = 11
        Me.btnEnviarAprovacao.Text = "Enviar p/ Aprovação"
        Me.btnEnviarAprovacao.UseVisualStyleBackColor = True
        '
        'btnSalvarEldalor
        '
        Me.btnSalvarEldalor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalvarEldalor.Location = New System.Drawing.Point(546, 155)
        Me.btnSalvarEldalor.Name = "btnSalvarEldalor"
        Me.btnSalvarEldalor.Size = New System.Drawing.Size(100, 50)
        Me.btnSalvarEldalor.TabIndex = 12
        Me.btnSalvarEldalor.Text = "Salvar Alterações"
        Me.btnSalvarEldalor.UseVisualStyleBackColor = True
        '
        'frmELDALOR1
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(660, 220)
        Me.Controls.Add(Me.btnSalvarEldalor)
        Me.Controls.Add(Me.btnEnviarAprovacao)
        Me.Controls.Add(Me.btnEnviarAnalise)
        Me.Controls.Add(Me.btnAprovar)
        Me.Controls.Add(Me.btnEnviarCorrecao)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.lblDescricao)
        Me.Controls.Add(Me.txtReferencia)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cbxFase)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtIDEldalor1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLicenciado)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.Name = "frmELDALOR1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ficha de Análise de Produto 1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLicenciado As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIDEldalor1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbxFase As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtReferencia As System.Windows.Forms.TextBox
    Friend WithEvents lblDescricao As System.Windows.Forms.Label
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents btnEnviarCorrecao As System.Windows.Forms.Button
    Friend WithEvents btnAprovar As System.Windows.Forms.Button
    Friend WithEvents btnEnviarAnalise As System.Windows.Forms.Button
    Friend WithEvents btnEnviarAprovacao As System.Windows.Forms.Button
    Friend WithEvents btnSalvarEldalor As System.Windows.Forms.Button
End Class
