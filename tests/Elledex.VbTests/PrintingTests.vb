Imports Xunit

Public Class PrintingTests
    <Fact>
    Public Sub PrinterNeedsPdfCreator()
        Assert.Throws(Of NotImplementedException)(Function() New Elledex.Printing.PDFPrinterV3())
    End Sub
End Class
