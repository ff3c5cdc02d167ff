' Stand-in for the shop's catalogue API (VTEX Catalog API), a server that can't be had here. It serves on
' App.config's vtexUrl the SKU file calls that frmELDALOR2's "Fotos VTEX" makes, on
' api/catalog/pvt/stockkeepingunit/{sku}/file/: DELETE removes the SKU's files, POST adds one file (a JSON
' object, kept as posted plus its Id), and GET lists them. Every call must carry the X-VTEX-API-AppKey and
' X-VTEX-API-AppToken headers of App.config's vtexAppKey and vtexAppToken. Files live in memory until it stops.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization

Module Catalogo

    Private ReadOnly arquivos As New Dictionary(Of Integer, List(Of Dictionary(Of String, Object)))
    Private ReadOnly json As New JavaScriptSerializer
    Private ultimoId As Integer = 0

    Sub Main()
        Dim servidor As New HttpListener
        servidor.Prefixes.Add(ConfigurationManager.AppSettings("vtexUrl"))
        servidor.Start()
        Console.WriteLine("Catálogo VTEX em " & ConfigurationManager.AppSettings("vtexUrl"))
        Do
            Dim ctx = servidor.GetContext()
            Try
                Atender(ctx.Request, ctx.Response)
            Catch ex As Exception
                Responder(ctx.Response, 500, json.Serialize(ex.Message))
            End Try
        Loop
    End Sub

    Private Sub Atender(req As HttpListenerRequest, resp As HttpListenerResponse)
        Dim partes = req.Url.AbsolutePath.Trim("/"c).Split("/"c)
        Dim sku As Integer
        If partes.Length <> 6 OrElse String.Join("/", partes, 0, 4) <> "api/catalog/pvt/stockkeepingunit" OrElse
                partes(5) <> "file" OrElse Not Integer.TryParse(partes(4), sku) Then
            Responder(resp, 404, json.Serialize("Not found"))
        ElseIf req.Headers("X-VTEX-API-AppKey") <> ConfigurationManager.AppSettings("vtexAppKey") OrElse
                req.Headers("X-VTEX-API-AppToken") <> ConfigurationManager.AppSettings("vtexAppToken") Then
            Responder(resp, 401, json.Serialize("Unauthorized"))
        Else
            Console.WriteLine(req.HttpMethod & " " & req.Url.AbsolutePath)
            Select Case req.HttpMethod
                Case "GET"
                    Responder(resp, 200, json.Serialize(If(arquivos.ContainsKey(sku), arquivos(sku), New List(Of Dictionary(Of String, Object)))))
                Case "DELETE"
                    arquivos.Remove(sku)
                    Responder(resp, 200, "")
                Case "POST"
                    Dim arquivo As Dictionary(Of String, Object)
                    Using sr As New StreamReader(req.InputStream, Encoding.UTF8)
                        Try
                            arquivo = json.Deserialize(Of Dictionary(Of String, Object))(sr.ReadToEnd())
                        Catch ex As Exception
                            Responder(resp, 400, json.Serialize("Invalid JSON: " & ex.Message))
                            Return
                        End Try
                    End Using
                    ultimoId += 1
                    arquivo("Id") = ultimoId
                    arquivo("SkuId") = sku
                    If Not arquivos.ContainsKey(sku) Then arquivos(sku) = New List(Of Dictionary(Of String, Object))
                    arquivos(sku).Add(arquivo)
                    Responder(resp, 200, json.Serialize(arquivo))
                Case Else
                    Responder(resp, 405, json.Serialize("Method not allowed"))
            End Select
        End If
    End Sub

    Private Sub Responder(resp As HttpListenerResponse, status As Integer, corpo As String)
        Dim dados = Encoding.UTF8.GetBytes(corpo)
        resp.StatusCode = status
        resp.ContentType = "application/json; charset=utf-8"
        resp.ContentLength64 = dados.Length
        resp.OutputStream.Write(dados, 0, dados.Length)
        resp.Close()
    End Sub

End Module
