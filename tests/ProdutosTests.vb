Imports System.IO
Imports System.Reflection
Imports ClosedXML.Excel

''' <summary>The products forms that frmMenu opens: frmProdutos (with frmCadastrarProduto), frmProdutoSemCadastro and frmCatalogo.</summary>
Public Class ProdutosTests

    Private Sub Chamar(f As Form, handler As String, ParamArray args() As Object)
        ' Invokes a private instance handler by name through reflection. A misspelt name makes
        ' GetMethod return Nothing.
        f.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Sub

    Private Function Coluna(dtg As DataGridView, nome As String, Optional soVisiveis As Boolean = False) As String()
        ' The new row is always skipped, and hidden rows are kept unless soVisiveis is True. Null
        ' cells become "".
        Return dtg.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow AndAlso (r.Visible OrElse Not soVisiveis)).Select(Function(r) CStr(r.Cells(nome).Value & "")).ToArray()
    End Function

    ''' <summary>The menu's default instance logged in as user 1 (licensee 1; with licensee 2 too when given).</summary>
    Private Function Menu(Optional licenciado2 As Boolean = False) As frmMenu
        ' Resets user 1 to licensee 1 only before optionally linking licensee 2, so every call
        ' starts from the same links. Licensee 2 itself is inserted only if absent.
        Executar("DELETE FROM user_licensed WHERE user_id=1 AND licensed_id<>1")
        Executar("INSERT INTO licensed (id, name) VALUES (2, 'Outro Licenciado') ON CONFLICT (id) DO NOTHING")
        If licenciado2 Then Executar("INSERT INTO user_licensed (user_id, licensed_id) VALUES (1, 2)")
        Dim m = Padrao(Of frmMenu)()
        m.strUsuarioLogadoID = 1
        m.getLicenciados()
        Return m
    End Function

    Private Sub Produtos()
        Executar("DELETE FROM product")
        ' Licensee 1 has CAM01 with two SKUs and BON01 with one. Licensee 2 has its own CAM01 (EAN
        ' ...014) and MOC01, which licensee 1's views must not show.
        Executar("INSERT INTO product (licensed_id, reference, description, ean, color_id, size_id, data_entrega) VALUES " &
                 "(1,'CAM01','CAMISETA BASICA','7890000000011',1,1,'2025-03-10'), (1,'CAM01','CAMISETA BASICA','7890000000012',2,2,'2025-03-10'), " &
                 "(1,'BON01','BONE','7890000000013',1,5,NULL), (2,'CAM01','OUTRA','7890000000014',3,3,NULL), (2,'MOC01','MOCHILA','7890000000015',1,5,NULL)")
    End Sub

    ''' <summary>Opens CAM01 of licensee 1 from the product list, as a double click does.</summary>
    Private Function AbrirCam01(f As frmProdutos) As frmCadastrarProduto
        ' The row index is CAM01's position in the full column. It matches the grid index because
        ' Coluna drops only the new row, which comes last.
        Chamar(f, "dtgDados_CellDoubleClick", f.dtgDados, New DataGridViewCellEventArgs(0, Array.IndexOf(Coluna(f.dtgDados, "cReferencia"), "CAM01")))
        Return Padrao(Of frmCadastrarProduto)()
    End Function

    <Fact>
    Public Sub ListaProdutosDosLicenciadosPesquisaExportaEAbreComSkus()
        Produtos()
        Using caixas As New Caixas()
            Menu().abreConsultaProdutos()
            Dim f = Padrao(Of frmProdutos)()
            Try
                ' One row per reference, for licensee 1 only.
                Assert.Equal({"BON01", "CAM01"}, Coluna(f.dtgDados, "cReferencia"))

                ' Searching "camis" is expected to hide BON01 and keep CAM01, matching the
                ' upper-case description.
                f.txtPesquisa.Text = "camis"
                Assert.Equal({"CAM01"}, Coluna(f.dtgDados, "cReferencia", True))
                f.txtPesquisa.Text = ""

                Dim arquivo = Path.Combine(Application.StartupPath, "ExportacaoSIM.xlsx")
                ' The old file is deleted first, so the workbook read below must be the one just
                ' written. Referência heads column 2 and BON01 is the first data row.
                File.Delete(arquivo)
                f.btnExportar.PerformClick()
                Using wb As New XLWorkbook(arquivo)
                    Assert.Equal("Referência", wb.Worksheet(1).Cell(1, 2).GetString())
                    Assert.Equal("BON01", wb.Worksheet(1).Cell(2, 2).GetString())
                End Using

                ' Licensee 2's CAM01 SKU (EAN ...014) is not one of licensee 1's.
                Using cp = AbrirCam01(f)
                    Assert.Equal("CAMISETA BASICA", cp.txtDescricao.Text)
                    ' The delivery date is shown as dd/MM/yyyy, and the registration date is
                    ' expected to be today.
                    Assert.Equal("10/03/2025", cp.txtDataEntrega.Text)
                    Assert.Equal(Today.ToString("dd/MM/yyyy"), cp.txtDataCadastro.Text)
                    ' Pasting plain text (no comma-separated data) leaves the database rows as they are.
                    Clipboard.SetText("7890000000099")
                    Chamar(cp, "btnColarEan_Click", Nothing, EventArgs.Empty)
                    ' Only licensee 1's two EANs remain; the pasted value is not added.
                    Assert.Equal({"7890000000011", "7890000000012"}, Coluna(cp.dtgGrade, "ean").OrderBy(Function(x) x).ToArray())
                End Using
                Assert.DoesNotContain(caixas.Textos, Function(t) t.Contains("não pertencem"))
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExportarGravaPlanilhaDeUmaFolhaComOProduto()
        Produtos()
        Menu().abreConsultaProdutos()
        Dim f = Padrao(Of frmProdutos)()
        ' The product export goes to the desktop as Produtos.xlsx. Any old copy is removed so the
        ' check reads a fresh file.
        Dim arquivo = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Produtos.xlsx")
        If File.Exists(arquivo) Then File.Delete(arquivo)
        Try
            Using cp = AbrirCam01(f), caixas As New Caixas()
                cp.btnExportar.PerformClick()
            End Using
            Using wb As New XLWorkbook(arquivo)
                Assert.Equal(1, wb.Worksheets.Count)
                Dim ws = wb.Worksheet(1)
                ' Row 2 holds the licensee name, reference and description in columns 1, 2 and 4.
                ' EANs sit in column 17 on rows 2 and 3. Row 4 is empty, so licensee 2's CAM01 is
                ' not exported.
                Assert.Equal({"Licenciado Padrão", "CAM01", "CAMISETA BASICA"}, {ws.Cell(2, 1).GetString(), ws.Cell(2, 2).GetString(), ws.Cell(2, 4).GetString()})
                Assert.Equal({"7890000000011", "7890000000012"}, {ws.Cell(2, 17).GetString(), ws.Cell(3, 17).GetString()}.OrderBy(Function(x) x).ToArray())
                Assert.True(ws.Cell(4, 2).IsEmpty())
            End Using
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AnexosDaFichaFinalizadaMostraEBaixa()
        Produtos()
        Executar("DELETE FROM sim_fpa02_anexos; DELETE FROM sim_fpa02_produto; DELETE FROM sim_ficha_analise_produto_02; DELETE FROM produto_img_manual")
        ' Both sheets are finalised, but only 901 (CAM01) gets an attachment.
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, status, referencia) VALUES (901,1,4,2,'CAM01'), (902,1,4,2,'BON01')")
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean) VALUES (901,'CAM01','7890000000011'), (901,'CAM01','7890000000012'), (902,'BON01','7890000000013')")
        Using bmp As New System.Drawing.Bitmap(4, 3), ms As New MemoryStream()
            ' A 4x3 JPEG, so a preview width of 4 shows the stored bytes were loaded.
            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            Executar("INSERT INTO sim_fpa02_anexos (fpa02_id, nomearquivo, tipo, anexo) VALUES (901, 'CAM01_PRETO_1.JPG', 'JPG', @p0)", ms.ToArray())
        End Using
        Dim baixado = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "CAM01_PRETO_1.JPG")
        If File.Exists(baixado) Then File.Delete(baixado)

        Menu().abreConsultaProdutos()
        Dim f = Padrao(Of frmProdutos)()
        Try
            Using cp = AbrirCam01(f)
                Assert.Equal({"CAM01_PRETO_1.JPG"}, Coluna(cp.dtgAnexos, "nomeArquivo"))
                Assert.Equal(4, cp.pbxPreview.Image.Width)
                ' Clicking the baixar column on row 0 is expected to save the file to the desktop
                ' under its stored name.
                Chamar(cp, "dtgAnexos_CellClick", cp.dtgAnexos, New DataGridViewCellEventArgs(cp.baixar.Index, 0))
                Assert.True(File.Exists(baixado))
            End Using
            ' A finalised sheet without attachments gives no attachment line.
            Chamar(f, "dtgDados_CellDoubleClick", f.dtgDados, New DataGridViewCellEventArgs(0, 0))
            Using cp = Padrao(Of frmCadastrarProduto)()
                Assert.Equal("BON01", cp.txtReferencia.Text)
                Assert.Equal(0, cp.dtgAnexos.RowCount)
            End Using
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EnviarImagensPoeNoFtpCadaImagemDaReferenciaUmaVez()
        Produtos()
        Executar("DELETE FROM sim_fpa02_anexos; DELETE FROM sim_fpa02_produto; DELETE FROM sim_ficha_analise_produto_02; DELETE FROM produto_img_manual")
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, status, referencia) VALUES (901,1,4,2,'CAM01')")
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean) VALUES (901,'CAM01','7890000000011')")
        ' One manual image (3 pixels wide) and one sheet image (5); CAM01 has three product rows.
        For Each largura In {3, 5}
            Using bmp As New System.Drawing.Bitmap(largura, 2), ms As New MemoryStream()
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                ' Width 3 goes to produto_img_manual and width 5 to the sheet's attachments; the
                ' widths tell the sent files apart later.
                Executar(If(largura = 3, "INSERT INTO produto_img_manual (id, licensed_id, referencia, nomearquivo, anexo, extensao) VALUES (1, 1, 'CAM01', 'FRENTE.JPG', @p0, 'JPG')",
                            "INSERT INTO sim_fpa02_anexos (fpa02_id, nomearquivo, tipo, anexo) VALUES (901, 'CAM01_PRETO_1.JPG', 'JPG', @p0)"), ms.ToArray())
            End Using
        Next
        Dim cFTP As New CfgFTP
        ' Five existing files, CAM01-1 to CAM01-5, are placed in the official folder first. After
        ' sending, only CAM01-1 and CAM01-2 must be left.
        For k = 1 To 5
            EnviaFtp(cFTP.ftpFolderOficial, "CAM01-" & k & ".jpg")
        Next

        Menu().abreConsultaProdutos()
        Dim f = Padrao(Of frmProdutos)()
        Try
            ' The Caixas instance answers Yes to the confirmation question.
            Using caixas As New Caixas(DialogResult.Yes)
                Using cp = AbrirCam01(f)
                    Chamar(cp, "btnFTP_Click", Nothing, EventArgs.Empty)
                End Using
                ' BON01 has no image: nothing to send.
                Chamar(f, "dtgDados_CellDoubleClick", f.dtgDados, New DataGridViewCellEventArgs(0, 0))
                Using cp = Padrao(Of frmCadastrarProduto)()
                    Chamar(cp, "btnFTP_Click", Nothing, EventArgs.Empty)
                End Using
                ' Each send asks first. CAM01 succeeds, and BON01 reports that there is nothing to
                ' send.
                Assert.Equal({"Deseja enviar as imagens para o Omnichannel?", "Imagens enviadas com sucesso.", "Deseja enviar as imagens para o Omnichannel?", "Não há imagens para enviar."}, caixas.Textos)
            End Using
            ' Lists the official folder over FTP with the configured credentials. Entries are
            ' reduced to file names and filtered to CAM01-.
            Dim req = CType(Net.WebRequest.Create(cFTP.ftp & cFTP.ftpFolderOficial), Net.FtpWebRequest)
            req.Credentials = New Net.NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
            req.Method = Net.WebRequestMethods.Ftp.ListDirectory
            Using r As New StreamReader(req.GetResponse().GetResponseStream()), wc As New Net.WebClient With {.Credentials = req.Credentials}
                Assert.Equal({"CAM01-1.jpg", "CAM01-2.jpg"}, r.ReadToEnd().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(n) Path.GetFileName(n)).Where(Function(n) n.StartsWith("CAM01-")).OrderBy(Function(n) n).ToArray())
                ' CAM01-1 must be the manual image (width 3) and CAM01-2 the sheet image (width
                ' 5).
                Dim larguras = {1, 2}.Select(Function(k) System.Drawing.Image.FromStream(New MemoryStream(wc.DownloadData(cFTP.ftp & cFTP.ftpFolderOficial & "CAM01-" & k & ".jpg"))).Width)
                Assert.Equal({3, 5}, larguras)
            End Using
            ' Only licensee 1's two CAM01 rows are flagged as sent; licensee 2's row is not.
            Assert.Equal(2L, Escalar("SELECT COUNT(*) FROM product WHERE licensed_id=1 AND reference='CAM01' AND integradoftpomni"))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PedidosENotasListamOsEansSemCadastroNaJanelaDoMenu()
        Executar("DELETE FROM product; DELETE FROM order_item; DELETE FROM invoice_item")
        Executar("INSERT INTO product (licensed_id, reference, ean) VALUES (1,'REF1','7890000000001')")
        ' For licensee 1, EAN …001 is registered. Orders therefore leave 7891111111111 (orders 10
        ' and 11) and 7892222222222 (order 12, 730 days old). Order 13 belongs to licensee 2.
        Executar("INSERT INTO order_item (order_id, licensed_id, cnpj, codigo, emissiondate, producteanonclient) VALUES " &
                 "(10,1,'11222333000181','P10',current_date,'7890000000001'), (10,1,'11222333000181','P10',current_date,'7891111111111'), " &
                 "(11,1,'123.456.789-09','P11',current_date-30,'7891111111111'), (12,1,'11222333000181','P12',current_date-730,'7892222222222'), " &
                 "(13,2,'11222333000181','P13',current_date,'7893333333333')")
        Executar("INSERT INTO invoice_item (invoice_id, licensed_id, cnpj, numero, date, producteanonclient) VALUES " &
                 "(20,1,'11222333000181','NF20',current_date,'7894444444444'), (20,1,'11222333000181','NF20',current_date,'7890000000001'), " &
                 "(21,2,'11222333000181','NF21',current_date,'7895555555555')")
        Dim m = Menu()
        Try
            m.abrePedidosProdutosNaoCadastrados()
            Using f = Padrao(Of frmProdutoSemCadastro)()
                ' With a single licensee, the two-year-old EAN is still listed.
                Assert.Equal({"7891111111111", "7892222222222"}, Coluna(f.dtgEans, "cEan"))
                ' Selecting the first EAN fills the document grid with its two orders, P11 before
                ' P10. The 14-digit CNPJ is shown masked, and the CPF as stored.
                f.dtgEans.CurrentCell = f.dtgEans(0, 0)
                Assert.Equal({"P11", "P10"}, Coluna(f.dtgDocumentos, "cNumero"))
                Assert.Equal({"123.456.789-09", "11.222.333/0001-81"}, Coluna(f.dtgDocumentos, "cCnpj"))
            End Using

            m.abreNotasProdutosNaoCadastrados()
            Using f = Padrao(Of frmProdutoSemCadastro)()
                ' Invoice EAN …001 is registered and NF21 belongs to licensee 2, leaving only
                ' 7894444444444.
                Assert.Equal({"7894444444444"}, Coluna(f.dtgEans, "cEan"))
            End Using

            ' Several licensees: only the last 3 months, as the dashboard counts.
            Menu(True).abrePedidosProdutosNaoCadastrados()
            Using f = Padrao(Of frmProdutoSemCadastro)()
                ' 7892222222222 drops out at 730 days, and licensee 2's 7893333333333 comes in.
                Assert.Equal({"7891111111111", "7893333333333"}, Coluna(f.dtgEans, "cEan"))
            End Using
        Finally
            ' Called again to restore user 1 to licensee 1 only for the tests that follow.
            Menu()
        End Try
    End Sub

    <Fact>
    Public Sub CatalogoListaAsFichasFinalizadasComCapa()
        Executar("DELETE FROM sim_fpa02_anexos; DELETE FROM sim_fpa02_produto; DELETE FROM sim_ficha_analise_produto_02")
        ' Only licensee 1's finalised sheets are expected: CAM01 and BON01. MOC01 is at fase 3,
        ' and TEN01 belongs to licensee 2.
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, status, referencia, descricao, category_id, preco_sell_out) VALUES " &
                 "(901,1,4,2,'CAM01','CAMISETA',1,59.9), (902,1,4,2,'BON01','BONE',2,NULL), (903,1,3,1,'MOC01','MOCHILA',2,NULL), (904,2,4,2,'TEN01','TENIS',3,NULL)")
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) VALUES " &
                 "(901,'CAM01','7890000000011',1,1), (901,'CAM01','7890000000012',2,1), (901,'CAM01','7890000000013',2,2)")
        ' CAM01 gets two attachments, 3 pixels wide and then 5; the cover is expected to be the
        ' 3-pixel one.
        For Each largura In {3, 5}
            Using bmp As New System.Drawing.Bitmap(largura, 2), ms As New MemoryStream()
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                Executar("INSERT INTO sim_fpa02_anexos (fpa02_id, nomearquivo, tipo, anexo) VALUES (901, 'CAM01_PRETO_1.JPG', 'jpg', @p0)", ms.ToArray())
            End Using
        Next

        Using caixas As New Caixas()
            ' frmCatalogo is named in FecharForms, and its grid is read afterwards from the
            ' default instance.
            caixas.FecharForms.Add("frmCatalogo")
            Menu().abreCatalogo()
        End Using
        Using f = Padrao(Of frmCatalogo)()
            Assert.Equal({"BON01", "CAM01"}, Coluna(f.dtgCatalogo, "cReferencia"))
            Dim capas = f.dtgCatalogo.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.Cells("cCapa").Value, System.Drawing.Image).Width).ToArray()
            Assert.Equal({16, 3}, capas) ' Sem_Imagem is 16 pixels wide
            ' In CAM01's row (index 1), category 1 shows as VESTUARIO, colours 1 and 2 as PRETO,
            ' BRANCO, and sizes as P, M. The price is formatted N2 in the current culture.
            Assert.Equal({"VESTUARIO", "PRETO, BRANCO", "P, M", 59.9.ToString("N2")}, {"cCategoria", "cCores", "cTamanhos", "cPreco"}.Select(Function(c) f.dtgCatalogo(c, 1).Value & "").ToArray())
            ' One line per SKU, split on CrLf.
            Assert.Equal(3, Split(f.dtgCatalogo("cEans", 1).Value, vbCrLf).Length)
        End Using
    End Sub
End Class
