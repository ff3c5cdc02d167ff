Imports Npgsql

''' <summary>
''' ELDALOR 1 sheet (sim_ficha_analise_produto_01): licensee, reference and name, moved through the
''' phases of frmELDALOR2. frmMenu opens it new (isEldalorNova); the ELDALOR 1 list opens an existing
''' one by setting idEldalor1. Approved sheets (fase 4, status 2) are the ones ELDALOR 2 links to.
''' </summary>
Public Class frmELDALOR1

    Public usuarioLogadoID As Int32
    Public idEldalor1 As Int32
    Public licensed_id As Int32
    Public isEldalorNova As Boolean = False
    Public botaoSalvar As String
    Private faseEldalor As Int32
    Private strSQL As String

    Private Sub frmELDALOR1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Same phases as frmELDALOR2: each item's number is the phase, one more than its index.
        cbxFase.Items.Add("1-DESENVOLVIMENTO")
        cbxFase.Items.Add("2-ANALISE")
        cbxFase.Items.Add("3-APROVACAO")
        cbxFase.Items.Add("4-FINALIZADO")
        cbxFase.Items.Add("5-CORRECAO")
        cbxFase.Items.Add("6-ANALISE REPROVADO")
        cbxFase.Items.Add("7-APROVADO INCLUSAO")

        faseEldalor = 1
        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()
            If Not isEldalorNova Then
                Using cmd As New NpgsqlCommand("SELECT referencia, descricao, fase FROM sim_ficha_analise_produto_01 WHERE id=@id", cnn)
                    cmd.Parameters.AddWithValue("@id", idEldalor1)
                    Using reader As NpgsqlDataReader = cmd.ExecuteReader()
                        Do While reader.Read()
                            txtReferencia.Text = reader("referencia") & ""
                            txtDescricao.Text = reader("descricao") & ""
                            faseEldalor = mCInt(reader("fase"))
                        Loop
                    End Using
                End Using
            End If
            txtLicenciado.Text = GalrovioMod.getNomeLicenciadoID(cnn, licensed_id)
        End Using

        mostraFase()
    End Sub

    ''' <summary>
    ''' Reference and name are edited, and saved, only in development (1) and correction (5). A new
    ''' sheet shows only Save; analysis (2) goes on to approval (3), which approves (4); both can
    ''' send it back to correction.
    ''' </summary>
    Private Sub mostraFase()
        txtIDEldalor1.Text = IIf(idEldalor1 > 0, idEldalor1, "")
        cbxFase.SelectedIndex = faseEldalor - 1

        Dim desenvolvimento As Boolean = (faseEldalor = 1 Or faseEldalor = 5)
        txtReferencia.Enabled = desenvolvimento
        txtDescricao.Enabled = desenvolvimento
        btnSalvarEldalor.Visible = desenvolvimento
        btnEnviarAnalise.Visible = desenvolvimento And idEldalor1 > 0
        btnEnviarAprovacao.Visible = (faseEldalor = 2)
        btnAprovar.Visible = (faseEldalor = 3)
        btnEnviarCorrecao.Visible = (faseEldalor = 2 Or faseEldalor = 3)
    End Sub

    ''' <summary>One handler for every button; the clicked button's Name says which phase comes next.</summary>
    Public Sub btnSalvarEldalor_Click(sender As Object, e As EventArgs) Handles btnSalvarEldalor.Click, btnEnviarAnalise.Click, btnEnviarAprovacao.Click, btnAprovar.Click, btnEnviarCorrecao.Click
        botaoSalvar = sender.name
        salvarEldalor()
    End Sub

    Private Sub salvarEldalor()
        If Trim(txtReferencia.Text) = "" Then
            MsgBox("Referência inválida.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim fase As Integer = faseEldalor
        Dim status As Integer = 1
        Select Case botaoSalvar
            Case "btnEnviarAnalise"
                fase = 2
            Case "btnEnviarAprovacao"
                fase = 3
            Case "btnAprovar"
                fase = 4
                status = 2
            Case "btnEnviarCorrecao"
                fase = 5
        End Select

        If idEldalor1 = 0 Then
            strSQL = "INSERT INTO sim_ficha_analise_produto_01 (licensed_id, referencia, descricao, fase, status) VALUES (@licensed_id, @referencia, @descricao, @fase, @status) RETURNING id"
        Else
            ' The dashboard counts approvals of the last 30 days from data_envio_analise.
            strSQL = "UPDATE sim_ficha_analise_produto_01 SET referencia=@referencia, descricao=@descricao, fase=@fase, status=@status" &
                IIf(botaoSalvar = "btnEnviarAnalise", ", data_envio_analise=now()", "") & " WHERE id=@id RETURNING id"
        End If

        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()
            Using cmd As New NpgsqlCommand(strSQL, cnn)
                cmd.Parameters.AddWithValue("@licensed_id", licensed_id)
                cmd.Parameters.AddWithValue("@referencia", Trim(txtReferencia.Text))
                cmd.Parameters.AddWithValue("@descricao", Trim(txtDescricao.Text))
                cmd.Parameters.AddWithValue("@fase", fase)
                cmd.Parameters.AddWithValue("@status", status)
                cmd.Parameters.AddWithValue("@id", idEldalor1)
                idEldalor1 = mCInt(cmd.ExecuteScalar())
            End Using
        End Using

        faseEldalor = fase
        mostraFase()
        MsgBox("ELDALOR 1 salva com sucesso.", MsgBoxStyle.Information)
    End Sub

End Class
