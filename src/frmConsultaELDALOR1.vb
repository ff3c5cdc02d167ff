' Placeholder until its issue writes this form.
Public Class frmConsultaELDALOR1
    Inherits System.Windows.Forms.Form
    Public statusFiltro As String = ""
End Class
