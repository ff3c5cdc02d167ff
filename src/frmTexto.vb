''' <summary>
''' Large editor for a long text of frmELDALOR2 (Release, Características). OK hands the text back
''' through frmELDALOR2.texto; Cancelar leaves it empty, so the field keeps its text.
''' </summary>
Public Class frmTexto

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        frmELDALOR2.texto = txtTexto.Text
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
