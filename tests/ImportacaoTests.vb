Imports ClosedXML.Excel

''' <summary>The "Importar" tiles: products (frmImportacaoEldalor) and prices (frmImportacaoPreco).</summary>
Public Class ImportacaoTests

    ''' <summary>Writes an .xlsx whose first row is the header and returns its path.</summary>
    Private Function Planilha(ParamArray linhas As String()()) As String
        ' A GUID file name in the temp folder keeps each test's workbook apart from the others,
        ' and the caller owns the file it gets back.
        Dim caminho = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        Using wb As New XLWorkbook()
            Dim ws = wb.AddWorksheet("Planilha1")
            For i = 0 To linhas.Length - 1
                For j = 0 To linhas(i).Length - 1
                    ' Cells are 1-based, so linhas(0) lands in row 1 as the header. Every value is
                    ' written as text, so EANs and prices such as "1.234,56" reach the import as
                    ' strings.
                    ws.Cell(i + 1, j + 1).Value = linhas(i)(j)
                Next
            Next
            wb.SaveAs(caminho)
        End Using
        Return caminho
    End Function

    ''' <summary>Opens the form as the menu's tile does for a user of licensee 1.</summary>
    Private Function Abrir(Of T As Form)(tile As Action(Of frmMenu)) As T
        ' The tile opens the form, then the menu is disposed before the form is fetched through
        ' Padrao. So the form opened by the tile must outlive the menu. Licensee 1 is added by
        ' hand because getLicenciados is not called here.
        Using menu As New frmMenu()
            menu.listaLicenciados.Add(1)
            tile(menu)
        End Using
        Return Padrao(Of T)()
    End Function

    Private Function ImportarProdutos(arquivo As String) As frmImportacaoEldalor
        Dim f = Abrir(Of frmImportacaoEldalor)(Sub(m) m.abreImportacaoEldalor())
        ' The path is typed into the box before the click, as a user would do it. The form is
        ' returned still open, and each caller closes it.
        f.txtArquivo.Text = arquivo
        f.btnImportar.PerformClick()
        Return f
    End Function

    Private Function ImportarPrecos(arquivo As String) As frmImportacaoPreco
        Dim f = Abrir(Of frmImportacaoPreco)(Sub(m) m.abreImportacaoPreco())
        f.txtArquivo.Text = arquivo
        f.btnImportar.PerformClick()
        Return f
    End Function

    Private Sub LimparFichas()
        ' Clears the sheets, their SKUs, the de/para mappings and product, so each test sees only
        ' the rows it inserts.
        Executar("DELETE FROM sim_fpa02_produto; DELETE FROM sim_ficha_analise_produto_02; DELETE FROM sim_fpa_de_para; DELETE FROM product")
    End Sub

    <Fact>
    Public Sub DuasReferenciasViramDuasFichasComSeusSkusEDePara()
        LimparFichas()
        ' Licensee 1 has mappings only for category CAMISETAS and colour PRT. Bones and BRANCA
        ' have none, and their ids are expected to be 0.
        Executar("INSERT INTO sim_fpa_de_para (licensed_id, campo, de, para) VALUES (1,'CATEGORIA','CAMISETAS','VESTUARIO'),(1,'COR','PRT','PRETO')")
        ' ref-a and REF-A fold into one sheet REF-A, so three data rows make two sheets. prt is
        ' expected to match the PRT mapping too, so the lookups ignore case.
        Dim arquivo = Planilha({"REFERENCIA", "NOME", "CATEGORIA", "COR", "TAMANHO", "EAN"},
                               {"ref-a", "Camiseta A", "Camisetas", "PRT", "P", "7891000000014"},
                               {"REF-A", "Camiseta A", "Camisetas", "BRANCA", "M", "7891000000021"},
                               {"REF-B", "Bone B", "Bones", "prt", "UNICO", "7891000000038"})
        Using caixas As New Caixas()
            ImportarProdutos(arquivo).Close()
            ' A single message box reports the two sheets.
            Assert.Equal({"2 ELDALOR(s) importada(s)."}, caixas.Textos.ToArray())
        End Using

        ' Each sheet is expected to carry the upper-cased reference, licensee 1, fase 1 and the
        ' description. category_id is 1 where CAMISETAS was mapped and 0 for Bones, while
        ' categoriaview keeps the text from the workbook.
        Assert.Equal("REF-A|1|1|Camiseta A|1|Camisetas;REF-B|1|1|Bone B|0|Bones",
                     Escalar("SELECT string_agg(referencia||'|'||licensed_id||'|'||fase||'|'||descricao||'|'||category_id||'|'||categoriaview, ';' ORDER BY referencia) FROM sim_ficha_analise_produto_02"))
        ' SKUs join their sheet by id and reference. color_id is 1 for both PRT and prt and 0 for
        ' BRANCA, while corview and tamanhoview keep the workbook's spelling.
        Assert.Equal("REF-A|7891000000014|1|PRT|P;REF-A|7891000000021|0|BRANCA|M;REF-B|7891000000038|1|prt|UNICO",
                     Escalar("SELECT string_agg(f.referencia||'|'||p.ean||'|'||p.color_id||'|'||p.corview||'|'||p.tamanhoview, ';' ORDER BY p.ean) " &
                             "FROM sim_fpa02_produto p JOIN sim_ficha_analise_produto_02 f ON f.id=p.ficha02_id AND f.referencia=p.referencia"))
    End Sub

    <Fact>
    Public Sub LinhasRuinsSaoListadasENaoImportadas()
        LimparFichas()
        ' A registered product with EAN ...045 under another reference makes the fourth data row
        ' clash.
        Executar("INSERT INTO product (licensed_id, reference, ean) VALUES (1,'OUTRA','7891000000045')")
        ' The header is workbook row 1, so the messages number the data rows 2 to 6. Row 2 is the
        ' only good one. Row 3's EAN differs from row 2's only in its last digit and is expected
        ' to be rejected as invalid. Row 6 repeats row 2's EAN.
        Dim arquivo = Planilha({"EAN", "REFERENCIA"},
                               {"7891000000052", "REF-C"},
                               {"7891000000053", "REF-C"},
                               {"7891000000045", "REF-C"},
                               {"7891000000069", ""},
                               {"7891000000052", "REF-D"})
        Dim f As frmImportacaoEldalor
        Using caixas As New Caixas()
            f = ImportarProdutos(arquivo)
            ' Both counts come in one message, joined by CrLf: one sheet imported and four rows
            ' refused.
            Assert.Equal({"1 ELDALOR(s) importada(s)." & vbCrLf & "4 linha(s) não importada(s)."}, caixas.Textos.ToArray())
        End Using

        Assert.Equal({"Linha 3: EAN 7891000000053 inválido.", "Linha 4: EAN 7891000000045 já cadastrado.",
                      "Linha 5: referência não informada.", "Linha 6: EAN 7891000000052 repetido na planilha."},
                     f.lstErros.Items.Cast(Of String).ToArray())
        ' Only the row-2 SKU reaches the database.
        Assert.Equal("REF-C|7891000000052", Escalar("SELECT string_agg(referencia||'|'||ean, ';') FROM sim_fpa02_produto"))
        f.Close()
    End Sub

    Private Sub LimparPrecos()
        ' Price table 1 is kept because the imports below write into it; every other table goes,
        ' with all items and audit rows.
        Executar("DELETE FROM sim_tabela_preco_itens; DELETE FROM sim_tabela_preco_itens_aud; DELETE FROM sim_tabela_preco WHERE id<>1")
    End Sub

    <Fact>
    Public Sub PrecosAlteradosSaoGravadosComAuditoriaEmOrdem()
        LimparPrecos()
        Executar("INSERT INTO sim_tabela_preco_itens (sim_tabela_id, sim_product_integrationid, sim_preco_sell_in, sim_preco_sell_out) VALUES (1,'7891000000014',10,20),(1,'REF-B',5,8)")
        ' REF-B already has audit revision 1, so its change must become revision 2.
        Executar("INSERT INTO sim_tabela_preco_itens_aud (rev, sim_tabela_id, sim_product_integrationid, sim_preco_sell_in, sim_preco_sell_out) VALUES (1,1,'REF-B',5,8)")
        ' The EAN …014 row is expected to leave the stored 10/20 as it is and add no audit row.
        ' The empty-EAN row is expected to match REF-B through its upper-cased reference. Rows 021
        ' and 038 become new items. "1.234,56" is expected as 1234.56 (dot for grouping, comma for
        ' decimals) and "6,50" as 6.50.
        Dim arquivo = Planilha({"EAN", "REFERENCIA", "PRECO_SELL_IN", "PRECO_SELL_OUT"},
                               {"7891000000014", "REF-A", "10,00", "20.01"},
                               {"", "ref-b", "6,50", "8"},
                               {"7891000000021", "REF-A", "30", "40"},
                               {"7891000000038", "REF-C", "1.234,56", "50"})
        Dim f As frmImportacaoPreco
        Using caixas As New Caixas()
            f = ImportarPrecos(arquivo)
            ' The 3 counts REF-B, 021 and 038; the unchanged row is not included.
            Assert.Equal({"3 preço(s) atualizado(s)."}, caixas.Textos.ToArray())
        End Using

        ' The grid shows all four workbook rows, changed or not.
        Assert.Equal(4, f.dtgItens.RowCount)
        Assert.Equal("7891000000014|10.00|20.00;7891000000021|30.00|40.00;7891000000038|1234.56|50.00;REF-B|6.50|8.00",
                     Escalar("SELECT string_agg(sim_product_integrationid||'|'||sim_preco_sell_in||'|'||sim_preco_sell_out, ';' ORDER BY sim_product_integrationid) FROM sim_tabela_preco_itens WHERE sim_tabela_id=1"))
        ' Audit rows are ordered by key, then revision. The new items get rev 1 at their price,
        ' and REF-B keeps rev 1 at 5.00 and gains rev 2 at 6.50.
        Assert.Equal("7891000000021|1|30.00;7891000000038|1|1234.56;REF-B|1|5.00;REF-B|2|6.50",
                     Escalar("SELECT string_agg(sim_product_integrationid||'|'||rev||'|'||sim_preco_sell_in, ';' ORDER BY sim_product_integrationid, rev) FROM sim_tabela_preco_itens_aud"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ItemEmOutraTabelaAtivaEListado()
        LimparPrecos()
        ' An active table of licensee 2 already holds EAN ...038.
        Executar("INSERT INTO sim_tabela_preco (id, sim_nome, sim_active, sim_licensed_id) VALUES (50,'OUTRA TABELA',true,2)")
        Executar("INSERT INTO sim_tabela_preco_itens (sim_tabela_id, sim_product_integrationid) VALUES (50,'7891000000038')")
        Dim arquivo = Planilha({"EAN", "PRECO_SELL_IN", "PRECO_SELL_OUT"}, {"7891000000038", "1", "2"})
        Dim f As frmImportacaoPreco
        Using caixas As New Caixas()
            f = ImportarPrecos(arquivo)
        End Using

        ' Workbook row 2 is refused with the other table's name, and table 1 receives nothing.
        Assert.Equal({"Linha 2: 7891000000038 já está na tabela ativa OUTRA TABELA."}, f.lstErros.Items.Cast(Of String).ToArray())
        Assert.Equal(0L, Escalar("SELECT COUNT(*) FROM sim_tabela_preco_itens WHERE sim_tabela_id=1"))
        f.Close()
    End Sub

    <Fact>
    Public Sub FiltroDaGradeDeItensAceitaPrecoVazio()
        LimparPrecos()
        ' REF-A's sell-in price is NULL and REF-B's is 10.
        Executar("INSERT INTO sim_tabela_preco_itens (sim_tabela_id, sim_product_integrationid, sim_preco_sell_in) VALUES (1,'REF-A',NULL),(1,'REF-B',10)")
        Dim f = Abrir(Of frmImportacaoPreco)(Sub(m) m.abreImportacaoPreco())
        ' Filtering column 1 by an empty value is expected to show only the NULL-price row. The
        ' expected array assumes the grid lists REF-A first.
        FiltraValorCelula(f.dtgItens, "", 1)
        Assert.Equal({True, False}, f.dtgItens.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Visible).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub FuncaoTabelaPrecoEanAbreUmaPendenciaPorLicenciadoSemPendenciaAberta()
        Executar("DELETE FROM sim_pendencias; DELETE FROM sim_tabela_preco_ean; DELETE FROM sim_funcoes")
        ' Registers the TabelaPrecoEan function, stamped with the current time, in the table
        ' verificaFuncoes reads.
        Executar("INSERT INTO sim_funcoes (sim_funcao, modificationdate) VALUES ('TabelaPrecoEan', @p0)", Now)
        ' Licensee 1 has two price-EAN rows and licensee 2 has one. A closed pendency
        ' (sim_databaixa set) already exists for licensee 1.
        Executar("INSERT INTO sim_tabela_preco_ean (sim_licensed_id) VALUES (1),(1),(2)")
        Executar("INSERT INTO sim_pendencias (id, sim_tipo, sim_referencia, sim_databaixa) VALUES (5,'TABELA PREÇO','1-Licenciado Padrão',current_date)")
        Using c = ConexaoDB.GetConnection()
            c.Open()
            ' The second call must add nothing; otherwise the aggregate below would repeat a
            ' reference.
            verificaFuncoes(c)
            verificaFuncoes(c)
        End Using
        ' Exactly one open pendency is expected per licensee, each with responsaveis 7 and a
        ' deadline three days ahead. Licensee 1's closed pendency does not prevent a new one, and
        ' its two rows still give only one.
        Assert.Equal("1-Licenciado Padrão|7;2-Licenciado Filial|7",
                     Escalar("SELECT string_agg(sim_referencia||'|'||sim_responsaveis, ';' ORDER BY sim_referencia) FROM sim_pendencias WHERE sim_databaixa IS NULL AND sim_prazo=current_date+3"))
    End Sub
End Class
