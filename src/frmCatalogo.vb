Imports System.IO
Imports Npgsql

''' <summary>
''' Catalogue of the finalised ELDALOR 2 sheets (fase 4, status 2) of frmMenu.listaLicenciados: one
''' ELDALOR per sheet, with its SKUs in listaItens (keyed by EAN) and its first image as the cover.
''' frmMenu opens it modal (footer "Ver Catálogo" and F8).
''' </summary>
Public Class frmCatalogo
    ''' <summary>
    ''' Filled only by carregaCatalogo, in referencia then id order; Load turns each entry into one
    ''' grid row in that order.
    ''' </summary>
    Private listaEldalor As New List(Of ELDALOR)

    Private Sub frmCatalogo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        carregaCatalogo()

        ' Rows are added only after both queries are done, so each sheet already carries its SKUs,
        ' colours and sizes.
        For Each eld In listaEldalor
            ' The last column joins the listaItens keys with line breaks, so each EAN shows on its
            ' own line; ipi and price use two decimals.
            dtgCatalogo.Rows.Add(eld.imagemCapa, eld.referencia, eld.descricao, eld.categoria, eld.sub_categoria, eld.tipo, eld.colecao, eld.departamento,
                                 eld.unidade_medida, eld.ncm, eld.ipi.ToString("N2"), eld.preco_tabela.ToString("N2"), dataTexto(eld.data_desenvolvimento),
                                 dataTexto(eld.data_lancamento), eld.cor, eld.tamanho, String.Join(vbCrLf, eld.listaItens.Keys))
        Next

    End Sub

    ''' <summary>
    ''' DateTime.MinValue is the value of a date that carregaCatalogo never set because its column
    ''' was NULL, so it shows as blank.
    ''' </summary>
    Private Function dataTexto(data As DateTime) As String
        Return If(data = DateTime.MinValue, "", data.ToString("dd/MM/yyyy"))
    End Function

    ''' <summary>
    ''' The cover is the sheet's first JPG attachment, or Sem_Imagem when it has none. cor and tamanho
    ''' list the SKUs' colours and sizes, each once.
    ''' </summary>
    Public Sub carregaCatalogo()

        ' Holds the same ELDALOR objects as listaEldalor, keyed by sheet id, so each SKU row of
        ' the second query finds its sheet.
        Dim dicEldalor As New Dictionary(Of Integer, ELDALOR)

        Dim strSQL = "SELECT f.id, f.licensed_id, f.referencia, f.descricao, f.fase, f.ncm, f.ipi, f.preco_sell_out, f.data_desenvolvimento, f.data_lancamento," & vbCrLf
        strSQL &= "f.category_id, c.name AS categoria, f.subcategory_id, s.name AS subcategoria, f.type_id, t.name AS tipo, f.collection_id, co.name AS colecao," & vbCrLf
        strSQL &= "f.department_id, d.name AS departamento, f.measureunit_id, m.name AS unidade," & vbCrLf
        ' Takes the lowest-id attachment whose tipo is JPG in any letter case; with none, the
        ' subquery gives NULL.
        strSQL &= "(SELECT a.anexo FROM sim_fpa02_anexos a WHERE a.fpa02_id=f.id AND UPPER(a.tipo)='JPG' ORDER BY a.id LIMIT 1) AS capa" & vbCrLf
        strSQL &= "FROM sim_ficha_analise_produto_02 f" & vbCrLf
        strSQL &= "LEFT JOIN category c ON c.id=f.category_id LEFT JOIN subcategory s ON s.id=f.subcategory_id LEFT JOIN type t ON t.id=f.type_id" & vbCrLf
        strSQL &= "LEFT JOIN collection co ON co.id=f.collection_id LEFT JOIN department d ON d.id=f.department_id LEFT JOIN measure_unit m ON m.id=f.measureunit_id" & vbCrLf
        ' ANY matches against the whole licensee list, which is bound below as a single array
        ' parameter.
        strSQL &= "WHERE f.licensed_id = ANY(@licenciados) AND f.fase=4 AND f.status=2" & vbCrLf
        strSQL &= "ORDER BY f.referencia, f.id" & vbCrLf

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            Using cmd As New NpgsqlCommand(strSQL, conn)
                cmd.Parameters.AddWithValue("@licenciados", frmMenu.listaLicenciados.ToArray())
                Using dr = cmd.ExecuteReader()
                    While dr.Read
                        ' Concatenating with "" turns NULL text columns into "".
                        Dim eld As New ELDALOR With {.id = dr("id"), .licensed_id = dr("licensed_id"), .referencia = dr("referencia") & "", .descricao = dr("descricao") & "",
                            .fase = dr("fase"), .ncm = dr("ncm") & "", .ipi = mCDec(dr("ipi")), .preco_tabela = mCDec(dr("preco_sell_out")),
                            .categoria_id = mCInt(dr("category_id")), .categoria = dr("categoria") & "", .subcategory_id = mCInt(dr("subcategory_id")), .sub_categoria = dr("subcategoria") & "",
                            .type_id = mCInt(dr("type_id")), .tipo = dr("tipo") & "", .collection_id = mCInt(dr("collection_id")), .colecao = dr("colecao") & "",
                            .department_id = mCInt(dr("department_id")), .departamento = dr("departamento") & "", .measureunit_id = mCInt(dr("measureunit_id")), .unidade_medida = dr("unidade") & ""}

                        If Not IsDBNull(dr("data_desenvolvimento")) Then eld.data_desenvolvimento = dr("data_desenvolvimento")
                        If Not IsDBNull(dr("data_lancamento")) Then eld.data_lancamento = dr("data_lancamento")

                        If IsDBNull(dr("capa")) Then
                            eld.imagemCapa = My.Resources.Sem_Imagem
                        Else
                            ' The MemoryStream is left open because Image.FromStream needs its
                            ' stream for as long as the image is used.
                            eld.imagemCapa = Image.FromStream(New MemoryStream(CType(dr("capa"), Byte())))
                        End If

                        listaEldalor.Add(eld)
                        dicEldalor.Add(eld.id, eld)
                    End While
                End Using
            End Using

            ' This query reuses the open connection; it runs only after the first reader's Using
            ' has closed it, since Npgsql allows one open reader per connection.
            strSQL = "SELECT p.ficha02_id, p.ean, p.color_id, p.size_id, p.referencia, c.sim_corgalrovio, s.name AS tamanho" & vbCrLf
            strSQL &= "FROM sim_fpa02_produto p LEFT JOIN color c ON c.id=p.color_id LEFT JOIN size s ON s.id=p.size_id" & vbCrLf
            strSQL &= "WHERE p.ficha02_id = ANY(@fichas)" & vbCrLf
            strSQL &= "ORDER BY p.id" & vbCrLf

            Using cmd As New NpgsqlCommand(strSQL, conn)
                ' When no sheet was found, the array is empty and ANY matches no product, so no
                ' sheet gets SKUs.
                cmd.Parameters.AddWithValue("@fichas", dicEldalor.Keys.ToArray())
                Using dr = cmd.ExecuteReader()
                    While dr.Read
                        ' Every ficha02_id returned is one of the dictionary's keys, because the
                        ' query filters on exactly those ids.
                        Dim eld = dicEldalor(dr("ficha02_id"))
                        ' The indexer replaces an item with the same EAN instead of throwing, so
                        ' for a repeated EAN the row with the highest p.id is kept.
                        eld.listaItens(dr("ean") & "") = New ELDALORItem With {.ean = dr("ean") & "", .color_id = mCInt(dr("color_id")), .size_id = mCInt(dr("size_id")), .referencia = dr("referencia") & ""}

                        Dim cor = dr("sim_corgalrovio") & ""
                        Dim tamanho = dr("tamanho") & ""
                        ' Example: with cor "AZUL", a row "VERDE" gives "AZUL, VERDE", and a later
                        ' "AZUL" is skipped because Split finds it. While cor is still "", the
                        ' first colour is stored without a separator.
                        If cor <> "" AndAlso Not Split(eld.cor, ", ").Contains(cor) Then eld.cor = If(eld.cor = "", cor, eld.cor & ", " & cor)
                        ' Sizes build their list the same way as colours: each size once, in p.id
                        ' order.
                        If tamanho <> "" AndAlso Not Split(eld.tamanho, ", ").Contains(tamanho) Then eld.tamanho = If(eld.tamanho = "", tamanho, eld.tamanho & ", " & tamanho)
                    End While
                End Using
            End Using

        End Using

    End Sub

End Class
