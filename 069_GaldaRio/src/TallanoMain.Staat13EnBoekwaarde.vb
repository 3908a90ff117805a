' Builds per-asset depreciation statement rows for one year and computes an asset's book value on
' a given date. FillStaat13 loads assets, groups and subgroups through the module's DA1 adapter
' and Conn1 connection. It takes each asset's schedule from the DepreciationTables cache, building
' it with DepreciationTable on first use, and lets SetView pick out that year's periods.
' BoekWaarde wraps calcBW, which builds a fresh schedule, finds the period holding the date and
' prorates that period's amount by days. calcBW also leaves the prorated amounts in the
' module-level afschrijvingBE and afschrijvingFisc.
Partial Module TallanoMain



#Region "Fill Staat13"
    Public Function FillStaat13(ByVal nJaar As Integer, ByVal InclAkk As Boolean, ByVal Mutatie As Boolean,
                                Optional ByVal Fiscaal As Boolean = False) As dsTabel10

        Dim ds10 = New dsTabel10
        ' InclAkk widens the asset set to every row; otherwise only rows with Akkoord=True enter
        ' the statement.
        If InclAkk Then
            DA1 = New OleDb.OleDbDataAdapter("SELECT * From Tallano", Conn1)
        Else
            DA1 = New OleDb.OleDbDataAdapter("SELECT * From Tallano WHERE Akkoord=True", Conn1) '13-02-2020 toegevoegd
        End If
        DA1.Fill(ds10, "Tallano")
        DA1 = New OleDb.OleDbDataAdapter("SELECT * From Groep", Conn1)
        DA1.Fill(ds10, "Groep")
        DA1 = New OleDb.OleDbDataAdapter("SELECT * From SubGroep", Conn1)
        DA1.Fill(ds10, "Subgroep")

        Dim drNieuw As DataRow
        Dim drTallano As DataRow
        Dim sTallanoID As String
        Dim oCmdStr As String

        Dim dsAfschrijving = New DataSet
        oCmdStr = "SELECT * From Afschrijving WHERE BoekJaar = " & nJaar
        DA1 = New OleDb.OleDbDataAdapter(oCmdStr, Conn1)
        DA1.Fill(dsAfschrijving, "Afschrijving")
        Dim nRows As Integer = dsAfschrijving.Tables("Afschrijving").Rows.Count
        ' Each loaded asset yields exactly one Staat13 row, even when no group, subgroup or
        ' mutation data is found.
        For Each drTallano In ds10.Tables("Tallano").Rows
            sTallanoID = drTallano.Item("TallanoID")
            drNieuw = ds10.Tables("Staat13").NewRow
            drNieuw.Item("TallanoID") = drTallano("TallanoID")
            drNieuw.Item("Code") = drTallano("Code")
            drNieuw.Item("Omschrijving") = drTallano("Omschrijving")
            ' The lookup keeps only the first matching group; when no code matches, the row gets
            ' "Onbekend" rather than failing.
            Dim drGroup() As DataRow = ds10.Tables("Groep").Select(String.Format("GroepCode = '{0}'", drTallano("GroepCode")))
            If drGroup.Length > 0 Then
                drNieuw.Item("Groep") = drGroup(0).Item("Groep")
            Else
                drNieuw.Item("Groep") = "Onbekend"
            End If
            Dim drSub() As DataRow = ds10.Tables("SubGroep").Select(String.Format("SubGroepCode = '{0}'", drTallano("SubGroepCode")))
            If drSub.Length > 0 Then
                drNieuw.Item("SubGroep") = drSub(0).Item("SubGroep")
            Else
                drNieuw.Item("SubGroep") = "Onbekend"
            End If
            ' Period columns are addressed by ordinal position 1 to pPeriode, so the Staat13
            ' column order must put the period columns there.
            For Periode% = 1 To pPeriode
                drNieuw(Periode) = 0
            Next
            drNieuw.Item("Totaal") = 0
            Dim dtMutatie As DataTable = Nothing
            If Mutatie Then '   20-02-2020 Itemsource toegevoegd 
                dtMutatie = New DataTable
                ' GetData returns the row count; with zero mutations the table is dropped so the
                ' schedule is built as if none exist.
                If GetData("SELECT * FROM Mutatie WHERE TallanoID = " & drTallano("TallanoID").ToString & " ORDER BY MutDat ASC", dtMutatie) = 0 Then
                    dtMutatie = Nothing
                End If
            End If
            Dim dVal1, dVal2, dVal3, dVal4, dzero, dVal5, dVal6, dVal7 As Double
            Dim depr As DateTime
            depr = DateTime.MaxValue
            Dim depTable As afschrijfRegel()
            ' The cache key holds the TallanoID and the Mutatie flag, so each flag keeps its own
            ' cached table for this asset.
            Dim sCacheKey As String = sTallanoID & "|" & Mutatie.ToString
            ' The cache is never cleared here, so a schedule built once is reused by later calls
            ' for any year. The mutation query above is still run on a cache hit, but its result
            ' is only used when the entry is missing.
            If Not DepreciationTables.ContainsKey(sCacheKey) Then
                depTable = DepreciationTable(drTallano, dtMutatie, True)
                DepreciationTables.Add(sCacheKey, depTable)
            End If
            Dim table As afschrijfRegel() = CType(DepreciationTables(sCacheKey), afschrijfRegel())
            ' SetView receives the full cached schedule and returns entries indexed by period 1 to
            ' pPeriode for nJaar. Fiscaal then picks whether the fiscal or the business-economic
            ' amount fills each column.
            Dim av As afschrijfRegel() = SetView(table, nJaar, 1, pPeriode, Fiscaal, dVal1, dVal2, dVal3, dVal4, dzero,
                dVal5, dVal6, drTallano.Item("DatumAanschaf"), dVal7, depr)
            drNieuw.Item("Totaal") = 0
            For Periode = 1 To pPeriode
                If Fiscaal Then drNieuw(Periode) = av(Periode).BedragFisc Else drNieuw(Periode) = av(Periode).BedragBE
                ' Totaal is the sum of the period amounts just written, so it always matches the
                ' columns in this row.
                drNieuw.Item("Totaal") += drNieuw(Periode)
            Next
            ds10.Tables("Staat13").Rows.Add(drNieuw)
        Next

        Return ds10

    End Function
#End Region
#Region "BoekWaarde"
    ''' <summary>
    ''' Returns the boekwaarde on the given date and optionally shows a warning.
    ''' </summary>
    ''' <param name="drBW">DataRow of selected Tallano</param>
    ''' <param name="dBW">Date of desired insight</param>
    ''' <remarks></remarks>
    Function BoekWaarde(ByVal drBW As DataRow, ByVal dBW As Date, ByVal bMut As Boolean, ByVal bFisc As Boolean, Optional ByVal DoMsg As Boolean = False) As Double

        Dim datum1 As Date = drBW.Item("DatumIngebruik")
        Dim datum2 As Date = drBW.Item("EindDatum")
        Dim datum3 As Date = DateTime.MaxValue
        ' Without a disposal, datum3 stays at DateTime.MaxValue so the disposal check below can
        ' never trigger.
        If drBW.Item("Afgevoerd") = True Then datum3 = drBW.Item("Afvoerdatum")

        ' The value is computed before any check, and every path returns this same number. The
        ' checks only add messages and never zero the result.
        Dim bw = calcBW(drBW, dBW, bMut, bFisc)

        ' The messages appear only when DoMsg is set, and the first matching condition ends the
        ' method.
        If Date.Compare(dBW, datum1) < 0 And DoMsg Then
            Boodschap.Show("Geen boekwaarde. Datum ligt buiten afschrijvingstermijn.", "Huidige boekwaarde", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return bw
        End If

        ' This check compares the requested date dBW with the disposal date.
        If Date.Compare(dBW, datum3) >= 0 And DoMsg Then ' Controle op afgevoerd
            Boodschap.Show("Geen boekwaarde. actief is afgevoerd.", "Huidige boekwaarde", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return bw
        End If

        ' Past the end of depreciation the value is still returned, after a warning.
        If Date.Compare(dBW, datum2) >= 0 And DoMsg Then
            Boodschap.Show("Datum ligt voorbij de einddatum afschrijving.", "Huidige boekwaarde", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return bw
    End Function

    ''' <summary>
    ''' Returns the book value on dBW, using the fiscal or the business-economic schedule as chosen
    ''' by bFisc.
    ''' </summary>
    Function calcBW(drBW As DataRow, dBW As Date, bMut As Boolean, Optional bFisc As Boolean = False) As Double

        Dim BW As Double
        Dim myTable As DataTable = Nothing
        If bMut Then ' 09-02-2019 toegevoegd tbv Mutatie (verkoop)
            myTable = New DataTable
            ' A count of zero or less counts as no mutations, and the empty table is disposed.
            If GetData("SELECT * FROM Mutatie WHERE TallanoID = " & drBW("TallanoID").ToString & " ORDER BY MutDat ASC", myTable) <= 0 Then
                myTable.Dispose()
                myTable = Nothing
            End If
        End If
        ' This path builds a fresh schedule each call and does not use the DepreciationTables
        ' cache.
        Dim dTable As afschrijfRegel() = DepreciationTable(drBW, myTable, True)
        Dim TablePos As Integer = 0
        ' Entries that are Nothing are skipped. TablePos takes the Periode of the first entry
        ' whose date range contains dBW.
        For Each d In dTable
            If d IsNot Nothing Then
                If d.StartDatum <= dBW And d.EindDatum >= dBW Then
                    TablePos = d.Periode
                    Exit For
                End If
            End If
        Next
        ' No period matched, so dBW lies outside the schedule and the period number is derived
        ' from the in-use date instead.
        If TablePos < 1 Then
            Dim aanschafdatum As Date = drBW("DatumInGebruik")
            Dim p As Integer = GetPeriodsUntillDate(aanschafdatum, dBW) + 1
            If p > dTable.Count Then
                ' Each pass grows the array by one, so dTable.Count follows n. The loop bound is
                ' fixed when the loop starts, so the table is extended through period p+1. New
                ' periods carry no depreciation and copy the previous end values, so the book
                ' value stays flat after the schedule ends.
                For n As Integer = dTable.Count To p + 1
                    ReDim Preserve dTable(n)
                    dTable(n) = New afschrijfRegel(n)
                    dTable(n).BedragAanschafBE = 0.0
                    dTable(n).BedragAanschafFisc = 0.0
                    dTable(n).BedragBE = 0.0
                    dTable(n).BedragFisc = 0.0
                    dTable(n).BedragVerkoop = 0.0
                    dTable(n).BedragWinstBE = 0.0
                    dTable(n).BedragWinstFisc = 0.0
                    dTable(n).BoekwaardeEindBE = dTable(n - 1).BoekwaardeEindBE
                    dTable(n).BoekwaardeEindFisc = dTable(n - 1).BoekwaardeEindFisc
                    dTable(n).BoekwaardeStartBE = dTable(n - 1).BoekwaardeEindBE
                    dTable(n).BoekwaardeStartFisc = dTable(n - 1).BoekwaardeEindFisc
                    dTable(n).CumBedragBE = dTable(n - 1).CumBedragBE
                    dTable(n).CumBedragFisc = dTable(n - 1).CumBedragFisc
                    dTable(n).StartDatum = AddPerioden(aanschafdatum, n - 1)
                    dTable(n).EindDatum = AddPerioden(aanschafdatum, n).AddDays(-1)
                    dTable(n).Restwaarde = dTable(n - 1).Restwaarde
                    dTable(n).RestwaardeFisc = dTable(n - 1).RestwaardeFisc
                    dTable(n).Verkocht = False
                    If dTable(n).StartDatum <= dBW And dTable(n).EindDatum >= dBW Then
                        TablePos = dTable(n).Periode
                    End If
                Next
            End If
        End If
        ' Depreciation runs through yesterday. For example, if GetDaysTillDateInPeriod gives 11
        ' for dBW, 10 days are charged.
        Dim afdagen As Integer = GetDaysTillDateInPeriod(dBW) - 1           ' -1 tbv. afschrijving t/m gisteren ' 01-01-2020 aangepast
        Dim dtpDays As Integer = GetTotalDaysOfPeriod(dBW)
        Dim after As Boolean = False
        ' A position past the table is clamped to the last entry. Only a strictly larger position
        ' marks the date as lying after the schedule.
        If TablePos >= dTable.Count Then
            If TablePos > dTable.Count Then after = True
            TablePos = dTable.Count - 1
        End If
        ' Within a period, value = start value + acquisitions in the period − amount × afdagen /
        ' dtpDays. For example, start 1000, amount 300, 30 days and afdagen 10 give 1000 − 100 =
        ' 900.
        If Not after Then
            afschrijvingFisc = Math.Round(((dTable(TablePos).BedragFisc / dtpDays) * afdagen), 2)
            afschrijvingBE = Math.Round(((dTable(TablePos).BedragBE / dtpDays) * afdagen), 2)
            If bFisc Then
                BW = Math.Round(dTable(TablePos).BoekwaardeStartFisc + dTable(TablePos).BedragAanschafFisc - afschrijvingFisc, 2)
            Else
                BW = Math.Round(dTable(TablePos).BoekwaardeStartBE + dTable(TablePos).BedragAanschafBE - afschrijvingBE, 2)
            End If
        Else
            ' After the schedule, nothing more is depreciated, and the last period's end value is
            ' the book value.
            afschrijvingFisc = System.Math.Round(0D, 2)
            afschrijvingBE = System.Math.Round(0D, 2)
            If bFisc Then
                BW = System.Math.Round(dTable(TablePos).BoekwaardeEindFisc, 2)
            Else
                BW = System.Math.Round(dTable(TablePos).BoekwaardeEindBE, 2)
            End If
        End If
        Return BW

    End Function
#End Region

End Module
