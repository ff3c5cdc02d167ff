Imports System.IO
Imports System.Net
Imports System.Drawing

''' <summary>
''' frmELDALOR2 opened as the program opens it: a new sheet from the menu's "Nova ELDALOR 2", an
''' existing one with idEldalor2 set before Show (sheets 1000-1999; images on the FTP server).
''' </summary>
Public Class Eldalor2AbrirTests

    ''' <summary>
    ''' Gives the FTP address, login and folders that EnviaFtp and the folder names below use.
    ''' </summary>
    Private ReadOnly cFTP As New CfgFTP

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this clears sheets 1000-1999 and SKUs whose
    ''' EAN starts with 789100000 before every test, and the fixed ids and EANs below never collide.
    ''' </summary>
    Public Sub New()
        Executar("DELETE FROM sim_ficha_analise_produto_02 WHERE id BETWEEN 1000 AND 1999; DELETE FROM sim_fpa02_produto WHERE ficha02_id BETWEEN 1000 AND 1999 OR ean LIKE '789100000%'")
        Executar("DELETE FROM sim_ficha_analise_produto_01 WHERE id BETWEEN 1000 AND 1999")
    End Sub

    ''' <summary>The menu's tile "Nova ELDALOR 2" (abreEldalorNova), answering the form's boxes.</summary>
    Private Function AbreNova() As frmELDALOR2
        ' The default frmMenu instance, with its licensee list reset to licensee 1 alone before
        ' the tile's method runs.
        Dim menu = Padrao(Of frmMenu)()
        menu.strUsuarioLogadoID = 1
        menu.listaLicenciados.Clear()
        menu.listaLicenciados.Add(1)
        menu.abreEldalorNova()
        Return Padrao(Of frmELDALOR2)()
    End Function

    <Fact>
    Public Sub NovaAbreEmFase1ComAsListasDoLicenciado()
        ' Sheet 1001 is finalised (fase 4, status 2) and 1002 is still in development; only 1001
        ' is expected in the ELDALOR 1 list below.
        Executar("DELETE FROM sim_ficha_analise_produto_01; INSERT INTO sim_ficha_analise_produto_01 (id, licensed_id, fase, status) VALUES (1001,1,4,2),(1002,1,1,1)")
        Using cx As New Caixas()
            Dim f = AbreNova()
            Try
                ' Opening a new sheet must raise no message box.
                Assert.Empty(cx.Textos)
                Assert.Equal("1-DESENVOLVIMENTO", f.cbxFase.Text)
                Assert.Equal("Licenciado Padrão", f.txtLicenciado.Text)
                Assert.Equal({"1001"}, f.cbxEldalor1.Items.Cast(Of String).ToArray())
                Assert.Equal({"ACESSORIOS", "CALCADOS", "VESTUARIO"}, f.cbxCategoria.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
                Assert.Equal({"", "AZUL", "BRANCO", "PRETO", "VERMELHO"}, f.cbxCor.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
                Assert.Equal(4, f.cbxDepartamento.Items.Count)
                Assert.True(f.btnSalvarEldalor.Visible)
                Assert.False(f.btnEnviarAnalise.Visible)
                Assert.Equal(Color.FromArgb(255, 193, 179), f.txtReferencia.BackColor)

                ' Leaving the category fills the empty dimensions with its defaults.
                f.cbxCategoria.SelectedIndex = f.cbxCategoria.FindStringExact("VESTUARIO")
                ' The form has no focus, so Leave is raised by calling the protected OnLeave
                ' through reflection; for VESTUARIO, the empty height, width, length and weight
                ' become 3.00, 30.00, 40.00 and 0.300.
                GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.cbxCategoria, {EventArgs.Empty})
                Assert.Equal({"3.00", "30.00", "40.00", "0.300"}, {f.txtAltura.Text, f.txtLargura.Text, f.txtComprimento.Text, f.txtPeso.Text})
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExistenteMostraSeusCamposESkus()
        ' The category, subcategory, type and department ids are expected to show as VESTUARIO,
        ' CAMISETA, MANGA LONGA and FEMININO through the test database's lookup tables.
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, referencia, descricao, ncm, category_id, subcategory_id, type_id, department_id, data_lancamento, aprovado_analise, obs_analise, categoriaview) " &
                 "VALUES (1101, 1, 1, 'REF1101', 'Camiseta teste', '61091000', 1, 1, 2, 2, '2025-03-04', true, 'ok', 'CAMISAS')")
        ' By the grid check below, colour 3 reads AZUL and 1 reads PRETO, and size 2 reads M and 3
        ' reads G.
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) VALUES (1101,'REF1101','7891000000011',3,2),(1101,'REF1101','7891000000028',1,3)")
        Using cx As New Caixas()
            Dim f = AbreEldalor2(1101)
            Try
                Assert.Equal("1101", f.txtIDEldalor2.Text)
                Assert.Equal("1-DESENVOLVIMENTO", f.cbxFase.Text)
                Assert.Equal("REF1101", f.txtReferencia.Text)
                Assert.Equal("Camiseta teste", f.txtDescricao.Text)
                Assert.Equal("VESTUARIO", f.cbxCategoria.Text)
                Assert.Equal("CAMISETA", f.cbxSubCategoria.Text)
                Assert.Equal("MANGA LONGA", f.cbxTipo.Text)
                Assert.Equal("FEMININO", f.cbxDepartamento.Text)
                Assert.Equal(New Date(2025, 3, 4), f.dtpLancamento.Value.Date)
                Assert.Equal("SIM", f.cbxAprovadoAnalise.Text)
                ' categoriaview is set on this sheet and tipoview is not, so only the first view
                ' box is expected to be visible.
                Assert.True(f.txtCategoriaView.Visible)
                Assert.False(f.txtTipoView.Visible)
                Assert.Equal({"7891000000011|AZUL|M", "7891000000028|PRETO|G"},
                             f.dtgSKUs.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(f.cEan.Index).Value & "|" & r.Cells(f.cCor.Index).Value.ToString() & "|" & r.Cells(f.cTamanho.Index).Value.ToString()).ToArray())
                ' The colour tiles, rebuilt as the images arrive: one tile and one label per colour.
                Assert.Equal({"lbl1", "lbl2", "pbx1", "pbx2"}, f.pnlImagens.Controls.Cast(Of Control).Select(Function(c) c.Name).OrderBy(Function(n) n).ToArray())
                Assert.True(f.btnEnviarAnalise.Visible)
                Assert.True(f.txtReferencia.Enabled)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ImagensChegamDoFtpNaPastaLocal()
        ' 1201 is in development and 1202 is finalised, so their images are expected from the
        ' temporary and the final FTP folders respectively.
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, referencia) VALUES (1201, 1, 1, 'REF1201'), (1202, 1, 4, 'REF1202')")
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) VALUES (1201,'REF1201','7891000000035',3,2),(1202,'REF1202','7891000000042',4,2)")
        ' The names follow sheet_reference_colour_slot, so this file is slot 1 of colour AZUL and
        ' the one on the next line is slot 2 of VERMELHO.
        EnviaFtp(cFTP.ftpFolderTmp & "1201/", "1201_REF1201_AZUL_1.jpg")
        EnviaFtp(cFTP.ftpFolder & "1202/", "1202_REF1202_VERMELHO_2.jpg")
        Using cx As New Caixas()
            Dim f = AbreEldalor2(1201)
            Try
                ' The download lands in a folder named after the sheet id under the temp path.
                Assert.True(File.Exists(Path.Combine(Path.GetTempPath(), "1201", "1201_REF1201_AZUL_1.jpg")))
                Assert.Equal("AZUL", f.pnlImagens.Controls("pbx1").Tag)
                Assert.EndsWith("1201_REF1201_AZUL_1.jpg", f.pbxImagem1.Tag)
                Assert.Equal("SEM IMAGEM", f.pbxImagem2.Tag)

                ' A slot whose file does not load shows "sem imagem" again when the colour is chosen.
                File.WriteAllText(Path.Combine(Path.GetTempPath(), "1201", "1201_REF1201_AZUL_2.jpg"), "x")
                ' Called directly with the tile as sender, just as a click on the AZUL tile does.
                f.selecionaCor(f.pnlImagens.Controls("pbx1"), EventArgs.Empty)
                Assert.Equal("SEM IMAGEM", f.pbxImagem2.Tag)
                ' A nonzero width shows that a placeholder image is drawn, rather than the slot
                ' being left empty.
                Assert.NotEqual(0, f.pbxImagem2.Image.Width)

                ' "Adicionar imagem" with the file dialog (a form with no name) cancelled keeps the slot's image.
                cx.FecharForms.Add("")
                ' The first item of the slot's context menu; FecharForms closes the unnamed modal
                ' dialog it opens.
                f.pbxImagem1.ContextMenuStrip.Items(0).PerformClick()
                ' 20 is the width of the JPEG made by Jpg, so the downloaded image is still there.
                Assert.Equal(20, f.pbxImagem1.Image.Width)

                ' Esc, then OK and not Yes: the sheet stays open with its images.
                f.frmELDALOR_KeyDown(f, New KeyEventArgs(Keys.Escape))
                Assert.Equal(2, cx.Textos.Count)
                Assert.True(f.Visible)
                Assert.Equal(20, f.pbxImagem1.Image.Width)
                ' Cleared so that the Empty check on the next sheet counts only its own boxes.
                cx.Textos.Clear()
            Finally
                f.Dispose()
            End Try

            ' A finalised sheet takes its images from the final folder, and its fields are locked.
            f = AbreEldalor2(1202)
            Try
                Assert.True(File.Exists(Path.Combine(Path.GetTempPath(), "1202", "1202_REF1202_VERMELHO_2.jpg")))
                Assert.EndsWith("1202_REF1202_VERMELHO_2.jpg", f.pbxImagem2.Tag)
                Assert.False(f.btnSalvarEldalor.Visible)
                Assert.True(f.txtDescricao.ReadOnly)
                Assert.Empty(cx.Textos)

                ' "Solicitar Alteração" reloads the sheet in place, keeping its tabs.
                Dim abas = f.TabControl1.TabPages.Count
                ' Yes answers the confirmation that the request raises.
                cx.Resposta = DialogResult.Yes
                f.btnSolicitarAlteracao.PerformClick()
                Assert.Equal(1, Escalar("SELECT alterar_finalizada FROM sim_ficha_analise_produto_02 WHERE id=1202"))
                Assert.False(f.btnSolicitarAlteracao.Visible)
                ' The tab count and the single SKU row are unchanged, so reloading in place
                ' neither drops nor duplicates tabs or rows.
                Assert.Equal(abas, f.TabControl1.TabPages.Count)
                Assert.Equal(1, f.dtgSKUs.RowCount)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AdicionarSkuRecusaEanRuimEAceitaBom()
        Using cx As New Caixas()
            Dim f = AbreNova()
            Try
                f.txtReferencia.Text = "REFNOVA"
                ' An EAN with a letter must be refused with one message and no row added.
                AdicionaSku(f, "AZUL", "M", "78910000000A5")
                Assert.Equal({"Ean inválido."}, cx.Textos)
                Assert.Equal(0, f.dtgSKUs.RowCount)

                ' A digits-only EAN is accepted, and its colour gets the first tile, pbx1.
                AdicionaSku(f, "AZUL", "M", "7891000000059")
                Assert.Equal(1, f.dtgSKUs.RowCount)
                Assert.Equal("AZUL", f.pnlImagens.Controls("pbx1").Tag)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    ''' <summary>A grouped sheet (SKUs of two references) takes a new SKU with the reference typed for it.</summary>
    <Fact>
    Public Sub AdicionarSkuEmFichaAgrupadaLevaAReferenciaDoSku()
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, referencia) VALUES (1301, 1, 1, 'REFA')")
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) VALUES (1301,'REFA','7891000000080',3,2),(1301,'REFB','7891000000097',1,2)")
        Using cx As New Caixas()
            Dim f = AbreEldalor2(1301)
            Try
                ' The sheet's SKUs carry two references, so the header shows ELDALOR AGRUPADA
                ' instead of one reference.
                Assert.Equal("ELDALOR AGRUPADA", f.txtReferencia.Text)
                f.txtReferenciaSKU.Text = "REFB"
                f.txtDescricaoSKU.Text = "Camiseta B"
                f.txtReleaseSKU.Text = "Camiseta B azul"
                AdicionaSku(f, "AZUL", "G", "7891000000103")
                Assert.Empty(cx.Textos)
                ' The new SKU is the third row (index 2) and takes REFB from the SKU reference
                ' box, not from the header.
                Assert.Equal("REFB", f.dtgSKUs(f.cReferencia.Index, 2).Value)
                ' On a grouped sheet the tile's tag joins reference and colour with a line break,
                ' so REFB in AZUL gets a tile of its own.
                Assert.Equal("REFB" & vbCrLf & "AZUL", f.pnlImagens.Controls("pbx3").Tag)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A new sheet's colour changed in the grid takes its images along (corAnteriorEdicao is set
    ''' when the edit begins), and the remove column takes its row out.
    ''' </summary>
    <Fact>
    Public Sub EditarCorLevaAsImagensERemoverTiraALinha()
        ' Every box is answered Yes, including any confirmation raised by the colour change or the
        ' removal.
        Using cx As New Caixas(DialogResult.Yes)
            Dim f = AbreNova()
            Try
                f.txtReferencia.Text = "REFCOR"
                AdicionaSku(f, "AZUL", "M", "7891000000066")
                ' The sheet is not saved yet, so its local image folder under caminhoPadrao is
                ' named 0.
                Dim pasta = Path.Combine(New CfgFTP().caminhoPadrao, "0")
                File.WriteAllText(Path.Combine(pasta, "0_REFCOR_AZUL_1.jpg"), "x")

                ' Edited through the grid's own combo so that the begin-edit and end-edit events
                ' fire as they do for a user.
                f.dtgSKUs.CurrentCell = f.dtgSKUs(f.cCor.Index, 0)
                f.dtgSKUs.BeginEdit(False)
                Dim combo = CType(f.dtgSKUs.EditingControl, ComboBox)
                combo.SelectedIndex = combo.FindStringExact("PRETO")
                f.dtgSKUs.EndEdit()

                ' The cell holds a MeuItemData and not a plain string after the edit.
                Assert.IsType(Of MeuItemData)(f.dtgSKUs(f.cCor.Index, 0).Value)
                Assert.Equal("PRETO", f.dtgSKUs(f.cCor.Index, 0).Value.ToString())
                ' The slot file is renamed from AZUL to PRETO, so no image is left under the old
                ' colour.
                Assert.True(File.Exists(Path.Combine(pasta, "0_REFCOR_PRETO_1.jpg")))
                Assert.False(File.Exists(Path.Combine(pasta, "0_REFCOR_AZUL_1.jpg")))

                ' OnCellClick is protected, so CellClick on the remove column of row 0 is raised
                ' through reflection.
                Dim clique = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                clique.Invoke(f.dtgSKUs, {New DataGridViewCellEventArgs(f.cRemover.Index, 0)})
                Assert.Equal(0, f.dtgSKUs.RowCount)
            Finally
                f.Dispose()
            End Try
        End Using
    End Sub
End Class
