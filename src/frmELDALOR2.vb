' Declares the control fields and form-level state of a Windows Forms form, as one part of a
' partial class marked as designer-generated; the fields only receive values when other code
' assigns them.
Option Explicit On

Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any handler bound with a Handles clause is
    ''' attached automatically whenever a control is assigned to the field, and Friend scope lets
    ''' any code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents txtPeso As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txtComprimento As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtLargura As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtAltura As TextBox
    Friend WithEvents btnForcarSim As Button
    Friend WithEvents btnForcarIntegracaoProdutos As Button
    Friend WithEvents cbxOrigem As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents btnGerarSEO As Button
    Friend WithEvents btnSolicitarAlteracao As Button
    ''' <summary>
    ''' Five picture boxes numbered 1 to 5, declared as a set.
    ''' </summary>
    Friend WithEvents pbxEstrela1 As PictureBox
    Friend WithEvents pbxEstrela2 As PictureBox
    Friend WithEvents pbxEstrela3 As PictureBox
    Friend WithEvents pbxEstrela4 As PictureBox
    Friend WithEvents pbxEstrela5 As PictureBox
    Friend WithEvents btnAtualizarFotos As Button
    Friend WithEvents btnSalvarSEO As Button
    Friend WithEvents tpgInfAdicionaisCat As TabPage
    ''' <summary>
    ''' Eight combo box and label pairs numbered 1 to 8 sit on the tab page above; pair 4's combo
    ''' box is declared after pair 1 rather than in sequence.
    ''' </summary>
    Friend WithEvents cbxInfAdicionalCat8 As ComboBox
    Friend WithEvents lblInfAdicionalCat8 As Label
    Friend WithEvents cbxInfAdicionalCat7 As ComboBox
    Friend WithEvents lblInfAdicionalCat7 As Label
    Friend WithEvents cbxInfAdicionalCat6 As ComboBox
    Friend WithEvents lblInfAdicionalCat6 As Label
    Friend WithEvents cbxInfAdicionalCat5 As ComboBox
    Friend WithEvents lblInfAdicionalCat5 As Label
    Friend WithEvents lblInfAdicionalCat4 As Label
    Friend WithEvents cbxInfAdicionalCat3 As ComboBox
    Friend WithEvents lblInfAdicionalCat3 As Label
    Friend WithEvents cbxInfAdicionalCat2 As ComboBox
    Friend WithEvents lblInfAdicionalCat2 As Label
    Friend WithEvents cbxInfAdicionalCat1 As ComboBox
    Friend WithEvents lblInfAdicionalCat1 As Label
    Friend WithEvents cbxInfAdicionalCat4 As ComboBox
    Friend WithEvents lblSubcategory As Label
    Friend WithEvents lblCategory As Label
    Friend WithEvents btnFotosVTEX As Button

    ''' <summary>
    ''' These public Int32 fields are 0 until a caller assigns them.
    ''' </summary>
    Public usuarioLogadoID As Int32
    Public idEldalor2 As Int32
    Private strSQL As String
    Public licensed_id As Int32

    ''' <summary>
    ''' Strings start as Nothing, not as an empty string, until assigned.
    ''' </summary>
    Private corSelecionada As String
    Private referenciaSelecionada As String
    Private faseEldalor As Int32

    Private _tipoConexao As String

    Private indice1 As Integer
    Private indice2 As Integer


    'Se o usuário pode editar e avaliar determinado setor

    Public botaoSalvar As String

    'Controle de funções que serão executadas
    Private funcao As String

    'Controle para venda de produtos
    Private eldalor1Obrigatoria As Boolean
    ''' <summary>
    ''' Both Integer and Double fields start at 0 until code sets a value.
    ''' </summary>
    Private imagensPorCor As Integer
    Private minimoSellIn As Double
    Private minimoSellOut As Double

    ''' <summary>
    ''' With no As clause this property is typed Object, and it starts as Nothing.
    ''' </summary>
    Private Property txtIdEldalor1
    ''' <summary>
    ''' These MeuItemData references stay Nothing until assigned.
    ''' </summary>
    Private corAnteriorEdicao As MeuItemData
    Private corNovaEdicao As MeuItemData

    ''' <summary>
    ''' Auto-implemented Integer properties whose backing values start at 0.
    ''' </summary>
    Private Property catId As Integer
    Private Property subId As Integer
    Private Property oldCategoryIndex As Integer
    Private Property oldSubCategoryIndex As Integer

    ''' <summary>
    ''' The list is Nothing until a List instance is assigned to it.
    ''' </summary>
    Private Property oldAdditionalInfComboFields As List(Of InformacaoAdicional)
End Class
