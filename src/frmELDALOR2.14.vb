Imports Npgsql

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    Private Sub getImgMinima()
    End Sub

    Private Sub getFaps1()
    End Sub

    Private Sub txtReferencia_TextChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub carregaELDALOR()
    End Sub

    Private Sub getDimensoes()
    End Sub
End Class
