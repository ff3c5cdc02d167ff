''' <summary>
''' Same shape as NotaFiscal, but holds a codigo in place of numero; it has no behavior.
''' </summary>
Public Class Pedido
    Public Property id As Integer
    Public Property licensed_id As Integer
    Public Property cnpj As String
    Public Property codigo As String
    Public Property data As Date
End Class
