''' <summary>The dashboard (frmMenu) after the login: its tiles count the database's rows.</summary>
Public Class MenuTests

    ''' <summary>The count shown in the tile whose caption is given (or the footer label that starts with it).</summary>
    Friend Shared Function Contagem(menu As frmMenu, legenda As String) As String
        ' Searches two levels: each top-level control's children. A child whose text equals the
        ' caption returns the text of the first other Label beside it. A label reading "caption:
        ' value" returns what follows the colon; for example, "Em Notas: 1" gives Mid from
        ' position 10 = " 1", trimmed to "1". Returns Nothing when no caption matches.
        For Each c As Control In menu.Controls
            For Each l As Control In c.Controls
                If l.Text = legenda Then
                    Return c.Controls.Cast(Of Control).First(Function(x) x IsNot l AndAlso TypeOf x Is Label).Text
                End If
                If l.Text.StartsWith(legenda & ":") Then Return Trim(Mid(l.Text, Len(legenda) + 2))
            Next
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub TilesMostramContagensDoBancoEAtualizarMantem()
        Executar("DELETE FROM sim_ficha_analise_produto_02; DELETE FROM sim_ficha_analise_produto_01; DELETE FROM product; DELETE FROM order_item; DELETE FROM invoice_item")
        ' Licensee 2's row must not count, so fase 2 gives 2 for Em Análise rather than 3.
        Executar("INSERT INTO sim_ficha_analise_produto_02 (licensed_id, fase, status) VALUES (1,2,1),(1,2,1),(1,3,1),(1,7,1),(2,2,1)")
        Executar("INSERT INTO sim_ficha_analise_produto_02 (licensed_id, fase, status, alterar_finalizada) VALUES (1,4,2,1)")
        Executar("INSERT INTO sim_ficha_analise_produto_01 (licensed_id, fase, status) VALUES (1,1,1),(1,5,1),(1,3,1)")
        ' Products cadastrados is expected to be 2: the distinct references REF1 and REF2 among
        ' three rows.
        Executar("INSERT INTO product (licensed_id, reference, ean) VALUES (1,'REF1','7890000000001'),(1,'REF1','7890000000002'),(1,'REF2','7890000000003')")
        ' Unregistered EANs: 2 in orders (…001 is registered) and 1 in invoices.
        Executar("INSERT INTO order_item (licensed_id, emissiondate, producteanonclient) VALUES (1,current_date,'7890000000001'),(1,current_date,'7891111111111'),(1,current_date,'7892222222222')")
        Executar("INSERT INTO invoice_item (licensed_id, date, producteanonclient) VALUES (1,current_date,'7893333333333')")

        Dim menu As New frmMenu()
        menu.strUsuarioLogadoID = 1
        Dim anterior As Control = Nothing
        Try
            ' The first pass builds the dashboard through Show and the second through autoRefresh.
            ' Both passes must show the same counts.
            For vez = 1 To 2
                If vez = 1 Then menu.Show() Else menu.autoRefresh()
                ' A refresh disposes the dashboard it replaces.
                If anterior IsNot Nothing Then Assert.True(anterior.IsDisposed)
                anterior = menu.Controls(0)
                Assert.Equal("2", Contagem(menu, "Em Análise"))
                Assert.Equal("1", Contagem(menu, "Em Aprovação"))
                Assert.Equal("1", Contagem(menu, "Em Inclusão"))
                Assert.Equal("1", Contagem(menu, "Solic. Alterar"))
                Assert.Equal("2", Contagem(menu, "Desenvolvimento"))
                Assert.Equal("1", Contagem(menu, "Aprovação"))
                Assert.Equal("2", Contagem(menu, "Em Pedidos"))
                Assert.Equal("1", Contagem(menu, "Em Notas"))
                Assert.Equal("2", Contagem(menu, "Em análise"))
                Assert.Equal("2", Contagem(menu, "Produtos cadastrados"))
                Assert.Equal({1}, menu.listaLicenciados.ToArray())
                ' Each pass ticks the single CheckBox. The Finally writes RecarregarEldalor back
                ' to "False" in the current user's registry, so the test leaves that value as
                ' "False".
                menu.Controls.OfType(Of CheckBox).Single().Checked = True
            Next
        Finally
            My.Computer.Registry.CurrentUser.SetValue("RecarregarEldalor", "False")
            menu.Dispose()
        End Try
    End Sub
End Class
