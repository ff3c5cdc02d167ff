' Validates a product record held in the form and manages the per-colour JPEG images kept in a
' local folder named after the record id. validacoes checks the form fields, the SKU grid and that
' folder, and either collects Portuguese messages or reduces the failures to a category.
' adicionaImagem and removeImagem act on the image slot whose context menu was used, writing or
' deleting files named id_reference_colour_position.jpg in the folder. carregaImagensCores
' rebuilds the colour strip from the same folder, calling adicionaPainelCor to add each colour's
' thumbnail and label. The image edits depend on corSelecionada, and on referenciaSelecionada for
' grouped records, having been set beforehand.
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing
Imports Npgsql
Imports FirebirdSql.Data.FirebirdClient
Imports Aspose.Cells
Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls the database function atualizacapaprodutoaud with the record id and the logged-in user
    ''' id on the caller's connection, which must already be open. Exceptions are caught and
    ''' discarded, so the routine returns normally whether or not the call ran.
    ''' </summary>
    Public Sub atualizaLogEldalor(conexao As NpgsqlConnection)
        Try
            ' strSQL is not local, so this replaces the text last built by any other query in the
            ' form.
            strSQL = String.Format("SELECT atualizacapaprodutoaud({0},{1})", idEldalor2, usuarioLogadoID)
            Dim cmd As New NpgsqlCommand With {
                .CommandText = strSQL,
                .Connection = conexao
            }

            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs every check in a fixed order and has two modes. With analise True, each failure appends
    ''' a message line and the joined text is returned, which is empty when everything passes. With
    ''' analise False no messages are kept. Failures only set erroAtributo (fields and SKUs) or
    ''' erroImagem (too few images for a colour). The result is then "Atributo/Imagem", "Atributo",
    ''' "Imagem", or the empty string when nothing failed. For the id arguments, 0 means nothing was
    ''' chosen.
    ''' </summary>
    Function validacoes(analise As Boolean, type_id As Integer, category_id As Integer, subcategory_id As Integer, department_id As Integer, measureunit_id As Integer,
                        collection_id As Integer, funcionalidade_id As Integer, linha_id As Integer, division_id As Integer, garantia_id As Integer) As String
        Dim validaEldalor As String = ""
        Dim erroImagem, erroAtributo As Boolean
        erroImagem = False
        erroAtributo = False
        ' validancm runs a query on each call, so validation needs a reachable database.
        If Not validancm(txtNCM.Text) = True Then
            If analise Then
                validaEldalor &= "NCM inválido." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If category_id = 0 Then
            If analise Then
                validaEldalor &= "Categoria inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If subcategory_id = 0 Then
            If analise Then
                validaEldalor &= "Sub categoria inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If department_id = 0 Then
            If analise Then
                validaEldalor &= "Gênero inválido." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If


        If measureunit_id = 0 Then
            If analise Then
                validaEldalor &= "Unidade de medida inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If collection_id = 0 Then
            If analise Then
                validaEldalor &= "Coleção inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If


        If funcionalidade_id = 0 Then
            If analise Then
                validaEldalor &= "Funcionalidade inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If linha_id = 0 Then
            If analise Then
                validaEldalor &= "Linha inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If division_id = 0 Then
            If analise Then
                validaEldalor &= "Divisão inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If garantia_id = 0 Then
            If analise Then
                validaEldalor &= "Garantia inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If txtIPI.Text = "" Then
            If analise Then
                validaEldalor &= "IPI Inválido." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If txtPrecoSellOut.Text = "" Then
            If analise Then
                validaEldalor &= "Preço sell out inválido." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If txtPrecoSellIn.Text = "" Then
            If analise Then
                validaEldalor &= "Preço sell in inválido." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If txtDescricao.Text = "" Then
            If analise Then
                validaEldalor &= "Descrição inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If txtRelease.Text = "" Then
            If analise Then
                validaEldalor &= "Descrição web inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If txtCaracteristicas.Text = "" Then
            If analise Then
                validaEldalor &= "Características inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        ' The date pickers and the origin combo count as empty when their text is a single space,
        ' whereas the text boxes above are tested against "".
        If dtpDesenvolvimento.Text = " " Then
            If analise Then
                validaEldalor &= "Data de desenvolvimento inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If dtpLancamento.Text = " " Then
            If analise Then
                validaEldalor &= "Data de lançamento inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If

        If cbxOrigem.Text = " " Then
            If analise Then
                validaEldalor &= "Origem inválida." & vbNewLine
            Else
                erroAtributo = True
            End If
        End If
        ' ELDALOR 1 is checked only when eldalor1Obrigatoria is set.
        If eldalor1Obrigatoria Then
            If cbxEldalor1.Text = "" Then
                If analise Then
                    validaEldalor &= "ELDALOR 1 inválida." & vbNewLine
                Else
                    erroAtributo = True
                End If
            End If
        End If


        ' Each reference and EAN is decomposed to NFD before the character test. An accented
        ' letter such as "É" becomes "E" plus a combining mark, which IsLetterOrDigit rejects. One
        ' message is added per offending character, so "AB-C." yields two identical lines.
        For linha = 0 To dtgSKUs.RowCount - 1
            texto = dtgSKUs.Item(cReferencia.Index, linha).Value.Normalize(System.Text.NormalizationForm.FormD)
            For Each c As Char In texto
                If Not Char.IsLetterOrDigit(c) Then
                    If analise Then
                        validaEldalor &= "A referência " & dtgSKUs.Item(cReferencia.Index, linha).Value & " deve conter apenas letras e números." & vbNewLine
                    Else
                        erroAtributo = True
                    End If
                End If
            Next
            texto = dtgSKUs.Item(cEan.Index, linha).Value.Normalize(System.Text.NormalizationForm.FormD)
            For Each c As Char In texto
                If Not Char.IsLetterOrDigit(c) Then
                    If analise Then
                        validaEldalor &= "O ean " & dtgSKUs.Item(cEan.Index, linha).Value & " deve conter apenas letras e números." & vbNewLine
                    Else
                        erroAtributo = True
                    End If
                End If
            Next
        Next

        ' Lists the record folder once, then for each entry of listaCores counts the files whose
        ' upper-cased name contains that colour. For grouped records, where an entry holds
        ' reference and colour separated by a line break, the pattern is "REFERENCE_COLOUR"
        ' instead. Each colour short of imagensPorCor adds the same message once.
        Dim di As New IO.DirectoryInfo(cFTP.pastatemp & idEldalor2)
        ' The folder is created by carregaImagensCores; GetFiles raises an exception if it does
        ' not exist.
        Dim aryFi As IO.FileInfo() = di.GetFiles()
        Dim fi As IO.FileInfo
        Dim contadorImagens As Integer
        For Each cor As String In listaCores
            contadorImagens = 0
            For Each fi In aryFi
                If Not isAgrupada Then
                    If UCase(Trim(fi.Name)) Like "*" & UCase(Trim(cor)) & "*" Then
                        contadorImagens += 1
                    End If
                Else
                    If UCase(Trim(fi.Name)) Like "*" & UCase(Trim(Split(cor, vbNewLine)(0))) & "_" & UCase(Trim(Split(cor, vbNewLine)(1))) & "*" Then
                        contadorImagens += 1
                    End If
                End If
            Next
            If contadorImagens < imagensPorCor Then
                If analise Then
                    validaEldalor &= "São necessárias ao menos " & imagensPorCor & " imagens por cor." & vbNewLine
                Else
                    erroImagem = True
                End If
            End If
        Next

        ' With no SKUs, the message text is assigned rather than appended. In analise mode this
        ' drops anything gathered above and returns only "Nenhum sku inserido".
        If dtgSKUs.RowCount = 0 Then
            If analise Then
                validaEldalor = "Nenhum sku inserido"
            Else
                erroAtributo = True
            End If
        End If

        For i As Integer = 0 To dtgSKUs.RowCount - 1
            ' An EAN must have 13 or 14 characters, so 12 or 15 fails. A wrong length and a failed
            ' Ultis.validaEan check each add a message, so one code can be reported twice.
            If dtgSKUs.Item(cEan.Index, i).Value.ToString.Length < 13 Or dtgSKUs.Item(cEan.Index, i).Value.ToString.Length > 14 Then
                If analise Then
                    validaEldalor &= "Ean " & dtgSKUs.Item(cEan.Index, i).Value & " é inválido." & vbNewLine
                Else
                    erroAtributo = True
                End If
            End If
            If Not Ultis.validaEan(dtgSKUs.Item(cEan.Index, i).Value, dtgSKUs.Item(cEan.Index, i).Value.ToString.Length) Then
                If analise Then
                    validaEldalor &= "Ean " & dtgSKUs.Item(cEan.Index, i).Value & " é inválido." & vbNewLine
                Else
                    erroAtributo = True
                End If
            End If
            ' The colour and size cells hold MeuItemData items. The null-conditional yields
            ' Nothing for an empty cell before mCInt is applied, and a result of 0 counts as not
            ' chosen.
            If mCInt(CType(dtgSKUs.Item(cCor.Index, i).Value, MeuItemData)?.Valor) = 0 Then
                If analise Then
                    validaEldalor &= "Cor inválida no ean " & dtgSKUs.Item(cEan.Index, i).Value & "." & vbNewLine
                Else
                    erroAtributo = True
                End If
            End If
            If mCInt(CType(dtgSKUs.Item(cTamanho.Index, i).Value, MeuItemData)?.Valor) = 0 Then
                If analise Then
                    validaEldalor &= "Tamanho inválido no ean " & dtgSKUs.Item(cEan.Index, i).Value & "." & vbNewLine
                Else
                    erroAtributo = True
                End If
            End If
        Next
        ' Messages are only built when analise is True and the flags are only set when it is
        ' False. So in analise mode the final branch always returns the message text, and
        ' otherwise the flags decide.
        If erroAtributo And erroImagem Then
            Return "Atributo/Imagem"
        ElseIf erroAtributo And Not erroImagem Then
            Return "Atributo"
        ElseIf Not erroAtributo And erroImagem Then
            Return "Imagem"
        Else
            Return validaEldalor
        End If

    End Function

    ''' <summary>
    ''' Returns the highest id in sim_ficha_analise_produto_02 for the current licensed_id, using
    ''' its own connection. MAX returns one row, which is NULL when the licence has no rows, and
    ''' mCInt converts whatever it holds. The initial 0 is kept only if no row is read.
    ''' </summary>
    Function getIdEldalorNova() As Integer
        Dim idEldalorNova As Integer = 0
        strSQL = "SELECT MAX(id) FROM sim_ficha_analise_produto_02 WHERE licensed_id=" & licensed_id
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using d As IDataReader = GalrovioMod.getReader(conn, strSQL)
                While d.Read
                    idEldalorNova = mCInt(d.Item(0))
                End While
                d.Close()
            End Using
        End Using
        Return idEldalorNova
    End Function
    ''' <summary>
    ''' Returns True when the ncm table has at least one row equal to the given text, quoted by
    ''' cSQLString. Returning from inside the Using blocks still disposes the reader and the
    ''' connection. The final False covers a reader that yields no row.
    ''' </summary>
    Function validancm(ncm) As Boolean
        strSQL = "SELECT COUNT(0) FROM ncm WHERE ncm=" & cSQLString(ncm)
        Using conn As NpgsqlConnection = ConexaoDB.GetConnection
            conn.Open()
            Using d As IDataReader = GalrovioMod.getReader(conn, strSQL)
                While d.Read
                    Dim cont As Integer = mCInt(d.Item(0))
                    If cont > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End While
                d.Close()
            End Using
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Context-menu handler for an image slot. The owning menu strip's Name is the slot position;
    ''' it locates pbxImagem&lt;position&gt; in TableLayoutPanel1 and becomes the file name suffix.
    ''' Outside phases 5-CORRECAO and 1-DESENVOLVIMENTO, a slot whose Tag is not "SEM IMAGEM" can
    ''' only be changed by the DESENVOLVIMENTO-ANALISE or ADMINISTRADOR profiles. The chosen file
    ''' must then pass, in order, checks on size, JPEG content, .jpg extension, 1000x1000 pixels and
    ''' at least 72 dpi.
    ''' </summary>
    Sub adicionaImagem(ByVal sender As Object, ByVal e As EventArgs)
        If corSelecionada = "" Then
            MsgBox("É necessário incluir um sku e selecionar a cor.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim menuEscolhido As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim posicao As String = menuEscolhido.Owner.Name
        Dim pbx As PictureBox = CType(TableLayoutPanel1.Controls("pbxImagem" & posicao), PictureBox)

        Dim perfilUsuario As String
        If Not cbxFase.Text = "5-CORRECAO" And Not cbxFase.Text = "1-DESENVOLVIMENTO" Then
            Using conn As NpgsqlConnection = ConexaoDB.GetConnection
                conn.Open()
                perfilUsuario = GalrovioMod.getPerfilUsuarioID(conn, usuarioLogadoID)
                If Not pbx.Tag = "SEM IMAGEM" And Not (perfilUsuario = "DESENVOLVIMENTO-ANALISE" Or perfilUsuario = "ADMINISTRADOR") Then
                    MsgBox("Você não tem permissão para alterar imagens nesta fase.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End Using
        End If

        Dim caminhoArquivo As String = RetornaCaminhoArquivo()
        If caminhoArquivo = "" Then
            Exit Sub
        End If
        Dim arquivo As New FileInfo(caminhoArquivo)

        ' The limit is 310000 bytes, slightly above the 300 KB in the message (300 × 1024 =
        ' 307200), so a 305000-byte file is accepted.
        If arquivo.Length > 310000 Then
            MsgBox("O tamanho do arquivo não pode ser superior a 300kb.", MsgBoxStyle.Critical, "Erro")
        Else
            Dim imagem As Image
            ' Image.FromFile keeps the file locked until Dispose. That is why both branches
            ' dispose it before the file is reopened below.
            imagem = Image.FromFile(caminhoArquivo)
            ' The format is read from the file content, so a PNG renamed to .jpg is refused here.
            ' The extension test below then refuses a JPEG named .jpeg, whose last three
            ' characters are "PEG".
            If Not Imaging.ImageFormat.Jpeg.Equals(imagem.RawFormat) Then
                imagem.Dispose()
                MsgBox("O arquivo deve estar no formato jpg.", MsgBoxStyle.Critical, "Erro")
            Else
                imagem.Dispose()
                Dim ext As String
                ext = caminhoArquivo.Substring(caminhoArquivo.Length - 3, 3)
                If UCase(ext) = "JPG" Then
                    ' Copying into a new Bitmap lets the stream and the source image be released
                    ' at once, so bmp no longer depends on the file.
                    Dim fs As New System.IO.FileStream(caminhoArquivo, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Dim original As Image = System.Drawing.Image.FromStream(fs)
                    Dim bmp As New System.Drawing.Bitmap(original)
                    ' The copy takes the display's resolution (none under Mono), so the file's is
                    ' carried over for the dpi check below.
                    bmp.SetResolution(original.HorizontalResolution, original.VerticalResolution)
                    original.Dispose()
                    fs.Close()
                    If Not bmp.Height = 1000 Or Not bmp.Width = 1000 Then
                        MsgBox("A imagem deve possuir dimensões 1000x1000.")
                        bmp.Dispose()
                        Exit Sub
                    End If

                    ' A resolution below 72 dpi is refused. A higher one is only relabelled by
                    ' SetResolution, with the pixels unchanged, so a 1000x1000 file at 300 dpi is
                    ' saved as 1000x1000 at 72 dpi.
                    If bmp.HorizontalResolution < 72 Or bmp.VerticalResolution < 72 Then
                        MsgBox("A imagem deve possuir resolução de 72 dpi.")
                        bmp.Dispose()
                        Exit Sub
                    ElseIf bmp.HorizontalResolution > 72 Or bmp.VerticalResolution > 72 Then
                        MsgBox("A imagem possui resolução superior a 72 dpi e está sendo redimensionada", MsgBoxStyle.Information)
                        bmp.SetResolution(72, 72)
                    End If

                    ' The slot's image is let go only now that it is replaced, so a cancelled or
                    ' refused choice leaves it shown.
                    If Not pbx.Image Is Nothing Then
                        pbx.Image.Dispose()
                        pbx.Image = Nothing
                    End If

                    ' The file name is id_reference_colour_position.jpg, e.g. id 12, reference
                    ' "ABC", colour "AZUL", position 2 gives "12_ABC_AZUL_2.jpg". Saving
                    ' re-encodes the image, so the stored size can differ from the size checked
                    ' above.
                    ' GDI+ takes the path as it is (Mono maps no "\" here); "/" works on both.
                    bmp.Save(cFTP.pastatemp & idEldalor2 & "/" & idEldalor2 & "_" & referenciaSelecionada & "_" & corSelecionada & "_" & posicao & ".jpg", Imaging.ImageFormat.Jpeg)
                    bmp.Dispose()

                    liberaImagens()
                    ' carregaImagensCores rebuilds the strip and selects its first colour, which
                    ' overwrites the selection. The current colour, and the reference for grouped
                    ' records, are therefore saved first and restored afterwards.
                    Dim corAtiva As String = corSelecionada
                    Dim refSelecionada As String = ""
                    If isAgrupada Then refSelecionada = referenciaSelecionada

                    carregaImagensCores()
                    corSelecionada = corAtiva
                    If isAgrupada Then referenciaSelecionada = refSelecionada
                    Dim pbxSelecionado As PictureBox = Nothing
                    ' The restored selection is found by Tag among the rebuilt thumbnails and
                    ' passed to selecionaCor, so the slots show the colour just edited. If no
                    ' thumbnail matches, Nothing is passed.
                    For Each c As Control In pnlImagens.Controls
                        If TypeOf c Is PictureBox And (c.Tag = corSelecionada Or c.Tag = referenciaSelecionada + vbNewLine + corSelecionada) Then
                            pbxSelecionado = c
                        End If
                    Next

                    selecionaCor(pbxSelecionado, e)

                Else
                    MsgBox("O arquivo deve estar no formato jpg.", MsgBoxStyle.Critical, "Erro")
                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Uses the same slot lookup and phase/profile rule as adicionaImagem, but exits silently when
    ''' no colour is selected. The slot shows the placeholder resource and the file for that
    ''' reference, colour and position is deleted.
    ''' </summary>
    Sub removeImagem(ByVal sender As Object, ByVal e As EventArgs)
        If corSelecionada = "" Then
            Exit Sub
        End If
        Dim menuEscolhido As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim posicao As String = menuEscolhido.Owner.Name
        Dim pbx As PictureBox = CType(TableLayoutPanel1.Controls("pbxImagem" & posicao), PictureBox)


        Dim perfilUsuario As String
        If Not cbxFase.Text = "5-CORRECAO" And Not cbxFase.Text = "1-DESENVOLVIMENTO" Then
            Using conn As NpgsqlConnection = ConexaoDB.GetConnection
                conn.Open()
                perfilUsuario = GalrovioMod.getPerfilUsuarioID(conn, usuarioLogadoID)
                If Not pbx.Tag = "SEM IMAGEM" And Not (perfilUsuario = "DESENVOLVIMENTO-ANALISE" Or perfilUsuario = "ADMINISTRADOR") Then
                    MsgBox("Você não tem permissão para alterar imagens nesta fase.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End Using
        End If

        If Not pbx.Image Is Nothing Then
            pbx.Image.Dispose()
        End If

        pbx.Image = My.Resources.Sem_Imagem
        ' posicao is text compared with a number, so VB converts it for the comparison. Slot 1 is
        ' the file carregaImagensCores shows as the colour thumbnail, so the matching thumbnail is
        ' reset to the placeholder as well.
        If posicao = 1 Then
            For Each c As Control In pnlImagens.Controls
                If TypeOf c Is PictureBox And (c.Tag = corSelecionada Or c.Tag = referenciaSelecionada + vbNewLine + corSelecionada) Then
                    Dim pbxCor As PictureBox
                    pbxCor = c
                    pbxCor.Image.Dispose()
                    pbxCor.Image = My.Resources.Sem_Imagem
                End If
            Next

        End If
        ' File.Delete does nothing when the file does not exist.
        File.Delete(cFTP.pastatemp & idEldalor2 & "\" & idEldalor2 & "_" & referenciaSelecionada & "_" & corSelecionada & "_" & posicao & ".jpg")
    End Sub


    ''' <summary>
    ''' Disposes every control in pnlImagens, makes sure the record folder exists, then adds one
    ''' numbered thumbnail per entry of listaCores. Each thumbnail shows the file ending in
    ''' _&lt;colour&gt;_1.jpg, or &lt;reference&gt;_&lt;colour&gt;_1.jpg when grouped, and falls
    ''' back to the placeholder. The first colour is selected through selecionaCor.
    ''' </summary>
    Public Sub carregaImagensCores()
        ' The loop runs over a copy of the collection because disposing a control removes it from
        ' its parent's collection.
        For Each c In pnlImagens.Controls.Cast(Of Control).ToList()
            c.dispose()
        Next
        Try
            If Not System.IO.Directory.Exists(cFTP.pastatemp & idEldalor2) Then
                System.IO.Directory.CreateDirectory(cFTP.pastatemp & idEldalor2)
            End If
        Catch ex As Exception

        End Try

        Dim di As New IO.DirectoryInfo(cFTP.pastatemp & idEldalor2)
        Dim aryFi As IO.FileInfo() = di.GetFiles()
        Dim fi As IO.FileInfo
        Dim contador As Integer = 0

        For Each cor As String In listaCores
            contador += 1
            adicionaPainelCor(contador, cor)
            Dim pbx As PictureBox = CType(pnlImagens.Controls("pbx" & contador), PictureBox)
            For Each fi In aryFi
                If Not isAgrupada Then
                    ' Unlike in validacoes, the name is matched without upper-casing and must end
                    ' in _1.jpg. If several files match, the last one listed is shown.
                    If fi.FullName Like "*_" & cor & "_1.jpg" Then
                        Try
                            Using fs As New System.IO.FileStream(fi.FullName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                ' Copying into a new Bitmap keeps the image valid after the Using
                                ' block closes the stream. A file that cannot be read is skipped
                                ' and the slot falls back to the placeholder.
                                Dim bmp As New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fs))
                                pbx.Image = bmp
                            End Using
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    If fi.FullName Like "*" & Split(cor, vbNewLine)(0) & "_" & Split(cor, vbNewLine)(1) & "_1.jpg" Then
                        Try
                            Using fs As New System.IO.FileStream(fi.FullName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                Dim bmp As New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fs))
                                pbx.Image = bmp
                            End Using
                        Catch ex As Exception
                        End Try
                    End If

                End If

            Next
            If pbx.Image Is Nothing Then
                Try
                    pbx.Image = My.Resources.Sem_Imagem
                Catch ex As Exception

                End Try

            End If
            ' Selecting the first colour on every rebuild is why adicionaImagem restores its own
            ' selection afterwards.
            If contador = 1 Then
                selecionaCor(pbx, Nothing)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Places thumbnail pbx&lt;n&gt; and label lbl&lt;n&gt; in columns 110 pixels apart, so
    ''' contador 3 puts them at x = 5 + 2 × 110 = 225. Both carry the full colour entry as Tag. The
    ''' Tag is what the lookups in adicionaImagem and removeImagem match against.
    ''' </summary>
    Public Sub adicionaPainelCor(contador As Integer, nome As String)
        Dim pbx As New PictureBox()
        With pbx
            .Location = New System.Drawing.Point(5 + (contador - 1) * 110, 3)
            .Size = New System.Drawing.Size(100, 100)
            .Name = "pbx" & contador.ToString
            .SizeMode = PictureBoxSizeMode.Zoom
            .Tag = nome
        End With
        AddHandler pbx.Click, AddressOf selecionaCor
        AddHandler pbx.MouseHover, AddressOf mouseOverPbx
        AddHandler pbx.MouseLeave, AddressOf mouseLeavePbx
        pnlImagens.Controls.Add(pbx)
        ' BringToFront is applied to the control just added, which is the last one in the
        ' collection.
        pnlImagens.Controls(pnlImagens.Controls.Count - 1).BringToFront()


        Dim lbl As New Label()
        With lbl
            .Name = "lbl" & contador
            If Not isAgrupada Then
                .Location = New System.Drawing.Point(5 + (contador - 1) * 110, 110)
            Else
                ' Grouped entries span two lines (reference, then colour), so the label starts 5
                ' pixels higher.
                .Location = New System.Drawing.Point(5 + (contador - 1) * 110, 105)
            End If

            .Size = New System.Drawing.Size(250, 30)
            .Text = nome
            .Tag = nome
            .TextAlign = ContentAlignment.TopLeft
        End With
        If Not isAgrupada Then
            ' Names longer than 13 characters are cut to 13 plus "...", so "AZUL MARINHO ESCURO"
            ' becomes "AZUL MARINHO ...". For grouped entries only the colour line is shortened.
            ' The Tag still holds the full name either way.
            If lbl.Text.Length > 13 Then lbl.Text = nome.Substring(0, 13) & "..."
        Else
            If Split(lbl.Text, vbNewLine)(1).Length > 13 Then lbl.Text = Split(nome, vbNewLine)(0) & vbNewLine & Split(nome, vbNewLine)(1).Substring(0, 13) & "..."
        End If

        pnlImagens.Controls.Add(lbl)
        pnlImagens.Controls(pnlImagens.Controls.Count - 1).BringToFront()

    End Sub


End Class
