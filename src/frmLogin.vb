Imports Npgsql

''' <summary>
''' Asks for e-mail and password before the dashboard. The stored password is GetMd5Hash of the
''' typed one. On success the user's id goes to frmMenu.strUsuarioLogadoID.
''' </summary>
Public Class frmLogin

    Private Sub btnEntrar_Click(sender As Object, e As EventArgs) Handles btnEntrar.Click
        If Trim(txtEmail.Text) = "" Or txtSenha.Text = "" Then
            MsgBox("Informe o e-mail e a senha.", MsgBoxStyle.Exclamation, "Login")
            Exit Sub
        End If

        Dim id As Integer = 0
        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()
            Using cmd As New NpgsqlCommand("SELECT id FROM users WHERE LOWER(email)=LOWER(@email) AND password=@senha", c)
                cmd.Parameters.AddWithValue("@email", Trim(txtEmail.Text))
                cmd.Parameters.AddWithValue("@senha", GetMd5Hash(txtSenha.Text))
                id = mCInt(cmd.ExecuteScalar())
            End Using
        End Using

        If id = 0 Then
            MsgBox("E-mail ou senha inválidos.", MsgBoxStyle.Critical, "Login")
            txtSenha.Clear()
            txtSenha.Focus()
            Exit Sub
        End If

        frmMenu.strUsuarioLogadoID = id
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
