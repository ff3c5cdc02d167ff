Imports Npgsql

''' <summary>
''' The ELDALOR 2 sheets of the user's licensees (frmMenu.listaLicenciados): all of them, or those
''' statusFiltro names, with the same conditions as the dashboard counters (frmMenu.geraContadores).
''' A row opens in frmELDALOR2; its change log opens in frmLogAlteracoesEldalor.
''' </summary>
Public Class frmConsultaELDALOR2

    ''' <summary>
    ''' Set by frmMenu after Dispose and before Show: "" (all), "EM ANALISE", "EM APROVACAO",
    ''' "EM INCLUSAO", "SOLIC. ALTERAR" or "SOLIC. APROV".
    ''' </summary>
    Public statusFiltro As String = ""
    Dim strSQL As String

    Private Sub frmConsultaELDALOR2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If statusFiltro <> "" Then Me.Text &= " - " & statusFiltro
        carregaDados()
    End Sub

    Sub carregaDados()
        strSQL = "SELECT f.id, l.name, f.referencia, f.descricao, f.fase, f.status, f.data_cadastro, f.licensed_id" & vbCrLf
        strSQL &= "FROM sim_ficha_analise_produto_02 f" & vbCrLf
        strSQL &= "LEFT JOIN licensed l ON l.id=f.licensed_id" & vbCrLf
        strSQL &= "WHERE f.licensed_id = ANY(@licenciados)" & vbCrLf
        Select Case statusFiltro
            Case "EM ANALISE" : strSQL &= "AND f.fase = 2" & vbCrLf
            Case "EM INCLUSAO" : strSQL &= "AND f.fase = 7" & vbCrLf
            Case "EM APROVACAO" : strSQL &= "AND f.fase IN (3) AND f.status=1" & vbCrLf
            Case "SOLIC. ALTERAR" : strSQL &= "AND f.alterar_finalizada=1" & vbCrLf
            Case "SOLIC. APROV" : strSQL &= "AND f.alterar_finalizada=2" & vbCrLf
        End Select
        strSQL &= "ORDER BY f.id DESC"

        dtgDados.Rows.Clear()
        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()
            Using cmd As New NpgsqlCommand(strSQL, c)
                cmd.Parameters.AddWithValue("@licenciados", frmMenu.listaLicenciados.ToArray())
                Using dr As IDataReader = cmd.ExecuteReader()
                    Do While dr.Read
                        ' The licensee id goes in the row's Tag; frmELDALOR2 needs it to open the sheet.
                        dtgDados.Rows(dtgDados.Rows.Add(dr("id"), dr("name") & "", dr("referencia") & "", dr("descricao") & "",
                                                        dr("fase"), dr("status"), dr("data_cadastro"))).Tag = dr("licensed_id")
                    Loop
                End Using
            End Using
        End Using
        dtgDados.AutoResizeColumns()
    End Sub

    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        pesquisaDtg(dtgDados, txtPesquisa.Text)
    End Sub

    ''' <summary>
    ''' Opens the selected sheet the way frmMenu.abreEldalorNova opens a new one, on the default
    ''' instance after Dispose, with isEldalorNova left False so that Load reads the sheet.
    ''' </summary>
    Private Sub btnAbrir_Click(sender As Object, e As EventArgs) Handles btnAbrir.Click
        If dtgDados.CurrentRow Is Nothing Then Exit Sub
        frmELDALOR2.Dispose()
        frmELDALOR2.idEldalor2 = dtgDados.CurrentRow.Cells(cId.Index).Value
        frmELDALOR2.licensed_id = dtgDados.CurrentRow.Tag
        frmELDALOR2.usuarioLogadoID = frmMenu.strUsuarioLogadoID
        frmELDALOR2.type_eldalor = frmMenu.getType_Eldalor(frmELDALOR2.licensed_id)
        Call frmELDALOR2.Show()
    End Sub

    Private Sub dtgDados_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDados.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        btnAbrir.PerformClick()
    End Sub

    Private Sub btnLog_Click(sender As Object, e As EventArgs) Handles btnLog.Click
        If dtgDados.CurrentRow Is Nothing Then Exit Sub
        frmLogAlteracoesEldalor.Dispose()
        frmLogAlteracoesEldalor.id_eldalor = dtgDados.CurrentRow.Cells(cId.Index).Value
        Call frmLogAlteracoesEldalor.Show()
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click
        exportarExcelAspose(dtgDados)
    End Sub
End Class
