' Placeholder until its issue writes this form.
Public Class frmProdutos
    Inherits System.Windows.Forms.Form
    Public listaLicenciados As List(Of Integer) = New List(Of Integer)
End Class
