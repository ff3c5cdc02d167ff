' Holds the form's state (permission and mode flags, lists, an FTP configuration, a tooltip and a
' description limit of 80), and sets up and tears down the form. The constructor resets the
' category and subcategory tracking fields before InitializeComponent builds the controls. Dispose
' releases the designer's component container and then always hands off to the base Form.
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports Aspose.Cells


Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    Public isEldalorNova As Boolean = False
    Dim isAgrupada As Boolean = False
    Public selecionouCorrecao As Boolean = False
    Dim listaCores As New List(Of String)
    Dim inclusaoSKU As Boolean = False
    Dim cFTP As New CfgFTP
    Public permissaoMkt As Boolean = False
    Public permissaoComercial As Boolean = False
    Public permissaoDesenv As Boolean = False
    Public permissaoAnalise As Boolean = False
    Dim listaPalavrasProibidas As New List(Of String)
    Public texto As String = ""
    Dim local As Boolean = False
    Dim enviarFtp As Boolean = False
    Dim tooltip As New ToolTip
    Public type_eldalor As String = ""
    Public type_eldalor_licenciado As String = ""
    Dim listaComando1 As New List(Of String)
    Dim listacomando2 As New List(Of String)

    Dim listaEstrelas As New List(Of PictureBox)
    Dim limiteDescricao As Integer = 80

    'Exigido pelo Windows Form Designer

    Public Sub New()
        ' These run before InitializeComponent, so the tracking fields already hold defined values
        ' while the controls are built.
        catId = 0
        subId = 0
        ' An index of -1 means no earlier selection is recorded, as opposed to 0, which is a real
        ' first item.
        oldCategoryIndex = -1
        oldSubCategoryIndex = -1
        oldAdditionalInfComboFields = New List(Of InformacaoAdicional)
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is True, and only if a container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes sure the base Form disposal still runs if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
