Imports Npgsql

''' <summary>
''' The EANs that orders (tipo "PEDIDO") or invoices (tipo "NOTA") of frmMenu.listaLicenciados carry
''' and no product has, over the same date window as frmMenu.geraContadores' count. Selecting an EAN
''' lists the orders (Pedido) or invoices (NotaFiscal) it appears in.
''' </summary>
Public Class frmProdutoSemCadastro
    ''' <summary>
    ''' Load runs one query chosen by tipo, groups its rows by EAN in dicPedidos or dicNotas, and
    ''' fills dtgEans with each EAN and its document count. dtgEans_CurrentCellChanged then lists
    ''' the selected EAN's documents from those dictionaries without another query. tipo must be set
    ''' before Load; any value other than "PEDIDO" shows invoices.
    ''' </summary>
    Public tipo As String = ""
    ''' <summary>
    ''' Keyed by EAN; only the dictionary that matches tipo gets filled.
    ''' </summary>
    Private dicPedidos As New Dictionary(Of String, List(Of Pedido))
    Private dicNotas As New Dictionary(Of String, List(Of NotaFiscal))

    Private Sub frmProdutoSemCadastro_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strSQL As String
        If tipo = "PEDIDO" Then
            Me.Text = "EAN's não cadastrados - Pedidos"
            cNumero.HeaderText = "Pedido"
            ' The aliases give both queries the same column names, so one reader loop serves
            ' either one.
            strSQL = "SELECT DISTINCT producteanonclient, order_id AS id, licensed_id, cnpj, codigo AS numero, emissiondate AS data FROM vw_produtos_sem_cadastro_pedidos" & vbCrLf
            strSQL &= "WHERE licensed_id = ANY(@licenciados) AND emissiondate >= @data" & vbCrLf
        Else
            Me.Text = "EAN's não cadastrados - Notas"
            cNumero.HeaderText = "Nota Fiscal"
            strSQL = "SELECT DISTINCT producteanonclient, invoice_id AS id, licensed_id, cnpj, numero, date AS data FROM vw_produtos_sem_cadastro_notas" & vbCrLf
            strSQL &= "WHERE licensed_id = ANY(@licenciados) AND date >= @data" & vbCrLf
        End If
        ' Rows come grouped by EAN, with each EAN's documents ordered by date and then number, and
        ' the lists keep that order.
        strSQL &= "ORDER BY producteanonclient, data, numero" & vbCrLf

        Using conn = ConexaoDB.GetConnection
            conn.Open()
            Using cmd As New NpgsqlCommand(strSQL, conn)
                cmd.Parameters.AddWithValue("@licenciados", frmMenu.listaLicenciados.ToArray())
                ' One licensed id searches 15 years back, several only the last 3 months.
                cmd.Parameters.AddWithValue("@data", If(frmMenu.listaLicenciados.Count = 1, Today.AddYears(-15), Today.AddMonths(-3)))
                Using dr = cmd.ExecuteReader()
                    While dr.Read
                        Dim ean As String = dr("producteanonclient")
                        If tipo = "PEDIDO" Then
                            If Not dicPedidos.ContainsKey(ean) Then dicPedidos.Add(ean, New List(Of Pedido))
                            ' & "" turns a NULL cnpj or number into an empty string.
                            dicPedidos(ean).Add(New Pedido With {.id = mCInt(dr("id")), .licensed_id = mCInt(dr("licensed_id")), .cnpj = dr("cnpj") & "", .codigo = dr("numero") & "", .data = dr("data")})
                        Else
                            If Not dicNotas.ContainsKey(ean) Then dicNotas.Add(ean, New List(Of NotaFiscal))
                            dicNotas(ean).Add(New NotaFiscal With {.id = mCInt(dr("id")), .licensed_id = mCInt(dr("licensed_id")), .cnpj = dr("cnpj") & "", .numero = dr("numero") & "", .data = dr("data")})
                        End If
                    End While
                End Using
            End Using
        End Using

        ' Only one dictionary has entries, so each EAN appears once along with its count.
        For Each par In dicPedidos
            dtgEans.Rows.Add(par.Key, par.Value.Count)
        Next
        For Each par In dicNotas
            dtgEans.Rows.Add(par.Key, par.Value.Count)
        Next
        ' Called directly so the documents grid is filled for the row that is selected after
        ' loading.
        dtgEans_CurrentCellChanged(dtgEans, EventArgs.Empty)

    End Sub

    Private Sub dtgEans_CurrentCellChanged(sender As Object, e As EventArgs) Handles dtgEans.CurrentCellChanged
        dtgDocumentos.Rows.Clear()
        ' The grid is cleared first, so it stays empty when no EAN is selected.
        If dtgEans.CurrentRow Is Nothing Then Exit Sub

        ' & "" keeps the lookup from failing on an empty cell.
        Dim ean As String = dtgEans("cEan", dtgEans.CurrentRow.Index).Value & ""
        If dicPedidos.ContainsKey(ean) Then
            For Each ped In dicPedidos(ean)
                dtgDocumentos.Rows.Add(FormatarCnpjCpf(ped.cnpj), ped.codigo, ped.data.ToString("dd/MM/yyyy"))
            Next
        ElseIf dicNotas.ContainsKey(ean) Then
            For Each nota In dicNotas(ean)
                dtgDocumentos.Rows.Add(FormatarCnpjCpf(nota.cnpj), nota.numero, nota.data.ToString("dd/MM/yyyy"))
            Next
        End If
    End Sub

End Class
