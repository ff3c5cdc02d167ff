''' <summary>
''' Plain record of an id, a licensed_id, a cnpj, a numero and a date, with no behavior.
''' </summary>
Public Class NotaFiscal
    Public Property id As Integer
    Public Property licensed_id As Integer
    Public Property cnpj As String
    Public Property numero As String
    Public Property data As Date
End Class
