Imports Npgsql

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the licensee's rules for the sheet (images per colour, minimum sell-in and sell-out
    ''' prices) and shows its name.
    ''' </summary>
    Private Sub getImgMinima()
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using cmd As New NpgsqlCommand("SELECT name, eldalor_imagens_por_cor, eldalor_minimo_sell_in, eldalor_minimo_sell_out FROM licensed WHERE id=@id", conn)
                cmd.Parameters.AddWithValue("@id", licensed_id)
                Using dr As IDataReader = cmd.ExecuteReader
                    While dr.Read
                        txtLicenciado.Text = dr("name") & ""
                        imagensPorCor = mCInt(dr("eldalor_imagens_por_cor"))
                        minimoSellIn = mCDec(dr("eldalor_minimo_sell_in"))
                        minimoSellOut = mCDec(dr("eldalor_minimo_sell_out"))
                    End While
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Lists, as strings, the licensee's approved ELDALOR 1 sheets (fase 4, status 2) that may be
    ''' linked, and reads whether the link is mandatory.
    ''' </summary>
    Private Sub getFaps1()
        cbxEldalor1.Items.Clear()
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using cmd As New NpgsqlCommand("SELECT id FROM sim_ficha_analise_produto_01 WHERE licensed_id=@id AND fase=4 AND status=2 ORDER BY id", conn)
                cmd.Parameters.AddWithValue("@id", licensed_id)
                Using dr As IDataReader = cmd.ExecuteReader
                    While dr.Read
                        cbxEldalor1.Items.Add(dr("id") & "")
                    End While
                End Using
            End Using

            Using cmd As New NpgsqlCommand("SELECT eldalor1_obrigatoria FROM licensed WHERE id=@id", conn)
                cmd.Parameters.AddWithValue("@id", licensed_id)
                eldalor1Obrigatoria = setaCheckBox(cmd.ExecuteScalar() & "")
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' An empty field is marked with the form's error colour. The reference also names the image
    ''' files, so referenciaSelecionada follows it, except in a grouped sheet, where the selected
    ''' colour tile sets it.
    ''' </summary>
    Private Sub txtReferencia_TextChanged(sender As Object, e As EventArgs) Handles txtReferencia.TextChanged, cbxEldalor1.TextChanged,
            cbxOrigem.TextChanged, txtPeso.TextChanged, txtComprimento.TextChanged, txtLargura.TextChanged, txtAltura.TextChanged,
            txtCategoriaView.TextChanged, txtSubCategoriaView.TextChanged, txtTipoView.TextChanged, txtDepartamentoView.TextChanged, txtUnidadeView.TextChanged,
            txtColecaoView.TextChanged, txtDivisaoView.TextChanged, txtFuncionalidadeView.TextChanged, txtLinhaView.TextChanged, txtGarantiaView.TextChanged,
            cbxCategoria.TextChanged, cbxSubCategoria.TextChanged, cbxTipo.TextChanged, cbxDepartamento.TextChanged, cbxUnidade.TextChanged,
            cbxColecao.TextChanged, cbxDivisao.TextChanged, cbxFuncionalidade.TextChanged, cbxLinha.TextChanged, cbxGarantia.TextChanged,
            txtPrecoSellIn.TextChanged, txtPrecoSellOut.TextChanged, txtNCM.TextChanged, txtIPI.TextChanged,
            txtDescricao.TextChanged, txtCaracteristicas.TextChanged, txtRelease.TextChanged
        Dim campo As Control = CType(sender, Control)

        If campo.Text = "" Then
            campo.BackColor = Color.FromArgb(255, 193, 179)
        Else
            campo.BackColor = SystemColors.Window
        End If

        If campo Is txtReferencia And Not isAgrupada Then
            referenciaSelecionada = UCase(Trim(txtReferencia.Text))
        End If
    End Sub

    ''' <summary>
    ''' Fills the form with sheet idEldalor2, then shows the buttons its phase and the user's rights
    ''' allow and locks what the phase locks. It runs again after "Solicitar Alteração".
    ''' </summary>
    Private Sub carregaELDALOR()
        ' On the second call the licensee's extra-information tab is already set up, and only the
        ' category one is rebuilt (carregaInfAdicionais removes its tab by position).
        Dim recarga As Boolean = txtIDEldalor2.Text <> ""
        Dim alterarFinalizada As Integer = 0

        strSQL = "SELECT p.*, l.name AS licenciado," & vbCrLf
        strSQL &= "(SELECT name FROM subcategory WHERE id=p.subcategory_id) AS subcategoria," & vbCrLf
        strSQL &= "(SELECT name FROM type WHERE id=p.type_id) AS tipo" & vbCrLf
        strSQL &= "FROM sim_ficha_analise_produto_02 p LEFT JOIN licensed l ON l.id=p.licensed_id" & vbCrLf
        strSQL &= "WHERE p.id=@id"

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using cmd As New NpgsqlCommand(strSQL, conn)
                cmd.Parameters.AddWithValue("@id", idEldalor2)
                Using dr As IDataReader = cmd.ExecuteReader
                    While dr.Read
                        txtIDEldalor2.Text = dr("id") & ""
                        txtLicenciado.Text = dr("licenciado") & ""
                        cbxEldalor1.Text = dr("ficha01_id") & ""
                        faseEldalor = mCInt(dr("fase"))
                        ' Each phase item sits at index fase - 1.
                        cbxFase.SelectedIndex = faseEldalor - 1
                        alterarFinalizada = mCInt(dr("alterar_finalizada"))

                        txtReferencia.Text = dr("referencia") & ""
                        txtDescricao.Text = dr("descricao") & ""
                        txtRelease.Text = dr("release") & ""
                        txtCaracteristicas.Text = dr("caracteristicas_produto") & ""
                        txtNCM.Text = dr("ncm") & ""
                        txtIPI.Text = dr("ipi") & ""
                        txtPrecoSellIn.Text = dr("preco_sell_in") & ""
                        txtPrecoSellOut.Text = dr("preco_sell_out") & ""
                        cbxOrigem.Text = dr("origem") & ""
                        txtAltura.Text = dr("altura") & ""
                        txtLargura.Text = dr("largura") & ""
                        txtComprimento.Text = dr("comprimento") & ""
                        txtPeso.Text = dr("peso") & ""

                        ' A NULL date keeps the blank format set by inicializaFormulario.
                        If Not IsDBNull(dr("data_desenvolvimento")) Then
                            dtpDesenvolvimento.Value = dr("data_desenvolvimento")
                            dtpDesenvolvimento.Format = DateTimePickerFormat.Short
                        End If
                        If Not IsDBNull(dr("data_lancamento")) Then
                            dtpLancamento.Value = dr("data_lancamento")
                            dtpLancamento.Format = DateTimePickerFormat.Short
                        End If

                        selecionaItem(cbxCategoria, dr("category_id"))
                        catId = mCInt(dr("category_id"))
                        subId = mCInt(dr("subcategory_id"))
                        ' Subcategories and types are loaded for the selection above and chosen by name.
                        If cbxCategoria.SelectedItem IsNot Nothing Then carregaSubCategoria(dr("subcategoria") & "")
                        If cbxSubCategoria.SelectedItem IsNot Nothing Then carregaTipo(dr("tipo") & "")
                        selecionaItem(cbxDepartamento, dr("department_id"))
                        selecionaItem(cbxUnidade, dr("measureunit_id"))
                        selecionaItem(cbxColecao, dr("collection_id"))
                        selecionaItem(cbxFuncionalidade, dr("funcionalidade_id"))
                        selecionaItem(cbxLinha, dr("linha_id"))
                        selecionaItem(cbxDivisao, dr("division_id"))
                        selecionaItem(cbxGarantia, dr("garantia_id"))

                        ' The raw ERP values are shown only when the sheet has them.
                        For Each nome As String In {"Categoria", "SubCategoria", "Tipo", "Departamento", "Unidade", "Colecao", "Divisao", "Funcionalidade", "Linha", "Garantia"}
                            tpgDados.Controls("txt" & nome & "View").Text = dr(LCase(nome) & "view") & ""
                            tpgDados.Controls("txt" & nome & "View").Visible = dr(LCase(nome) & "view") & "" <> ""
                            tpgDados.Controls("lbl" & nome & "View").Visible = dr(LCase(nome) & "view") & "" <> ""
                        Next

                        ' The texts go in before the combos get their items: the loaders keep them.
                        For i As Integer = 1 To 8
                            tpgInfAdicionais.Controls("cbxInfAdicional" & i).Text = dr("inf_complementar_" & i) & ""
                            tpgInfAdicionaisCat.Controls("cbxInfAdicionalCat" & i).Text = dr("inf_complementar_cat_" & i) & ""
                        Next

                        txtPalavrasChave.Text = dr("palavras_chave") & ""
                        txtNomeComplementar.Text = dr("nome_complemento") & ""
                        txtDescricaoProdutoAnuncio.Text = dr("descricao_produto_anuncio") & ""

                        cbxAprovadoAnalise.SelectedItem = simNao(dr("aprovado_analise"))
                        cbxExclusivoLicenciado.SelectedItem = simNao(dr("exclusivo_licenciado"))
                        txtObsAnalise.Text = dr("obs_analise") & ""
                        chkExpositor.Checked = setaCheckBox(dr("aprovacao_expositor") & "")
                        chkEmbalagem.Checked = setaCheckBox(dr("aprovacao_embalagem") & "")
                        chkProgramacaoVisual.Checked = setaCheckBox(dr("aprovacao_programacao_visual") & "")
                        chkModelo.Checked = setaCheckBox(dr("aprovacao_modelo") & "")
                        cbxModelo.SelectedItem = simNao(dr("modelo_confere"))
                        cbxProgVisualDesenv.SelectedItem = simNao(dr("prog_visual_desenv"))
                        txtObsDesenvolvimento.Text = dr("obs_desenvolvimento") & ""
                        cbxProgVisualMkt.SelectedItem = simNao(dr("prog_visual_mkt"))
                        txtObsMarketing.Text = dr("obs_marketing") & ""
                        cbxEspecificoFranquias.SelectedItem = simNao(dr("especifico_franquias"))
                        txtObsComercial.Text = dr("obs_comercial") & ""
                        cbxMkpNome.SelectedItem = simNao(dr("mkp_nome"))
                        cbxMkpDescricao.SelectedItem = simNao(dr("mkp_descricao"))
                        cbxMkpCaracteristica.SelectedItem = simNao(dr("mkp_caracteristica"))
                        cbxMkpImagens.SelectedItem = simNao(dr("mkp_imagens"))
                        cbxMkpDimensoes.SelectedItem = simNao(dr("mkp_dimensoes"))
                        txtMkpObservacao.Text = dr("mkp_observacao") & ""
                    End While
                End Using
            End Using
        End Using

        carregaSKUs()
        If recarga Then
            carregaInfAdicionaisCategoria(True)
        Else
            carregaInfAdicionais(True)
        End If
        atualizaClassificacao()
        getVitrineCamposAdicionais()

        ' Conferência: one row per sector that left an observation.
        dtgConferencia.Rows.Clear()
        If txtObsAnalise.Text <> "" Then adicionaConferencia("ANALISE", cbxAprovadoAnalise.Text, txtObsAnalise.Text)
        If txtObsDesenvolvimento.Text <> "" Then adicionaConferencia("DESENVOLVIMENTO", cbxModelo.Text, txtObsDesenvolvimento.Text)
        If txtObsMarketing.Text <> "" Then adicionaConferencia("MARKETING", cbxProgVisualMkt.Text, txtObsMarketing.Text)
        If txtObsComercial.Text <> "" Then adicionaConferencia("COMERCIAL", cbxEspecificoFranquias.Text, txtObsComercial.Text)
        If txtMkpObservacao.Text <> "" Then adicionaConferencia("MARKETPLACE", "", txtMkpObservacao.Text)

        ' btnExcluir has no handler and stays hidden.
        Select Case faseEldalor
            Case 1, 5
                btnSalvarEldalor.Visible = True
                btnEnviarAnalise.Visible = True
            Case 2
                btnSalvarEldalor.Visible = permissaoAnalise Or permissaoDesenv Or permissaoMkt Or permissaoComercial
                btnEnviarAprovacao.Visible = permissaoAnalise
                btnEnviarCorrecao.Visible = permissaoAnalise
                btnReprovar.Visible = permissaoAnalise
            Case 3
                btnAprovar.Visible = permissaoAnalise
                btnEnviarCorrecao.Visible = permissaoAnalise
                btnReprovar.Visible = permissaoAnalise
            Case 4
                btnSolicitarAlteracao.Visible = alterarFinalizada = 0
                btnForcarSim.Visible = permissaoAnalise
                btnFotosVTEX.Visible = permissaoAnalise
            Case 7
                btnForcarIntegracaoProdutos.Visible = permissaoAnalise
                btnInclusao.Visible = permissaoAnalise
        End Select

        ' In analysis each sector answers its own page.
        If faseEldalor = 2 Then
            If permissaoAnalise Then liberaSetor(tpgAnalise) : liberaSetor(TabPage1)
            If permissaoDesenv Then liberaSetor(tpgDesenvolvimento)
            If permissaoMkt Then liberaSetor(tpgMarketing)
            If permissaoComercial Then liberaSetor(tpgComercial)
        End If

        If faseEldalor = 1 Or faseEldalor = 5 Then
            txtReferencia.Enabled = Not isAgrupada
            If faseEldalor = 5 Then carregaCorrecoes()
        Else
            ' Phase 7 still fixes SKU rows (carregaSKUs leaves them editable).
            bloqueiaCampos(faseEldalor = 7)
            ' Analysts may still replace images and send them with "Fotos FTP".
            If Not permissaoAnalise Then bloqueiaImagens()
        End If

        ' A finalised sheet takes new SKUs too (btnAdicionarSKU_Click, then phase 7 on saving).
        If faseEldalor = 1 Or faseEldalor = 4 Or faseEldalor = 5 Then
            txtEan.ReadOnly = False
            txtDescricaoSKU.ReadOnly = False
            txtReleaseSKU.ReadOnly = False
            cbxCor.Enabled = True
            cbxTamanho.Enabled = True
        End If

        ' A finalised sheet's images are in the final folder.
        If faseEldalor = 4 Then funcao = "CARREGA FINALIZADA"
    End Sub

    ''' <summary>
    ''' Fills height, width, length and weight that are still empty with the defaults for the chosen
    ''' category, subcategory, type and division. Nothing is done until a category is chosen.
    ''' </summary>
    Private Sub getDimensoes()
        If cbxCategoria.SelectedItem Is Nothing Then Exit Sub

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using cmd As New NpgsqlCommand
                cmd.Connection = conn
                strSQL = "SELECT altura, largura, comprimento, peso FROM eldalor_dimensoes_padrao WHERE category_id=@category_id" & vbCrLf
                cmd.Parameters.AddWithValue("@category_id", mCInt(DirectCast(cbxCategoria.SelectedItem, MeuItemData).Valor))

                ' As in getVitrineCamposAdicionais, an unselected level matches only rows stored with
                ' NULL at that level.
                If cbxSubCategoria.SelectedItem IsNot Nothing Then
                    strSQL &= " AND subcategory_id=@subcategory_id" & vbCrLf
                    cmd.Parameters.AddWithValue("@subcategory_id", mCInt(DirectCast(cbxSubCategoria.SelectedItem, MeuItemData).Valor))
                Else
                    strSQL &= " AND subcategory_id IS NULL" & vbCrLf
                End If

                If cbxTipo.SelectedItem IsNot Nothing Then
                    strSQL &= " AND type_id=@type_id" & vbCrLf
                    cmd.Parameters.AddWithValue("@type_id", mCInt(DirectCast(cbxTipo.SelectedItem, MeuItemData).Valor))
                Else
                    strSQL &= " AND type_id IS NULL" & vbCrLf
                End If

                If cbxDivisao.SelectedItem IsNot Nothing Then
                    strSQL &= " AND division_id=@division_id" & vbCrLf
                    cmd.Parameters.AddWithValue("@division_id", mCInt(DirectCast(cbxDivisao.SelectedItem, MeuItemData).Valor))
                Else
                    strSQL &= " AND division_id IS NULL" & vbCrLf
                End If
                cmd.CommandText = strSQL

                Using dr As IDataReader = cmd.ExecuteReader
                    While dr.Read
                        If txtAltura.Text = "" Then txtAltura.Text = dr("altura") & ""
                        If txtLargura.Text = "" Then txtLargura.Text = dr("largura") & ""
                        If txtComprimento.Text = "" Then txtComprimento.Text = dr("comprimento") & ""
                        If txtPeso.Text = "" Then txtPeso.Text = dr("peso") & ""
                    End While
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Selects the combo item whose id is valor; an id not in the list leaves the combo empty.
    ''' </summary>
    Private Sub selecionaItem(cbx As ComboBox, valor As Object)
        For Each item As MeuItemData In cbx.Items
            If mCInt(valor) > 0 And mCInt(item.Valor) = mCInt(valor) Then cbx.SelectedItem = item
        Next
    End Sub

    ''' <summary>
    ''' The yes/no combos' item for a boolean column: NULL is the empty (unanswered) item.
    ''' </summary>
    Private Function simNao(valor As Object) As String
        If IsDBNull(valor) Then Return ""
        Return If(CBool(valor), "SIM", "NAO")
    End Function

    ''' <summary>
    ''' Unlocks the combos, check boxes and observation boxes of one analysis page.
    ''' </summary>
    Private Sub liberaSetor(pagina As Control)
        For Each c As Control In pagina.Controls
            c.Enabled = True
            If TypeOf c Is TextBox Then CType(c, TextBox).ReadOnly = False
        Next
    End Sub

    ''' <summary>
    ''' The SKU grid's colour before an edit, read by dtgSKUs_CellEndEdit to rename its images.
    ''' </summary>
    Private Sub dtgSKUs_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgSKUs.CellBeginEdit
        If e.ColumnIndex = cCor.Index Then
            corAnteriorEdicao = dtgSKUs.Item(cCor.Index, e.RowIndex).Value
        End If
    End Sub

    ''' <summary>
    ''' An edited colour or size cell keeps its MeuItemData, which the grid's readers cast to: the
    ''' chosen text is mapped back to the cell's item (Mono's grid hands back the text).
    ''' </summary>
    Private Sub dtgSKUs_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dtgSKUs.CellValueChanged
        If e.RowIndex >= 0 And (e.ColumnIndex = cCor.Index Or e.ColumnIndex = cTamanho.Index) Then
            Dim celula As DataGridViewComboBoxCell = dtgSKUs.Item(e.ColumnIndex, e.RowIndex)
            If TypeOf celula.Value Is String Then
                For Each item As MeuItemData In celula.Items
                    If item.Descricao = celula.Value Then
                        celula.Value = item
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The remove column (shown for new sheets) takes its row out of the grid.
    ''' </summary>
    Private Sub dtgSKUs_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgSKUs.CellClick
        If e.RowIndex >= 0 And e.ColumnIndex = cRemover.Index And dtgSKUs.Columns(cRemover.Index).Visible Then
            dtgSKUs.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub
End Class
