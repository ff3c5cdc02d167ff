' Placeholder until its issue writes this form.
Public Class frmProdutoSemCadastro
    Inherits System.Windows.Forms.Form
    Public tipo As String = ""
End Class
