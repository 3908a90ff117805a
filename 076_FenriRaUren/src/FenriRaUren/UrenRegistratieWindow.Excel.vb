Namespace FenriRaUren
Partial Public Class UrenRegistratieWindow

    ''' <summary>
    ''' The week list as shown (with its filter and sort) as a spreadsheet, headed by what it shows.
    ''' </summary>
    Private Sub Execute_ExcelStream()
        If PMdtUren Is Nothing Then Exit Sub
        PMDTfiller.Create__Excel_Stream(PMdtUren.DefaultView.ToTable, priv_strProductieTekstInfo)
    End Sub

End Class
End Namespace
