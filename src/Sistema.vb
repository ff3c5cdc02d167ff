''' <summary>
''' Settings record for one system: database connection fields, an API address with its credentials,
''' remote variants of the database and API, and on/off flags.
''' </summary>
Public Class Sistema
    Public Property id As Integer
    Public Property nome As String
    Public Property user As String
    Public Property password As String
    Public Property database As String
    Public Property data_source As String
    Public Property port As String
    Public Property charset As String
    Public Property encoding As String
    Public Property url_api As String
    Public Property user_api As String
    Public Property pass_api As String
    Public Property ativo As Boolean
    Public Property flag As String
    ''' <summary>
    ''' Stays Nothing until assigned, because the property has no initializer.
    ''' </summary>
    Public Property vitrines As List(Of Integer)
    ''' <summary>
    ''' Like ativo and removeAccent, this reads False until set.
    ''' </summary>
    Public Property allUpper As Boolean
    Public Property removeAccent As Boolean
    Public Property database_remote As String
    Public Property url_api_remote As String

    ''' <summary>
    ''' VB names are case-insensitive, so Nome is the nome property, and an unset name returns
    ''' Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Nome
    End Function
End Class
