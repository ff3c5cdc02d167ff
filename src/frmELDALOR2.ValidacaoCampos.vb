' Keeps the category, subcategory and type combo boxes in a cascade: leaving category or
' subcategory resolves the typed text to an item, reloads the next level or clears it, and then
' calls getDimensoes. The Validating handlers uppercase what was typed and blank any combo whose
' text does not exactly match one of its items. The two e-mail methods read recipients from
' cfg_relatorios_emails and hand an HTML body to enviarEmail. atualizaDeParaSKU saves colour and
' size mappings from the SKU grid into sim_fpa_de_para, and infAdicObrigatorias reads which of
' eight extra-information fields are mandatory. Several methods assign the form-level strSQL field
' and read licensed_id and idEldalor2.
Imports System.Data.OleDb
Imports Aspose.Cells
Imports System.Text
Imports System.Drawing.Printing
Imports Npgsql

Partial Public Class frmELDALOR2
    Inherits Form

    ''' <summary>
    ''' Rebuilds the type list for the chosen category and subcategory, then reselects the entry
    ''' whose text equals tipo. Both cbxCategoria and cbxSubCategoria must hold a selected
    ''' MeuItemData: DirectCast of an empty selection gives Nothing, and reading Valor from it
    ''' throws. cbxSubCategoria_Leave calls this only after a subcategory is selected.
    ''' </summary>
    Public Sub carregaTipo(tipo As String)
        ' Clearing items and text first keeps types from the previous subcategory out of the list.
        cbxTipo.Items.Clear()
        cbxTipo.Text = ""

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            ' The WHERE filters on entity_type columns, so only types linked to a row with this
            ' licensed_id, category and subcategory are listed. GROUP BY collapses a type linked
            ' by several rows into one entry.
            strSQL = "SELECT t.id, t.name FROM type t LEFT JOIN entity_type e ON e.types_id=t.id " &
                "WHERE e.id=" & licensed_id & " AND e.categories_id=" & DirectCast(cbxCategoria.SelectedItem, MeuItemData).Valor &
                " AND e.subcategories_id=" & DirectCast(cbxSubCategoria.SelectedItem, MeuItemData).Valor &
                " GROUP BY t.id, t.name  ORDER BY t.name"
            Using drAux As IDataReader = getReader(conn, strSQL)
                While drAux.Read
                    cbxTipo.Items.Add(New MeuItemData(drAux("id"), drAux("name")))
                End While
            End Using

        End Using

        ' FindStringExact returns -1 when tipo is absent or empty, which leaves no selection, and
        ' the text was already cleared above. For tipo "CAMISA" found at index 2, index 2 becomes
        ' selected.
        cbxTipo.SelectedIndex = cbxTipo.FindStringExact(tipo)

    End Sub

    ''' <summary>
    ''' Switches the picker to the short date display as soon as its value changes, and the same
    ''' applies to dtpLancamento below.
    ''' </summary>
    Private Sub dtpDesenvolvimento_ValueChanged(sender As Object, e As EventArgs) Handles dtpDesenvolvimento.ValueChanged
        dtpDesenvolvimento.Format = DateTimePickerFormat.Short
    End Sub

    Private Sub dtpLancamento_ValueChanged(sender As Object, e As EventArgs) Handles dtpLancamento.ValueChanged
        dtpLancamento.Format = DateTimePickerFormat.Short
    End Sub

    ''' <summary>
    ''' WinForms raises Leave before Validating, so this match sees the text as typed, before
    ''' cbxCategoria_Validating uppercases it. The comparison is case-sensitive, and if several
    ''' items share the text, the last one is selected.
    ''' </summary>
    Private Sub cbxCategoria_Leave(sender As Object, e As EventArgs) Handles cbxCategoria.Leave
        For Each item As MeuItemData In cbxCategoria.Items
            If item.Descricao = cbxCategoria.Text Then cbxCategoria.SelectedItem = item
        Next

        ' With a category resolved, carregaSubCategoria receives the current subcategory text.
        ' Otherwise the subcategory is emptied, so no subcategory stays paired with a missing
        ' category.
        If cbxCategoria.SelectedItem IsNot Nothing Then
            carregaSubCategoria(cbxSubCategoria.Text)
        Else
            cbxCategoria.Text = ""
            cbxSubCategoria.Text = ""
            cbxSubCategoria.Items.Clear()
        End If
        ' getDimensoes runs on both branches, so it sees the cascade after the update.
        getDimensoes()
    End Sub

    ''' <summary>
    ''' Mirrors cbxCategoria_Leave one level down: a matched subcategory reloads types while keeping
    ''' the typed type text. No match empties the type combo and the subcategory text.
    ''' </summary>
    Private Sub cbxSubCategoria_Leave(sender As Object, e As EventArgs) Handles cbxSubCategoria.Leave
        For Each item As MeuItemData In cbxSubCategoria.Items
            If item.Descricao = cbxSubCategoria.Text Then cbxSubCategoria.SelectedItem = item
        Next

        If cbxSubCategoria.SelectedItem IsNot Nothing Then
            carregaTipo(cbxTipo.Text)
        Else
            cbxTipo.Text = ""
            cbxTipo.Items.Clear()
            cbxSubCategoria.Text = ""
        End If
        getDimensoes()
    End Sub

    ''' <summary>
    ''' Uppercases the text, accepts an empty value, and otherwise keeps the text only if it equals
    ''' an item exactly. For example, "azul" becomes "AZUL" and survives only if some item is
    ''' "AZUL". e.Cancel is never set, so focus always moves on, and a rejected value is just
    ''' blanked. The For Each casts every item to String, so this combo must hold only strings.
    ''' </summary>
    Private Sub cbxEldalor1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxEldalor1.Validating
        cbxEldalor1.Text = UCase(cbxEldalor1.Text)

        If cbxEldalor1.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxEldalor1.Items
            If itemCombo = cbxEldalor1.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            ' Dropping the selection before blanking the text keeps a stale SelectedItem from
            ' surviving an invalid entry.
            cbxEldalor1.SelectedItem = Nothing
            cbxEldalor1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cbxEldalor1_Validating, but items are MeuItemData and the uppercased text is
    ''' compared with each item's Descricao.
    ''' </summary>
    Private Sub cbxTipo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxTipo.Validating
        cbxTipo.Text = UCase(cbxTipo.Text)

        If cbxTipo.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As MeuItemData In cbxTipo.Items
            If itemCombo.Descricao = cbxTipo.Text Then
                blnValido = True
            End If
        Next

        If blnValido = False Then
            cbxTipo.SelectedItem = Nothing
            cbxTipo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cbxTipo_Validating. Because Leave already ran on the raw text, a lowercase
    ''' entry is blanked here even if it differs from an item only by case.
    ''' </summary>
    Private Sub cbxCategoria_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxCategoria.Validating
        cbxCategoria.Text = UCase(cbxCategoria.Text)

        If cbxCategoria.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As MeuItemData In cbxCategoria.Items
            If itemCombo.Descricao = cbxCategoria.Text Then
                blnValido = True
            End If
        Next

        If blnValido = False Then
            cbxCategoria.SelectedItem = Nothing
            cbxCategoria.Text = ""
        End If
    End Sub

    Private Sub cbxSubCategoria_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxSubCategoria.Validating
        cbxSubCategoria.Text = UCase(cbxSubCategoria.Text)

        If cbxSubCategoria.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As MeuItemData In cbxSubCategoria.Items
            If itemCombo.Descricao = cbxSubCategoria.Text Then
                blnValido = True
            End If
        Next

        If blnValido = False Then
            cbxSubCategoria.SelectedItem = Nothing
            cbxSubCategoria.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cbxTipo_Validating, applied to the collection combo.
    ''' </summary>
    Private Sub cbxColecao_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxColecao.Validating
        cbxColecao.Text = UCase(cbxColecao.Text)

        If cbxColecao.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As MeuItemData In cbxColecao.Items
            If itemCombo.Descricao = cbxColecao.Text Then
                blnValido = True
            End If
        Next

        If blnValido = False Then
            cbxColecao.SelectedItem = Nothing
            cbxColecao.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' One handler serves four combos, so sender is the combo that raised the event. Text, Items
    ''' and SelectedItem are reached by late binding on Object, and each of the four combos must
    ''' hold only MeuItemData items.
    ''' </summary>
    Private Sub cbxFuncionalidade_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxGarantia.Validating, cbxLinha.Validating, cbxFuncionalidade.Validating, cbxDivisao.Validating
        sender.Text = UCase(sender.Text)

        If sender.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As MeuItemData In sender.Items
            If itemCombo.Descricao = sender.Text Then
                blnValido = True
            End If
        Next

        If blnValido = False Then
            sender.SelectedItem = Nothing
            sender.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cbxTipo_Validating, applied to the department combo.
    ''' </summary>
    Private Sub cbxDepartamento_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxDepartamento.Validating
        cbxDepartamento.Text = UCase(cbxDepartamento.Text)

        If cbxDepartamento.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As MeuItemData In cbxDepartamento.Items
            If itemCombo.Descricao = cbxDepartamento.Text Then
                blnValido = True
            End If
        Next

        If blnValido = False Then
            cbxDepartamento.SelectedItem = Nothing
            cbxDepartamento.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cbxTipo_Validating, applied to the unit combo.
    ''' </summary>
    Private Sub cbxUnidade_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxUnidade.Validating
        cbxUnidade.Text = UCase(cbxUnidade.Text)

        If cbxUnidade.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As MeuItemData In cbxUnidade.Items
            If itemCombo.Descricao = cbxUnidade.Text Then
                blnValido = True
            End If
        Next

        If blnValido = False Then
            cbxUnidade.SelectedItem = Nothing
            cbxUnidade.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cbxEldalor1_Validating: the items are plain strings. The same pattern repeats
    ''' for cbxInfAdicional2 through cbxInfAdicional8.
    ''' </summary>
    Private Sub cbxInfAdicional1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional1.Validating
        cbxInfAdicional1.Text = UCase(cbxInfAdicional1.Text)

        If cbxInfAdicional1.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional1.Items
            If itemCombo = cbxInfAdicional1.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional1.SelectedItem = Nothing
            cbxInfAdicional1.Text = ""
        End If
    End Sub

    Private Sub cbxInfAdicional2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional2.Validating
        cbxInfAdicional2.Text = UCase(cbxInfAdicional2.Text)

        If cbxInfAdicional2.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional2.Items
            If itemCombo = cbxInfAdicional2.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional2.SelectedItem = Nothing
            cbxInfAdicional2.Text = ""
        End If
    End Sub

    Private Sub cbxInfAdicional3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional3.Validating
        cbxInfAdicional3.Text = UCase(cbxInfAdicional3.Text)

        If cbxInfAdicional3.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional3.Items
            If itemCombo = cbxInfAdicional3.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional3.SelectedItem = Nothing
            cbxInfAdicional3.Text = ""
        End If
    End Sub

    Private Sub cbxInfAdicional4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional4.Validating
        cbxInfAdicional4.Text = UCase(cbxInfAdicional4.Text)

        If cbxInfAdicional4.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional4.Items
            If itemCombo = cbxInfAdicional4.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional4.SelectedItem = Nothing
            cbxInfAdicional4.Text = ""
        End If
    End Sub

    Private Sub cbxInfAdicional5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional5.Validating
        cbxInfAdicional5.Text = UCase(cbxInfAdicional5.Text)

        If cbxInfAdicional5.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional5.Items
            If itemCombo = cbxInfAdicional5.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional5.SelectedItem = Nothing
            cbxInfAdicional5.Text = ""
        End If
    End Sub

    Private Sub cbxInfAdicional6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional6.Validating
        cbxInfAdicional6.Text = UCase(cbxInfAdicional6.Text)

        If cbxInfAdicional6.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional6.Items
            If itemCombo = cbxInfAdicional6.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional6.SelectedItem = Nothing
            cbxInfAdicional6.Text = ""
        End If
    End Sub

    Private Sub cbxInfAdicional7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional7.Validating
        cbxInfAdicional7.Text = UCase(cbxInfAdicional7.Text)

        If cbxInfAdicional7.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional7.Items
            If itemCombo = cbxInfAdicional7.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional7.SelectedItem = Nothing
            cbxInfAdicional7.Text = ""
        End If
    End Sub

    Private Sub cbxInfAdicional8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxInfAdicional8.Validating
        cbxInfAdicional8.Text = UCase(cbxInfAdicional8.Text)

        If cbxInfAdicional8.Text = "" Then
            Exit Sub
        End If

        Dim blnValido As Boolean = False

        For Each itemCombo As String In cbxInfAdicional8.Items
            If itemCombo = cbxInfAdicional8.Text Then
                blnValido = True
            End If
        Next

        If Not blnValido Then
            cbxInfAdicional8.SelectedItem = Nothing
            cbxInfAdicional8.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Recipients come from the cfg_relatorios_emails row whose relatorio matches this text
    ''' exactly. If several rows match, the last one wins. If none match, enviarEmail is still
    ''' called with an empty address list. For idEldalor2 = 123 the subject is "123 - ELDALOR em análise".
    ''' </summary>
    Public Sub enviaEmailAnalise()
        ' The body is HTML, with lines separated by <br>. The licensee comes from the current text
        ' of txtLicenciado.
        Dim strHtml As New StringBuilder
        strHtml.Append("Notificação de ELDALOR enviada para análise <br>")
        strHtml.Append("ID Eldalor: " & idEldalor2 & "<br>")
        strHtml.Append("Licenciado: " & txtLicenciado.Text & "<br>")

        Dim deEmail As String = ""
        Dim paraEmail As String = ""

        ' The WHERE clause is an exact literal, so the relatorio value must match it character for
        ' character.
        strSQL = "SELECT emails_para, email_de FROM cfg_relatorios_emails WHERE relatorio='ELDALOR ENVIADA PARA ANALISE'"

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            Using Dr As IDataReader = getReader(conn, strSQL)
                While Dr.Read
                    ' Concatenating "" turns a DBNull column into an empty string instead of
                    ' throwing.
                    paraEmail = Dr("emails_para") & ""
                    deEmail = Dr("email_de") & ""
                End While
                Dr.Close()
            End Using
        End Using

        ' The subject starts with idEldalor2, for example "123 - ELDALOR em análise".
        enviarEmail(paraEmail, strHtml.ToString, idEldalor2 & " - ELDALOR em análise", True)
    End Sub

    ''' <summary>
    ''' Same as enviaEmailAnalise, but it reads the approval row and uses the subject suffix "ELDALOR em
    ''' aprovação".
    ''' </summary>
    Public Sub enviaEmailAprovacao()
        Dim strHtml As New StringBuilder
        strHtml.Append("Notificação de ELDALOR enviada para aprovação <br>")
        strHtml.Append("ID Eldalor: " & idEldalor2 & "<br>")
        strHtml.Append("Licenciado: " & txtLicenciado.Text & "<br>")

        Dim deEmail As String = ""
        Dim paraEmail As String = ""

        ' Only the relatorio key differs from enviaEmailAnalise, and the reading and fallback
        ' rules are the same.
        strSQL = "SELECT emails_para, email_de FROM cfg_relatorios_emails WHERE relatorio='ELDALOR ENVIADA PARA APROVACAO'"

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            Using Dr As IDataReader = getReader(conn, strSQL)
                While Dr.Read
                    paraEmail = Dr("emails_para") & ""
                    deEmail = Dr("email_de") & ""
                End While
                Dr.Close()
            End Using
        End Using

        enviarEmail(paraEmail, strHtml.ToString, idEldalor2 & " - ELDALOR em aprovação", True)

    End Sub

    ''' <summary>
    ''' Saves each visible SKU row's colour and size mappings into sim_fpa_de_para on one connection
    ''' kept open for the whole loop. dicSQLs carries licensed_id, campo and de, and dicInsUpd
    ''' carries para. SalvarSql is first called with False, and only a non-empty return string
    ''' triggers a second call with True.
    ''' </summary>
    Public Sub atualizaDeParaSKU()
        Dim dicSQLs As New Dictionary(Of String, String)
        Dim dicInsUpd As New Dictionary(Of String, String)

        Dim Tabela = "sim_fpa_de_para"

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            ' Rows are read by index up to RowCount - 1. An empty grid runs no iterations, and
            ' rows hidden with Visible = False are skipped.
            For idLinhaGrid As Integer = 0 To dtgSKUs.RowCount - 1
                If dtgSKUs.Rows(idLinhaGrid).Visible Then
                    Dim strRetSave As String

                    ' A cCor cell with no colour chosen yet holds Nothing, and its row gets no colour
                    ' mapping. Appending "" turns an empty view cell into "".
                    If dtgSKUs(cCorview.Index, idLinhaGrid).Value & "" <> "" AndAlso TypeOf dtgSKUs(cCor.Index, idLinhaGrid).Value Is MeuItemData AndAlso DirectCast(dtgSKUs(cCor.Index, idLinhaGrid).Value, MeuItemData).Descricao & "" <> "" Then
                        ' Both dictionaries are shared by the colour and size blocks, so they are
                        ' cleared first to keep the other block's keys out of this save.
                        dicSQLs.Clear()
                        dicInsUpd.Clear()
                        dicSQLs.Add("licensed_id", licensed_id)
                        ' campo is passed already wrapped in quotes, while de and para go through
                        ' cSQLString. For view text "azul" and a chosen item "Azul Marinho", the
                        ' row saves campo 'COR', de from "AZUL" and para from "AZUL MARINHO".
                        dicSQLs.Add("campo", "'COR'")
                        dicSQLs.Add("de", cSQLString(UCase(dtgSKUs(cCorview.Index, idLinhaGrid).Value)))
                        dicInsUpd.Add("para", cSQLString(UCase(DirectCast(dtgSKUs(cCor.Index, idLinhaGrid).Value, MeuItemData).Descricao)))
                        strRetSave = SalvarSql(conn, dicSQLs, dicInsUpd, Tabela, False)
                        ' A non-empty result from the False call is the only case that makes the
                        ' True call, and the second result is not checked further.
                        If strRetSave <> "" Then
                            strRetSave = SalvarSql(conn, dicSQLs, dicInsUpd, Tabela, True)
                        End If
                    End If

                    ' Same rule as the colour block: a cTamanho cell with no size chosen gets no
                    ' size mapping.
                    If dtgSKUs(cTamanhoview.Index, idLinhaGrid).Value & "" <> "" AndAlso TypeOf dtgSKUs(cTamanho.Index, idLinhaGrid).Value Is MeuItemData AndAlso DirectCast(dtgSKUs(cTamanho.Index, idLinhaGrid).Value, MeuItemData).Descricao & "" <> "" Then
                        dicSQLs.Clear()
                        dicInsUpd.Clear()
                        dicSQLs.Add("licensed_id", licensed_id)
                        ' The same licensed_id and de pair can exist once under 'COR' and once
                        ' under 'TAMANHO', because campo is part of the key.
                        dicSQLs.Add("campo", "'TAMANHO'")
                        dicSQLs.Add("de", cSQLString(UCase(dtgSKUs(cTamanhoview.Index, idLinhaGrid).Value)))
                        dicInsUpd.Add("para", cSQLString(UCase(DirectCast(dtgSKUs(cTamanho.Index, idLinhaGrid).Value, MeuItemData).Descricao)))
                        strRetSave = SalvarSql(conn, dicSQLs, dicInsUpd, Tabela, False)
                        If strRetSave <> "" Then
                            strRetSave = SalvarSql(conn, dicSQLs, dicInsUpd, Tabela, True)
                        End If
                    End If

                End If
            Next

        End Using
    End Sub

    ''' <summary>
    ''' Returns, as a Dictionary(Of Integer, Boolean) typed as Object, the mandatory flag for
    ''' extra-information fields 1 to 8. A key is present only when a matching row exists, so
    ''' callers must treat a missing key separately from False. A subId above zero selects the
    ''' subcategory table and adds a subcategory filter. Zero or below reads the category table with
    ''' only the category filter.
    ''' </summary>
    Private Function infAdicObrigatorias(catId As Integer, subId As Integer)
        Dim dic As New Dictionary(Of Integer, Boolean)
        Dim tabela As String

        If subId > 0 Then
            tabela = "eldalor_inf_complementar_valores_subcategoria"
        Else
            tabela = "eldalor_inf_complementar_valores_categoria"
        End If

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            ' Runs one query per field number, eight round trips on the same connection.
            For i As Integer = 1 To 8
                ' This local strSQL hides the form field. For catId = 5, subId = 0, i = 3 it
                ' builds: SELECT ismandatory FROM eldalor_inf_complementar_valores_categoria WHERE
                ' inf_complementar = 3 AND category_id = 5, then a line break and LIMIT 1. The
                ' vbCrLf supplies the gap the appended clauses lack.
                Dim strSQL = String.Format("SELECT ismandatory FROM {0} WHERE inf_complementar = {1} AND category_id = {2}", tabela, i, catId) & vbCrLf
                If subId > 0 Then
                    ' For subId = 7 this adds "AND subcategory_id = 7", and vbCrLf again separates
                    ' it from LIMIT 1.
                    strSQL &= String.Format("AND subcategory_id = {0}", subId) & vbCrLf
                End If
                ' LIMIT 1 returns at most one row per field number, so dic.Add cannot receive a
                ' duplicate key.
                strSQL &= "LIMIT 1"
                Using dr As NpgsqlDataReader = getReader(conn, strSQL)
                    While dr.Read
                        ' A NULL ismandatory makes Convert.ToBoolean throw, and that exception
                        ' ends the whole method.
                        dic.Add(i, Convert.ToBoolean(dr("ismandatory")))
                    End While
                End Using
            Next

        End Using

        Return dic
    End Function

End Class
