' Reads application settings and connection strings from the config file into settings objects and
' connection factories. The settings classes copy each value when an instance is constructed, so
' later config changes need a new instance. Each factory returns a new, unopened connection for
' one named connection string, and the caller opens and disposes it. The helper at the end builds
' its own connection, runs the given SQL text, and closes it.
Imports Npgsql
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Windows.Forms


Public Class CfgVtex
    ''' <summary>
    ''' AppSettings yields Nothing for a missing key, so any of these properties can be Nothing.
    ''' </summary>
    Public Property url As String = ConfigurationManager.AppSettings("vtexUrl")
    Public Property appKey As String = ConfigurationManager.AppSettings("vtexAppKey")
    Public Property appToken As String = ConfigurationManager.AppSettings("vtexAppToken")
End Class

Public Class CfgFTP
    Public Property ftp As String = ConfigurationManager.AppSettings("ftp")
    Public Property ftpFolder As String = "/galrovio/ELDALOR2/"
    Public Property ftpFolderTmp As String = "/galrovio/ELDALOR2Desenvolvimento/"
    Public Property ftpFolderLog As String = "/galrovio/ELDALOR2LogImagens/"
    Public Property ftpFolderOficial As String = "/galrovio/"
    Public Property ftpLogin As String = ConfigurationManager.AppSettings("ftpLogin")
    Public Property ftpPass As String = ConfigurationManager.AppSettings("ftpPass")

    Public Property pastatemp As String = System.IO.Path.GetTempPath()
    Public Property caminhoPadrao As String = ConfigurationManager.AppSettings("caminhoPadrao")
    ''' <summary>
    ''' Property initializers run in declaration order, so caminhoPadrao has already been read when
    ''' this copies it. Changing caminhoPadrao afterwards does not update this value.
    ''' </summary>
    Public Property caminhoImagensEldalorCfg As String = caminhoPadrao


    Public Property urlImagens As String = ConfigurationManager.AppSettings("urlImagens")
End Class


Public Class ConexaoDB

    Public Shared Function GetConnection() As NpgsqlConnection

        Dim conexao As New NpgsqlConnection()

        ' If the named connection string is absent, the indexer returns Nothing and ToString
        ' throws a NullReferenceException here.
        conexao.ConnectionString = ConfigurationManager.ConnectionStrings("ELDALOR").ToString()

        Return conexao
    End Function

    Public Shared Function GetConnectionMillenniumFranquias() As FirebirdSql.Data.FirebirdClient.FbConnection

        Dim conexao As New FirebirdSql.Data.FirebirdClient.FbConnection()

        conexao.ConnectionString = ConfigurationManager.ConnectionStrings("MILLENNIUM_FRANQUIAS").ToString()

        Return conexao
    End Function

    Public Shared Function GetConnectionMillenniumFinanceiro() As FirebirdSql.Data.FirebirdClient.FbConnection

        Dim conexao As New FirebirdSql.Data.FirebirdClient.FbConnection()

        conexao.ConnectionString = ConfigurationManager.ConnectionStrings("MILLENNIUM_FINANCEIRO").ToString()

        Return conexao
    End Function

    Public Shared Function GetConnectionTeste() As NpgsqlConnection

        Dim conexao As New NpgsqlConnection()

        conexao.ConnectionString = ConfigurationManager.ConnectionStrings("TESTE").ToString()

        Return conexao
    End Function


    ''' <summary>
    ''' Every call opens and disposes its own connection. The SQL text runs exactly as given, and
    ''' the affected-row count is discarded.
    ''' </summary>
    Public Shared Sub executaSqlNonQuery(sql As String)
        Using con As NpgsqlConnection = GetConnection()
            con.Open()
            Using cmd As NpgsqlCommand = New NpgsqlCommand(sql, con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Class
