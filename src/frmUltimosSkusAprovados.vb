Imports Npgsql

''' <summary>
''' The SKUs of the ELDALOR 2 sheets of the user's licensees finalised in the last 30 days (fase 4,
''' status 2, the dashboard's "Aprovadas" counter), the latest first.
''' </summary>
Public Class frmUltimosSkusAprovados

    ''' <summary>
    ''' Holds the query text that carregaDados builds and runs.
    ''' </summary>
    Dim strSQL As String

    Private Sub frmUltimosSkusAprovados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        carregaDados()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch with one row per SKU product, joined to its sheet; the LEFT
    ''' JOINs keep a SKU whose licensee, colour or size is missing, and that field shows blank.
    ''' </summary>
    Sub carregaDados()
        strSQL = "SELECT f.id, l.name AS licenciado, f.data_envio_analise, p.referencia, p.descricao, p.ean, c.sim_corgalrovio AS cor, s.name AS tamanho" & vbCrLf
        strSQL &= "FROM sim_fpa02_produto p" & vbCrLf
        strSQL &= "JOIN sim_ficha_analise_produto_02 f ON f.id=p.ficha02_id" & vbCrLf
        strSQL &= "LEFT JOIN licensed l ON l.id=f.licensed_id" & vbCrLf
        strSQL &= "LEFT JOIN color c ON c.id=p.color_id" & vbCrLf
        strSQL &= "LEFT JOIN size s ON s.id=p.size_id" & vbCrLf
        strSQL &= "WHERE f.licensed_id = ANY(@licenciados)" & vbCrLf
        ' date_part takes the whole-day part of the interval from today's midnight: a sheet sent
        ' 30 days and 5 hours earlier counts as 30 and stays, one sent 31 days earlier is dropped.
        strSQL &= "AND date_part('day', @hoje::timestamp-f.data_envio_analise::timestamp)<=30 AND f.fase IN (4) AND f.status=2" & vbCrLf
        strSQL &= "ORDER BY f.data_envio_analise DESC, f.id DESC, p.id"

        dtgDados.Rows.Clear()
        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()
            Using cmd As New NpgsqlCommand(strSQL, c)
                ' The licensee list goes as one array parameter for ANY, so an empty list gives no
                ' rows.
                cmd.Parameters.AddWithValue("@licenciados", frmMenu.listaLicenciados.ToArray())
                cmd.Parameters.AddWithValue("@hoje", Today)
                Using dr As IDataReader = cmd.ExecuteReader()
                    Do While dr.Read
                        ' Appending "" turns a DBNull text column into an empty string; id and
                        ' date go into the grid as read.
                        dtgDados.Rows.Add(dr("id"), dr("licenciado") & "", dr("data_envio_analise"), dr("referencia") & "",
                                          dr("descricao") & "", dr("ean") & "", dr("cor") & "", dr("tamanho") & "")
                    Loop
                End Using
            End Using
        End Using
        ' Sized after the loop so the widths fit the loaded rows.
        dtgDados.AutoResizeColumns()
    End Sub

    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        pesquisaDtg(dtgDados, txtPesquisa.Text)
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click
        exportarExcelAspose(dtgDados)
    End Sub
End Class
