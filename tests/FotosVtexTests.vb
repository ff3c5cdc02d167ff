Imports System.IO
Imports System.Net
Imports System.Drawing
Imports System.Web.Script.Serialization
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' "Fotos VTEX" on a finalised ELDALOR 2 sheet (sheets 3000-3999): the product in the Millennium ERP
''' (Firebird), its published images on the FTP server, its SKUs' files on the catalogue API stand-in.
''' </summary>
Public Class FotosVtexTests

    Private ReadOnly cFTP As New CfgFTP
    Private ReadOnly cVtex As New CfgVtex

    Public Sub New()
        Executar("DELETE FROM sim_ficha_analise_produto_02 WHERE id BETWEEN 3000 AND 3999; DELETE FROM sim_fpa02_produto WHERE ficha02_id BETWEEN 3000 AND 3999")
        For Each tabela In {"vitrine_produtos_sku", "codigo_barras", "produtos"}
            Erp("DELETE FROM " & tabela & " WHERE produto BETWEEN 3000 AND 3999")
        Next
        Erp("DELETE FROM cores WHERE cor BETWEEN 3000 AND 3999")
    End Sub

    Private Sub Erp(sql As String, ParamArray valores() As Object)
        Using cn = ConexaoDB.GetConnectionMillenniumFranquias()
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Function Catalogo() As WebClient
        Dim wc As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
        wc.Headers.Add("X-VTEX-API-AppKey", cVtex.appKey)
        wc.Headers.Add("X-VTEX-API-AppToken", cVtex.appToken)
        Return wc
    End Function

    ''' <summary>The SKU's files on the catalogue API, as "Name|IsMain|Url".</summary>
    Private Function Arquivos(sku As Integer) As String()
        Dim lista = New JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, Object)))(
            Catalogo().DownloadString(cVtex.url & "api/catalog/pvt/stockkeepingunit/" & sku & "/file/"))
        Return lista.Select(Function(a) String.Join("|", a("Name"), a("IsMain"), a("Url"))).ToArray()
    End Function

    ''' <summary>
    ''' A finalised sheet (fase 4) with SKUs AZUL P, AZUL M and PRETO P, opened as the sheet list opens
    ''' it; "Fotos VTEX" clicked and confirmed. Returns the message boxes' texts.
    ''' </summary>
    Private Function FotosVtex(id As Integer, referencia As String) As List(Of String)
        Executar("INSERT INTO sim_ficha_analise_produto_02 (id, licensed_id, fase, status, referencia) VALUES (@p0, 1, 4, 2, @p1)", id, referencia)
        Executar("INSERT INTO sim_fpa02_produto (ficha02_id, referencia, ean, color_id, size_id) VALUES " &
                 "(@p0,@p1,'7893000000010',3,1),(@p0,@p1,'7893000000027',3,2),(@p0,@p1,'7893000000034',1,1)", id, referencia)
        Using cx As New Caixas(DialogResult.Yes)
            Dim f = AbreEldalor2(id)
            Try
                Assert.True(f.btnFotosVTEX.Visible)
                f.btnFotosVTEX.PerformClick()
            Finally
                f.Dispose()
            End Try
            Return cx.Textos
        End Using
    End Function

    <Fact>
    Public Sub FotosVtexPoeNosSkusAsImagensPublicadasPrincipalPrimeiro()
        ' Firebird takes one row per INSERT.
        For Each linha In {"produtos (produto, referencia) VALUES (3001, 'REF3001')",
                           "cores (cor, descricao) VALUES (3001, 'AZUL')", "cores (cor, descricao) VALUES (3002, 'PRETO')",
                           "codigo_barras (barra, produto, cor, tamanho, estampa) VALUES ('7893000000010', 3001, 3001, 'P', 0)",
                           "codigo_barras (barra, produto, cor, tamanho, estampa) VALUES ('7893000000027', 3001, 3001, 'M', 0)",
                           "vitrine_produtos_sku (vitrine_produto_sku, vitrine, produto, cor, tamanho, estampa) VALUES (3101, 2, 3001, 3001, 'P', 0)",
                           "vitrine_produtos_sku (vitrine_produto_sku, vitrine, produto, cor, tamanho, estampa) VALUES (3102, 2, 3001, 3001, 'M', 0)",
                           "vitrine_produtos_sku (vitrine_produto_sku, vitrine, produto, cor, tamanho, estampa) VALUES (3103, 2, 3001, 3002, 'P', 0)",
                           "vitrine_produtos_sku (vitrine_produto_sku, vitrine, produto, cor, tamanho, estampa) VALUES (3104, 2, 3001, 3002, 'M', 0)"}
            Erp("INSERT INTO " & linha)
        Next
        ' As publishing leaves them: the sheet's folder and the official folder (plus another reference's image).
        For Each nome In {"REF3001_AZUL_2.jpg", "REF3001_AZUL_1.jpg", "REF3001_PRETO_1.jpg"}
            EnviaFtp(cFTP.ftpFolder & "3001/", "3001_" & nome)
            EnviaFtp(cFTP.ftpFolderOficial, nome)
        Next
        EnviaFtp(cFTP.ftpFolderOficial, "REF3002_AZUL_1.jpg")
        Catalogo().UploadString(cVtex.url & "api/catalog/pvt/stockkeepingunit/3101/file/", "POST", "{""IsMain"": true, ""Name"": ""ANTIGA_1.jpg""}")

        Assert.Equal({"Deseja atualizar as fotos na VTEX?", "Concluído com sucesso."}, FotosVtex(3001, "REF3001"))

        Dim azul = {"REF3001_AZUL_1.jpg|True|" & cFTP.urlImagens & "REF3001_AZUL_1.jpg", "REF3001_AZUL_2.jpg|False|" & cFTP.urlImagens & "REF3001_AZUL_2.jpg"}
        Assert.Equal(azul, Arquivos(3101))
        Assert.Equal(azul, Arquivos(3102))
        ' The two PRETO SKUs have no barcode row: each takes its own colour's image.
        Assert.Equal({"REF3001_PRETO_1.jpg|True|" & cFTP.urlImagens & "REF3001_PRETO_1.jpg"}, Arquivos(3103))
        Assert.Equal({"REF3001_PRETO_1.jpg|True|" & cFTP.urlImagens & "REF3001_PRETO_1.jpg"}, Arquivos(3104))
    End Sub

    <Fact>
    Public Sub ReferenciaForaDoMillenniumMostraAMensagem()
        Assert.Equal({"Deseja atualizar as fotos na VTEX?", "Produto não encontrado no Millennium."}, FotosVtex(3201, "REF3201"))
    End Sub
End Class
