' Event handlers and helpers for the ELDALOR 2 form. SKU color edits move the matching images in a
' temporary folder, text boxes are edited through a shared dialog or normalized on leave, and one
' button forces product generation. The SEO tools merge generated keywords, a title and a
' description into text boxes, and btnSalvarSEO writes them to the database. Star pictures show
' and edit a rating, a photo upload runs on a background worker and then rebuilds the whole form,
' and category combos reload their additional information. These members share form state such as
' idEldalor2, faseEldalor, strSQL, texto, catId and subId.
Imports System.IO
Imports Npgsql

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs only for the color column of a SKU row, and only moves files in phase 1. The color
    ''' before the edit must already be in corAnteriorEdicao, since its Descricao gives the file
    ''' names searched for.
    ''' </summary>
    Private Sub dtgSKUs_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgSKUs.CellEndEdit
        If e.ColumnIndex = cCor.Index Then
            corNovaEdicao = dtgSKUs.Item(cCor.Index, e.RowIndex).Value

            If faseEldalor = 1 Then
                ' The folder path is cFTP.pastatemp joined directly to idEldalor2, with no
                ' separator added here.
                Dim di As New IO.DirectoryInfo(cFTP.pastatemp & idEldalor2)
                Dim arquivos As IO.FileInfo() = di.GetFiles()
                Dim arquivo As IO.FileInfo
                Dim possuiImgCorEditada As Boolean = False

                For Each arquivo In arquivos
                    ' Only image number 1 of the old color is checked. A color whose files start
                    ' at "_2" counts as having no images, and no prompt appears.
                    Dim nomeArquivoCorAnterior As String = "_" & corAnteriorEdicao.Descricao & "_" & "1"
                    ' Like with "*" on both sides matches the pattern anywhere in the full path.
                    ' For old color "AZUL", a file "...\X_AZUL_1.jpg" matches.
                    If arquivo.FullName Like "*" & nomeArquivoCorAnterior & "*" Then
                        possuiImgCorEditada = True
                    End If
                Next

                If Not possuiImgCorEditada Then Exit Sub

                Dim confirmar = MsgBox("Existe imagens vinculadas a cor " & corAnteriorEdicao.Descricao & ". Você deseja vincular as imagens a cor " & corNovaEdicao.Descricao & "?", MsgBoxStyle.YesNo)

                If confirmar = MsgBoxResult.Yes Then
                    ' The file list was read once, before the prompt. Renamed files are not
                    ' scanned again, and images 1 to 5 are handled in turn.
                    For j As Integer = 1 To 5 'sku pode ter até 5 imagens
                        Dim padraoNomeImgCorAtual As String = "_" & corAnteriorEdicao.Descricao & "_" & j
                        For Each arquivo In arquivos
                            If arquivo.FullName Like "*" & padraoNomeImgCorAtual & "*" Then
                                Try
                                    ' Replace changes every occurrence of the old color text in
                                    ' the full path, folder names included. The copy does not
                                    ' overwrite, so an existing target throws. The catch then
                                    ' stops, and files moved before that stay moved. The original
                                    ' is deleted only after its copy succeeded.
                                    File.Copy(arquivo.FullName, arquivo.FullName.Replace(corAnteriorEdicao.Descricao, corNovaEdicao.Descricao))
                                    File.Delete(arquivo.FullName)
                                Catch ex As Exception
                                    MsgBox("Erro ao transferir imagens para a nova cor." & vbCrLf & vbCrLf & ex.Message)
                                    Exit Sub
                                End Try
                            End If
                        Next
                    Next
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Edits the text in frmTexto when the box is writable. Disposing the default instance first
    ''' gives a fresh dialog each time. texto is cleared so that an earlier result is not applied.
    ''' Only a non-empty result replaces the box, so it can't be emptied this way.
    ''' </summary>
    Private Sub txtRelease_Click(sender As Object, e As EventArgs) Handles txtRelease.Click
        If (Not txtRelease.ReadOnly) Then
            texto = ""
            frmTexto.Dispose()
            frmTexto.txtTexto.Text = txtRelease.Text
            frmTexto.Text = "Descrição"
            frmTexto.ShowDialog()
            If texto <> "" Then
                txtRelease.Text = texto
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same dialog flow as txtRelease_Click, applied to the characteristics box.
    ''' </summary>
    Private Sub txtCaracteristicas_Click(sender As Object, e As EventArgs) Handles txtCaracteristicas.Click
        If (Not txtCaracteristicas.ReadOnly) Then
            texto = ""
            frmTexto.Dispose()
            frmTexto.txtTexto.Text = txtCaracteristicas.Text
            frmTexto.Text = "Descrição"
            frmTexto.ShowDialog()
            If texto <> "" Then
                txtCaracteristicas.Text = texto
            End If
        End If
    End Sub

    Private Sub cbxEldalor1_Leave(sender As Object, e As EventArgs) Handles cbxEldalor1.Leave
        ' Runs only for a positive ELDALOR 1 id. Reference and description are copied only into fields
        ' that are still blank, so typed values are never overwritten.
        If (mCInt(cbxEldalor1.Text) > 0) Then
            ' The id passes through mCInt before being concatenated, so only a number reaches the
            ' SQL text.
            strSQL = "SELECT referencia, descricao FROM sim_ficha_analise_produto_01 WHERE id=" & mCInt(cbxEldalor1.Text)
            Using cnn As NpgsqlConnection = GetConnection()
                cnn.Open()
                Using reader As IDataReader = getReader(cnn, strSQL)
                    Do While reader.Read()
                        If Trim(txtReferencia.Text) & "" = "" Then
                            txtReferencia.Text = reader("referencia") & ""
                        End If
                        If Trim(txtDescricao.Text) & "" = "" Then
                            txtDescricao.Text = reader("descricao") & ""
                        End If
                    Loop
                    reader.Close()
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Each of these Leave handlers rewrites its box through formataMaisculaInicioFrases when focus
    ''' leaves it.
    ''' </summary>
    Private Sub txtRelease_Leave(sender As Object, e As EventArgs) Handles txtRelease.Leave
        txtRelease.Text = formataMaisculaInicioFrases(txtRelease.Text)
    End Sub

    Private Sub txtDescricao_Leave(sender As Object, e As EventArgs) Handles txtDescricao.Leave
        txtDescricao.Text = formataMaisculaInicioFrases(txtDescricao.Text)
    End Sub

    Private Sub txtCaracteristicas_Leave(sender As Object, e As EventArgs) Handles txtCaracteristicas.Leave
        txtCaracteristicas.Text = formataMaisculaInicioFrases(txtCaracteristicas.Text)
    End Sub

    Private Sub txtReleaseSku_Leave(sender As Object, e As EventArgs) Handles txtReleaseSKU.Leave
        txtReleaseSKU.Text = formataMaisculaInicioFrases(txtReleaseSKU.Text)
    End Sub

    Private Sub txtDescricaoSku_Leave(sender As Object, e As EventArgs) Handles txtDescricaoSKU.Leave
        txtDescricaoSKU.Text = formataMaisculaInicioFrases(txtDescricaoSKU.Text)
    End Sub

    ''' <summary>
    ''' Leaving either the type or the division combo refreshes dimensions through getDimensoes.
    ''' </summary>
    Private Sub cbxTipo_Leave(sender As Object, e As EventArgs) Handles cbxTipo.Leave
        getDimensoes()
    End Sub

    Private Sub cbxDivisao_Leave(sender As Object, e As EventArgs) Handles cbxDivisao.Leave
        getDimensoes()
    End Sub

    ''' <summary>
    ''' Product generation and the log entry share one open connection, in that order.
    ''' </summary>
    Private Sub btnForcarSim_Click(sender As Object, e As EventArgs) Handles btnForcarSim.Click
        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()
            gerarProduct(cnn)
            atualizaLogEldalor(cnn)
        End Using
    End Sub

    Private Sub btnForcarIntegracaoProdutos_Click(sender As Object, e As EventArgs) Handles btnForcarIntegracaoProdutos.Click
        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()

            '' update possuiproduto de sku que não estejam cadastrados como produto.
            strSQL = "UPDATE sim_fpa02_produto f set possuiprodutogerado='f' WHERE ficha02_id=" & idEldalor2 & " AND ean NOT IN (SELECT ean FROM product WHERE ean=f.ean)"
            Dim cmd As New NpgsqlCommand
            cmd.Connection = cnn
            cmd.CommandText = strSQL
            ' Clears possuiprodutogerado for SKUs whose EAN has no row in product. The flag is
            ' reset before gerarProduct runs on the same connection.
            cmd.ExecuteNonQuery()

            gerarProduct(cnn)
            atualizaLogEldalor(cnn)
        End Using
    End Sub

#Region "SEO"

    ''' <summary>
    ''' Builds a comma-separated keyword list. Each field is lowercased, and only space-separated
    ''' tokens of at least 4 characters are kept. The reference and matching plurals are appended.
    ''' The keywords the user typed come first, and duplicates are then removed, keeping the first
    ''' occurrence.
    ''' </summary>
    Private Function _GerarPalavrasChave() As String

        Dim result As String = ""
        Dim entrada As String = ""
        Dim limit As Integer = 4

        ' Hyphens become commas before splitting on spaces. "bola-de-praia" stays one 13-character
        ' token and is kept whole, so "de" survives inside it.
        Dim desc As String = txtDescricao.Text.ToLower().Replace("-", ",")
        Dim cat As String = cbxCategoria.Text.ToLower().Replace("-", ",")
        Dim subcat As String = cbxSubCategoria.Text.ToLower().Replace("-", ",")
        Dim tipo As String = cbxTipo.Text.ToLower().Replace("-", ",")
        Dim departamento As String = cbxDepartamento.Text.ToLower().Replace("-", ",")
        Dim divisao As String = cbxDivisao.Text.ToLower().Replace("-", ",")
        Dim colecao As String = cbxColecao.Text.ToLower().Replace("-", ",")
        Dim funcionalidade As String = cbxFuncionalidade.Text.ToLower().Replace("-", ",")

        entrada += _GetWordsWithAtLeastNCharacters(desc, limit) & ","
        entrada += _GetWordsWithAtLeastNCharacters(cat, limit) & ","
        entrada += _GetWordsWithAtLeastNCharacters(subcat, limit) & ","
        entrada += _GetWordsWithAtLeastNCharacters(tipo, limit) & ","
        entrada += _GetWordsWithAtLeastNCharacters(departamento, limit) & ","
        entrada += _GetWordsWithAtLeastNCharacters(divisao, limit) & ","
        entrada += _GetWordsWithAtLeastNCharacters(colecao, limit) & ","
        entrada += _GetWordsWithAtLeastNCharacters(funcionalidade, limit) & ","

        ' The reference is added with no length filter.
        entrada += (String.Format("{0},", txtReferencia.Text.ToLower()))

        ' entrada already ends with a comma, so the first plural is not joined to the last word.
        ' With no plurals, the list ends in an empty item.
        entrada += getPluralWords(entrada)

        Dim words = entrada.Split(",")

        ' brinquedos,brinquedos,brinquedos,de,vinil,vinil,encontre,bonecos,bonecas,bonecos e bonecas,interativos,em,com
        Dim wordsDist = words.Distinct

        entrada = ""
        Dim count = 0
        For Each item In wordsDist
            entrada += String.Format("{0}", item)
            ' Commas go between items, with none after the last. Count re-evaluates the query on
            ' each pass.
            If count <> wordsDist.Count - 1 Then entrada += ","
            count += 1
        Next

        Dim wordsStr As String = txtPalavrasChave.Text.Trim

        ' Spaces after the commas are stripped before splitting on commas; a keyword of several
        ' words keeps its inner spaces.
        wordsStr = wordsStr.Replace(", ", ",")

        ' Quebrara palavras simples (palavra-chave por palavras simples .. separadas por virgulas

        Dim keywordsSimple = wordsStr.Split(",")

        ' The user's existing keywords go first, lowercased and trimmed, so they keep their order
        ' ahead of the generated ones.
        Dim bufferWords = ""
        For Each keywords In keywordsSimple
            bufferWords += String.Format("{0},", keywords.ToLower.Trim)
        Next

        bufferWords += entrada

        Dim keywordsSimpleArr = bufferWords.Split(",")
        ' The second Distinct drops generated words that the user had already typed.
        Dim keywordsSimpleArrNoDuplicate = keywordsSimpleArr.Distinct

        Dim result_ptbr As String = ""
        Dim count_ptbr = 0
        For Each word In keywordsSimpleArrNoDuplicate
            result_ptbr += String.Format("{0}", word.ToLower)

            If Not count_ptbr = keywordsSimpleArrNoDuplicate.Count - 1 Then
                result_ptbr += ","
            End If

            count_ptbr += 1
        Next

        ' Distinct leaves at most one empty item, so one Replace pass removes the ",," it makes in
        ' the middle. An empty item at either end leaves a stray comma, which the next steps
        ' remove.
        result = result_ptbr.Replace(",,", ",")

        ' Every trailing comma is removed, but at most one leading comma, below.
        While result.Length > 0 AndAlso result(result.Length - 1) = ","
            result = result.Remove(result.Length - 1)
        End While

        If result.Length > 0 AndAlso result(0) = "," Then
            result = result.Substring(1, result.Length - 1)
        End If

        Return result

    End Function

    ''' <summary>
    ''' Loads the whole palavra to plural table into a lowercase dictionary on each call. The first
    ''' row wins for a repeated word. The plurals of the items that match exactly are returned
    ''' comma-joined, with no trailing comma, or "" when nothing matches.
    ''' </summary>
    Private Function getPluralWords(keywords As String) As String

        Dim result As String = ""

        Dim dict As New Dictionary(Of String, String)
        strSQL = "SELECT palavra, plural from palavras_chave_plural"
        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()
            Using reader As IDataReader = getReader(cnn, strSQL)
                While reader.Read()
                    If Not dict.ContainsKey((reader("palavra") & "").ToString.ToLower) Then
                        dict.Add((reader("palavra") & "").ToString.ToLower, (reader("plural") & "").ToString.ToLower)
                    End If
                End While
                reader.Close()
            End Using

            Dim arr = Split(keywords.ToLower, ",")

            For Each word In arr
                If dict.ContainsKey(word) Then

                    ' A comma is added only between plurals, never before the first.
                    If result & "" <> "" Then result += ","

                    result += dict(word)
                End If
            Next

            Return result

        End Using

    End Function

    ''' <summary>
    ''' Overwrites the three SEO boxes without saving them; btnSalvarSEO_Click writes them.
    ''' _GerarPalavrasChave reads txtPalavrasChave before it is replaced, so typed keywords are
    ''' merged rather than lost.
    ''' </summary>
    Private Sub _gerarSEO()

        txtPalavrasChave.Text = _GerarPalavrasChave()
        txtNomeComplementar.Text = META_TITLE_CHUMBADO()
        txtDescricaoProdutoAnuncio.Text = META_DESCRIPTION_CHUMBADO()
        MsgBox("Dados de SEO gerados com sucesso!")

    End Sub

    Private Sub btnGerarSEO_Click(sender As Object, e As EventArgs) Handles btnGerarSEO.Click
        _gerarSEO()
    End Sub

    ''' <summary>
    ''' Lowercases subcategory, department and division, turning hyphens into spaces, then adds the
    ''' description after a bar. Before the bar the format has two spaces, and an empty combo adds
    ''' further spaces.
    ''' </summary>
    Function META_TITLE_CHUMBADO() As String

        Dim opcao1 = cbxSubCategoria.Text.ToLower.Replace("-", " ")
        Dim opcao4 = cbxDepartamento.Text.ToLower.Replace("-", " ")
        Dim opcao5 = cbxDivisao.Text.ToLower.Replace("-", " ")

        Dim descricao = formataMaisculaInicioFrases(txtDescricao.Text.ToString.ToLower())

        Return String.Format("{0} {1} {2}  | {3} | Encontre no Galrovioshop!", opcao1, opcao4, opcao5, descricao)

    End Function

    ''' <summary>
    ''' Placeholder order: {0} subcategory, {1} department, {2} division, then {3} type and {4}
    ''' functionality after "Compre". Each value is lowercased only at the Format call.
    ''' </summary>
    Function META_DESCRIPTION_CHUMBADO() As String

        Dim opcao2 = cbxSubCategoria.Text.Replace("-", " ")
        Dim opcao3 = cbxTipo.Text.Replace("-", " ")
        Dim opcao4 = cbxDepartamento.Text.Replace("-", " ")
        Dim opcao5 = cbxDivisao.Text.Replace("-", " ")
        Dim opcao7 = cbxFuncionalidade.Text.Replace("-", " ")

        Return String.Format("Encontre as melhores ofertas em {0} {1} {2} no Galrovioshop | Compre {3} {4}  | Confira as promoções e pague em até 12X sem juros no cartão de crédito. Confira Nas Lojas Físicas e On-line!", opcao2.ToLower, opcao4.ToLower, opcao5.ToLower, opcao3.ToLower, opcao7.ToLower)

    End Function

    ''' <summary>
    ''' Splits on single spaces and keeps tokens whose length is at least limit, joined by commas.
    ''' "boneca de vinil" with limit 4 gives "boneca,vinil". Empty tokens from double spaces have
    ''' length 0 and are dropped.
    ''' </summary>
    Private Function _GetWordsWithAtLeastNCharacters(textSource As String, limit As Integer) As String

        If textSource.Trim = "" Then
            Return ""
        End If

        If textSource = Nothing Then
            Return ""
        End If

        Dim wordsCollection = textSource.Split(" ")
        Dim listWordsSource As New List(Of String)
        listWordsSource.AddRange(wordsCollection)

        Dim result As String = ""

        Dim listClean = (From x In listWordsSource Where Len(x) >= limit)

        Dim count As Integer = 0
        For Each word In listClean
            ' Length is measured before Trim, so tabs or other characters in a token count toward
            ' the limit.
            result += (String.Format("{0}{1}", word.Trim, IIf(count = listClean.Count - 1, "", ",")))
            count += 1
        Next

        Return result.Trim
    End Function

#End Region

    ''' <summary>
    ''' Marks the ELDALOR with alterar_finalizada=1, logs the change and reloads the form.
    ''' </summary>
    Private Sub btnSolicitarAlteracao_Click(sender As Object, e As EventArgs) Handles btnSolicitarAlteracao.Click
        If MsgBox("Deseja solicitar alteração para esta eldalor?", vbYesNo) = vbYes Then

            ' idEldalor2 is concatenated into the UPDATE. The log and reload follow only after it
            ' returns.
            executaSqlNonQuery("UPDATE sim_ficha_analise_produto_02 set alterar_finalizada=1 WHERE id=" & idEldalor2)

            Using cnn As NpgsqlConnection = GetConnection()
                cnn.Open()
                atualizaLogEldalor(cnn)
            End Using

            MsgBox("Solicitação efetuada", MsgBoxStyle.Information)

            carregaELDALOR()
        End If
    End Sub

    ''' <summary>
    ''' Stores "nota||obs" in every star's Tag for the click handler to read. A star is filled when
    ''' the number in its name is at most nota. nota 3 fills stars 1 to 3, and nota 0 fills none.
    ''' </summary>
    Sub classificaEldalor(nota As Integer, obs As String)

        For Each pbx As PictureBox In listaEstrelas
            pbx.Tag = nota & "||" & obs


            ' "pbxEstrela4" becomes "4" through mCInt. The comparison depends on the stars keeping
            ' that naming.
            If mCInt(Replace(pbx.Name, "pbxEstrela", "")) <= nota Then
                pbx.Image = My.Resources.icons8_estrela_filled_16
            Else
                pbx.Image = My.Resources.icons8_estrela_16
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only works with analysis permission in phase 4. The current rating and note come back from
    ''' the clicked star's Tag in the "nota||obs" form that classificaEldalor writes. If the note
    ''' itself contains "||", only the text before it reaches the dialog.
    ''' </summary>
    Private Sub pbxEstrela1_Click(sender As Object, e As EventArgs) Handles pbxEstrela1.Click, pbxEstrela2.Click, pbxEstrela3.Click, pbxEstrela4.Click, pbxEstrela5.Click
        If permissaoAnalise And faseEldalor = 4 Then
            frmClassificarEldalor.Dispose()
            frmClassificarEldalor.idEldalor = idEldalor2
            frmClassificarEldalor.tipoEldalor = 2
            frmClassificarEldalor.notaEldalor = Split(sender.tag, "||")(0)
            frmClassificarEldalor.obs = Split(sender.tag, "||")(1)
            frmClassificarEldalor.ShowDialog()

            ' The stars are refreshed from the database after the dialog, not from the dialog's
            ' fields.
            atualizaClassificacao()
        End If
    End Sub

    ''' <summary>
    ''' Without a row, the rating stays 0 and the note stays empty, so every star shows empty. With
    ''' several rows, the last one read wins.
    ''' </summary>
    Sub atualizaClassificacao()
        Dim nota As Integer = 0
        Dim obs As String = ""

        strSQL = "SELECT classificacao_nota,classificacao_observacao FROM sim_ficha_analise_produto_02 WHERE id=" & idEldalor2
        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()
            Using reader As IDataReader = getReader(cnn, strSQL)
                Do While reader.Read()
                    nota = mCInt(reader("classificacao_nota"))
                    obs = reader("classificacao_observacao") & ""
                Loop
                reader.Close()
            End Using
        End Using

        classificaEldalor(nota, obs)
    End Sub

    Private Sub btnAtualizarFotos_Click(sender As Object, e As EventArgs) Handles btnAtualizarFotos.Click
        enviarFtp = True

        frmLoading.Dispose()
        frmLoading.Label1.Text = "Enviando imagens"

        ' Phases 4 and 7 upload in official mode, and every other phase uses development mode.
        ' funcao and enviarFtp must be set before the worker starts.
        If faseEldalor = 4 Or faseEldalor = 7 Then
            funcao = "ATUALIZA OFICIAL"
        Else
            funcao = "ATUALIZA DESENVOLVIMENTO"
        End If

        ' The worker starts before ShowDialog, because ShowDialog blocks. The rest of this handler
        ' runs only after the loading dialog closes.
        bgWorker.RunWorkerAsync()
        frmLoading.ShowDialog()

        liberaImagens()
        ' The form is rebuilt from scratch and reloaded as an existing ELDALOR, so every control shows
        ' the state after the upload. The old controls are disposed, not only removed: a removed one
        ' could still be painted with the images liberaImagens disposed.
        For Each c As Control In Me.Controls.Cast(Of Control).ToList() : c.Dispose() : Next
        isEldalorNova = False

        InitializeComponent()

        frmELDALOR_Load(Nothing, Nothing)
    End Sub

    Private Sub btnSalvarSEO_Click(sender As Object, e As EventArgs) Handles btnSalvarSEO.Click

        ' The text values pass through cSQLString, and the id is concatenated. The log entry uses
        ' the same connection after the update, and the success message appears only if
        ' ExecuteNonQuery did not throw.
        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()
            Using cmd As New NpgsqlCommand

                strSQL = " UPDATE sim_ficha_analise_produto_02 p set " _
                                                    & "palavras_chave=" & cSQLString(txtPalavrasChave.Text) _
                                                    & ", nome_complemento=" & cSQLString(txtNomeComplementar.Text) _
                                                    & ",descricao_produto_anuncio=" & cSQLString(txtDescricaoProdutoAnuncio.Text) & vbCrLf

                strSQL += "WHERE id= " & idEldalor2 & vbCrLf

                cmd.CommandText = strSQL
                cmd.Connection = cnn
                cmd.ExecuteNonQuery()
                atualizaLogEldalor(cnn)
                MsgBox("SEO Salvo com sucesso.", MsgBoxStyle.Information)

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Recomputes catId from the selected MeuItemData, with a blank item giving 0. In phases 1 and
    ''' 5 it reloads the additional category info when the index changed, asking first if that info
    ''' was edited. On No, the combo index and both ids are restored.
    ''' </summary>
    Private Sub cbxCategoria_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbxCategoria.SelectionChangeCommitted
        ' A new category invalidates the chosen subcategory id. Both ids come back if the change
        ' is refused below.
        Dim catAnterior As Integer = catId, subAnterior As Integer = subId
        subId = 0
        If cbxCategoria.SelectedItem.ToString.Trim() = String.Empty Then
            Me.catId = 0
        Else
            Me.catId = mCInt(DirectCast(cbxCategoria.SelectedItem, MeuItemData).Valor)
        End If
        If faseEldalor = 1 Or faseEldalor = 5 Then
            ' oldCategoryIndex is refreshed through updateCategoriesIndexCache in the
            ' SelectedValueChanged handler. Restoring SelectedIndex in code raises that event
            ' again but not SelectionChangeCommitted, so this check does not run twice.
            If TabControl1.TabPages.Contains(tpgInfAdicionaisCat) And Not (oldCategoryIndex = cbxCategoria.SelectedIndex) And didAdditionalInfChange() Then
                Dim shouldChangeCat As MsgBoxResult = MsgBox("Deseja mudar a categoria?" & vbCrLf & "Qualquer alteração feita nas informações adicionais da categoria será perdida.", MsgBoxStyle.YesNo, "ELDALOR 2")
                If shouldChangeCat = MsgBoxResult.Yes Then
                    carregaInfAdicionaisCategoria(False)
                Else
                    cbxCategoria.SelectedIndex = oldCategoryIndex
                    catId = catAnterior
                    subId = subAnterior
                End If

            ElseIf Not (oldCategoryIndex = cbxCategoria.SelectedIndex) Then
                carregaInfAdicionaisCategoria(False)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same flow as the category handler. Only subId is saved and restored here, because catId does
    ''' not change.
    ''' </summary>
    Private Sub cbxSubCategoria_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbxSubCategoria.SelectionChangeCommitted
        Dim subAnterior As Integer = subId
        If cbxSubCategoria.SelectedItem.ToString.Trim() = String.Empty Then
            Me.subId = 0
        Else
            Me.subId = mCInt(DirectCast(cbxSubCategoria.SelectedItem, MeuItemData).Valor)
        End If
        If faseEldalor = 1 Or faseEldalor = 5 Then
            If TabControl1.TabPages.Contains(tpgInfAdicionaisCat) And Not (oldSubCategoryIndex = cbxSubCategoria.SelectedIndex) And didAdditionalInfChange() Then
                Dim shouldChangeSubCat As MsgBoxResult = MsgBox("Deseja mudar a subcategoria?" & vbCrLf & "Qualquer alteração feita nas informações adicionais da subcategoria será perdida.", MsgBoxStyle.YesNo, "ELDALOR 2")
                If shouldChangeSubCat = MsgBoxResult.Yes Then
                    carregaInfAdicionaisCategoria(False)
                Else
                    cbxSubCategoria.SelectedIndex = oldSubCategoryIndex
                    subId = subAnterior
                End If
            ElseIf Not (oldSubCategoryIndex = cbxSubCategoria.SelectedIndex) Then
                carregaInfAdicionaisCategoria(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both SelectedValueChanged handlers refresh the index and additional-info caches after any
    ''' value change, including ones made in code.
    ''' </summary>
    Private Sub cbxCategoria_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxCategoria.SelectedValueChanged
        updateCategoriesIndexCache()
        updateAdditionalInfCache()
    End Sub

    Private Sub cbxSubCategoria_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxSubCategoria.SelectedValueChanged
        updateCategoriesIndexCache()
        updateAdditionalInfCache()
    End Sub
End Class
