Imports Npgsql
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Windows.Forms


Public Class CfgVtex
    Public Property url As String = "https://store.example/"
    Public Property appKey As String = "YOUR_VTEX_APP_KEY"
    Public Property appToken As String = "YOUR_VTEX_APP_TOKEN"
End Class

Public Class CfgFTP
    Public Property ftp As String = "ftp://203.0.113.10"
    Public Property ftpFolder As String = "/galrovio/ELDALOR2/"
    Public Property ftpFolderTmp As String = "/galrovio/ELDALOR2Desenvolvimento/"
    Public Property ftpFolderLog As String = "/galrovio/ELDALOR2LogImagens/"
    Public Property ftpFolderOficial As String = "/galrovio/"
    Public Property ftpLogin As String = "ftpuser"
    Public Property ftpPass As String = "YOUR_FTP_PASSWORD"

    Public Property pastatemp As String = System.IO.Path.GetTempPath()
    Public Property caminhoPadrao As String = "C:\Galrovio\Eldalor2\"
    ''' <summary>
    ''' Property initializers run in declaration order, so caminhoPadrao must stay above this line;
    ''' the value is copied once, and later changes to caminhoPadrao do not follow.
    ''' </summary>
    Public Property caminhoImagensEldalorCfg As String = caminhoPadrao


    Public Property urlImagens As String = "https://images.example/"
End Class


Public Class ConexaoDB

    ''' <summary>
    ''' Returns the connection unopened; the caller must open and dispose it.
    ''' </summary>
    Public Shared Function GetConnection() As NpgsqlConnection

        Dim conexao As New NpgsqlConnection()

        conexao.ConnectionString = "User ID=master;Password=YOUR_DB_PASSWORD;Host=db.example;Port=5432;Database=sim-master;Timeout=1024;"

        Return conexao
    End Function

    Public Shared Function GetConnectionMillenniumFranquias() As FirebirdSql.Data.FirebirdClient.FbConnection

        Dim conexao As New FirebirdSql.Data.FirebirdClient.FbConnection()

        ' With pooling off, every Open makes a new server connection.
        conexao.ConnectionString = "User=SYSDBA;Password=YOUR_DB_PASSWORD;Database=erp.example/30052:C:\SYS\Base\Millenium\MILLENNIUM;DataSource=erp.example;Port=30052;Dialect=3;Charset=WIN1252;pooling=false;encoding=WIN1252"

        Return conexao
    End Function

    Public Shared Function GetConnectionMillenniumFinanceiro() As FirebirdSql.Data.FirebirdClient.FbConnection

        Dim conexao As New FirebirdSql.Data.FirebirdClient.FbConnection()

        conexao.ConnectionString = "User=SYSDBA;Password=YOUR_DB_PASSWORD;Database=192.168.0.48/3050:C:\sys\base\MILLENIUM;DataSource=localhost;Port=3050;Dialect=3"

        Return conexao
    End Function

    Public Shared Function GetConnectionTeste() As NpgsqlConnection

        Dim conexao As New NpgsqlConnection()

        ' If no "TESTE" entry exists in the config file, the lookup returns Nothing and ToString
        ' throws.
        conexao.ConnectionString = ConfigurationManager.ConnectionStrings("TESTE").ToString()

        Return conexao
    End Function


    ''' <summary>
    ''' Each call opens and disposes its own connection, so separate calls never share a
    ''' transaction.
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
