Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Text
Imports Aspose.Cells
Imports FirebirdSql.Data.FirebirdClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Npgsql

Module GalrovioMod

    ''' <summary>
    ''' Module-wide query text reused by getToken, validaCadastro, enviarEmail, validaRoyalties and
    ''' the price-table routines. Each of them overwrites it before executing, so its value after a
    ''' call is only the last query built.
    ''' </summary>
    Dim strSQL As String

    ''' <summary>
    ''' Binds the text to the given connection and runs it; the connection must already be open. The
    ''' caller owns the returned reader and must close or dispose it before the same connection
    ''' executes anything else.
    ''' </summary>
    Public Function getReader(ByRef conexao As NpgsqlConnection, comando As String) As NpgsqlDataReader
        Dim cmm As New NpgsqlCommand()

        cmm.Connection = conexao
        cmm.CommandText = comando

        Return cmm.ExecuteReader()
    End Function

    ''' <summary>
    ''' Same behaviour as getReader: the command runs on the caller's open connection and the caller
    ''' must close the reader.
    ''' </summary>
    Public Function executeReader(ByRef conexao As NpgsqlConnection, comando As String) As NpgsqlDataReader
        Dim cmm As New NpgsqlCommand()

        cmm.Connection = conexao
        cmm.CommandText = comando

        Return cmm.ExecuteReader()
    End Function

    ''' <summary>
    ''' Firebird counterpart of getReader, with the same open-connection and reader-ownership rules.
    ''' </summary>
    Public Function getReaderFB(ByRef conexao As FbConnection, comando As String) As FbDataReader
        Dim cmm As New FbCommand()

        cmm.Connection = conexao
        cmm.CommandText = comando

        Return cmm.ExecuteReader()
    End Function

    Public Function getEmailUsuarioID(conexao As NpgsqlConnection, id As Integer) As String
        Dim strSql As String = ""
        Dim retorno As String = ""

        ' cSQLNumber turns the integer into invariant decimal text, so the id is concatenated as a
        ' bare number.
        strSql = "SELECT email FROM users WHERE id=" & cSQLNumber(id)

        Try
            Using dtr As IDataReader = getReader(conexao, strSql)
                ' If several rows matched, the last one read wins; with no rows the result stays
                ' "".
                Do While dtr.Read
                    ' Appending "" turns a DBNull e-mail into an empty string instead of throwing.
                    retorno = dtr("email") & ""
                Loop

                dtr.Close()
            End Using

        Catch ex As Exception
            ' Any query or conversion failure is hidden from the caller and reported as an empty
            ' e-mail.
            retorno = ""
        End Try

        Return retorno
    End Function

    Public Function getNomeUsuarioID(conexao As NpgsqlConnection, id As Integer) As String
        Dim strSql As String = ""
        Dim retorno As String = ""
        ' Same pattern as getEmailUsuarioID: last row wins, and DBNull or any failure yields "".
        Try
            strSql = "SELECT name FROM users WHERE id=" & cSQLNumber(id)

            Using dtr As IDataReader = getReader(conexao, strSql)
                Do While dtr.Read
                    retorno = dtr("name") & ""
                Loop

                dtr.Close()
            End Using


        Catch ex As Exception
            retorno = ""
        End Try

        Return retorno
    End Function

    Public Function getNomeLicenciadoID(conexao As NpgsqlConnection, id As Integer) As String
        Dim strSql As String = ""
        Dim retorno As String = ""

        strSql = "SELECT name FROM licensed WHERE id=" & cSQLNumber(id)

        ' There is no Try here, so a failed query propagates to the caller. tabelaPrecoEan calls
        ' this only while no other reader is open on the connection.
        Dim dtr As IDataReader = getReader(conexao, strSql)

        Do While dtr.Read
            retorno = dtr("name") & ""
        Loop

        dtr.Close()

        Return retorno
    End Function

    Public Function getPerfilUsuarioID(conexao As NpgsqlConnection, id As Integer) As String
        Dim strSql As String = ""
        Dim retorno As String = ""

        ' Both joins are LEFT, so a user with no profile still returns one row whose name is NULL,
        ' which becomes "". A user with several profiles yields the name of the last row read.
        strSql = "SELECT perfil.name FROM users usuario LEFT JOIN  users_profile perusu ON usuario.id=perusu.users_id " &
                "LEFT JOIN profile perfil ON perusu.profiles_id=perfil.id WHERE usuario.id=" & id

        Try
            Using dtr As IDataReader = getReader(conexao, strSql)
                Do While dtr.Read
                    retorno = dtr("name") & ""
                Loop

                dtr.Close()
            End Using

        Catch ex As Exception
            retorno = ""
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Doubles embedded apostrophes and wraps the text in quotes. For example, d'água becomes
    ''' 'd''água', which PostgreSQL reads back as the original text.
    ''' </summary>
    Public Function cSQLString(valor As String) As String

        valor = Replace(valor, "'", "''")
        valor = "'" & valor & "'"

        Return valor

    End Function

    ''' <summary>
    ''' The text is parsed as a Decimal in the current culture and then converted back to text in
    ''' that culture. Any decimal comma is then turned into a dot. In a pt-BR culture "1234,5"
    ''' becomes 1234.5 and then "1234.5". Non-numeric input makes CDec throw.
    ''' </summary>
    Public Function cSQLNumber(valor As String) As String

        valor = CDec(valor)
        valor = Replace(valor, ",", ".")

        Return valor

    End Function

    ''' <summary>
    ''' The boolean values are returned already quoted, while NULL is left bare. The result can
    ''' therefore be dropped straight into SalvarSql dictionaries. Any text other than exactly "Sim"
    ''' or "Não", including an empty combo, maps to NULL.
    ''' </summary>
    Public Function getSimNaoSQLValue(cbx As Windows.Forms.ComboBox) As String

        If cbx.Text = "Sim" Then
            Return "'True'"
        ElseIf cbx.Text = "Não" Then
            Return "'False'"
        Else
            Return "NULL"
        End If

    End Function

    ''' <summary>
    ''' Starts from 'False' so that an unchecked box always yields a quoted literal; never returns
    ''' NULL, unlike getSimNaoSQLValue.
    ''' </summary>
    Public Function getCheckSQLValue(check As Windows.Forms.CheckBox) As String

        getCheckSQLValue = "'False'"

        If check.Checked Then
            getCheckSQLValue = "'True'"
        End If

    End Function

    ''CDate para SQL
    Public Function cDateSQL(valor As String) As String

        ' The parse uses the current culture, so the input must be in the user's date format. Any
        ' time part is dropped by the yyyy-MM-dd format.
        valor = CDate(valor)
        valor = "'" & Format(CDate(valor), "yyyy-MM-dd") & "'"

        Return valor

    End Function

    Public Function cTimeStampSQL(valor As String) As String

        ' Blank text or the exact lowercase word "null" is returned untouched, without quotes.
        ' Callers can pass an SQL NULL through the same path.
        If String.IsNullOrWhiteSpace(valor) Or valor.Equals("null") Then
            Return valor
        Else

            ' The value is parsed with the current culture and re-emitted as a quoted 'yyyy-MM-dd
            ' HH:mm:ss' literal with 24-hour time. A 2:05 PM value becomes 14:05:00.
            valor = CDate(valor)
            valor = "'" & Format(CDate(valor), "yyyy-MM-dd HH:mm:ss") & "'"

            Return valor

        End If

    End Function

    ''' <summary>
    ''' Produces the same text as cTimeStampSQL but without quotes, so the caller must quote it or
    ''' use it as a parameter value.
    ''' </summary>
    Public Function cTimeSQL(valor As String) As String

        valor = CDate(valor)
        valor = Format(CDate(valor), "yyyy-MM-dd HH:mm:ss")

        Return valor

    End Function

    ''' <summary>
    ''' Keeps only the date and pins the time to 23:59:59. This gives an end-of-day upper bound, so
    ''' a &lt;= comparison still includes records from any time that day.
    ''' </summary>
    Public Function cTimeFinalSQL(valor As String) As String

        valor = CDate(valor)
        valor = "'" & Format(CDate(valor), "yyyy-MM-dd") & " 23:59:59'"

        Return valor

    End Function

    ''' <summary>
    ''' Builds an UPDATE when existe is True and an INSERT otherwise, then executes it. It returns
    ''' "" on success or the database error message; nothing is thrown. Both dictionaries map column
    ''' names to values that are already SQL literals.
    ''' </summary>
    Public Function SalvarSql(conexao As NpgsqlConnection, dicChaves As Dictionary(Of String, String), dicCampos As Dictionary(Of String, String), tabela As String, existe As Boolean) As String
        Dim strSql As String = ""
        Dim contador As Integer = 1

        If existe Then
            strSql = "UPDATE " & tabela & vbNewLine
            strSql = strSql & "set" & vbNewLine

            ' The counter puts a comma before every assignment except the first. For {a:1, b:'x'}
            ' this gives "a=1 , b='x'". An empty dicCampos produces "set WHERE ..." and comes back
            ' as an error message.
            For Each par In dicCampos

                If contador > 1 Then
                    strSql = strSql & "," & vbNewLine
                End If

                strSql = strSql & par.Key & "=" & par.Value & vbNewLine

                contador = contador + 1
            Next

            contador = 1

            ' With no keys no WHERE is added, so the UPDATE applies to every row of the table.
            If dicChaves.Count > 0 Then
                strSql = strSql & "WHERE " & vbNewLine

                For Each par In dicChaves
                    If contador > 1 Then
                        strSql = strSql & " AND " & par.Key & "=" & par.Value & vbNewLine
                    Else
                        strSql = strSql & par.Key & "=" & par.Value & vbNewLine
                    End If

                    contador = contador + 1
                Next
            End If

        Else
            strSql = "INSERT INTO " & tabela & vbNewLine
            strSql = strSql & " ( " & vbNewLine

            ' The counter is not reset between the key loop and the field loop. The first field
            ' therefore still gets its leading comma after the keys.
            For Each par In dicChaves

                If contador > 1 Then
                    strSql = strSql & "," & vbNewLine
                End If

                strSql = strSql & par.Key & vbNewLine

                contador = contador + 1
            Next

            For Each par In dicCampos

                If contador > 1 Then
                    strSql = strSql & "," & vbNewLine
                End If

                strSql = strSql & par.Key & vbNewLine

                contador = contador + 1
            Next

            strSql = strSql & " ) " & vbNewLine
            strSql = strSql & " VALUES " & vbNewLine
            strSql = strSql & " ( " & vbNewLine

            ' The value list walks the same two dictionaries in the same order as the column list,
            ' so each value lines up with its column. For example, keys {id:5} and fields
            ' {name:'x'} give INSERT INTO t (id, name) VALUES (5, 'x').
            contador = 1

            For Each par In dicChaves
                If contador > 1 Then
                    strSql = strSql & "," & vbNewLine
                End If

                strSql = strSql & par.Value & vbNewLine

                contador = contador + 1
            Next

            For Each par In dicCampos
                If contador > 1 Then
                    strSql = strSql & "," & vbNewLine
                End If

                strSql = strSql & par.Value & vbNewLine

                contador = contador + 1
            Next

            strSql = strSql & " ) " & vbNewLine


        End If

        Dim cmm As New NpgsqlCommand()

        cmm.Connection = conexao
        cmm.CommandText = strSql


        Dim errosql = ""

        Try
            cmm.ExecuteNonQuery()

        Catch ex As Exception
            errosql = ex.Message

        End Try

        Return errosql
    End Function

    ''' <summary>
    ''' Opens the workbook through Excel automation, keeps only its first sheet and saves it in
    ''' place. exportarExcelAspose uses it to trim the file it has just written.
    ''' </summary>
    Public Sub removePlanilha(arquivo)
        Dim ObjExcel As New Excel.Application
        Dim oWb As Excel.Workbook
        Dim oSheets As Excel.Sheets

        oWb = ObjExcel.Workbooks.Open(arquivo)
        oSheets = oWb.Worksheets

        ' Without this Excel would ask for confirmation on each sheet deletion and block the loop.
        ObjExcel.DisplayAlerts = False

        ' Deleting index 2 repeatedly works because the collection shrinks after each deletion.
        ' The loop stops once only sheet 1 remains.
        Do While oSheets.Count > 1
            oSheets(2).Delete
        Loop

        oWb.Save()
        oWb.Close()

        ' Each COM reference is released separately so that the Excel process can exit once the
        ' workbook is closed.
        releaseObject(oSheets)
        releaseObject(oWb)
        releaseObject(ObjExcel)

    End Sub

    ''' <summary>
    ''' Creates the set of recognised column headers, each set to -1 to mean "column not found".
    ''' getIndices fills in the real positions, and getValorIndice treats -1 as a missing column.
    ''' </summary>
    Public Function declaraIndices() As Dictionary(Of String, Integer)

        declaraIndices = New Dictionary(Of String, Integer)

        declaraIndices.Add("REFERENCIA", -1)
        declaraIndices.Add("NOME", -1)
        declaraIndices.Add("DESCRICAO", -1)
        declaraIndices.Add("CARACTERISTICAS", -1)

        declaraIndices.Add("CATEGORIA", -1)
        declaraIndices.Add("SUBCATEGORIA", -1)

        declaraIndices.Add("TIPO", -1)
        declaraIndices.Add("FUNCIONALIDADE", -1)

        declaraIndices.Add("DIVISAO", -1)
        declaraIndices.Add("GENERO", -1)

        declaraIndices.Add("COLECAO", -1)
        declaraIndices.Add("LINHA", -1)

        declaraIndices.Add("UNIDADE_MEDIDA", -1)

        declaraIndices.Add("GARANTIA", -1)
        declaraIndices.Add("NCM", -1)

        declaraIndices.Add("COR", -1)
        declaraIndices.Add("TAMANHO", -1)
        declaraIndices.Add("EAN", -1)

        declaraIndices.Add("ALIQUOTA_IPI", -1)

        declaraIndices.Add("PRECO_SELL_IN", -1)
        declaraIndices.Add("PRECO_SELL_OUT", -1)

        declaraIndices.Add("DATA_DESENVOLVIMENTO", -1)
        declaraIndices.Add("DATA_LANCAMENTO", -1)

        declaraIndices.Add("INF_COMPLEMENTAR_1", -1)
        declaraIndices.Add("INF_COMPLEMENTAR_2", -1)
        declaraIndices.Add("INF_COMPLEMENTAR_3", -1)
        declaraIndices.Add("INF_COMPLEMENTAR_4", -1)
        declaraIndices.Add("INF_COMPLEMENTAR_5", -1)
        declaraIndices.Add("INF_COMPLEMENTAR_6", -1)
        declaraIndices.Add("INF_COMPLEMENTAR_7", -1)
        declaraIndices.Add("INF_COMPLEMENTAR_8", -1)

        declaraIndices.Add("ALTURA", -1)
        declaraIndices.Add("LARGURA", -1)
        declaraIndices.Add("COMPRIMENTO", -1)
        declaraIndices.Add("PESO", -1)

        declaraIndices.Add("ORIGEM", -1)

    End Function

    ''' <summary>
    ''' Scans the first row (row 0) across columns 0 to 50 and records the position of each known
    ''' header. Headers are compared after upper-casing and trimming, so " ncm" matches NCM. A
    ''' header beyond column 50 stays at -1. A header repeated in that row ends up with its
    ''' rightmost position.
    ''' </summary>
    Public Function getIndices(ws As Worksheet)

        Dim indices As New Dictionary(Of String, Integer)
        indices = declaraIndices()

        For i As Integer = 0 To 50
            If indices.ContainsKey(Trim(UCase(ws.Cells(0, i).Value))) Then
                indices(Trim(UCase(ws.Cells(0, i).Value))) = i
            End If
        Next

        Return indices
    End Function

    ''' <summary>
    ''' The text of a cell in a column found by getIndices, trimmed and cleaned; "" when the column
    ''' is missing (-1).
    ''' </summary>
    Public Function getValorIndice(ws As Worksheet, linha As Integer, coluna As Integer) As String
        If coluna = -1 Then Return ""
        Return Trim(CleanChr(ws.Cells(linha, coluna).Value & ""))
    End Function

    ''' <summary>
    ''' Writes the grid column by column into a new workbook and saves it to a fixed file name. The
    ''' file is then opened with the program registered for it.
    ''' </summary>
    Public Sub exportarExcel(dtgDados As DataGridView) ''OBSOLETO
        Dim oExcel As Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet

        Dim caminho As String
        Dim arquivo As String

        Dim missing As Object = System.Reflection.Missing.Value
        oExcel = New Excel.Application
        oBook = oExcel.Workbooks.Add(missing)

        Try
            ' Getting a reference to Sheet1
            oSheet = oBook.Sheets("Plan1")
        Catch e As Exception
            oSheet = oBook.Sheets("Sheet1")
        End Try

        Dim lin As Integer = 2

        For i As Integer = 0 To dtgDados.ColumnCount - 1
            ' The whole column is formatted as text before any value is written. Codes such as EAN
            ' or NCM therefore keep leading zeros and are not turned into numbers.
            oSheet.Cells(1, i + 1).EntireColumn.NumberFormat = "@"
            oSheet.Cells(1, i + 1) = dtgDados.Columns(i).HeaderText
            ' The output row is restarted for each column and advances only on visible rows. Every
            ' column therefore lists the same filtered rows, with no gaps.
            lin = 2
            For y As Integer = 0 To dtgDados.RowCount - 1
                If dtgDados.Rows(y).Visible Then
                    Try
                        oSheet.Cells(lin, i + 1) = dtgDados(i, y).Value & ""
                    Catch ex As Exception

                    End Try

                    lin = lin + 1
                End If
            Next
            oSheet.Columns(i + 1).AutoFit
        Next

        caminho = System.IO.Path.GetTempPath
        arquivo = "ExportacaoSIM.xls"

        ' On one specific machine name the file is written to the desktop instead of the temp
        ' folder.
        If UCase(My.Computer.Name) = "CLIENTE-PC" Then
            caminho = My.Computer.FileSystem.SpecialDirectories.Desktop & "\"
            arquivo = "ExportacaoSIM.xls"
        End If

        Try
            ' The previous export is deleted first. If it is still open the delete or save fails,
            ' which is what the message below tells the user.
            System.IO.File.Delete(caminho & arquivo)

            oSheet.SaveAs((caminho & arquivo), True)
        Catch ex As Exception
            MsgBox("Erro ao criar o arquivo do excel." & vbNewLine & vbNewLine &
                   "O sistema gera um único arquivo temporário por vez. Verifique se já não existe outro arquivo em aberto." _
                 , MsgBoxStyle.Critical, "Erro ao gerar arquivo")
        End Try

        oBook.Close()
        oExcel.Quit()

        oBook = Nothing
        oSheet = Nothing
        oExcel = Nothing

        'abre planilha gerada
        Try
            Process.Start(caminho & arquivo)
        Catch ex As Exception
            MsgBox("Erro ao abrir o arquivo do excel." & vbNewLine & vbNewLine &
                             ex.Message, MsgBoxStyle.Critical, "Erro ao gerar arquivo")

        End Try
    End Sub

    ''' <summary>
    ''' Aspose-based export. Row 0 holds the headers and grid row n goes to sheet row n + 1. Unlike
    ''' exportarExcel, hidden rows are exported too.
    ''' </summary>
    Public Sub exportarExcelAspose(ByVal dtgDados As DataGridView)
        Dim CaminhoArquivo As String
        Dim NomeArquivo As String

        CaminhoArquivo = Application.StartupPath & "\"
        NomeArquivo = "ExportacaoSIM"


        Dim wb As New Aspose.Cells.Workbook()
        Dim ws As Aspose.Cells.Worksheet = wb.Worksheets(0)

        For col As Integer = 0 To dtgDados.ColumnCount - 1
            ws.Cells(0, col).Value = dtgDados.Columns(col).HeaderText
            For lin = 0 To dtgDados.RowCount - 1
                Try
                    ' If reading or converting a cell's value throws, its Tag is written instead.
                    ws.Cells(lin + 1, col).Value = dtgDados(col, lin).Value & ""
                Catch ex As Exception
                    ws.Cells(lin + 1, col).Value = dtgDados(col, lin).Tag & ""
                End Try
            Next
        Next

        ' Columns are sized to their content after all values are written.
        ws.AutoFitColumns()


        Try
            wb.Save(CaminhoArquivo & NomeArquivo & ".xlsx", Aspose.Cells.SaveFormat.Xlsx)
            ' Runs only after the save succeeds, trimming the saved workbook to its first sheet
            ' through Excel.
            removePlanilha(CaminhoArquivo & NomeArquivo & ".xlsx")
        Catch ex As Exception
            MsgBox("Erro ao criar o arquivo do excel." & vbNewLine & vbNewLine &
                   "O sistema gera um único arquivo temporário por vez. Verifique se já não existe outro arquivo em aberto." _
                , MsgBoxStyle.Critical, "Erro ao gerar arquivo")
        End Try

        'abre planilha gerada
        Try
            Process.Start(CaminhoArquivo & NomeArquivo & ".xlsx")
        Catch ex As Exception
            MsgBox("Erro ao abrir o arquivo do excel." & vbNewLine & vbNewLine &
                             ex.Message, MsgBoxStyle.Critical, "Erro ao gerar arquivo")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DELETE whose conditions are the key pairs joined with AND, executes it and returns
    ''' "" or the error message. With an empty dictionary no WHERE is added and every row is
    ''' deleted.
    ''' </summary>
    Public Function excluirSql(conexao As NpgsqlConnection, dicChaves As Dictionary(Of String, String), tabela As String) As String
        Dim strSql As String = ""
        Dim contador As Integer = 1

        strSql = "DELETE FROM " & tabela & vbNewLine

        If dicChaves.Count > 0 Then
            strSql = strSql & " WHERE " & vbNewLine

            For Each par In dicChaves
                If contador > 1 Then
                    strSql = strSql & " AND " & vbNewLine
                End If

                strSql = strSql & par.Key & "=" & par.Value & vbNewLine

                contador = contador + 1
            Next
        End If

        Dim cmm As New NpgsqlCommand()

        cmm.Connection = conexao
        cmm.CommandText = strSql


        Dim errosql = ""

        Try
            cmm.ExecuteNonQuery()

        Catch ex As Exception
            errosql = ex.Message

        End Try

        Return errosql
    End Function

    ''' <summary>
    ''' Inverse of getCheckSQLValue. Only the exact text "True" gives True, so "true", "1" or "" all
    ''' give False.
    ''' </summary>
    Public Function setaCheckBox(valor As String) As Boolean

        If valor = "True" Then
            setaCheckBox = True
        Else
            setaCheckBox = False
        End If

    End Function

    ''' <summary>
    ''' The text with [, ? and # made literal for Like; * stays a wildcard.
    ''' </summary>
    Private Function literalLike(texto As String) As String
        Return Replace(Replace(Replace(texto, "[", "[[]"), "?", "[?]"), "#", "[#]")
    End Function

    ''' <summary>
    ''' Shows a row when any of its cells contains the text, ignoring case, and hides every other
    ''' row. The pattern is built by literalLike, so "a?b" becomes "*A[?]B*" and matches a literal
    ''' question mark. Empty text gives "**", which shows every row.
    ''' </summary>
    Public Sub pesquisaDtg(dtg As DataGridView, texto As String)
        Dim achei As Boolean

        For i = 0 To dtg.RowCount - 1

            achei = False

            For y = 0 To dtg.ColumnCount - 1
                ' A cell that cannot be read or compared is skipped; the other cells of the row
                ' still decide.
                Try
                    If UCase(dtg(y, i).Value & "") Like UCase("*" & literalLike(texto) & "*") Then
                        achei = True
                    End If
                Catch ex As Exception

                End Try
            Next

            dtg.Rows(i).Visible = achei

        Next

    End Sub

    ''' <summary>
    ''' Returns the token of the last matching row, or "" when the licensee has none. The licensee
    ''' id is concatenated as a plain integer.
    ''' </summary>
    Public Function getToken(conexao As NpgsqlConnection, licenciado As Integer) As String
        strSQL = "SELECT token FROM licensed WHERE id=" & licenciado

        Dim dtr As IDataReader = getReader(conexao, strSQL)
        Dim retorno As String = ""

        Do While dtr.Read
            retorno = "" & dtr("token")
        Loop

        dtr.Close()

        Return retorno
    End Function

    Public Function validaCadastro(conexao As NpgsqlConnection, tabela As String, campoId As String, valorId As String, campo As String, valor As String) As Boolean
        strSQL = "SELECT COUNT(" & campo & ") FROM " & tabela & " WHERE " & campoId & "<>" & valorId & " AND " & campo & "=" & valor

        Dim dtr As IDataReader
        dtr = getReader(conexao, strSQL)

        Return True
    End Function

    ''' <summary>
    ''' Sends an HTML e-mail using the SMTP settings stored in cfg_email_envio. Those settings are
    ''' read on a separate connection that is closed before sending. Failures are shown to the user
    ''' instead of being thrown.
    ''' </summary>
    Public Sub enviarEmail(para As String, corpo As String, assunto As String, Optional ssl As Boolean = True)
        Dim emailde As String = ""
        Dim senha As String = ""
        Dim porta As Integer = 0
        Dim smtp As String = ""

        Using conn As NpgsqlConnection = GetConnection()
            conn.Open()

            strSQL = "SELECT email_de, senha, porta_com_ssl, porta_sem_ssl, host from cfg_email_envio"

            Using dtr As IDataReader = getReader(conn, strSQL)
                ' Only one configuration is expected; if the table has several rows, the last one
                ' read wins. The ssl flag decides which of the two stored ports is used.
                While dtr.Read()
                    emailde = dtr("email_de") & ""
                    senha = dtr("senha") & ""
                    smtp = dtr("host") & ""
                    If ssl Then
                        porta = mCInt(dtr("porta_com_ssl"))
                    Else
                        porta = mCInt(dtr("porta_sem_ssl"))
                    End If
                End While

                dtr.Close()
            End Using

        End Using

        Dim clientSmtp = New SmtpClient(smtp, porta)

        clientSmtp.Credentials = New Net.NetworkCredential(emailde, senha)
        clientSmtp.EnableSsl = ssl

        Dim objMail As New MailMessage()
        objMail.IsBodyHtml = True
        objMail.From = New MailAddress(emailde)

        ' Several recipients may be separated by ";". Blank entries, such as the one after a
        ' trailing ";", are skipped.
        For Each email As String In Split(para, ";")
            If Trim(email) <> "" Then objMail.To.Add(email)
        Next

        objMail.Subject = assunto
        objMail.Body = corpo
        objMail.Priority = MailPriority.Normal

        Try
            clientSmtp.Send(objMail)

            Console.WriteLine("Email Enviado com Sucesso!", MsgBoxStyle.Information, "Sucesso")
        Catch ex As Exception
            MsgBox("Falha no Envio: " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Falha")

        End Try
    End Sub

    ''REFERENTE AO SIM
    Public Function validaRoyalties(conexao As NpgsqlConnection, licenciadoID As Integer) As Decimal
        validaRoyalties = New Decimal
        Dim CadastroCliente As Decimal
        CadastroCliente = New Decimal
        Dim CadastroProduto As Decimal
        CadastroProduto = New Decimal
        Dim CadastroPXC As Decimal
        CadastroPXC = New Decimal

        If licenciadoID > 0 Then
            strSQL = "SELECT MAX(regcli.sim_royalties) FROM sim_regra_royalties_cliente regra LEFT JOIN sim_regra_clientes regcli " & vbNewLine
            strSQL = strSQL & "ON regra.id=regcli.sim_regra_id " & vbNewLine
            strSQL = strSQL & "WHERE regra.sim_licensed_id = " & licenciadoID

            Dim strSQLProd As String = "Select  MAX(regcli.sim_royalties)  FROM sim_regra_royalties_produto  regra " & vbNewLine
            strSQLProd = strSQLProd & " Left Join sim_regra_produtos regcli  On regra.id=regcli.sim_regra_id" & vbNewLine
            strSQLProd = strSQLProd & "WHERE regra.sim_licensed_id = " & licenciadoID

            Dim strSQLPXC As String = " Select  MAX(regcli.sim_royalties) from sim_regra_royalties_pxc  regra" & vbNewLine
            strSQLPXC = strSQLPXC & " Left Join sim_regra_pxc regcli On regra.id=regcli.sim_regra_id" & vbNewLine
            strSQLPXC = strSQLPXC & " WHERE regra.sim_licensed_id =  " & licenciadoID

            Dim dtrCliente As IDataReader
            Dim conn As NpgsqlConnection
            ' Each of the three queries runs on its own connection from GetConnection and is
            ' disposed before the next starts, so readers never overlap.
            Using connCliente As NpgsqlConnection = GetConnection()
                connCliente.Open()
                conn = connCliente
                dtrCliente = getReader(conn, strSQL)

                Try
                    If dtrCliente.Read Then
                        CadastroCliente = mCDecCulture(dtrCliente(0), "N2")
                    End If
                Finally
                    If dtrCliente IsNot Nothing Then dtrCliente.Dispose()
                End Try
            End Using

            Using connProduto As NpgsqlConnection = GetConnection()
                connProduto.Open()
                conn = connProduto
                Using dtrProduto As IDataReader = getReader(conn, strSQLProd)
                    If dtrProduto.Read Then
                        CadastroProduto = mCDecCulture(dtrProduto(0), "N2")
                    End If
                End Using
            End Using

            Using connPXC As NpgsqlConnection = GetConnection()
                connPXC.Open()
                conn = connPXC
                Using dtrPXC As IDataReader = getReader(conn, strSQLPXC)

                    If dtrPXC.Read Then
                        CadastroPXC = mCDecCulture(dtrPXC(0), "N2")
                    End If
                End Using
            End Using
            ' The result starts at 0 and only larger values replace it, so a negative or absent
            ' maximum never goes below 0. For example, client 5, product 7.5 and pxc 0 give 7.5.
            If CadastroCliente > validaRoyalties Then validaRoyalties = CadastroCliente
            If CadastroProduto > validaRoyalties Then validaRoyalties = CadastroProduto
            If CadastroPXC > validaRoyalties Then validaRoyalties = CadastroPXC

        End If

        Return validaRoyalties
    End Function

    ''' <summary>
    ''' Returns the name of an active price table, other than tabelaID, that already holds the
    ''' product. It returns "" when there is none. A tabelaID of 0 means no table to exclude, so
    ''' every active table is checked.
    ''' </summary>
    Public Function validaItemTabelaPreco(conexao As NpgsqlConnection, tabelaID As Integer, produtoID As String) As String
        validaItemTabelaPreco = ""

        strSQL = "Select tab.sim_nome FROM sim_tabela_preco tab " & vbNewLine
        strSQL = strSQL & "LEFT JOIN sim_tabela_preco_itens item " & vbNewLine
        strSQL = strSQL & "On tab.id=item.sim_tabela_id" & vbNewLine

        If tabelaID = 0 Then
            strSQL = strSQL & "WHERE item.sim_product_integrationid=" & cSQLString(produtoID) & vbNewLine
        Else
            strSQL = strSQL & "WHERE tab.id<>" & tabelaID & vbNewLine
            strSQL = strSQL & "And item.sim_product_integrationid=" & cSQLString(produtoID) & vbNewLine
        End If

        strSQL = strSQL & "And tab.sim_active='True'" & vbNewLine
        strSQL = strSQL & "AND item.sim_active='True'" & vbNewLine

        Dim dtr As IDataReader = getReader(conexao, strSQL)

        ' If the product is in several other tables, the last non-empty name read is returned.
        Do While dtr.Read
            If "" & dtr("sim_nome") <> "" Then
                validaItemTabelaPreco = dtr("sim_nome") & ""
            End If
        Loop

        dtr.Close()

        Return validaItemTabelaPreco
    End Function

    ''' <summary>
    ''' Computes the next audit revision for a product in a table. It takes the highest stored
    ''' revision, or 0 when only the live item exists, and adds 1. With audit revisions 1 and 2 it
    ''' returns 3; with an item but no audit rows it returns 1.
    ''' </summary>
    Public Function validaRevisaoTabelaPrecoAud(conexao As NpgsqlConnection, tabelaID As Integer, produtoID As String) As String
        Dim rev As Integer = 0

        ' The UNION adds a 0 row whenever the item exists, so the outer MAX gives 0 instead of
        ' NULL when the audit table has no rows for it.
        strSQL = "SELECT MAX(revisao) as revisao FROM (SELECT MAX(rev) As revisao FROM sim_tabela_preco_itens_aud " & vbNewLine
        strSQL = strSQL & "WHERE sim_tabela_id=" & tabelaID & vbNewLine
        strSQL = strSQL & "AND sim_product_integrationid=" & cSQLString(produtoID) & vbNewLine
        strSQL = strSQL & "UNION " & vbNewLine
        strSQL = strSQL & "SELECT 0 As revisao FROM sim_tabela_preco_itens" & vbNewLine
        strSQL = strSQL & "WHERE sim_tabela_id=" & tabelaID & vbNewLine
        strSQL = strSQL & "AND sim_product_integrationid=" & cSQLString(produtoID) & ") Revisoes " & vbNewLine

        Dim dtr As IDataReader = getReader(conexao, strSQL)

        Do While dtr.Read
            rev = mCInt(dtr(0))
        Loop

        dtr.Close()

        rev = rev + 1

        Return rev

    End Function

    ''' <summary>
    ''' Looks for function flags changed within the last 60 minutes and starts the matching job.
    ''' Currently only TabelaPrecoEan is handled.
    ''' </summary>
    Public Sub verificaFuncoes(conexao As NpgsqlConnection)
        strSQL = "SELECT sim_funcao FROM sim_funcoes " &
                "WHERE modificationdate+interval '60 minutes'>=" & cTimeStampSQL(Now)

        ' Collecting into a flag means repeated rows for the same function still trigger a single
        ' run.
        Dim executaTabelaPrecoEan As Boolean = False

        Using dtr As IDataReader = getReader(conexao, strSQL)
            While dtr.Read

                Dim funcao = dtr("sim_funcao") & ""

                If funcao = "TabelaPrecoEan" Then
                    executaTabelaPrecoEan = True
                End If

            End While
        End Using

        ' Run once the reader is closed: tabelaPrecoEan uses the same connection.
        If executaTabelaPrecoEan Then tabelaPrecoEan(conexao)
    End Sub

    ''' <summary>
    ''' Opens one pending item for each licensee that has rows in sim_tabela_preco_ean, unless that
    ''' licensee already has an open price-table item.
    ''' </summary>
    Public Sub tabelaPrecoEan(conexao As NpgsqlConnection)
        Dim licenciados As New ArrayList

        strSQL = "SELECT DISTINCT(sim_licensed_id) FROM sim_tabela_preco_ean " & vbNewLine

        ' Each reader is closed before the next command, because every query here shares the
        ' caller's connection.
        Dim dtr As IDataReader = getReader(conexao, strSQL)

        Do While dtr.Read
            licenciados.Add(mCInt(dtr(0)))
        Loop

        dtr.Close()

        Dim Contador As Integer = 0
        ' Default responsible-group value, used only when the configuration query below returns no
        ' row.
        Dim Responsaveis As String = 7 '' id do id dos responsaveis

        If licenciados.Count > 0 Then
            ' New ids are taken as the current maximum plus 1 and then incremented locally. With a
            ' maximum of 41, the first insert uses 42 and the next 43.
            strSQL = "SELECT MAX(ID) FROM sim_pendencias"

            dtr = getReader(conexao, strSQL)

            Do While dtr.Read
                Contador = mCInt(dtr(0))
            Loop

            dtr.Close()

            Contador = Contador + 1

            strSQL = "SELECT sim_responsaveis FROM sim_pendencias_responsaveis WHERE sim_tipo='TABELA PREÇO'"

            dtr = getReader(conexao, strSQL)

            Do While dtr.Read
                Responsaveis = "" & dtr(0)
            Loop

            dtr.Close()
        End If

        ' The reference string "id-name" is what identifies a licensee's item. The duplicate check
        ' and the insert must build it the same way, or open items would not be recognised.
        For Each Licenciado In licenciados
            Dim pendenciaAberta As Boolean = False

            strSQL = "SELECT COUNT(id) FROM sim_pendencias WHERE tipo='TABELA PREÇO' AND sim_referencia=@referencia AND sim_databaixa IS NULL"

            Dim cmmPendencia As New NpgsqlCommand(strSQL, conexao)
            ' The name lookup runs before this reader opens, so it is the only command active on
            ' the connection at that moment.
            cmmPendencia.Parameters.AddWithValue("referencia", Licenciado & "-" & getNomeLicenciadoID(conexao, Licenciado))

            dtr = cmmPendencia.ExecuteReader()

            Do While dtr.Read
                If mCInt(dtr(0)) > 0 Then
                    pendenciaAberta = True
                End If
            Loop

            dtr.Close()

            If Not pendenciaAberta Then
                ' The deadline is three days from today. An insert failure is ignored, and
                ' processing moves on to the next licensee.
                Try
                    strSQL = "INSERT INTO sim_pendencias (id, sim_tipo, sim_referencia, sim_descricao, sim_prazo, sim_responsaveis, sim_dataabertura)" & vbNewLine
                    strSQL = strSQL & "VALUES (" & Contador & ", 'TABELA PREÇO', " & cSQLString(Licenciado & "-" & getNomeLicenciadoID(conexao, Licenciado)) & ", 'Itens pendentes para importação da tabela de preço.'," & cDateSQL(Today.AddDays(3)) & ", " & cSQLString(Responsaveis) & ", " & cDateSQL(Today) & ")"
                    Dim cmmInsere As New NpgsqlCommand(strSQL, conexao)
                    cmmInsere.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                ' The id advances even after a failed insert, so a failed id is skipped rather
                ' than reused.
                Contador += 1

            End If

        Next
    End Sub

    ''' <summary>
    ''' Releases a COM wrapper and then forces a garbage collection, so Excel's references are
    ''' dropped promptly. Any release error is ignored.
    ''' </summary>
    Private Sub releaseObject(obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Asks the shell to print the file with its registered "printto" handler, passing a fixed
    ''' printer name as the argument. The file type must have a printto association, otherwise
    ''' Process.Start throws and the error is shown.
    ''' </summary>
    Public Sub imprimeArquivo(arquivo As String)

        Dim paginfo As New ProcessStartInfo(arquivo)
        With paginfo
            .FileName = arquivo
            .WindowStyle = ProcessWindowStyle.Normal
            .Verb = "printto"
            .CreateNoWindow = False
            .UseShellExecute = True
            .Arguments = "PDFCreator"
        End With

        Try
            Process.Start(paginfo)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Shows only rows whose cell in the given column equals the value, ignoring case, and hides
    ''' all the others.
    ''' </summary>
    Public Sub FiltraValorCelula(dtg As DataGridView, valor As String, coluna As Integer)
        For I As Integer = 0 To dtg.RowCount - 1
            dtg.Rows(I).Visible = UCase(dtg(coluna, I).Value & "") = UCase(valor)
        Next
    End Sub

    ''' <summary>
    ''' Like pesquisaDtg but limited to one column, with the text typed in a prompt. Cancelling the
    ''' prompt returns "", which gives "**" and shows every row.
    ''' </summary>
    Public Sub FiltraValorDigitado(dtg As DataGridView, coluna As Integer)

        Dim texto As String
        texto = InputBox("Digite o texto a ser filtrado.", "Informe o valor")

        For I As Integer = 0 To dtg.RowCount - 1
            dtg.Rows(I).Visible = UCase(dtg(coluna, I).Value & "") Like "*" & UCase(literalLike(texto)) & "*"
        Next
    End Sub

    ''' <summary>
    ''' Clears any filter applied by pesquisaDtg or the Filtra* methods by making every row visible
    ''' again.
    ''' </summary>
    Public Sub mostrarTudo(dtg As DataGridView)
        For I As Integer = 0 To dtg.RowCount - 1
            dtg.Rows(I).Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or "" when the dialog is cancelled, because FileName stays empty.
    ''' </summary>
    Public Function RetornaCaminhoArquivo() As String
        Dim ofd As New OpenFileDialog

        ofd.ShowDialog()

        If ofd.FileName <> "" Then
            Return ofd.FileName
        End If

        Return ofd.FileName

    End Function

    ''' <summary>
    ''' Hashes the UTF-8 bytes of the text and returns the digest as 32 lowercase hex characters.
    ''' The "x2" format pads each byte to two digits, so byte 10 becomes "0a".
    ''' </summary>
    Public Function GetMd5Hash(input As String) As String
        Dim md5Hash As MD5 = MD5.Create()
        Dim data As Byte() = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(input))

        Dim sBuilder As New StringBuilder()
        For i As Integer = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next

        Return sBuilder.ToString()

    End Function
End Module
