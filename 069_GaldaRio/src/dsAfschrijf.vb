''' <summary>
''' Typed DataSet dsAfschrijf: the yearly depreciation records of one asset (table Afschrijving, the rows GetAfschrijfRecord reads and adds).
''' </summary>
Partial Public Class dsAfschrijf
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsAfschrijf"
        Dim tAfschrijving As New DataTable("Afschrijving")
        tAfschrijving.Columns.Add("TallanoID", GetType(System.Int32))
        tAfschrijving.Columns.Add("BoekJaar", GetType(System.Int32))
        tAfschrijving.Columns.Add("Boekwaarde", GetType(System.Double))
        tAfschrijving.Columns.Add("Afschrijving", GetType(System.Double))
        tAfschrijving.Columns.Add("Fiscaal", GetType(System.Double))
        tAfschrijving.Columns.Add("Standaard", GetType(System.Double))
        tAfschrijving.Columns.Add("VA", GetType(System.Double))
        tAfschrijving.Columns.Add("BoekwaardeFiscaal", GetType(System.Double))
        Tables.Add(tAfschrijving)
    End Sub
End Class
