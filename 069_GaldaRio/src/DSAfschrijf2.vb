''' <summary>
''' Typed DataSet DSAfschrijf2: the depreciation schedule of one asset per period (frmAfschrijf), commercial, fiscal and accelerated (VA).
''' </summary>
Partial Public Class DSAfschrijf2
    Inherits DataSet

    Public Sub New()
        DataSetName = "DSAfschrijf2"
        Dim tBoekwaarde As New DataTable("Boekwaarde")
        tBoekwaarde.Columns.Add("Periode", GetType(System.Int32))
        tBoekwaarde.Columns.Add("Jaar", GetType(System.Int32))
        tBoekwaarde.Columns.Add("perJaar", GetType(System.Double))
        tBoekwaarde.Columns.Add("Boekwaarde", GetType(System.Double))
        tBoekwaarde.Columns.Add("PerAfs", GetType(System.Double))
        tBoekwaarde.Columns.Add("CumAfs", GetType(System.Double))
        tBoekwaarde.Columns.Add("BoekwaardeEind", GetType(System.Double))
        tBoekwaarde.Columns.Add("BoekwaardeFiscaal", GetType(System.Double))
        tBoekwaarde.Columns.Add("PeriodeAfschrijvingFiscaal", GetType(System.Double))
        tBoekwaarde.Columns.Add("CumulatieveAfschrijvingFiscaal", GetType(System.Double))
        tBoekwaarde.Columns.Add("BoekwaardeEindFiscaal", GetType(System.Double))
        tBoekwaarde.Columns.Add("BoekwaardeVA", GetType(System.Double))
        tBoekwaarde.Columns.Add("PeriodeAfschrijvingVA", GetType(System.Double))
        tBoekwaarde.Columns.Add("CumulatieveAfschrijvingVA", GetType(System.Double))
        tBoekwaarde.Columns.Add("Opmerking", GetType(System.String))
        Tables.Add(tBoekwaarde)
    End Sub
End Class
