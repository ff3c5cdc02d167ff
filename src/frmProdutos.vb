Imports Npgsql

''' <summary>
''' The products of the licensees in listaLicenciados (frmMenu sets it before Show), one line per
''' licensee and reference. A double click opens the line in frmCadastrarProduto; the list can be
''' searched and exported.
''' </summary>
Public Class frmProdutos
    Public listaLicenciados As List(Of Integer) = New List(Of Integer)

    ''' <summary>
    ''' A reference has one product row per colour and size; its line takes the description and
    ''' dates of the row with the lowest id, as frmCadastrarProduto does. Each row's Tag holds the
    ''' licensed_id.
    ''' </summary>
    Private Sub frmProdutos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strSQL = "SELECT DISTINCT ON (p.licensed_id, TRIM(p.reference)) p.licensed_id, l.name, TRIM(p.reference) AS reference, p.description," & vbCrLf
        strSQL &= "to_char(p.data_cadastro, 'DD/MM/YYYY') AS data_cadastro, to_char(p.data_entrega, 'DD/MM/YYYY') AS data_entrega, to_char(p.data_lancamento, 'DD/MM/YYYY') AS data_lancamento" & vbCrLf
        strSQL &= "FROM product p LEFT JOIN licensed l ON l.id=p.licensed_id" & vbCrLf
        strSQL &= "WHERE p.licensed_id = ANY(@licenciados)" & vbCrLf
        strSQL &= "ORDER BY p.licensed_id, TRIM(p.reference), p.id" & vbCrLf

        Using conn = ConexaoDB.GetConnection
            conn.Open()
            Using cmd As New NpgsqlCommand(strSQL, conn)
                cmd.Parameters.AddWithValue("@licenciados", listaLicenciados.ToArray())
                Using dr = cmd.ExecuteReader()
                    While dr.Read
                        Dim i = dtgDados.Rows.Add(dr("name") & "", dr("reference") & "", dr("description") & "", dr("data_cadastro") & "", dr("data_entrega") & "", dr("data_lancamento") & "")
                        dtgDados.Rows(i).Tag = mCInt(dr("licensed_id"))
                    End While
                End Using
            End Using
        End Using

    End Sub

    Private Sub dtgDados_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDados.CellDoubleClick
        If e.RowIndex >= 0 Then
            ' A fresh default instance each time: frmCadastrarProduto can be loaded only once.
            frmCadastrarProduto.Dispose()
            frmCadastrarProduto.licensed_id = dtgDados.Rows(e.RowIndex).Tag
            frmCadastrarProduto.reference = dtgDados("cReferencia", e.RowIndex).Value
            frmCadastrarProduto.dataCadastro = dtgDados("cDataCadastro", e.RowIndex).Value
            frmCadastrarProduto.dataEntrega = dtgDados("cDataEntrega", e.RowIndex).Value
            frmCadastrarProduto.dataLancamento = dtgDados("cDataLancamento", e.RowIndex).Value
            frmCadastrarProduto.Show()
        End If
    End Sub

    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        pesquisaDtg(dtgDados, txtPesquisa.Text)
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click
        exportarExcelAspose(dtgDados)
    End Sub

End Class
