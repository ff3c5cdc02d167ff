Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The login comes before frmMenu; Cancel ends the program.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' The login is disposed at once: it owns the message boxes it showed.
            Dim resultado = frmLogin.ShowDialog()
            frmLogin.Dispose()
            If resultado <> DialogResult.OK Then
                e.Cancel = True
            End If
        End Sub

    End Class
End Namespace
