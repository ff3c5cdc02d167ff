Imports System.IO
Imports System.Net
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

    ''' <summary>An existing ELDALOR 2 sheet of licensee 1, opened as the sheet list opens it.</summary>
    Public Function AbreEldalor2(id As Integer) As frmELDALOR2
        Padrao(Of frmELDALOR2)().Dispose()
        Dim f = Padrao(Of frmELDALOR2)()
        f.idEldalor2 = id
        f.licensed_id = 1
        f.usuarioLogadoID = 1
        f.Show()
        Return f
    End Function

    ''' <summary>One SKU chosen on the SKUs tab and added with "Adicionar SKU".</summary>
    Public Sub AdicionaSku(f As frmELDALOR2, cor As String, tamanho As String, ean As String)
        f.TabControl1.SelectedTab = f.tpgSKU
        f.cbxCor.SelectedIndex = f.cbxCor.FindStringExact(cor)
        f.cbxTamanho.SelectedIndex = f.cbxTamanho.FindStringExact(tamanho)
        f.txtEan.Text = ean
        f.btnAdicionarSKU.PerformClick()
    End Sub

    ''' <summary>A small JPEG file (its folder is made).</summary>
    Public Sub Jpg(arquivo As String)
        Directory.CreateDirectory(Path.GetDirectoryName(arquivo))
        Using bmp As New Drawing.Bitmap(20, 20)
            bmp.Save(arquivo, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    ''' <summary>A small JPEG put on the FTP server in pasta (ending in "/"), which is made if missing.</summary>
    Public Sub EnviaFtp(pasta As String, nome As String)
        Dim cFTP As New CfgFTP
        Try
            Dim mkd = CType(WebRequest.Create(cFTP.ftp & pasta), FtpWebRequest)
            mkd.Credentials = New NetworkCredential(cFTP.ftpLogin, cFTP.ftpPass)
            mkd.Method = WebRequestMethods.Ftp.MakeDirectory
            mkd.GetResponse().Close()
        Catch ex As WebException
        End Try
        Dim arquivo = Path.Combine(Path.GetTempPath(), nome)
        Jpg(arquivo)
        My.Computer.Network.UploadFile(arquivo, cFTP.ftp & pasta & nome, cFTP.ftpLogin, cFTP.ftpPass)
    End Sub

End Module
