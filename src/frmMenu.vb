' Builds a dashboard menu whose header labels, count tiles, shortcut tiles and footer are all
' created in code each time the form loads, and sends each click to another form or file. Load
' first compares the application's version text with eldalor_cfg and quits on a mismatch, then
' loads the user's licensed ids, runs the count queries and hands the counts to a chain of Monta
' routines. Those routines share posicaoX, posicaoY and maiorY as a layout cursor, so they must
' run in the order Load calls them. A reload comes from the refresh icon, or from the timer when
' the Auto Refresh box is checked, and that box's state is kept in the RecarregarEldalor registry
' value. Each click handler disposes a target form's default instance before showing it, so every
' opening gets a fresh form with its filter set again.
Imports Npgsql

Public Class frmMenu
    ''' <summary>
    ''' Licensed ids of the logged-in user, filled by getLicenciados. After that call the list
    ''' always holds at least one id, because an empty result is replaced by id 1. Every count query
    ''' joins it with commas into an IN list, so with ids 3 and 7 the filter reads licensed_id IN
    ''' (3,7).
    ''' </summary>
    Public listaLicenciados As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' ELDALOR 2 sheet ids filled by getEldalorEmergencia.
    ''' </summary>
    Public listaFapsEmergencia As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' Shared SQL text used by every query routine. Each routine overwrites it before running its
    ''' own query, so its value only means something inside the routine currently running.
    ''' </summary>
    Dim strSQL As String

    Public Property tipoConexao As String = ""
    Dim contaEmergencial As Integer = 0
    Dim contaMaisDe10 As Integer = 0
    Dim contaMaisDe5 As Integer = 0
    Dim contaPendente As Integer = 0
    ''' <summary>
    ''' These counters, along with contaCadastrados and contaEmInclusao, are fields that Load never
    ''' resets. If geraContadores reads no row, they keep the figures from the previous load instead
    ''' of dropping to zero.
    ''' </summary>
    Dim contaEmAnalise As Integer = 0
    Dim contaAprovadas As Integer = 0
    Dim contaEmAprovacao As Integer = 0
    Dim contaEmInclusao As Integer = 0
    Dim contaCadastrados As Integer = 0
    ''' <summary>
    ''' Receives MAX(data_cadastro) concatenated with an empty string, so a NULL result becomes
    ''' empty text rather than an error.
    ''' </summary>
    Dim dataUltimaEldalor As String = 0

    ''' <summary>
    ''' Count of ELDALOR 2 sheets with alterar_finalizada = 1. The Solic. Alterar tile is built only
    ''' when this is above zero.
    ''' </summary>
    Dim alterarFinalizadas As Integer = 0
    ''' <summary>
    ''' Count of ELDALOR 2 sheets with alterar_finalizada = 2. The Alt. Aprovada tile is built only
    ''' when this is above zero.
    ''' </summary>
    Dim alteracoesAprovadas As Integer = 0

    ''' <summary>
    ''' The three ELDALOR 1 counters come from the second query in geraContadores. The first two
    ''' decide whether their tiles appear, and the third feeds the footer text.
    ''' </summary>
    Dim contaELDALOR1Desenvolvimento As Integer = 0
    Dim contaELDALOR1Aprovacao As Integer = 0
    Dim contaELDALOR1Aprovadas As Integer = 0

    ''' <summary>
    ''' Distinct EANs found in the order and invoice views within the date window chosen in
    ''' geraContadores. Each one is shown in its own tile under the EAN header.
    ''' </summary>
    Dim contaPedidosProdutoNaoCadastrado As Integer = 0
    Dim contaNotasProdutoNaoCadastrado As Integer = 0

    ''' <summary>
    ''' Layout cursor shared by all the Monta routines; each one sets it before placing its tiles.
    ''' maiorY holds the lowest tile row reached by the ELDALOR 1 column and the EAN section, and the
    ''' next section starts one row below it. The ELDALOR 2 column does not raise it.
    ''' </summary>
    Dim posicaoX As Integer = 0
    Dim posicaoY As Integer = 0
    Dim maiorY As Integer = 0

    ''' <summary>
    ''' Tiles step 130 (variacaoX * 2) and move to a new row once X passes the limit. ELDALOR 1 gets
    ''' three tiles per row at 40, 170 and 300 (430 &gt; 310); ELDALOR 2 gets 500, 630 and 760 (890 &gt;
    ''' 800). With 120-wide tiles this leaves a 10-pixel gap.
    ''' </summary>
    Dim xInicialEldalor1 As Integer = 40
    Dim xInicialEldalor2 As Integer = 500
    Dim variacaoX As Integer = 65
    Dim limiteXEldalor1 As Integer = 310
    Dim limiteXEldalor2 As Integer = 800
    ''' <summary>
    ''' The first tile row starts at y 90, which leaves room for the column headers at y 40 and the
    ''' refresh and version controls at y 1.
    ''' </summary>
    Dim yInicial As Integer = 90
    ''' <summary>
    ''' Row step: a 120-high tile plus a 10-pixel gap, so the rows start at 90, 220, 350 and so on.
    ''' </summary>
    Dim variacaoY As Integer = 130
    ''' <summary>
    ''' Set by montaPainelImportar and read by montaPainelSuporte. It stays 0 until Importar has
    ''' run, so Suporte must be built after it.
    ''' </summary>
    Dim yInicialSuporte As Integer = 0

    ''' <summary>
    ''' Large and small tiles share the same 120 by 120 size, so every tile takes the same square
    ''' and the step sizes above fit both kinds.
    ''' </summary>
    Dim larguraPainelGrande As Integer = 120
    Dim alturaPainelGrande As Integer = 120
    Dim larguraPainelPequeno As Integer = 120
    Dim alturaPainelPequeno As Integer = 120

    ''' <summary>
    ''' The caption label sits at (5, 100) inside a tile, near the bottom edge of the 120-pixel
    ''' square and below the count or icon band.
    ''' </summary>
    Dim xInicialLabelPainel As Integer = 5
    Dim yInicialLabelPainel As Integer = 100
    Dim tamanhoFonteLabel As Integer = 10

    ''' <summary>
    ''' The count label spans the full tile width from y 20 to 84 (20 + 64). This keeps it clear of
    ''' the caption, which starts at y 100.
    ''' </summary>
    Dim xInicialLabelQtde As Integer = 0
    Dim yInicialLabelQtde As Integer = 20
    Dim alturaLabelQtde As Integer = 64
    Dim tamanhoFonteQtde As Integer = 36

    ' Versão
    Dim versao As String = "2.10.019"

    ''' <summary>
    ''' Set only when the user has exactly one licensed id. With several ids it keeps whatever value
    ''' it already held.
    ''' </summary>
    Dim nomeLicenciado As String = ""
    Dim nomeUsuario As String = ""

    ''' <summary>
    ''' Rebuilds the entire dashboard from scratch. The refresh icon and autoRefresh both call it
    ''' with the form already on screen, so every step here must be safe to repeat on a populated
    ''' form.
    ''' </summary>
    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Defaults to "False", so if the registry cannot be read the Auto Refresh box starts
        ' unchecked.
        Dim strOn = "False"
        Try
            ' The value is read and written directly under HKEY_CURRENT_USER. On first run it is
            ' missing and gets written as "False" before being read back.
            If My.Computer.Registry.CurrentUser.GetValue("RecarregarEldalor") Is Nothing Then
                My.Computer.Registry.CurrentUser.CreateSubKey("RecarregarEldalor")
                My.Computer.Registry.CurrentUser.SetValue("RecarregarEldalor", "False")
            End If

            ' GetValue returns an Object, which is converted to text here. The result later
            ' decides the initial state of the checkbox.
            strOn = My.Computer.Registry.CurrentUser.GetValue("RecarregarEldalor")

        Catch ex As Exception

        End Try


        ' Load also runs from the refresh icon and from autoRefresh, so every dynamic control is
        ' removed first, and disposed with the fonts it was given. Without this, each reload would
        ' stack a second dashboard on the first. The designer adds no child controls, so nothing
        ' designer-made is lost.
        For Each c As Control In Me.Controls.Cast(Of Control).ToList()
            ' Each parent is joined with its own children so that both the panel's font and its
            ' labels' fonts are disposed. Controls that kept the form's font are skipped, because
            ' disposing Me.Font would break the form itself. ToList takes a snapshot so the loops
            ' do not iterate a collection that changes.
            For Each x As Control In c.Controls.Cast(Of Control).Concat({c}).ToList()
                If x.Font IsNot Me.Font Then x.Font.Dispose()
            Next
            ' Disposing a control also disposes its children and detaches it from Me.Controls.
            ' This is why the outer loop runs over a copied list instead of the live collection.
            c.Dispose()
        Next
        ' Clear runs after the loop so the collection is certainly empty before the Monta routines
        ' start adding controls.
        Me.Controls.Clear()

        ' Mono maximizes no FixedSingle form: the designer's Maximized takes the working area here.
        If WindowState = FormWindowState.Maximized And Height < Screen.FromControl(Me).WorkingArea.Height Then Bounds = Screen.FromControl(Me).WorkingArea

        ' Restores the layout values to their declared defaults on every reload. Of these,
        ' yInicialSuporte is the only one another routine changes.
        xInicialEldalor1 = 40
        xInicialEldalor2 = 500
        variacaoX = 65
        limiteXEldalor1 = 310
        limiteXEldalor2 = 800
        yInicial = 90
        variacaoY = 130
        yInicialSuporte = 0

        ' maiorY must start from 0 on every load because MontaPainelEldalor1 and
        ' MontaPainelProdutosNaoCadastrados only raise it. If a reload followed a load with more
        ' tiles, the old, lower row would otherwise push the later sections down.
        posicaoY = 0
        posicaoX = 0
        maiorY = 0

        Dim verDB = ""

        ' If eldalor_cfg has several rows, the loop keeps the last one. If it has none, verDB
        ' stays empty and the version check fails.
        strSQL = "SELECT versao FROM eldalor_cfg"
        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()

            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    ' Concatenating with an empty string turns a NULL versao into empty text,
                    ' which then fails the comparison below.
                    verDB = dr.Item("versao") & ""
                End While
            End Using

        End Using

        ' This is an exact string comparison. Any difference from eldalor_cfg.versao, including
        ' formatting, shows the message and exits.
        If Me.versao <> verDB Then
            MsgBox("A versão da sua aplicação da ELDALOR está desatualizada." & vbCrLf &
                   "Entre em contato com o suporte.", MsgBoxStyle.Critical)
            ' Application.Exit does not stop the method that calls it. Exit Sub is what keeps the
            ' counters and tiles from being built for an application that is about to close.
            Application.Exit()
            Exit Sub
        End If

        ' getLicenciados must run first because geraContadores builds every IN list from
        ' listaLicenciados. montaRefresh receives the registry text read above.
        getLicenciados()
        geraContadores()
        montaRefresh(strOn)
        MontaVersao()

        ' Order matters here. MontaPainelEldalor1 sets maiorY, which MontaPainelProdutosNaoCadastrados
        ' starts below. montaPainelImportar sets yInicialSuporte, which montaPainelSuporte reuses
        ' so the Suporte header sits on the same row as Importar.
        MontaPainelEldalor1()
        MontaPainelEldalor2()
        MontaPainelProdutosNaoCadastrados()
        montaPainelImportar()
        montaPainelSuporte()

        ' The footer is placed using the form's height as it stands at this point, which is after
        ' the maximize adjustment above.
        criaPainelRodape()

    End Sub

    ''' <summary>
    ''' Builds the refresh icon and the Auto Refresh checkbox in the top-left corner. The icon's
    ''' Click is wired straight to frmMenu_Load, so clicking it rebuilds the dashboard, including
    ''' these two controls.
    ''' </summary>
    Public Sub montaRefresh(atualizar As String)
        Dim pic As PictureBox = New PictureBox
        With pic
            .Size = New Size(24, 24)
            .Location = New Point(1, 1)
            .Image = My.Resources.icons8_synchronize_24
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .BackColor = Color.Black
        End With
        AddHandler pic.Click, AddressOf frmMenu_Load

        Dim chk As CheckBox = New CheckBox
        With chk
            .Location = New Point(28, 1)
            .Name = "chkRefresh"
            .Text = "Auto Refresh"
            .BackColor = Color.Black
            .ForeColor = Color.White
            ' Only the exact text "True" checks the box. The state is set before the handler is
            ' attached below, so restoring it does not write back to the registry.
            If atualizar = "True" Then .Checked = True
        End With
        AddHandler chk.CheckedChanged, AddressOf mudaRegistroRefresh


        Me.Controls.Add(pic)
        Me.Controls.Add(chk)
    End Sub

    ''' <summary>
    ''' Runs whenever the box is toggled and stores its new state as the text "True" or "False". The
    ''' box is found by name among the form's top-level controls, where montaRefresh placed it.
    ''' </summary>
    Public Sub mudaRegistroRefresh()
        For Each x In Me.Controls
            If x.name = "chkRefresh" Then
                If x.checked = True Then
                    My.Computer.Registry.CurrentUser.SetValue("RecarregarEldalor", "True")
                Else
                    My.Computer.Registry.CurrentUser.SetValue("RecarregarEldalor", "False")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Decides each tick from the checkbox on screen, not from the registry. With the box
    ''' unchecked, the tick does nothing.
    ''' </summary>
    Public Sub autoRefresh()
        For Each x In Me.Controls
            If x.name = "chkRefresh" Then
                If x.checked = True Then
                    ' Load ignores its sender and event arguments, so passing Nothing works and
                    ' the reload is the same as clicking the refresh icon.
                    Call frmMenu_Load(Nothing, Nothing)
                End If
            End If
        Next
    End Sub

    Private Sub tmrRefresh_Tick(sender As Object, e As EventArgs) Handles tmrRefresh.Tick
        autoRefresh()
    End Sub

    ''' <summary>
    ''' Shown at (150, 1) on the top bar, to the right of the refresh icon at x 1 and the checkbox
    ''' at x 28.
    ''' </summary>
    Public Sub MontaVersao()
        Dim lbl As Label = New Label
        With lbl
            .AutoSize = True
            .Text = "Versão: " & versao
            .Font = New Font("Trebuchet MS", 8, FontStyle.Bold)
            .ForeColor = Color.White
            .Location = New Point(150, 1)
            .BackColor = Color.Transparent
        End With

        Me.Controls.Add(lbl)
    End Sub

    ''' <summary>
    ''' Fills the left column from (40, 90). Worked case with both counts above zero:
    ''' Desenvolvimento goes at 40, Aprovação at 170 and Nova at 300. X then reaches 430, which is
    ''' past 310, so it wraps to 40 and y becomes 220, and Pesquisa lands at (40, 220). With both
    ''' counts at zero, Nova goes at (40, 90) and Pesquisa at (170, 90).
    ''' </summary>
    Public Sub MontaPainelEldalor1()
        posicaoX = xInicialEldalor1
        posicaoY = yInicial

        criaLabelEldalor1()

        If contaELDALOR1Desenvolvimento > 0 Then
            criaPainelELDALOR1Desenvolvimento(posicaoX, posicaoY)
            posicaoX += variacaoX * 2

            If posicaoX > limiteXEldalor1 Then
                posicaoX = xInicialEldalor1
                posicaoY += variacaoY
            End If
        End If

        If contaELDALOR1Aprovacao > 0 Then
            criaPainelELDALOR1Aprovacao(posicaoX, posicaoY)
            posicaoX += variacaoX * 2

            If posicaoX > limiteXEldalor1 Then
                posicaoX = xInicialEldalor1
                posicaoY += variacaoY
            End If
        End If

        criaPainelNovaEldalor1(posicaoX, posicaoY)
        posicaoX += variacaoX * 2

        If posicaoX > limiteXEldalor1 Then
            posicaoX = xInicialEldalor1
            posicaoY += variacaoY
        End If

        criaPainelPesquisaEldalor1(posicaoX, posicaoY)
        ' Nothing else is placed in this column and the next routine resets both coordinates, so
        ' only posicaoY matters from here on. It still holds the row of the Pesquisa tile.
        posicaoX += variacaoX

        If posicaoX > limiteXEldalor1 Then
            posicaoX = xInicialEldalor1
        End If

        ' maiorY records the top of the lowest tile row, not its bottom edge. The EAN section adds
        ' variacaoY to it, which skips that row's full height plus the gap.
        If posicaoY > maiorY Then
            maiorY = posicaoY
        End If

    End Sub

    ''' <summary>
    ''' Same layout as ELDALOR 1, in the right-hand column. Up to five count tiles appear only when
    ''' above zero, then Nova and Pesquisa, which always appear. Seven tiles fill three rows.
    ''' </summary>
    Public Sub MontaPainelEldalor2()

        ' criaLabelEldalor2 takes its position from xInicialEldalor2 and a fixed y of 40, so the
        ' header does not depend on the cursor.
        posicaoX = xInicialEldalor2
        posicaoY = yInicial

        criaLabelEldalor2()

        posicaoX = xInicialEldalor2
        posicaoY = yInicial

        ' The five conditional tiles come in a fixed order: Solic. Alterar, Alt. Aprovada, Em
        ' Análise, Em Aprovação, Em Inclusão. Zero counts drop out, and the later tiles move left
        ' to fill the gap.
        If alterarFinalizadas > 0 Then
            criaPainelAlerarFinalizadas(posicaoX, posicaoY)
            posicaoX += variacaoX * 2

            If posicaoX > limiteXEldalor2 Then
                posicaoX = xInicialEldalor2
                posicaoY += variacaoY
            End If
        End If

        If alteracoesAprovadas > 0 Then
            criaPainelAleracoesAprovadas(posicaoX, posicaoY)
            posicaoX += variacaoX * 2

            If posicaoX > limiteXEldalor2 Then
                posicaoX = xInicialEldalor2
                posicaoY += variacaoY
            End If
        End If

        If contaEmAnalise > 0 Then
            criaPainelEmAnalise(posicaoX, posicaoY)
            posicaoX += variacaoX * 2

            If posicaoX > limiteXEldalor2 Then
                posicaoX = xInicialEldalor2
                posicaoY += variacaoY
            End If
        End If

        If contaEmAprovacao > 0 Then
            criaPainelEmAprovacao(posicaoX, posicaoY)
            posicaoX += variacaoX * 2

            If posicaoX > limiteXEldalor2 Then
                posicaoX = xInicialEldalor2
                posicaoY += variacaoY
            End If
        End If

        If contaEmInclusao > 0 Then
            criaPainelEmInclusao(posicaoX, posicaoY)
            posicaoX += variacaoX * 2

            If posicaoX > limiteXEldalor2 Then
                posicaoX = xInicialEldalor2
                posicaoY += variacaoY
            End If
        End If

        ' Worked case with all five counts above zero: row 90 holds x 500, 630 and 760, and row
        ' 220 holds the same three x positions. Nova then lands at (500, 350) and Pesquisa at
        ' (630, 350).
        criaPainelNovaEldalor(posicaoX, posicaoY)
        posicaoX += variacaoX * 2

        If posicaoX > limiteXEldalor2 Then
            posicaoX = xInicialEldalor2
            posicaoY += variacaoY
        End If

        criaPainelPesquisaEldalor(posicaoX, posicaoY)
        posicaoX += variacaoX

        If posicaoX > limiteXEldalor2 Then
            posicaoX = xInicialEldalor2
            posicaoY += variacaoY
        End If

    End Sub

    ''' <summary>
    ''' Starts one row step below the lowest left-column row. For example, maiorY 220 puts the
    ''' header at y 350 and the tiles at y 400.
    ''' </summary>
    Public Sub MontaPainelProdutosNaoCadastrados()
        posicaoX = xInicialEldalor1
        posicaoY = maiorY + variacaoY

        ' The header reads posicaoY when it is created, so it must be built before the 50-pixel
        ' offset below is added.
        criaLabelProdutosNãoCadastrados()
        posicaoY += 50

        ' Both tiles start at x 40 and are checked against limiteXEldalor2 (800). Starting from
        ' 40, X only reaches 170 and then 300, so the two tiles always share one row, under the
        ' left column.
        criaPanelPedidosSemProdutoCadastrado(posicaoX, posicaoY)
        posicaoX += variacaoX * 2

        If posicaoX > limiteXEldalor2 Then
            posicaoX = xInicialEldalor2
            posicaoY += variacaoY
        End If

        criaPanelNotasSemProdutoCadastrado(posicaoX, posicaoY)
        posicaoX += variacaoX * 2

        If posicaoX > limiteXEldalor2 Then
            posicaoX = xInicialEldalor2
            posicaoY += variacaoY
        End If

        ' Sets maiorY to the EAN tile row, such as 400 in the example above. This is the row
        ' montaPainelImportar starts below.
        If posicaoY > maiorY Then
            maiorY = posicaoY
        End If

    End Sub

    ''' <summary>
    ''' Continuing the example, the Importar header goes at y 530 and its tiles at (40, 580) and
    ''' (170, 580). The header's y is saved as yInicialSuporte.
    ''' </summary>
    Public Sub montaPainelImportar()

        posicaoX = xInicialEldalor1
        posicaoY = maiorY + variacaoY
        ' Saved before the 50-pixel offset, so the Suporte header matches the Importar header's
        ' row and not its tiles.
        yInicialSuporte = posicaoY

        criaLabelImportar()
        posicaoY += 50

        criaPanelImportarEldalor(posicaoX, posicaoY)
        posicaoX += variacaoX * 2

        If posicaoX > limiteXEldalor2 Then
            posicaoX = xInicialEldalor2
            posicaoY += variacaoY
        End If

        criaPanelImportarPreco(posicaoX, posicaoY)
        posicaoX += variacaoX * 2

        If posicaoX > limiteXEldalor2 Then
            posicaoX = xInicialEldalor2
            posicaoY += variacaoY
        End If

    End Sub

    ''' <summary>
    ''' Builds in the right-hand column at x 500, using the Importar header row. In the example, the
    ''' header goes at (500, 530) and the Manual tile at (500, 580).
    ''' </summary>
    Public Sub montaPainelSuporte()
        posicaoX = xInicialEldalor2
        posicaoY = yInicialSuporte

        criaLabelSuporte()
        posicaoY += 50

        criaPanelSuporteManual(posicaoX, posicaoY)
        posicaoX += variacaoX * 2

        If posicaoX > limiteXEldalor2 Then
            posicaoX = xInicialEldalor2
            posicaoY += variacaoY
        End If

    End Sub

    Public Sub criaLabelUltimaSincronizacao()

        Dim lbl As Label = New Label
        With lbl
            .AutoSize = True
            .Text = "Sincronizado ERP: " & "07/02/2018 11:59"
            .Font = New Font("Trebuchet MS", 8, FontStyle.Bold)
            .ForeColor = Color.White
            .Location = New Point(1017, 5)
            .BackColor = Color.Transparent
        End With

        Me.Controls.Add(lbl)

    End Sub

    ''' <summary>
    ''' The header sits exactly at the right column's tile x (500), while the left header sits 20
    ''' pixels left of its tiles.
    ''' </summary>
    Public Sub criaLabelEldalor2()
        Dim lbl As Label = New Label
        With lbl
            .AutoSize = True
            .Text = "ELDALOR 2"
            .Font = New Font("Trebuchet MS", 16, FontStyle.Bold)
            .ForeColor = Color.White
            .Location = New Point(xInicialEldalor2, 40)
            .BackColor = Color.Transparent
        End With

        Me.Controls.Add(lbl)

    End Sub

    ''' <summary>
    ''' Each count tile follows the same pattern: a coloured panel, a caption label, and a large
    ''' count label on top. The same handler is attached to the panel and to both labels, because a
    ''' click on a child label raises the label's Click and not the panel's.
    ''' </summary>
    Public Sub criaPainelEmergenciais(x As Integer, y As Integer)
        ' emergencial
        Dim pnlEmergencial As Panel = New Panel
        With pnlEmergencial
            .Location = New Point(x, y)
            .BackColor = Color.Red
            .Size = New System.Drawing.Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblEmergencialIcon As Label = New Label
        With lblEmergencialIcon
            .AutoSize = True
            .Text = "Emergenciais"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlEmergencial.Controls.Add(lblEmergencialIcon)
        Dim lblEmergencial As Label = New Label
        With lblEmergencial
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            ' The integer count is converted to text on assignment. A count of 0 still shows as
            ' "0" when this tile is built.
            .Text = contaEmergencial
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            ' The width is read from the panel after its Size is set, so the count label spans the
            ' full 120 pixels and centres the number across the tile.
            .Size = New Drawing.Size(pnlEmergencial.Width, alturaLabelQtde)
            .Font = New Font("Trebuchtet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
            .BackColor = Color.Transparent
        End With
        pnlEmergencial.Controls.Add(lblEmergencial)
        AddHandler pnlEmergencial.Click, AddressOf Me.abreConsultaEmergencial
        AddHandler lblEmergencial.Click, AddressOf Me.abreConsultaEmergencial
        AddHandler lblEmergencialIcon.Click, AddressOf Me.abreConsultaEmergencial
        Me.Controls.Add(pnlEmergencial)
    End Sub

    ''' <summary>
    ''' Clicking anywhere on this tile opens the ELDALOR 2 consultation filtered as SOLIC. ALTERAR.
    ''' </summary>
    Public Sub criaPainelAlerarFinalizadas(x As Integer, y As Integer)
        ' solic. alterar
        Dim pnlAlterarFinalizadas As Panel = New Panel
        With pnlAlterarFinalizadas
            .Location = New Point(x, y)
            .BackColor = Color.Goldenrod
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblAlterarFinalizadasIcon As Label = New Label
        With lblAlterarFinalizadasIcon
            .AutoSize = True
            .Text = "Solic. Alterar"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlAlterarFinalizadas.Controls.Add(lblAlterarFinalizadasIcon)
        Dim lblAlterarFinalizadas As Label = New Label
        With lblAlterarFinalizadas
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .Text = alterarFinalizadas
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlAlterarFinalizadas.Width, alturaLabelQtde)
            .Font = New Font("Trebuchet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
        End With
        pnlAlterarFinalizadas.Controls.Add(lblAlterarFinalizadas)
        AddHandler pnlAlterarFinalizadas.Click, AddressOf Me.abreConsultaAlterar
        AddHandler lblAlterarFinalizadas.Click, AddressOf Me.abreConsultaAlterar
        AddHandler lblAlterarFinalizadasIcon.Click, AddressOf Me.abreConsultaAlterar
        Me.Controls.Add(pnlAlterarFinalizadas)
    End Sub

    ''' <summary>
    ''' Clicking anywhere on this tile opens the ELDALOR 2 consultation filtered as SOLIC. APROV.
    ''' </summary>
    Public Sub criaPainelAleracoesAprovadas(x As Integer, y As Integer)
        ' alt. aprovada
        Dim pnlAlteracoesAprovadas As Panel = New Panel
        With pnlAlteracoesAprovadas
            .Location = New Point(x, y)
            .BackColor = Color.LightSeaGreen
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblAlteracoesAprovadasIcon As Label = New Label
        With lblAlteracoesAprovadasIcon
            .AutoSize = True
            .Text = "Alt. Aprovada"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlAlteracoesAprovadas.Controls.Add(lblAlteracoesAprovadasIcon)
        Dim lblAlteracoesAprovadas As Label = New Label
        With lblAlteracoesAprovadas
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .Text = alteracoesAprovadas
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlAlteracoesAprovadas.Width, alturaLabelQtde)
            .Font = New Font("Trebuchet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
        End With
        pnlAlteracoesAprovadas.Controls.Add(lblAlteracoesAprovadas)
        AddHandler pnlAlteracoesAprovadas.Click, AddressOf Me.abreConsultaAlterarAprov
        AddHandler lblAlteracoesAprovadas.Click, AddressOf Me.abreConsultaAlterarAprov
        AddHandler lblAlteracoesAprovadasIcon.Click, AddressOf Me.abreConsultaAlterarAprov
        Me.Controls.Add(pnlAlteracoesAprovadas)
    End Sub

    ''' <summary>
    ''' Clicking anywhere on this tile opens the ELDALOR 2 consultation filtered as EM INCLUSAO.
    ''' </summary>
    Public Sub criaPainelEmInclusao(x As Integer, y As Integer)
        ' em inclusão
        Dim pnlEmInclusao As Panel = New Panel
        With pnlEmInclusao
            .Location = New Point(x, y)
            .BackColor = Color.DarkOrange
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblEmInclusaoIcon As Label = New Label
        With lblEmInclusaoIcon
            .AutoSize = True
            .Text = "Em Inclusão"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlEmInclusao.Controls.Add(lblEmInclusaoIcon)
        Dim lblEmInclusao As Label = New Label
        With lblEmInclusao
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .Text = contaEmInclusao
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlEmInclusao.Width, alturaLabelQtde)
            .Font = New Font("Trebuchet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
        End With
        pnlEmInclusao.Controls.Add(lblEmInclusao)
        AddHandler pnlEmInclusao.Click, AddressOf Me.abreConsultaEmIncusao
        AddHandler lblEmInclusao.Click, AddressOf Me.abreConsultaEmIncusao
        AddHandler lblEmInclusaoIcon.Click, AddressOf Me.abreConsultaEmIncusao
        Me.Controls.Add(pnlEmInclusao)
    End Sub

    Public Sub criaPainelEmAprovacao(x As Integer, y As Integer)
        ' em aprovação
        Dim pnlEmAprovacao As Panel = New Panel
        With pnlEmAprovacao
            .Location = New Point(x, y)
            .BackColor = Color.FromArgb(250, 200, 0)
            .Size = New System.Drawing.Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblEmAprovacaoIcon As Label = New Label
        With lblEmAprovacaoIcon
            .AutoSize = True
            .Text = "Em Aprovação"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlEmAprovacao.Controls.Add(lblEmAprovacaoIcon)
        Dim lblEmAprovacao As Label = New Label
        With lblEmAprovacao
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .Text = contaEmAprovacao
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlEmAprovacao.Width, alturaLabelQtde)
            .Font = New Font("Trebuchtet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
        End With
        pnlEmAprovacao.Controls.Add(lblEmAprovacao)
        AddHandler pnlEmAprovacao.Click, AddressOf Me.abreConsultaEmAprovacao
        AddHandler lblEmAprovacaoIcon.Click, AddressOf Me.abreConsultaEmAprovacao
        AddHandler lblEmAprovacao.Click, AddressOf Me.abreConsultaEmAprovacao
        Me.Controls.Add(pnlEmAprovacao)
    End Sub

    Public Sub criaPainelEmAnalise(x As Integer, y As Integer)
        ' em análise
        Dim pnlEmAnalise As Panel = New Panel
        With pnlEmAnalise
            .Location = New Point(x, y)
            .BackColor = Color.LightSteelBlue
            .Size = New System.Drawing.Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblEmAnaliseIcon As Label = New Label
        With lblEmAnaliseIcon
            .AutoSize = True
            .Text = "Em Análise"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlEmAnalise.Controls.Add(lblEmAnaliseIcon)
        Dim lblEmAnalise As Label = New Label
        With lblEmAnalise
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .Text = contaEmAnalise
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlEmAnalise.Width, alturaLabelQtde)
            .Font = New Font("Trebuchtet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
        End With
        pnlEmAnalise.Controls.Add(lblEmAnalise)
        AddHandler pnlEmAnalise.Click, AddressOf Me.abreConsultaEmAnalise
        AddHandler lblEmAnaliseIcon.Click, AddressOf Me.abreConsultaEmAnalise
        AddHandler lblEmAnalise.Click, AddressOf Me.abreConsultaEmAnalise
        Me.Controls.Add(pnlEmAnalise)
    End Sub

    ''' <summary>
    ''' This shortcut tile shows an icon instead of a count. The 64-pixel picture at x 28 is centred
    ''' in the 120-pixel tile ((120 - 64) / 2 = 28), and it spans y 20 to 84, the same band as the
    ''' count labels.
    ''' </summary>
    Public Sub criaPainelNovaEldalor(x As Integer, y As Integer)
        Dim pnlAddEldalor As Panel = New Panel
        With pnlAddEldalor
            .Location = New Point(x, y)
            .BackColor = Color.Green
            .Size = New System.Drawing.Size(larguraPainelPequeno, alturaPainelPequeno)
        End With
        Dim lblAddEldalor As Label = New Label
        With lblAddEldalor
            .AutoSize = True
            .Text = "Nova ELDALOR 2"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlAddEldalor.Controls.Add(lblAddEldalor)
        Dim picAddEldalor As PictureBox = New PictureBox
        With picAddEldalor
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.Adicionar
        End With
        pnlAddEldalor.Controls.Add(picAddEldalor)
        AddHandler pnlAddEldalor.Click, AddressOf Me.abreEldalorNova
        AddHandler picAddEldalor.Click, AddressOf Me.abreEldalorNova
        AddHandler lblAddEldalor.Click, AddressOf Me.abreEldalorNova
        Me.Controls.Add(pnlAddEldalor)

    End Sub

    Public Sub criaPainelPesquisaEldalor(x As Integer, y As Integer)
        Dim pnlPesquisaEldalor As Panel = New Panel
        With pnlPesquisaEldalor
            .Location = New Point(x, y)
            .BackColor = Color.Black
            ' The height is taken from the width field. Both are 120, so the tile stays square.
            .Size = New System.Drawing.Size(larguraPainelPequeno, larguraPainelPequeno)
        End With
        Dim lblPesquisaEldalor As Label = New Label
        With lblPesquisaEldalor
            .AutoSize = True
            .Text = "Pesquisar Faps 2"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlPesquisaEldalor.Controls.Add(lblPesquisaEldalor)
        Dim picPesquisaEldalor As PictureBox = New PictureBox
        With picPesquisaEldalor
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.Pesquisar
        End With
        pnlPesquisaEldalor.Controls.Add(picPesquisaEldalor)
        AddHandler pnlPesquisaEldalor.Click, AddressOf Me.abreConsulta
        AddHandler picPesquisaEldalor.Click, AddressOf Me.abreConsulta
        AddHandler lblPesquisaEldalor.Click, AddressOf Me.abreConsulta
        Me.Controls.Add(pnlPesquisaEldalor)
    End Sub

    ''' <summary>
    ''' The footer is placed from the form's outer Height and Width as they are when Load runs. The
    ''' Bottom, Left and Right anchors then keep it at the bottom edge and stretched across as the
    ''' form resizes.
    ''' </summary>
    Public Sub criaPainelRodape()
        Dim pnlRodape As Panel = New Panel
        With pnlRodape
            .Location = New Point(0, Me.Height - 160)
            .BackColor = Color.CadetBlue
            .Size = New Size(Me.Width, 160)
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        End With

        ' Contato com a loja
        Dim contato As Label = New Label
        With contato
            .Location = New Point(65, 70)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            .Text = "Contato: desenvolvimento@empresa.example"
            .AutoSize = True
        End With
        pnlRodape.Controls.Add(contato)

        ' ELDALOR 1
        Dim lblELDALOR1 As Label = New Label
        With lblELDALOR1
            .Location = New Point(10, 10)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            .Text = "FAPs 1"
            .AutoSize = True
        End With
        pnlRodape.Controls.Add(lblELDALOR1)

        ' Contador de FAPs 1 aprovadas nos últimos 30 dias.
        Dim aprovadas As PictureBox = New PictureBox
        ' The check icon and the text next to it both open the ELDALOR 1 consultation filtered as
        ' APROVADAS.
        With aprovadas
            .Location = New Point(20, 40)
            .Size = New Size(40, 20)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.check_white
        End With
        AddHandler aprovadas.Click, AddressOf Me.abreConsultaELDALOR1Aprovadas
        pnlRodape.Controls.Add(aprovadas)

        ' This local Label shares its name with the contaAprovadas field. Inside this method the
        ' name means the Label, and the figure shown comes from contaELDALOR1Aprovadas.
        Dim contaAprovadas As Label = New Label
        With contaAprovadas
            .Location = New Point(65, 40)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            ' Shows the third figure from the ELDALOR 1 query: status 2 sheets in fase 4 whose
            ' send date is at most 30 days back.
            .Text = "Aprovadas (30 dias): " & contaELDALOR1Aprovadas
            .AutoSize = True
        End With
        AddHandler contaAprovadas.Click, AddressOf Me.abreConsultaELDALOR1Aprovadas
        pnlRodape.Controls.Add(contaAprovadas)


        ' ELDALOR 2
        Dim lblELDALOR2 As Label = New Label
        With lblELDALOR2
            .Location = New Point(500, 10)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            .Text = "FAPs 2"
            .AutoSize = True
        End With
        pnlRodape.Controls.Add(lblELDALOR2)

        ' necessário aprovação
        Dim analise As PictureBox = New PictureBox
        With analise
            .Location = New Point(520, 42)
            .Size = New Size(20, 20)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.graph_analysis
        End With
        ' The icon and the Em análise text open the same EM ANALISE consultation as the Em Análise
        ' tile above.
        AddHandler analise.Click, AddressOf Me.abreConsultaEmAnalise
        pnlRodape.Controls.Add(analise)

        Dim contaAnalise As Label = New Label
        With contaAnalise
            .Location = New Point(545, 40)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            .Text = "Em análise: " & contaEmAnalise
            .AutoSize = True
        End With
        AddHandler contaAnalise.Click, AddressOf Me.abreConsultaEmAnalise
        pnlRodape.Controls.Add(contaAnalise)

        ' Últimos SKUs aprovados.
        Dim aprovadasELDALOR2 As PictureBox = New PictureBox
        With aprovadasELDALOR2
            .Location = New Point(520, 72)
            .Size = New Size(20, 20)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.check_white
        End With
        ' This pair opens a separate list of recently approved SKUs. It has no count, so its text
        ' is fixed.
        AddHandler aprovadasELDALOR2.Click, AddressOf Me.abreConsultaAprovadas
        pnlRodape.Controls.Add(aprovadasELDALOR2)

        Dim aprovadasELDALOR2Texto As Label = New Label
        With aprovadasELDALOR2Texto
            .Location = New Point(545, 70)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            .Text = "Últimos Skus Aprovados"
            .AutoSize = True
        End With
        AddHandler aprovadasELDALOR2Texto.Click, AddressOf Me.abreConsultaAprovadas
        pnlRodape.Controls.Add(aprovadasELDALOR2Texto)

        Dim produtos As PictureBox = New PictureBox
        With produtos
            .Location = New Point(800, 42)
            .Size = New Size(20, 20)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.barcode_product__1_
        End With
        AddHandler produtos.Click, AddressOf Me.abreConsultaProdutos
        pnlRodape.Controls.Add(produtos)

        Dim lblProdutosCadastrados As Label = New Label
        With lblProdutosCadastrados
            .Location = New Point(825, 40)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            ' The N0 format adds the current culture's thousands separator with no decimals, so
            ' 12345 shows as "12,345" or "12.345" depending on the culture.
            .Text = "Produtos cadastrados: " & Format(contaCadastrados, "N0")
            .AutoSize = True
        End With
        AddHandler lblProdutosCadastrados.Click, AddressOf Me.abreConsultaProdutos
        pnlRodape.Controls.Add(lblProdutosCadastrados)

        Dim catalogoIcon As PictureBox = New PictureBox
        With catalogoIcon
            .Location = New Point(800, 72)
            .Size = New Size(20, 20)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.Desenvolvimento
        End With
        ' The catalog opens as a modal dialog, unlike most other targets, so the menu waits until
        ' it is closed.
        AddHandler catalogoIcon.Click, AddressOf Me.abreCatalogo
        pnlRodape.Controls.Add(catalogoIcon)

        Dim lblCatalogoIcon As Label = New Label
        With lblCatalogoIcon
            .Location = New Point(825, 70)
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", 12, FontStyle.Bold)
            .Text = "Ver Catálogo"
            .AutoSize = True
        End With
        AddHandler lblCatalogoIcon.Click, AddressOf Me.abreCatalogo
        pnlRodape.Controls.Add(lblCatalogoIcon)


        Me.Controls.Add(pnlRodape)
    End Sub

    Public Sub criaLabelEldalor1()
        Dim lbl As Label = New Label
        With lbl
            .AutoSize = True
            .Text = "ELDALOR 1"
            .Font = New Font("Trebuchet MS", 16, FontStyle.Bold)
            .ForeColor = Color.White
            .Location = New Point(20, 40)
            .BackColor = Color.Transparent
        End With

        Me.Controls.Add(lbl)

    End Sub

    ''' <summary>
    ''' Built only when contaELDALOR1Desenvolvimento is above zero. Clicking it opens the ELDALOR 1
    ''' consultation filtered as DESENVOLVIMENTO.
    ''' </summary>
    Public Sub criaPainelELDALOR1Desenvolvimento(x As Integer, y As Integer)
        Dim pnlEldalor1Desenvolvimento As Panel = New Panel
        With pnlEldalor1Desenvolvimento
            .Location = New Point(x, y)
            .BackColor = Color.CadetBlue
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblEldalor1Desenvolvimento As Label = New Label
        With lblEldalor1Desenvolvimento
            .AutoSize = True
            .Text = "Desenvolvimento"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlEldalor1Desenvolvimento.Controls.Add(lblEldalor1Desenvolvimento)
        Dim lblDesemv As Label = New Label
        With lblDesemv
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .Text = contaELDALOR1Desenvolvimento
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlEldalor1Desenvolvimento.Width, alturaLabelQtde)
            .Font = New Font("Trebuchtet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
        End With
        pnlEldalor1Desenvolvimento.Controls.Add(lblDesemv)
        AddHandler pnlEldalor1Desenvolvimento.Click, AddressOf Me.abreConsultaELDALOR1Desenv
        AddHandler lblEldalor1Desenvolvimento.Click, AddressOf Me.abreConsultaELDALOR1Desenv
        AddHandler lblDesemv.Click, AddressOf Me.abreConsultaELDALOR1Desenv
        Me.Controls.Add(pnlEldalor1Desenvolvimento)
    End Sub

    ''' <summary>
    ''' Built only when contaELDALOR1Aprovacao is above zero. Clicking it opens the ELDALOR 1
    ''' consultation filtered as APROVACAO.
    ''' </summary>
    Public Sub criaPainelELDALOR1Aprovacao(x As Integer, y As Integer)
        Dim pnlEldalor1Aprovacao As Panel = New Panel
        With pnlEldalor1Aprovacao
            .Location = New Point(x, y)
            .BackColor = Color.Navy
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblEldalor1Aprovacao As Label = New Label
        With lblEldalor1Aprovacao
            .AutoSize = True
            .Text = "Aprovação"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlEldalor1Aprovacao.Controls.Add(lblEldalor1Aprovacao)
        Dim lblAprov As Label = New Label
        With lblAprov
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .Text = contaELDALOR1Aprovacao
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlEldalor1Aprovacao.Width, alturaLabelQtde)
            .Font = New Font("Trebuchtet MS", tamanhoFonteQtde, FontStyle.Bold)
            .ForeColor = Color.White
        End With
        pnlEldalor1Aprovacao.Controls.Add(lblAprov)
        AddHandler pnlEldalor1Aprovacao.Click, AddressOf Me.abreConsultaELDALOR1Aprovacao
        AddHandler lblAprov.Click, AddressOf Me.abreConsultaELDALOR1Aprovacao
        AddHandler lblEldalor1Aprovacao.Click, AddressOf Me.abreConsultaELDALOR1Aprovacao
        Me.Controls.Add(pnlEldalor1Aprovacao)
    End Sub

    Public Sub criaPainelNovaEldalor1(x As Integer, y As Integer)
        Dim pnlAddEldalor As Panel = New Panel
        With pnlAddEldalor
            .Location = New Point(x, y)
            .BackColor = Color.Green
            .Size = New Size(larguraPainelPequeno, alturaPainelPequeno)
        End With
        Dim lblAddEldalor As Label = New Label
        With lblAddEldalor
            .AutoSize = True
            .Text = "Nova ELDALOR 1"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlAddEldalor.Controls.Add(lblAddEldalor)
        Dim picAddEldalor As PictureBox = New PictureBox
        With picAddEldalor
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.Adicionar
        End With
        pnlAddEldalor.Controls.Add(picAddEldalor)
        AddHandler pnlAddEldalor.Click, AddressOf Me.abreEldalor1Nova
        AddHandler picAddEldalor.Click, AddressOf Me.abreEldalor1Nova
        AddHandler lblAddEldalor.Click, AddressOf Me.abreEldalor1Nova
        Me.Controls.Add(pnlAddEldalor)
    End Sub

    Public Sub criaPainelPesquisaEldalor1(x As Integer, y As Integer)
        Dim pnlPesquisaEldalor1 As Panel = New Panel
        With pnlPesquisaEldalor1
            .Location = New Point(x, y)
            .BackColor = Color.Black
            .Size = New Size(larguraPainelPequeno, alturaPainelPequeno)
        End With
        Dim lblPesquisaEldalor1 As Label = New Label
        With lblPesquisaEldalor1
            .AutoSize = True
            .Text = "Pesquisar Faps 1"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlPesquisaEldalor1.Controls.Add(lblPesquisaEldalor1)
        Dim picPesquisaEldalor1 As PictureBox = New PictureBox
        With picPesquisaEldalor1
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.Pesquisar
        End With
        pnlPesquisaEldalor1.Controls.Add(picPesquisaEldalor1)
        AddHandler pnlPesquisaEldalor1.Click, AddressOf Me.abreConsultaELDALOR1
        AddHandler picPesquisaEldalor1.Click, AddressOf Me.abreConsultaELDALOR1
        AddHandler lblPesquisaEldalor1.Click, AddressOf Me.abreConsultaELDALOR1
        Me.Controls.Add(pnlPesquisaEldalor1)
    End Sub

    Public Sub criaLabelProdutosNãoCadastrados()
        Dim lbl As Label = New Label
        With lbl
            .AutoSize = True
            .Text = "EAN's não cadastrados"
            .Font = New Font("Trebuchet MS", 16, FontStyle.Bold)
            .ForeColor = Color.White
            ' The y comes from the shared cursor at call time, so the header appears wherever
            ' MontaPainelProdutosNaoCadastrados has placed posicaoY.
            .Location = New Point(20, posicaoY)
            .BackColor = Color.Transparent
        End With

        Me.Controls.Add(lbl)

    End Sub

    Public Sub criaPanelPedidosSemProdutoCadastrado(x As Integer, y As Integer)
        Dim pnlPedidosSemCadastro As Panel = New Panel
        With pnlPedidosSemCadastro
            .Location = New Point(x, y)
            .BackColor = Color.IndianRed
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblPedidosSemCadastro As Label = New Label
        With lblPedidosSemCadastro
            .AutoSize = True
            .Text = "Em Pedidos"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlPedidosSemCadastro.Controls.Add(lblPedidosSemCadastro)
        Dim lblProdutosSemCadastro As Label = New Label
        With lblProdutosSemCadastro
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlPedidosSemCadastro.Width, alturaLabelQtde)
            ' Counts above 999 drop to a 28-point font so four or more digits fit the 120-pixel
            ' width. For example, 999 shows at 36 points and 1000 at 28.
            .Font = New Font("Trebuchtet MS", IIf(contaPedidosProdutoNaoCadastrado > 999, 28, tamanhoFonteQtde), FontStyle.Bold)
            .ForeColor = Color.White
            .Text = contaPedidosProdutoNaoCadastrado
        End With
        pnlPedidosSemCadastro.Controls.Add(lblProdutosSemCadastro)
        AddHandler pnlPedidosSemCadastro.Click, AddressOf Me.abrePedidosProdutosNaoCadastrados
        AddHandler lblPedidosSemCadastro.Click, AddressOf Me.abrePedidosProdutosNaoCadastrados
        AddHandler lblProdutosSemCadastro.Click, AddressOf Me.abrePedidosProdutosNaoCadastrados
        Me.Controls.Add(pnlPedidosSemCadastro)
    End Sub

    Public Sub criaPanelNotasSemProdutoCadastrado(x As Integer, y As Integer)
        Dim pnlNotasSemCadastro As Panel = New Panel
        With pnlNotasSemCadastro
            .Location = New Point(x, y)
            .BackColor = Color.DarkRed
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblNotasSemCadastro As Label = New Label
        With lblNotasSemCadastro
            .AutoSize = True
            .Text = "Em Notas"
            .ForeColor = Color.White
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlNotasSemCadastro.Controls.Add(lblNotasSemCadastro)
        Dim lblProdutosSemCadastro As Label = New Label
        With lblProdutosSemCadastro
            .Location = New Point(xInicialLabelQtde, yInicialLabelQtde)
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Size = New Size(pnlNotasSemCadastro.Width, alturaLabelQtde)
            ' Uses the same rule as the order tile: a count above 999 switches the number to the
            ' smaller 28-point font.
            .Font = New Font("Trebuchtet MS", IIf(contaNotasProdutoNaoCadastrado > 999, 28, tamanhoFonteQtde), FontStyle.Bold)
            .ForeColor = Color.White
            .Text = contaNotasProdutoNaoCadastrado
        End With
        pnlNotasSemCadastro.Controls.Add(lblProdutosSemCadastro)
        AddHandler pnlNotasSemCadastro.Click, AddressOf Me.abreNotasProdutosNaoCadastrados
        AddHandler lblNotasSemCadastro.Click, AddressOf Me.abreNotasProdutosNaoCadastrados
        AddHandler lblProdutosSemCadastro.Click, AddressOf Me.abreNotasProdutosNaoCadastrados
        Me.Controls.Add(pnlNotasSemCadastro)
    End Sub

    Public Sub criaLabelImportar()
        Dim lbl As Label = New Label
        With lbl
            .AutoSize = True
            .Text = "Importar"
            .Font = New Font("Trebuchet MS", 16, FontStyle.Bold)
            .ForeColor = Color.White
            ' Like the EAN header, this reads posicaoY at call time and sits at x 20, the same as
            ' the other left-column headers.
            .Location = New Point(20, posicaoY)
            .BackColor = Color.Transparent
        End With

        Me.Controls.Add(lbl)

    End Sub

    Public Sub criaPanelImportarEldalor(x As Integer, y As Integer)
        Dim pnlImportarEldalor As Panel = New Panel
        With pnlImportarEldalor
            .Location = New Point(x, y)
            .BackColor = Color.GhostWhite
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblImportarEldalor As Label = New Label
        With lblImportarEldalor
            .AutoSize = True
            .Text = "Produtos"
            .ForeColor = Color.Black
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlImportarEldalor.Controls.Add(lblImportarEldalor)
        Dim picImportarEldalor As PictureBox = New PictureBox
        With picImportarEldalor
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.excel
        End With
        pnlImportarEldalor.Controls.Add(picImportarEldalor)
        AddHandler pnlImportarEldalor.Click, AddressOf Me.abreImportacaoEldalor
        AddHandler lblImportarEldalor.Click, AddressOf Me.abreImportacaoEldalor
        AddHandler picImportarEldalor.Click, AddressOf Me.abreImportacaoEldalor
        Me.Controls.Add(pnlImportarEldalor)
    End Sub

    Public Sub criaPanelImportarPreco(x As Integer, y As Integer)
        Dim pnlImportarPreco As Panel = New Panel
        With pnlImportarPreco
            .Location = New Point(x, y)
            .BackColor = Color.White
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblImportarPreco As Label = New Label
        With lblImportarPreco
            .AutoSize = True
            .Text = "Preços"
            .ForeColor = Color.Black
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlImportarPreco.Controls.Add(lblImportarPreco)
        Dim picImportarPreco As PictureBox = New PictureBox
        With picImportarPreco
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.excel
        End With
        pnlImportarPreco.Controls.Add(picImportarPreco)
        AddHandler pnlImportarPreco.Click, AddressOf Me.abreImportacaoPreco
        AddHandler lblImportarPreco.Click, AddressOf Me.abreImportacaoPreco
        AddHandler picImportarPreco.Click, AddressOf Me.abreImportacaoPreco
        Me.Controls.Add(pnlImportarPreco)
    End Sub

    Public Sub criaLabelSuporte()
        Dim lbl As Label = New Label
        With lbl
            .AutoSize = True
            .Text = "Suporte"
            .Font = New Font("Trebuchet MS", 16, FontStyle.Bold)
            .ForeColor = Color.White
            ' Uses the right column's x (500) so the Suporte header lines up above the Manual
            ' tile.
            .Location = New Point(xInicialEldalor2, posicaoY)
            .BackColor = Color.Transparent
        End With

        Me.Controls.Add(lbl)

    End Sub

    Public Sub criaPanelSuporteManual(x As Integer, y As Integer)
        Dim pnlSuporteManual As Panel = New Panel
        With pnlSuporteManual
            .Location = New Point(x, y)
            .BackColor = Color.LightBlue
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblSuporteManual As Label = New Label
        With lblSuporteManual
            .AutoSize = True
            .Text = "Manual"
            .ForeColor = Color.Black
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlSuporteManual.Controls.Add(lblSuporteManual)
        Dim picSuporteManual As PictureBox = New PictureBox
        With picSuporteManual
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.book_64
        End With
        pnlSuporteManual.Controls.Add(picSuporteManual)
        AddHandler pnlSuporteManual.Click, AddressOf Me.abreSuporteManual
        AddHandler lblSuporteManual.Click, AddressOf Me.abreSuporteManual
        AddHandler picSuporteManual.Click, AddressOf Me.abreSuporteManual
        Me.Controls.Add(pnlSuporteManual)
    End Sub

    ''' <summary>
    ''' Built the same way as the Manual tile. Clicking any part of it tries to open Video.wmv from
    ''' the application folder.
    ''' </summary>
    Public Sub criaPanelSuporteVideo(x As Integer, y As Integer)
        Dim pnlSuporteVideo As Panel = New Panel
        With pnlSuporteVideo
            .Location = New Point(x, y)
            .BackColor = Color.LightSteelBlue
            .Size = New Size(larguraPainelGrande, alturaPainelGrande)
        End With
        Dim lblSuporteVideo As Label = New Label
        With lblSuporteVideo
            .AutoSize = True
            .Text = "Vídeo"
            .ForeColor = Color.Black
            .Font = New Font("Trebuchet MS", tamanhoFonteLabel, FontStyle.Bold)
            .Location = New Point(xInicialLabelPainel, yInicialLabelPainel)
            .TextAlign = ContentAlignment.TopCenter
        End With
        pnlSuporteVideo.Controls.Add(lblSuporteVideo)
        Dim picSuporteVideo As PictureBox = New PictureBox
        With picSuporteVideo
            .Location = New Point(28, 20)
            .Size = New Size(64, 64)
            .SizeMode = Windows.Forms.PictureBoxSizeMode.Zoom
            .Image = My.Resources.video_play_4_64
        End With
        pnlSuporteVideo.Controls.Add(picSuporteVideo)
        AddHandler pnlSuporteVideo.Click, AddressOf Me.abreSuporteVideo
        AddHandler lblSuporteVideo.Click, AddressOf Me.abreSuporteVideo
        AddHandler picSuporteVideo.Click, AddressOf Me.abreSuporteVideo
        Me.Controls.Add(pnlSuporteVideo)
    End Sub

    ''' <summary>
    ''' Escape closes the whole application, not just the menu. F8 opens the catalog dialog, the
    ''' same as the footer link.
    ''' </summary>
    Private Sub frmMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Application.Exit()
        End If

        If e.KeyCode = Keys.F8 Then
            frmCatalogo.Dispose()
            Call frmCatalogo.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The target is a default form instance. Disposing it first means the next reference creates a
    ''' new form, so each opening starts without state left from an earlier one.
    ''' </summary>
    Public Sub abreCatalogo()
        frmCatalogo.Dispose()
        Call frmCatalogo.ShowDialog()
    End Sub

    ''' <summary>
    ''' No filter is set, so the new instance shows its default statusFiltro.
    ''' </summary>
    Public Sub abreConsulta()
        frmConsultaELDALOR2.Dispose()
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaEmergencial()
        frmConsultaELDALOR2.Dispose()
        ' The filter is assigned after Dispose, so it lands on the new instance that Show
        ' displays. If it were set before Dispose, it would be lost with the old form.
        frmConsultaELDALOR2.statusFiltro = "EMERGENCIAL"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaPendentes()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "PENDENTE"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaMaisDe5()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "MAIS DE 5"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaMaisDe10()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "MAIS DE 10"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaUltimaEldalor2()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "ULTIMA ELDALOR"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaAprovadas()
        frmUltimosSkusAprovados.Dispose()
        Call frmUltimosSkusAprovados.Show()
    End Sub

    Public Sub abreConsultaEmAnalise()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "EM ANALISE"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaEmAprovacao()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "EM APROVACAO"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaEmIncusao()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "EM INCLUSAO"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaAlterar()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "SOLIC. ALTERAR"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaAlterarAprov()
        frmConsultaELDALOR2.Dispose()
        frmConsultaELDALOR2.statusFiltro = "SOLIC. APROV"
        Call frmConsultaELDALOR2.Show()
    End Sub

    Public Sub abreConsultaELDALOR1Desenv()
        frmConsultaELDALOR1.Dispose()
        frmConsultaELDALOR1.statusFiltro = "DESENVOLVIMENTO"
        Call frmConsultaELDALOR1.Show()
    End Sub

    Public Sub abreConsultaELDALOR1Aprovadas()
        frmConsultaELDALOR1.Dispose()
        frmConsultaELDALOR1.statusFiltro = "APROVADAS"
        Call frmConsultaELDALOR1.Show()
    End Sub

    Public Sub abreConsultaELDALOR1Aprovacao()
        frmConsultaELDALOR1.Dispose()
        frmConsultaELDALOR1.statusFiltro = "APROVACAO"
        Call frmConsultaELDALOR1.Show()
    End Sub

    Public Sub abrePedidosProdutosNaoCadastrados()
        frmProdutoSemCadastro.Dispose()
        frmProdutoSemCadastro.tipo = "PEDIDO"
        Call frmProdutoSemCadastro.Show()
    End Sub

    Public Sub abreNotasProdutosNaoCadastrados()
        frmProdutoSemCadastro.Dispose()
        frmProdutoSemCadastro.tipo = "NOTA"
        Call frmProdutoSemCadastro.Show()
    End Sub

    ''' <summary>
    ''' Fills every dashboard counter from four queries on one connection. The first two are each a
    ''' single SELECT of scalar subqueries over FROM Licensed WHERE id=1, so they return one row
    ''' only when a licensed row with id 1 exists. With no such row, the counters keep their
    ''' previous values.
    ''' </summary>
    Public Sub geraContadores()

        ' Each subquery adds "licensed_id IN (...) AND" when the list is not empty. After
        ' getLicenciados the list always has at least one id, so on the Load path the filter is
        ' always applied. For example, ids {3,7} give "licensed_id IN (3,7) AND fase = 2".
        strSQL = "SELECT " & vbCrLf
        'Faps 2 em Análise
        strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_02 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & "fase = 2) As EmAnalise," & vbCrLf

        'FAPs 2 em Inclusão
        strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_02 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & "fase = 7) As EmInclusao," & vbCrLf

        'FAPs 2 em Aprovação
        strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_02 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & "fase IN (3) AND status=1) As EmAprovacao," & vbCrLf

        'FAPs aprovadas no prazo de 30 dias corridos.
        strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_02 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & "date_part('day', " & GalrovioMod.cDateSQL(Today) & "::timestamp-data_envio_analise::timestamp)<=30 AND fase IN (4) AND status=2) As Aprovadas," & vbCrLf

        'Faps 2 Alterar Finalizada = 1
        strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_02 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & "alterar_finalizada=1) As AlteracoesSolicitadas," & vbCrLf

        'Faps 2 Alterar Finalizado =2
        strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_02 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & "alterar_finalizada=2) As AlteracoesAprovadas," & vbCrLf

        'Produtos Cadastrados
        strSQL &= "(SELECT COUNT(DISTINCT(reference)) FROM product WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") ", "1=1") & ") As Cadastrados," & vbCrLf

        'Última Faps 2
        strSQL &= "(SELECT MAX(data_cadastro) FROM sim_ficha_analise_produto_02 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") ", "AND ") & ") As UltimaEldalor" & vbCrLf

        ' The outer FROM Licensed WHERE id=1 exists only to give the subqueries one row to appear
        ' in. The subqueries do not refer to it.
        strSQL &= "FROM Licensed" & vbCrLf
        strSQL &= "WHERE id=1" & vbCrLf

        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()

            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    ' PostgreSQL returns unquoted aliases in lower case, so EmAnalise comes back
                    ' as emanalise. These mixed-case reads rely on the reader falling back to a
                    ' case-insensitive name match.
                    contaEmAnalise = mCInt(dr.Item("EmAnalise"))
                    contaEmAprovacao = mCInt(dr.Item("EmAprovacao"))
                    contaEmInclusao = mCInt(dr.Item("EmInclusao"))
                    contaAprovadas = mCInt(dr.Item("Aprovadas"))
                    contaCadastrados = mCInt(dr.Item("Cadastrados"))
                    ' Concatenating with an empty string turns a NULL maximum, which happens when
                    ' there are no matching sheets, into empty text.
                    dataUltimaEldalor = dr.Item("UltimaEldalor") & ""
                    alterarFinalizadas = mCInt(dr.Item("AlteracoesSolicitadas"))
                    alteracoesAprovadas = mCInt(dr.Item("AlteracoesAprovadas"))
                End While
                dr.Close()
            End Using

            ' Desenvolvimento takes status 1 sheets in fase 1 or 5, and Aprovacao takes status 1
            ' sheets in every other fase, so each active ELDALOR 1 sheet is counted once. A sheet
            ' whose fase is NULL fails both tests and appears in neither.
            strSQL = "SELECT (SELECT COUNT(0) FROM sim_ficha_analise_produto_01 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & " status=1 AND fase IN (1,5)) As Desenvolvimento," & vbCrLf

            strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_01 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & " fase NOT IN (1,5) AND status=1) As Aprovacao," & vbCrLf

            ' Uses the same 30-day rule as the ELDALOR 2 Aprovadas count. date_part takes the day
            ' field of the interval between today and data_envio_analise, so a sheet sent 10 days
            ' ago counts and one sent 45 days ago does not.
            strSQL &= "(SELECT COUNT(0) FROM sim_ficha_analise_produto_01 WHERE " & IIf(listaLicenciados.Count > 0, "licensed_id IN (" & String.Join(",", listaLicenciados) & ") AND ", "") & " fase IN (4) AND date_part('day', " & GalrovioMod.cDateSQL(Today) & "::timestamp-data_envio_analise::timestamp)<=30 AND status=2) As Aprovadas" & vbCrLf
            strSQL &= "FROM Licensed" & vbCrLf
            strSQL &= "WHERE id=1" & vbCrLf

            Using dr As IDataReader = GalrovioMod.getReader(c, strSQL)
                While dr.Read
                    contaELDALOR1Desenvolvimento = mCInt(dr.Item("Desenvolvimento"))
                    contaELDALOR1Aprovacao = mCInt(dr.Item("Aprovacao"))
                    contaELDALOR1Aprovadas = mCInt(dr.Item("aprovadas"))
                End While
                dr.Close()
            End Using

            ' This query has no empty-list guard and relies on getLicenciados having left at least
            ' one id. With exactly one id the window goes back 15 years; with several it covers
            ' only the last 3 months.
            strSQL = "SELECT COUNT(DISTINCT(producteanonclient)) as Conta FROM vw_produtos_sem_cadastro_pedidos WHERE licensed_id IN (" & String.Join(",", listaLicenciados) & ")" & vbCrLf
            If listaLicenciados.Count = 1 Then
                strSQL &= "AND emissiondate>=" & cDateSQL(Today.AddYears(-15))
            Else
                strSQL &= "AND emissiondate>=" & cDateSQL(Today.AddMonths(-3))
            End If

            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    contaPedidosProdutoNaoCadastrado = mCInt(dr.Item("Conta"))
                End While
                dr.Close()
            End Using

            ' Uses the same window rule as the order query, applied to the notes view's date
            ' column.
            strSQL = "SELECT COUNT(DISTINCT(producteanonclient)) as Conta FROM vw_produtos_sem_cadastro_notas WHERE licensed_id IN (" & String.Join(",", listaLicenciados) & ")" & vbCrLf
            If listaLicenciados.Count = 1 Then
                strSQL &= "AND date>=" & cDateSQL(Today.AddYears(-15))
            Else
                strSQL &= "AND date>=" & cDateSQL(Today.AddMonths(-3))
            End If

            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    contaNotasProdutoNaoCadastrado = mCInt(dr.Item("Conta"))
                End While
                dr.Close()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Collects active ELDALOR 2 sheets (fase 1, 5 or 7, status 1) that hold at least one EAN with no
    ''' product row yet but already present in an invoice or order item of the same licensed id. The
    ''' WHERE repeats the join condition, so sheets without product rows are dropped as with an
    ''' inner join. DISTINCT gives each sheet id once, even when several of its EANs match.
    ''' </summary>
    Public Sub getEldalorEmergencia()

        ' Rows are appended to listaFapsEmergencia without clearing it first, so ids from an
        ' earlier call stay in the list.
        strSQL = "SELECT distinct(f.id) as faps FROM sim_ficha_analise_produto_02 f" & vbCrLf
        strSQL &= "LEFT JOIN sim_fpa02_produto p" & vbCrLf
        strSQL &= "ON f.id=p.ficha02_id" & vbCrLf
        strSQL &= "WHERE  f.id=p.ficha02_id" & vbCrLf
        ' With an empty id list this adds an empty string, and the licensed filter is left out
        ' entirely.
        strSQL &= "" & IIf(listaLicenciados.Count > 0, "AND licensed_id IN (" & String.Join(",", listaLicenciados) & ")", "")
        strSQL &= vbCrLf
        strSQL &= "AND  f.fase IN (1,5,7) AND status=1" & vbCrLf
        ' A row passes only when no product row has this EAN. A NULL p.ean passes this test but
        ' fails both IN tests below, so it never selects a sheet.
        strSQL &= "AND  p.ean NOT IN (SELECT ean FROM product WHERE ean=p.ean limit 1)" & vbCrLf
        strSQL &= "AND  (p.ean IN (SELECT producteanonclient FROM invoice_item WHERE licensed_id=f.licensed_id AND producteanonclient=p.ean limit 1)" & vbCrLf
        strSQL &= "OR  p.ean IN (SELECT producteanonclient FROM order_item WHERE licensed_id=f.licensed_id AND producteanonclient=p.ean limit 1))" & vbCrLf

        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()

            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    ' The database value is converted to Integer when it is added to the typed
                    ' list.
                    listaFapsEmergencia.Add(dr.Item("faps"))
                End While
                dr.Close()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' The id is an Integer, so the concatenated filter holds only a number. Returns an empty
    ''' string when there is no such row or type_eldalor is NULL.
    ''' </summary>
    Public Function getType_Eldalor(idlicenciado As Integer) As String
        Dim tipo As String = ""
        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()
            ' If several rows match, the loop below keeps the last one. If none match, tipo stays
            ' empty.
            strSQL = "SELECT type_eldalor FROM licensed WHERe id=" & idlicenciado

            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    tipo = dr.Item("type_eldalor") & ""
                End While
                dr.Close()
            End Using
        End Using
        Return tipo
    End Function

    ''' <summary>
    ''' Loads the licensed ids linked to strUsuarioLogadoID, plus the licensed name when there is
    ''' exactly one. It also loads the user name and the largest eldalor_tempo values across those ids.
    ''' </summary>
    Public Sub getLicenciados()
        ' The list is cleared on each load so that repeated reloads do not add the same ids again.
        listaLicenciados.Clear()
        strSQL = "SELECT licensed_id FROM user_licensed WHERE user_id=" & strUsuarioLogadoID

        Using c As NpgsqlConnection = ConexaoDB.GetConnection()
            c.Open()

            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    listaLicenciados.Add(dr.Item("licensed_id"))
                End While
                dr.Close()

                ' The licensed name is fetched on the same open connection after the reader is
                ' closed, and only when there is exactly one id.
                If listaLicenciados.Count = 1 Then
                    nomeLicenciado = getNomeLicenciadoID(c, listaLicenciados.Item(0))
                End If

                nomeUsuario = GalrovioMod.getNomeUsuarioID(c, strUsuarioLogadoID)

            End Using

            ' Para Admin vê todas as lojas.
            If listaLicenciados.Count = 0 Then
                ' Adding id 1 keeps every later IN list non-empty. Id 1 is also the row the
                ' counter queries use in their FROM Licensed WHERE id=1.
                listaLicenciados.Add(1)
            End If

            ' Takes the largest value of each column across the user's ids. For example, ids whose
            ' eldalor_tempo_1 values are 10 and 15 give dias1 = 15.
            strSQL = "SELECT MAX(eldalor_tempo_1) as dias1, MAX(eldalor_tempo_2) as dias2, MAX(eldalor_tempo_3) as dias3 FROM licensed WHERE id IN (" & String.Join(",", listaLicenciados) & ")"
            Using dr As IDataReader = getReader(c, strSQL)
                While dr.Read
                    dias1 = mCInt(dr.Item("dias1"))
                    dias2 = mCInt(dr.Item("dias2"))
                    dias3 = mCInt(dr.Item("dias3"))
                End While
                dr.Close()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Disposing first gives a fresh frmELDALOR2 instance. With one id, that id and its type are
    ''' set directly; with several, the modal selector runs first. In both cases the form is shown
    ''' only if licensed_id is above zero afterwards.
    ''' </summary>
    Public Sub abreEldalorNova()
        frmELDALOR2.Dispose()
        If listaLicenciados.Count = 1 Then
            frmELDALOR2.licensed_id = listaLicenciados.Item(0)
            ' type_eldalor is set only in the single-id branch. When several ids lead to the
            ' selector, this routine does not set it.
            frmELDALOR2.type_eldalor = getType_Eldalor(frmELDALOR2.licensed_id)
        Else
            frmSelecionaLicenciado.eldalor = "2"
            Call frmSelecionaLicenciado.ShowDialog()
        End If

        If frmELDALOR2.licensed_id > 0 Then
            frmELDALOR2.isEldalorNova = True
            frmELDALOR2.usuarioLogadoID = strUsuarioLogadoID
            Call frmELDALOR2.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as abreEldalorNova, for ELDALOR 1 sheets.
    ''' </summary>
    Public Sub abreEldalor1Nova()
        ' Disposes and recreates frmELDALOR1 the same way, but without looking up a type_eldalor.
        frmELDALOR1.Dispose()
        If listaLicenciados.Count = 1 Then
            frmELDALOR1.licensed_id = listaLicenciados.Item(0)
        Else
            frmSelecionaLicenciado.eldalor = "1"
            Call frmSelecionaLicenciado.ShowDialog()
        End If

        If frmELDALOR1.licensed_id > 0 Then
            frmELDALOR1.isEldalorNova = True
            frmELDALOR1.usuarioLogadoID = strUsuarioLogadoID
            Call frmELDALOR1.Show()
        End If
    End Sub

    Public Sub abreConsultaELDALOR1()
        frmConsultaELDALOR1.Dispose()
        Call frmConsultaELDALOR1.Show()
    End Sub

    Public Sub abreConsultaProdutos()
        frmProdutos.Dispose()
        frmProdutos.listaLicenciados = listaLicenciados
        Call frmProdutos.Show()
    End Sub

    ''' <summary>
    ''' Unlike the Nova routines, this shows the import form whatever licensed_id holds after the
    ''' selector closes.
    ''' </summary>
    Public Sub abreImportacaoEldalor()
        frmImportacaoEldalor.Dispose()
        If listaLicenciados.Count = 1 Then
            frmImportacaoEldalor.licensed_id = listaLicenciados.Item(0)
        Else
            frmSelecionaLicenciado.eldalor = "importar"
            Call frmSelecionaLicenciado.ShowDialog()
        End If

        Call frmImportacaoEldalor.Show()
    End Sub

    ''' <summary>
    ''' Follows the same flow as the product import, using the selector with the "importar preco"
    ''' mode when there are several ids.
    ''' </summary>
    Public Sub abreImportacaoPreco()
        frmImportacaoPreco.Dispose()
        If listaLicenciados.Count = 1 Then
            frmImportacaoPreco.licensed_id = listaLicenciados.Item(0)
        Else
            frmSelecionaLicenciado.eldalor = "importar preco"
            Call frmSelecionaLicenciado.ShowDialog()
        End If

        Call frmImportacaoPreco.Show()
    End Sub

    Public Sub abreSuporteManual()

        Try
            ' Opens Manual.pdf from the application folder through the shell. Any failure, such as
            ' a missing file, is caught and shown in a message with the exception text.
            System.Diagnostics.Process.Start(Application.StartupPath & "\Manual.pdf")
        Catch ex As Exception
            MsgBox("Não foi possível abrir o manual." & vbCrLf & vbCrLf & ex.Message)
        End Try

    End Sub

    Public Sub abreSuporteVideo()

        Try
            ' Starts Video.wmv from the application folder through the shell, and shows a message
            ' with the exception text if that fails.
            System.Diagnostics.Process.Start(Application.StartupPath & "\Video.wmv")
        Catch ex As Exception
            MsgBox("Não foi possível abrir o manual." & vbCrLf & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Largest eldalor_tempo_1, eldalor_tempo_2 and eldalor_tempo_3 across the user's licensed ids, set in
    ''' getLicenciados.
    ''' </summary>
    Public dias1 As Integer
    Public dias2 As Integer
    Public dias3 As Integer

    ''' <summary>
    ''' getLicenciados reads this id when Load runs and it is passed to new sheet forms, so it must
    ''' hold the user's id before the menu is shown.
    ''' </summary>
    Public strUsuarioLogadoID As Integer
    ''' <summary>
    ''' Closing the menu by any other means ends the whole application. The ApplicationExitCall
    ''' check avoids calling Exit again when the close already comes from Application.Exit, such as
    ''' after Escape or a failed version check.
    ''' </summary>
    Private Sub frmMenu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub

End Class
