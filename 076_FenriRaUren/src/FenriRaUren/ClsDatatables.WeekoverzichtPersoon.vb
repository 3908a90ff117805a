Namespace FenriRaUren
Partial Public Class ClsDatatables

    'Text=perU6
    ''' <summary>
    ''' Direct hours per work code per year and report year, over all clients and employees (perKU5 without the client).
    ''' </summary>
    Function dtLINQGetWeekoverzichtUren_perU6(dt As DataTable) As DataTable
        dt.DefaultView.RowFilter = "Type='DirecteUren'"
        Dim uren = dt.DefaultView.ToTable.AsEnumerable()

        Dim result As Object = uren.GroupBy(Function(v) New With {
                      Key .Jaar = v.Field(Of Integer)("Jaar"),
                      Key .Verslagjaar = v.Field(Of Integer?)("Jaarcode"),
                      Key .Werkcode = v.Field(Of String)("WerkcodeID"),
                      Key .Omschrijving = v.Field(Of String)("Omschrijving")
                   }, Function(v) v,
                              Function(groupKey, vals) New With {
                      groupKey.Jaar, groupKey.Verslagjaar, groupKey.Werkcode, groupKey.Omschrijving,
                      .UrenDirect = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal")),
                      .WerkUrenTotaal = vals.Sum(Function(v) v.Field(Of Decimal)("UrenAantal")),
                      .Tarief = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal") * v.Field(Of Decimal)("Eenheidsprijs"))
                   }).OrderByDescending(Function(v) v.Jaar).ThenBy(Function(v) v.Verslagjaar).ThenBy(Function(v) v.Werkcode)

        Return RoundValues(LINQToDataTable(result), "Tarief")
    End Function

    'Text=WPU1, WPU2
    ''' <summary>
    ''' All hours per employee per week: direct, indirect and total hours and the amount of the direct hours. ContractUren
    ''' starts at 0 for dtAddContractUrenPersoneelPerWeek to fill.
    ''' </summary>
    Function dtLINQGetWeekoverzichtUren_WPU1_WPU2(dt As DataTable) As DataTable
        dt.DefaultView.RowFilter = "UrenJN='True'"
        Dim uren = dt.DefaultView.ToTable.AsEnumerable()

        Dim result As Object = uren.GroupBy(Function(v) New With {
                      Key .Jaar = v.Field(Of Integer)("Jaar"),
                      Key .Week = v.Field(Of Integer)("Week"),
                      Key .WeekSort = v.Field(Of String)("WeekSort"),
                      Key .Van = v.Field(Of Date)("Van"),
                      Key .TM = v.Field(Of Date)("TM"),
                      Key .NaamPersoneel = v.Field(Of String)("MedewerkerNaam"),
                      Key .PersoneelsID = v.Field(Of String)("PersoneelsID")
                   }, Function(v) v,
                              Function(groupKey, vals) New With {
                      groupKey.Jaar, groupKey.Week, groupKey.WeekSort, groupKey.Van, groupKey.TM, groupKey.NaamPersoneel, groupKey.PersoneelsID,
                      .ContractUren = 0D,
                      .UrenDirect = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal")),
                      .UrenIndirect = vals.Sum(Function(v) v.Field(Of Decimal)("UrenIndirectAantal")),
                      .WerkUrenTotaal = vals.Sum(Function(v) v.Field(Of Decimal)("UrenAantal")),
                      .Tarief = vals.Sum(Function(v) v.Field(Of Decimal)("UrenDirectAantal") * v.Field(Of Decimal)("Eenheidsprijs"))
                   }).OrderByDescending(Function(v) v.Jaar).ThenByDescending(Function(v) v.Week).ThenBy(Function(v) v.PersoneelsID)

        Return RoundValues(LINQToDataTable(result), "Tarief")
    End Function

    'Text=WPArtU2XL
    ''' <summary>
    ''' The week list of articles and hours per employee, as a spreadsheet.
    ''' </summary>
    Public Sub Execute_ExcelWeeklijst(dt As DataTable, sSelectieInfo As String)
        dt = dtLINQGetWeekoverzichtArtikelenEnUren(dtVulVirtualPMdtWeek(dt, True))
        Create__Excel_Stream(dt, sSelectieInfo)
    End Sub

End Class
End Namespace
