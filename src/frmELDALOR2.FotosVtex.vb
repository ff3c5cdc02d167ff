' Pushes a product's official photos from an FTP folder into the VTEX catalogue, and sends an
' email when the selected collection is flagged COB. The photo button does several steps in order.
' It looks up the reference in the Millennium Firebird database and reads that product's showcase
' SKUs with their colour names. It then asks getCaminhoImagensOficiais for the FTP file names of
' that reference. Finally, SKU by SKU, it replaces the SKU's images through the VTEX catalogue
' API. The class-level strSQL is reassigned before every query, so each query text is built just
' before its reader or command runs.
Imports Aspose.Cells
Imports FirebirdSql.Data.FirebirdClient
Imports Npgsql
Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Collections.ObjectModel

Partial Public Class frmELDALOR2
    Inherits Form

    Private Sub btnFotosVTEX_Click(sender As Object, e As EventArgs) Handles btnFotosVTEX.Click

        If MsgBox("Deseja atualizar as fotos na VTEX?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Using cn As FbConnection = ConexaoDB.GetConnectionMillenniumFranquias
                cn.Open()

                ' If several products share the reference, the last row read wins. With no row,
                ' idProduto stays 0 and the check below ends the handler.
                Dim idProduto As Integer = 0
                strSQL = "SELECT produto FROM produtos WHERE referencia=" & GalrovioMod.cSQLString(txtReferencia.Text)
                Using rd As IDataReader = GalrovioMod.getReaderFB(cn, strSQL)
                    While rd.Read()
                        idProduto = Ultis.mCInt(rd("produto"))
                    End While
                    rd.Close()
                End Using


                If idProduto <= 0 Then
                    MsgBox("Produto não encontrado no Millennium.", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                Dim dSkusVTEX As New Dictionary(Of String, Integer)
                Dim dCoresReferencias As New Dictionary(Of String, String)

                ' Only showcase 2 is read. The LEFT JOINs keep SKUs that have no barcode or colour
                ' row; for those, DESCRICAO is null and is stored as an empty string.
                strSQL = "SELECT vs.VITRINE_PRODUTO_SKU , cb.barra, C.DESCRICAO FROM vitrine_produtos_sku vs
LEFT JOIN CODIGO_BARRAS cb 
ON cb.produto=vs.PRODUTO 
AND cb.COR =vs.COR 
AND cb.TAMANHO =vs.TAMANHO 
AND cb.ESTAMPA =vs.ESTAMPA 
LEFT JOIN CORES C
ON c.cor=vs.cor
WHERE vitrine =2 AND vs.PRODUTO =" & idProduto
                Using rd As IDataReader = GalrovioMod.getReaderFB(cn, strSQL)
                    While rd.Read()
                        ' Keyed by the showcase SKU, so SKUs with no barcode row stay apart; a SKU
                        ' with several barcodes gives several rows and is kept once. The colour
                        ' comes from the SKU itself, with or without a barcode.
                        dSkusVTEX(rd("vitrine_produto_sku") & "") = Ultis.mCInt(rd("vitrine_produto_sku"))
                        dCoresReferencias(rd("vitrine_produto_sku") & "") = rd("DESCRICAO") & ""
                    End While
                    rd.Close()
                End Using

                Dim configFTP As New CfgFTP
                Dim configVTEX As New CfgVtex

                ' Holds only file names shaped reference_colour_anything for the colours in
                ' listaCores, so photos of other references never reach the SKU loop.
                Dim lFotos = getCaminhoImagensOficiais(txtReferencia.Text)

                Dim lCoresSemFoto As New List(Of String)

                For Each kvp As KeyValuePair(Of String, Integer) In dSkusVTEX
                    Dim lCorFotos As New List(Of String)

                    For Each foto As String In lFotos
                        ' Like with a star on both sides is a substring test: colour PRETO picks
                        ' 123_PRETO_1.jpg and 123_PRETO_2.jpg. An empty colour description gives
                        ' the pattern ** and takes every photo of the reference.
                        If foto Like "*" & dCoresReferencias(kvp.Key).ToString & "*" Then
                            lCorFotos.Add(foto)
                        End If
                    Next
                    Dim responseVTEX As String

                    ' Only SKUs with at least one matching photo are touched. A SKU without photos
                    ' keeps its current images in VTEX and its colour is reported at the end.
                    If lCorFotos.Count > 0 Then

                        Dim requestSKUListImage As HttpWebRequest = WebRequest.Create(
                        configVTEX.url & "api/catalog/pvt/stockkeepingunit/" & kvp.Value & "/file/")

                        requestSKUListImage.Headers.Add("X-VTEX-API-AppKey", configVTEX.appKey)
                        requestSKUListImage.Headers.Add("X-VTEX-API-AppToken", configVTEX.appToken)

                        requestSKUListImage.ContentType = "application/json"
                        requestSKUListImage.Accept = "application/json"
                        ' The DELETE on the SKU's file collection runs before any upload, so old
                        ' photos are not kept beside the new ones. An HTTP error status makes
                        ' GetResponse throw a WebException, which nothing here catches; it ends
                        ' the handler and leaves the later SKUs unchanged.
                        requestSKUListImage.Method = "DELETE"

                        'Excluir todas as fotos antigas
                        Using response As HttpWebResponse = requestSKUListImage.GetResponse()
                            Using sr As New StreamReader(response.GetResponseStream())
                                responseVTEX = sr.ReadToEnd()
                            End Using
                        End Using

                        For Each foto In lCorFotos
                            ' A fresh request is built for each photo because an HttpWebRequest
                            ' can be sent only once.
                            requestSKUListImage = WebRequest.Create(
                            configVTEX.url & "api/catalog/pvt/stockkeepingunit/" & kvp.Value & "/file/")

                            requestSKUListImage.Headers.Add("X-VTEX-API-AppKey", configVTEX.appKey)
                            requestSKUListImage.Headers.Add("X-VTEX-API-AppToken", configVTEX.appToken)

                            requestSKUListImage.ContentType = "application/json"
                            requestSKUListImage.Accept = "application/json"
                            requestSKUListImage.Method = "POST"


                            Dim postData As String = "{" & vbCrLf
                            ' Only a name ending in _1.jpg becomes the main image: 123_PRETO_1.jpg
                            ' is main, 123_PRETO_2.jpg is not. If no name ends that way, no photo
                            ' of the SKU is flagged main.
                            If foto Like "*_1.jpg" Then postData += """IsMain"": true," & vbCrLf Else postData += """IsMain"": false," & vbCrLf

                            postData += """Label"": """"," & vbCrLf
                            postData += """Name"": """ & foto & ""","
                            postData += """Text"": null,"
                            ' VTEX receives a URL, not the image bytes: the image base URL from
                            ' CfgFTP joined with the FTP file name, so the file must be reachable
                            ' at that address.
                            postData += """Url"": """ & configFTP.urlImagens & foto & """"
                            postData += "}"

                            Dim codificador = New UTF8Encoding()

                            Dim data As Byte() = codificador.GetBytes(postData)

                            ' ContentLength is the count of UTF-8 bytes, not characters, so names
                            ' with accented letters are sized correctly.
                            requestSKUListImage.ContentLength = data.Length
                            Dim newStream As Stream = requestSKUListImage.GetRequestStream()

                            newStream.Write(data, 0, data.Length)
                            newStream.Close()
                            Using response As HttpWebResponse = requestSKUListImage.GetResponse()
                                responseVTEX = New StreamReader(response.GetResponseStream()).ReadToEnd()
                            End Using

                        Next
                    Else
                        ' Several SKUs, such as sizes, share one colour, so each colour is listed
                        ' once.
                        If Not lCoresSemFoto.Contains(dCoresReferencias(kvp.Key)) Then
                            lCoresSemFoto.Add(dCoresReferencias(kvp.Key))
                        End If
                    End If
                Next

                ' Each colour without photos gets its own message box. The success message appears
                ' only when every SKU had photos.
                If lCoresSemFoto.Count > 0 Then
                    For Each cor In lCoresSemFoto
                        MsgBox("Cor não atualizada, pois não foram encontradas imagens no FTP: " & vbCrLf & cor, MsgBoxStyle.Critical)
                    Next
                Else
                    MsgBox("Concluído com sucesso.", MsgBoxStyle.Information)
                End If

            End Using

        End If
    End Sub

    ''' <summary>
    ''' Lists the FTP folder by name only and keeps names matching reference_colour_*. Results are
    ''' grouped in listaCores order, then in the server's listing order within each colour.
    ''' </summary>
    Public Function getCaminhoImagensOficiais(referencia As String) As List(Of String)
        Dim lImagensFTPOficial As New List(Of String)
        Dim dirInfo As New DirectoryInfo(cFTP.ftpFolderOficial)

        ' The listing URL is the FTP host, a colon and the official folder, read with the
        ' configured login and password.
        Dim request As FtpWebRequest = WebRequest.Create(cFTP.ftp & ":" & cFTP.ftpFolderOficial)
        request.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
        request.Method = WebRequestMethods.Ftp.ListDirectory

        Dim sr As StreamReader = New StreamReader(request.GetResponse().GetResponseStream())
        Dim line As String = sr.ReadLine()
        Dim lista As New ArrayList

        While (line IsNot Nothing)
            lista.Add(line)

            line = sr.ReadLine()

        End While
        sr.Close()

        For Each cor As String In listaCores
            For Each foto As Object In lista
                ' For example, reference 123 with colour PRETO gives the pattern 123_PRETO_*,
                ' which keeps 123_PRETO_1.jpg and drops 123_AZUL_1.jpg.
                If foto Like referencia & "_" & cor & "_*" Then lImagensFTPOficial.Add(foto)
            Next
        Next

        Return lImagensFTPOficial

    End Function

    ''' <summary>
    ''' Sends the warning only when the collection chosen in cbxColecao has cob='t'. ExecuteScalar
    ''' returns Nothing when no row matches, which leaves prodCOB False and sends nothing.
    ''' </summary>
    Public Sub alertaEmailProdutoNovoCOB()
        Using cn As NpgsqlConnection = ConexaoDB.GetConnection
            cn.Open()
            Dim prodCOB As Boolean = False
            strSQL = "SELECT id FROM collection WHERE cob='t' AND id=" & DirectCast(cbxColecao.SelectedItem, MeuItemData).Valor
            Using cm As New NpgsqlCommand
                cm.Connection = cn
                cm.CommandText = strSQL
                Dim result As Object = cm.ExecuteScalar
                If result IsNot Nothing Then
                    prodCOB = True
                End If
            End Using

            If prodCOB Then
                Dim emailDe As String = ""
                Dim emailPara As String = ""
                ' Recipients come from the configuration row for this report. With several rows
                ' the last one read wins; with none, emailPara stays empty.
                strSQL = "Select email_de, emails_para FROM cfg_relatorios_emails WHERE relatorio='ELDALOR APROVADA COB'"
                Using rd As IDataReader = GalrovioMod.getReader(cn, strSQL)
                    While rd.Read()
                        emailDe = rd("email_de") & ""
                        emailPara = rd("emails_para") & ""
                    End While
                    rd.Close()
                End Using
                ' The message carries the licensee, the reference and today's date in the current
                ' culture's short date format.
                Dim msg As String = "Por favor verificar regra Time Brasil, foi liberado produto da licença " + txtLicenciado.Text + " ref " + txtReferencia.Text + " no dia " + Today.ToShortDateString

                Dim titulo As String = "Produto COB Aprovado"

                GalrovioMod.enviarEmail(emailPara, msg, titulo, True)

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Pairs a category id with a subcategory id as two integers.
    ''' </summary>
    Private Class Categorias
        Public Property category_id As Integer
        Public Property subcategory_id As Integer
    End Class

    ''' <summary>
    ''' Groups a form label and combo box with a column name and an oldText string.
    ''' </summary>
    Private Class InformacaoAdicional
        Public Property lbl As System.Windows.Forms.Label
        Public Property cbx As System.Windows.Forms.ComboBox
        Public Property coluna As String
        Public Property oldText As String
    End Class

End Class
