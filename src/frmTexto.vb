' Placeholder until its issue writes this form.
Public Class frmTexto
    Inherits System.Windows.Forms.Form
    Public txtTexto As New TextBox
End Class
