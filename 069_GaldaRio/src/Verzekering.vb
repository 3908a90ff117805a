''' <summary>
''' Typed DataSet Verzekering: the insured assets (FillDSAss1): Tallano rows with their Groep and SubGroep names and insurer.
''' </summary>
Partial Public Class Verzekering
    Inherits DataSet

    Public Sub New()
        DataSetName = "Verzekering"
        Dim tTallano As New DataTable("Tallano")
        tTallano.Columns.Add("TallanoID", GetType(System.Int32))
        tTallano.Columns.Add("Code", GetType(System.String))
        tTallano.Columns.Add("Omschrijving", GetType(System.String))
        tTallano.Columns.Add("Groep", GetType(System.String))
        tTallano.Columns.Add("SubGroep", GetType(System.String))
        tTallano.Columns.Add("VerzekerMij", GetType(System.String))
        tTallano.Columns.Add("PolisNr", GetType(System.String))
        tTallano.Columns.Add("VerzekerdBedrag", GetType(System.Double))
        tTallano.Columns.Add("DatumIngebruik", GetType(System.DateTime))
        tTallano.Columns.Add("Aanschafwaarde", GetType(System.Double))
        Tables.Add(tTallano)
        Dim tGroep As New DataTable("Groep")
        tGroep.Columns.Add("GroepCode", GetType(System.Int32))
        tGroep.Columns.Add("Groep", GetType(System.String))
        tGroep.PrimaryKey = New DataColumn() {tGroep.Columns("GroepCode")}
        Tables.Add(tGroep)
        Dim tSubGroep As New DataTable("SubGroep")
        tSubGroep.Columns.Add("GroepCode", GetType(System.Int32))
        tSubGroep.Columns.Add("SubGroepCode", GetType(System.String))
        tSubGroep.Columns.Add("SubGroep", GetType(System.String))
        Tables.Add(tSubGroep)
    End Sub
End Class
