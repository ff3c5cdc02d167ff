<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassificarEldalor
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
        Me.pbxEstrela1 = New System.Windows.Forms.PictureBox
        Me.pbxEstrela2 = New System.Windows.Forms.PictureBox
        Me.pbxEstrela3 = New System.Windows.Forms.PictureBox
        Me.pbxEstrela4 = New System.Windows.Forms.PictureBox
        Me.pbxEstrela5 = New System.Windows.Forms.PictureBox
        Me.lblObservacao = New System.Windows.Forms.Label
        Me.txtObservacao = New System.Windows.Forms.TextBox
        Me.btnSalvar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'pbxEstrela1..5
        '
        Me.pbxEstrela1.Location = New System.Drawing.Point(12, 12)
        Me.pbxEstrela1.Name = "pbxEstrela1"
        Me.pbxEstrela1.Size = New System.Drawing.Size(24, 24)
        Me.pbxEstrela1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxEstrela2.Location = New System.Drawing.Point(42, 12)
        Me.pbxEstrela2.Name = "pbxEstrela2"
        Me.pbxEstrela2.Size = New System.Drawing.Size(24, 24)
        Me.pbxEstrela2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxEstrela3.Location = New System.Drawing.Point(72, 12)
        Me.pbxEstrela3.Name = "pbxEstrela3"
        Me.pbxEstrela3.Size = New System.Drawing.Size(24, 24)
        Me.pbxEstrela3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxEstrela4.Location = New System.Drawing.Point(102, 12)
        Me.pbxEstrela4.Name = "pbxEstrela4"
        Me.pbxEstrela4.Size = New System.Drawing.Size(24, 24)
        Me.pbxEstrela4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxEstrela5.Location = New System.Drawing.Point(132, 12)
        Me.pbxEstrela5.Name = "pbxEstrela5"
        Me.pbxEstrela5.Size = New System.Drawing.Size(24, 24)
        Me.pbxEstrela5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'lblObservacao
        '
        Me.lblObservacao.AutoSize = True
        Me.lblObservacao.Location = New System.Drawing.Point(12, 48)
        Me.lblObservacao.Name = "lblObservacao"
        Me.lblObservacao.Text = "Observação:"
        '
        'txtObservacao
        '
        Me.txtObservacao.Location = New System.Drawing.Point(12, 66)
        Me.txtObservacao.Multiline = True
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObservacao.Size = New System.Drawing.Size(360, 100)
        '
        'btnSalvar
        '
        Me.btnSalvar.Location = New System.Drawing.Point(282, 176)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(90, 28)
        Me.btnSalvar.Text = "Salvar"
        '
        'frmClassificarEldalor
        '
        Me.AcceptButton = Me.btnSalvar
        Me.ClientSize = New System.Drawing.Size(384, 216)
        Me.Controls.Add(Me.pbxEstrela1)
        Me.Controls.Add(Me.pbxEstrela2)
        Me.Controls.Add(Me.pbxEstrela3)
        Me.Controls.Add(Me.pbxEstrela4)
        Me.Controls.Add(Me.pbxEstrela5)
        Me.Controls.Add(Me.lblObservacao)
        Me.Controls.Add(Me.txtObservacao)
        Me.Controls.Add(Me.btnSalvar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClassificarEldalor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Classificar ELDALOR"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbxEstrela1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxEstrela2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxEstrela3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxEstrela4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxEstrela5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblObservacao As System.Windows.Forms.Label
    Friend WithEvents txtObservacao As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvar As System.Windows.Forms.Button
End Class
