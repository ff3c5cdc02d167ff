' Shows one product reference of a licensee on a Windows Forms screen: its header fields, a grid
' of colour, size and EAN rows, and its image attachments. It can also export the grid to an xlsx
' sheet and upload the images by FTP. Load needs licensed_id and reference set beforehand. It
' first fills the licensee list, the attribute combos, the grid columns and the attachments, and
' only then matches the stored product against them, because the grid cells take their text from
' the dictionaries that loadOptions builds. Each attachment row carries its bytes and database id
' in cell Tags, which the preview, rename and remove code reads. Image changes reset the
' integradoftpomni flag through pendenteOmnichannel, and enviarImagens sets it again after
' uploading what getBytes gathers.
Imports System.IO
Imports Aspose.Cells
Imports System.Drawing.Imaging
Imports System.Net

Public Class frmCadastrarProduto
    ''' <summary>
    ''' The licensee being edited. Load closes the form unless it is above zero. Every option query
    ''' filters the entity_* tables by e.id equal to this value, and the product queries filter by
    ''' licensed_id.
    ''' </summary>
    Public licensed_id As Integer
    ''' <summary>
    ''' The caller sets these before the form loads. reference is compared with TRIM on the database
    ''' side, so stored padding does not matter. If it is empty, the header and grid stay blank. The
    ''' three dates are shown as given and written to the export as text.
    ''' </summary>
    Public reference, dataEntrega, dataLancamento, dataCadastro As String
    ''' <summary>
    ''' One SQL buffer shared by all methods. Each method overwrites it before use, so its content
    ''' after calling another method is that method's last statement.
    ''' </summary>
    Private strSQL As String
    Private dsGrade As DataSet
    Private daCor, daTamanho As Npgsql.NpgsqlDataAdapter
    Private bsCor, bsTamanho As BindingSource
    ''' <summary>
    ''' Subcategory id read from the product in Load. carregaSubCategorias preselects the entry with
    ''' this id. While it stays 0, the blank first entry remains selected.
    ''' </summary>
    Private subcategoryid As Integer = 0
    ''' <summary>
    ''' Lists that back the two grid combo columns. They hold exactly the texts stored as values in
    ''' dicCor and dicTamanho.
    ''' </summary>
    Private comboCor, comboTamanho As New List(Of String)
    ''' <summary>
    ''' Map a color_id or size_id to the combo text. Load uses them to turn database ids into cell
    ''' values. loadOptions fills them without clearing, so a second run on the same form throws at
    ''' the first Dictionary.Add of an existing key.
    ''' </summary>
    Private dicCor, dicTamanho As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' The order matters: combos, grid columns and dictionaries are built first, and the stored
    ''' product is then matched against them by id.
    ''' </summary>
    Private Sub frmCadastrarProduto_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Dates and release come from the caller or the database and are only displayed, so these
        ' boxes and both grids are locked.
        txtDataCadastro.ReadOnly = True
        txtDataEntrega.ReadOnly = True
        txtDataLancamento.ReadOnly = True
        dtgGrade.ReadOnly = True
        dtgAnexos.ReadOnly = True
        txtRelease.ReadOnly = True

        ' With no licensee there is nothing to filter the option lists by, so the Else branch
        ' closes the form.
        If mCInt(licensed_id) > 0 Then

            ' carregaComboDtg also runs loadOptions. The row loop below depends on its "cor" and
            ' "tamanho" columns and on dicCor and dicTamanho, so this call must stay before the
            ' grid rows are added.
            carregarLicenciados()
            carregaCombos()
            carregaComboDtg()
            carregarAnexos()

            Using conn = ConexaoDB.GetConnection
                conn.Open()

                ' An existing licensee cannot be changed here, and rows read from the database
                ' cannot be deleted from the grid.
                cbxLicenciado.Enabled = False
                dtgGrade.AllowUserToDeleteRows = False

                ' Selects the licensee by matching Valor with licensed_id and setting Text to the
                ' matching Descricao. If no item matches, the box keeps its current text.
                For Each item As MeuItemData In cbxLicenciado.Items
                    If item.Valor = licensed_id Then
                        cbxLicenciado.Text = item.Descricao
                    End If
                Next

                If reference <> "" Then

                    txtReferencia.ReadOnly = True
                    txtReferencia.Text = reference

                    ' The header is read from the lowest-id product row of the reference only.
                    ' Because of "limit 1", the While loop below runs at most once.
                    strSQL = "SELECT p.description, p.category_id, p.type_id, p.measureunit_id, p.subcategory_id, p.department_id, p.collection_id, p.ncm, p.galroviocode, p.ipialiquot, p.releasemkt " & vbCrLf
                    strSQL &= "FROM product p " & vbCrLf
                    strSQL &= "WHERE licensed_id=" & licensed_id & vbCrLf
                    strSQL &= "AND TRIM(reference)=" & cSQLString(reference) & vbCrLf
                    strSQL &= "ORDER BY p.id limit 1" & vbCrLf

                    Dim dr As IDataReader = getReader(conn, strSQL)

                    While dr.Read

                        txtDescricao.Text = dr("description") & ""
                        txtNcm.Text = dr("ncm") & ""
                        txtGalrovioCode.Text = dr("galroviocode") & ""
                        txtIPI.Text = mCDec(dr("ipialiquot"))
                        ' Stored here rather than applied directly, because the subcategory list
                        ' can only be built after the category is known.
                        subcategoryid = mCInt(dr("subcategory_id"))

                        ' Each combo is matched by id. Setting Text to the item's description
                        ' selects that item. An id outside the licensee's list leaves the blank
                        ' first item chosen by carregaCombos.
                        For Each item As MeuItemData In cbxCategoria.Items
                            If item.Valor = mCInt(dr("category_id")) Then
                                cbxCategoria.Text = item.Descricao
                            End If
                        Next

                        For Each item As MeuItemData In cbxColecao.Items
                            If item.Valor = dr("collection_id") Then
                                cbxColecao.Text = item.Descricao
                            End If
                        Next

                        For Each item As MeuItemData In cbxDepartameto.Items
                            If item.Valor = dr("department_id") Then
                                cbxDepartameto.Text = item.Descricao
                            End If
                        Next

                        For Each item As MeuItemData In cbxTipo.Items
                            If item.Valor = dr("type_id") Then
                                cbxTipo.Text = item.Descricao
                            End If
                        Next

                        For Each item As MeuItemData In cbxUnidadeMedida.Items
                            If item.Valor = mCInt(dr("measureunit_id")) Then
                                cbxUnidadeMedida.Text = item.Descricao
                            End If
                        Next

                        txtRelease.Text = dr("releasemkt") & ""

                    End While
                    dr.Close()

                    ' Runs after the loop because it reads cbxCategoria.SelectedItem and
                    ' subcategoryid, and both are set above.
                    carregaSubCategorias()

                    ' The release text comes from the first source that gives a value: the
                    ' product's releasemkt, then the analysis sheet with the same referencia, then
                    ' a sheet linked through sim_fpa02_produto. In each query, every row
                    ' overwrites the box, so the last row returned wins.
                    If txtRelease.Text = "" Then

                        strSQL = "SELECT release" & vbCrLf
                        strSQL &= "FROM sim_ficha_analise_produto_02" & vbCrLf
                        strSQL &= "WHERE Trim(referencia)=" & cSQLString(reference) & vbCrLf

                        Using drRelease As IDataReader = getReader(conn, strSQL)

                            While drRelease.Read

                                txtRelease.Text = drRelease("Release") & ""

                            End While
                            drRelease.Close()

                        End Using

                        If txtRelease.Text = "" Then

                            ' Second fallback. It finds the sheet through its product list when
                            ' the sheet row itself does not carry this referencia.
                            strSQL = "SELECT f.release FROM sim_ficha_analise_produto_02 f LEFT JOIN sim_fpa02_produto p ON f.id=p.ficha02_id WHERE Trim(p.referencia)=" & cSQLString(reference) & vbCrLf

                            Using drRelease As IDataReader = getReader(conn, strSQL)

                                While drRelease.Read

                                    txtRelease.Text = drRelease("Release") & ""

                                End While
                                drRelease.Close()

                            End Using

                        End If

                    End If

                    txtDataLancamento.Text = dataLancamento
                    txtDataEntrega.Text = dataEntrega
                    txtDataCadastro.Text = dataCadastro

                    ' Collect whether any row had an unknown colour or size, so that each warning
                    ' is shown once after the loop instead of once per row.
                    Dim corInvalida As Boolean = False
                    Dim tamanhoInvalido As Boolean = False

                    ' One grid row per product row of the reference, that is, one per colour and
                    ' size pair, sorted by colour description and then size name.
                    ' txtReferencia.Text holds reference at this point.
                    strSQL = "SELECT p.id, p.color_id, c.sim_corgalrovio, p.size_id, s.name, p.ean " & vbCrLf
                    strSQL &= "FROM product p " & vbCrLf
                    strSQL &= "LEFT JOIN color c" & vbCrLf
                    strSQL &= "ON c.id=p.color_id" & vbCrLf
                    strSQL &= "LEFT JOIN size s" & vbCrLf
                    strSQL &= "ON s.id=p.size_id" & vbCrLf
                    strSQL &= "WHERE Trim(p.reference)=" & cSQLString(txtReferencia.Text) & vbCrLf
                    strSQL &= "AND p.licensed_id=" & licensed_id & vbCrLf
                    strSQL &= "ORDER BY c.description, s.name" & vbCrLf

                    dr = getReader(conn, strSQL)

                    While dr.Read

                        ' The last grid row is the new-row placeholder, and Rows.Add inserts
                        ' before it, so the row just added is at RowCount - 2. For example, an
                        ' empty grid has RowCount 1; after Add it is 2, and the new row has index
                        ' 0.
                        dtgGrade.Rows.Add()
                        ' Stored rows are locked. A row is unlocked again only if its colour or
                        ' size could not be shown, so the user can pick one.
                        dtgGrade.Rows(dtgGrade.RowCount - 2).ReadOnly = True
                        Try
                            ' The dictionary lookup throws when the id is not a key in dicCor. The
                            ' cell then stays empty, the row becomes editable and the warning flag
                            ' is raised.
                            dtgGrade("cor", dtgGrade.RowCount - 2).Value = dicCor(mCInt(dr("color_id")))
                        Catch ex As Exception
                            corInvalida = True
                            dtgGrade.Rows(dtgGrade.RowCount - 2).ReadOnly = False
                        End Try

                        Try
                            dtgGrade("tamanho", dtgGrade.RowCount - 2).Value = dicTamanho(mCInt(dr("size_id")))
                        Catch ex As Exception
                            tamanhoInvalido = True
                            dtgGrade.Rows(dtgGrade.RowCount - 2).ReadOnly = False
                        End Try

                        ' The ean cell's Tag keeps the product row id, linking the grid row to its
                        ' database record.
                        dtgGrade("ean", dtgGrade.RowCount - 2).Value = dr("ean") & ""
                        dtgGrade("ean", dtgGrade.RowCount - 2).Tag = dr("id") & ""
                        ' Lavender marks rows that came from the database. btnColarEan_Click
                        ' refuses to start pasting on such a row.
                        dtgGrade.Rows(dtgGrade.RowCount - 2).DefaultCellStyle.BackColor = Color.Lavender

                    End While
                    dr.Close()

                    If corInvalida Then
                        MsgBox("Existem cores cadastradas que não pertencem a licença." & vbCrLf & "Preencha as cores que estão em branco.")
                    End If

                    If tamanhoInvalido Then
                        MsgBox("Existem tamanhos cadastrados que não pertencem a licença." & vbCrLf & "Preencha os tamanhos que estão em branco.")
                    End If

                End If

            End Using

        Else
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Lists attachments from two sources: first the sheet attachments ("ELDALOR") of sheets in fase 4,
    ''' then the manual images ("MANUAL"). In each row, nomeArquivo.Tag holds the file bytes and
    ''' fonte.Tag holds the row id in its own table. Preview, open, download, rename and remove all
    ''' read those Tags.
    ''' </summary>
    Public Sub carregarAnexos()

        ' Clearing first lets this method be called again without duplicating rows.
        dtgAnexos.Rows.Clear()
        dtgAnexos.AllowUserToResizeRows = False
        dtgAnexos.AllowUserToAddRows = False

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            strSQL = "SELECT ane.nomearquivo, ane.tipo, ane.anexo, ane.id " & vbCrLf
            strSQL &= "FROM sim_fpa02_produto pro" & vbCrLf
            strSQL &= "JOIN sim_fpa02_anexos ane" & vbCrLf
            ' An inner join: a fase 4 sheet without attachments yields no row.
            strSQL &= "ON pro.ficha02_id=ane.fpa02_id" & vbCrLf
            strSQL &= "WHERE TRIM(pro.referencia)=" & cSQLString(reference) & vbCrLf
            ' Only attachments of sheets in fase 4 are listed. getBytes applies the same condition
            ' when choosing images to send.
            strSQL &= "AND (SELECT fase FROM sim_ficha_analise_produto_02 WHERE id=pro.ficha02_id)=4" & vbCrLf
            ' The grouping collapses duplicate rows that appear when the same sheet lists the
            ' reference more than once in sim_fpa02_produto.
            strSQL &= "GROUP BY pro.ficha02_id, ane.id, ane.nomeArquivo, ane.tipo, ane.anexo" & vbCrLf
            strSQL &= "ORDER BY ane.id" & vbCrLf

            Using dr As IDataReader = getReader(conn, strSQL)
                While dr.Read

                    dtgAnexos.Rows.Add()
                    dtgAnexos("nomeArquivo", dtgAnexos.RowCount - 1).Value = dr("nomeArquivo") & ""
                    dtgAnexos("nomeArquivo", dtgAnexos.RowCount - 1).Tag = dr("anexo")
                    dtgAnexos("fonte", dtgAnexos.RowCount - 1).Value = "ELDALOR"
                    dtgAnexos("fonte", dtgAnexos.RowCount - 1).Tag = mCInt(dr("id"))
                    dtgAnexos("extensao", dtgAnexos.RowCount - 1).Value = dr("tipo") & ""

                End While
                dr.Close()
            End Using

            ' Manual images are filtered by reference only, without licensed_id, and are listed
            ' after the sheet attachments.
            strSQL = "SELECT id, extensao, nomearquivo, anexo " & vbCrLf
            strSQL &= "FROM produto_img_manual" & vbCrLf
            strSQL &= "WHERE TRIM(referencia)=" & cSQLString(reference) & vbCrLf
            strSQL &= "ORDER BY id" & vbCrLf

            Using dr As IDataReader = getReader(conn, strSQL)
                While dr.Read

                    dtgAnexos.Rows.Add()
                    dtgAnexos("nomeArquivo", dtgAnexos.RowCount - 1).Value = dr("nomeArquivo") & ""
                    dtgAnexos("nomeArquivo", dtgAnexos.RowCount - 1).Tag = dr("anexo")
                    dtgAnexos("fonte", dtgAnexos.RowCount - 1).Value = "MANUAL"
                    dtgAnexos("fonte", dtgAnexos.RowCount - 1).Tag = mCInt(dr("id"))
                    dtgAnexos("extensao", dtgAnexos.RowCount - 1).Value = dr("extensao") & ""

                End While

                dr.Close()
            End Using

            ' Previews the first row by calling the click handler with column 0 and row 0. The
            ' preview branch is taken unless column 0 is the abrir, baixar or renomear column.
            If dtgAnexos.RowCount > 0 Then

                dtgAnexos_CellClick(dtgAnexos, New DataGridViewCellEventArgs(0, 0))

            End If

        End Using

    End Sub
    ''' <summary>
    ''' Adds the three grid columns. The combo columns take their item lists from comboCor and
    ''' comboTamanho, so loadOptions runs first to fill them.
    ''' </summary>
    Public Sub carregaComboDtg()

        dsGrade = New DataSet
        loadOptions()

        Dim comboColumnCor = New DataGridViewComboBoxColumn()
        comboColumnCor.DataPropertyName = "cor"
        comboColumnCor.HeaderText = "Cor"
        comboColumnCor.Name = "cor"
        comboColumnCor.DataSource = comboCor
        dtgGrade.Columns.Add(comboColumnCor)

        Dim comboColumnTamanho = New DataGridViewComboBoxColumn()
        comboColumnTamanho.DataPropertyName = "tamanho"
        comboColumnTamanho.HeaderText = "Tamanho"
        comboColumnTamanho.Name = "tamanho"
        comboColumnTamanho.DataSource = comboTamanho
        dtgGrade.Columns.Add(comboColumnTamanho)

        ' Plain text column. Its cell Tag holds the product id for stored rows.
        dtgGrade.Columns.Add("ean", "EAN")

        dtgGrade.Columns("cor").Width = 300
        dtgGrade.Columns("tamanho").Width = 120
        dtgGrade.Columns("ean").Width = 120

    End Sub
    ''' <summary>
    ''' Fills the colour and size lists for the grid combos. Each combo list and its dictionary get
    ''' the same text, because a combo cell value has to be one of its list items. Colour text is
    ''' sim_corgalrovio and code joined by a dash, e.g. "AZUL" and "12" give "AZUL-12".
    ''' </summary>
    Public Sub loadOptions()

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            ' Colours linked to the licensee in entity_color. The WHERE on e.id turns the LEFT
            ' JOIN into an inner match, and GROUP BY on c.id yields one row per colour, which
            ' keeps Dictionary.Add from seeing a duplicate key.
            strSQL = "select c.id, c.sim_corgalrovio, c.code" & vbCrLf
            strSQL &= "FROM color c" & vbCrLf
            strSQL &= "LEFT JOIN entity_color e" & vbCrLf
            strSQL &= "ON e.colors_id=c.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            strSQL &= "GROUP BY c.id, c.sim_corgalrovio, c.code" & vbCrLf
            strSQL &= "ORDER BY c.sim_corgalrovio" & vbCrLf

            Dim dr As IDataReader = getReader(conn, strSQL)

            While dr.Read

                dicCor.Add(mCInt(dr("id")), dr("sim_corgalrovio") & "-" & dr("code"))
                comboCor.Add(dr("sim_corgalrovio") & "-" & dr("code"))

            End While
            dr.Close()

            ' Adds colours already used by this reference's products even when they are not linked
            ' to the licensee, so stored rows can still show them. ContainsKey skips colours
            ' loaded by the first query.
            strSQL = "select c.id, c.sim_corgalrovio, c.code" & vbCrLf
            strSQL &= "FROM product p" & vbCrLf
            strSQL &= "LEFT JOIN color c" & vbCrLf
            strSQL &= "ON p.color_id=c.id" & vbCrLf
            strSQL &= "WHERE p.licensed_id=" & licensed_id & vbCrLf
            strSQL &= "AND TRIM(p.reference)=" & cSQLString(reference) & vbCrLf
            strSQL &= "GROUP BY c.id, c.sim_corgalrovio, c.code" & vbCrLf
            strSQL &= "ORDER BY c.sim_corgalrovio" & vbCrLf

            dr = getReader(conn, strSQL)

            While dr.Read

                If Not dicCor.ContainsKey(mCInt(dr("id"))) Then
                    dicCor.Add(mCInt(dr("id")), dr("sim_corgalrovio") & "-" & dr("code"))
                    comboCor.Add(dr("sim_corgalrovio") & "-" & dr("code"))
                End If

            End While
            dr.Close()

            ' Sizes follow the same two steps as colours: first those linked in entity_size, then
            ' those used by this reference's products. The combo text is the size name alone.
            strSQL = "select s.id, s.name" & vbCrLf
            strSQL &= "FROM size s" & vbCrLf
            strSQL &= "LEFT JOIN entity_size e" & vbCrLf
            strSQL &= "ON e.size_id=s.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            strSQL &= "GROUP BY s.id, s.name" & vbCrLf
            strSQL &= "ORDER BY s.name" & vbCrLf

            dr = getReader(conn, strSQL)

            While dr.Read

                ' The dictionary stores the raw name object, while the combo list gets name & "",
                ' so a null name becomes an empty string in the list.
                dicTamanho.Add(mCInt(dr("id")), dr("name"))
                comboTamanho.Add(dr("name") & "")

            End While
            dr.Close()

            strSQL = "select s.id, s.name" & vbCrLf
            strSQL &= "FROM product p" & vbCrLf
            strSQL &= "LEFT JOIN size s" & vbCrLf
            strSQL &= "ON p.size_id=s.id" & vbCrLf
            strSQL &= "WHERE p.licensed_id=" & licensed_id & vbCrLf
            strSQL &= "AND TRIM(p.reference)=" & cSQLString(reference) & vbCrLf
            strSQL &= "GROUP BY s.id, s.name" & vbCrLf
            strSQL &= "ORDER BY s.name" & vbCrLf

            dr = getReader(conn, strSQL)

            While dr.Read

                If Not dicTamanho.ContainsKey(mCInt(dr("id"))) Then
                    dicTamanho.Add(mCInt(dr("id")), dr("name"))
                    comboTamanho.Add(dr("name") & "")
                End If

            End While
            dr.Close()

        End Using

    End Sub
    ''' <summary>
    ''' Fills the five attribute combos with the same pattern. Each gets a blank item with Valor 0
    ''' first, then the licensee's entries sorted by name, and starts on the blank item. Load and
    ''' the Validating handlers select entries by text.
    ''' </summary>
    Public Sub carregaCombos()
        Using conn = ConexaoDB.GetConnection
            conn.Open()

            ' Clearing first keeps a second call from appending a copy of every item.
            cbxCategoria.Items.Clear()
            cbxCategoria.Items.Add(New MeuItemData(0, ""))

            strSQL = "SELECT  c.id, c.name " & vbCrLf
            strSQL &= "FROM category c" & vbCrLf
            strSQL &= "LEFT JOIN entity_category e" & vbCrLf
            strSQL &= "ON e.categories_id=c.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            strSQL &= "ORDER BY name" & vbCrLf

            Dim dr As IDataReader = getReader(conn, strSQL)
            While dr.Read
                cbxCategoria.Items.Add(New MeuItemData(dr("id"), dr("name")))
            End While
            dr.Close()

            cbxCategoria.SelectedIndex = 0

            cbxColecao.Items.Clear()
            cbxColecao.Items.Add(New MeuItemData(0, ""))

            strSQL = "SELECT  c.id, c.name " & vbCrLf
            strSQL &= "FROM collection c" & vbCrLf
            strSQL &= "LEFT JOIN entity_collection e" & vbCrLf
            strSQL &= "ON e.collections_id=c.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            strSQL &= "ORDER BY name" & vbCrLf

            dr = getReader(conn, strSQL)
            While dr.Read
                cbxColecao.Items.Add(New MeuItemData(dr("id"), dr("name")))
            End While
            dr.Close()


            cbxColecao.SelectedIndex = 0

            cbxDepartameto.Items.Clear()
            cbxDepartameto.Items.Add(New MeuItemData(0, ""))

            strSQL = "SELECT  d.id, d.name " & vbCrLf
            strSQL &= "FROM department d" & vbCrLf
            strSQL &= "LEFT JOIN entity_department e" & vbCrLf
            strSQL &= "ON e.departaments_id=d.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            strSQL &= "ORDER BY name" & vbCrLf

            dr = getReader(conn, strSQL)
            While dr.Read
                cbxDepartameto.Items.Add(New MeuItemData(dr("id"), dr("name")))
            End While
            dr.Close()

            cbxDepartameto.SelectedIndex = 0

            cbxTipo.Items.Clear()
            cbxTipo.Items.Add(New MeuItemData(0, ""))

            strSQL = "SELECT  t.id, t.name " & vbCrLf
            strSQL &= "FROM type t" & vbCrLf
            strSQL &= "LEFT JOIN entity_type e" & vbCrLf
            strSQL &= "ON e.types_id=t.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            strSQL &= "ORDER BY name" & vbCrLf

            dr = getReader(conn, strSQL)
            While dr.Read
                cbxTipo.Items.Add(New MeuItemData(dr("id"), dr("name")))
            End While
            dr.Close()

            cbxTipo.SelectedIndex = 0

            cbxUnidadeMedida.Items.Clear()
            cbxUnidadeMedida.Items.Add(New MeuItemData(0, ""))

            strSQL = "SELECT  m.id, m.name " & vbCrLf
            strSQL &= "FROM measure_unit m" & vbCrLf
            strSQL &= "LEFT JOIN entity_measureunity e" & vbCrLf
            strSQL &= "ON e.measureunits_id=m.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            strSQL &= "ORDER BY name" & vbCrLf

            dr = getReader(conn, strSQL)
            While dr.Read
                cbxUnidadeMedida.Items.Add(New MeuItemData(dr("id"), dr("name")))
            End While
            dr.Close()

        End Using

        cbxUnidadeMedida.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Lists every licensee, unfiltered and with no blank entry. Load then picks the one matching
    ''' licensed_id.
    ''' </summary>
    Public Sub carregarLicenciados()
        Using conn = ConexaoDB.GetConnection
            conn.Open()

            cbxLicenciado.Items.Clear()

            strSQL = "SELECT  id, name " & vbCrLf
            strSQL &= "FROM licensed" & vbCrLf
            strSQL &= "ORDER BY name" & vbCrLf

            Dim dr As IDataReader = getReader(conn, strSQL)
            While dr.Read
                cbxLicenciado.Items.Add(New MeuItemData(dr("id"), dr("name")))
            End While
            dr.Close()

        End Using
    End Sub
    ''' <summary>
    ''' Pastes comma-separated or plain clipboard text, one EAN per line, into the ean cells from the
    ''' current row down, stopping before the last grid row. The start row must not be marked
    ''' Lavender. Once the clipboard lines run out, ReadLine returns Nothing and the remaining cells
    ''' are emptied.
    ''' </summary>
    Private Sub btnColarEan_Click(sender As Object, e As EventArgs)

        Dim clipboardData As IDataObject = Clipboard.GetDataObject()
        Dim dados = clipboardData.GetData(DataFormats.CommaSeparatedValue)
        ' Text copied from an editor has no comma-separated form; its lines are read the same way.
        If dados Is Nothing Then dados = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(Clipboard.GetText()))
        Dim eanList As New StreamReader(CType(dados, Stream))

        ' CurrentCell is the cell the user last focused. The paste starts at its row and the
        ' column is ignored.
        If dtgGrade.CurrentCell.RowIndex >= 0 Then
            Dim i = dtgGrade.CurrentCell.RowIndex

            If dtgGrade.Rows(i).DefaultCellStyle.BackColor <> Color.Lavender Then
                ' Stops before the placeholder row. For example, with three data rows RowCount is
                ' 4; starting at row 1 fills rows 1 and 2, and the loop ends when i reaches 3.
                ' Only the start row's colour is checked, so Lavender rows further down are
                ' overwritten.
                Do While i < dtgGrade.RowCount - 1
                    Try
                        Dim line = eanList.ReadLine()
                        dtgGrade("ean", i).Value = line
                        i += 1
                    Catch ex As Exception

                    End Try

                Loop

            End If
        End If

    End Sub

    ''' <summary>
    ''' Header clicks have RowIndex -1 and are ignored. Any other column than abrir, baixar and
    ''' renomear previews the row.
    ''' </summary>
    Private Sub dtgAnexos_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgAnexos.CellClick

        If e.RowIndex >= 0 Then
            Try
                ' The preview is cleared before any branch runs, so rows that are not JPG leave
                ' the box empty.
                pbxPreview.Image = Nothing

                If e.ColumnIndex <> abrir.Index And e.ColumnIndex <> baixar.Index And e.ColumnIndex <> renomear.Index Then

                    Dim caminho As String
                    ' The file name is the temp folder plus "anexo", "anexo." and the extension,
                    ' e.g. "...\Temp\anexoanexo.PDF". Every click reuses that one file. Any error
                    ' in this handler ends in the Catch below, which shows it.
                    caminho = System.IO.Path.GetTempPath() & "anexo"

                    Dim bytes() As Byte
                    ' The bytes were placed in the Tag by carregarAnexos or btnAdicionar_Click.
                    bytes = dtgAnexos("nomeArquivo", e.RowIndex).Tag

                    ' The extension is compared in upper case. Extensions other than JPG and PDF
                    ' only clear the preview.
                    Select Case UCase(dtgAnexos("extensao", e.RowIndex).Value)
                        Case "JPG"

                            Dim stream As Stream = New MemoryStream(bytes)
                            ' Image.FromStream needs its stream to stay open for as long as the
                            ' image is used, so the MemoryStream is not disposed here.
                            pbxPreview.Image = Image.FromStream(stream)
                            pbxPreview.Visible = True

                        ' PDFs are not shown in the form. The bytes are written to the temp file
                        ' and the preview box is hidden.
                        Case "PDF"

                            'Escreve o conteúdo do pdf na pasta TEMP
                            System.IO.File.WriteAllBytes(caminho & "anexo." & dtgAnexos("extensao", e.RowIndex).Value, bytes)

                            Dim fNew As New System.IO.FileInfo(caminho & "anexo." & dtgAnexos("extensao", e.RowIndex).Value)
                            Dim lngSize As Long = fNew.Length

                            Dim fsFile As New System.IO.FileStream(caminho & "anexo." & dtgAnexos("extensao", e.RowIndex).Value, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                            Dim brBinary As New System.IO.BinaryReader(fsFile)

                            brBinary.Close()
                            fsFile.Close()
                            pbxPreview.Visible = False

                    End Select

                ElseIf e.ColumnIndex = abrir.Index Then
                    Dim caminho As String
                    caminho = System.IO.Path.GetTempPath() & "anexo"

                    Dim bytes() As Byte
                    bytes = dtgAnexos("nomeArquivo", e.RowIndex).Tag

                    System.IO.File.WriteAllBytes(caminho & "anexo." & dtgAnexos("extensao", e.RowIndex).Value, bytes)

                    Process.Start(caminho & "anexo." & dtgAnexos("extensao", e.RowIndex).Value)

                ElseIf e.ColumnIndex = baixar.Index Then

                    ' Decodes the bytes as an image and saves it on the Desktop under the name
                    ' shown in the grid. Bytes that are not an image, such as a PDF, make
                    ' FromStream throw, and the inner Catch reports a download error.
                    Try

                        Dim bytes() As Byte
                        bytes = dtgAnexos("nomeArquivo", e.RowIndex).Tag

                        Dim stream As Stream = New MemoryStream(bytes)
                        Dim img As Image = Image.FromStream(stream)

                        ' Under Mono the Desktop folder may not exist yet, and Image.Save (native GDI+)
                        ' takes no "\" as a folder separator.
                        Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Desktop)

                        img.Save(Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, dtgAnexos("nomeArquivo", e.RowIndex).Value))

                    Catch ex As Exception
                        MsgBox("Erro ao baixar arquivo." & vbCrLf & vbCrLf & ex.Message)
                    End Try

                ElseIf e.ColumnIndex = renomear.Index Then

                    If MsgBox("Deseja renomear este arquivo?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        ' InputBox returns an empty string when the user cancels, so both a blank
                        ' name and Cancel abort the rename.
                        Dim nome = InputBox("Informe o nome do arquivo (em branco para cancelar):", "Nome Arquivo", "")

                        ' Appends ".JPG" unless the name already ends with it in any case. For
                        ' example, "frente" becomes "frente.JPG", and the UCase calls below store
                        ' "FRENTE.JPG".
                        If nome <> "" AndAlso Not UCase(nome) Like "*.JPG" Then
                            nome &= ".JPG"
                        End If

                        If nome <> "" Then
                            Using conn = ConexaoDB.GetConnection
                                conn.Open()

                                ' Manual rows update produto_img_manual by the id in the fonte
                                ' Tag. Sheet rows are renamed in sim_fpa02_anexos only when they
                                ' are JPG; for other sheet rows nothing is saved, yet
                                ' pendenteOmnichannel still runs.
                                If dtgAnexos("fonte", e.RowIndex).Value = "MANUAL" Then

                                    Dim strTabela = "produto_img_manual"
                                    Dim dicIdAtual As New Dictionary(Of String, String)
                                    Dim dicNovo As New Dictionary(Of String, String)

                                    dicIdAtual.Add("id", mCInt(dtgAnexos("fonte", e.RowIndex).Tag))

                                    ' The new name is handed to SalvarSql already quoted by
                                    ' cSQLString.
                                    dicNovo.Add("nomearquivo", cSQLString(UCase(nome)))

                                    Dim erroSql = SalvarSql(conn, dicIdAtual, dicNovo, strTabela, True)
                                    ' A non-empty return from SalvarSql is treated as an error.
                                    ' Throwing it lands in the outer Catch before the grid cell is
                                    ' changed, so the grid never shows a name the database
                                    ' rejected.
                                    If erroSql <> "" Then Throw New Exception(erroSql)

                                    dtgAnexos("nomeArquivo", e.RowIndex).Value = UCase(nome)

                                Else

                                    Select Case UCase(dtgAnexos("extensao", e.RowIndex).Value)
                                        Case "JPG"

                                            Dim strTabela = "sim_fpa02_anexos"
                                            Dim dicIdAtual As New Dictionary(Of String, String)
                                            Dim dicNovo As New Dictionary(Of String, String)

                                            dicIdAtual.Add("id", mCInt(dtgAnexos("fonte", e.RowIndex).Tag))

                                            dicNovo.Add("nomearquivo", cSQLString(UCase(nome)))

                                            Dim erroSql = SalvarSql(conn, dicIdAtual, dicNovo, strTabela, True)
                                            If erroSql <> "" Then Throw New Exception(erroSql)

                                            dtgAnexos("nomeArquivo", e.RowIndex).Value = UCase(nome)

                                    End Select

                                End If

                            End Using

                            ' Runs after every confirmed rename with a non-blank name, so the
                            ' reference is marked for sending again.
                            pendenteOmnichannel()

                        End If

                    End If

                End If

            Catch ex As Exception
                MsgBox("Erro no anexo." & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Keys pressed while a child control has focus reach this handler only when the form's
    ''' KeyPreview is on.
    ''' </summary>
    Private Sub frmCadastrarProduto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click

        gerarRelatorio()

    End Sub
    ''' <summary>
    ''' Builds Produtos.xlsx with a header row and one row per grid data row. The form's header
    ''' fields are repeated on every row, and the colour, size and EAN come from the grid.
    ''' </summary>
    Public Sub gerarRelatorio()

        Dim WB As Workbook = New Workbook()

        Dim Sheet As Worksheet = WB.Worksheets(0)

        Dim Estilo_DataRedCharuto As New Style
        Estilo_DataRedCharuto.HorizontalAlignment = TextAlignmentType.Center
        Estilo_DataRedCharuto.Custom = "dd/MM/yyyy"
        Estilo_DataRedCharuto.ForegroundColor = Color.White
        Estilo_DataRedCharuto.Pattern = BackgroundType.Solid

        Dim Estilo_TexRedCharuto As New Style
        Estilo_TexRedCharuto.HorizontalAlignment = TextAlignmentType.Left
        Estilo_TexRedCharuto.ForegroundColor = Color.White
        Estilo_TexRedCharuto.Pattern = BackgroundType.Solid

        Dim Estilo_IntRedCharuto As New Style
        Estilo_IntRedCharuto.HorizontalAlignment = TextAlignmentType.Center
        Estilo_IntRedCharuto.ForegroundColor = Color.White
        Estilo_IntRedCharuto.Pattern = BackgroundType.Solid

        Dim Estilo_ValuRedCharuto As New Style
        Estilo_ValuRedCharuto.HorizontalAlignment = TextAlignmentType.Right
        Estilo_ValuRedCharuto.ForegroundColor = Color.White
        Estilo_ValuRedCharuto.Custom = "R$ #,##0.00"
        Estilo_ValuRedCharuto.Pattern = BackgroundType.Solid
        Estilo_ValuRedCharuto.Font.Color = Color.Green
        Estilo_ValuRedCharuto.Font.IsBold() = True

        Dim Estilo_ValuNegaRedCharuto As New Style
        Estilo_ValuNegaRedCharuto.HorizontalAlignment = TextAlignmentType.Right
        Estilo_ValuNegaRedCharuto.ForegroundColor = Color.White
        Estilo_ValuNegaRedCharuto.Custom = "R$ #,##0.00"
        Estilo_ValuNegaRedCharuto.Pattern = BackgroundType.Solid
        Estilo_ValuNegaRedCharuto.Font.Color = Color.Red
        Estilo_ValuNegaRedCharuto.Font.IsBold() = True

        Dim Estilo_DataStandart As New Style
        Estilo_DataStandart.HorizontalAlignment = TextAlignmentType.Center
        Estilo_DataStandart.Custom = "dd/MM/yyyy"
        Estilo_DataStandart.ForegroundColor = Color.LightBlue
        Estilo_DataStandart.Pattern = BackgroundType.Solid

        Dim Estilo_TexStandart As New Style
        Estilo_TexStandart.HorizontalAlignment = TextAlignmentType.Left
        Estilo_TexStandart.ForegroundColor = Color.LightBlue
        Estilo_TexStandart.Pattern = BackgroundType.Solid

        Dim Estilo_IntStandart As New Style
        Estilo_IntStandart.HorizontalAlignment = TextAlignmentType.Center
        Estilo_IntStandart.ForegroundColor = Color.LightBlue
        Estilo_IntStandart.Pattern = BackgroundType.Solid

        Dim Estilo_ValuStandart As New Style
        Estilo_ValuStandart.Custom = "R$ #,##0.00"
        Estilo_ValuStandart.HorizontalAlignment = TextAlignmentType.Right
        Estilo_ValuStandart.ForegroundColor = Color.LightBlue
        Estilo_ValuStandart.Pattern = BackgroundType.Solid
        Estilo_ValuStandart.Font.Color = Color.Green
        Estilo_ValuStandart.Font.IsBold() = True

        Dim Estilo_ValuNegaStandart As New Style
        Estilo_ValuNegaStandart.Custom = "R$ #,##0.00"
        Estilo_ValuNegaStandart.HorizontalAlignment = TextAlignmentType.Right
        Estilo_ValuNegaStandart.ForegroundColor = Color.LightBlue
        Estilo_ValuNegaStandart.Pattern = BackgroundType.Solid
        Estilo_ValuNegaStandart.Font.Color = Color.Red
        Estilo_ValuNegaStandart.Font.IsBold() = True

        Dim EstiloLinhasPlanilha As New Style
        EstiloLinhasPlanilha.Borders(BorderType.BottomBorder).LineStyle = CellBorderType.Thin
        EstiloLinhasPlanilha.Borders(BorderType.BottomBorder).Color = Color.Black
        EstiloLinhasPlanilha.HorizontalAlignment = TextAlignmentType.Center


        ' All 17 columns get explicit widths below, so the standard width only affects the empty
        ' columns to their right.
        Sheet.PageSetup.TopMargin = 1
        Sheet.Cells.StandardWidth = 2.14

        Dim col As Integer = 0
        Sheet.Cells.SetColumnWidth(col, 50)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Licenciado"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Referência"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Cód. Galrovio"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 50)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Descrição"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "NCM"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 24)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Data Cadastro"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Data Entrega"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Data Lançamento"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "IPI"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Categoria"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 24)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Tipo"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 24)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Coleção"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Departamento"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Unidade Medida"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 24)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Cor"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 12)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Tamanho"

        col = col + 1
        Sheet.Cells.SetColumnWidth(col, 24)
        Sheet.Cells(0, col).SetStyle(EstiloLinhasPlanilha)
        Sheet.Cells(0, col).Value = "Ean"

        ' Data starts on sheet row 1, under the header in row 0.
        Dim ln As Integer = 1

        ' Stops at RowCount - 2 to leave out the placeholder row. Three data rows and the
        ' placeholder give i from 0 to 2. A grid that has only the placeholder exports just the
        ' header.
        For i = 0 To dtgGrade.RowCount - 2

            col = 0
            Sheet.Cells(ln, col).Value = cbxLicenciado.Text
            ' Row shading alternates: odd sheet rows get the light blue "Standart" styles and even
            ' rows the white "RedCharuto" styles. The first data row, ln 1, is light blue.
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtReferencia.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtGalrovioCode.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtDescricao.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtNcm.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtDataCadastro.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtDataEntrega.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtDataLancamento.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = txtIPI.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = cbxCategoria.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = cbxTipo.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = cbxColecao.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = cbxDepartameto.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = cbxUnidadeMedida.Text
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_DataRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_DataStandart)
            End If

            col = col + 1
            ' The colour cell holds the combo text, such as "AZUL-12", or Nothing when the cell
            ' was left blank.
            Sheet.Cells(ln, col).Value = dtgGrade("cor", i).Value
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = dtgGrade("tamanho", i).Value
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            col = col + 1
            Sheet.Cells(ln, col).Value = dtgGrade("ean", i).Value
            If ln Mod 2 = 0 Then
                Sheet.Cells(ln, col).SetStyle(Estilo_TexRedCharuto)
            Else
                Sheet.Cells(ln, col).SetStyle(Estilo_TexStandart)
            End If

            ln += 1
        Next


        ' Fixed file name, so each export replaces the previous file on the Desktop.
        ' CreateDirectory makes sure the folder exists before the save.
        Dim url As String = My.Computer.FileSystem.SpecialDirectories.Desktop & "\Produtos.xlsx"
        Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Desktop)

        WB.Save(url, SaveFormat.Xlsx)

        removePlanilha(url)

        ' As in exportarExcelAspose: where no program opens the file, say so instead of failing.
        Try
            Process.Start(url)
        Catch ex As Exception
            MsgBox("Erro ao abrir o arquivo do excel." & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Erro ao gerar arquivo")
        End Try

    End Sub
    ''' <summary>
    ''' Marks every product row of the reference as not yet sent by setting integradoftpomni to
    ''' false. enviarImagens sets it back to true. The reference is compared exactly, without TRIM.
    ''' </summary>
    Public Sub pendenteOmnichannel()

        strSQL = "UPDATE product set integradoftpomni='f' WHERE reference =" & cSQLString(Me.txtReferencia.Text)
        ConexaoDB.executaSqlNonQuery(strSQL)

    End Sub
    ''' <summary>
    ''' Resets the four integration flags of every product row whose reference exactly equals the
    ''' reference box.
    ''' </summary>
    Public Sub pendenteIntegrarMillennium()

        strSQL = "UPDATE product set integradomillfranquia='f',integradomillfinanceiro='f', integradovitrine='f', integradovitrine3='f' WHERE reference =" & cSQLString(Me.txtReferencia.Text)
        ConexaoDB.executaSqlNonQuery(strSQL)

    End Sub

    ''' <summary>
    ''' Adds a manual image in four stages: the five-image limit per reference, a file pick, size
    ''' and extension checks, then insert and grid update. Each failed check shows a message and
    ''' leaves before anything is written.
    ''' </summary>
    Private Sub btnAdicionar_Click(sender As Object, e As EventArgs)

        Dim limiteAtingido As Boolean = False

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            strSQL = "SELECT COUNT(*) FROM produto_img_manual WHERE TRIM(referencia)= " & cSQLString(txtReferencia.Text)
            Using drTotal As IDataReader = getReader(conn, strSQL)
                While drTotal.Read
                    ' COUNT(*) returns one row, so the limit is reached when the reference already
                    ' has 5 or more manual images.
                    If mCInt(drTotal(0)) >= 5 Then
                        limiteAtingido = True
                    End If
                End While
                drTotal.Close()
            End Using

            If limiteAtingido Then
                MsgBox("São permitidas apenas 5 imagens por refeência.", vbCritical, "Erro")
                Exit Sub
            End If

            ' An empty path means no file was chosen, and the method leaves silently.
            Dim caminhoArquivo = RetornaCaminhoArquivo()
            If caminhoArquivo = "" Then
                Exit Sub
            End If

            Dim fFile As New FileInfo(caminhoArquivo)

            ' The limit is 210000 bytes, so a file of 210001 bytes is refused.
            If fFile.Length > 210000 Then
                MsgBox("O tamanho do arquivo não pode ser superior a 200kb.", vbCritical, "Erro")
                Exit Sub
            End If

            ' Takes the last three characters as the extension. "foto.JPG" gives "JPG", while
            ' "foto.jpeg" gives "peg" and is refused as not jpg.
            Dim extensao = caminhoArquivo.Substring(caminhoArquivo.Length - 3, 3)

            Dim aByte() As Byte
            If UCase(extensao) = "JPG" Then
                ' Image.FromFile keeps the picked file open while the preview shows it.
                pbxPreview.Image = Image.FromFile(caminhoArquivo)
                Dim stream As New System.IO.MemoryStream()
                ' The image is re-encoded as JPEG before storing. The saved bytes are this
                ' re-encoded image, not the original file, so their size can differ from the size
                ' checked above.
                pbxPreview.Image.Save(stream, ImageFormat.Jpeg)
                aByte = stream.ToArray()
                pbxPreview.Visible = True
            Else
                MsgBox("O arquivo deve estar no formato jpg.", vbCritical, "Erro")
                Exit Sub
            End If

            ' The new id is the highest existing id plus one; for example, 41 gives 42.
            strSQL = "SELECT MAX(id) FROM produto_img_manual"
            Dim dr As IDataReader

            dr = getReader(conn, strSQL)
            Dim id As Integer = 0
            While dr.Read
                id = mCInt(dr(0))
            End While
            dr.Close()
            id += 1

            ' Only the image bytes go in as a parameter. The other values are concatenated into
            ' the SQL text, quoted by cSQLString. The file name and extension keep the case they
            ' had on disk.
            Dim cmd As New Npgsql.NpgsqlCommand("INSERT INTO  produto_img_manual (id, licensed_id, referencia, nomearquivo, anexo, extensao) VALUES (" & id & "," & licensed_id & ", " & cSQLString(txtReferencia.Text) & ", " & cSQLString(fFile.Name) & ", @anexo, " & cSQLString(extensao) & ")", conn)
            cmd.Parameters.AddWithValue("@anexo", aByte)
            cmd.ExecuteNonQuery()

            pendenteOmnichannel()

            dtgAnexos.Rows.Add()
            ' The new row mirrors the layout of carregarAnexos, so the click, rename and remove
            ' handlers work on it too. Column names are looked up without regard to case, so
            ' "nomearquivo" finds the nomeArquivo column.
            dtgAnexos("nomearquivo", dtgAnexos.RowCount - 1).Tag = aByte
            dtgAnexos("nomearquivo", dtgAnexos.RowCount - 1).Value = fFile.Name
            dtgAnexos("extensao", dtgAnexos.RowCount - 1).Value = extensao
            dtgAnexos("fonte", dtgAnexos.RowCount - 1).Value = "MANUAL"
            dtgAnexos("fonte", dtgAnexos.RowCount - 1).Tag = id


        End Using

        MsgBox("Anexo incluído com sucesso.")

    End Sub

    ''' <summary>
    ''' Deletes the manual image on the current row by the id in its fonte Tag, marks the reference
    ''' for resending, and removes the row. Sheet attachments are refused.
    ''' </summary>
    Private Sub btnRemover_Click(sender As Object, e As EventArgs)

        If dtgAnexos.RowCount > 0 Then

            If Not dtgAnexos("fonte", dtgAnexos.CurrentCell.RowIndex).Value = "MANUAL" Then
                MsgBox("Você só pode excluir imagens de fonte manual.")
                Exit Sub
            End If

            Using conn = ConexaoDB.GetConnection
                conn.Open()

                strSQL = "DELETE FROM produto_img_manual WHERE id=" & mCInt(dtgAnexos("fonte", dtgAnexos.CurrentCell.RowIndex).Tag)

                Dim cm As New Npgsql.NpgsqlCommand
                cm.CommandText = strSQL
                cm.Connection = conn
                cm.ExecuteNonQuery()

                pendenteOmnichannel()

                dtgAnexos.Rows.RemoveAt(dtgAnexos.CurrentCell.RowIndex)
                pbxPreview.Visible = False

            End Using

            MsgBox("Anexo excluído com sucesso.")

        End If

    End Sub

    ''' <summary>
    ''' Upper-cases the typed text and accepts it only if it exactly matches an item description.
    ''' Typing "camiseta" becomes "CAMISETA" and matches only an item stored in upper case. An
    ''' unmatched text is cleared; a match reloads the subcategories.
    ''' </summary>
    Private Sub cbxCategoria_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxCategoria.Validating

        cbxCategoria.Text = UCase(cbxCategoria.Text)
        ' An empty box is accepted as is, and the subcategories are not reloaded.
        If cbxCategoria.Text = "" Then Exit Sub

        Dim encontrou As Boolean = False
        For Each item As MeuItemData In cbxCategoria.Items
            If item.Descricao = cbxCategoria.Text Then encontrou = True
        Next

        If encontrou Then

            carregaSubCategorias()

        Else

            cbxCategoria.Text = ""

        End If

    End Sub
    ''' <summary>
    ''' Lists the licensee's subcategories of the selected category, after a blank entry.
    ''' subcategoryid decides which entry is preselected. With the blank category selected, the
    ''' query looks for category 0.
    ''' </summary>
    Public Sub carregaSubCategorias()

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            cbxSubCategoria.Items.Clear()
            cbxSubCategoria.Items.Add(New MeuItemData(0, ""))
            cbxSubCategoria.SelectedIndex = 0

            strSQL = "SELECT  s.id, s.name " & vbCrLf
            strSQL &= "FROM subcategory s" & vbCrLf
            strSQL &= "LEFT JOIN entity_subcategory e" & vbCrLf
            strSQL &= "ON e.subcategories_id=s.id" & vbCrLf
            strSQL &= "WHERE e.id=" & licensed_id & vbCrLf
            ' Depends on cbxCategoria.SelectedItem being set. Load and cbxCategoria_Validating
            ' call this only after a category text has been chosen or matched.
            strSQL &= "AND e.categories_id=" & mCInt(CType(cbxCategoria.SelectedItem, MeuItemData).Valor) & vbCrLf
            strSQL &= "ORDER BY s.name" & vbCrLf

            Dim dr As IDataReader = getReader(conn, strSQL)
            While dr.Read
                cbxSubCategoria.Items.Add(New MeuItemData(dr("id"), dr("name")))
                If mCInt(dr("id")) = subcategoryid Then
                    cbxSubCategoria.SelectedIndex = cbxSubCategoria.Items.Count - 1
                End If
            End While
            dr.Close()

        End Using

    End Sub

    ''' <summary>
    ''' Same rule as the category box without a dependent list: the text is upper-cased and cleared
    ''' when it matches no item.
    ''' </summary>
    Private Sub cbxTipo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxTipo.Validating

        cbxTipo.Text = UCase(cbxTipo.Text)
        If cbxTipo.Text = "" Then Exit Sub

        Dim encontrou As Boolean = False
        For Each item As MeuItemData In cbxTipo.Items
            If item.Descricao = cbxTipo.Text Then encontrou = True
        Next

        If Not encontrou Then
            cbxTipo.Text = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clears the collection text unless its upper-cased form matches an item exactly.
    ''' </summary>
    Private Sub cbxColecao_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxColecao.Validating

        cbxColecao.Text = UCase(cbxColecao.Text)
        If cbxColecao.Text = "" Then Exit Sub

        Dim encontrou As Boolean = False
        For Each item As MeuItemData In cbxColecao.Items
            If item.Descricao = cbxColecao.Text Then encontrou = True
        Next

        If Not encontrou Then
            cbxColecao.Text = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clears the department text unless its upper-cased form matches an item exactly.
    ''' </summary>
    Private Sub cbxDepartameto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxDepartameto.Validating

        cbxDepartameto.Text = UCase(cbxDepartameto.Text)
        If cbxDepartameto.Text = "" Then Exit Sub

        Dim encontrou As Boolean = False
        For Each item As MeuItemData In cbxDepartameto.Items
            If item.Descricao = cbxDepartameto.Text Then encontrou = True
        Next

        If Not encontrou Then
            cbxDepartameto.Text = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clears the measure unit text unless its upper-cased form matches an item exactly.
    ''' </summary>
    Private Sub cbxUnidadeMedida_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxUnidadeMedida.Validating

        cbxUnidadeMedida.Text = UCase(cbxUnidadeMedida.Text)
        If cbxUnidadeMedida.Text = "" Then Exit Sub

        Dim encontrou As Boolean = False
        For Each item As MeuItemData In cbxUnidadeMedida.Items
            If item.Descricao = cbxUnidadeMedida.Text Then encontrou = True
        Next

        If Not encontrou Then
            cbxUnidadeMedida.Text = ""
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Maps each reference to at most five image byte arrays. Manual images are read first and take
    ''' the first slots, then fase 4 sheet attachments fill the rest. Files whose trimmed name
    ''' starts with ERRO in any case are skipped.
    ''' </summary>
    Public Function getBytes() As Dictionary(Of String, List(Of Byte()))

        Dim dicRetorno As New Dictionary(Of String, List(Of Byte()))
        Dim lstByte As New List(Of Byte())

        Using conn = ConexaoDB.GetConnection
            conn.Open()

            strSQL = "SELECT referencia, anexo " & vbCrLf
            strSQL &= "FROM product p" & vbCrLf
            strSQL &= "LEFT JOIN produto_img_manual pro" & vbCrLf
            strSQL &= "ON TRIM(p.reference)=TRIM(pro.referencia)" & vbCrLf
            ' Filtering on the image table's referencia makes the LEFT JOIN act as an inner match.
            ' No licensed_id filter is applied.
            strSQL &= "WHERE TRIM(referencia)=" & cSQLString(reference) & vbCrLf
            strSQL &= "AND UPPER(TRIM(nomearquivo)) NOT LIKE 'ERRO%'" & vbCrLf
            ' One row per image: the join gives one per product row (colour/size) of the reference.
            strSQL &= "GROUP BY referencia, anexo" & vbCrLf
            strSQL &= "ORDER BY referencia" & vbCrLf

            Using dr As IDataReader = getReader(conn, strSQL)
                While dr.Read

                    lstByte = New List(Of Byte())

                    If dicRetorno.ContainsKey(dr("referencia")) Then
                        ' Arrays beyond the fifth are dropped. With 4 manual images and 3 sheet
                        ' images, the list holds the 4 manual ones and the first sheet image.
                        If dicRetorno(dr("referencia")).Count < 5 Then
                            dicRetorno(dr("referencia")).Add(dr("anexo"))
                        End If
                    Else
                        lstByte.Add(dr("anexo"))
                        dicRetorno.Add(dr("referencia"), lstByte)
                    End If

                End While
                dr.Close()
            End Using

            strSQL = "SELECT pro.referencia, ane.anexo" & vbCrLf
            strSQL &= "FROM product p" & vbCrLf
            strSQL &= "LEFT JOIN sim_fpa02_produto pro" & vbCrLf
            strSQL &= "ON TRIM(pro.referencia)=TRIM(p.reference)" & vbCrLf
            strSQL &= "LEFT JOIN sim_fpa02_anexos ane" & vbCrLf
            strSQL &= "ON pro.ficha02_id=ane.fpa02_id" & vbCrLf
            strSQL &= "WHERE TRIM(pro.referencia)=" & cSQLString(reference) & vbCrLf
            ' Same fase 4 condition as carregarAnexos, so the images sent are the sheet
            ' attachments the form lists.
            strSQL &= "AND (SELECT fase FROM sim_ficha_analise_produto_02 WHERE id=pro.ficha02_id)=4" & vbCrLf
            strSQL &= "AND UPPER(TRIM(nomearquivo)) NOT LIKE 'ERRO%'" & vbCrLf
            strSQL &= "GROUP BY pro.referencia, ane.anexo" & vbCrLf
            strSQL &= "ORDER BY pro.referencia" & vbCrLf

            Using dr As IDataReader = getReader(conn, strSQL)
                While dr.Read

                    If dicRetorno.ContainsKey(dr("referencia")) Then
                        If dicRetorno(dr("referencia")).Count < 5 Then
                            dicRetorno(dr("referencia")).Add(dr("anexo"))
                        End If
                    Else
                        lstByte = New List(Of Byte())
                        lstByte.Add(dr("anexo"))
                        dicRetorno.Add(dr("referencia"), lstByte)
                    End If

                End While

                dr.Close()
            End Using

        End Using

        Return dicRetorno

    End Function
    Public Sub enviarImagens()
        Dim dicRef As New Dictionary(Of String, List(Of Byte()))

        dicRef = getBytes()

        ' With no image there is nothing to send, and the IN list of the update below would be empty.
        If dicRef.Count = 0 Then
            MsgBox("Não há imagens para enviar.", vbInformation)
            Exit Sub
        End If

        ' Lets the form repaint after the confirmation box before the blocking FTP calls start.
        Application.DoEvents()

        ' Server, folder and account come from the settings (CfgFTP).
        Dim cFTP As New CfgFTP
        ' The server and folder strings are joined to the file name with nothing in between, so
        ' they must carry their own separators. Reference ABC gives the files ABC-1.jpg up to
        ' ABC-5.jpg.
        Dim url = cFTP.ftp
        Dim pasta As String = cFTP.ftpFolderOficial

        Dim in_Query As New List(Of String)

        For Each item In dicRef

            ' Collects each quoted reference for the IN list of the final flag update.
            in_Query.Add(cSQLString(item.Key))

            Dim i = 0

            ' Deletes the old remote files ABC-1.jpg to ABC-5.jpg in order and stops at the first
            ' delete that fails. If -1 and -2 exist but -3 does not, the loop stops at -3 and
            ' anything numbered higher stays.
            For k = 1 To 5

                Dim requestD As FtpWebRequest = FtpWebRequest.Create(url & pasta & item.Key & "-" & k & ".jpg")
                requestD.Method = WebRequestMethods.Ftp.DeleteFile

                requestD.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)

                Dim deletesuceso As FtpWebResponse

                Try
                    deletesuceso = requestD.GetResponse()
                    deletesuceso.Close()
                Catch ex As Exception
                    Exit For
                End Try

            Next

            ' Uploads the arrays in list order as -1, -2 and so on. i restarts for each reference,
            ' so manual images get the lowest numbers.
            For Each b In item.Value

                i = i + 1

                Try

                    Dim request As FtpWebRequest = FtpWebRequest.Create(url & pasta & item.Key & "-" & i & ".jpg")
                    request.Method = WebRequestMethods.Ftp.UploadFile

                    request.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)

                    request.ContentLength = b.Length
                    request.UsePassive = True
                    ' Binary mode sends the JPEG bytes unchanged. Passive mode has the client open
                    ' the data connection, and SSL is off, so plain FTP is used.
                    request.UseBinary = True

                    request.ServicePoint.ConnectionLimit = b.Length
                    request.EnableSsl = False

                    Using requestStream As IO.Stream = request.GetRequestStream()
                        requestStream.Write(b, 0, b.Length)
                        requestStream.Close()
                    End Using

                    ' The upload is completed and confirmed by GetResponse. A server refusal
                    ' surfaces there as a WebException.
                    Dim response As FtpWebResponse = request.GetResponse()
                    response.Close()

                Catch webEx As WebException
                    ' An upload error ends the whole send. The flag update below is reached only
                    ' when every upload succeeded, so no reference is marked as sent after a
                    ' failure.
                    ' With no answer from the server (refused, timed out) there is no response.
                    Throw New Exception(If(TryCast(webEx.Response, FtpWebResponse)?.StatusDescription, webEx.Message))
                End Try

            Next

        Next

        ' Marks every product row of the sent references as sent, matching the reference exactly.
        strSQL = "UPDATE product set integradoftpomni='t' WHERE reference IN (" & String.Join(",", in_Query) & ")"
        ConexaoDB.executaSqlNonQuery(strSQL)

        MsgBox("Imagens enviadas com sucesso.", vbInformation)
    End Sub

    ''' <summary>
    ''' Asks for confirmation and then runs the upload. Exceptions from enviarImagens are not caught
    ''' here.
    ''' </summary>
    Private Sub btnFTP_Click(sender As Object, e As EventArgs)

        If MsgBox("Deseja enviar as imagens para o Omnichannel?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            enviarImagens()
        End If

    End Sub
End Class
