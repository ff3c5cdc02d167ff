Imports Npgsql
Imports System.IO
Imports System.Net

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    ' Controle de Cores

    ' FTP

    ' Ordena Imagens


    ' CONTROLE DE CORES - BEGIN ------------------------------------------------------------------------------------------------
    ' Seleciona Cor
    Public Sub selecionaCor(sender As Object, e As EventArgs)
        Dim pbx As PictureBox = CType(sender, PictureBox)

        If Not isAgrupada Then
            corSelecionada = pbx.Tag
        Else
            ' In grouped mode the Tag is "referencia" & vbCrLf & "cor", as built in getCores. A
            ' Tag without vbCrLf makes index 1 throw.
            corSelecionada = Split(CType(pbx.Tag, String), vbCrLf)(1)
            referenciaSelecionada = Split(CType(pbx.Tag, String), vbCrLf)(0)
        End If

        lblCorSelecionada.Text = referenciaSelecionada + " " + corSelecionada

        Dim diretorio As New DirectoryInfo(cFTP.pastatemp & idEldalor2)
        Dim files() As IO.FileInfo = diretorio.GetFiles()

        ' Old images are disposed before new ones are assigned, which frees their GDI handles on
        ' every reselect.
        If pbxImagem1.Image IsNot Nothing Then pbxImagem1.Image.Dispose()
        If pbxImagem2.Image IsNot Nothing Then pbxImagem2.Image.Dispose()
        If pbxImagem3.Image IsNot Nothing Then pbxImagem3.Image.Dispose()
        If pbxImagem4.Image IsNot Nothing Then pbxImagem4.Image.Dispose()
        If pbxImagem5.Image IsNot Nothing Then pbxImagem5.Image.Dispose()

        For i = 1 To 5

            Dim IMG As FileInfo
            Dim enc As Boolean = False
            Dim pictBox As PictureBox = CType(TableLayoutPanel1.Controls.Item("pbxImagem" & i), PictureBox)
            ' The Tag stays "SEM IMAGEM" when no file matches; otherwise it holds the full path of
            ' the loaded file.
            pictBox.Tag = "SEM IMAGEM"
            ' Like treats *, ?, # and [ as pattern characters, so a colour or reference containing
            ' them changes which files match.
            Dim trechoNomeArquivo As String = "_" + corSelecionada + "_" & i
            If isAgrupada Then
                trechoNomeArquivo = referenciaSelecionada & "_" & corSelecionada & "_" & i
            End If

            For Each IMG In files
                Try
                    If IMG.FullName Like "*" & trechoNomeArquivo & "*" Then
                        ' The pixels are copied into a new Bitmap and the stream is closed, so the
                        ' jpg is not locked and DragDrops can rename it. A file that does not load
                        ' leaves enc False, so the slot gets "SEM IMAGEM".
                        Using fsNoLock As New FileStream(IMG.FullName, FileMode.Open, FileAccess.Read)
                            Using imgNoLock As Image = Image.FromStream(fsNoLock)
                                pictBox.Image = New Bitmap(imgNoLock)
                            End Using
                        End Using
                        enc = True
                        pictBox.Tag = IMG.FullName
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next

            If enc = False Then
                pictBox.Image = My.Resources.Sem_Imagem
            End If
        Next

        Dim objeto As Object
        ' All thumbnail borders are cleared first, so only the clicked one ends up framed.
        For Each objeto In pnlImagens.Controls
            If TypeOf objeto Is PictureBox Then
                Dim pbxCont As PictureBox = CType(objeto, PictureBox)
                pbxCont.BorderStyle = BorderStyle.None
            End If
        Next

        pbx.BorderStyle = BorderStyle.FixedSingle
    End Sub

    ' Mouse Over na Imagem
    Public Sub mouseOverPbx(sender As Object, e As EventArgs)
        Dim pbx As PictureBox = CType(sender, PictureBox)
        Dim numeroPainel = Replace(pbx.Name, "pbx", "")
        Dim lbl As Label = CType(pnlImagens.Controls.Item("lbl" & numeroPainel), Label)
        If lbl Is Nothing Then Return
        Dim objeto
        ' The Tag holds the full text. Mouse leave truncates it again.
        lbl.Text = lbl.Tag
        For Each objeto In pnlImagens.Controls
            If objeto.name.ToString Like "lbl*" Then
                objeto.visible = False
            End If
        Next

        lbl.Visible = True

    End Sub

    ' Mouse Leave na Imagem
    Public Sub mouseLeavePbx(sender As Object, e As EventArgs)
        Dim pbx As PictureBox = CType(sender, PictureBox)
        Dim numeroPainel = Replace(pbx.Name, "pbx", "")

        Dim lbl As Label = CType(pnlImagens.Controls.Item("lbl" & numeroPainel), Label)

        If lbl Is Nothing Then Return

        If Not isAgrupada Then
            ' Labels longer than 13 characters show 13 characters plus "...".
            If lbl.Text.Length > 13 Then
                lbl.Text = lbl.Text.Substring(0, 13) & "..."
            End If
        Else
            ' Grouped labels have two lines. Only the colour line is truncated, and the reference
            ' line is kept whole.
            If Split(lbl.Text, vbCrLf)(1).Length > 13 Then
                lbl.Text = Split(lbl.Text, vbCrLf)(0) & vbCrLf & Split(lbl.Text, vbCrLf)(1).Substring(0, 13) & "..."
            End If
        End If

        Dim objeto

        For Each objeto In pnlImagens.Controls
            If objeto.name.ToString Like "lbl*" Then
                objeto.visible = True
            End If
        Next
    End Sub
    ' CONTROLE DE CORES - END ------------------------------------------------------------------------------------------------


    ' DRAG AND DROP - BEGIN ------------------------------------------------------------------------------------------------
    ' Arrastando e segurando com o botão esquerdo do mouse.
    Public Sub MouseMoves(sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Arquivo para trabalhar com drag and drop
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' DoDragDrop does not return until the drop or cancel finishes. The Image is
                ' offered as bitmap data, which is the only format DragEnters and DragDrops
                ' accept (named, since Mono files a bare Image under its type name).
                ' The source slot is recorded here: Mono raises no DragEnter on the source box.
                indice1 = sender.Name.ToString.Substring(sender.Name.ToString.Length - 1, 1)
                sender.DoDragDrop(New DataObject(DataFormats.Bitmap, sender.Image), DragDropEffects.All)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' Arquivo arrastado por cima das ImageBox
    Public Sub DragEnters(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Arquivo para trabalhar com drag and drop
        Try
            ' Anything that is not a bitmap, such as files dragged from Explorer, gets no drop
            ' effect.
            If e.Data.GetDataPresent(DataFormats.Bitmap) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If

            ' Only the first box entered after a reset is recorded. The drag starts over its
            ' source box, so indice1 keeps the source slot until the drop resets it to 0.
            If indice1 = 0 Then
                indice1 = sender.Name.ToString.Substring(sender.Name.ToString.Length - 1, 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Controle de cores / imagens no formulário
    Public Sub DragDrops(ByVal sender As Object, ByVal e As DragEventArgs)
        Try
            If e.Data.GetDataPresent(DataFormats.Bitmap) Then

                ' The slot is the last character of the box name, e.g. "pbxImagem4" gives 4. This
                ' only holds for single-digit suffixes.
                indice2 = sender.Name.ToString.Substring(sender.Name.ToString.Length - 1, 1)

                ' Verifica se está tentando fazer o drag and drop para o lugar da própria imagem.
                If indice1 = indice2 Then
                    ' Não pode fazer isso, então sai da função.
                    indice1 = 0
                    indice2 = 0
                    Exit Sub
                End If

                liberaImagens()

                ' Slot 10 lies outside the 1 to 5 range used by the photos, so the temporary name
                ' cannot clash with a real slot file.
                Dim nomeArquivoTemporario As String = idEldalor2 & "_" & referenciaSelecionada & "_" & corSelecionada & "_" & "10.jpg"
                Dim nomeArquivoDestino1 As String = idEldalor2 & "_" & referenciaSelecionada & "_" & corSelecionada & "_" & indice1 & ".jpg"
                Dim nomeArquivoDestino2 As String = idEldalor2 & "_" & referenciaSelecionada & "_" & corSelecionada & "_" & indice2 & ".jpg"

                ' 11/07/2017
                ' Esse isSuccess aqui é apenas pra evitar um bug local que eu não enxerguei, 
                ' no banco só tem o nome de uma foto, então cada nome é único e não tem como
                ' haver uma tentativa de duplicação, mas localmente estava gerando erro
                ' pq o inspetor em determinado momento que fez a inversão gerou algo como
                ' Referencia_Cor_3 para uma das FAPs. Como limpa a pasta na hora que clica 
                ' para folhear outra ELDALOR isso começou a ser um problema. Desta forma, esse 
                ' código aqui tenta uma espécie de intercâmbio de nomes de imagens, quando uma 
                ' não estiver sendo renomeada pra existencia outra pq a outra sempre tem que 
                ' ser renomeada pra dar lugar a primeira. Daí corre o risco de sempre ficar 
                ' o nome de uma das duas, essa aqui é só pra trocar e deixar eles nas posições 
                ' certas sem correr o risco de duplicação, eu só testei esse código localmente, 
                ' mas acredito que funcionaria em qualquer circunstancia onde os nomes das fotos 
                ' estivessem duplicados, o que não é mais possível com a nova ELDALOR, de qualquer maneira
                ' deixo o código aí, caso haja algum momento que tenha que intecambiar nomes de fotos de algum 
                ' registro, ele está funcionando com certeza.
                Dim isSuccess As Boolean = True

                Try
                    ' Swaps slots indice1 and indice2 in three renames through the temporary "_10"
                    ' name: indice1 goes to temp, indice2 goes to indice1, then temp goes to
                    ' indice2. Each later step undoes the earlier ones if it fails, so the folder
                    ' never holds two files for one slot.
                    My.Computer.FileSystem.RenameFile(cFTP.pastatemp & idEldalor2 & "\" & nomeArquivoDestino1, nomeArquivoTemporario)
                Catch ex As Exception
                    isSuccess = False
                End Try

                If isSuccess Then
                    Try
                        My.Computer.FileSystem.RenameFile(cFTP.pastatemp & idEldalor2 & "\" & nomeArquivoDestino2, nomeArquivoDestino1)
                    Catch ex As Exception
                        ' Step two failed. The temp file goes back to the indice1 name, which
                        ' restores the starting state.
                        My.Computer.FileSystem.RenameFile(cFTP.pastatemp & idEldalor2 & "\" & nomeArquivoTemporario, nomeArquivoDestino1)
                        isSuccess = False
                    End Try
                End If

                If isSuccess Then
                    Try
                        My.Computer.FileSystem.RenameFile(cFTP.pastatemp & idEldalor2 & "\" & nomeArquivoTemporario, nomeArquivoDestino2)
                    Catch ex As Exception
                        ' Step three failed. Steps two and one are undone in reverse order.
                        My.Computer.FileSystem.RenameFile(cFTP.pastatemp & idEldalor2 & "\" & nomeArquivoDestino1, nomeArquivoDestino2)
                        My.Computer.FileSystem.RenameFile(cFTP.pastatemp & idEldalor2 & "\" & nomeArquivoTemporario, nomeArquivoDestino1)
                        isSuccess = False
                    End Try
                End If

                liberaImagens()
                ' Seleciona Cor
                Dim corSel As String = corSelecionada
                Dim refSel As String = ""

                If isAgrupada Then
                    refSel = referenciaSelecionada
                End If

                carregaImagensCores()

                corSelecionada = corSel
                If isAgrupada Then
                    referenciaSelecionada = refSel
                End If

                Dim ctrlPbx As PictureBox

                ' "Marca" qual o controle que foi selecionado antes do Drag and Drop
                For Each ctrl As Control In pnlImagens.Controls
                    ' Se for um PictureBox e (O tag do PictureBox for = ao "tag" da Cor Selecionada OR a (referenciaSelecionada & Carriage Return & corSelecionada))
                    If TypeOf ctrl Is PictureBox And (ctrl.Tag = corSelecionada Or ctrl.Tag = referenciaSelecionada & vbCrLf & corSelecionada) Then
                        ctrlPbx = CType(ctrl, PictureBox)
                    End If
                Next

                selecionaCor(ctrlPbx, e)
            End If

            ' Fim do arquivo drag and drop
            indice1 = 0
            indice2 = 0

        Catch ex As Exception

        End Try
    End Sub
    ' DRAG AND DROP - END ------------------------------------------------------------------------------------------------


    ' CONTROLES DE ARQUIVOS NO FTP - BEGIN ---------------------------------------------------------
    Public Sub getCores()
        ' Cleared on each call, so the list holds only colours for the current reference and ELDALOR.
        listaCores.Clear()

        If Not isAgrupada Then
            ' Because of the LEFT JOIN, a product without a colour yields NULL, which & "" turns
            ' into an empty string.
            strSQL = "SELECT DISTINCT(sim_corgalrovio) FROM product p " & vbCrLf
            strSQL &= "LEFT JOIN color c " & vbCrLf
            strSQL &= "ON c.id=p.color_id " & vbCrLf
            strSQL &= "WHERE p.licensed_id=" & licensed_id & vbCrLf
            strSQL &= "AND p.reference=" & cSQLString(txtReferencia.Text) & vbCrLf
            Using conn As NpgsqlConnection = ConexaoDB.GetConnection()
                conn.Open()
                Using dr As IDataReader = getReader(conn, strSQL)
                    While dr.Read
                        listaCores.Add(dr.Item(0) & "")
                    End While
                    dr.Close()
                End Using

                strSQL = "SELECT DISTINCT(sim_corgalrovio) FROM sim_fpa02_produto f " & vbCrLf
                strSQL &= "LEFT JOIN color c " & vbCrLf
                strSQL &= "ON c.id=f.color_id " & vbCrLf
                strSQL &= "WHERE f.ficha02_id=" & idEldalor2 & vbCrLf
                Using dr As IDataReader = getReader(conn, strSQL)
                    While dr.Read
                        ' Colours already found for the reference are skipped, so each colour
                        ' appears once across both queries.
                        If Not listaCores.Contains(dr.Item(0) & "") Then
                            listaCores.Add(dr.Item(0) & "")
                        End If
                    End While
                    dr.Close()
                End Using
            End Using
        Else
            ' One row per reference/colour pair. The vbCrLf-joined entry is the Tag format that
            ' selecionaCor and mouseLeavePbx split.
            strSQL = "SELECT referencia, (SELECT sim_corgalrovio FROM color WHERE id=color_id) Cor FROM sim_fpa02_produto p" & vbCrLf
            strSQL &= "WHERE p.ficha02_id=" & idEldalor2 & vbCrLf
            strSQL &= "GROUP BY referencia, color_id" & vbCrLf
            Using conn As NpgsqlConnection = ConexaoDB.GetConnection()
                conn.Open()
                Using dr As IDataReader = getReader(conn, strSQL)
                    While dr.Read
                        listaCores.Add(dr.Item("referencia") & vbCrLf & dr.Item("cor"))
                    End While
                    dr.Close()
                End Using
            End Using
        End If
    End Sub

    ' BAIXAR IMAGENS DO BANCO E VALIDAR PELO FTP - BEGIN -------------------------------------------------------------------
    Public Sub baixaImagensBanco()

        Try
            ' CreateDirectory does nothing when the folder exists. If creation fails, GetFiles
            ' below throws.
            Directory.CreateDirectory(cFTP.pastatemp & idEldalor2)
        Catch ex As Exception

        End Try

        Dim diretorio As New DirectoryInfo(cFTP.pastatemp & idEldalor2)
        Dim files() As IO.FileInfo = diretorio.GetFiles()
        Dim arquivo As IO.FileInfo
        ' The folder is emptied so only the attachments read below remain.
        For Each arquivo In files
            ' apaga o arquivo original do banco
            System.IO.File.Delete(arquivo.FullName)
        Next

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection()
            conn.Open()

            strSQL = "SELECT nomearquivo, anexo" & vbCrLf
            strSQL &= "FROM sim_fpa02_anexos" & vbCrLf
            strSQL &= "WHERE fpa02_id=" & idEldalor2 & vbCrLf
            strSQL &= "AND UPPER(tipo)='JPG'" & vbCrLf
            strSQL &= "ORDER BY nomearquivo" & vbCrLf

            ' A trailing separator keeps the prefix test exact. For example, base "C:\tmp\12\"
            ' does not prefix "C:\tmp\123\x.jpg".
            Dim pastaBase As String = Path.GetFullPath(cFTP.pastatemp & "/" & idEldalor2).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar

            Using dr As IDataReader = getReader(conn, strSQL)
                While dr.Read
                    ' Rows with a NULL anexo produce no file.
                    If Not IsDBNull(dr.Item("anexo")) Then
                        Dim destino As String = Path.GetFullPath(Path.Combine(pastaBase, dr.Item("nomearquivo") & ""))
                        ' Names that resolve outside the ELDALOR folder, for example through "..\",
                        ' are skipped and not written.
                        If Not destino.StartsWith(pastaBase, StringComparison.OrdinalIgnoreCase) Then
                            Continue While
                        End If
                        System.IO.File.WriteAllBytes(destino, CType(dr.Item("anexo"), Byte()))
                    End If
                End While
            End Using
        End Using
    End Sub
    ' BAIXAR IMAGENS DO BANCO E VALIDAR PELO FTP - END -------------------------------------------------------------------

    ' OFICIALIZAR IMAGEM NO FTP - BEGIN ----------------------------------------------------------
    Public Function oficializaImagem() As Boolean
        Try
            ' Cria a pasta
            Dim requestPasta As FtpWebRequest = CType(FtpWebRequest.Create(cFTP.ftp & cFTP.ftpFolder & idEldalor2), FtpWebRequest)
            requestPasta.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
            requestPasta.Method = WebRequestMethods.Ftp.MakeDirectory
            Dim responsePasta As FtpWebResponse = CType(requestPasta.GetResponse(), FtpWebResponse)
            responsePasta.Close()
        Catch ex As Exception

        End Try

        Try
            ' Cria a pasta de LOG
            Dim requestLog As FtpWebRequest = CType(FtpWebRequest.Create(cFTP.ftp & cFTP.ftpFolderLog & idEldalor2), FtpWebRequest)
            requestLog.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
            requestLog.Method = WebRequestMethods.Ftp.MakeDirectory
            Dim responseLog As FtpWebResponse = CType(requestLog.GetResponse(), FtpWebResponse)
            responseLog.Close()
        Catch ex As Exception

        End Try

        ' Deleta JPGs do banco de dados da pasta temporária
        Dim pasta As New DirectoryInfo(cFTP.pastatemp & idEldalor2)
        Dim arquivos() As IO.FileInfo = pasta.GetFiles()
        For Each arquivo As IO.FileInfo In arquivos
            ' apaga o arquivo original do banco
            System.IO.File.Delete(arquivo.FullName)
        Next

        Dim request As FtpWebRequest = CType(FtpWebRequest.Create(cFTP.ftp & ":" & cFTP.ftpFolder & "/" & idEldalor2), FtpWebRequest)
        request.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
        request.Method = WebRequestMethods.Ftp.ListDirectory

        Try
            Dim reader As StreamReader = New StreamReader(request.GetResponse().GetResponseStream())
            Dim linha As String = reader.ReadLine()
            Dim listaArquivos As New System.Collections.ArrayList
            Do While Not linha Is Nothing
                listaArquivos.Add(linha)
                linha = reader.ReadLine()
            Loop
            reader.Close()


            For Each linhaTratada As Object In listaArquivos
                ' Linha tratada para peg,ar o último nome (only the first "<id>_" and "<id>/" go, so a
                ' reference that ends in the id keeps it)
                Dim nomeOficial As String = Replace(Replace(linhaTratada, idEldalor2 & "_", "", 1, 1), idEldalor2 & "/", "", 1, 1)

                ' Stamp format is yyyyMMdd_HHmmss. Now is read separately for each part.
                Dim horario As String = "" & Now.Year & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "_" & Now.Hour.ToString.PadLeft(2, "0") & Now.Minute.ToString.PadLeft(2, "0") & Now.Second.ToString.PadLeft(2, "0")
                ' Log name is the stripped name without ".jpg", plus "_" and the stamp. For
                ' example, "REF_AZUL_1" becomes "REF_AZUL_1_<stamp>.jpg", so repeated publishes
                ' keep separate log copies.
                Dim nome As String = Replace(Replace(Replace(linhaTratada, idEldalor2 & "_", "", 1, 1), idEldalor2 & "/", "", 1, 1), ".jpg", "") & "_" & horario & ".jpg"
                ' Baixa a imagem do ftp local pra validar no ftp de produção
                My.Computer.Network.DownloadFile(cFTP.ftp & cFTP.ftpFolder & linhaTratada, cFTP.pastatemp & linhaTratada, cFTP.ftpLogin, cFTP.ftpPass)
                ' Sobe pra produção
                My.Computer.Network.UploadFile(cFTP.pastatemp & linhaTratada, cFTP.ftp & cFTP.ftpFolderOficial & nomeOficial, cFTP.ftpLogin, cFTP.ftpPass)
                ' Sobe pra log
                My.Computer.Network.UploadFile(cFTP.pastatemp & linhaTratada, cFTP.ftp & cFTP.ftpFolderLog & idEldalor2 & "/" & nome, cFTP.ftpLogin, cFTP.ftpPass)
            Next

            ' se salvou o arquivo, retorna "verdadeiro" pra função
            Return True
        Catch ex As Exception
            ' Any failure in listing or transfer hides every action button, so the ELDALOR cannot be
            ' saved from this screen. Files already uploaded before the failure stay on the
            ' server.
            MsgBox("Não foi possível baixar as imagens do FTP." & vbCrLf & "Você não poderá salvar as alterações na ELDALOR." & vbCrLf & vbCrLf & "Mensagem do servidor: " & ex.Message, MsgBoxStyle.Critical, "Erro ao baixar imagens.")
            btnEnviarAnalise.Visible = False
            btnEnviarAprovacao.Visible = False
            btnSalvarEldalor.Visible = False
            btnAprovar.Visible = False
            btnAdicionarSKU.Visible = False
            btnEnviarCorrecao.Visible = False
            btnReprovar.Visible = False
            btnInclusao.Visible = False
            Return False
        End Try
    End Function

    ' OFICIALIZAR IMAGEM NO FTP - END ----------------------------------------------------------

End Class
