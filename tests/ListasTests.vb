Imports System.Reflection
Imports System.Drawing

''' <summary>The sheet lists frmMenu opens, the change log and the licensee choice.</summary>
Public Class ListasTests

    ''' <summary>frmMenu's default instance for a user, with its licensees and counters loaded.</summary>
    Private Function MenuDoUsuario(usuario As Integer) As frmMenu
        ' The user id is set first, then the licensees and the private counters are loaded for
        ' that user.
        Dim menu = Padrao(Of frmMenu)()
        menu.strUsuarioLogadoID = usuario
        menu.getLicenciados()
        menu.geraContadores()
        Return menu
    End Function

    ''' <summary>User 2 works for licensees 1 and 2 (as seeded).</summary>
    Private Sub UsuarioComDoisLicenciados()
        ' ON CONFLICT lets every test that calls this repeat it. Licensee 2 is typed FILIAL, the
        ' value later expected on the opened sheet.
        Executar("INSERT INTO licensed (id, name) VALUES (2, 'Licenciado Filial') ON CONFLICT (id) DO NOTHING")
        Executar("UPDATE licensed SET type_eldalor='FILIAL' WHERE id=2")
        Executar("INSERT INTO user_licensed (user_id, licensed_id) VALUES (2, 1), (2, 2) ON CONFLICT DO NOTHING")
    End Sub

    Private Function Contador(menu As frmMenu, nome As String) As Integer
        ' Reads a private instance field of frmMenu by name. A wrong name makes GetField return
        ' Nothing and the call throws a NullReferenceException.
        Return GetType(frmMenu).GetField(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(menu)
    End Function

    Private Function Coluna(dtg As DataGridView, nome As String) As String()
        ' Null cells become "" through the & "" concatenation. Values are sorted, so comparisons
        ' do not depend on grid order.
        Return dtg.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(nome).Value & "")).OrderBy(Function(x) x).ToArray()
    End Function

    ''' <summary>Opens each list through frmMenu's opener and checks its rows against the tile's counter.</summary>
    Private Sub ConfereFiltros(Of T As Form)(menu As frmMenu, casos As (abre As String, contador As String, refs As String())())
        For Each caso In casos
            ' Each opener is called by its name string, then the form is taken from Padrao.
            ' Controls("dtgDados") finds the grid only if it is a direct child of the form.
            CallByName(menu, caso.abre, CallType.Method)
            Dim f = Padrao(Of T)()
            Dim dtg As DataGridView = f.Controls("dtgDados")
            Assert.True(f.Visible)
            Assert.Equal(caso.refs, Coluna(dtg, "cReferencia"))
            ' An empty counter name skips the count check; the unfiltered list uses it.
            If caso.contador <> "" Then Assert.Equal(Contador(menu, caso.contador), dtg.RowCount)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub ConsultaELDALOR2ListaAsFichasQueCadaContadorConta()
        Executar("DELETE FROM sim_ficha_analise_produto_02")
        ' Licensee 1's rows vary by fase and status, and OUTRO of licensee 2 must appear in no
        ' list. AN2 is expected in analysis despite status 2, AP2 is not in approval, and DEV
        ' appears only in the full list. ALT and APR share fase 4 status 2 and differ by
        ' alterar_finalizada 1 and 2.
        Executar("INSERT INTO sim_ficha_analise_produto_02 (licensed_id, referencia, fase, status, alterar_finalizada) VALUES " &
                 "(1,'AN1',2,1,0),(1,'AN2',2,2,0),(1,'AP1',3,1,0),(1,'AP2',3,2,0),(1,'IN1',7,1,0),(1,'ALT',4,2,1),(1,'APR',4,2,2),(1,'DEV',1,1,0),(2,'OUTRO',2,1,1)")
        ConfereFiltros(Of frmConsultaELDALOR2)(MenuDoUsuario(1), {
            ("abreConsultaEmAnalise", "contaEmAnalise", {"AN1", "AN2"}),
            ("abreConsultaEmAprovacao", "contaEmAprovacao", {"AP1"}),
            ("abreConsultaEmIncusao", "contaEmInclusao", {"IN1"}),
            ("abreConsultaAlterar", "alterarFinalizadas", {"ALT"}),
            ("abreConsultaAlterarAprov", "alteracoesAprovadas", {"APR"}),
            ("abreConsulta", "", {"ALT", "AN1", "AN2", "AP1", "AP2", "APR", "DEV", "IN1"})})
    End Sub

    <Fact>
    Public Sub ConsultaELDALOR1ListaAsFichasQueCadaContadorConta()
        Executar("DELETE FROM sim_ficha_analise_produto_01")
        ' D1 and D5 (fases 1 and 5) count as development and A3 as approval. OK and VELHA are both
        ' fase 4 status 2, but only OK, sent 10 days ago, is in the approved list. VELHA, at 40
        ' days, shows only in the full list.
        Executar("INSERT INTO sim_ficha_analise_produto_01 (licensed_id, referencia, fase, status, data_envio_analise) VALUES " &
                 "(1,'D1',1,1,NULL),(1,'D5',5,1,NULL),(1,'A3',3,1,NULL),(1,'OK',4,2,now()-interval '10 days')," &
                 "(1,'VELHA',4,2,now()-interval '40 days'),(2,'OUTRO',1,1,NULL)")
        ConfereFiltros(Of frmConsultaELDALOR1)(MenuDoUsuario(1), {
            ("abreConsultaELDALOR1Desenv", "contaELDALOR1Desenvolvimento", {"D1", "D5"}),
            ("abreConsultaELDALOR1Aprovacao", "contaELDALOR1Aprovacao", {"A3"}),
            ("abreConsultaELDALOR1Aprovadas", "contaELDALOR1Aprovadas", {"OK"}),
            ("abreConsultaELDALOR1", "", {"A3", "D1", "D5", "OK", "VELHA"})})
    End Sub

    <Fact>
    Public Sub LinhaAbreSuaFichaNoFormularioDaFicha()
        Executar("DELETE FROM sim_ficha_analise_produto_02; DELETE FROM sim_ficha_analise_produto_01")
        ' With a multi-row RETURNING, the test relies on the value read here being B's id
        ' (licensee 2), and below it C's id in table 01.
        Dim id2 As Integer = Escalar("INSERT INTO sim_ficha_analise_produto_02 (licensed_id, referencia) VALUES (2,'B'),(1,'A') RETURNING id")
        Dim id1 As Integer = Escalar("INSERT INTO sim_ficha_analise_produto_01 (licensed_id, referencia) VALUES (1,'C'),(2,'D') RETURNING id")
        ' User 2 must work for both licensees to see B (licensee 2) and C (licensee 1).
        UsuarioComDoisLicenciados()
        Dim menu = MenuDoUsuario(2)

        Using New Caixas()
            menu.abreConsulta()
            Dim lista = Padrao(Of frmConsultaELDALOR2)()
            ' The current cell is placed on B's row, found by reference rather than by position.
            lista.dtgDados.CurrentCell = lista.dtgDados(0, lista.dtgDados.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("cReferencia").Value = "B").Index)
            lista.btnAbrir.PerformClick()
            Dim ficha = Padrao(Of frmELDALOR2)()
            Assert.True(ficha.Visible)
            Assert.False(ficha.isEldalorNova)
            ' The opened sheet takes licensee 2 and FILIAL from row B and user 2 from the menu.
            ' isEldalorNova is False because the sheet already exists.
            Assert.Equal({id2, 2, 2, "FILIAL"}, {ficha.idEldalor2, ficha.licensed_id, ficha.usuarioLogadoID, ficha.type_eldalor})
            ficha.Close()
            lista.Close()

            menu.abreConsultaELDALOR1()
            Dim lista1 = Padrao(Of frmConsultaELDALOR1)()
            lista1.dtgDados.CurrentCell = lista1.dtgDados(0, lista1.dtgDados.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("cReferencia").Value = "C").Index)
            lista1.btnAbrir.PerformClick()
            Dim ficha1 = Padrao(Of frmELDALOR1)()
            Assert.True(ficha1.Visible)
            Assert.Equal({id1, 1, 2}, {ficha1.idEldalor1, ficha1.licensed_id, ficha1.usuarioLogadoID})
            ficha1.Close()
            lista1.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LogListaAsRevisoesDeDoisSalvamentosEMostraAMudanca()
        Executar("DELETE FROM sim_ficha_analise_produto_02_aud; DELETE FROM sim_fpa02_produto_aud; DELETE FROM sim_fpa02_produto; DELETE FROM sim_ficha_analise_produto_02")
        Dim id As Integer = Escalar("INSERT INTO sim_ficha_analise_produto_02 (licensed_id, referencia, descricao) VALUES (1,'REF','ANTES') RETURNING id")
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) VALUES (@p0,'REF','7890000000001',1,1)", id)
        ' Called once before and once after the description change, giving audit revisions 1
        ' (ANTES) and 2 (DEPOIS).
        Executar("SELECT atualizacapaprodutoaud(@p0, 1)", id)
        Executar("UPDATE sim_ficha_analise_produto_02 SET descricao='DEPOIS' WHERE id=@p0", id)
        Executar("SELECT atualizacapaprodutoaud(@p0, 1)", id)
        ' Two publishes of AZUL's images 1 and 2, as the log folder lists them (by name).
        For Each nome In {"REF_AZUL_1_20250102_101010.jpg", "REF_AZUL_1_20250203_090000.jpg", "REF_AZUL_2_20250102_101011.jpg", "REF_AZUL_2_20250203_090001.jpg"}
            ' Each image file goes into the log folder, under a subfolder named by the sheet id.
            EnviaFtp(New CfgFTP().ftpFolderLog & id & "/", nome)
        Next

        Dim menu = MenuDoUsuario(1)
        Using New Caixas()
            menu.abreConsulta()
            Dim lista = Padrao(Of frmConsultaELDALOR2)()
            lista.btnLog.PerformClick()
            Dim log = Padrao(Of frmLogAlteracoesEldalor)()
            Assert.Equal(id, log.id_eldalor)
            Assert.True(log.Visible)
            Assert.Equal({"1", "2"}, Coluna(log.dtgDados, "cRev"))
            Assert.Equal({"ANTES", "DEPOIS"}, Coluna(log.dtgDados, "cDescricao"))
            Assert.Equal("Administrador", log.dtgDados.Rows(1).Cells("cUsuario").Value)
            ' Only image 2's two publishes are expected in the image grid, in name order.
            Assert.Equal({"REF_AZUL_2_20250102_101011.jpg", "REF_AZUL_2_20250203_090001.jpg"},
                         log.dtgImgs.Rows.Cast(Of DataGridViewRow).Select(Function(r) IO.Path.GetFileName(r.Cells("iImg2").Tag)).ToArray())

            ' The private click handler is invoked directly for column 0 of row 1.
            GetType(frmLogAlteracoesEldalor).GetMethod("dtgDados_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(log, {log.dtgDados, New DataGridViewCellEventArgs(0, 1)})
            ' After the click, the SKU grid holds the one EAN. The comparison grid's first row
            ' shows ANTES, with its description cell painted Gold as the changed value, while the
            ' unchanged reference cell is not.
            Assert.Equal({"7890000000001"}, Coluna(log.dtgProdutos, "cEan"))
            Assert.Equal("ANTES", log.dtgDados2.Rows(0).Cells("rcDescricao").Value)
            Assert.Equal(Color.Gold, log.dtgDados2.Rows(0).Cells("rcDescricao").Style.BackColor)
            Assert.NotEqual(Color.Gold, log.dtgDados2.Rows(0).Cells("rcReferencia").Style.BackColor)
            log.Close()
            lista.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UltimosSkusAprovadosSaoOsDasFichasFinalizadasNos30Dias()
        Executar("DELETE FROM sim_fpa02_produto; DELETE FROM sim_ficha_analise_produto_02")
        Executar("INSERT INTO sim_ficha_analise_produto_02 (licensed_id, referencia, fase, status, data_envio_analise) VALUES " &
                 "(1,'NOVA',4,2,now()-interval '5 days'),(1,'VELHA',4,2,now()-interval '40 days'),(1,'ABERTA',3,1,now()),(2,'OUTRO',4,2,now())")
        ' The cross join with generate_series(1,2) gives each sheet two SKUs whose EAN is the
        ' reference plus 1 or 2, e.g. NOVA1 and NOVA2.
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) " &
                 "SELECT id, referencia, referencia || s, 1, s FROM sim_ficha_analise_produto_02, generate_series(1,2) s")
        MenuDoUsuario(1).abreConsultaAprovadas()
        Dim f = Padrao(Of frmUltimosSkusAprovados)()
        ' Only NOVA qualifies: finalised (fase 4, status 2), licensee 1 and sent within 30 days.
        ' VELHA is too old, ABERTA is still open and OUTRO belongs to another licensee.
        Assert.Equal({"NOVA1", "NOVA2"}, Coluna(f.dtgDados, "cEan"))
        f.Close()
    End Sub

    <Fact>
    Public Sub EscolhaDoLicenciadoChegaAoFormularioQueAbreECancelarDeixaZero()
        UsuarioComDoisLicenciados()
        Dim menu = MenuDoUsuario(2)
        ' The licensee choice is answered by this timer, which fires every 50 ms while
        ' abreEldalorNova is running.
        Dim escolhe As New Timer With {.Interval = 50}
        AddHandler escolhe.Tick, Sub()
                                     Dim s = Application.OpenForms.OfType(Of frmSelecionaLicenciado).FirstOrDefault()
                                     ' Ticks that come before the dialog is shown, or after it has
                                     ' closed, do nothing.
                                     If s Is Nothing OrElse Not s.Visible Then Exit Sub
                                     s.cbxLicenciado.SelectedIndex = s.cbxLicenciado.FindStringExact("Licenciado Filial")
                                     s.btnSelecionar.PerformClick()
                                 End Sub
        Using New Caixas()
            escolhe.Start()
            menu.abreEldalorNova()
            ' Stopped at once so later ticks cannot act on another dialog.
            escolhe.Stop()
            Dim ficha = Padrao(Of frmELDALOR2)()
            Assert.True(ficha.Visible)
            Assert.Equal({2, "FILIAL"}, {ficha.licensed_id, ficha.type_eldalor})
            ficha.Close()
        End Using

        Using caixas As New Caixas()
            ' The choice dialog is closed without a selection. This is expected to leave the new
            ' sheet's licensee at 0 and the form hidden.
            caixas.FecharForms.Add("frmSelecionaLicenciado")
            menu.abreEldalor1Nova()
        End Using
        Assert.Equal(0, Padrao(Of frmELDALOR1)().licensed_id)
        Assert.False(Padrao(Of frmELDALOR1)().Visible)
    End Sub
End Class
