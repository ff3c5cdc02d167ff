' Holds one product's data: descriptive text and codes, the numeric ids of its classifications,
' tax and list price, four dates, a cover image, and its ELDALORItem variants in a dictionary
' keyed by string. The class has no logic, and callers fill its properties directly.
Imports System.Collections.Generic

Public Class ELDALOR
    Public Property id As Integer
    Public Property referencia As String
    Public Property referenciaAgrupada As String
    Public Property licensed_id As Integer
    Public Property descricao As String
    Public Property descricaoAgrupada As String
    Public Property ean As String
    Public Property categoria As String
    Public Property tipo As String
    Public Property sub_categoria As String
    Public Property colecao As String
    Public Property departamento As String
    Public Property categoria_id As Integer
    Public Property type_id As Integer
    Public Property subcategory_id As Integer
    Public Property collection_id As Integer
    Public Property department_id As Integer
    Public Property measureunit_id As Integer
    Public Property funcionalidade_id As Integer
    Public Property division_id As Integer
    Public Property linha_id As Integer
    Public Property garantia_id As Integer
    Public Property fase As Integer
    Public Property ncm As String
    Public Property unidade_medida As String
    Public Property cor As String
    Public Property tamanho As String
    Public Property ipi As Double
    Public Property preco_tabela As Double
    ''' <summary>
    ''' Unset dates keep DateTime.MinValue, since DateTime cannot be Nothing.
    ''' </summary>
    Public Property data_desenvolvimento As DateTime
    Public Property data_producao As DateTime
    Public Property data_lancamento As DateTime
    Public Property data_entrega As DateTime
    Public Property imagemCapa As Image
    ''' <summary>
    ''' Created with each instance, so it is not Nothing unless reassigned. Add with an existing key
    ''' throws, and lookups use the default case-sensitive string comparison.
    ''' </summary>
    Public Property listaItens As Dictionary(Of String, ELDALORItem) = New Dictionary(Of String, ELDALORItem)

End Class
