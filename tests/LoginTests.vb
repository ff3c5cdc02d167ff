''' <summary>The login before the dashboard (seed user admin@eldalor.local / eldalor).</summary>
Public Class LoginTests

    Private Function Entrar(email As String, senha As String, caixas As Caixas) As frmLogin
        Dim f As New frmLogin()
        ' The form is shown before the fields are filled and the button is clicked. The caixas
        ' argument is not read here.
        f.Show()
        f.txtEmail.Text = email
        f.txtSenha.Text = senha
        f.btnEntrar.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub SenhaCertaEntraESenhaErradaOuVaziaNao()
        Dim menu = Padrao(Of frmMenu)()
        ' Reset to 0 so the final value of 1 proves the successful login set it.
        menu.strUsuarioLogadoID = 0
        Using caixas As New Caixas()
            Using f = Entrar("admin@eldalor.local", "errada", caixas)
                Assert.NotEqual(DialogResult.OK, f.DialogResult)
            End Using
            Using f = Entrar("admin@eldalor.local", "", caixas)
                Assert.NotEqual(DialogResult.OK, f.DialogResult)
            End Using
            ' A wrong password and an empty one each produce one message, in that order, and
            ' neither logs in.
            Assert.Equal({"E-mail ou senha inválidos.", "Informe o e-mail e a senha."}, caixas.Textos.ToArray())
            Assert.Equal(0, menu.strUsuarioLogadoID)

            ' The e-mail is matched regardless of case.
            Using f = Entrar("ADMIN@eldalor.local", "eldalor", caixas)
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
        End Using
        Assert.Equal(1, menu.strUsuarioLogadoID)
    End Sub
End Class
