Imports Npgsql

''' <summary>
''' Rating of a finished sheet: one to five stars and an observation, saved into
''' sim_ficha_analise_produto_0&lt;tipoEldalor&gt; (classificacao_nota, classificacao_observacao).
''' </summary>
Public Class frmClassificarEldalor
    Public idEldalor As Int32
    Public tipoEldalor As Int32
    Public notaEldalor As String
    Public obs As String

    Private Sub frmClassificarEldalor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtObservacao.Text = obs
        mostraEstrelas()
    End Sub

    ''' <summary>
    ''' The star number comes from the control name, so a click on the third star gives nota 3.
    ''' </summary>
    Private Sub pbxEstrela_Click(sender As Object, e As EventArgs) Handles pbxEstrela1.Click, pbxEstrela2.Click, pbxEstrela3.Click, pbxEstrela4.Click, pbxEstrela5.Click
        notaEldalor = Replace(sender.Name, "pbxEstrela", "")
        mostraEstrelas()
    End Sub

    Private Sub mostraEstrelas()
        For Each pbx As PictureBox In {pbxEstrela1, pbxEstrela2, pbxEstrela3, pbxEstrela4, pbxEstrela5}
            If mCInt(Replace(pbx.Name, "pbxEstrela", "")) <= mCInt(notaEldalor) Then
                pbx.Image = My.Resources.icons8_estrela_filled_16
            Else
                pbx.Image = My.Resources.icons8_estrela_16
            End If
        Next
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Using cnn As NpgsqlConnection = GetConnection()
            cnn.Open()
            Using cmd As New NpgsqlCommand("UPDATE sim_ficha_analise_produto_0" & tipoEldalor & " SET classificacao_nota=@nota, classificacao_observacao=@obs WHERE id=@id", cnn)
                cmd.Parameters.AddWithValue("nota", mCInt(notaEldalor))
                cmd.Parameters.AddWithValue("obs", txtObservacao.Text)
                cmd.Parameters.AddWithValue("id", idEldalor)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Close()
    End Sub
End Class
