' Builds customer-facing weekly hour summaries from a table of hour rows, keeping only rows whose
' Type is DirecteUren. One function groups per week, customer, work code and employee, with a
' weekly contract-hours figure. The other groups per year, report year, work code and customer
' only. Both follow the same path: filter the default view, group and total with LINQ, sort,
' convert with LINQToDataTable, then pass the Tarief column to RoundValues.
Imports BRANODEX.Services.dsJaarplanning
Imports PM_LorraLin.dsWeekoverzichtUren
Imports BRANODEX.Services.dsWeekoverzichtUren
Imports PM.Utility
Imports System.Data.SqlClient
Imports BRANODEX.Services
Imports BRANODEX.Services.dsSnelstartUren
Imports BRANODEX.Services.clsSharedFunctions
Imports BRANODEX.Services.clsSharedFunctionsSQL
Imports BRANODEX.Domain.Services
Imports System.Xml.Serialization
Imports PM_LorraLin.dsDeclaratie
Imports BRANODEX.Services.dsDeclaratie
Imports BRANODEX.CompositeControls.dsTimesheet.dtWaarden

Namespace FenriRaUren
Partial Public Class ClsDatatables

    'Text=WKU1
    Function dtLINQGetWeekoverzichtUren_WKU1_WKU3_WKU4(dt As DataTable) As DataTable

        ' The filter is set on the caller's own DefaultView and stays set after the function
        ' returns, so later reads of that view see only DirecteUren rows.
        dt.DefaultView.RowFilter = "Type='DirecteUren'"
        ' ToTable copies just the filtered rows, so the grouping below never sees other types.
        Dim uren = dt.DefaultView.ToTable.AsEnumerable()

        ' Each group holds rows that share every key, including employee and week dates.
        ' ContractUren is the average of each row's Ma-to-Zo total, not the sum. Two rows each
        ' with 8 on Ma through Vrij give 40, not 80. Tarief multiplies direct hours by unit price
        ' row by row: 3 h at 50 plus 2 h at 60 gives 270. Any Decimal column read here throws on
        ' DBNull, while Jaarcode is read as a nullable Integer and may be empty. Newest year and
        ' week come first.
        Dim result As Object = uren.GroupBy(Function(v) New With {
                      Key .Jaar = v.Field(Of Integer)("Jaar"),
                      Key .Week = v.Field(Of Integer)("Week"),
                      Key .WeekSort = v.Field(Of String)("WeekSort"),
                      Key .Verslagjaar = v.Field(Of Integer?)("Jaarcode"),
                      Key .Van = v.Field(Of Date)("Van"),
                      Key .TM = v.Field(Of Date)("TM"),
                      Key .Werkcode = v.Field(Of String)("WerkcodeID"),
                      Key .Omschrijving = v.Field(Of String)("Omschrijving"),
                      Key .Zoekcode = v.Field(Of String)("Zoekcode"),
                      Key .KlantNr = v.Field(Of String)("KlantNr"),
                      Key .BedrijfsNaam = v.Field(Of String)("BedrijfsNaam"),
                      Key .NaamPersoneel = v.Field(Of String)("MedewerkerNaam"),
                      Key .PersoneelsID = v.Field(Of String)("PersoneelsID")
                   }, Function(v) v,
                              Function(groupKey, vals) New With {
                      groupKey.Jaar, groupKey.Week, groupKey.WeekSort, groupKey.Verslagjaar, groupKey.Van, groupKey.TM,
                      groupKey.Werkcode, groupKey.Omschrijving, groupKey.Zoekcode, groupKey.KlantNr, groupKey.BedrijfsNaam, groupKey.NaamPersoneel, groupKey.PersoneelsID,
                      .ContractUren = vals.Average(Function(v) v.Field(Of Decimal)("Ma") +
                                                             v.Field(Of Decimal)("Di") +
                                                             v.Field(Of Decimal)("Woe") +
                                                             v.Field(Of Decimal)("Don") +
                                                             v.Field(Of Decimal)("Vrij") +
                                                             v.Field(Of Decimal)("Zat") +
                                                             v.Field(Of Decimal)("Zo")),
                      .UrenDirect = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal")),
                      .UrenIndirect = vals.Sum(Function(v) v.Field(Of Decimal)("UrenIndirectAantal")),
                      .WerkUrenTotaal = vals.Sum(Function(v) v.Field(Of Decimal)("UrenAantal")),
                      .Tarief = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal") * v.Field(Of Decimal)("Eenheidsprijs"))
                   }).OrderByDescending(Function(v) v.Jaar).ThenByDescending(Function(v) v.Week).
                            Select(Function(v) New With {
                      v.Jaar, v.Week, v.WeekSort, v.Verslagjaar, v.Van, v.TM,
                      v.Werkcode, v.Omschrijving, v.KlantNr, v.Zoekcode, v.BedrijfsNaam, v.NaamPersoneel, v.PersoneelsID,
                      v.ContractUren, v.UrenDirect, v.UrenIndirect, v.WerkUrenTotaal, v.Tarief
                   })

        ' LINQToDataTable receives the sorted anonymous rows.
        Dim dttemp As DataTable = LINQToDataTable(result)

        ' The table and the Tarief column name go to RoundValues, and its result replaces dttemp.
        dttemp = RoundValues(dttemp, "Tarief")

        Return dttemp

    End Function


    'Text=WKU5
    Function dtLINQGetWeekoverzichtUren_perKU5(dt As DataTable) As DataTable

        dt.DefaultView.RowFilter = "Type='DirecteUren'"
        Dim uren = dt.DefaultView.ToTable.AsEnumerable()

        ' Week, dates and employee are left out of the key, so each row totals a whole year per
        ' work code and customer. There is no contract-hours column. Years sort newest first, then
        ' report year and work code ascending, and an empty Jaarcode sorts before filled ones.
        Dim result As Object = uren.GroupBy(Function(v) New With {
                      Key .Jaar = v.Field(Of Integer)("Jaar"),
                      Key .Verslagjaar = v.Field(Of Integer?)("Jaarcode"),
                      Key .Werkcode = v.Field(Of String)("WerkcodeID"),
                      Key .Omschrijving = v.Field(Of String)("Omschrijving"),
                      Key .Zoekcode = v.Field(Of String)("Zoekcode"),
                      Key .KlantNr = v.Field(Of String)("KlantNr"),
                      Key .BedrijfsNaam = v.Field(Of String)("BedrijfsNaam")
                   }, Function(v) v,
                              Function(groupKey, vals) New With {
                      groupKey.Jaar, groupKey.Verslagjaar, groupKey.Werkcode, groupKey.Omschrijving, groupKey.Zoekcode, groupKey.KlantNr, groupKey.BedrijfsNaam,
                      .UrenDirect = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal")),
                      .WerkUrenTotaal = vals.Sum(Function(v) v.Field(Of Decimal)("UrenAantal")),
                      .Tarief = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal") * v.Field(Of Decimal)("Eenheidsprijs"))
                   }).OrderByDescending(Function(v) v.Jaar).ThenBy(Function(v) v.Verslagjaar).ThenBy(Function(v) v.Werkcode).
                            Select(Function(v) New With {
                      v.Jaar, v.Verslagjaar, v.Werkcode, v.Omschrijving, v.KlantNr, v.Zoekcode, v.BedrijfsNaam,
                      v.UrenDirect, v.WerkUrenTotaal, v.Tarief
                   })

        ' The Select before this only reorders members, putting KlantNr ahead of Zoekcode, and
        ' keeps every grouped value.
        Dim dttemp As DataTable = LINQToDataTable(result)

        ' Only Tarief is passed for rounding. UrenDirect and WerkUrenTotaal go out as summed.
        dttemp = RoundValues(dttemp, "Tarief")

        Return dttemp

    End Function

End Class
End Namespace
