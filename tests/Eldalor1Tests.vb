Imports System.Reflection

''' <summary>ELDALOR 1 sheets (frmELDALOR1), opened new from the dashboard or existing as the ELDALOR 1 list does.</summary>
Public Class Eldalor1Tests

    ''' <summary>
    ''' Reads back the default frmELDALOR1 instance (My.Forms) after the menu's call, so the test
    ''' checks the same instance that the menu's method reaches through My.Forms.
    ''' </summary>
    Private Function NovaPeloMenu(menu As frmMenu) As frmELDALOR1
        menu.abreEldalor1Nova()
        Return Padrao(Of frmELDALOR1)()
    End Function

    ''' <summary>Opens an existing sheet as the ELDALOR 1 list does: id, licensee and user before Show.</summary>
    Private Function Abrir(id As Integer) As frmELDALOR1
        ' Disposing the default instance first makes the next My.Forms read create a fresh form,
        ' so nothing left by an earlier test carries over.
        Padrao(Of frmELDALOR1)().Dispose()
        Dim f = Padrao(Of frmELDALOR1)()
        f.idEldalor1 = id
        f.licensed_id = 1
        f.usuarioLogadoID = 1
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub NovaEldalor1EhSalvaParaOLicenciado()
        ' The table is emptied so that the single-row lookup below finds only the sheet this test
        ' saves.
        Executar("DELETE FROM sim_ficha_analise_produto_01")
        Dim f = NovaPeloMenu(New frmMenu With {.listaLicenciados = New List(Of Integer) From {1}, .strUsuarioLogadoID = 1})
        Try
            Assert.Equal("1-DESENVOLVIMENTO", f.cbxFase.Text)
            Assert.False(f.btnEnviarAnalise.Visible)
            f.txtReferencia.Text = "REF1"
            f.txtDescricao.Text = "Caneca azul"
            ' The Caixas timer answers any message box the save raises, so PerformClick returns
            ' instead of blocking the test.
            Using cx As New Caixas()
                f.btnSalvarEldalor.PerformClick()
            End Using
            ' The saved row must be licensee 1's, in fase 1 and status 1, and its id must be the
            ' one the form now shows.
            Dim id = Escalar("SELECT id FROM sim_ficha_analise_produto_01 WHERE licensed_id=1 AND referencia='REF1' AND descricao='Caneca azul' AND fase=1 AND status=1")
            Assert.Equal(CStr(id), f.txtIDEldalor1.Text)
            Assert.True(f.btnEnviarAnalise.Visible)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FasesMudamAsContagensDoPainel()
        Executar("DELETE FROM sim_ficha_analise_produto_01")
        Dim id = Escalar("INSERT INTO sim_ficha_analise_produto_01 (licensed_id, referencia) VALUES (1,'REF2') RETURNING id")
        Dim menu As New frmMenu()
        menu.strUsuarioLogadoID = 1
        Dim f = Abrir(id)
        Try
            menu.Show()
            ' Single throws unless the menu has exactly one CheckBox, so a second one added to the
            ' menu breaks this line.
            menu.Controls.OfType(Of CheckBox).Single().Checked = True
            ' Button clicked, then the Desenvolvimento and Aprovação tiles (absent at 0) and the approved footer.
            Dim passos = {(f.btnEnviarAnalise, Nothing, "1", "0"), (f.btnEnviarCorrecao, "1", Nothing, "0"),
                          (f.btnEnviarAnalise, Nothing, "1", "0"), (f.btnEnviarAprovacao, Nothing, "1", "0"),
                          (f.btnAprovar, Nothing, Nothing, "1")}
            Using cx As New Caixas()
                ' Traced: analysis gives Aprovação 1; correction moves it to Desenvolvimento 1;
                ' analysis and approval keep Aprovação 1; Aprovar empties both tiles and raises
                ' the footer from 0 to 1.
                For Each p In passos
                    p.Item1.PerformClick()
                    ' The counts are re-read after each click, so each assertion sees the state
                    ' that step left.
                    menu.autoRefresh()
                    Assert.Equal(p.Item2, MenuTests.Contagem(menu, "Desenvolvimento"))
                    Assert.Equal(p.Item3, MenuTests.Contagem(menu, "Aprovação"))
                    Assert.Equal(p.Item4, MenuTests.Contagem(menu, "Aprovadas (30 dias)"))
                Next
            End Using
            Assert.Equal("4-FINALIZADO", f.cbxFase.Text)
            ' Or over Booleans: if any one of the three is still true, the assertion fails.
            Assert.False(f.txtReferencia.Enabled Or f.btnSalvarEldalor.Visible Or f.btnAprovar.Visible)
        Finally
            ' Set back in Finally so the value left by the steps does not carry into later tests.
            My.Computer.Registry.CurrentUser.SetValue("RecarregarEldalor", "False")
            f.Dispose()
            menu.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AprovadaEhVinculadaNaEldalor2()
        Executar("DELETE FROM sim_ficha_analise_produto_01")
        Dim id = Escalar("INSERT INTO sim_ficha_analise_produto_01 (licensed_id, referencia, descricao, fase) VALUES (1,'REF3','Caneca verde',3) RETURNING id")
        Dim f = Abrir(id)
        Try
            Assert.Equal({"REF3", "Caneca verde", "3-APROVACAO"}, {f.txtReferencia.Text, f.txtDescricao.Text, f.cbxFase.Text})
            Using cx As New Caixas()
                f.btnAprovar.PerformClick()
            End Using
        Finally
            f.Dispose()
        End Try
        ' Approved ELDALOR 1 = fase 4, status 2 (the dashboard's count); ELDALOR 2 copies its reference and name.
        Assert.Equal(1L, Escalar("SELECT COUNT(0) FROM sim_ficha_analise_produto_01 WHERE id=@p0 AND licensed_id=1 AND fase=4 AND status=2", id))
        Using f2 As New frmELDALOR2()
            f2.cbxEldalor1.Text = CStr(id)
            ' The form is never shown, so Leave cannot fire; the private handler is invoked by
            ' reflection with the combo as sender.
            GetType(frmELDALOR2).GetMethod("cbxEldalor1_Leave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f2, {f2.cbxEldalor1, EventArgs.Empty})
            Assert.Equal({"REF3", "Caneca verde"}, {f2.txtReferencia.Text, f2.txtDescricao.Text})
        End Using
    End Sub

    <Fact>
    Public Sub SalvarSemReferenciaEhRecusado()
        Executar("DELETE FROM sim_ficha_analise_produto_01")
        Dim f = NovaPeloMenu(New frmMenu With {.listaLicenciados = New List(Of Integer) From {1}, .strUsuarioLogadoID = 1})
        Try
            ' A reference of spaces only must be refused just like an empty one.
            f.txtReferencia.Text = "  "
            f.txtDescricao.Text = "Sem referência"
            Using cx As New Caixas()
                f.btnSalvarEldalor.PerformClick()
                ' Exactly one box, with this text; a second message would fail the comparison.
                Assert.Equal({"Referência inválida."}, cx.Textos)
            End Using
            Assert.Equal(0L, Escalar("SELECT COUNT(0) FROM sim_ficha_analise_produto_01"))
            ' No id is shown, because nothing was inserted.
            Assert.Equal("", f.txtIDEldalor1.Text)
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
