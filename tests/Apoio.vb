Imports System.Reflection
Imports Npgsql

''' <summary>Test helpers: SQL against the test database, through the program's own connection.</summary>
Public Module Banco

    Public Sub Executar(sql As String, ParamArray valores() As Object)
        Using c = ConexaoDB.GetConnection()
            c.Open()
            Using cmd As New NpgsqlCommand(sql, c)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, valores(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Escalar(sql As String, ParamArray valores() As Object) As Object
        Using c = ConexaoDB.GetConnection()
            c.Open()
            Using cmd As New NpgsqlCommand(sql, c)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, valores(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module

''' <summary>
''' Answers the program's message boxes (and any other modal form it names) while a test runs, and
''' keeps their texts. A WinForms timer on the test's thread ticks inside the modal loop.
''' </summary>
Public Class Caixas
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Public Resposta As DialogResult = DialogResult.OK
    Public ReadOnly FecharForms As New List(Of String)
    Private WithEvents relogio As New Timer With {.Interval = 50}

    Public Sub New(Optional resposta As DialogResult = DialogResult.OK)
        Me.Resposta = resposta
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim texto = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                If f.Tag Is Nothing Then Textos.Add(texto)
                f.Tag = "respondida"
                f.DialogResult = Resposta
            ElseIf FecharForms.Contains(f.Name) AndAlso f.Visible AndAlso f.Modal Then
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        relogio.Stop()
        relogio.Dispose()
    End Sub
End Class

''' <summary>The program's default form instances (My.Forms), which its own code reads and sets.</summary>
Public Module Programa

    Public Function Padrao(Of T As Form)() As T
        Dim meuProjeto = GetType(frmMenu).Assembly.GetType("ELDALOR.My.MyProject")
        Dim forms = meuProjeto.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return forms.GetType().GetProperty(GetType(T).Name).GetValue(forms)
    End Function

End Module
