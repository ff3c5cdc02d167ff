' Stand-in for the paid Aspose.Cells library: only the members ELDALOR calls,
' reading and writing real .xlsx files through ClosedXML.
Imports ClosedXML.Excel

Namespace Aspose.Cells

    Public Enum SaveFormat
        Xlsx
    End Enum

    Public Enum TextAlignmentType
        General
        Left
        Center
        Right
    End Enum

    Public Enum BackgroundType
        None
        Solid
    End Enum

    Public Enum BorderType
        TopBorder
        BottomBorder
        LeftBorder
        RightBorder
    End Enum

    Public Enum CellBorderType
        None
        Thin
    End Enum

    Public Class Workbook
        Private ReadOnly xl As XLWorkbook
        Public ReadOnly Property Worksheets As WorksheetCollection

        Public Sub New()
            xl = New XLWorkbook()
            xl.AddWorksheet("Sheet1")
            Worksheets = New WorksheetCollection(xl)
        End Sub

        Public Sub New(fileName As String)
            xl = New XLWorkbook(fileName)
            Worksheets = New WorksheetCollection(xl)
        End Sub

        Public Sub Save(fileName As String, format As SaveFormat)
            ' The format argument is ignored and ClosedXML always writes .xlsx, whereas
            ' Aspose.Cells saves in the format given; with only Xlsx in this enum the result is
            ' the same.
            xl.SaveAs(fileName)
        End Sub
    End Class

    Public Class WorksheetCollection
        Private ReadOnly xl As XLWorkbook

        Friend Sub New(xl As XLWorkbook)
            Me.xl = xl
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Worksheet
            Get
                Return New Worksheet(xl.Worksheet(index + 1))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly ws As IXLWorksheet
        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property PageSetup As PageSetup

        Friend Sub New(ws As IXLWorksheet)
            Me.ws = ws
            Cells = New Cells(ws)
            PageSetup = New PageSetup(ws)
        End Sub

        Public Sub AutoFitColumns()
            ws.Columns().AdjustToContents()
        End Sub
    End Class

    Public Class PageSetup
        Private ReadOnly ws As IXLWorksheet

        Friend Sub New(ws As IXLWorksheet)
            Me.ws = ws
        End Sub

        ''' <summary>In centimetres.</summary>
        Public Property TopMargin As Double
            Get
                Return ws.PageSetup.Margins.Top * 2.54
            End Get
            Set(value As Double)
                ws.PageSetup.Margins.Top = value / 2.54
            End Set
        End Property
    End Class

    Public Class Cells
        Private ReadOnly ws As IXLWorksheet

        Friend Sub New(ws As IXLWorksheet)
            Me.ws = ws
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(ws.Cell(row + 1, column + 1))
            End Get
        End Property

        Public Property StandardWidth As Double
            Get
                Return ws.ColumnWidth
            End Get
            Set(value As Double)
                ws.ColumnWidth = value
            End Set
        End Property

        Public Sub SetColumnWidth(column As Integer, width As Double)
            ws.Column(column + 1).Width = width
        End Sub

        ''' <summary>Index of the last row holding data (0-based); -1 on an empty sheet.</summary>
        Public ReadOnly Property MaxDataRow As Integer
            Get
                Dim ultima = ws.LastRowUsed()
                Return If(ultima Is Nothing, -1, ultima.RowNumber() - 1)
            End Get
        End Property
    End Class

    Public Class Cell
        Private ReadOnly c As IXLCell

        Friend Sub New(c As IXLCell)
            Me.c = c
        End Sub

        ''' <summary>Strings stay text; an empty cell reads as Nothing.</summary>
        Public Property Value As Object
            Get
                Dim v = c.Value
                If v.IsBlank Then Return Nothing
                If v.IsText Then Return v.GetText()
                If v.IsNumber Then Return v.GetNumber()
                If v.IsBoolean Then Return v.GetBoolean()
                If v.IsDateTime Then Return v.GetDateTime()
                Return v.ToString()
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    c.Clear(XLClearOptions.Contents)
                ElseIf TypeOf value Is String Then
                    c.SetValue(CStr(value))
                ElseIf TypeOf value Is Date Then
                    c.SetValue(CDate(value))
                ElseIf TypeOf value Is Boolean Then
                    c.SetValue(CBool(value))
                ElseIf IsNumeric(value) Then
                    c.SetValue(CDbl(value))
                Else
                    c.SetValue(value.ToString())
                End If
            End Set
        End Property

        Public Sub SetStyle(style As Style)
            Dim s = c.Style
            ' General sets nothing here, so the cell keeps the alignment it had; Aspose.Cells
            ' applies General as an alignment of its own.
            Select Case style.HorizontalAlignment
                Case TextAlignmentType.Left : s.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                Case TextAlignmentType.Center : s.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                Case TextAlignmentType.Right : s.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
            End Select
            If style.Custom <> "" Then s.NumberFormat.Format = style.Custom
            If style.Pattern = BackgroundType.Solid Then s.Fill.BackgroundColor = XLColor.FromColor(style.ForegroundColor)
            If Not style.Font.Color.IsEmpty Then s.Font.FontColor = XLColor.FromColor(style.Font.Color)
            s.Font.Bold = style.Font.IsBold
            ' Only the bottom border is copied, and only when thin; top, left and right borders on
            ' the style are ignored, unlike Aspose.Cells, which applies every border the style
            ' holds.
            Dim b = style.Borders(BorderType.BottomBorder)
            If b.LineStyle = CellBorderType.Thin Then
                s.Border.BottomBorder = XLBorderStyleValues.Thin
                s.Border.BottomBorderColor = XLColor.FromColor(b.Color)
            End If
        End Sub
    End Class

    Public Class Style
        Public Property HorizontalAlignment As TextAlignmentType
        Public Property Custom As String
        Public Property ForegroundColor As System.Drawing.Color
        Public Property Pattern As BackgroundType
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Borders As New BorderCollection
    End Class

    Public Class Font
        Public Property Color As System.Drawing.Color
        Public Property IsBold As Boolean
    End Class

    Public Class BorderCollection
        Private ReadOnly itens As New Dictionary(Of BorderType, Border)

        Default Public ReadOnly Property Item(type As BorderType) As Border
            Get
                If Not itens.ContainsKey(type) Then itens(type) = New Border
                Return itens(type)
            End Get
        End Property
    End Class

    Public Class Border
        Public Property LineStyle As CellBorderType
        Public Property Color As System.Drawing.Color
    End Class

End Namespace
