Imports System.IO
Imports Npgsql

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the sheet for the button in botaoSalvar and moves it to that button's phase. The
    ''' buttons that move a sheet forward (analysis, approval, finishing, inclusion) are stopped by
    ''' the messages of validacoes; the others store its pending flags. Then the images are sent by
    ''' FTP while frmLoading shows, and the form is reloaded as an existing sheet.
    ''' </summary>
    Private Sub salvarEldalor()
        ' Only the four buttons that move a sheet forward set analise. Those are the only ones
        ' whose validation messages can block the save. For the other buttons the messages are
        ' kept and stored as pendencia.
        Dim analise As Boolean = botaoSalvar = "btnEnviarAnalise" Or botaoSalvar = "btnEnviarAprovacao" Or botaoSalvar = "btnAprovar" Or botaoSalvar = "btnInclusao"
        Dim categoria As Categorias = TryCast(tpgInfAdicionaisCat.Tag, Categorias)

        ' validacoes runs for every button. Its text is shown only when analise is true; otherwise
        ' it becomes the sheet's pending note in campos.
        Dim validacao As String = validacoes(analise, idSelecionado(cbxTipo), idSelecionado(cbxCategoria), idSelecionado(cbxSubCategoria), idSelecionado(cbxDepartamento), idSelecionado(cbxUnidade),
                                             idSelecionado(cbxColecao), idSelecionado(cbxFuncionalidade), idSelecionado(cbxLinha), idSelecionado(cbxDivisao), idSelecionado(cbxGarantia))
        If analise Then
            ' Mandatory extra fields are checked only when a category is chosen. Slots with no
            ' configured row are skipped by the ContainsKey test.
            If categoria IsNot Nothing AndAlso categoria.category_id > 0 Then
                Dim obrigatorias As Dictionary(Of Integer, Boolean) = infAdicObrigatorias(categoria.category_id, categoria.subcategory_id)
                For i As Integer = 1 To 8
                    If obrigatorias.ContainsKey(i) AndAlso obrigatorias(i) AndAlso tpgInfAdicionaisCat.Controls("cbxInfAdicionalCat" & i).Text = "" Then
                        ' The slot's label names the missing field, with its trailing colon
                        ' removed. A label "Material:" gives "Informe Material.".
                        validacao &= "Informe " & tpgInfAdicionaisCat.Controls("lblInfAdicionalCat" & i).Text.TrimEnd(":"c) & "." & vbNewLine
                    End If
                Next
            End If
            If txtDescricao.Text.Length > limiteDescricao Then validacao &= "A descrição deve ter no máximo " & limiteDescricao & " caracteres." & vbNewLine
            For Each palavra As String In listaPalavrasProibidas
                ' Whole-word match that ignores case, splitting on space, comma and period. For
                ' "Bolsa, PRETA." the words are BOLSA, "", PRETA, "". A forbidden word "preta"
                ' matches, but "pret" does not.
                If UCase(txtDescricao.Text).Split(" "c, ","c, "."c).Contains(UCase(palavra)) Then validacao &= "A descrição contém a palavra proibida " & palavra & "." & vbNewLine
            Next
            If mCDec(txtPrecoSellIn.Text) < minimoSellIn Then validacao &= "Preço sell in abaixo do mínimo de " & minimoSellIn & "." & vbNewLine
            If mCDec(txtPrecoSellOut.Text) < minimoSellOut Then validacao &= "Preço sell out abaixo do mínimo de " & minimoSellOut & "." & vbNewLine
            ' All messages are gathered first, so the user sees every problem in one box before
            ' the save is abandoned.
            If validacao <> "" Then
                MsgBox(validacao, vbCritical, "ELDALOR 2")
                Exit Sub
            End If
        End If
        ' Runs for every button. A grouped sheet skips it because each SKU carries its own
        ' reference.
        If Not isAgrupada AndAlso validaReferenciaExistente(txtReferencia.Text, idEldalor2, licensed_id) > 0 Then
            MsgBox("Referência já cadastrada.", vbCritical, "ELDALOR 2")
            Exit Sub
        End If

        ' Each key is both a column name and a parameter name. The INSERT and UPDATE texts are
        ' built from these keys, so a new column needs only a new entry here.
        Dim campos As New Dictionary(Of String, Object) From {
            {"licensed_id", licensed_id}, {"ficha01_id", If(IsNumeric(cbxEldalor1.Text), CObj(mCInt(cbxEldalor1.Text)), DBNull.Value)},
            {"pendencia", If(analise Or validacao = "", CObj(DBNull.Value), validacao)},
            {"referencia", UCase(Trim(txtReferencia.Text))}, {"descricao", txtDescricao.Text}, {"caracteristicas_produto", txtCaracteristicas.Text}, {"release", txtRelease.Text},
            {"category_id", idOuNulo(cbxCategoria)}, {"subcategory_id", idOuNulo(cbxSubCategoria)}, {"type_id", idOuNulo(cbxTipo)}, {"department_id", idOuNulo(cbxDepartamento)},
            {"measureunit_id", idOuNulo(cbxUnidade)}, {"collection_id", idOuNulo(cbxColecao)}, {"funcionalidade_id", idOuNulo(cbxFuncionalidade)}, {"linha_id", idOuNulo(cbxLinha)},
            {"division_id", idOuNulo(cbxDivisao)}, {"garantia_id", idOuNulo(cbxGarantia)},
            {"ncm", txtNCM.Text}, {"ipi", numeroOuNulo(txtIPI.Text)}, {"preco_sell_in", numeroOuNulo(txtPrecoSellIn.Text)}, {"preco_sell_out", numeroOuNulo(txtPrecoSellOut.Text)},
            {"data_desenvolvimento", dataOuNula(dtpDesenvolvimento)}, {"data_lancamento", dataOuNula(dtpLancamento)}, {"origem", cbxOrigem.Text},
            {"altura", numeroOuNulo(txtAltura.Text)}, {"largura", numeroOuNulo(txtLargura.Text)}, {"comprimento", numeroOuNulo(txtComprimento.Text)}, {"peso", numeroOuNulo(txtPeso.Text)},
            {"palavras_chave", txtPalavrasChave.Text}, {"nome_complemento", txtNomeComplementar.Text}, {"descricao_produto_anuncio", txtDescricaoProdutoAnuncio.Text},
            {"aprovado_analise", valorSimNao(cbxAprovadoAnalise)}, {"exclusivo_licenciado", valorSimNao(cbxExclusivoLicenciado)}, {"obs_analise", txtObsAnalise.Text},
            {"aprovacao_expositor", chkExpositor.Checked}, {"aprovacao_embalagem", chkEmbalagem.Checked}, {"aprovacao_programacao_visual", chkProgramacaoVisual.Checked}, {"aprovacao_modelo", chkModelo.Checked},
            {"modelo_confere", valorSimNao(cbxModelo)}, {"prog_visual_desenv", valorSimNao(cbxProgVisualDesenv)}, {"obs_desenvolvimento", txtObsDesenvolvimento.Text},
            {"prog_visual_mkt", valorSimNao(cbxProgVisualMkt)}, {"obs_marketing", txtObsMarketing.Text}, {"especifico_franquias", valorSimNao(cbxEspecificoFranquias)}, {"obs_comercial", txtObsComercial.Text},
            {"mkp_nome", valorSimNao(cbxMkpNome)}, {"mkp_descricao", valorSimNao(cbxMkpDescricao)}, {"mkp_caracteristica", valorSimNao(cbxMkpCaracteristica)}, {"mkp_imagens", valorSimNao(cbxMkpImagens)},
            {"mkp_dimensoes", valorSimNao(cbxMkpDimensoes)}, {"mkp_observacao", txtMkpObservacao.Text}}
        For i As Integer = 1 To 8
            campos.Add("inf_complementar_" & i, tpgInfAdicionais.Controls("cbxInfAdicional" & i).Text)
            ' Without a chosen category, the category slots are saved as empty strings, whatever
            ' the hidden combos hold.
            campos.Add("inf_complementar_cat_" & i, If(categoria IsNot Nothing AndAlso categoria.category_id > 0, tpgInfAdicionaisCat.Controls("cbxInfAdicionalCat" & i).Text, ""))
        Next

        ' Phase and status of each button, read by the dashboard counters.
        funcao = "SALVA"
        ' botaoSalvar picks the phase. Forward buttons and corrections also set status, and
        ' btnAprovar or btnInclusao switch funcao so products are generated.
        Select Case botaoSalvar
            Case "btnEnviarAnalise"
                faseEldalor = 2
                campos.Add("status", 1)
                campos.Add("data_envio_analise", Now)
            Case "btnEnviarAprovacao"
                faseEldalor = 3
                campos.Add("status", 1)
            Case "btnAprovar", "btnInclusao"
                faseEldalor = 4
                campos.Add("status", 2)
                funcao = If(botaoSalvar = "btnAprovar", "FINALIZA", "INCLUSAO")
            Case "btnEnviarCorrecao"
                faseEldalor = 5
                campos.Add("status", 1)
            Case "btnReprovar"
                faseEldalor = 6
                campos.Add("status", 1)
            Case Else
                ' SKUs added to a finished sheet wait in inclusion until "Finalizar Inclusão".
                If faseEldalor = 4 And inclusaoSKU Then faseEldalor = 7
        End Select
        ' fase is added after the Select so every branch, including Case Else, saves the phase it
        ' settled on.
        campos.Add("fase", faseEldalor)

        Using conn As NpgsqlConnection = GetConnection()
            conn.Open()
            Using cmd As New NpgsqlCommand("", conn)
                For Each campo In campos
                    ' Parameters are bound before the command text exists. Both statements
                    ' reference the same @key names.
                    cmd.Parameters.AddWithValue(campo.Key, campo.Value)
                Next
                If idEldalor2 = 0 Then
                    ' With keys licensed_id and ficha01_id this gives "INSERT INTO …
                    ' (licensed_id,ficha01_id) VALUES (@licensed_id,@ficha01_id)".
                    cmd.CommandText = "INSERT INTO sim_ficha_analise_produto_02 (" & String.Join(",", campos.Keys) & ") VALUES (@" & String.Join(",@", campos.Keys) & ")"
                Else
                    ' id is not in campos, so its parameter is added separately after the SET list
                    ' is built.
                    cmd.CommandText = "UPDATE sim_ficha_analise_produto_02 SET " & String.Join(",", campos.Keys.Select(Function(k) k & "=@" & k)) & " WHERE id=@id"
                    cmd.Parameters.AddWithValue("id", idEldalor2)
                End If
                cmd.ExecuteNonQuery()
            End Using

            If idEldalor2 = 0 Then
                ' idEldalor2 must hold the new id before salvarSKUs and gerarProduct run, because
                ' both write or filter by it.
                idEldalor2 = getIdEldalorNova()
                ' The images of a new sheet were kept under sheet 0; they take the new id.
                Directory.CreateDirectory(cFTP.pastatemp & idEldalor2)
                For Each arquivo As FileInfo In New DirectoryInfo(cFTP.pastatemp & "0").GetFiles("0_*")
                    ' Substring(1) drops the leading "0". For a new id 57, "0_frente.jpg" becomes
                    ' "57_frente.jpg" inside the folder for 57.
                    arquivo.MoveTo(Path.Combine(cFTP.pastatemp & idEldalor2, idEldalor2 & arquivo.Name.Substring(1)))
                Next
            End If

            ' SKUs are saved before gerarProduct, which reads the stored SKU rows on the same open
            ' connection.
            salvarSKUs(conn)
            atualizaDePara()
            atualizaDeParaSKU()
            ' Only btnAprovar and btnInclusao change funcao, so only they create product rows.
            If funcao <> "SALVA" Then gerarProduct(conn)
            atualizaLogEldalor(conn)
        End Using

        If botaoSalvar = "btnEnviarAnalise" Then enviaEmailAnalise()
        If botaoSalvar = "btnEnviarAprovacao" Then enviaEmailAprovacao()
        If botaoSalvar = "btnAprovar" Then alertaEmailProdutoNovoCOB()
        ' The inclusion flag is cleared after the save, so the next plain save does not move the
        ' sheet to phase 7 again.
        inclusaoSKU = False

        enviarFtp = True
        ' Disposing the default form instance makes the next reference create a fresh one, so the
        ' label is set on a new dialog.
        frmLoading.Dispose()
        frmLoading.Label1.Text = "Enviando imagens"
        bgWorker.RunWorkerAsync()
        ' ShowDialog blocks here until the loading form closes. The reload below therefore runs
        ' only after the upload step.
        frmLoading.ShowDialog()

        ' Reloaded as an existing sheet, as after "Fotos FTP".
        liberaImagens()
        ' ToList copies the collection first, because disposing a control removes it from
        ' Me.Controls during the loop.
        For Each c As Control In Me.Controls.Cast(Of Control).ToList() : c.Dispose() : Next
        isEldalorNova = False
        InitializeComponent()
        ' isEldalorNova is cleared before the load, so the form reloads the stored sheet by
        ' idEldalor2.
        frmELDALOR_Load(Nothing, Nothing)

        MsgBox("ELDALOR " & idEldalor2 & " salva com sucesso.", MsgBoxStyle.Information, "ELDALOR 2")
    End Sub

    ''' <summary>
    ''' Writes the grid's visible rows into sim_fpa02_produto (cEan.Tag holds the id of a row that
    ''' is already stored) and deletes the sheet's rows that left the grid. In a sheet that is not
    ''' grouped every SKU takes the header's reference.
    ''' </summary>
    Private Sub salvarSKUs(conn As NpgsqlConnection)
        ' Ids of the rows that stay. Any row of the sheet missing from this list is deleted at the
        ' end.
        Dim ids As New List(Of Integer)
        For Each linha As DataGridViewRow In dtgSKUs.Rows
            ' Hidden rows are not saved and are not added to ids, so their stored rows are
            ' deleted.
            If Not linha.Visible Then Continue For
            Using cmd As New NpgsqlCommand("", conn)
                cmd.Parameters.AddWithValue("ficha02_id", idEldalor2)
                cmd.Parameters.AddWithValue("referencia", UCase(Trim(If(isAgrupada, linha.Cells(cReferencia.Index).Value & "", txtReferencia.Text))))
                ' Appending "" turns an empty cell (Nothing) into an empty string.
                cmd.Parameters.AddWithValue("descricao", linha.Cells(cDescricao.Index).Value & "")
                cmd.Parameters.AddWithValue("release", linha.Cells(cRelease.Index).Value & "")
                cmd.Parameters.AddWithValue("ean", linha.Cells(cEan.Index).Value & "")
                cmd.Parameters.AddWithValue("color_id", idOuNulo(linha.Cells(cCor.Index).Value))
                cmd.Parameters.AddWithValue("size_id", idOuNulo(linha.Cells(cTamanho.Index).Value))
                cmd.Parameters.AddWithValue("corview", linha.Cells(cCorview.Index).Value & "")
                cmd.Parameters.AddWithValue("tamanhoview", linha.Cells(cTamanhoview.Index).Value & "")
                ' A Tag of Nothing marks a row never stored. The id from RETURNING goes into the
                ' Tag, so a later save of the same grid updates the row instead of inserting it
                ' again.
                If linha.Cells(cEan.Index).Tag Is Nothing Then
                    cmd.CommandText = "INSERT INTO sim_fpa02_produto (ficha02_id, referencia, descricao, release, ean, color_id, size_id, corview, tamanhoview) " &
                                      "VALUES (@ficha02_id, @referencia, @descricao, @release, @ean, @color_id, @size_id, @corview, @tamanhoview) RETURNING id"
                    linha.Cells(cEan.Index).Tag = mCInt(cmd.ExecuteScalar())
                Else
                    cmd.CommandText = "UPDATE sim_fpa02_produto SET referencia=@referencia, descricao=@descricao, release=@release, ean=@ean, color_id=@color_id, size_id=@size_id WHERE id=@id"
                    cmd.Parameters.AddWithValue("id", linha.Cells(cEan.Index).Tag)
                    cmd.ExecuteNonQuery()
                End If
                ids.Add(linha.Cells(cEan.Index).Tag)
            End Using
        Next
        ' With stored rows 10, 11 and 12 and a grid keeping 10 and 12, row 11 is deleted. An empty
        ' ids array deletes every row of the sheet.
        Using cmd As New NpgsqlCommand("DELETE FROM sim_fpa02_produto WHERE ficha02_id=@id AND id <> ALL(@ids)", conn)
            cmd.Parameters.AddWithValue("id", idEldalor2)
            cmd.Parameters.AddWithValue("ids", ids.ToArray())
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' One product row per SKU of the sheet that has none yet (possuiprodutogerado false), with the
    ''' header's data, then marks those SKUs. Runs on the caller's open connection.
    ''' </summary>
    Private Sub gerarProduct(cnn As NpgsqlConnection)
        ' The INSERT runs before the UPDATE, so it reads only the unmarked SKUs. Marking them
        ' keeps a later approval from creating duplicates. An empty SKU description or release
        ' falls back to the header's, and a NULL type, department or collection becomes 0.
        Using cmd As New NpgsqlCommand("INSERT INTO product (licensed_id, reference, description, ean, color_id, size_id, category_id, subcategory_id, type_id, department_id, collection_id, measureunit_id, ncm, ipialiquot, releasemkt) " &
                                       "SELECT h.licensed_id, f.referencia, COALESCE(NULLIF(f.descricao, ''), h.descricao), f.ean, f.color_id, f.size_id, h.category_id, h.subcategory_id, COALESCE(h.type_id, 0), COALESCE(h.department_id, 0), " &
                                       "COALESCE(h.collection_id, 0), h.measureunit_id, h.ncm, h.ipi, COALESCE(NULLIF(f.release, ''), h.release) " &
                                       "FROM sim_fpa02_produto f JOIN sim_ficha_analise_produto_02 h ON h.id=f.ficha02_id WHERE f.ficha02_id=@id AND NOT f.possuiprodutogerado; " &
                                       "UPDATE sim_fpa02_produto SET possuiprodutogerado='t' WHERE ficha02_id=@id AND NOT possuiprodutogerado", cnn)
            cmd.Parameters.AddWithValue("id", idEldalor2)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' "Finalizar Inclusão": saves the sheet in inclusion (phase 7) as finished, with its products
    ''' and its images published.
    ''' </summary>
    Private Sub btnInclusao_Click(sender As Object, e As EventArgs) Handles btnInclusao.Click
        ' sender.name is read late-bound and gives "btnInclusao", which salvarEldalor maps to
        ' phase 4 and funcao INCLUSAO.
        botaoSalvar = sender.name
        salvarEldalor()
    End Sub

    ''' <summary>The id of the combo's chosen item, 0 when nothing is chosen.</summary>
    Private Function idSelecionado(cbx As ComboBox) As Integer
        ' Typed text that matches no item leaves SelectedItem as something other than MeuItemData,
        ' which yields 0.
        If cbx.Text = "" Or Not TypeOf cbx.SelectedItem Is MeuItemData Then Return 0
        Return mCInt(DirectCast(cbx.SelectedItem, MeuItemData).Valor)
    End Function

    ''' <summary>The id of a combo's item or of a grid cell's MeuItemData, NULL for none.</summary>
    Private Function idOuNulo(valor As Object) As Object
        ' Accepts a ComboBox or a grid cell's MeuItemData. Anything else, including Nothing, gives
        ' 0. Ids of 0 or below are stored as NULL.
        Dim id As Integer = If(TypeOf valor Is ComboBox, idSelecionado(valor), If(TypeOf valor Is MeuItemData, mCInt(valor.Valor), 0))
        Return If(id > 0, CObj(id), DBNull.Value)
    End Function

    Private Function numeroOuNulo(texto As String) As Object
        ' Empty or non-numeric text is stored as NULL instead of failing the save.
        Return If(IsNumeric(texto), CObj(CDec(texto)), DBNull.Value)
    End Function

    ''' <summary>A picker shown blank (custom format " ") holds no date.</summary>
    Private Function dataOuNula(dtp As DateTimePicker) As Object
        ' Only the date part is stored; the picker's time of day is dropped.
        Return If(dtp.Text.Trim() = "", DBNull.Value, CObj(dtp.Value.Date))
    End Function

    ''' <summary>The ""/SIM/NAO combos as boolean, NULL when unanswered.</summary>
    Private Function valorSimNao(cbx As ComboBox) As Object
        ' The comparison is exact, so any text other than "SIM" or "NAO" is stored as NULL.
        Return If(cbx.Text = "SIM", CObj(True), If(cbx.Text = "NAO", CObj(False), DBNull.Value))
    End Function
End Class
