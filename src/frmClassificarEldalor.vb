' Placeholder until its issue writes this form.
Public Class frmClassificarEldalor
    Inherits System.Windows.Forms.Form
    Public idEldalor As Int32
    Public tipoEldalor As Int32
    Public notaEldalor As String
    Public obs As String
End Class
