' Loads the form's lookup combo boxes and its category-specific extra-info tab from PostgreSQL,
' and handles field locking and form keys. carregaCombos and getEntity fill fixed lists filtered
' by licensed_id, carregaSubCategoria refills subcategories for the selected category, and
' carregaInfAdicionaisCategoria builds up to eight label/combo pairs from the catId and subId
' fields. Each loader opens its own connection from ConexaoDB and reuses the form-level strSQL
' field. After the extra-info tab is filled, the combo texts and category indices are stored in
' oldAdditionalInfComboFields, oldCategoryIndex and oldSubCategoryIndex, and
' didAdditionalInfChange later compares the combos against that stored state.
Imports Npgsql

Partial Public Class frmELDALOR2
    Inherits Form

    ''' <summary>
    ''' Sets up the extra-info tab for the current catId and subId. It labels the combos from a
    ''' definition row, fills their choices from a values table and leaves a Categorias in the tab's
    ''' Tag. With isLoading True, each combo keeps the text it held before its items were cleared,
    ''' so a record being loaded keeps its saved values. Otherwise every combo is blanked.
    ''' </summary>
    Public Sub carregaInfAdicionaisCategoria(Optional ByVal isLoading As Boolean = False)

        Dim exibiuInfAdicional As Boolean = False

        ' With catId 0 or below, the tab is removed and the catId > 0 block is skipped, so nothing
        ' is read from the database and the Tag is left as it was.
        If catId <= 0 Then TabControl1.TabPages.Remove(tpgInfAdicionaisCat)

        ' Every label and combo is hidden first so that only the columns given a label text
        ' further down become visible again.
        For Each control As Control In tpgInfAdicionaisCat.Controls
            If TypeOf control Is Label Or TypeOf control Is ComboBox Then control.Visible = False
        Next

        Dim textoCombo As String
        Dim sUsaSubcategoria As String
        Dim sqlCat As String
        Dim categoria As Categorias

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()

            If catId > 0 Then

                ' sUsaSubcategoria holds "True" or "False" as text and is read back with CBool further down.
                ' It is True only when subcategory labels were found, and it chooses whether the
                ' values come from the subcategory or the category table.
                sUsaSubcategoria = CStr(True)

                ' The Tag value starts as category-only, with subcategory_id 0. It gets subId only
                ' when the values come from the subcategory table, and it is zeroed if no label is
                ' shown at all.
                categoria = New Categorias With {
                    .category_id = catId,
                    .subcategory_id = 0
                }

                If subId > 0 Then
                    sqlCat = $"SELECT * FROM eldalor_inf_complementar_subcategoria 
                            WHERE category_id = {catId} AND subcategory_id = {subId}"
                Else
                    sqlCat = $"SELECT * FROM eldalor_inf_complementar_categoria 
                            WHERE category_id = {catId}"
                    sUsaSubcategoria = CStr(False)
                End If

                ' Each combo is rebuilt with a blank first item, so index 0 is always the empty
                ' choice and the loaded values follow it.
                For Each combo As ComboBox In tpgInfAdicionaisCat.Controls.OfType(Of ComboBox)()
                    textoCombo = ""
                    ' The text is read before Items.Clear so that it can be written back on the
                    ' isLoading path, and If(...) turns a Nothing text into "".
                    textoCombo = If(combo.Text, "")
                    combo.Items.Clear()
                    combo.Items.Add("")
                    If isLoading Then

                        combo.Text = textoCombo
                    Else

                        combo.Text = ""

                    End If
                Next

                'adiciona na teb control caso nao exista
                If Not TabControl1.TabPages.Contains(tpgInfAdicionaisCat) Then TabControl1.TabPages.Add(tpgInfAdicionaisCat)

                ' Each entry pairs a label and a combo with their column name inf_complementar_1
                ' to inf_complementar_8 in the definition tables. The loops below walk these eight
                ' pairs for each row read.
                Dim objRaw As InformacaoAdicional
                Dim listaObjInfAdicionais As New List(Of InformacaoAdicional)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat1,
                    .cbx = cbxInfAdicionalCat1,
                    .coluna = "inf_complementar_1"
                }

                listaObjInfAdicionais.Add(objRaw)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat2,
                    .cbx = cbxInfAdicionalCat2,
                    .coluna = "inf_complementar_2"
                }

                listaObjInfAdicionais.Add(objRaw)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat3,
                    .cbx = cbxInfAdicionalCat3,
                    .coluna = "inf_complementar_3"
                }

                listaObjInfAdicionais.Add(objRaw)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat4,
                    .cbx = cbxInfAdicionalCat4,
                    .coluna = "inf_complementar_4"
                }

                listaObjInfAdicionais.Add(objRaw)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat5,
                    .cbx = cbxInfAdicionalCat5,
                    .coluna = "inf_complementar_5"
                }

                listaObjInfAdicionais.Add(objRaw)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat6,
                    .cbx = cbxInfAdicionalCat6,
                    .coluna = "inf_complementar_6"
                }

                listaObjInfAdicionais.Add(objRaw)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat7,
                    .cbx = cbxInfAdicionalCat7,
                    .coluna = "inf_complementar_7"
                }

                listaObjInfAdicionais.Add(objRaw)

                objRaw = New InformacaoAdicional With {
                    .lbl = lblInfAdicionalCat8,
                    .cbx = cbxInfAdicionalCat8,
                    .coluna = "inf_complementar_8"
                }

                listaObjInfAdicionais.Add(objRaw)

                ' "" & dr(column) turns a DBNull into "", so a null column and an empty column are
                ' both skipped and their label and combo stay hidden.
                Using dr As IDataReader = getReader(conn, sqlCat)
                    Do While dr.Read
                        For Each objInfAdicional As InformacaoAdicional In listaObjInfAdicionais
                            ' mostraInfAdicional always returns True, so once any column has a
                            ' label exibiuInfAdicional stays True. With several rows, a later row
                            ' overwrites the label text of an earlier one.
                            If "" & dr(objInfAdicional.coluna) <> "" Then _
                                    exibiuInfAdicional = mostraInfAdicional(objInfAdicional.lbl, objInfAdicional.cbx, "" & dr(objInfAdicional.coluna))
                        Next
                    Loop
                    dr.Close()
                End Using

                ' Fallback: when the subcategory row gives no labels, the category definition is
                ' used instead. sUsaSubcategoria is then set to False, so the values below also come from the
                ' category table and the Tag keeps subcategory_id 0.
                If Not exibiuInfAdicional And subId > 0 Then

                    sqlCat = $"SELECT * FROM eldalor_inf_complementar_categoria 
                            WHERE category_id = {catId}"

                    Using dr As IDataReader = getReader(conn, sqlCat)
                        Do While dr.Read
                            For Each objInfAdicional As InformacaoAdicional In listaObjInfAdicionais
                                If "" & dr(objInfAdicional.coluna) <> "" Then _
                                        exibiuInfAdicional = mostraInfAdicional(objInfAdicional.lbl, objInfAdicional.cbx, "" & dr(objInfAdicional.coluna))
                            Next
                        Loop
                        dr.Close()
                    End Using
                    sUsaSubcategoria = CStr(False)

                End If

                ' Only the category caption is set here. If no category row matches, lblCategory
                ' keeps its previous text and visibility.
                strSQL = $"Select name from category Where id = {catId}"
                Using drX As IDataReader = getReader(conn, strSQL)
                    While drX.Read
                        lblCategory.Text = "Categoria: " + drX("name")
                        lblCategory.Visible = True
                    End While
                End Using

                ' The category values table is the default source. It is replaced below only when
                ' sUsaSubcategoria is still True.
                sqlCat = $"SELECT inf_complementar, valor FROM eldalor_inf_complementar_valores_categoria WHERE category_id = {catId}"

                If CBool(sUsaSubcategoria) Then
                    ' lblSubcategory is updated only on this path. When the category fallback is
                    ' used, it keeps whatever it showed before.
                    strSQL = $"Select name from subcategory Where id = {subId} and category_id = {catId}"
                    Using drX As IDataReader = getReader(conn, strSQL)
                        While drX.Read
                            lblSubcategory.Text = "Subcategoria: " + drX("name")
                            lblSubcategory.Visible = True
                        End While
                    End Using

                    sqlCat = $"SELECT inf_complementar, valor FROM eldalor_inf_complementar_valores_subcategoria WHERE category_id = {catId} AND subcategory_id = {subId}"

                    categoria.subcategory_id = subId

                End If

                Using dcm As IDataReader = getReader(conn, sqlCat)
                    Do While dcm.Read
                        ' The inf_complementar number chooses the target combo. For example, a row
                        ' with inf_complementar 3 appends its valor to cbxInfAdicionalCat3 after
                        ' the blank item. Numbers outside 1 to 8 are ignored, and values are added
                        ' even to combos that stay hidden.
                        Select Case mCInt(dcm("inf_complementar"))
                            Case 1
                                cbxInfAdicionalCat1.Items.Add("" & dcm("valor"))
                            Case 2
                                cbxInfAdicionalCat2.Items.Add("" & dcm("valor"))
                            Case 3
                                cbxInfAdicionalCat3.Items.Add("" & dcm("valor"))
                            Case 4
                                cbxInfAdicionalCat4.Items.Add("" & dcm("valor"))
                            Case 5
                                cbxInfAdicionalCat5.Items.Add("" & dcm("valor"))
                            Case 6
                                cbxInfAdicionalCat6.Items.Add("" & dcm("valor"))
                            Case 7
                                cbxInfAdicionalCat7.Items.Add("" & dcm("valor"))
                            Case 8
                                cbxInfAdicionalCat8.Items.Add("" & dcm("valor"))
                        End Select
                    Loop
                    dcm.Close()
                End Using

                ' Both caches are refreshed only after the combos have their texts and items, so
                ' didAdditionalInfChange compares against the state the user actually sees after
                ' loading.
                updateCategoriesIndexCache()

                updateAdditionalInfCache()

                ' When neither the subcategory nor the category definition gave a label, the Tag
                ' is stored as category 0 and subcategory 0 and the tab is taken off the form.
                If Not exibiuInfAdicional Then
                    categoria.category_id = 0
                    categoria.subcategory_id = 0
                    TabControl1.TabPages.Remove(tpgInfAdicionaisCat)
                End If

                tpgInfAdicionaisCat.Tag = categoria
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Returns True when at least one cached combo's current text differs from the text saved by
    ''' updateAdditionalInfCache. With an empty cache it returns False. It has no As clause, so the
    ''' Boolean comes back typed as Object.
    ''' </summary>
    Private Function didAdditionalInfChange()

        Dim bAdditionalInfChanged As Boolean = False

        For Each objInfAdicional As InformacaoAdicional In oldAdditionalInfComboFields

            If objInfAdicional.cbx.Text <> objInfAdicional.oldText Then

                bAdditionalInfChanged = True

            End If

        Next

        Return bAdditionalInfChanged

    End Function

    ''' <summary>
    ''' Rebuilds the snapshot from every combo on the tab, hidden ones included. The column name
    ''' comes from the combo name's last character, so cbxInfAdicionalCat7 gives inf_complementar_7.
    ''' This relies on each combo name ending in its single-digit index. The lbl field is left empty
    ''' in these entries.
    ''' </summary>
    Private Sub updateAdditionalInfCache()

        oldAdditionalInfComboFields.Clear()

        For Each cx As ComboBox In tpgInfAdicionaisCat.Controls.OfType(Of ComboBox)()
            Dim objRaw As New InformacaoAdicional With {
            .cbx = cx,
            .coluna = "inf_complementar_" & .cbx.Name.Last(),
            .oldText = If(cx.Text, "")
        }
            oldAdditionalInfComboFields.Add(objRaw)
        Next

    End Sub

    ''' <summary>
    ''' Stores the current selections. An index is -1 when the combo has nothing selected.
    ''' </summary>
    Private Sub updateCategoriesIndexCache()

        oldCategoryIndex = cbxCategoria.SelectedIndex
        oldSubCategoryIndex = cbxSubCategoria.SelectedIndex

    End Sub


    ''' <summary>
    ''' Shows one label/combo pair and gives the label the column text followed by a colon, so a
    ''' column value of Cor shows as "Cor:".
    ''' </summary>
    Private Function mostraInfAdicional(lbl As Label, cbx As ComboBox, str As String) As Boolean

        lbl.Text = str & ":"
        lbl.Visible = True
        cbx.Visible = True


        Return True

    End Function

    ''' <summary>
    ''' Fills cbxCor and cbxTamanho, each starting with a blank MeuItemData. Each list holds the
    ''' active colors or sizes linked to licensed_id, plus any already used by product rows of
    ''' idEldalor2 even if they are inactive or unlinked, so an existing record can still display
    ''' its values. GROUP BY removes duplicate rows.
    ''' </summary>
    Public Sub getEntity()

        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            'Cor
            cbxCor.Items.Add(New MeuItemData("", ""))
            strSQL = "SELECT c.id, sim_corgalrovio" & vbNewLine
            strSQL &= " FROM entity_color e" & vbNewLine
            strSQL &= " LEFT JOIN color c" & vbNewLine
            strSQL &= " ON c.id=e.colors_id" & vbNewLine
            ' The parentheses make the filter read as (licensed link AND active) OR (already used
            ' by this record), so the active check does not apply to the second branch.
            strSQL &= " WHERE (e.id=" & licensed_id & vbNewLine
            strSQL &= " AND c.active='t') OR c.id IN (SELECT color_id FROM sim_fpa02_produto WHERE ficha02_id=" & idEldalor2 & ")" & vbNewLine
            strSQL &= " GROUP BY c.id, sim_corgalrovio" & vbNewLine
            strSQL &= " ORDER BY c.sim_corgalrovio" & vbNewLine
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    ' The color id goes through mCInt, and "" & turns a null name into an empty
                    ' display text.
                    cbxCor.Items.Add(New MeuItemData(mCInt(dr("id")), dr("sim_corgalrovio") & ""))
                Loop
                dr.Close()
            End Using
            'Tamanho
            cbxTamanho.Items.Add(New MeuItemData("", ""))
            strSQL = "SELECT s.id, name" & vbNewLine
            strSQL &= " FROM entity_size e" & vbNewLine
            strSQL &= " LEFT JOIN size s" & vbNewLine
            strSQL &= " ON s.id=e.size_id" & vbNewLine
            strSQL &= " WHERE (e.id=" & licensed_id & vbNewLine
            strSQL &= " AND s.active='t') OR s.id IN (SELECT size_id FROM sim_fpa02_produto WHERE ficha02_id=" & idEldalor2 & ")" & vbNewLine
            strSQL &= " GROUP BY s.id, name" & vbNewLine
            strSQL &= " ORDER BY s.name" & vbNewLine
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxTamanho.Items.Add(New MeuItemData(mCInt(dr("id")), dr("name") & ""))
                Loop
                dr.Close()
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Locks the editable controls that are direct children of the form and of four tab pages: text
    ''' boxes and grids become read-only, and combos are disabled. Controls nested inside panels or
    ''' group boxes are not reached. liberaSkus True leaves the SKU tab editable.
    ''' </summary>
    Public Sub bloqueiaCampos(ByVal liberaSkus As Boolean)
        ' Here control is typed as Object, so readonly and enabled are late-bound and resolved at
        ' runtime on whatever control type passed the TypeOf check.
        For Each control In Me.Controls
            If (TypeOf (control) Is TextBox) Or (TypeOf (control) Is DataGridView) Then
                control.readonly = True
            End If
            If TypeOf (control) Is ComboBox Then
                control.enabled = False
            End If
        Next

        For Each control In tpgDados.Controls
            If (TypeOf (control) Is TextBox) Or (TypeOf (control) Is DataGridView) Then
                control.readonly = True
            End If
            If TypeOf (control) Is ComboBox Then
                control.enabled = False
            End If
            ' Date pickers are disabled only on tpgDados. The other loops do not check for
            ' DateTimePicker.
            If TypeOf (control) Is DateTimePicker Then
                control.enabled = False
            End If
        Next

        For Each control In tpgInfAdicionais.Controls
            If (TypeOf (control) Is TextBox) Or (TypeOf (control) Is DataGridView) Then
                control.readonly = True
            End If
            If TypeOf (control) Is ComboBox Then
                control.enabled = False
            End If
        Next

        For Each control In tpgInfAdicionaisCat.Controls
            If (TypeOf (control) Is TextBox) Or (TypeOf (control) Is DataGridView) Then
                control.readonly = True
            End If
            If TypeOf (control) Is ComboBox Then
                control.enabled = False
            End If
        Next

        If Not liberaSkus Then
            For Each control In tpgSKU.Controls
                If (TypeOf (control) Is TextBox) Or (TypeOf (control) Is DataGridView) Then
                    control.readonly = True
                End If
                If TypeOf (control) Is ComboBox Then
                    control.enabled = False
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Escape asks before closing the form, and Enter moves focus forward like Tab except in the
    ''' three free-text boxes, where Enter must reach the box itself. Delete or Backspace in either
    ''' date picker blanks its display.
    ''' </summary>
    Public Sub frmELDALOR_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Handled: Mono's editable combo would hand the same key on once more.
            e.Handled = True
            If MsgBox("Deseja sair da ELDALOR?", MsgBoxStyle.OkCancel, "ELDALOR 2") = MsgBoxResult.Ok Then
                Close()
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            If txtDescricao.Focused = False And txtCaracteristicas.Focused = False And txtRelease.Focused = False Then
                SendKeys.Send("{Tab}")
            End If
        End If
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            If dtpDesenvolvimento.Focused Then
                ' A custom format of a single space makes the picker show nothing while its Value
                ' is left unchanged, so any code that reads the date has to check the Format or
                ' CustomFormat to tell that the date was cleared.
                dtpDesenvolvimento.Format = DateTimePickerFormat.Custom
                dtpDesenvolvimento.CustomFormat = " "
            End If
            If dtpLancamento.Focused Then
                dtpLancamento.Format = DateTimePickerFormat.Custom
                dtpLancamento.CustomFormat = " "
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the category, department, collection, unit, functionality, line, division and warranty
    ''' combos from the active items linked to licensed_id, then the origin list, the forbidden-word
    ''' list and the description limit. Items are appended to whatever the combos already hold. Only
    ''' listaPalavrasProibidas is cleared first.
    ''' </summary>
    Public Sub carregaCombos()
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            'Categoria
            strSQL = "SELECT c.id, c.name FROM category c LEFT JOIN entity_category e ON e.categories_id=c.id WHERE e.id=" & licensed_id & " AND c.active='t' GROUP BY c.id, c.name ORDER BY c.name"
            ' Each row becomes a MeuItemData built from the id and the display name.
            ' carregaSubCategoria later reads the selected category's Valor from this item.
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxCategoria.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'Departamento
            strSQL = "SELECT d.id, d.name FROM department d LEFT JOIN entity_department e ON e.departaments_id=d.id WHERE e.id=" & licensed_id & " AND d.active='t' ORDER BY d.name"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxDepartamento.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'CollectionL
            strSQL = "SELECT c.id, c.name FROM collection c LEFT JOIN entity_collection e ON e.collections_id=c.id WHERE e.id=" & licensed_id & " AND c.active='t' ORDER BY c.name"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxColecao.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'cxUnidade
            strSQL = "SELECT m.id, m.name FROM measure_unit m LEFT JOIN entity_measureunity e ON e.measureunits_id=m.id WHERE e.id=" & licensed_id & " AND m.active='t' ORDER BY m.name"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxUnidade.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'cxFuncionalidade
            strSQL = "SELECT f.id, f.name FROM funcionalidade f LEFT JOIN entity_funcionalidade e ON e.funcionalidade_id=f.id WHERE e.id=" & licensed_id & " AND f.active='t' ORDER BY f.name"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxFuncionalidade.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'cxLinha
            strSQL = "SELECT l.id, l.name FROM linha l LEFT JOIN entity_linha e ON e.linha_id=l.id WHERE e.id=" & licensed_id & " AND l.active='t' ORDER BY l.name"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxLinha.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'cxDivisao
            strSQL = "SELECT d.id, d.name FROM division d LEFT JOIN entity_division e ON e.divisions_id=d.id WHERE e.id=" & licensed_id & " AND d.active='t' ORDER BY d.name"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxDivisao.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'cxGarantia
            strSQL = "SELECT g.id, g.name FROM garantia g LEFT JOIN entity_garantia e ON e.garantia_id=g.id WHERE e.id=" & licensed_id & " AND g.active='t' ORDER BY g.name"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxGarantia.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
            'Origem
            cbxOrigem.Items.Add("")
            ' The origin entries are plain strings, not MeuItemData, and a blank entry comes first
            ' so that no country needs to be chosen.
            strSQL = "SELECT pais FROM eldalor_pais_origem"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxOrigem.Items.Add(dr("pais") & "")
                Loop
            End Using
            'Palavras Proibidas
            listaPalavrasProibidas.Clear()
            strSQL = "SELECT palavra FROM palavras_proibidas_eldalor"
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    listaPalavrasProibidas.Add(dr("palavra") & "")
                Loop
            End Using

            'Limite Descrição
            strSQL = "SELECT eldalor_limite_descricao FROM licensed WHERE id=" & licensed_id
            ' limiteDescricao is overwritten only by a value above 0. A zero or null column keeps
            ' whatever limit the field already held.
            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    If mCInt(dr("eldalor_limite_descricao")) > 0 Then

                        limiteDescricao = mCInt(dr("eldalor_limite_descricao"))

                    End If

                Loop
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' Refills cbxSubCategoria for the category selected in cbxCategoria, which must hold a
    ''' MeuItemData selection when this is called. It then selects the entry whose text exactly
    ''' matches subCategoria.
    ''' </summary>
    Public Sub carregaSubCategoria(ByVal subCategoria As String)
        cbxSubCategoria.Items.Clear()
        cbxSubCategoria.Text = ""
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()

            ' The filter uses the entity_subcategory link table for both the licence and the
            ' category, and GROUP BY removes duplicate links.
            strSQL = "SELECT s.id, S.name FROM subcategory s LEFT JOIN entity_subcategory e ON e.subcategories_id=s.id WHERE e.id=" & licensed_id & " AND e.categories_id=" & CType(cbxCategoria.SelectedItem, MeuItemData).Valor & " GROUP BY s.id, s.name  ORDER BY s.name"

            Using dr = getReader(conn, strSQL)
                Do While dr.Read
                    cbxSubCategoria.Items.Add(New MeuItemData(dr("id"), dr("name")))
                Loop
            End Using
        End Using
        ' FindStringExact returns -1 when no entry matches, for example for an empty subCategoria.
        ' The combo then ends with no selection and the blank text set at the start.
        cbxSubCategoria.SelectedIndex = cbxSubCategoria.FindStringExact(subCategoria)
    End Sub

End Class
