Imports Aspose.Cells
Imports Npgsql

''' <summary>
''' Imports ELDALOR 2 sheets from a spreadsheet whose columns are found by their headers
''' (declaraIndices). Each row is a Produto; the rows of one reference become one sheet in phase 1
''' for licensed_id, with one SKU per EAN. The ERP names are kept in the sheet's view fields
''' (categoriaview ..., corview, tamanhoview) and become ids where sim_fpa_de_para maps them.
''' Rows without a reference, with an invalid EAN or with an EAN already registered are listed and
''' not imported.
''' </summary>
Public Class frmImportacaoEldalor

    ''' <summary>
    ''' btnImportar_Click checks the licensee and the file, then reads the first worksheet row by
    ''' row through lerProduto and rejects each row at its first failed check. Valid rows are
    ''' grouped in memory into fichas by upper-cased reference, and capas keeps each reference's
    ''' first row. Nothing is written until the whole sheet has been read; then salvarFicha inserts
    ''' each sheet and its SKUs through inserir. getIdDePara turns ERP names into catalogue ids on
    ''' the same open connection. licensed_id must be set from outside before the import, and the
    ''' import refuses to run while it is 0.
    ''' </summary>
    Public licensed_id As Int32

    Private Sub btnSelecionar_Click(sender As Object, e As EventArgs) Handles btnSelecionar.Click
        txtArquivo.Text = RetornaCaminhoArquivo()
    End Sub

    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click
        ' 0 is the value that Cancel in frmSelecionaLicenciado leaves, so an import with no
        ' licensee chosen stops here.
        If licensed_id = 0 Then
            MsgBox("Nenhum licenciado selecionado.", vbExclamation)
            Exit Sub
        End If
        If Trim(txtArquivo.Text) = "" Then
            MsgBox("Selecione a planilha.", vbExclamation)
            Exit Sub
        End If

        Dim ws As Worksheet
        Try
            ' Only the first worksheet is read, and any error opening the file becomes a message
            ' instead of an exception.
            ws = New Workbook(Trim(txtArquivo.Text)).Worksheets(0)
        Catch ex As Exception
            MsgBox("Não foi possível abrir a planilha." & vbCrLf & ex.Message, vbCritical)
            Exit Sub
        End Try

        Dim indices As Dictionary(Of String, Integer) = getIndices(ws)
        ' getIndices marks a header it did not find with -1; without REFERENCIA or EAN no row
        ' could be grouped or keyed.
        If indices("REFERENCIA") = -1 Or indices("EAN") = -1 Then
            MsgBox("A planilha precisa das colunas REFERENCIA e EAN.", vbExclamation)
            Exit Sub
        End If

        lstErros.Items.Clear()
        ' Keyed by the upper-cased reference from lerProduto, so rows with "ab1" and "AB1" build
        ' the same sheet.
        Dim fichas As New Dictionary(Of String, ELDALOR)
        ' The first row of each reference gives the sheet's data.
        Dim capas As New Dictionary(Of String, Produto)

        ' One connection serves every lookup inside the loop and every insert after it.
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection()
            conn.Open()

            ' Row 0 holds the headers, and MaxDataRow is the zero-based index of the last row with
            ' data, so headers plus three products runs linha from 1 to 3.
            For linha As Integer = 1 To ws.Cells.MaxDataRow
                Dim p As Produto = lerProduto(ws, linha, indices)
                ' Fully blank rows are skipped without adding an error entry.
                If p.referencia = "" And p.ean = "" Then Continue For

                ' The checks run in order and only the first failure is reported: a row with no
                ' reference and a bad EAN is listed only as missing its reference.
                Dim erro As String = ""
                If p.referencia = "" Then
                    erro = "referência não informada."
                ElseIf Not validaEan(p.ean, p.ean.Length) Then
                    erro = "EAN " & p.ean & " inválido."
                ElseIf frmELDALOR2.validaEanExistente(conn, p.ean) > 0 Then
                    erro = "EAN " & p.ean & " já cadastrado."
                ElseIf fichas.Values.Any(Function(f) f.listaItens.ContainsKey(p.ean)) Then
                    erro = "EAN " & p.ean & " repetido na planilha."
                End If
                If erro <> "" Then
                    ' + binds tighter than &, so linha 4 is reported as "Linha 5", the row number
                    ' the spreadsheet shows.
                    lstErros.Items.Add("Linha " & linha + 1 & ": " & erro)
                    Continue For
                End If

                ' Only the first valid row of a reference creates its sheet, and the catalogue ids
                ' come from that row; later rows contribute just their EAN, colour and size.
                If Not fichas.ContainsKey(p.referencia) Then
                    fichas.Add(p.referencia, New ELDALOR With {
                        .referencia = p.referencia,
                        .licensed_id = licensed_id,
                        .fase = 1,
                        .categoria_id = getIdDePara(conn, "CATEGORIA", p.categoria),
                        .subcategory_id = getIdDePara(conn, "SUBCATEGORIA", p.subCategoria),
                        .type_id = getIdDePara(conn, "TIPO", p.tipo),
                        .department_id = getIdDePara(conn, "DEPARTAMENTO", p.genero),
                        .collection_id = getIdDePara(conn, "COLECAO", p.colecao),
                        .measureunit_id = getIdDePara(conn, "UNIDADE", p.unidadeMedida),
                        .division_id = getIdDePara(conn, "DIVISAO", p.divisao),
                        .funcionalidade_id = getIdDePara(conn, "FUNCIONALIDADE", p.funcionalidade),
                        .linha_id = getIdDePara(conn, "LINHA", p.linha),
                        .garantia_id = getIdDePara(conn, "GARANTIA", p.garantia)})
                    ' salvarFicha takes the sheet's descriptive fields from this same first row.
                    capas.Add(p.referencia, p)
                End If

                ' Each EAN becomes one SKU, and colour and size ids are looked up per row, so
                ' different rows of one reference can map to different ids.
                fichas(p.referencia).listaItens.Add(p.ean, New ELDALORItem With {
                    .ean = p.ean,
                    .referencia = p.referencia,
                    .cor = p.cor,
                    .tamanho = p.tamanho,
                    .color_id = getIdDePara(conn, "COR", p.cor),
                    .size_id = getIdDePara(conn, "TAMANHO", p.tamanho)})
            Next

            ' Saving waits for the whole sheet, so the errors list is complete before any insert
            ' runs.
            For Each ficha As ELDALOR In fichas.Values
                salvarFicha(conn, ficha, capas(ficha.referencia))
            Next
        End Using

        ' The count is of sheets, one per reference, not of rows.
        MsgBox(fichas.Count & " ELDALOR(s) importada(s)." &
               If(lstErros.Items.Count > 0, vbCrLf & lstErros.Items.Count & " linha(s) não importada(s).", ""), vbInformation)
    End Sub

    Private Function lerProduto(ws As Worksheet, linha As Integer, indices As Dictionary(Of String, Integer)) As Produto
        ' valor reads this row's cell in the column that getIndices found for a header key.
        Dim valor = Function(chave As String) getValorIndice(ws, linha, indices(chave))

        ' The reference is upper-cased here so that grouping and the sheet's referencia agree. The
        ' two prices are converted now, while the other numeric texts stay strings until
        ' salvarFicha converts them.
        Dim p As New Produto With {
            .referencia = UCase(valor("REFERENCIA")), .nome = valor("NOME"), .descricao = valor("DESCRICAO"),
            .caracteristicas = valor("CARACTERISTICAS"), .categoria = valor("CATEGORIA"), .subCategoria = valor("SUBCATEGORIA"),
            .tipo = valor("TIPO"), .funcionalidade = valor("FUNCIONALIDADE"), .divisao = valor("DIVISAO"),
            .genero = valor("GENERO"), .colecao = valor("COLECAO"), .linha = valor("LINHA"),
            .unidadeMedida = valor("UNIDADE_MEDIDA"), .garantia = valor("GARANTIA"), .ncm = valor("NCM"),
            .cor = valor("COR"), .tamanho = valor("TAMANHO"), .ean = valor("EAN"), .aliquotaIpi = valor("ALIQUOTA_IPI"),
            .precoSellIn = mCDecCulture(valor("PRECO_SELL_IN"), "N2"), .precoSellOut = mCDecCulture(valor("PRECO_SELL_OUT"), "N2"),
            .infComplementar1 = valor("INF_COMPLEMENTAR_1"), .infComplementar2 = valor("INF_COMPLEMENTAR_2"),
            .infComplementar3 = valor("INF_COMPLEMENTAR_3"), .infComplementar4 = valor("INF_COMPLEMENTAR_4"),
            .infComplementar5 = valor("INF_COMPLEMENTAR_5"), .infComplementar6 = valor("INF_COMPLEMENTAR_6"),
            .infComplementar7 = valor("INF_COMPLEMENTAR_7"), .infComplementar8 = valor("INF_COMPLEMENTAR_8"),
            .altura = valor("ALTURA"), .largura = valor("LARGURA"), .comprimento = valor("COMPRIMENTO"),
            .peso = valor("PESO"), .origem = valor("ORIGEM")}

        ' A missing or unreadable date leaves the field at Date.MinValue, which salvarFicha writes
        ' as NULL.
        If IsDate(valor("DATA_DESENVOLVIMENTO")) Then p.dataDesenvolvimento = CDate(valor("DATA_DESENVOLVIMENTO"))
        If IsDate(valor("DATA_LANCAMENTO")) Then p.dataLancamento = CDate(valor("DATA_LANCAMENTO"))
        Return p
    End Function

    ''' <summary>
    ''' The catalogue id that sim_fpa_de_para maps the ERP name to (frmELDALOR2 writes the mapping in
    ''' atualizaDePara and atualizaDeParaSKU, de and para upper case); 0 when there is none.
    ''' </summary>
    Private Function getIdDePara(conn As NpgsqlConnection, campo As String, de As String) As Integer
        ' An empty ERP name means there is no mapping, so the query is skipped.
        If de = "" Then Return 0

        ' campo picks the catalogue table; colour is matched on sim_corgalrovio instead of name.
        Dim tabela As String = ""
        Dim nome As String = "name"
        Select Case campo
            Case "CATEGORIA" : tabela = "category"
            Case "SUBCATEGORIA" : tabela = "subcategory"
            Case "TIPO" : tabela = "type"
            Case "DEPARTAMENTO" : tabela = "department"
            Case "COLECAO" : tabela = "collection"
            Case "UNIDADE" : tabela = "measure_unit"
            Case "DIVISAO" : tabela = "division"
            Case "FUNCIONALIDADE" : tabela = "funcionalidade"
            Case "LINHA" : tabela = "linha"
            Case "GARANTIA" : tabela = "garantia"
            Case "COR" : tabela = "color" : nome = "sim_corgalrovio"
            Case "TAMANHO" : tabela = "size"
        End Select

        ' Only the fixed names from the Select Case are concatenated into the SQL, and the ERP
        ' name travels as a parameter. The join compares UPPER of the catalogue column with
        ' d.para.
        Using cmd As New NpgsqlCommand("SELECT t.id FROM sim_fpa_de_para d JOIN " & tabela & " t ON UPPER(t." & nome & ")=d.para " &
                                       "WHERE d.licensed_id=@licensed_id AND d.campo=@campo AND d.de=@de", conn)
            cmd.Parameters.AddWithValue("@licensed_id", licensed_id)
            cmd.Parameters.AddWithValue("@campo", campo)
            ' Upper-cased to match de as it is stored, so "Azul" and "AZUL" find the same mapping.
            cmd.Parameters.AddWithValue("@de", UCase(de))
            Return mCInt(cmd.ExecuteScalar())
        End Using
    End Function

    Private Sub salvarFicha(conn As NpgsqlConnection, ficha As ELDALOR, p As Produto)
        ' Maps the first row to columns: nome goes to descricao and descricao goes to release.
        ' peso keeps three decimals (N3), while ipi and the other measures keep two.
        Dim campos As New Dictionary(Of String, Object) From {
            {"licensed_id", ficha.licensed_id}, {"fase", ficha.fase}, {"status", 1}, {"referencia", ficha.referencia},
            {"descricao", p.nome}, {"release", p.descricao}, {"caracteristicas_produto", p.caracteristicas},
            {"category_id", ficha.categoria_id}, {"subcategory_id", ficha.subcategory_id}, {"type_id", ficha.type_id},
            {"department_id", ficha.department_id}, {"collection_id", ficha.collection_id}, {"measureunit_id", ficha.measureunit_id},
            {"division_id", ficha.division_id}, {"funcionalidade_id", ficha.funcionalidade_id}, {"linha_id", ficha.linha_id},
            {"garantia_id", ficha.garantia_id},
            {"categoriaview", p.categoria}, {"subcategoriaview", p.subCategoria}, {"tipoview", p.tipo},
            {"departamentoview", p.genero}, {"colecaoview", p.colecao}, {"unidadeview", p.unidadeMedida},
            {"divisaoview", p.divisao}, {"funcionalidadeview", p.funcionalidade}, {"linhaview", p.linha},
            {"garantiaview", p.garantia},
            {"ncm", p.ncm}, {"ipi", mCDecCulture(p.aliquotaIpi, "N2")},
            {"preco_sell_in", p.precoSellIn}, {"preco_sell_out", p.precoSellOut},
            {"data_desenvolvimento", If(p.dataDesenvolvimento = Date.MinValue, DBNull.Value, CObj(p.dataDesenvolvimento))},
            {"data_lancamento", If(p.dataLancamento = Date.MinValue, DBNull.Value, CObj(p.dataLancamento))},
            {"origem", UCase(p.origem)}, {"altura", mCDecCulture(p.altura, "N2")}, {"largura", mCDecCulture(p.largura, "N2")},
            {"comprimento", mCDecCulture(p.comprimento, "N2")}, {"peso", mCDecCulture(p.peso, "N3")},
            {"inf_complementar_1", p.infComplementar1}, {"inf_complementar_2", p.infComplementar2},
            {"inf_complementar_3", p.infComplementar3}, {"inf_complementar_4", p.infComplementar4},
            {"inf_complementar_5", p.infComplementar5}, {"inf_complementar_6", p.infComplementar6},
            {"inf_complementar_7", p.infComplementar7}, {"inf_complementar_8", p.infComplementar8}}
        ' The sheet is inserted first because each SKU row needs its id in ficha02_id.
        ficha.id = inserir(conn, "sim_ficha_analise_produto_02", campos)

        For Each item As ELDALORItem In ficha.listaItens.Values
            inserir(conn, "sim_fpa02_produto", New Dictionary(Of String, Object) From {
                {"ficha02_id", ficha.id}, {"referencia", item.referencia}, {"ean", item.ean},
                {"color_id", item.color_id}, {"size_id", item.size_id}, {"corview", item.cor}, {"tamanhoview", item.tamanho}})
        Next
    End Sub

    ''' <summary>INSERT of the given columns, each value a parameter; returns the new row's id.</summary>
    Private Function inserir(conn As NpgsqlConnection, tabela As String, campos As Dictionary(Of String, Object)) As Integer
        ' Each key is both a column name and a parameter name: keys {ean, size_id} give "(ean,
        ' size_id) VALUES (@ean, @size_id)".
        Using cmd As New NpgsqlCommand("INSERT INTO " & tabela & " (" & String.Join(", ", campos.Keys) & ") " &
                                       "VALUES (@" & String.Join(", @", campos.Keys) & ") RETURNING id", conn)
            For Each campo In campos
                cmd.Parameters.AddWithValue("@" & campo.Key, campo.Value)
            Next
            ' RETURNING id makes ExecuteScalar yield the new row's id.
            Return mCInt(cmd.ExecuteScalar())
        End Using
    End Function

End Class
