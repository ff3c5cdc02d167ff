' Placeholder until its issue writes this form.
Public Class frmImportacaoPreco
    Inherits System.Windows.Forms.Form
    Public licensed_id As Int32
End Class
