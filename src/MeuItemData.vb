''' <summary>
''' A ComboBox or grid-combo item: the id (or "") in Valor, the text shown in Descricao.
''' </summary>
Public Class MeuItemData
    Public Property Valor As Object
    Public Property Descricao As String

    Public Sub New(valor As Object, descricao As Object)
        Me.Valor = valor
        Me.Descricao = descricao & ""
    End Sub

    Public Overrides Function ToString() As String
        Return Descricao
    End Function
End Class
