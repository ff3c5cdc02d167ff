' Placeholder until its issue writes this form.
Public Class frmLoading
    Inherits System.Windows.Forms.Form
    Public Label1 As New Label
End Class
