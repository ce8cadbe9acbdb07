''' <summary>
''' Converts a two-page sample PDF and checks that the text of both pages appears in page order.
''' </summary>
Public Class PdfToTextTests
    <Fact>
    Public Sub TwoPagePdfBecomesTheTextOfBothPagesInOrder()
        Dim txt = IO.Path.GetTempFileName()
        ' The sample PDF is reached by climbing three folders up from the test output directory.
        PDF_to_Text_VB6(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../two-pages.pdf"), txt)
        ' \s+ lets any whitespace or line break separate the pages, but the first page must come
        ' first.
        Assert.Matches("First page\s+Second page", IO.File.ReadAllText(txt))
        IO.File.Delete(txt)
    End Sub
End Class
