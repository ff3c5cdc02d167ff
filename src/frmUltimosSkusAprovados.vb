' Placeholder until its issue writes this form.
Public Class frmUltimosSkusAprovados
    Inherits System.Windows.Forms.Form

End Class
