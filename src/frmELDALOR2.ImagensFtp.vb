' Downloads a record's images from the FTP server into a local temporary folder, and can lock the
' form's five image boxes against editing. baixaImagensFtp picks the remote folder, may request a
' working folder on the server, empties the local folder, then lists and downloads each remote
' file, sending every name through caminhoLocal. If nothing came down after the working folder was
' requested, it copies the final folder's files into the working folder through the local folder.
Imports System.IO
Imports System.Net
Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    'estrutura das configurações do FTP

#Region "Baixar Imagens"
    Public Sub baixaImagensFtp(pasta As String)
        Dim pastaD As String = cFTP.ftpFolderTmp
        ' Only the exact value FINALIZADA selects the final folder; any other value lists the
        ' working folder.
        If pasta = "FINALIZADA" Then
            pastaD = cFTP.ftpFolder
        End If
        Dim criada As Boolean = False
        ' In every phase but 4 a MKD is sent, and any error, such as the folder already existing,
        ' is swallowed; criada records that creation was attempted, not that it succeeded.
        If Not faseEldalor = 4 Then 'Cria a pasta no FTP para o servidor web
            criada = True
            Try
                Dim makeDir As FtpWebRequest = DirectCast(FtpWebRequest.Create(cFTP.ftp & cFTP.ftpFolderTmp & idEldalor2), FtpWebRequest)
                makeDir.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
                makeDir.Method = "MKD"
                Dim ftpResponse As FtpWebResponse = DirectCast(makeDir.GetResponse, FtpWebResponse)
                ftpResponse.Close()
            Catch ex As Exception
            End Try
        End If
        Try
            Directory.CreateDirectory(cFTP.pastatemp & idEldalor2)
        Catch ex As Exception

        End Try
        'local para baixar as imagens do diretório do FTP
        Dim mydir As New DirectoryInfo(cFTP.pastatemp & idEldalor2)
        ' Clears files from an earlier call so the later upload sends only this call's downloads;
        ' subfolders are left alone.
        Dim archives As FileInfo() = mydir.GetFiles()
        For Each fi As FileInfo In archives
            File.Delete(fi.FullName)
        Next
        'conecta com o FTP e baixa as imagens

        Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(cFTP.ftp & pastaD & "/" & idEldalor2), FtpWebRequest)
        request.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
        request.Method = "NLST"
        Try
            Dim streamR As StreamReader = New StreamReader(request.GetResponse.GetResponseStream)
            Dim linha As String = streamR.ReadLine
            Dim archiveList As New ArrayList
            Do While (Not linha Is Nothing)
                archiveList.Add(linha)
                linha = streamR.ReadLine
            Loop
            streamR.Close()
            ' contar starts at 1 and rises once per download, so 1 after the loop means nothing
            ' was downloaded; skipped names are not counted.
            Dim contar As Int32 = 1
            For Each archive As Object In archiveList
                Dim destino As String = caminhoLocal(CStr(archive))
                If destino Is Nothing Then Continue For
                ' The source URL joins server, folder and listed name with no separator added.
                My.Computer.Network.DownloadFile(cFTP.ftp & pastaD & archive, destino, cFTP.ftpLogin, cFTP.ftpPass)
                contar += 1
            Next

            ' Fallback runs only when the working folder was requested and its listing downloaded
            ' nothing.
            If contar = 1 And criada = True Then 'significa que não tem imagens na pasta, tenta copiar da pasta definitiva
                request = DirectCast(FtpWebRequest.Create(cFTP.ftp & cFTP.ftpFolder & "/" & idEldalor2), FtpWebRequest)
                request.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
                request.Method = "NLST"
                Try
                    streamR = New StreamReader(request.GetResponse.GetResponseStream)
                    linha = streamR.ReadLine
                    archiveList = New ArrayList
                    Do While (Not linha Is Nothing)
                        archiveList.Add(linha)
                        linha = streamR.ReadLine
                    Loop
                    streamR.Close()
                    For Each archive As Object In archiveList
                        Dim destino As String = caminhoLocal(CStr(archive))
                        If destino Is Nothing Then Continue For
                        My.Computer.Network.DownloadFile(cFTP.ftp & cFTP.ftpFolder & archive, destino, cFTP.ftpLogin, cFTP.ftpPass)
                        contar += 1
                    Next

                    'carrega as imagens

                    archives = mydir.GetFiles()
                    For Each fi As FileInfo In archives
                        ' Each local file, for example three images just copied from the final
                        ' folder, is uploaded to the working folder; failures here fall to the
                        ' inner Catch and leave the buttons enabled.
                        My.Computer.Network.UploadFile(fi.FullName, cFTP.ftp & cFTP.ftpFolderTmp & idEldalor2 & "/" & fi.Name, cFTP.ftpLogin, cFTP.ftpPass)
                    Next
                Catch ex As Exception
                End Try


            End If


        Catch ex As Exception
            ' Reached when the first listing or one of its downloads fails; hiding the buttons
            ' stops the record from being saved or moved on without its images.
            MsgBox("Não foi possível baixar as imagens do FTP." & vbNewLine & "Você não poderá salvar as alterações na ELDALOR." & vbNewLine & vbNewLine & "Mensagem do servidor: " & ex.Message, MsgBoxStyle.Critical, "Erro ao baixar imagens.")
            btnEnviarAnalise.Visible = False
            btnEnviarAprovacao.Visible = False
            btnSalvarEldalor.Visible = False
            btnAprovar.Visible = False
            btnAdicionarSKU.Visible = False
            btnEnviarCorrecao.Visible = False
            btnReprovar.Visible = False
            btnInclusao.Visible = False

        End Try

    End Sub

    'monta o caminho local do arquivo listado, desde que fique dentro da pasta temporária
    Private Function caminhoLocal(nome As String) As String
        ' GetFullPath resolves relative segments, and the trailing separator makes the prefix test
        ' match whole folders: with pastatemp C:\tmp, the name ..\x becomes C:\x and is rejected,
        ' and an empty name resolves to the folder itself, which the length test rejects.
        Dim baseDir As String = Path.GetFullPath(cFTP.pastatemp & "/")
        Dim destino As String = Path.GetFullPath(cFTP.pastatemp & "/" & nome)
        If Not destino.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) OrElse destino.Length = baseDir.Length Then
            Return Nothing
        End If
        Return destino
    End Function
#End Region

#Region "Bloquear Imagens"
    Sub bloqueiaImagens()

        ' The images stay visible but can no longer be changed by menu or drag and drop; removing
        ' a handler that is not attached does nothing.
        pbxImagem1.ContextMenuStrip = Nothing
        pbxImagem2.ContextMenuStrip = Nothing
        pbxImagem3.ContextMenuStrip = Nothing
        pbxImagem4.ContextMenuStrip = Nothing
        pbxImagem5.ContextMenuStrip = Nothing

        RemoveHandler pbxImagem1.MouseMove, AddressOf MouseMoves
        RemoveHandler pbxImagem1.DragEnter, AddressOf DragEnters
        RemoveHandler pbxImagem1.DragDrop, AddressOf DragDrops
        RemoveHandler pbxImagem2.MouseMove, AddressOf MouseMoves
        RemoveHandler pbxImagem2.DragEnter, AddressOf DragEnters
        RemoveHandler pbxImagem2.DragDrop, AddressOf DragDrops
        RemoveHandler pbxImagem3.MouseMove, AddressOf MouseMoves
        RemoveHandler pbxImagem3.DragEnter, AddressOf DragEnters
        RemoveHandler pbxImagem3.DragDrop, AddressOf DragDrops
        RemoveHandler pbxImagem4.MouseMove, AddressOf MouseMoves
        RemoveHandler pbxImagem4.DragEnter, AddressOf DragEnters
        RemoveHandler pbxImagem4.DragDrop, AddressOf DragDrops
        RemoveHandler pbxImagem5.MouseMove, AddressOf MouseMoves
        RemoveHandler pbxImagem5.DragEnter, AddressOf DragEnters
        RemoveHandler pbxImagem5.DragDrop, AddressOf DragDrops

    End Sub
#End Region

End Class
