Public Class ELDALORItem

    Public Property ean As String
    ''' <summary>
    ''' Unset ids stay 0, which cannot be told apart from a real zero id.
    ''' </summary>
    Public Property color_id As Integer
    Public Property size_id As Integer
    Public Property referencia As String
    ''' <summary>Colour and size names as the ERP spreadsheet gives them (corview, tamanhoview).</summary>
    Public Property cor As String
    Public Property tamanho As String

End Class
