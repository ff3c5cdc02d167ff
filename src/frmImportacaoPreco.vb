Imports Aspose.Cells
Imports Npgsql

''' <summary>
''' Imports PRECO_SELL_IN and PRECO_SELL_OUT from a spreadsheet into one of the licensee's price
''' tables. An item is the row's EAN, or its REFERENCIA when the EAN is empty. Items already in
''' another active table are listed and skipped; only changed prices are written, each change with
''' an audit row whose rev comes from validaRevisaoTabelaPrecoAud.
''' </summary>
Public Class frmImportacaoPreco

    ''' <summary>
    ''' When a table is chosen, carregaItens shows its rows in the grid. btnImportar_Click then
    ''' reads the first worksheet, and for each row it resolves the item key, checks the other
    ''' active tables, reads the current prices and writes only when they differ. The item write and
    ''' its audit insert go out as one two-statement command with shared parameters. After the loop
    ''' the grid is reloaded. licensed_id must be set before the form loads, since the load query
    ''' lists only that licensee's tables.
    ''' </summary>
    Public licensed_id As Int32

    Private Sub frmImportacaoPreco_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection()
            conn.Open()
            Using cmd As New NpgsqlCommand("SELECT id, sim_nome FROM sim_tabela_preco WHERE sim_licensed_id=@licensed_id ORDER BY sim_nome", conn)
                cmd.Parameters.AddWithValue("@licensed_id", licensed_id)
                Using dr As NpgsqlDataReader = cmd.ExecuteReader()
                    While dr.Read
                        cbxTabela.Items.Add(New MeuItemData(dr("id"), dr("sim_nome")))
                    End While
                End Using
            End Using
        End Using

        ' When there is a single table it is preselected, which raises SelectedIndexChanged and
        ' loads its items.
        If cbxTabela.Items.Count = 1 Then cbxTabela.SelectedIndex = 0
    End Sub

    Private Sub cbxTabela_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTabela.SelectedIndexChanged
        carregaItens()
    End Sub

    ''' <summary>Shows the items of the chosen table.</summary>
    Private Sub carregaItens()
        ' The columns are aliased to the headers the grid shows.
        Dim dt As New DataTable
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection()
            conn.Open()
            Using cmd As New NpgsqlCommand("SELECT sim_product_integrationid AS ""Produto"", sim_preco_sell_in AS ""Preço Sell In"", " &
                                           "sim_preco_sell_out AS ""Preço Sell Out"", sim_active AS ""Ativo"" FROM sim_tabela_preco_itens " &
                                           "WHERE sim_tabela_id=@tabela ORDER BY sim_product_integrationid", conn)
                ' This runs only after a selection, so SelectedItem is set here.
                cmd.Parameters.AddWithValue("@tabela", CInt(cbxTabela.SelectedItem.Valor))
                dt.Load(cmd.ExecuteReader())
            End Using
        End Using
        dtgItens.DataSource = dt
    End Sub

    Private Sub btnSelecionar_Click(sender As Object, e As EventArgs) Handles btnSelecionar.Click
        txtArquivo.Text = RetornaCaminhoArquivo()
    End Sub

    ''' <summary>
    ''' The table and the file are checked before the spreadsheet is opened.
    ''' </summary>
    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click
        If cbxTabela.SelectedItem Is Nothing Then
            MsgBox("Selecione a tabela de preço.", vbExclamation)
            Exit Sub
        End If
        If Trim(txtArquivo.Text) = "" Then
            MsgBox("Selecione a planilha.", vbExclamation)
            Exit Sub
        End If

        Dim ws As Worksheet
        Try
            ws = New Workbook(Trim(txtArquivo.Text)).Worksheets(0)
        Catch ex As Exception
            MsgBox("Não foi possível abrir a planilha." & vbCrLf & ex.Message, vbCritical)
            Exit Sub
        End Try

        Dim indices As Dictionary(Of String, Integer) = getIndices(ws)
        ' At least one key column is required, plus both price columns.
        If (indices("EAN") = -1 And indices("REFERENCIA") = -1) Or indices("PRECO_SELL_IN") = -1 Or indices("PRECO_SELL_OUT") = -1 Then
            MsgBox("A planilha precisa das colunas EAN ou REFERENCIA, PRECO_SELL_IN e PRECO_SELL_OUT.", vbExclamation)
            Exit Sub
        End If

        ' Read once; every row of this import goes to this table.
        Dim tabelaID As Integer = CInt(cbxTabela.SelectedItem.Valor)
        Dim alterados As Integer = 0
        lstErros.Items.Clear()

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection()
            conn.Open()

            For linha As Integer = 1 To ws.Cells.MaxDataRow
                ' The EAN wins; the reference is used only when the EAN cell is empty, and it is
                ' upper-cased as in the product import.
                Dim produtoID As String = getValorIndice(ws, linha, indices("EAN"))
                If produtoID = "" Then produtoID = UCase(getValorIndice(ws, linha, indices("REFERENCIA")))
                ' Rows with neither key are skipped without adding an error entry.
                If produtoID = "" Then Continue For
                Dim sellIn As String = getValorIndice(ws, linha, indices("PRECO_SELL_IN"))
                Dim sellOut As String = getValorIndice(ws, linha, indices("PRECO_SELL_OUT"))

                ' A non-empty result is the name of another active table that holds this item;
                ' such rows are listed, not written.
                Dim outraTabela As String = validaItemTabelaPreco(conn, tabelaID, produtoID)
                If outraTabela <> "" Then
                    lstErros.Items.Add("Linha " & linha + 1 & ": " & produtoID & " já está na tabela ativa " & outraTabela & ".")
                    Continue For
                End If

                ' existe stays False when the table has no row for the item, which turns the write
                ' into an INSERT.
                Dim existe As Boolean = False
                Dim atualIn, atualOut As Decimal
                Using cmd As New NpgsqlCommand("SELECT sim_preco_sell_in, sim_preco_sell_out FROM sim_tabela_preco_itens " &
                                               "WHERE sim_tabela_id=@tabela AND sim_product_integrationid=@produto", conn)
                    cmd.Parameters.AddWithValue("@tabela", tabelaID)
                    cmd.Parameters.AddWithValue("@produto", produtoID)
                    Using dr As NpgsqlDataReader = cmd.ExecuteReader()
                        While dr.Read
                            existe = True
                            atualIn = mCDec(dr(0))
                            atualOut = mCDec(dr(1))
                        End While
                    End Using
                End Using
                ' Existing items with unchanged prices are skipped, so neither the item nor the
                ' audit table is touched; a new item is always written.
                If existe AndAlso compareValoresStringEqual(atualIn, sellIn) AndAlso compareValoresStringEqual(atualOut, sellOut) Then Continue For

                ' The revision is read before the write so the audit row can carry it.
                Dim rev As Integer = CInt(validaRevisaoTabelaPrecoAud(conn, tabelaID, produtoID))
                Dim sqlItem As String = If(existe,
                    "UPDATE sim_tabela_preco_itens SET sim_preco_sell_in=@sell_in, sim_preco_sell_out=@sell_out " &
                    "WHERE sim_tabela_id=@tabela AND sim_product_integrationid=@produto",
                    "INSERT INTO sim_tabela_preco_itens (sim_tabela_id, sim_product_integrationid, sim_preco_sell_in, sim_preco_sell_out) " &
                    "VALUES (@tabela, @produto, @sell_in, @sell_out)")
                ' Both statements share one parameter set, so the audit row records exactly the
                ' prices written to the item.
                Using cmd As New NpgsqlCommand(sqlItem & "; INSERT INTO sim_tabela_preco_itens_aud " &
                                               "(rev, sim_tabela_id, sim_product_integrationid, sim_preco_sell_in, sim_preco_sell_out) " &
                                               "VALUES (@rev, @tabela, @produto, @sell_in, @sell_out)", conn)
                    cmd.Parameters.AddWithValue("@rev", rev)
                    cmd.Parameters.AddWithValue("@tabela", tabelaID)
                    cmd.Parameters.AddWithValue("@produto", produtoID)
                    ' The sheet's text is converted with two decimals before it is sent.
                    cmd.Parameters.AddWithValue("@sell_in", mCDecCulture(sellIn, "N2"))
                    cmd.Parameters.AddWithValue("@sell_out", mCDecCulture(sellOut, "N2"))
                    cmd.ExecuteNonQuery()
                End Using
                ' Counts new items and changed items alike.
                alterados += 1
            Next
        End Using

        ' Reloads the grid so it shows the prices just written.
        carregaItens()
        MsgBox(alterados & " preço(s) atualizado(s)." &
               If(lstErros.Items.Count > 0, vbCrLf & lstErros.Items.Count & " linha(s) não importada(s).", ""), vbInformation)
    End Sub

End Class
