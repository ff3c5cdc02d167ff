' Keeps one record of the form (identified by idEldalor2) in step with the database and an FTP
' server, and runs the form's SKU and uniqueness checks. atualizaDePara stores, for each
' classification field whose two boxes are filled, a mapping from the displayed text to the combo
' text in sim_fpa_de_para. enviarImagens makes the record's FTP folder match the local temp folder
' and rewrites its attachment rows from the same files. liberaImagens runs when the form closes
' and disposes picture box images. btnAdicionarSKU_Click calls validaEanExistente before adding a
' grid row. The validators share the strSQL field and the form state licensed_id, faseEldalor and
' listaCores.
Imports System.Data.OleDb
Imports NpgsqlTypes
Imports Npgsql
Imports System.IO
Imports System
Imports System.Net


Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Método que atualiza tabela de de para quando é alterado um cadastro
    ''' </summary>
    Public Sub atualizaDePara()
        'entra no if somente se estiver preenchido campo codigo e descricao
        Dim listaCamposInsert As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' The two dictionaries are created once and cleared at the start of each block.
        ' listaCamposInsert holds licensed_id, campo and de, and listaCamposUpdate holds only
        ' para, so SalvarSql receives the key columns and the mapped value separately.
        Dim listaCamposUpdate As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' Every block below writes to this one table, and only the campo literal tells the nine
        ' fields apart.
        Dim tabela As String = "sim_fpa_de_para"

        ' A single connection is opened here and serves all nine blocks. Leaving the Using closes
        ' it, including when a retry call throws and the remaining blocks are skipped.
        Using conELDALOR As NpgsqlConnection = ConexaoDB.GetConnection()
            conELDALOR.Open()

            ' Both boxes must be non-empty or the field is skipped. `And` evaluates both sides.
            ' For example, view text "Bolsas" with combo "Acessórios" gives de built from "BOLSAS"
            ' and para built from "ACESSÓRIOS". Because campo is quoted by hand here, the
            ' dictionary values are SQL text fragments, not raw values.
            If Not cbxCategoria.Text = "" And Not txtCategoriaView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "CATEGORIA" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtCategoriaView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxCategoria.Text)))
                Dim status As String
                ' The first attempt passes False as the last argument. A non-empty returned status
                ' triggers one more call with True, and the result of that second call is not
                ' checked.
                status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                If Not status = "" Then
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End If
            End If

            ' This block follows the same status-driven retry as CATEGORIA, keyed on campo
            ' 'SUBCATEGORIA'.
            If Not cbxSubCategoria.Text = "" And Not txtSubCategoriaView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "SUBCATEGORIA" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtSubCategoriaView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxSubCategoria.Text)))
                Dim status As String
                status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                If Not status = "" Then
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End If
            End If

            ' From TIPO onward the retry differs. The True call happens only when the False call
            ' throws, so a non-empty status from the first call is ignored.
            If Not cbxTipo.Text = "" And Not txtTipoView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "TIPO" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtTipoView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxTipo.Text)))
                Dim status As String
                ' If the retry inside Catch also throws, the exception leaves the method and no
                ' later field is processed.
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try

            End If

            ' COLECAO, DEPARTAMENTO, UNIDADE, DIVISAO, FUNCIONALIDADE, LINHA and GARANTIA all
            ' repeat the TIPO pattern and differ only in their boxes and campo literal.
            If Not cbxColecao.Text = "" And Not txtColecaoView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "COLECAO" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtColecaoView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxColecao.Text)))
                Dim status As String
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try
            End If

            If Not cbxDepartamento.Text = "" And Not txtDepartamentoView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "DEPARTAMENTO" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtDepartamentoView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxDepartamento.Text)))
                Dim status As String
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try
            End If

            If Not cbxUnidade.Text = "" And Not txtUnidadeView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "UNIDADE" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtUnidadeView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxUnidade.Text)))
                Dim status As String
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try
            End If

            If Not cbxDivisao.Text = "" And Not txtDivisaoView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "DIVISAO" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtDivisaoView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxDivisao.Text)))
                Dim status As String
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try
            End If

            If Not cbxFuncionalidade.Text = "" And Not txtFuncionalidadeView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "FUNCIONALIDADE" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtFuncionalidadeView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxFuncionalidade.Text)))
                Dim status As String
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try
            End If

            If Not cbxLinha.Text = "" And Not txtLinhaView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "LINHA" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtLinhaView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxLinha.Text)))
                Dim status As String
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try
            End If

            ' GARANTIA is the last mapping written before the shared connection closes.
            If Not cbxGarantia.Text = "" And Not txtGarantiaView.Text = "" Then
                listaCamposInsert.Clear()
                listaCamposUpdate.Clear()
                listaCamposInsert.Add("licensed_id", licensed_id)
                listaCamposInsert.Add("campo", "'" & "GARANTIA" & "'")
                listaCamposInsert.Add("de", cSQLString(UCase(txtGarantiaView.Text)))
                listaCamposUpdate.Add("para", cSQLString(UCase(cbxGarantia.Text)))
                Dim status As String
                Try
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, False)
                Catch ex As Exception
                    status = SalvarSql(conELDALOR, listaCamposInsert, listaCamposUpdate, tabela, True)
                End Try
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Only "OFICIAL" targets ftpFolder, and any other value uses ftpFolderTmp. The FTP folder and
    ''' the database attachments of this ELDALOR are replaced by the files in pastatemp &amp; idEldalor2.
    ''' </summary>
    Public Sub enviarImagens(ByVal pasta As String, ByVal _tipoConexao As String)
        ' Every value other than the exact text "OFICIAL" keeps the temporary folder. _tipoConexao
        ' does not affect the choice.
        Dim pastaAtual As String = cFTP.ftpFolderTmp
        If pasta = "OFICIAL" Then
            pastaAtual = cFTP.ftpFolder
        End If

        Dim pasta_nova As Boolean = False

        'cria uma nova pasta para evitar que chegue imagens diferentes
        Try
            ' Every exception from creating the directory is swallowed, including the failure when
            ' the folder already exists. Execution then goes on to list the folder either way.
            Dim requestDir As FtpWebRequest = FtpWebRequest.Create(cFTP.ftp & pastaAtual & idEldalor2)
            requestDir.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
            requestDir.Method = WebRequestMethods.Ftp.MakeDirectory
            Dim responseDir As FtpWebResponse = requestDir.GetResponse
            responseDir.Close()
            pasta_nova = True
        Catch ex As Exception

        End Try

        Try
            Dim arquivosFtp As New ArrayList()
            ' The trailing slash asks for the folder's contents. ListDirectory returns one bare
            ' file name per line, which is then appended to the same base path for deletion.
            Dim ftpListDir As FtpWebRequest = FtpWebRequest.Create(cFTP.ftp & pastaAtual & idEldalor2 & "/")
            ftpListDir.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
            ftpListDir.Method = WebRequestMethods.Ftp.ListDirectory

            Dim streamReader As New StreamReader(ftpListDir.GetResponse().GetResponseStream())

            Dim linha As String = streamReader.ReadLine

            ' ReadLine returns Nothing at the end of the listing, so every returned name is
            ' collected before any delete starts.
            While (Not linha Is Nothing)
                arquivosFtp.Add(linha)
                linha = streamReader.ReadLine
            End While
            streamReader.Close()
            'Exclui os arquivos da pasta - faz como nova prática para evitar que fica acumulando arquivos

            'apaga arquivos antigos
            For Each x In arquivosFtp
                ' Each listed file is deleted with its own request. Only these delete requests
                ' switch to active mode for licensee 102. The MakeDirectory, listing and upload
                ' requests keep their defaults.
                Dim ftpReq As FtpWebRequest = WebRequest.Create(cFTP.ftp & pastaAtual & idEldalor2 & "/" & x)

                ftpReq.Method = WebRequestMethods.Ftp.DeleteFile
                ftpReq.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
                If licensed_id = 102 Then 'tem proteção contra DDOS que não deixa fazer upload com conexão passiva
                    ftpReq.UsePassive = False
                End If
                Dim response As FtpWebResponse = ftpReq.GetResponse
                response.Close()
            Next

            'publica novas imagens no ftp
            Dim di As New IO.DirectoryInfo(cFTP.pastatemp & idEldalor2)
            ' GetFiles takes every file in the local folder with no extension filter. Each file is
            ' later decoded as an image, so each one must be readable by Image.FromStream.
            Dim aryFi As IO.FileInfo() = di.GetFiles()
            Dim fi As IO.FileInfo
            Using conELDALOR As NpgsqlConnection = ConexaoDB.GetConnection()
                conELDALOR.Open()
                ' The attachment rows of this ELDALOR are removed before the loop, so the table
                ' mirrors the local folder instead of accumulating across sends.
                Dim cmd As New NpgsqlCommand("DELETE FROM sim_fpa02_anexos WHERE fpa02_id=" & idEldalor2, conELDALOR)
                ' The delete runs once, before any insert, on the same connection the loop uses.
                cmd.ExecuteNonQuery()

                ' For each file, the database row is written first and the FTP upload follows. A
                ' failure partway through leaves earlier files stored in both places.
                For Each fi In aryFi

                    ' The file is opened read-only and wrapped in Using, so the handle is released
                    ' before UploadFile opens the same path again.
                    Using fs As New FileStream(fi.FullName, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
                            Using ms As New MemoryStream
                                ' The image is re-encoded in its own RawFormat into memory, and
                                ' those bytes become the anexo value. The tipo column is still
                                ' written as 'jpg' for every file.
                                img.Save(ms, img.RawFormat)
                                Dim imagemBytes As Byte() = ms.ToArray()
                                ' The id comes from the simanexo02_seq sequence. Only anexo and
                                ' nomearquivo are bound as parameters, while idEldalor2 is
                                ' concatenated into the text.
                                cmd = New NpgsqlCommand("INSERT INTO sim_fpa02_anexos (id, anexo, nomearquivo, tipo, fpa02_id) VALUES (nextval('simanexo02_seq'),@anexo,@nomearquivo,'jpg'," & idEldalor2 & ")", conELDALOR)
                                cmd.Parameters.AddWithValue("@anexo", imagemBytes)
                                cmd.Parameters.AddWithValue("@nomearquivo", fi.Name)
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                    End Using

                    ' UploadFile sends the credentials with each file and places it under the same
                    ' folder name used for listing and deletion.
                    My.Computer.Network.UploadFile(fi.FullName, cFTP.ftp & pastaAtual & idEldalor2 & "/" & fi.Name, cFTP.ftpLogin, cFTP.ftpPass)

                Next
            End Using

        Catch ex As WebException
            ' Only FTP failures (WebException) are handled here. They move the ELDALOR back to fase 1,
            ' matching the message shown. Errors from Npgsql or from decoding an image are not
            ' caught and reach the caller.
            MsgBox("ELDALOR retornada para desenvolvimento: Não foi possível acessar o ftp para enviar as imagens." & vbCrLf & vbCrLf & "Mensagem do servidor: " & ex.Message, vbCritical + vbOKOnly, "Erro ao enviar imagens")
            ' A new connection is opened because the one in the Try block was disposed when its
            ' Using exited. The UPDATE sets fase to 1 for this record's id.
            Using conELDALOR As NpgsqlConnection = ConexaoDB.GetConnection()
                conELDALOR.Open()
                Dim cmd As New NpgsqlCommand("UPDATE sim_ficha_analise_produto_02 set fase=1 WHERE id=" & idEldalor2, conELDALOR)
                cmd.ExecuteNonQuery()
            End Using
        End Try
    End Sub

    Public Sub liberaImagens()
        Try
            ' Each Try disposes one fixed picture box image. When Image is Nothing, the resulting
            ' exception is swallowed and the next box is still processed.
            pbxImagem1.Image.Dispose()
        Catch ex As Exception

        End Try

        Try
            pbxImagem2.Image.Dispose()
        Catch ex As Exception

        End Try

        Try
            pbxImagem3.Image.Dispose()
        Catch ex As Exception

        End Try

        Try
            pbxImagem4.Image.Dispose()
        Catch ex As Exception

        End Try

        Try
            pbxImagem5.Image.Dispose()
        Catch ex As Exception

        End Try

        ' Only direct children of pnlImagens are visited, not nested controls. Each must be a
        ' PictureBox whose name matches "pbx*". `And` evaluates both tests for every control.
        For Each c As Control In pnlImagens.Controls
            If TypeOf c Is PictureBox And c.Name Like "pbx*" Then
                Dim cb As PictureBox = CType(c, PictureBox)
                If Not cb.Image Is Nothing Then
                    cb.Image.Dispose()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first. For each PictureBox it disposes the image, then recurses
    ''' into every control, so nested containers at any depth are covered. The Image property is
    ''' left pointing at the disposed image.
    ''' </summary>
    Public Sub varreControles(ByVal ctrl As Control)
        For Each c As Control In ctrl.Controls
            If TypeOf c Is PictureBox Then
                Dim picb As PictureBox = CType(c, PictureBox)
                If Not picb.Image Is Nothing Then
                    picb.Image.Dispose()
                End If
            End If
            varreControles(c)
        Next
    End Sub

    Private Sub frmELDALOR2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When e is Nothing, the confirmation is skipped and the images are released directly.
        If Not IsNothing(e) Then
            ' Only fases 1 and 5 ask for confirmation. In any other fase the form closes without a
            ' prompt.
            If faseEldalor = 1 Or faseEldalor = 5 Then
                Dim mens As MsgBoxResult = MsgBox("Deseja sair da ELDALOR?" & vbCrLf & "As alterações que não foram salvas serão perdidas.", vbYesNo)

                If mens <> MsgBoxResult.Yes Then
                    ' Cancelling keeps the form open and returns before liberaImagens, so the
                    ' displayed images are not disposed.
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        ' The images are released only once closing is going ahead.
        liberaImagens()

    End Sub

    Private Sub btnAdicionarSKU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdicionarSKU.Click
        ' The EAN and reference are trimmed before the empty check, but the size and colour combos
        ' are checked as typed.
        If Trim(txtEan.Text) = "" Or Trim(txtReferencia.Text) = "" Or cbxTamanho.Text = "" Or cbxCor.Text = "" Then
            MsgBox("Informe todos os campos.", vbCritical)
            Exit Sub
        End If

        ' Grouped products also need a reference, a description and a release per SKU.
        If isAgrupada Then
            If txtReferenciaSKU.Text = "" Or txtDescricaoSKU.Text = "" Or txtReleaseSKU.Text = "" Then
                MsgBox("Informe todos os campos.", vbCritical)
                Exit Sub
            End If
        End If

        ' Only 13 or 14 characters are accepted. A 12-digit code is rejected here, before the
        ' numeric check.
        If txtEan.Text.Length < 13 Or txtEan.Text.Length > 14 Then
            MsgBox("Ean inválido.", vbCritical)
            Exit Sub
        End If

        If Not IsNumeric(txtEan.Text) Then
            MsgBox("Ean inválido.", vbCritical)
            Exit Sub
        End If

        ' Once the grid already holds 50 rows, no further SKU is added.
        If dtgSKUs.RowCount >= 50 Then
            MsgBox("Limite de skus atingido." & vbCrLf & "São permitidos até 50 skus por produto/eldalor.", vbCritical)
            Exit Sub
        End If

        'validacao de Ean existente deve ser feita também com developer
        Using conELDALOR As NpgsqlConnection = ConexaoDB.GetConnection()
            conELDALOR.Open()

            ' The database check runs first, so an EAN already saved anywhere stops the add before
            ' the grid is searched.
            Dim validaEanexist As Integer = validaEanExistente(conELDALOR, txtEan.Text)
            If validaEanexist > 0 Then
                MsgBox("Ean já cadastrado.", vbCritical)
                Exit Sub
            End If


            ' Each grid row is checked for the same EAN and for the same colour and size pair. The
            ' colour and size cells are read as MeuItemData and compared by Descricao against the
            ' combo text.
            For i = 0 To dtgSKUs.RowCount - 1
                If dtgSKUs(cEan.Index, i).Value = txtEan.Text Then
                    MsgBox("Ean já adicionado", vbCritical)
                    Exit Sub
                End If

                If CType(dtgSKUs(cCor.Index, i).Value, MeuItemData).Descricao = cbxCor.Text And CType(dtgSKUs(cTamanho.Index, i).Value, MeuItemData).Descricao = cbxTamanho.Text Then
                    MsgBox("Já possui um sku para a cor e tamanho informado.", vbCritical)
                    Exit Sub
                End If
            Next

            ' The new row is the last one, so every following write uses index RowCount - 1.
            dtgSKUs.Rows.Add()
            ' A grouped sheet's reference box holds only "ELDALOR AGRUPADA"; its SKUs take theirs.
            dtgSKUs(cReferencia.Index, dtgSKUs.RowCount - 1).Value = If(isAgrupada, txtReferenciaSKU.Text, txtReferencia.Text)
            dtgSKUs(cEan.Index, dtgSKUs.RowCount - 1).Value = txtEan.Text
            ' Description and release are copied even for non-grouped sheets, where those boxes
            ' may be empty.
            dtgSKUs(cDescricao.Index, dtgSKUs.RowCount - 1).Value = txtDescricaoSKU.Text
            dtgSKUs(cRelease.Index, dtgSKUs.RowCount - 1).Value = txtReleaseSKU.Text

            ' A combo box cell's value must be one of its Items to display. The cell is therefore
            ' filled with every colour in cbxCor, and the item whose Descricao matches the
            ' selected text becomes its value.
            Dim cellCor As DataGridViewComboBoxCell = CType(dtgSKUs(cCor.Index, dtgSKUs.RowCount - 1), DataGridViewComboBoxCell)

            For Each itemCor As MeuItemData In cbxCor.Items
                cellCor.Items.Add(itemCor)
                If itemCor.Descricao = cbxCor.Text Then
                    cellCor.Value = itemCor
                End If
            Next

            ' The size cell is filled and selected the same way from cbxTamanho.
            Dim cellTamanho As DataGridViewComboBoxCell = CType(dtgSKUs(cTamanho.Index, dtgSKUs.RowCount - 1), DataGridViewComboBoxCell)

            For Each itemTamanho As MeuItemData In cbxTamanho.Items
                cellTamanho.Items.Add(itemTamanho)
                If itemTamanho.Descricao = cbxTamanho.Text Then
                    cellTamanho.Value = itemTamanho
                End If
            Next

            ' The panel position is computed before the add, so it is 1-based: with two colours
            ' listed, a new colour gets position 3. A grouped sheet lists "reference<newline>colour".
            Dim corPainel As String = If(isAgrupada, txtReferenciaSKU.Text & vbCrLf & cbxCor.Text, cbxCor.Text)
            ' listaCores keeps one entry per distinct panel label, so adding a second size in an
            ' existing colour creates no new panel.
            If listaCores.Contains(corPainel) = False Then
                adicionaPainelCor(listaCores.Count + 1, corPainel)
                listaCores.Add(corPainel)
            End If

            ' Only the EAN is cleared, so the next SKU can reuse the reference, colour and size
            ' boxes with a new code.
            txtEan.Text = ""

            ' In fase 4, adding a SKU reveals the save button and sets inclusaoSKU.
            If faseEldalor = 4 Then
                btnSalvarEldalor.Visible = True
                inclusaoSKU = True
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Uses the caller's open connection and overwrites the shared strSQL field. It checks product
    ''' first and then sim_fpa02_produto, and returns 1 on the first positive count. No row is
    ''' excluded, so an EAN already saved on the current record also counts as existing.
    ''' </summary>
    Function validaEanExistente(ByVal conexao As NpgsqlConnection, ByVal ean As String) As Integer
        strSQL = "SELECT count(id) FROM product where ean= " & cSQLString(ean)
        Using readerDevel As IDataReader = getReader(conexao, strSQL)
            While (readerDevel.Read())
                ' count(id) yields a single row, and the first column is compared with 0 through
                ' late binding.
                If readerDevel.Item(0) > 0 Then
                    Return 1
                End If
            End While
            ' An early Return still disposes the reader through Using. This Close only runs when
            ' the count was 0.
            readerDevel.Close()
        End Using

        ' The second query differs only in the table, so an EAN found in either table gives 1.
        strSQL = "SELECT count(id) FROM sim_fpa02_produto WHERE ean=" & cSQLString(ean)
        Using reader As IDataReader = getReader(conexao, strSQL)
            While (reader.Read())
                If reader.Item(0) > 0 Then
                    Return 1
                End If
            End While
            reader.Close()
        End Using
        ' 0 means neither table holds the EAN.
        Return 0
    End Function

    ''' <summary>
    ''' Returns 1 when the reference, compared in upper case on both sides, is already used,
    ''' otherwise 0. Products of the same licensee, the ELDALOR idEldalor itself and its own rows in
    ''' sim_fpa02_produto are not counted, so saving a ELDALOR again does not collide with its own data.
    ''' </summary>
    Function validaReferenciaExistente(ByVal referencia As String, ByVal idEldalor As Integer, ByVal idLicenciado As Integer) As Integer
        'valida no Develoment
        Using conELDALOR As NpgsqlConnection = ConexaoDB.GetConnection()
            conELDALOR.Open()
            ' The check opens its own connection and writes the shared strSQL field before each
            ' query. Both sides are upper-cased, so "ab-1" matches a stored "AB-1".
            strSQL = "SELECT count(id) FROM product where licensed_id<>" & idLicenciado & " AND UPPER(reference)=" & cSQLString(UCase(referencia))
            Using readerDevel As IDataReader = getReader(conELDALOR, strSQL)
                While (readerDevel.Read())
                    If readerDevel.Item(0) > 0 Then
                        Return 1
                    End If
                End While
                readerDevel.Close()
            End Using

            'valida na ELDALOR
            strSQL = "SELECT count(id) FROM sim_ficha_analise_produto_02 WHERE id<>" & idEldalor & " AND UPPER(referencia)=" & cSQLString(UCase(referencia))
            ' This query excludes the record by its id column. The next query excludes it through
            ' ficha02_id, since that table holds the record's product rows.
            Using readerEldalor As IDataReader = getReader(conELDALOR, strSQL)
                While (readerEldalor.Read())
                    If readerEldalor.Item(0) > 0 Then
                        Return 1
                    End If
                End While
                readerEldalor.Close()
            End Using

            'valida na ELDALOR2
            strSQL = "SELECT count(id) FROM sim_fpa02_produto WHERE ficha02_id<>" & idEldalor & " AND UPPER(referencia)=" & cSQLString(UCase(referencia))
            ' Like the two queries before it, this one returns 1 as soon as the count is positive,
            ' and the Using still closes the connection on that Return.
            Using readerEldalor2 As IDataReader = getReader(conELDALOR, strSQL)
                While (readerEldalor2.Read())
                    If readerEldalor2.Item(0) > 0 Then
                        Return 1
                    End If
                End While
                readerEldalor2.Close()
            End Using


            ' Reached only when all three counts are 0.
            Return 0
        End Using

    End Function

End Class
