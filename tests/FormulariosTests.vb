''' <summary>Each form here builds its controls and resources (needs a display: run under Xvfb).</summary>
Public Class FormulariosTests

    <Fact>
    Public Sub FormulariosSaoCriadosComSeusRecursos()
        Using f As New frmMenu()
            Assert.NotNull(f.BackgroundImage)
        End Using
        Using f As New frmELDALOR2()
            Assert.Equal(5, f.ImageList1.Images.Count)
        End Using
        Using f As New frmCadastrarProduto()
            Assert.NotNull(f.Icon)
        End Using
        Using f As New frmLogAlteracoesEldalor()
            Assert.NotNull(f)
        End Using
    End Sub
End Class
