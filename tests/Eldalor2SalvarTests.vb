Imports System.IO
Imports System.Net
Imports System.Drawing
Imports System.Reflection

''' <summary>
''' frmELDALOR2 saving a sheet: the workflow buttons, e-mails, products, SEO, rating and "Fotos FTP"
''' (sheets 2000-2999; images on the FTP server, e-mail on the SMTP server of scripts/services.sh).
''' </summary>
Public Class Eldalor2SalvarTests

    Private ReadOnly cFTP As New CfgFTP
    Private Const Correio As String = "/var/lib/eldalor-smtp/Maildir/new"

    Public Sub New()
        ' xUnit builds a new instance for each test, so this cleanup runs before every test. It
        ' removes sheets 2000-2999 and their SKUs. It also removes any SKU whose EAN carries the
        ' 78920000 prefix, so the fixed EANs of the new-sheet test, which are saved under sheet
        ' 2001, never collide with a leftover row.
        Executar("DELETE FROM sim_ficha_analise_produto_02 WHERE id BETWEEN 2000 AND 2999; DELETE FROM sim_fpa02_produto WHERE ficha02_id BETWEEN 2000 AND 2999 OR ean LIKE '78920000%'")
        ' Generated products are removed by the same EAN prefix, so the product counts asserted
        ' later start from zero.
        Executar("DELETE FROM product WHERE ean LIKE '78920000%'")
    End Sub

    ''' <summary>A complete sheet (licensee 1, one image per colour is its rule) with two SKUs in AZUL.</summary>
    Private Sub InsereFicha(id As Integer, fase As Integer, Optional status As Integer = 1, Optional ncm As String = "61091000")
        ' Every header field is filled, so validation can only fail on what the caller leaves out.
        ' The two-argument If passes ncm when it is set and DBNull otherwise, so ncm:=Nothing
        ' stores a NULL NCM, which the workflow test relies on to get "NCM inválido.". The values
        ' bind positionally to @p0..@p4.
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, status, referencia, descricao, release, caracteristicas_produto, ncm, ipi, preco_sell_in, preco_sell_out, " &
                 "data_desenvolvimento, data_lancamento, origem, category_id, subcategory_id, type_id, department_id, measureunit_id, collection_id, funcionalidade_id, linha_id, division_id, garantia_id, data_envio_analise) " &
                 "VALUES (@p0, 1, @p1, @p2, @p3, 'Camiseta basica', 'Camiseta de algodao', 'Algodao', @p4, 5, 20, 40, '2025-01-10', '2025-03-01', 'BRASIL', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, now())",
                 id, fase, status, "REF" & id, If(ncm, CObj(DBNull.Value)))
        ' Both SKUs are colour 3, with sizes 1 and 2. The product assertions later expect exactly
        ' these ids.
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) VALUES (@p0, @p1, @p2, 3, 1), (@p0, @p1, @p3, 3, 2)",
                 id, "REF" & id, Ean(id, 1), Ean(id, 2))
    End Sub

    ''' <summary>EAN-13 of SKU n of a sheet, with its check digit: 78920000, id - 2000, n.</summary>
    Private Function Ean(id As Integer, n As Integer) As String
        ' The base is 12 digits as long as id is 2000-2999 (three digits after subtracting 2000)
        ' and n is 0-9. For example, id 2100 and n 1 give 789200001001.
        Dim base = "78920000" & (id - 2000).ToString("000") & n
        ' Digits at even positions weigh 1 and digits at odd positions weigh 3. For 789200001001
        ' the sum is 7+24+9+6+1+3 = 50.
        Dim soma = base.Select(Function(c, i) Val(c) * If(i Mod 2 = 0, 1, 3)).Sum()
        ' The outer Mod 10 turns a result of 10 into 0. So 50 gives check digit 0, and
        ' 789200000001 (sum 49) gives 1, making 7892000000011.
        Return base & (10 - soma Mod 10) Mod 10
    End Function

    ''' <summary>
    ''' Each call sends one FTP request to the server root plus pasta. The response lines are
    ''' reduced to bare file names, so ListDirectory results compare directly with names. DeleteFile
    ''' and MakeDirectory normally yield an empty array.
    ''' </summary>
    Private Function Ftp(pasta As String, metodo As String) As String()
        Dim req = CType(WebRequest.Create(cFTP.ftp & pasta), FtpWebRequest)
        req.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
        req.Method = metodo
        Try
            Using r As New StreamReader(req.GetResponse().GetResponseStream())
                ' Splitting on both CR and LF, and dropping empty entries, handles CRLF line ends.
                Return r.ReadToEnd().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(n) Path.GetFileName(n)).ToArray()
            End Using
        Catch ex As WebException
            ' Any FTP error returns an empty array. This lets LimpaFtp delete files that may not
            ' exist, and makes a missing folder list as empty (see the final-folder check for
            ' sheet 2400).
            Return {}
        End Try
    End Function

    ''' <summary>The sheet's image folders and published image on the FTP server, emptied (they are shared by every run).</summary>
    Private Sub LimpaFtp(id As Integer)
        ' Both the work folder and the final folder of the sheet are listed, and each file is
        ' deleted.
        For Each pasta In {cFTP.ftpFolderTmp, cFTP.ftpFolder}
            For Each nome In Ftp(pasta & id & "/", WebRequestMethods.Ftp.ListDirectory)
                Ftp(pasta & id & "/" & nome, WebRequestMethods.Ftp.DeleteFile)
            Next
        Next
        ' The published copy sits in the official folder, named without the sheet-id prefix.
        Ftp(cFTP.ftpFolderOficial & "REF" & id & "_AZUL_1.jpg", WebRequestMethods.Ftp.DeleteFile)
    End Sub

    Private Function Emails() As String()
        ' A missing mailbox counts as empty, so the before/after comparison still works for the
        ' first message ever delivered.
        Return If(Directory.Exists(Correio), Directory.GetFiles(Correio), {})
    End Function

    <Fact>
    Public Sub NovaSalvaCabecalhoSkusEImagens()
        ' Removing every sheet above 2000 and setting the serial to 2000 makes the next insert get
        ' id 2001 (PostgreSQL setval marks the value as used). The expected texts below depend on
        ' that.
        Executar("DELETE FROM sim_ficha_analise_produto_02 WHERE id > 2000")
        Executar("SELECT setval(pg_get_serial_sequence('sim_ficha_analise_produto_02','id'), 2000)")
        LimpaFtp(2001)
        ' The local image folder for sheet 2001 is cleared, so only the image written below is
        ' found.
        If Directory.Exists(cFTP.caminhoImagensEldalorCfg & "2001") Then Directory.Delete(cFTP.caminhoImagensEldalorCfg & "2001", True)
        Using cx As New Caixas()
            Dim menu = Padrao(Of frmMenu)()
            ' The form works as user 1, with licensee 1 as the only one in the list.
            menu.strUsuarioLogadoID = 1
            menu.listaLicenciados.Clear()
            menu.listaLicenciados.Add(1)
            menu.abreEldalorNova()
            Dim f = Padrao(Of frmELDALOR2)()
            Try
                f.txtReferencia.Text = "NOVA2001"
                f.txtDescricao.Text = "Camiseta nova"
                f.txtNCM.Text = "61091000"
                f.txtPrecoSellIn.Text = "20"
                f.cbxCategoria.SelectedIndex = f.cbxCategoria.FindStringExact("VESTUARIO")
                f.carregaSubCategoria("CAMISETA")
                f.cbxColecao.SelectedIndex = 0
                ' These two EANs equal Ean(2000, 1) and Ean(2000, 2), so they fall under the
                ' prefix the constructor clears.
                AdicionaSku(f, "PRETO", "P", "7892000000011")
                AdicionaSku(f, "PRETO", "M", "7892000000028")
                ' The image a user adds to slot 1 of PRETO, in the new sheet's folder (sheet 0).
                Jpg(Path.Combine(cFTP.caminhoImagensEldalorCfg & "0", "0_NOVA2001_PRETO_1.jpg"))

                ' Saving must assign id 2001. It must also rename the slot image from prefix 0 to
                ' prefix 2001.
                f.btnSalvarEldalor.PerformClick()

                Assert.Equal("ELDALOR 2001 salva com sucesso.", cx.Textos.Last())
                ' The pendencia is only "Atributo" here. Compare the sheet saved without an image,
                ' whose pendencia also lists Imagem.
                Assert.Equal("NOVA2001|Camiseta nova|1|1|1|1|2|20.00|Atributo", Escalar("SELECT concat_ws('|', referencia, descricao, fase, status, category_id, subcategory_id, collection_id, preco_sell_in, pendencia) FROM sim_ficha_analise_produto_02 WHERE id=2001"))
                Assert.Equal("7892000000011|NOVA2001|1|1,7892000000028|NOVA2001|1|2", Escalar("SELECT string_agg(concat_ws('|', ean, referencia, color_id, size_id), ',' ORDER BY ean) FROM sim_fpa02_produto WHERE ficha02_id=2001"))
                ' Exactly one audit row is written on the first save.
                Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM sim_ficha_analise_produto_02_aud WHERE id=2001"))
                ' A phase-1 sheet's image goes to the work folder, under the new id's prefix.
                Assert.Equal({"2001_NOVA2001_PRETO_1.jpg"}, Ftp(cFTP.ftpFolderTmp & "2001/", WebRequestMethods.Ftp.ListDirectory))
                Assert.Equal("2001_NOVA2001_PRETO_1.jpg", Escalar("SELECT nomearquivo FROM sim_fpa02_anexos WHERE fpa02_id=2001"))
                ' Reloaded as the saved sheet.
                Assert.Equal("2001", f.txtIDEldalor2.Text)
                ' Two rows prove the SKUs were read back from the database.
                Assert.Equal(2, f.dtgSKUs.RowCount)
                Assert.True(f.btnEnviarAnalise.Visible)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FluxoAnaliseAprovacaoFinalizacaoComEmailEProdutos()
        ' A NULL NCM makes the first send fail validation.
        InsereFicha(2100, 1, ncm:=Nothing)
        LimpaFtp(2100)
        ' The work folder is created before the upload, and the image is placed there, so the
        ' sheet already has its AZUL image when it is approved.
        Ftp(cFTP.ftpFolderTmp & "2100", WebRequestMethods.Ftp.MakeDirectory)
        Jpg(Path.Combine(Path.GetTempPath(), "2100_REF2100_AZUL_1.jpg"))
        My.Computer.Network.UploadFile(Path.Combine(Path.GetTempPath(), "2100_REF2100_AZUL_1.jpg"), cFTP.ftp & cFTP.ftpFolderTmp & "2100/2100_REF2100_AZUL_1.jpg", cFTP.ftpLogin, cFTP.ftpPass)
        Using cx As New Caixas()
            Dim f = AbreEldalor2(2100)
            Try
                ' validacoes stops a sheet with a missing field.
                f.btnEnviarAnalise.PerformClick()
                ' The message ends in a newline, and the phase must stay 1.
                Assert.Equal("NCM inválido." & vbNewLine, cx.Textos.Last())
                Assert.Equal(1, Escalar("SELECT fase FROM sim_ficha_analise_produto_02 WHERE id=2100"))

                f.txtNCM.Text = "61091000"
                ' This mailbox snapshot isolates the message sent by the next click.
                Dim antes = Emails()
                f.btnEnviarAnalise.PerformClick()
                ' concat_ws renders the boolean as t, so the whole row reads "2|1|t" only when
                ' data_envio_analise is within the last minute.
                Assert.Equal("2|1|t", Escalar("SELECT concat_ws('|', fase, status, data_envio_analise > now() - interval '1 minute') FROM sim_ficha_analise_produto_02 WHERE id=2100"))
                ' Single fails unless exactly one new message arrived.
                Dim email = File.ReadAllText(Emails().Except(antes).Single())
                Assert.Contains("To: analise@localhost", email)
                ' The body starts after the first blank line. The Base64 decoder skips the leading
                ' line breaks, and the decoded UTF-8 text must name the sheet.
                Assert.Contains("ID Eldalor: 2100", System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(email.Substring(email.IndexOf(vbLf & vbLf)))))

                f.btnEnviarAprovacao.PerformClick()
                Assert.Equal("3|1", Escalar("SELECT concat_ws('|', fase, status) FROM sim_ficha_analise_produto_02 WHERE id=2100"))

                f.btnAprovar.PerformClick()
                ' Approval moves the sheet to phase 4 with status 2.
                Assert.Equal("4|2", Escalar("SELECT concat_ws('|', fase, status) FROM sim_ficha_analise_produto_02 WHERE id=2100"))
                ' Both SKUs become products with colour 3, sizes 1 and 2, and category 1.
                Assert.Equal(Ean(2100, 1) & "|REF2100|3|1|1," & Ean(2100, 2) & "|REF2100|3|2|1", Escalar("SELECT string_agg(concat_ws('|', ean, reference, color_id, size_id, category_id), ',' ORDER BY ean) FROM product WHERE reference='REF2100'"))
                ' No SKU of the sheet may be left without its generated-product flag.
                Assert.Equal(0L, Escalar("SELECT COUNT(*) FROM sim_fpa02_produto WHERE ficha02_id=2100 AND NOT possuiprodutogerado"))
                ' The image moves to the final folder, and is published without the id prefix.
                Assert.Equal({"2100_REF2100_AZUL_1.jpg"}, Ftp(cFTP.ftpFolder & "2100/", WebRequestMethods.Ftp.ListDirectory))
                Assert.Contains("REF2100_AZUL_1.jpg", Ftp(cFTP.ftpFolderOficial, WebRequestMethods.Ftp.ListDirectory))
                Assert.Equal("ELDALOR 2100 salva com sucesso.", cx.Textos.Last())
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CorrecaoEReprovacaoMudamAFase()
        InsereFicha(2110, 2)
        InsereFicha(2111, 3)
        Using cx As New Caixas()
            ' Each tuple holds the sheet id, the button name, and the phase expected after the
            ' click.
            For Each caso In {(2110, "btnEnviarCorrecao", 5), (2111, "btnReprovar", 6)}
                Dim f = AbreEldalor2(caso.Item1)
                Try
                    ' Find searches nested containers. Single fails unless exactly one control has
                    ' that name.
                    CType(f.Controls.Find(caso.Item2, True).Single(), Button).PerformClick()
                    Assert.Equal(caso.Item3, Escalar("SELECT fase FROM sim_ficha_analise_produto_02 WHERE id=@p0", caso.Item1))
                Finally
                    f.Dispose()
                End Try
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FinalizarInclusaoEForcarEnvioGeramProdutos()
        InsereFicha(2200, 4, 2)
        InsereFicha(2201, 7, 2)
        ' Flags say generated, but the products are missing: "Forçar Envio SIM" resets and generates.
        Executar("UPDATE sim_fpa02_produto SET possuiprodutogerado=true WHERE ficha02_id=2201")
        LimpaFtp(2200)
        Using cx As New Caixas()
            ' A finalised sheet takes a new SKU: saving puts it in phase 7 (Em Inclusão).
            Dim f = AbreEldalor2(2200)
            Try
                ' A finalised sheet must still accept an EAN, a colour and a size.
                Assert.False(f.txtEan.ReadOnly)
                Assert.True(f.cbxCor.Enabled And f.cbxTamanho.Enabled)
                ' Ean(2200, 3) is a third EAN with a valid check digit under the test prefix.
                AdicionaSku(f, "AZUL", "G", Ean(2200, 3))
                f.btnSalvarEldalor.PerformClick()
                ' The new SKU puts the sheet in phase 7, and status stays 2.
                Assert.Equal("7|2", Escalar("SELECT concat_ws('|', fase, status) FROM sim_ficha_analise_produto_02 WHERE id=2200"))
                Assert.Equal(3L, Escalar("SELECT COUNT(*) FROM sim_fpa02_produto WHERE ficha02_id=2200"))
            Finally
                f.Dispose()
            End Try

            f = AbreEldalor2(2200)
            Try
                ' The local image for AZUL is written before the click that finishes the
                ' inclusion.
                Jpg(Path.Combine(Path.GetTempPath(), "2200", "2200_REF2200_AZUL_1.jpg"))
                Assert.True(f.btnInclusao.Visible)
                f.btnInclusao.PerformClick()
                ' Finishing the inclusion returns the sheet to phase 4.
                Assert.Equal("4|2", Escalar("SELECT concat_ws('|', fase, status) FROM sim_ficha_analise_produto_02 WHERE id=2200"))
                ' All three products take the licensee and the NCM from the sheet header.
                Assert.Equal(3L, Escalar("SELECT COUNT(*) FROM product WHERE reference='REF2200' AND licensed_id=1 AND ncm='61091000'"))
                ' The SKU added as G is stored with size id 3.
                Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM product WHERE ean=@p0 AND size_id=3", Ean(2200, 3)))
                Assert.Equal({"2200_REF2200_AZUL_1.jpg"}, Ftp(cFTP.ftpFolder & "2200/", WebRequestMethods.Ftp.ListDirectory))
                Assert.Contains("REF2200_AZUL_1.jpg", Ftp(cFTP.ftpFolderOficial, WebRequestMethods.Ftp.ListDirectory))
            Finally
                f.Dispose()
            End Try

            f = AbreEldalor2(2201)
            Try
                ' The SKU tab is selected before the button is clicked.
                f.TabControl1.SelectedTab = f.tpgSKU
                f.btnForcarIntegracaoProdutos.PerformClick()
                Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM product WHERE reference='REF2201'"))
                ' The second click must not add products, so the count stays 2.
                f.btnForcarIntegracaoProdutos.PerformClick()
                Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM product WHERE reference='REF2201'"))
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SeoClassificacaoESolicitacaoDeAlteracaoSaoGravados()
        InsereFicha(2300, 4, 2)
        ' Every confirmation on this form is answered Yes.
        Using cx As New Caixas(DialogResult.Yes)
            Dim f = AbreEldalor2(2300)
            Try
                f.TabControl1.SelectedTab = f.tpgVitrine
                f.txtPalavrasChave.Text = "bonecos e bonecas, vinil"
                f.btnGerarSEO.PerformClick()
                ' The keywords come back with the spaces after commas removed, and more terms
                ' follow them.
                Assert.StartsWith("bonecos e bonecas,vinil,", f.txtPalavrasChave.Text)
                f.btnSalvarSEO.PerformClick()
                ' Exactly these two messages must appear, in this order.
                Assert.Equal({"Dados de SEO gerados com sucesso!", "SEO Salvo com sucesso."}, cx.Textos)
                Assert.Contains("ref2300", Escalar("SELECT palavras_chave FROM sim_ficha_analise_produto_02 WHERE id=2300"))
                Assert.Equal(f.txtNomeComplementar.Text, Escalar("SELECT nome_complemento FROM sim_ficha_analise_produto_02 WHERE id=2300"))

                ' A star opens the rating dialog; the analyst picks four stars, writes and saves.
                Dim relogio As New Timer With {.Interval = 50}
                AddHandler relogio.Tick, Sub()
                                             For Each d In Application.OpenForms.OfType(Of frmClassificarEldalor)().Where(Function(x) x.Visible).ToList()
                                                 relogio.Stop()
                                                 ' The private star handler is called with star 4 as
                                                 ' the sender, which sets the grade to 4.
                                                 GetType(frmClassificarEldalor).GetMethod("pbxEstrela_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, {d.pbxEstrela4, EventArgs.Empty})
                                                 d.txtObservacao.Text = "Boa ficha"
                                                 d.btnSalvar.PerformClick()
                                             Next
                                         End Sub
                relogio.Start()
                ' The sheet's star handler is called with star 2 as the sender, but the stored
                ' grade comes from the dialog (4).
                GetType(frmELDALOR2).GetMethod("pbxEstrela1_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.pbxEstrela2, EventArgs.Empty})
                Assert.Equal("4|Boa ficha", Escalar("SELECT concat_ws('|', classificacao_nota, classificacao_observacao) FROM sim_ficha_analise_produto_02 WHERE id=2300"))
                ' Star 5's Tag holds the grade and the note separated by two bars.
                Assert.Equal("4||Boa ficha", f.pbxEstrela5.Tag)

                f.btnSolicitarAlteracao.PerformClick()
                ' Requesting a change sets alterar_finalizada to 1 and hides the button.
                Assert.Equal(1, Escalar("SELECT alterar_finalizada FROM sim_ficha_analise_produto_02 WHERE id=2300"))
                Assert.False(f.btnSolicitarAlteracao.Visible)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DeParaDoSkuSemTamanhoNaListaGravaACor()
        ' The ERP's size XGG is not among the licensee's sizes, so the SKU's size cell stays empty.
        InsereFicha(2500, 1)
        ' Size 2500 exists in the database, but it is not among the licensee's sizes.
        Executar("INSERT INTO size (id, name, active) VALUES (2500, 'XGG', true) ON CONFLICT (id) DO NOTHING")
        ' SKU 1 points at size 2500 and carries the ERP codes AZ and EXTRA.
        Executar("UPDATE sim_fpa02_produto SET size_id=2500, corview='AZ', tamanhoview='EXTRA' WHERE ean=@p0", Ean(2500, 1))
        ' The mapping table starts with no entry for these codes.
        Executar("DELETE FROM sim_fpa_de_para WHERE de IN ('AZ', 'EXTRA')")
        Using cx As New Caixas()
            Dim f = AbreEldalor2(2500)
            Try
                ' At least one grid row has an empty size cell.
                Assert.Contains(f.dtgSKUs.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells(f.cTamanho.Index).Value Is Nothing)
                f.btnSalvarEldalor.PerformClick()
                ' After saving, only a colour mapping from AZ to AZUL exists, and none exists for
                ' EXTRA.
                Assert.Equal("COR|AZUL", Escalar("SELECT string_agg(campo || '|' || para, ',') FROM sim_fpa_de_para WHERE de IN ('AZ', 'EXTRA')"))
                ' The sheet has no image, so Imagem joins the pendencia.
                Assert.Equal("Atributo/Imagem", Escalar("SELECT pendencia FROM sim_ficha_analise_produto_02 WHERE id=2500"))
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FotosFtpEnviaParaAPastaDaFase()
        ' Sheet 2400 is still in development, and sheet 2401 is finalised.
        InsereFicha(2400, 1)
        InsereFicha(2401, 4, 2)
        LimpaFtp(2400)
        LimpaFtp(2401)
        Using cx As New Caixas()
            For Each id In {2400, 2401}
                Dim f = AbreEldalor2(id)
                Try
                    ' The local image sits in a temp folder named after the sheet id.
                    Jpg(Path.Combine(Path.GetTempPath(), id.ToString(), id & "_REF" & id & "_AZUL_1.jpg"))
                    f.btnAtualizarFotos.PerformClick()
                Finally
                    f.Dispose()
                End Try
            Next
            ' Neither upload may show a message box.
            Assert.Empty(cx.Textos)
        End Using
        ' Work folder in development, final and published folders once finished.
        Assert.Equal({"2400_REF2400_AZUL_1.jpg"}, Ftp(cFTP.ftpFolderTmp & "2400/", WebRequestMethods.Ftp.ListDirectory))
        ' The final folder of the phase-1 sheet stays missing or empty.
        Assert.Empty(Ftp(cFTP.ftpFolder & "2400/", WebRequestMethods.Ftp.ListDirectory))
        Assert.Equal({"2401_REF2401_AZUL_1.jpg"}, Ftp(cFTP.ftpFolder & "2401/", WebRequestMethods.Ftp.ListDirectory))
        Assert.Contains("REF2401_AZUL_1.jpg", Ftp(cFTP.ftpFolderOficial, WebRequestMethods.Ftp.ListDirectory))
        ' Only the finalised sheet records one attachment row.
        Assert.Equal(1L, Escalar("SELECT COUNT(*) FROM sim_fpa02_anexos WHERE fpa02_id=2401"))
    End Sub
End Class
