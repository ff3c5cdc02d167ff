Imports Npgsql

''' <summary>
''' The ELDALOR 1 sheets of the user's licensees (frmMenu.listaLicenciados): all of them, or those
''' statusFiltro names, with the same conditions as the dashboard counters (frmMenu.geraContadores).
''' A row opens in frmELDALOR1.
''' </summary>
Public Class frmConsultaELDALOR1

    ''' <summary>
    ''' Set by frmMenu after Dispose and before Show: "" (all), "DESENVOLVIMENTO", "APROVACAO" or
    ''' "APROVADAS".
    ''' </summary>
    Public statusFiltro As String = ""
    Dim strSQL As String

    Private Sub frmConsultaELDALOR1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If statusFiltro <> "" Then Me.Text &= " - " & statusFiltro
        carregaDados()
    End Sub

    Sub carregaDados()
        strSQL = "SELECT f.id, l.name, f.referencia, f.descricao, f.fase, f.status, f.data_cadastro, f.licensed_id" & vbCrLf
        strSQL &= "FROM sim_ficha_analise_produto_01 f" & vbCrLf
        strSQL &= "LEFT JOIN licensed l ON l.id=f.licensed_id" & vbCrLf
        strSQL &= "WHERE f.licensed_id = ANY(@licenciados)" & vbCrLf
        Select Case statusFiltro
            Case "DESENVOLVIMENTO" : strSQL &= "AND f.status=1 AND f.fase IN (1,5)" & vbCrLf
            Case "APROVACAO" : strSQL &= "AND f.fase NOT IN (1,5) AND f.status=1" & vbCrLf
            Case "APROVADAS" : strSQL &= "AND f.fase IN (4) AND date_part('day', @hoje::timestamp-f.data_envio_analise::timestamp)<=30 AND f.status=2" & vbCrLf
        End Select
        strSQL &= "ORDER BY f.id DESC"

        dtgDados.Rows.Clear()
        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()
            Using cmd As New NpgsqlCommand(strSQL, c)
                cmd.Parameters.AddWithValue("@licenciados", frmMenu.listaLicenciados.ToArray())
                cmd.Parameters.AddWithValue("@hoje", Today)
                Using dr As IDataReader = cmd.ExecuteReader()
                    Do While dr.Read
                        ' The licensee id goes in the row's Tag; frmELDALOR1 needs it to open the sheet.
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
    ''' Opens the selected sheet on frmELDALOR1's default instance after Dispose, with isEldalorNova
    ''' left False.
    ''' </summary>
    Private Sub btnAbrir_Click(sender As Object, e As EventArgs) Handles btnAbrir.Click
        If dtgDados.CurrentRow Is Nothing Then Exit Sub
        frmELDALOR1.Dispose()
        frmELDALOR1.idEldalor1 = dtgDados.CurrentRow.Cells(cId.Index).Value
        frmELDALOR1.licensed_id = dtgDados.CurrentRow.Tag
        frmELDALOR1.usuarioLogadoID = frmMenu.strUsuarioLogadoID
        Call frmELDALOR1.Show()
    End Sub

    Private Sub dtgDados_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDados.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        btnAbrir.PerformClick()
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click
        exportarExcelAspose(dtgDados)
    End Sub
End Class
