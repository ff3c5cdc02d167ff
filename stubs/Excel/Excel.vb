' Plain stand-in for Excel (a host program reached through COM interop): the members that
' GalrovioMod.removePlanilha and exportarExcel use, done on the .xlsx file through ClosedXML.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>
        ''' Does nothing, unlike Excel, whose Quit ends the Excel application; this stub starts
        ''' nothing that needs ending.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Open(fileName As String) As Workbook
            Return New Workbook(New XLWorkbook(fileName), fileName)
        End Function

        Public Function Add(Optional template As Object = Nothing) As Workbook
            Dim xl As New XLWorkbook()
            xl.AddWorksheet("Sheet1")
            Return New Workbook(xl, Nothing)
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly xl As XLWorkbook
        Friend fileName As String

        Friend Sub New(xl As XLWorkbook, fileName As String)
            Me.xl = xl
            Me.fileName = fileName
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public Sub Save()
            xl.SaveAs(fileName)
        End Sub

        ''' <summary>
        ''' Does nothing, unlike Excel, which closes the workbook; the object stays usable
        ''' afterwards.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly wb As Workbook

        Friend Sub New(wb As Workbook)
            Me.wb = wb
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return wb.xl.Worksheets.Count
            End Get
        End Property

        ''' <summary>By 1-based position or by name.</summary>
        Default Public ReadOnly Property Item(index As Object) As Worksheet
            Get
                If TypeOf index Is String Then Return New Worksheet(wb, wb.xl.Worksheet(CStr(index)))
                Return New Worksheet(wb, wb.xl.Worksheet(CInt(index)))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly wb As Workbook
        Private ReadOnly ws As IXLWorksheet

        Friend Sub New(wb As Workbook, ws As IXLWorksheet)
            Me.wb = wb
            Me.ws = ws
        End Sub

        Public Sub Delete()
            ws.Delete()
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(ws.Cells())
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(ws.Columns())
            End Get
        End Property

        Public Sub SaveAs(fileName As String, Optional fileFormat As Object = Nothing)
            wb.fileName = fileName
            wb.xl.SaveAs(fileName)
        End Sub
    End Class

    ''' <summary>A set of cells (whole sheet, one cell or columns).</summary>
    Public Class Range
        Private ReadOnly cells As IXLCells
        Private ReadOnly cols As IXLColumns

        Friend Sub New(cells As IXLCells)
            Me.cells = cells
        End Sub

        Friend Sub New(cols As IXLColumns)
            Me.cols = cols
        End Sub

        ''' <summary>Cells(row, column) or Columns(column), 1-based; assigning sets the cell's value.</summary>
        Default Public Property Item(row As Object, Optional column As Object = Nothing) As Object
            Get
                Dim ws = If(cells IsNot Nothing, cells.First().Worksheet, cols.First().Worksheet)
                If column Is Nothing Then Return New Range(ws.Columns(CInt(row), CInt(row)))
                Return New Range(ws.Range(ws.Cell(CInt(row), CInt(column)), ws.Cell(CInt(row), CInt(column))).Cells())
            End Get
            Set(value As Object)
                Dim ws = cells.First().Worksheet
                ' Every value is stored as text, so a number or date set here is not a number in
                ' the file, unlike Excel, which stores it as such.
                ws.Cell(CInt(row), CInt(column)).SetValue(CStr(value & ""))
            End Set
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Dim c = cells.First()
                Return New Range(c.Worksheet.Columns(c.Address.ColumnNumber, c.Address.ColumnNumber))
            End Get
        End Property

        Public WriteOnly Property NumberFormat As String
            Set(value As String)
                If cols IsNot Nothing Then cols.Style.NumberFormat.Format = value Else cells.Style.NumberFormat.Format = value
            End Set
        End Property

        Public Sub AutoFit()
            If cols IsNot Nothing Then cols.AdjustToContents()
        End Sub
    End Class

End Namespace
