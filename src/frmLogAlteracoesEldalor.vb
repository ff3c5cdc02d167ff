' Shows the audit history of one product sheet, chosen by id_eldalor, which must be set before the
' form loads. On load, the sheet's revisions are read from the database into dtgDados in revision
' order. The logged images are fetched over FTP into a temp folder and shown in dtgImgs, grouped
' by colour and publish time. Clicking a revision loads its products into dtgProdutos and fills
' dtgDados2 and dtgProdutos2 from the row just above it, painting gold the values that differ from
' the clicked one. The comparison grids reuse the column positions of the main grids, so each pair
' must keep the same layout.
Imports Npgsql
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.IO
Imports System.IO.FileStream
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Security.Cryptography

Public Class frmLogAlteracoesEldalor

    ''' <summary>
    ''' Shared by every query method; each one rebuilds it from scratch before running it.
    ''' </summary>
    Dim strSQL As String

    ''' <summary>
    ''' Read in Load, so it has to be assigned before the form is shown; it goes as a number into
    ''' both SQL filters and into the FTP folder path.
    ''' </summary>
    Public id_eldalor As Integer
    Private cFTP As New CfgFTP
    Private dicImagens As New Dictionary(Of String, LogImagens)

    Private Sub frmLogAlteracoesEldalor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Gives the comparison grids names of their own, with an "r" prefix, while each column
        ' keeps the same position as in its main grid; the later copy and compare loops work by
        ' position, so dtgDados2 and dtgProdutos2 need at least as many columns as their main
        ' grids.
        For x = 0 To dtgDados.ColumnCount - 1
            dtgDados2.Columns(x).Name = "r" & dtgDados.Columns(x).Name
        Next

        For x = 0 To dtgProdutos.ColumnCount - 1
            dtgProdutos2.Columns(x).Name = "r" & dtgProdutos.Columns(x).Name
        Next

        carregaDadosEldalor()
        carregaImagens()
    End Sub
    Sub carregaImagens()
        ' Clearing lets a second call start over; the rows already in dtgImgs are not cleared
        ' here.
        dicImagens.Clear()

        ' Lists the sheet's log folder on the FTP server with the stored credentials; each line of
        ' the reply is one entry name.
        Dim ftpReq As FtpWebRequest = WebRequest.Create(cFTP.ftp & ":" & cFTP.ftpFolderLog & "/" & id_eldalor)
        ftpReq.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
        ftpReq.Method = WebRequestMethods.Ftp.ListDirectory

        Dim listFiles As New ArrayList()
        ' Without the file server the revisions already loaded stay on screen, with no images.
        Try
            Dim streamList As StreamReader = New StreamReader(ftpReq.GetResponse.GetResponseStream())
            Dim fName As String = streamList.ReadLine

            While Not fName Is Nothing
                listFiles.Add(fName)
                fName = streamList.ReadLine
            End While
            streamList.Close()
        Catch ex As Exception
            MsgBox("Não foi possível carregar o histórico de imagens." & vbCrLf & vbCrLf & ex.Message)
            Exit Sub
        End Try

        ' The names come as "<id>/<file>" and are saved under the same path in the temp folder,
        ' which may not hold the sheet's folder yet.
        IO.Directory.CreateDirectory(cFTP.pastatemp & id_eldalor)

        For Each st In listFiles
            Try
                ' The download fails when an earlier opening already brought the file (the log
                ' copies never change); a file that is not here either is left out of the grid.
                My.Computer.Network.DownloadFile(cFTP.ftp & cFTP.ftpFolderLog & st, cFTP.pastatemp & st, cFTP.ftpLogin, cFTP.ftpPass)
            Catch ex As Exception
                If Not IO.File.Exists(cFTP.pastatemp & st) Then Continue For
            End Try
            Dim imgLog As New LogImagens
            ' Each name is split on underscores: part 1 is the colour, part 2 the sequence, part 3
            ' the date as year, month and day digits, and part 4 the time as hour, minute and
            ' second digits; part 0 carries the "<id>/" prefix and is not used.
            imgLog.cor = Split(st, "_")(1)
            imgLog.sequencia = Split(st, "_")(2)

            Dim data As String = Split(st, "_")(3)
            ' Characters 0-3 are the year, 4-5 the month and 6-7 the day, so yyyyMMdd is
            ' rearranged into dd/MM/yyyy before CDate reads it.
            data = data.Substring(6, 2) & "/" & data.Substring(4, 2) & "/" & data.Substring(0, 4)

            Dim hora As String = Split(st, "_")(4)
            ' Only the first six characters are read, so an extension after the time is ignored:
            ' "143005.png" becomes "14:30:05".
            hora = hora.Substring(0, 2) & ":" & hora.Substring(2, 2) & ":" & hora.Substring(4, 2)
            imgLog.dataHora = CDate(data & " " & hora)

            imgLog.caminhoImg = cFTP.pastatemp & st
            ' The key joins publish time, colour and sequence; a second file with the same three
            ' values makes Add throw, and since that is outside the Try the loading stops there.
            dicImagens.Add(imgLog.dataHora & imgLog.cor & imgLog.sequencia, imgLog)
        Next

        ' The listing comes sorted by name, so by sequence before date; sorted by colour, date and
        ' sequence, each publish's sequence 1 comes just before its sequences 2 to 5.
        For Each img In dicImagens.Values.OrderBy(Function(i) i.cor).ThenBy(Function(i) i.dataHora).ThenBy(Function(i) i.sequencia)
            With dtgImgs
                ' A row holds one publish: sequence 1 opens it, and the later sequences of the
                ' same colour and time fill the other image cells of that last row.
                If img.sequencia = 1 Then .Rows.Add()
                .Item(iData.Index, .RowCount - 1).Value = img.dataHora
                .Item(iCor.Index, .RowCount - 1).Value = img.cor

                ' Read from the file's bytes, so the file is not kept open while the image is alive.
                .Item("iImg" & img.sequencia, .RowCount - 1).Value = Image.FromStream(New MemoryStream(File.ReadAllBytes(img.caminhoImg)))
                ' The Tag keeps the local path so a double-click can open the full file.
                .Item("iImg" & img.sequencia, .RowCount - 1).Tag = img.caminhoImg
            End With
        Next
    End Sub
    Sub carregaDadosEldalor()
        ' Reads every audit row of the sheet; the left joins keep a revision even when its
        ' category, subcategory, type or user does not resolve, and those null names then show as
        ' empty text through the & "" appends.
        strSQL = "SELECT f.id, rev, data_aud, u.name" & vbCrLf
        strSQL += ",referencia" & vbCrLf
        strSQL += ",descricao" & vbCrLf
        strSQL += ",caracteristicas_produto" & vbCrLf
        strSQL += ",release" & vbCrLf
        strSQL += ",f.category_id" & vbCrLf
        strSQL += ",c.name as Categoria" & vbCrLf
        strSQL += ",f.subcategory_id" & vbCrLf
        strSQL += ",s.name as SubCategoria" & vbCrLf
        strSQL += ",type_id" & vbCrLf
        strSQL += ",t.name As Tipo" & vbCrLf
        strSQL += ",fase" & vbCrLf
        strSQL += "FROM sim_ficha_analise_produto_02_aud f" & vbCrLf
        strSQL += "LEFT JOIN category c" & vbCrLf
        strSQL += "ON c.id=f.category_id" & vbCrLf
        strSQL += "LEFT JOIN subcategory s" & vbCrLf
        strSQL += "ON s.id=f.subcategory_id" & vbCrLf
        strSQL += "LEFT JOIN type t" & vbCrLf
        strSQL += "ON t.id=f.type_id" & vbCrLf
        strSQL += "LEFT JOIN users u" & vbCrLf
        strSQL += "ON u.id=f.user_aud_id" & vbCrLf
        strSQL += "WHERE f.id=" & id_eldalor & vbCrLf
        ' The ordering matters: carregaRevisaoAnterior treats the row just above a clicked one as
        ' the previous revision.
        strSQL += "ORDER BY f.rev" & vbCrLf

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using dr As IDataReader = getReader(conn, strSQL)
                Do While dr.Read
                    With dtgDados
                        .Rows.Add()
                        .Item(cRev.Index, .RowCount - 1).Value = dr("rev") & ""
                        ' Unlike the text columns, data_aud goes straight to CDate, so each audit
                        ' row needs a value there.
                        .Item(cDataAlteracao.Index, .RowCount - 1).Value = CDate(dr("data_aud"))
                        .Item(cUsuario.Index, .RowCount - 1).Value = dr("name") & ""
                        .Item(cReferencia.Index, .RowCount - 1).Value = dr("referencia") & ""
                        .Item(cDescricao.Index, .RowCount - 1).Value = dr("descricao") & ""
                        .Item(cFase.Index, .RowCount - 1).Value = dr("fase") & ""
                        .Item(cCategoria.Index, .RowCount - 1).Value = dr("Categoria") & ""
                        .Item(cSubCategoria.Index, .RowCount - 1).Value = dr("SubCategoria") & ""
                        .Item(cTipo.Index, .RowCount - 1).Value = dr("Tipo") & ""
                        .Item(cDescricaoWeb.Index, .RowCount - 1).Value = dr("release") & ""
                        .Item(cCaracteristicas.Index, .RowCount - 1).Value = dr("caracteristicas_produto") & ""
                    End With
                Loop
                dr.Close()
            End Using
        End Using
        dtgDados.AutoResizeColumns()
        ' dtgProdutos is still empty at this point, so its resize only fits the headers.
        dtgProdutos.AutoResizeColumns()
    End Sub

    Private Sub dtgDados_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDados.CellClick
        ' Header clicks come with row index -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' The selected revision's products replace whatever the previous click left.
        dtgProdutos.Rows.Clear()
        strSQL = "SELECT rev" & vbCrLf
        strSQL += ",data_aud" & vbCrLf
        strSQL += ",referencia" & vbCrLf
        strSQL += ",descricao" & vbCrLf
        strSQL += ",release" & vbCrLf
        strSQL += ",ean" & vbCrLf
        strSQL += ",c.sim_corgalrovio as Cor" & vbCrLf
        strSQL += ",s.name as Tamanho" & vbCrLf
        strSQL += "FROM sim_fpa02_produto_aud p" & vbCrLf
        strSQL += "LEFT JOIN color c" & vbCrLf
        strSQL += "ON c.id=p.color_id" & vbCrLf
        strSQL += "LEFT JOIN size s" & vbCrLf
        strSQL += "ON s.id=p.size_id" & vbCrLf

        strSQL += "WHERE p.ficha02_id=" & id_eldalor & vbCrLf
        ' The revision number is taken from the clicked row's cRev cell; vbCr & vbLf is the same
        ' line break as vbCrLf.
        strSQL += "AND rev=" & dtgDados.Item(cRev.Index, e.RowIndex).Value & vbCr & vbLf
        strSQL += "ORDER BY p.rev" & vbCrLf

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using dr As IDataReader = getReader(conn, strSQL)
                Do While dr.Read
                    With dtgProdutos
                        .Rows.Add()
                        .Item(cRefProduto.Index, .RowCount - 1).Value = dr("referencia") & ""
                        .Item(cRevProduto.Index, .RowCount - 1).Value = dr("rev") & ""
                        .Item(cDataAlteracaoProduto.Index, .RowCount - 1).Value = CDate(dr("data_aud"))
                        .Item(cDescricaoProduto.Index, .RowCount - 1).Value = dr("descricao") & ""
                        .Item(cCor.Index, .RowCount - 1).Value = dr("Cor") & ""
                        .Item(cTamanho.Index, .RowCount - 1).Value = dr("Tamanho") & ""
                        .Item(cEan.Index, .RowCount - 1).Value = dr("ean") & ""
                    End With
                Loop
                dr.Close()
            End Using
        End Using
        ' Runs after dtgProdutos is filled, because the product comparison reads the clicked
        ' revision's products from it.
        carregaRevisaoAnterior(e.RowIndex)
    End Sub
    Sub carregaRevisaoAnterior(linha As Integer)
        ' Both comparison grids are emptied first, so a click on the first row, which has nothing
        ' before it, leaves them blank.
        dtgDados2.Rows.Clear()
        dtgProdutos2.Rows.Clear()


        Dim linhaAnterior = linha - 1

        If linhaAnterior < 0 Then Exit Sub

        dtgDados2.Rows.Add()

        For x = 0 To dtgDados.ColumnCount - 1
            ' Copies the earlier row by column position and paints gold each cell whose value
            ' differs from the clicked row; a description that changed between the rows for
            ' revisions 2 and 3 shows gold when row 3 is clicked.
            dtgDados2.Item(x, 0).Value = dtgDados.Item(x, linhaAnterior).Value
            If dtgDados2.Item(x, 0).Value <> dtgDados.Item(x, linha).Value Then dtgDados2.Item(x, 0).Style.BackColor = Color.Gold
        Next

        carregaProdutosRevisao(dtgDados.Item(cRevProduto.Index, linhaAnterior).Value)

    End Sub
    ''' <summary>
    ''' Fills dtgProdutos2 with the products stored under the given revision, using the same column
    ''' indices as dtgProdutos, then compares them with the clicked revision's products already in
    ''' dtgProdutos.
    ''' </summary>
    Sub carregaProdutosRevisao(rev As Integer)
        strSQL = "SELECT rev" & vbCrLf
        strSQL += ",data_aud" & vbCrLf
        strSQL += ",referencia" & vbCrLf
        strSQL += ",descricao" & vbCrLf
        strSQL += ",release" & vbCrLf
        strSQL += ",ean" & vbCrLf
        strSQL += ",c.sim_corgalrovio as Cor" & vbCrLf
        strSQL += ",s.name as Tamanho" & vbCrLf
        strSQL += "FROM sim_fpa02_produto_aud p" & vbCrLf
        strSQL += "LEFT JOIN color c" & vbCrLf
        strSQL += "ON c.id=p.color_id" & vbCrLf
        strSQL += "LEFT JOIN size s" & vbCrLf
        strSQL += "ON s.id=p.size_id" & vbCrLf

        strSQL += "WHERE p.ficha02_id=" & id_eldalor & vbCrLf
        strSQL += "AND rev=" & rev & vbCrLf
        strSQL += "ORDER BY p.rev" & vbCrLf

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using dr As IDataReader = getReader(conn, strSQL)
                Do While dr.Read
                    With dtgProdutos2
                        .Rows.Add()
                        .Item(cRefProduto.Index, .RowCount - 1).Value = dr("referencia") & ""
                        .Item(cRevProduto.Index, .RowCount - 1).Value = dr("rev") & ""
                        .Item(cDataAlteracaoProduto.Index, .RowCount - 1).Value = CDate(dr("data_aud"))
                        .Item(cDescricaoProduto.Index, .RowCount - 1).Value = dr("descricao") & ""
                        .Item(cCor.Index, .RowCount - 1).Value = dr("Cor") & ""
                        .Item(cTamanho.Index, .RowCount - 1).Value = dr("Tamanho") & ""
                        .Item(cEan.Index, .RowCount - 1).Value = dr("ean") & ""
                    End With
                Loop
                dr.Close()
            End Using
        End Using

        Dim linhaFind As Integer = -1
        Dim eanFind As String = ""

        ' Products are paired by EAN; the inner loop does not stop at a match, so with a repeated
        ' EAN the last matching row is used.
        For x = 0 To dtgProdutos2.RowCount - 1
            eanFind = dtgProdutos2.Item(cEan.Index, x).Value
            linhaFind = -1
            For y = 0 To dtgProdutos.RowCount - 1
                If dtgProdutos.Item(cEan.Index, y).Value = eanFind Then linhaFind = y
            Next

            ' An older product whose EAN is missing from the clicked revision is painted gold on
            ' the whole row, while products new in the clicked revision get no mark in either
            ' grid. With EANs A and B before and only A now, B's row goes gold, and A shows gold
            ' only on cells such as Cor or Tamanho that changed.
            If linhaFind = -1 Then
                dtgProdutos2.Rows(x).DefaultCellStyle.BackColor = Color.Gold
            Else
                For z = 0 To dtgProdutos2.ColumnCount - 1
                    If dtgProdutos2.Item(z, x).Value <> dtgProdutos.Item(z, linhaFind).Value Then dtgProdutos2.Item(z, x).Style.BackColor = Color.Gold
                Next
            End If
        Next

    End Sub

    Private Sub dtgImgs_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgImgs.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Columns past the first two, the date and colour, hold images; a cell with no Tag has no
        ' image file and is ignored.
        If e.ColumnIndex > 1 Then
            If Not IsNothing(dtgImgs(e.ColumnIndex, e.RowIndex).Tag) Then
                ' Opens the local copy with the program the system associates with its file type.
                Process.Start(dtgImgs(e.ColumnIndex, e.RowIndex).Tag)
            End If
        End If
    End Sub
End Class
