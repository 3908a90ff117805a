' Builds a weekly hours overview from a time-entry table. Only rows marked as hours are kept, then
' grouped per week, customer, work code and employee, with each weekday's hours summed. The sorted
' result is passed to LINQToDataTable, and its table is returned.
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Data
Namespace FenriRaUren
Partial Public Class ClsDatatables


    Public Function dtLINQGetWeekoverzichtUren_WPU3_WPU4(ByVal dt As DataTable) As DataTable
        ' The filter stays set on the caller's DefaultView after this method returns.
        dt.DefaultView.RowFilter = "UrenJN=True"
        ' ToTable copies only the rows that pass the filter, so the query reads a separate table.
        Dim query = From b In dt.DefaultView.ToTable Select b

        ' Rows with identical values in every key field form one group, and their day amounts are
        ' added. For example, two Monday entries of 2 and 3.5 give UrenMa 5.5. WeekSort holds the
        ' same value as Week. Output is newest year and week first, then by Zoekcode and
        ' PersoneelsID. Field(Of Int16) throws if Jaar or Week is not stored as Int16.
        Dim bas As Object = From w In (From b In query
                   Group By kst = New With {Key .Jaar = b.Field(Of Int16)("Jaar"), Key .Week = b.Field(Of Int16)("Week"), Key .WeekSort = b.Field(Of Int16)("Week"), Key .Van = b.Field(Of Date)("Van"), Key .TM = b.Field(Of Date)("TM"), Key .DatumMa = b.Field(Of Date?)("MaDatum"), Key .DatumDi = b.Field(Of Date?)("DiDatum"), Key .DatumWo = b.Field(Of Date?)("WoDatum"), Key .DatumDo = b.Field(Of Date?)("DoDatum"), Key .DatumVr = b.Field(Of Date?)("VrDatum"), Key .DatumZa = b.Field(Of Date?)("ZaDatum"), Key .DatumZo = b.Field(Of Date?)("ZoDatum"), Key .Zoekcode = b.Field(Of String)("Zoekcode"), Key .KlantNr = b.Field(Of String)("KlantNr"), Key .BedrijfsNaam = b.Field(Of String)("BedrijfsNaam"), Key .Verslagjaar = b.Field(Of String)("Jaarcode"), Key .Werkcode = b.Field(Of String)("WerkcodeID"), Key .Omschrijving = b.Field(Of String)("Omschrijving"), Key .Direct = b.Field(Of String)("Type"), Key .Tariefcode = b.Field(Of String)("Tariefcode"), Key .NaamPersoneel = b.Field(Of String)("MedewerkerNaam"), Key .PersoonID = b.Field(Of Integer)("PersoonID"), Key .PersoneelsID = b.Field(Of String)("PersoneelsID")}
                       Into grp = Group
                   Select New With {kst.Jaar, kst.Week, kst.WeekSort, kst.Van, kst.TM, kst.DatumMa, kst.DatumDi, kst.DatumWo, kst.DatumDo, kst.DatumVr, kst.DatumZa, kst.DatumZo, kst.Zoekcode, kst.KlantNr, kst.BedrijfsNaam, kst.Verslagjaar, kst.Werkcode, kst.Omschrijving, kst.Direct, kst.Tariefcode, kst.NaamPersoneel, kst.PersoonID, kst.PersoneelsID, .UrenMa = grp.Sum(Function(v) v.Field(Of Decimal)("MaAantal")), .UrenDi = grp.Sum(Function(v) v.Field(Of Decimal)("DiAantal")), .UrenWo = grp.Sum(Function(v) v.Field(Of Decimal)("WoAantal")), .UrenDo = grp.Sum(Function(v) v.Field(Of Decimal)("DoAantal")), .UrenVr = grp.Sum(Function(v) v.Field(Of Decimal)("VrAantal")), .UrenZa = grp.Sum(Function(v) v.Field(Of Decimal)("ZaAantal")), .UrenZo = grp.Sum(Function(v) v.Field(Of Decimal)("ZoAantal"))}).OrderByDescending(Function(b) b.Jaar).ThenByDescending(Function(b) b.Week).ThenBy(Function(b) b.Zoekcode).ThenBy(Function(b) b.PersoneelsID)
                       Select New With {Key w.Jaar, Key w.Week, Key w.WeekSort, w.Van, w.TM, w.DatumMa, w.DatumDi, w.DatumWo, w.DatumDo, w.DatumVr, w.DatumZa, w.DatumZo, w.Zoekcode, w.KlantNr, w.BedrijfsNaam, w.Verslagjaar, w.Werkcode, w.Omschrijving, w.Direct, w.Tariefcode, w.PersoonID, w.NaamPersoneel, w.PersoneelsID, w.UrenMa, w.UrenDi, w.UrenWo, w.UrenDo, w.UrenVr, w.UrenZa, w.UrenZo}

        ' The ordered sequence is typed as Object and converted by LINQToDataTable.
        Return LINQToDataTable(bas)
    End Function

End Class
End Namespace
