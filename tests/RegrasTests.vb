Imports ClosedXML.Excel

''' <summary>Rules the jobs rest on: EAN and CNPJ checks, and finding a spreadsheet's columns by header.</summary>
Public Class RegrasTests

    <Fact>
    Public Sub ValidaEan_AceitaDigitoCertoERecusaErrado()
        ' These strings differ only in the last digit, so the check digit alone decides the
        ' result.
        Assert.True(validaEan("7891234567895", 13))
        Assert.False(validaEan("7891234567890", 13))
        Assert.True(validaEan("17891234567892", 14))
        ' A string shorter than the stated length is rejected.
        Assert.False(validaEan("789", 13))
    End Sub

    <Fact>
    Public Sub ValidaCNPJ_AceitaValidoERecusaDigitoOuTamanhoErrado()
        Assert.True(ValidaCNPJ("11222333000181"))
        ' Changing only the final digit makes the check fail, and the 13-digit string below shows
        ' length is checked too.
        Assert.False(ValidaCNPJ("11222333000182"))
        Assert.False(ValidaCNPJ("1122233300018"))
    End Sub

    <Fact>
    Public Sub GetIndices_AchaColunasPeloCabecalho()
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "indices_teste.xlsx")
        Using xl As New XLWorkbook()
            Dim ws = xl.AddWorksheet("Plan1")
            ws.Cell(1, 1).Value = "EAN"
            ws.Cell(1, 2).Value = " referencia "
            ws.Cell(1, 4).Value = "PRECO_SELL_IN"
            xl.SaveAs(arquivo)
        End Using

        ' The sheet is written with ClosedXML but read back with Aspose.Cells, which getIndices
        ' takes.
        Dim wb As New Aspose.Cells.Workbook(arquivo)
        Dim indices As Dictionary(Of String, Integer) = getIndices(wb.Worksheets(0))

        Assert.Equal(0, indices("EAN"))
        ' The padded lowercase header is found under its trimmed uppercase form.
        Assert.Equal(1, indices("REFERENCIA"))
        ' Column 3 is left blank, so index 3 is the zero-based column position, not a count of
        ' headers.
        Assert.Equal(3, indices("PRECO_SELL_IN"))
        ' A header the sheet lacks still has a key, mapped to -1.
        Assert.Equal(-1, indices("COR"))
    End Sub
End Class
