' Sets up the product sheet form. It fills fixed lists and combo options and hides every action
' button. It reads the logged-in user's profile from PostgreSQL to set the permission flags, and
' wires the five image boxes with context menus and drag-and-drop. Finally it either loads an
' existing sheet or unlocks the fields for a new one. A background worker reads the shared funcao
' string to choose which image downloads or uploads to run, and its completion handler closes the
' loading form and, after a load, refreshes colors. Six save-style buttons share one click handler
' that records the clicked button before saving.
Imports System.ComponentModel
Imports Npgsql
Imports System.Windows.Forms

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are first put into a locked, hidden state, and only the new-sheet branch at the end
    ''' unlocks the fields needed to enter a sheet. The permission flags are only ever set to True
    ''' here.
    ''' </summary>
    Public Sub inicializaFormulario()
        ' Clearing first keeps a repeated call from adding the stars twice; star 1 ends up at
        ' index 0 and star 5 at index 4.
        listaEstrelas.Clear()
        listaEstrelas.Add(pbxEstrela1)
        listaEstrelas.Add(pbxEstrela2)
        listaEstrelas.Add(pbxEstrela3)
        listaEstrelas.Add(pbxEstrela4)
        listaEstrelas.Add(pbxEstrela5)

        ' AutoScroll lets the panel scroll when its images extend past its visible area.
        pnlImagens.AutoScroll = True

        ' The conference grid is display-only: no user edits, additions or deletions, and it
        ' starts empty.
        dtgConferencia.AllowUserToAddRows = False
        dtgConferencia.AllowUserToDeleteRows = False
        dtgConferencia.ReadOnly = True
        dtgConferencia.Rows.Clear()

        ' Each item's number is the phase number, one more than its index. A phase set by text
        ' must match an item exactly, as in "1-DESENVOLVIMENTO" with faseEldalor = 1.
        cbxFase.Items.Add("1-DESENVOLVIMENTO")
        cbxFase.Items.Add("2-ANALISE")
        cbxFase.Items.Add("3-APROVACAO")
        cbxFase.Items.Add("4-FINALIZADO")
        cbxFase.Items.Add("5-CORRECAO")
        cbxFase.Items.Add("6-ANALISE REPROVADO")
        cbxFase.Items.Add("7-APROVADO INCLUSAO")

        ' Each SIM/NAO combo gets an empty first item at index 0, so an unanswered field can be
        ' shown and chosen.
        cbxMkpNome.Items.Add("")
        cbxMkpNome.Items.Add("SIM")
        cbxMkpNome.Items.Add("NAO")
        cbxMkpDescricao.Items.Add("")
        cbxMkpDescricao.Items.Add("SIM")
        cbxMkpDescricao.Items.Add("NAO")
        cbxMkpDimensoes.Items.Add("")
        cbxMkpDimensoes.Items.Add("SIM")
        cbxMkpDimensoes.Items.Add("NAO")
        cbxMkpImagens.Items.Add("")
        cbxMkpImagens.Items.Add("SIM")
        cbxMkpImagens.Items.Add("NAO")
        cbxMkpCaracteristica.Items.Add("")
        cbxMkpCaracteristica.Items.Add("SIM")
        cbxMkpCaracteristica.Items.Add("NAO")
        cbxProgVisualMkt.Items.Add("")
        cbxProgVisualMkt.Items.Add("SIM")
        cbxProgVisualMkt.Items.Add("NAO")

        cbxProgVisualDesenv.Items.Add("")
        cbxProgVisualDesenv.Items.Add("SIM")
        cbxProgVisualDesenv.Items.Add("NAO")
        cbxModelo.Items.Add("")
        cbxModelo.Items.Add("SIM")
        cbxModelo.Items.Add("NAO")
        cbxExclusivoLicenciado.Items.Add("")
        cbxExclusivoLicenciado.Items.Add("SIM")
        cbxExclusivoLicenciado.Items.Add("NAO")
        cbxEspecificoFranquias.Items.Add("")
        cbxEspecificoFranquias.Items.Add("SIM")
        cbxEspecificoFranquias.Items.Add("NAO")
        cbxAprovadoAnalise.Items.Add("")
        cbxAprovadoAnalise.Items.Add("SIM")
        cbxAprovadoAnalise.Items.Add("NAO")

        ' A DateTimePicker always holds some date, so a custom format of a single space makes it
        ' display blank while Value still holds a date.
        dtpDesenvolvimento.Format = DateTimePickerFormat.Custom
        dtpDesenvolvimento.CustomFormat = " "
        dtpLancamento.Format = DateTimePickerFormat.Custom
        dtpLancamento.CustomFormat = " "

        ' The connection type comes from the menu form and is passed to every enviarImagens call
        ' in the worker.
        _tipoConexao = frmMenu.tipoConexao
        ' All action buttons start hidden. For a new sheet only btnSalvarEldalor is shown further
        ' down.
        btnInclusao.Visible = False
        btnEnviarAnalise.Visible = False
        btnEnviarAprovacao.Visible = False
        btnEnviarCorrecao.Visible = False
        btnReprovar.Visible = False
        btnAprovar.Visible = False
        btnSalvarEldalor.Visible = False
        btnExcluir.Visible = False
        btnForcarSim.Visible = False
        btnSolicitarAlteracao.Visible = False
        btnForcarIntegracaoProdutos.Visible = False
        btnFotosVTEX.Visible = False

        ' Reference and SKU inputs start locked; the new-sheet branch reopens txtReferencia,
        ' txtEan, txtReferenciaSKU, color and size.
        txtReferencia.Enabled = False
        txtReferenciaSKU.ReadOnly = True
        txtDescricaoSKU.ReadOnly = True
        txtReleaseSKU.ReadOnly = True
        txtEan.ReadOnly = True

        cbxCor.Enabled = False
        cbxTamanho.Enabled = False
        ' The SKU grid's remove column is hidden here and only shown again for a new sheet.
        dtgSKUs.Columns(cRemover.Index).Visible = False
        dtgSKUs.AllowUserToAddRows = False
        dtgSKUs.AllowUserToResizeRows = False

        ' AllowDrop must be True for the DragEnter and DragDrop handlers attached below to receive
        ' events.
        pbxImagem1.AllowDrop = True
        pbxImagem2.AllowDrop = True
        pbxImagem3.AllowDrop = True
        pbxImagem4.AllowDrop = True
        pbxImagem5.AllowDrop = True

        ' The Using block closes the connection when it ends, including when the profile lookup
        ' throws.
        Using cn As NpgsqlConnection = ConexaoDB.GetConnection()
            cn.Open()

            Dim perfilUsuarioID As String = GalrovioMod.getPerfilUsuarioID(cn, usuarioLogadoID)
            ' The three administrative profiles get all four permissions, and the next three
            ' profiles each grant one. A profile matching none of them leaves every flag as it was
            ' before this method.
            If perfilUsuarioID = "ADMINISTRADOR" Or
                    perfilUsuarioID = "ADM-TI" Or
                    perfilUsuarioID = "DESENVOLVIMENTO-ANALISE" Then
                permissaoAnalise = True
                permissaoComercial = True
                permissaoDesenv = True
                permissaoMkt = True
            End If
            If perfilUsuarioID = "COMERCIAL" Then
                permissaoComercial = True
            End If
            If perfilUsuarioID = "DESENVOLVIMENTO" Then
                permissaoDesenv = True
            End If
            If perfilUsuarioID = "MARKETING" Then
                permissaoMkt = True
            End If
        End Using

        ' The refresh-photos button stays visible only for users with analysis permission.
        If Not permissaoAnalise Then
            btnAtualizarFotos.Visible = False
        End If

        ' Each menu's Name is set to its slot number, "1" to "5". All five menus use the same
        ' adicionaImagem and removeImagem handlers, so this Name is what differs between them.
        Dim menuStripPbx1 As New ContextMenuStrip
        menuStripPbx1.Name = "1"
        menuStripPbx1.Items.Add("Adicionar/Substituir Imagem")
        ' Items.Count - 1 points at the item just added, so each handler attaches to its own menu
        ' entry.
        AddHandler menuStripPbx1.Items(menuStripPbx1.Items.Count - 1).Click, AddressOf adicionaImagem
        menuStripPbx1.Items.Add("Remover Imagem")
        AddHandler menuStripPbx1.Items(menuStripPbx1.Items.Count - 1).Click, AddressOf removeImagem
        pbxImagem1.ContextMenuStrip = menuStripPbx1
        AddHandler pbxImagem1.MouseMove, AddressOf MouseMoves
        AddHandler pbxImagem1.DragEnter, AddressOf DragEnters
        AddHandler pbxImagem1.DragDrop, AddressOf DragDrops

        Dim menuStripPbx2 As New ContextMenuStrip
        menuStripPbx2.Name = "2"
        menuStripPbx2.Items.Add("Adicionar/Substituir Imagem")
        AddHandler menuStripPbx2.Items(menuStripPbx2.Items.Count - 1).Click, AddressOf adicionaImagem
        menuStripPbx2.Items.Add("Remover Imagem")
        AddHandler menuStripPbx2.Items(menuStripPbx2.Items.Count - 1).Click, AddressOf removeImagem
        pbxImagem2.ContextMenuStrip = menuStripPbx2
        AddHandler pbxImagem2.MouseMove, AddressOf MouseMoves
        AddHandler pbxImagem2.DragEnter, AddressOf DragEnters
        AddHandler pbxImagem2.DragDrop, AddressOf DragDrops

        Dim menuStripPbx3 As New ContextMenuStrip
        menuStripPbx3.Name = "3"
        menuStripPbx3.Items.Add("Adicionar/Substituir Imagem")
        AddHandler menuStripPbx3.Items(menuStripPbx3.Items.Count - 1).Click, AddressOf adicionaImagem
        menuStripPbx3.Items.Add("Remover Imagem")
        AddHandler menuStripPbx3.Items(menuStripPbx3.Items.Count - 1).Click, AddressOf removeImagem
        pbxImagem3.ContextMenuStrip = menuStripPbx3
        AddHandler pbxImagem3.MouseMove, AddressOf MouseMoves
        AddHandler pbxImagem3.DragEnter, AddressOf DragEnters
        AddHandler pbxImagem3.DragDrop, AddressOf DragDrops

        Dim menuStripPbx4 As New ContextMenuStrip
        menuStripPbx4.Name = "4"
        menuStripPbx4.Items.Add("Adicionar/Substituir Imagem")
        AddHandler menuStripPbx4.Items(menuStripPbx4.Items.Count - 1).Click, AddressOf adicionaImagem
        menuStripPbx4.Items.Add("Remover Imagem")
        AddHandler menuStripPbx4.Items(menuStripPbx4.Items.Count - 1).Click, AddressOf removeImagem
        pbxImagem4.ContextMenuStrip = menuStripPbx4
        AddHandler pbxImagem4.MouseMove, AddressOf MouseMoves
        AddHandler pbxImagem4.DragEnter, AddressOf DragEnters
        AddHandler pbxImagem4.DragDrop, AddressOf DragDrops

        Dim menuStripPbx5 As New ContextMenuStrip
        menuStripPbx5.Name = "5"
        menuStripPbx5.Items.Add("Adicionar/Substituir Imagem")
        AddHandler menuStripPbx5.Items(menuStripPbx5.Items.Count - 1).Click, AddressOf adicionaImagem
        menuStripPbx5.Items.Add("Remover Imagem")
        AddHandler menuStripPbx5.Items(menuStripPbx5.Items.Count - 1).Click, AddressOf removeImagem
        pbxImagem5.ContextMenuStrip = menuStripPbx5
        AddHandler pbxImagem5.MouseMove, AddressOf MouseMoves
        AddHandler pbxImagem5.DragEnter, AddressOf DragEnters
        AddHandler pbxImagem5.DragDrop, AddressOf DragDrops

        ' Starts with no pending FTP upload; each upload branch of the worker sets this back to
        ' False after sending.
        enviarFtp = False

        ' The TextChanged handler runs once with cbxEldalor1 and then with every TextBox and ComboBox
        ' on the first tab as sender, with Nothing for e. Any change to that handler must tolerate
        ' a null e.
        txtReferencia_TextChanged(cbxEldalor1, Nothing)
        ' Only direct children of the first tab page are visited; controls inside a nested panel
        ' or group box on that page are not passed to the handler.
        For Each c As Control In TabControl1.TabPages.Item(0).Controls
            If (TypeOf (c) Is TextBox) Or (TypeOf (c) Is ComboBox) Then txtReferencia_TextChanged(c, Nothing)
        Next

        getEntity()

        carregaCombos()

        ' An existing sheet is loaded in full. A new sheet starts in phase 1 with fewer tabs and
        ' the editable SKU fields.
        If Not isEldalorNova Then
            carregaELDALOR()
        Else
            txtReferencia.Enabled = True
            cbxFase.Text = "1-DESENVOLVIMENTO"
            faseEldalor = 1

            ' Pages are removed from the highest index down, because each removal shifts later
            ' pages left. With pages 0–5, RemoveAt(5), (4) and (3) leave pages 0, 1 and 2.
            ' Starting at 3 would instead remove the original pages 3, 5 and none.
            TabControl1.TabPages.RemoveAt(5)
            TabControl1.TabPages.RemoveAt(4)
            TabControl1.TabPages.RemoveAt(3)

            txtEan.ReadOnly = False
            txtReferenciaSKU.ReadOnly = False
            cbxCor.Enabled = True
            cbxTamanho.Enabled = True
            dtgSKUs.Columns(cRemover.Index).Visible = True
            btnEnviarAnalise.Visible = False
            btnSalvarEldalor.Visible = True
            ' New-sheet images use the configured ELDALOR image path as their temporary folder.
            cFTP.pastatemp = cFTP.caminhoImagensEldalorCfg

            local = True

            ' The read-only view fields and their labels are hidden for a new sheet, as are the
            ' SKU release and description.
            txtCategoriaView.Visible = False
            lblCategoriaView.Visible = False

            txtSubCategoriaView.Visible = False
            lblSubCategoriaView.Visible = False

            txtTipoView.Visible = False
            lblTipoView.Visible = False

            txtDepartamentoView.Visible = False
            lblDepartamentoView.Visible = False

            txtUnidadeView.Visible = False
            lblUnidadeView.Visible = False

            txtColecaoView.Visible = False
            lblColecaoView.Visible = False

            txtDivisaoView.Visible = False
            lblDivisaoView.Visible = False

            txtFuncionalidadeView.Visible = False
            lblFuncionalidadeView.Visible = False

            txtLinhaView.Visible = False
            lblLinhaView.Visible = False

            txtGarantiaView.Visible = False
            lblGarantiaView.Visible = False

            txtReleaseSKU.Visible = False
            lblReleaseSKU.Visible = False

            txtDescricaoSKU.Visible = False
            lblDescricaoSKU.Visible = False

            carregaInfAdicionais(False)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and picks its steps from funcao. "CARREGA" downloads with the
    ''' argument DESENVOLVIMENTO and "CARREGA FINALIZADA" with FINALIZADA. Every upload branch calls
    ''' oficializaImagem after any OFICIAL upload, then clears enviarFtp. An unmatched funcao does
    ''' nothing.
    ''' </summary>
    Private Sub WorkerCarregaDoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If funcao = "CARREGA" Then
            baixaImagensFtp("DESENVOLVIMENTO")
        ElseIf funcao = "CARREGA FINALIZADA" Then
            baixaImagensFtp("FINALIZADA")
        ElseIf funcao = "CARREGA" And faseEldalor = 7 Then
            baixaImagensFtp("DESENVOLVIMENTO")
        ElseIf funcao = "SALVA" Then
            enviarImagens("DESENVOLVIMENTO", _tipoConexao)

            enviarFtp = False
        ElseIf funcao = "FINALIZA" Then
            ' FINALIZA and INCLUSAO run identical steps: upload to DESENVOLVIMENTO, then OFICIAL,
            ' then oficializaImagem.
            enviarImagens("DESENVOLVIMENTO", _tipoConexao)
            enviarImagens("OFICIAL", _tipoConexao)
            oficializaImagem()

            enviarFtp = False
        ElseIf funcao = "INCLUSAO" Then
            enviarImagens("DESENVOLVIMENTO", _tipoConexao)
            enviarImagens("OFICIAL", _tipoConexao)
            oficializaImagem()

            enviarFtp = False
        ElseIf funcao = "ATUALIZA OFICIAL" Then
            enviarImagens("OFICIAL", _tipoConexao)
            oficializaImagem()

            enviarFtp = False
        ElseIf funcao = "ATUALIZA DESENVOLVIMENTO" Then
            enviarImagens("DESENVOLVIMENTO", _tipoConexao)

            enviarFtp = False
        End If
    End Sub

    ''' <summary>
    ''' Runs after DoWork finishes and closes the loading form whatever funcao was. Colors and color
    ''' images are reloaded only after one of the two load functions, not after uploads.
    ''' </summary>
    Private Sub WorkerCarregaCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        frmLoading.Close()

        If funcao = "CARREGA" Or funcao = "CARREGA FINALIZADA" Then
            getCores()
            carregaImagensCores()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves six buttons. The clicked button's Name goes into botaoSalvar before
    ''' salvarEldalor runs, so renaming a button in the designer changes the value salvarEldalor receives.
    ''' </summary>
    Public Sub btnSalvarEldalor_Click(sender As Object, e As EventArgs) Handles btnSalvarEldalor.Click, btnEnviarAprovacao.Click, btnEnviarAnalise.Click, btnAprovar.Click, btnEnviarCorrecao.Click, btnReprovar.Click
        ' sender is typed Object, so .name is resolved by late binding at run time; this compiles
        ' only with Option Strict Off.
        botaoSalvar = sender.name
        salvarEldalor()
    End Sub

End Class
