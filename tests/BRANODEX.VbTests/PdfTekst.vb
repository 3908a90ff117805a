Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor

''' <summary>Reads back what the report stand-in renders as PDF.</summary>
Friend Module Pdf
    ''' <summary>The text of a rendered PDF, line by line.</summary>
    Friend Function PdfTekst(pdf As Byte()) As String
        Using document = PdfDocument.Open(pdf)
            Return String.Join(vbLf, document.GetPages().Select(Function(pagina) ContentOrderTextExtractor.GetText(pagina)))
        End Using
    End Function
End Module
