Imports Npgsql

''' <summary>
''' Asks a user with several licensees which one a new sheet or import is for. The choice goes to
''' the default instance of the form frmMenu opens next, chosen by eldalor; Cancel leaves its
''' licensed_id at 0.
''' </summary>
Public Class frmSelecionaLicenciado

    ''' <summary>
    ''' "1" (frmELDALOR1), "2" (frmELDALOR2), "importar" (frmImportacaoEldalor) or "importar preco"
    ''' (frmImportacaoPreco).
    ''' </summary>
    Public eldalor As String = ""

    Private Sub frmSelecionaLicenciado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbxLicenciado.Items.Clear()
        Using c As NpgsqlConnection = ConexaoDB.GetConnection
            c.Open()
            Using cmd As New NpgsqlCommand("SELECT id, name FROM licensed WHERE id = ANY(@licenciados) ORDER BY name", c)
                cmd.Parameters.AddWithValue("@licenciados", frmMenu.listaLicenciados.ToArray())
                Using dr As IDataReader = cmd.ExecuteReader()
                    Do While dr.Read
                        cbxLicenciado.Items.Add(New MeuItemData(dr("id"), dr("name")))
                    Loop
                End Using
            End Using
        End Using
        If cbxLicenciado.Items.Count > 0 Then cbxLicenciado.SelectedIndex = 0
    End Sub

    Private Sub btnSelecionar_Click(sender As Object, e As EventArgs) Handles btnSelecionar.Click
        If cbxLicenciado.SelectedItem Is Nothing Then Exit Sub
        Dim id As Integer = mCInt(CType(cbxLicenciado.SelectedItem, MeuItemData).Valor)

        Select Case eldalor
            Case "1"
                frmELDALOR1.licensed_id = id
            Case "2"
                frmELDALOR2.licensed_id = id
                frmELDALOR2.type_eldalor = frmMenu.getType_Eldalor(id)
            Case "importar"
                frmImportacaoEldalor.licensed_id = id
            Case "importar preco"
                frmImportacaoPreco.licensed_id = id
        End Select
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
