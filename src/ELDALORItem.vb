Public Class ELDALORItem

    Public Property ean As String
    ''' <summary>
    ''' Unset ids stay 0, which cannot be told apart from a real zero id.
    ''' </summary>
    Public Property color_id As Integer
    Public Property size_id As Integer
    Public Property referencia As String

End Class
