' Placeholder until its issue writes this form.
Public Class frmCatalogo
    Inherits System.Windows.Forms.Form

End Class
