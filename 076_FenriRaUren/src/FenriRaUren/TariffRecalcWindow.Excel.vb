Namespace FenriRaUren
Partial Public Class TariffRecalcWindow

    ''' <summary>
    ''' The day lines as listed (with their old and new rates) as a spreadsheet.
    ''' </summary>
    Private Sub MaakExcelBestand(sender As Object, e As RoutedEventArgs)
        If priv_PMdtGegevens Is Nothing Then Exit Sub
        Dim PMDTfiller As New ClsDatatables
        PMDTfiller.Create__Excel_Stream(priv_PMdtGegevens.DefaultView.ToTable, Title)
    End Sub

End Class
End Namespace
