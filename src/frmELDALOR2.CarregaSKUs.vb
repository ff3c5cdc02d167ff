' Loads data for one record of this form from PostgreSQL into its controls: the requested
' corrections, the SKU grid, extra listing fields for the chosen category and the per-licensee
' extra-information slots. Each method builds its SQL in the shared strSQL field, opens its own
' connection and reads rows through getReader. The SKU load also switches the form into a grouped
' mode when the rows carry more than one reference, and that mode decides which per-SKU controls
' stay visible.
Imports Npgsql

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    Public Sub carregaCorrecoes()

        ' Collects one line per selected correction; with the left join a name may be null, and
        ' appending "" turns it into an empty line instead of failing.
        Dim strCorrecoes As String = ""

        strSQL = "SELECT c.name FROM eldalor_correcoes_selecionadas f left join eldalor_correcoes c ON f.correcao_id=c.id WHERE f.fpa02_id=" & Me.idEldalor2

        Using mConn As NpgsqlConnection = GetConnection()
            mConn.Open()
            Using myReader As IDataReader = getReader(mConn, strSQL)

                While myReader.Read

                    strCorrecoes = strCorrecoes & " - " & myReader("name") & "" & vbCrLf & vbCrLf

                End While


            End Using
        End Using

        ' With no rows the text stays empty, so no message box appears at all.
        If strCorrecoes <> "" Then
            MsgBox("Correções Solicitadas:" & vbCrLf & vbCrLf & strCorrecoes, vbInformation, "Correções")
        End If
    End Sub

    Public Sub adicionaConferencia(setor As String, status As String, observacao As String)
        ' The new row is addressed as RowCount - 1, so the three values go into the last row of
        ' the grid.
        Me.dtgConferencia.Rows.Add()
        Me.dtgConferencia.Item(cSetor.Index, Me.dtgConferencia.RowCount - 1).Value = setor
        Me.dtgConferencia.Item(cStatus.Index, Me.dtgConferencia.RowCount - 1).Value = status
        Me.dtgConferencia.Item(cObservacao.Index, Me.dtgConferencia.RowCount - 1).Value = observacao
    End Sub

    Public Sub getVitrineCamposAdicionais()

        ' Without a category nothing is queried and the text boxes are left as they are.
        If cbxCategoria.SelectedItem IsNot Nothing Then

            strSQL = "SELECT palavras_chave, nome_complemento, descricao_produto_anuncio FROM vitrine_campos_adicionais WHERE category_id=" & DirectCast(Me.cbxCategoria.SelectedItem, MeuItemData).Valor & vbCrLf

            ' A missing subcategory or type is matched as IS NULL, not skipped, so a category-only
            ' selection finds only rows that also have no subcategory and no type.
            If cbxSubCategoria.SelectedItem IsNot Nothing Then
                strSQL = strSQL & " AND subcategory_id=" & DirectCast(Me.cbxSubCategoria.SelectedItem, MeuItemData).Valor & vbCrLf
            Else
                strSQL = strSQL & " AND subcategory_id IS NULL" & vbCrLf
            End If

            If cbxTipo.SelectedItem IsNot Nothing Then
                strSQL = strSQL & " AND type_id=" & DirectCast(Me.cbxTipo.SelectedItem, MeuItemData).Valor & vbCrLf
            Else
                strSQL = strSQL & " AND type_id IS NULL" & vbCrLf
            End If


            Using mConn As NpgsqlConnection = GetConnection()
                mConn.Open()
                Using myReader As IDataReader = getReader(mConn, strSQL)

                    While myReader.Read

                        ' A box is filled only while it is still empty, so text already there is
                        ' kept. With several rows, each box takes the first non-empty value in
                        ' reader order.
                        If Me.txtPalavrasChave.Text = "" Then Me.txtPalavrasChave.Text = myReader("palavras_chave") & ""

                        If Me.txtNomeComplementar.Text = "" Then Me.txtNomeComplementar.Text = myReader("nome_complemento") & ""

                        If Me.txtDescricaoProdutoAnuncio.Text = "" Then Me.txtDescricaoProdutoAnuncio.Text = myReader("descricao_produto_anuncio") & ""

                    End While

                    myReader.Close()

                End Using
            End Using
        End If

    End Sub

    Public Sub carregaSKUs()

        Using mConn As NpgsqlConnection = GetConnection()
            mConn.Open()

            ' The grid is cleared before reading, so calling this again replaces the rows rather
            ' than adding to them.
            Me.dtgSKUs.Rows.Clear()

            strSQL = "SELECT f.id, ean, f.color_id, c.sim_corgalrovio, f.size_id, s.name, referencia, f.descricao, f.release, f.corview, f.tamanhoview, possuiprodutogerado" & vbCrLf
            strSQL = strSQL & "FROM sim_fpa02_produto f " & vbCrLf
            strSQL = strSQL & "LEFT JOIN color c " & vbCrLf
            strSQL = strSQL & "ON c.id=f.color_id " & vbCrLf
            strSQL = strSQL & "LEFT JOIN size s " & vbCrLf
            strSQL = strSQL & "ON s.id=f.size_id " & vbCrLf
            strSQL = strSQL & "WHERE f.ficha02_id=" & idEldalor2 & vbCrLf
            ' Sorting by reference first puts all SKUs of one reference next to each other; the
            ' grouping check below only compares each row with the first reference read.
            strSQL = strSQL & "ORDER BY referencia, c.sim_corgalrovio, s.name" & vbCrLf

            Using myReader As IDataReader = getReader(mConn, strSQL)

                Dim primeiraRef As String = ""

                While myReader.Read

                    ' If the first reference is empty, primeiraRef stays empty and is taken from
                    ' the next row instead.
                    If primeiraRef = "" Then
                        primeiraRef = UCase(myReader("referencia") & "")
                    End If

                    ' The comparison ignores case, so "ab1" and "AB1" count as one reference,
                    ' while "AB1" followed by "AB2" switches to grouped mode. isAgrupada is only
                    ' ever set to True here.
                    If primeiraRef <> UCase(myReader("referencia") & "") Then
                        Me.isAgrupada = True

                        Me.txtReferencia.Enabled = False
                        Me.txtDescricao.Enabled = False
                        Me.txtRelease.Enabled = False
                        Me.txtReferenciaSKU.Enabled = True
                        Me.txtReferenciaSKU.ReadOnly = False

                        txtReferencia.Text = "ELDALOR AGRUPADA"
                        txtDescricao.Text = "ELDALOR AGRUPADA" & vbCrLf & "Verificar descrições por SKU"
                        txtRelease.Text = "ELDALOR AGRUPADA" & vbCrLf & "Verificar release por SKU"

                        Me.txtReferencia.BackColor = Color.LightYellow
                        Me.txtDescricao.BackColor = Color.LightYellow
                        Me.txtRelease.BackColor = Color.LightYellow

                    End If

                    ' After the loop this holds the reference of the last row read.
                    Me.referenciaSelecionada = UCase(myReader("referencia") & "")

                    Me.dtgSKUs.Rows.Add()

                    Dim cor As DataGridViewComboBoxCell = Me.dtgSKUs.Item(cCor.Index, Me.dtgSKUs.RowCount - 1)

                    ' Each row's colour cell gets its own copy of the form's colour list, and the
                    ' entry whose Descricao equals the colour name is selected.
                    For Each z As MeuItemData In Me.cbxCor.Items
                        cor.Items.Add(z)
                        If z.Descricao = myReader("sim_corgalrovio") & "" Then cor.Value = z
                    Next

                    ' When the colour name matches no list entry, an item built from color_id and
                    ' that name is added to this cell only, so the cell still shows the stored
                    ' colour.
                    If IsNothing(cor.Value) Then

                        cor.Items.Add(New MeuItemData(mCInt(myReader("color_id")), myReader("sim_corgalrovio") & ""))
                        cor.Value = cor.Items(cor.Items.Count - 1)

                    End If

                    ' An empty colour description marks the corview cell in salmon.
                    If TypeOf cor.Value Is MeuItemData AndAlso CType(cor.Value, MeuItemData).Descricao = "" Then
                        Me.dtgSKUs.Item(cCorview.Index, Me.dtgSKUs.RowCount - 1).Style.BackColor = Color.FromArgb(255, 193, 179)
                    End If


                    Dim tamanho As DataGridViewComboBoxCell = Me.dtgSKUs.Item(cTamanho.Index, Me.dtgSKUs.RowCount - 1)

                    ' Sizes get no fallback item: a size name missing from cbxTamanho leaves the
                    ' cell without a value, and the highlight check below then does nothing
                    ' because the value is not a MeuItemData.
                    For Each z As MeuItemData In Me.cbxTamanho.Items
                        tamanho.Items.Add(z)
                        If z.Descricao = myReader("name") & "" Then tamanho.Value = z
                    Next

                    If TypeOf tamanho.Value Is MeuItemData AndAlso CType(tamanho.Value, MeuItemData).Descricao = "" Then
                        Me.dtgSKUs.Item(cTamanhoview.Index, Me.dtgSKUs.RowCount - 1).Style.BackColor = Color.FromArgb(255, 193, 179)
                    End If

                    Me.dtgSKUs.Item(cEan.Index, Me.dtgSKUs.RowCount - 1).Value = myReader("ean") & ""
                    ' The EAN is checked against its own length, so the check judges the digits
                    ' rather than a fixed size; a failing EAN is shown in salmon.
                    If Not validaEan(myReader("ean") & "", ((myReader("ean") & "").ToString.Length)) Then
                        Me.dtgSKUs.Item(cEan.Index, Me.dtgSKUs.RowCount - 1).Style.BackColor = Color.FromArgb(255, 193, 179)
                    End If

                    ' The sim_fpa02_produto id of the row is kept in the EAN cell's Tag, not in a
                    ' visible column.
                    Me.dtgSKUs.Item(cEan.Index, Me.dtgSKUs.RowCount - 1).Tag = mCInt(myReader("id"))

                    Me.dtgSKUs.Item(cReferencia.Index, Me.dtgSKUs.RowCount - 1).Value = UCase(myReader("referencia") & "")
                    Me.dtgSKUs.Item(cDescricao.Index, Me.dtgSKUs.RowCount - 1).Value = formataMaisculaInicioFrases(myReader("descricao") & "")
                    Me.dtgSKUs.Item(cRelease.Index, Me.dtgSKUs.RowCount - 1).Value = formataMaisculaInicioFrases(myReader("release") & "")
                    Me.dtgSKUs.Item(cCorview.Index, Me.dtgSKUs.RowCount - 1).Value = myReader("corview") & ""
                    Me.dtgSKUs.Item(cTamanhoview.Index, Me.dtgSKUs.RowCount - 1).Value = myReader("tamanhoview") & ""

                    ' Every row starts grey; only phase 7 can override that below.
                    Me.dtgSKUs.Rows(Me.dtgSKUs.RowCount - 1).DefaultCellStyle.BackColor = Color.FromArgb(234, 234, 234)

                    If faseEldalor = 7 Then
                        ' A boolean column read through & "" yields "False", and a null yields "",
                        ' so both mark in khaki a phase 7 SKU with no generated product.
                        If myReader("possuiprodutogerado") & "" = "False" Or myReader("possuiprodutogerado") & "" = "" Then
                            Me.dtgSKUs.Rows(Me.dtgSKUs.RowCount - 1).DefaultCellStyle.BackColor = Color.Khaki
                        End If
                    End If

                    ' Rows can be edited only in phases 1, 5 and 7.
                    If Me.faseEldalor <> 1 And Me.faseEldalor <> 5 And Me.faseEldalor <> 7 Then
                        Me.dtgSKUs.Rows(Me.dtgSKUs.RowCount - 1).ReadOnly = True
                    End If
                End While

                myReader.Close()

            End Using

        End Using

        ' Description and release per SKU only matter when references differ, so a
        ' single-reference record hides those columns and their edit controls.
        If Not isAgrupada Then

            Me.dtgSKUs.Columns(cDescricao.Index).Visible = False
            Me.dtgSKUs.Columns(cRelease.Index).Visible = False
            Me.txtDescricaoSKU.Visible = False
            Me.lblDescricaoSKU.Visible = False
            Me.lblReleaseSKU.Visible = False
            Me.txtReleaseSKU.Visible = False

        End If

    End Sub

    Public Sub carregaInfAdicionais(Optional ByVal isLoading As Boolean = False)

        ' Holds the return value of the most recent mostraInfAdicional call, not a combination of
        ' all calls; it decides below whether the tab is kept.
        Dim informacoesAdicionais As Boolean = False

        Me.strSQL = "SELECT inf_complementar_1,inf_complementar_2,inf_complementar_3,inf_complementar_4,inf_complementar_5,inf_complementar_6,inf_complementar_7,inf_complementar_8 " & vbCrLf
        Me.strSQL = Me.strSQL & "FROM eldalor_inf_complementar " & vbCrLf
        Me.strSQL = Me.strSQL & "WHERE licensed_id = " & Me.licensed_id

        Dim informacoes As New List(Of InformacaoAdicional)

        ' Each slot ties a label and a combo box to the column that holds its caption. Slot n
        ' matches column inf_complementar_n and also the inf_complementar number used for values
        ' below.
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional1, .cbx = Me.cbxInfAdicional1, .coluna = "inf_complementar_1"})
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional2, .cbx = Me.cbxInfAdicional2, .coluna = "inf_complementar_2"})
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional3, .cbx = Me.cbxInfAdicional3, .coluna = "inf_complementar_3"})
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional4, .cbx = Me.cbxInfAdicional4, .coluna = "inf_complementar_4"})
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional5, .cbx = Me.cbxInfAdicional5, .coluna = "inf_complementar_5"})
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional6, .cbx = Me.cbxInfAdicional6, .coluna = "inf_complementar_6"})
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional7, .cbx = Me.cbxInfAdicional7, .coluna = "inf_complementar_7"})
        informacoes.Add(New InformacaoAdicional With {.lbl = Me.lblInfAdicional8, .cbx = Me.cbxInfAdicional8, .coluna = "inf_complementar_8"})

        Using mConn As NpgsqlConnection = GetConnection()
            mConn.Open()
            Using myReader As IDataReader = getReader(mConn, Me.strSQL)
                While myReader.Read

                    'inf adicionais de cada plataforma
                    For Each z In informacoes
                        ' A null column becomes "" through the concatenation, and empty captions
                        ' leave their slot untouched.
                        If "" & myReader(z.coluna) <> "" Then
                            informacoesAdicionais = Me.mostraInfAdicional(z.lbl, z.cbx, "" & myReader(z.coluna))
                        End If
                    Next

                    ' Clearing the list means only the first eldalor_inf_complementar row for the
                    ' licensee sets up the slots.
                    informacoes.Clear()

                End While

                myReader.Close()
            End Using

            ' The second query runs on the same connection after the first reader is closed and
            ' disposed.
            Me.strSQL = "SELECT inf_complementar, valor FROM eldalor_inf_complementar_valores WHERE licensed_id=" & Me.licensed_id
            Using comp As IDataReader = getReader(mConn, Me.strSQL)
                While comp.Read

                    ' Values are routed to combo boxes 1 to 8 by slot number; any other number is
                    ' ignored. Values are added even to slots whose caption was empty.
                    Select Case mCInt(comp("inf_complementar"))
                        Case 1
                            Me.cbxInfAdicional1.Items.Add("" & comp("valor"))
                        Case 2
                            Me.cbxInfAdicional2.Items.Add("" & comp("valor"))
                        Case 3
                            Me.cbxInfAdicional3.Items.Add("" & comp("valor"))
                        Case 4
                            Me.cbxInfAdicional4.Items.Add("" & comp("valor"))
                        Case 5
                            Me.cbxInfAdicional5.Items.Add("" & comp("valor"))
                        Case 6
                            Me.cbxInfAdicional6.Items.Add("" & comp("valor"))
                        Case 7
                            Me.cbxInfAdicional7.Items.Add("" & comp("valor"))
                        Case 8
                            Me.cbxInfAdicional8.Items.Add("" & comp("valor"))
                    End Select

                End While
                comp.Close()
            End Using
        End Using

        ' When the flag stays False, including when no inf_complementar row exists, the tab at
        ' index 2 is removed, so this depends on the tab order of TabControl1.
        If Not informacoesAdicionais Then
            Me.TabControl1.TabPages.RemoveAt(2)
        End If

        ' isLoading is not used here and is only passed on to the category step.
        carregaInfAdicionaisCategoria(isLoading)

    End Sub

End Class
