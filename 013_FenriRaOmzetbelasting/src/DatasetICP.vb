''' <summary>
''' The ICP lines of one declaration (typed DataSet, stored as XML in tblICP.Data). Columns 1 to 5 are the XBRL tuple
''' elements, in the order the tuples write them; CheckDataMeervoudig and VulAcceptTupleElement read them by position.
''' </summary>
Public Class DatasetICP
    Inherits DataSet

    Public Sub New()
        DataSetName = "DatasetICP"
        Dim dt As DataTable = Tables.Add("virtualPMdtICPMeervoudig")
        dt.Columns.Add("GUID")
        For Each sKolom As String In {"CountryCodeISOEC", "SuppliesAmount", "ServicesAmount", "SuppliesABCAmount", "VATIdentificationNumberNational", "Afnemer", "AfnemerAdres"}
            dt.Columns.Add(sKolom).DefaultValue = ""
        Next
        dt.Columns.Add("IsCorrectie", GetType(Boolean)).DefaultValue = False
        dt.Columns.Add("IsGevalideerd", GetType(Boolean)).DefaultValue = False
        dt.Columns.Add("DatumValidatie", GetType(Date))
        dt.Columns.Add("Begindatum", GetType(Date))
        dt.Columns.Add("Einddatum", GetType(Date))
        dt.Columns.Add("Jaar", GetType(Integer))
        dt.Columns.Add("Tijdvak", GetType(Integer))
        dt.Columns.Add("Aangifteperiode", GetType(Integer))
    End Sub

    Public ReadOnly Property virtualPMdtICPMeervoudig As DataTable
        Get
            Return Tables("virtualPMdtICPMeervoudig")
        End Get
    End Property

End Class
