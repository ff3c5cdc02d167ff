' Placeholder until its issue writes this form.
Public Class frmELDALOR1
    Inherits System.Windows.Forms.Form
    Public licensed_id As Int32
    Public isEldalorNova As Boolean
    Public usuarioLogadoID As Int32
    Public idEldalor1 As Int32
End Class
