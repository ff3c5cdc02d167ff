' Placeholder until its issue writes this form.
Public Class frmSelecionaLicenciado
    Inherits System.Windows.Forms.Form
    Public eldalor As String = ""
End Class
