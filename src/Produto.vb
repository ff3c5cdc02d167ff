''' <summary>
''' Mutable property bag for one product's attributes, with no logic of its own. Nearly every field
''' is a String, including numeric-looking ones such as aliquotaIpi, ncm, ean and the dimensions.
''' Parsing and validation of those therefore fall to whoever fills or reads the object. Only the
''' two prices are Double and only the two dates are Date.
''' </summary>
Public Class Produto
    Public Property referencia As String
    Public Property nome As String
    Public Property descricao As String
    Public Property caracteristicas As String
    Public Property categoria As String
    Public Property subCategoria As String
    Public Property tipo As String
    Public Property funcionalidade As String
    Public Property divisao As String
    Public Property genero As String
    Public Property colecao As String
    Public Property linha As String
    Public Property unidadeMedida As String
    Public Property garantia As String
    Public Property ncm As String
    Public Property cor As String
    Public Property tamanho As String
    Public Property ean As String
    ''' <summary>
    ''' Kept as a String, so its decimal format is whatever the source supplies.
    ''' </summary>
    Public Property aliquotaIpi As String
    ''' <summary>
    ''' An unset price reads as 0, which cannot be told apart from a real zero price.
    ''' </summary>
    Public Property precoSellIn As Double
    Public Property precoSellOut As Double
    ''' <summary>
    ''' An unset date holds Date's default value, 1/1/0001.
    ''' </summary>
    Public Property dataDesenvolvimento As Date
    Public Property dataLancamento As Date

    ''' <summary>
    ''' Eight numbered free-text slots whose meaning this class does not fix.
    ''' </summary>
    Public Property infComplementar1 As String
    Public Property infComplementar2 As String
    Public Property infComplementar3 As String
    Public Property infComplementar4 As String
    Public Property infComplementar5 As String
    Public Property infComplementar6 As String
    Public Property infComplementar7 As String
    Public Property infComplementar8 As String

    ' Headers ALTURA, LARGURA, COMPRIMENTO, PESO and ORIGEM of declaraIndices.
    Public Property altura As String
    Public Property largura As String
    Public Property comprimento As String
    Public Property peso As String
    Public Property origem As String

End Class
