''' <summary>
''' One image of the FTP log folder, named ..._&lt;cor&gt;_&lt;sequencia&gt;..., as frmLogAlteracoesEldalor lists it.
''' </summary>
Public Class LogImagens
    Public Property sequencia As Integer
    Public Property dataHora As Date
    Public Property cor As String
    Public Property caminhoImg As String
End Class
