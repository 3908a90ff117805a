' Computes depreciation amounts per period for assets and their mutations, and writes them back to
' the database with a business-economic figure and a fiscal figure side by side.
' SetPeriodeBedragen fills the first-period and standard-period columns of a Tallano row.
' SetPeriodeBedragenMutatie does the same for one Mutatie row, using the dates and percentages of
' its parent Tallano row. Both read the periods per year from the shared pPeriode, loading it from
' Algemeen when it is not yet positive, pro-rate the first period by the days left in it, and run
' one UPDATE whose numbers are formatted with a point decimal separator. DoPercentageVanBoekwaarde
' turns the stored amounts of a Tallano row into a period-by-period schedule of book values.
Partial Module TallanoMain

    ''' <summary>
    ''' Recalculates the business-economic and fiscal first-period and standard-period amounts of
    ''' one mutation and stores them in its Mutatie row; nothing is written when the id is not an
    ''' integer or no row matches.
    ''' </summary>
    Public Sub SetPeriodeBedragenMutatie(ByVal mutID As String)

        Dim mutNummer As Long
        ' The id text is concatenated into both the SELECT and the UPDATE, so anything that
        ' doesn't parse as an integer stops here.
        If Not Long.TryParse(mutID, mutNummer) Then
            Exit Sub
        End If

        Dim enGB As System.IFormatProvider
        ' Culture used for every amount written into the SQL text, so decimals get a point
        ' whatever the machine's culture is.
        enGB = New Globalization.CultureInfo("en-US", True)

        'Subtract days till start date in period so percentage is determined based on days holding the asset.
        Dim drMutatie As DataRow
        drMutatie = GetRecord("SELECT * FROM Mutatie WHERE MutID = " & mutID)
        If drMutatie Is Nothing Then
            Exit Sub
        End If

        Dim tallanoId As Integer = drMutatie("TallanoID")
        Dim drTallano As DataRow
        ' The mutation takes its end dates, percentages, period counts and in-use date from the
        ' parent asset row.
        drTallano = GetRecord("SELECT * FROM Tallano WHERE TallanoID = " & tallanoId.ToString)

        If Not drMutatie Is Nothing Then

            ' pPeriode is shared module state holding the number of periods per year; it is read
            ' from Algemeen only while it is not positive, passing 12 as the fallback value.
            If pPeriode <= 0 Then
                'ophalen van periode
                pPeriode = CInt(GetValue("SELECT periode FROM Algemeen", 12))
            End If

            Dim datumEersteIngebruik As Date = drTallano("DatumIngebruik")
            Dim mutDatum As Date = drMutatie("MutDat")

            'Bepalen aantal periodes tot mutatie jaar begint.
            Dim periodes As Integer = 0
            ' Finds the 1-based number, counted from the in-use date, of the period that contains
            ' the mutation date. Example, with AddPerioden stepping one period per count: in-use
            ' in period 1 and a mutation in period 3 of the same year gives counts 0 and 1 as
            ' earlier periods, the loop stops at 2, and the increment after it stores 3.
            Dim periodeStartDatum As Date = AddPerioden(datumEersteIngebruik, periodes)
            While GetEndDateOfPeriodInYear(periodeStartDatum.Year, GetPeriodOfDate(periodeStartDatum)) < GetEndDateOfPeriodInYear(mutDatum.Year, GetPeriodOfDate(mutDatum))
                periodes += 1
                periodeStartDatum = AddPerioden(datumEersteIngebruik, periodes)
            End While
            periodes += 1

            Dim eindDatumTallano As Date = drTallano("Einddatum")
            Dim percentage As Double = drTallano("Percentage")
            Dim periodenTallano As Integer = CInt(CDbl(drTallano("Periodes")))

            ' Periods left until the asset's end date, counted in 365-day years and floored, plus
            ' one for the current period. Example: 730 days left with 12 periods per year gives 24
            ' + 1 = 25. The result is 0 only when the end date lies less than one period before
            ' the mutation date.
            Dim periodenDuur As Integer = CType(Math.Floor((eindDatumTallano - mutDatum).Days / 365 * pPeriode) + 1, Integer)

            Dim dagenPeriode As Integer = GetTotalDaysOfPeriod(mutDatum)
            ' Days from the mutation date to the end of its period, both ends included; for
            ' example, a 30-day period where GetDaysTillDateInPeriod returns 11 leaves 20 days.
            Dim dagenTotEindeJaar As Integer = dagenPeriode - GetDaysTillDateInPeriod(mutDatum) + 1

            Dim mutJaarBePeriode As Double = 0
            Dim mutJaarFiscWaarde As Double = 0

            ' With no periods left, the whole amount goes into the first period and no standard
            ' amount remains.
            If periodenDuur = 0 Then
                mutJaarFiscWaarde = drMutatie("Bedrag")
                mutJaarBePeriode = 0
            Else
                ' The yearly amount at the asset percentage is rounded up to whole cents. It is
                ' then scaled by the asset's total periods over the remaining periods and divided
                ' over the periods of one year. Example: 1000 at 20% gives 200; with 60 asset
                ' periods, 25 remaining and 12 per year, 200 × 60 / 25 / 12 = 40 per period.
                mutJaarBePeriode = Math.Round(Math.Ceiling(CDbl(drMutatie("Bedrag")) / 100 * percentage * 100) / 100, 2)
                mutJaarBePeriode = Math.Round(mutJaarBePeriode * (periodenTallano / periodenDuur / pPeriode), 2)
                ' The first period gets only the share for the days left in it; with the numbers
                ' above, 40 / 30 × 20 = 26.67.
                mutJaarFiscWaarde = Math.Round(mutJaarBePeriode / dagenPeriode * dagenTotEindeJaar, 2)
            End If

            Dim sql As System.Text.StringBuilder
            Dim fiscaal As Boolean = True
            Dim eenmalig As Boolean = True
            Dim restWaardeAanpassing As Boolean = False
            Dim wozAanpassing As Boolean = False
            ' Each flag keeps its default when reading or comparing the column fails, for example
            ' when the column is missing from the row.
            Try
                If drMutatie("Fiscaal") = False Then
                    fiscaal = False
                End If
            Catch ex As Exception
                fiscaal = True
            End Try
            Try
                If drMutatie("Eenmalig") = False Then
                    eenmalig = False
                End If
            Catch ex As Exception
                eenmalig = True
            End Try
            Try
                If drMutatie("RestwaardeAanpassing") = True Then
                    restWaardeAanpassing = True
                End If
            Catch ex As Exception
                restWaardeAanpassing = False
            End Try
            Try
                If drMutatie("WOZAanpassing") = True Then
                    wozAanpassing = True
                End If
            Catch ex As Exception
                wozAanpassing = False
            End Try

            'Aanpassing restrwaarde / WOZ-waarde 
            If restWaardeAanpassing Then
                ' A residual-value adjustment replaces the percentage result. The negated amount
                ' is spread evenly over the years left until the end date and over the periods of
                ' a year, then rounded up to a whole unit. Example: −12000 with 730 days left
                ' gives 12000 / 2 / 12 = 500 per period; a positive amount gives a negative
                ' result, which the clamp below turns into 0.
                Dim tempTermijn As Double
                tempTermijn = (eindDatumTallano - mutDatum).Days / 365
                mutJaarBePeriode = Math.Round(Math.Ceiling(((CDbl(drMutatie("Bedrag")) / tempTermijn) * -1) / pPeriode * 100 / 100), 2)
                mutJaarFiscWaarde = Math.Round(mutJaarBePeriode / dagenPeriode * dagenTotEindeJaar, 2)
            End If

            sql = New System.Text.StringBuilder("")
            Try
                ' A mutation marked as not business-economic stores zero amounts; when the column
                ' can't be read, the computed amounts stay.
                If drMutatie("BedrijfsEconomisch") = False Then
                    mutJaarFiscWaarde = 0
                    mutJaarBePeriode = 0
                End If
            Catch
                'kan nog niet verrekend zijn
            End Try


            'Bedragyen mogen nooit hoger worden dan de aanschafwaarde/bedrag
            If mutJaarFiscWaarde > Math.Abs(CDbl(drMutatie("Bedrag"))) Then
                mutJaarFiscWaarde = Math.Round(Math.Abs(CDbl(drMutatie("Bedrag"))), 2)
            End If
            If mutJaarFiscWaarde + mutJaarBePeriode > Math.Abs(CDbl(drMutatie("Bedrag"))) Then
                mutJaarBePeriode = Math.Round(Math.Abs(CDbl(drMutatie("Bedrag"))) - mutJaarFiscWaarde, 2)
                If mutJaarBePeriode < 0 Then
                    mutJaarBePeriode = 0
                End If
            End If

            'Bedragen mogen niet negatief zijn
            If mutJaarFiscWaarde < 0 Then
                mutJaarFiscWaarde = 0
            End If
            If mutJaarBePeriode < 0 Then
                mutJaarBePeriode = 0
            End If

            ' The period number and the business-economic columns go in first; the fiscal columns
            ' and the WHERE clause are appended after the fiscal calculation, so everything ends
            ' up in one UPDATE.
            sql.AppendFormat("UPDATE Mutatie SET EersteTallanoPeriode = {0}, EerstePeriodeBedrag = {1}, standaardPeriodeBedrag = {2}", periodes.ToString, mutJaarFiscWaarde.ToString(enGB), mutJaarBePeriode.ToString(enGB))

            If fiscaal = True Then

                'De afschrijvingen in de fiscaal administratie moeten worden berekend aan de hand van fiscale gegevens.
                'Dit kunnen verschillende bedragen zijn die op verschillende manieren zijn berekend. In de volgende code wordt dit bepaald en wordt de fiscale berekening uitgevoerd.
                eindDatumTallano = drTallano("EinddatumFiscaal")

                If wozAanpassing Then

                    ' Divisor for the amount: 2 when the asset row has EigenGebruik set, otherwise
                    ' 1.
                    Dim periodeDivideOp As Integer = 1
                    If drTallano("EigenGebruik") = True Then
                        periodeDivideOp = 2
                    End If

                    ' A one-off adjustment is spread only over the rest of the mutation's year,
                    ' because the end date becomes the year end of the mutation date. The result
                    ' is rounded up to a whole unit.
                    If eenmalig = True Then
                        eindDatumTallano = New Date(CDate(drMutatie("MutDat")).Year, 12, 31)
                        Dim tempTermijn As Double
                        tempTermijn = (eindDatumTallano - mutDatum).Days / 365
                        mutJaarBePeriode = Math.Round(Math.Ceiling(((CDbl(drMutatie("Bedrag")) / tempTermijn) * -1) / periodeDivideOp / pPeriode * 100 / 100), 2)
                    Else
                        ' Otherwise the term runs to the fiscal end date. Here percentage still
                        ' holds the asset's business-economic Percentage, and the unfloored period
                        ' count is rounded to an Integer on assignment.
                        periodenTallano = CInt(CDbl(drTallano("PeriodesFiscaal")))
                        periodenDuur = (eindDatumTallano - mutDatum).Days / 365 * pPeriode
                        mutJaarBePeriode = Math.Round(Math.Ceiling((CDbl(drMutatie("Bedrag")) * -1) / periodeDivideOp * (percentage / 100) * 100 / 100), 2)
                        mutJaarBePeriode = Math.Round(mutJaarBePeriode * (periodenTallano / periodenDuur) / pPeriode, 2)
                    End If
                    ' The first-period share uses the same day counts as the business-economic
                    ' amount.
                    mutJaarFiscWaarde = Math.Round(mutJaarBePeriode / dagenPeriode * dagenTotEindeJaar, 2)

                    'Bedragen mogen nooit hoger worden dan de aanschafwaarde/bedrag
                    If mutJaarFiscWaarde > Math.Abs(CDbl(drMutatie("Bedrag"))) Then
                        mutJaarFiscWaarde = Math.Round(Math.Abs(CDbl(drMutatie("Bedrag"))), 2)
                    End If
                    If mutJaarFiscWaarde + mutJaarBePeriode > Math.Abs(CDbl(drMutatie("Bedrag"))) Then
                        mutJaarBePeriode = Math.Round(Math.Abs(CDbl(drMutatie("Bedrag"))) - mutJaarFiscWaarde, 2)
                        If mutJaarBePeriode < 0 Then
                            mutJaarBePeriode = 0
                        End If
                    End If

                ElseIf restWaardeAanpassing Then

                    'Aanpassing restrwaarde / WOZ-waarde 
                    Dim tempTermijn As Double
                    tempTermijn = (eindDatumTallano - mutDatum).Days / 365
                    ' This is the same even spread as the business-economic residual adjustment,
                    ' now over the years left until the fiscal end date, rounded up to a whole
                    ' unit.
                    mutJaarBePeriode = Math.Round(Math.Ceiling(((CDbl(drMutatie("Bedrag")) / tempTermijn) * -1) / pPeriode), 2)
                    mutJaarFiscWaarde = Math.Round(mutJaarBePeriode / dagenPeriode * dagenTotEindeJaar, 2)

                Else

                    'definities fiscale berekening
                    percentage = 0
                    ' A missing fiscal percentage or period count counts as 0, which makes the
                    ' standard amount 0 as well.
                    If Not IsDBNull(drTallano("PercentageFiscaal")) Then
                        percentage = drTallano("PercentageFiscaal")
                    End If
                    periodenTallano = 0
                    If Not IsDBNull(drTallano("PeriodesFiscaal")) Then
                        periodenTallano = CInt(CDbl(drTallano("PeriodesFiscaal")))
                    End If
                    periodenDuur = Math.Floor((eindDatumTallano - mutDatum).Days / 365 * pPeriode)
                    ' The extra current period is added only when the fiscal residual value is
                    ' zero or negative, so assets with a fiscal residual have one period fewer in
                    ' the divisor.
                    If drTallano("RestwaardeFiscaal") <= 0 Then
                        periodenDuur = periodenDuur + 1
                    End If

                    ' When no whole period is counted before the fiscal end date, the whole amount
                    ' goes into the first period.
                    If periodenDuur = 0 Then
                        mutJaarFiscWaarde = drMutatie("Bedrag")
                        mutJaarBePeriode = 0
                    Else
                        ' Unlike the business-economic branch, this rounds up to a whole unit,
                        ' because the ×100 and /100 cancel inside Ceiling. Example: 1003 at 15%
                        ' gives 150.45, which becomes 151.
                        mutJaarBePeriode = Math.Round(Math.Ceiling(CDbl(drMutatie("Bedrag")) / 100 * percentage * 100 / 100), 2)
                        mutJaarBePeriode = Math.Round(mutJaarBePeriode * (periodenTallano / periodenDuur / pPeriode), 2)
                        mutJaarFiscWaarde = Math.Round(mutJaarBePeriode / dagenPeriode * dagenTotEindeJaar, 2)
                    End If

                    'Bedragyen mogen nooit hoger worden dan de aanschafwaarde/bedrag
                    If mutJaarFiscWaarde > Math.Abs(CDbl(drMutatie("Bedrag"))) Then
                        mutJaarFiscWaarde = Math.Round(Math.Abs(CDbl(drMutatie("Bedrag"))), 2)
                    End If
                    If mutJaarFiscWaarde + mutJaarBePeriode > Math.Abs(CDbl(drMutatie("Bedrag"))) Then
                        mutJaarBePeriode = Math.Round(Math.Abs(CDbl(drMutatie("Bedrag"))) - mutJaarFiscWaarde, 2)
                        If mutJaarBePeriode < 0 Then
                            mutJaarBePeriode = 0
                        End If
                    End If

                End If

            Else
                ' Mutations that are not fiscal store zero fiscal amounts.
                mutJaarFiscWaarde = 0
                mutJaarBePeriode = 0
            End If

            'Bedragen mogen niet negatief zijn
            If mutJaarFiscWaarde < 0 Then
                mutJaarFiscWaarde = 0
            End If
            If mutJaarBePeriode < 0 Then
                mutJaarBePeriode = 0
            End If
            sql.AppendFormat(", EerstePeriodeBedragFiscaal = {0}, standaardPeriodeBedragFiscaal = {1} WHERE MutID = {2}", mutJaarFiscWaarde.ToString(enGB), mutJaarBePeriode.ToString(enGB), mutID.ToString)
            ExecSQL(sql.ToString)

        End If

    End Sub

    ''' <summary>
    ''' Recalculates the business-economic and fiscal first-period and standard-period amounts of
    ''' one asset and writes them to its Tallano row; a non-integer id or an unknown row writes
    ''' nothing.
    ''' </summary>
    Public Sub SetPeriodeBedragen(ByVal tallanoId As String)

        Dim tallanoNummer As Long
        If Not Long.TryParse(tallanoId, tallanoNummer) Then
            Exit Sub
        End If

        Dim enGB As System.IFormatProvider
        enGB = New Globalization.CultureInfo("en-US", True)

        Dim dr As DataRow
        dr = GetRecord("SELECT * FROM Tallano WHERE TallanoID = " & tallanoId)

        If Not dr Is Nothing Then

            If pPeriode <= 0 Then
                'ophalen van periode
                pPeriode = CInt(GetValue("SELECT periode FROM Algemeen", 12))
            End If

            Dim sql As New System.Text.StringBuilder("")

            Dim groep As Integer = dr("GroepCode")
            Dim percBe As Double = dr("Percentage")

            ' A null fiscal percentage is set to 0 on the loaded row so the conversion below
            ' succeeds; the UPDATE does not write this column back.
            If IsDBNull(dr("PercentageFiscaal")) Then
                dr("PercentageFiscaal") = 0
            End If
            Dim percFisc As Double = dr("PercentageFiscaal")

            Dim periodesBe As Double = dr("Periodes")
            Dim periodesFisc As Double = 0
            If Not IsDBNull(dr("PeriodesFiscaal")) Then
                periodesFisc = dr("PeriodesFiscaal")
            End If

            ' Depreciable business-economic value: Aanschafwaarde less InitAfschrijving and
            ' Restwaarde, in cents.
            Dim boekwaardeBE As Double = Math.Round(dr("Aanschafwaarde") - dr("InitAfschrijving") - dr("Restwaarde"), 2)

            ' Standard amount per period, rounded up to whole cents. Example: 12000 at 20% with 12
            ' periods per year gives 12000 / 100 × 20 / 12 = 200.
            Dim bedrag As Double = Math.Round(Math.Ceiling(boekwaardeBE / 100 * percBe / pPeriode * 100) / 100, 2)

            Dim boekwaardeDatum As Date = dr("DatumIngebruik")
            ' Methode "4" starts from an entered book value. The yearly amount BWJaarAf is split
            ' evenly over the periods, and BWDatum replaces the in-use date as the start.
            If dr("Methode") = "4" Then
                boekwaardeBE = dr("BWInvoer")
                bedrag = Math.Round(dr("BWJaarAf") / pPeriode, 2)
                boekwaardeDatum = dr("BWDatum")
            End If

            ' Bepalen daysTillDateInPeriode
            Dim dagenPeriod As Integer = GetTotalDaysOfPeriod(boekwaardeDatum)
            Dim daysTillDateInPeriod As Integer = dagenPeriod - GetDaysTillDateInPeriod(boekwaardeDatum) + 1
            ' The first period covers only the days left in the period of the start date; for
            ' example, 200 over a 30-day period with 20 days left gives 133.33.
            Dim jaarBedrag As Double = Math.Round(bedrag / dagenPeriod * daysTillDateInPeriod, 2)

            sql.AppendFormat("UPDATE Tallano SET EerstePeriodeBedrag = {0}, standaardPeriodeBedrag = {1}", jaarBedrag.ToString(enGB), bedrag.ToString(enGB))

            ' EerstePeriodeBedragFiscaal en standaardPeriodeBedragFiscaal alleen opslaan als er nog een restwaarde aanwezig is (alle tallano met restwaarde).
            Dim einddatum As Date = dr("Einddatum")
            If IsDBNull(dr("RestwaardeFiscaal")) Then
                dr("RestwaardeFiscaal") = 0
            End If
            Dim restwaardeFisc As Double = dr("RestwaardeFiscaal")
            ' For Methode "1" the fiscal residual value is ignored, so the whole value less
            ' InitAfschrijving and HerInvestering is depreciated.
            If dr("Methode") = "1" Then
                restwaardeFisc = 0
            End If

            ' The fiscal base also subtracts HerInvestering, which the business-economic base does
            ' not.
            Dim boekwaardeFisc As Double = Math.Round(dr("Aanschafwaarde") - dr("InitAfschrijving") - dr("HerInvestering") - restwaardeFisc, 2)

            Dim bedragFisc As Double = Math.Round(Math.Ceiling(boekwaardeFisc / 100 * percFisc / pPeriode * 100) / 100, 2)

            If dr("Methode") = "4" Then
                boekwaardeFisc = dr("BWInvoer")
                bedragFisc = Math.Round(dr("BWJaarAf") / pPeriode, 2)
                boekwaardeDatum = dr("BWDatum")
            End If

            Dim dagenPeriodFisc As Integer = GetTotalDaysOfPeriod(boekwaardeDatum)
            Dim daysTillDateInPeriodFisc As Integer = dagenPeriod - GetDaysTillDateInPeriod(boekwaardeDatum) + 1
            ' The fiscal first-period amount is pro-rated with dagenPeriod and
            ' daysTillDateInPeriod taken from the business-economic calculation above.
            Dim jaarBedragFiscaal As Double = Math.Round(bedragFisc / dagenPeriod * daysTillDateInPeriod, 2)
            ' Outside Methode "4", an asset whose end date falls before the first cutoff simply
            ' copies the business-economic amounts into the fiscal ones.
            If dr("Methode") <> "4" Then
                If einddatum < New Date(2007, 1, 1) Then
                    bedragFisc = bedrag
                    jaarBedragFiscaal = jaarBedrag
                Else
                    ' Voor mutaties in 2006 fiscaal administratie bedrag op 0 zetten.
                    If boekwaardeDatum <= New Date(2006, 12, 31) Then
                        Dim afschrijvenIn2006 As Boolean = False

                        ' An asset qualifies when it is in group 14 with more than 10%, or in any
                        ' group other than 3 with more than 20%. For example, group 14 at 15% and
                        ' group 5 at 25% qualify, but group 3 at 50% does not.
                        If groep = 14 And percBe > 10 Then
                            afschrijvenIn2006 = True
                        ElseIf groep <> 3 And percBe > 20 Then
                            afschrijvenIn2006 = True
                        End If

                        If afschrijvenIn2006 Then
                            Dim d06 As New Date(2006, 12, 31)
                            Dim periodeIn06 As Integer = 0
                            ' Finds the smallest period count whose AddPerioden date is on or
                            ' after the cutoff.
                            Do While AddPerioden(boekwaardeDatum, periodeIn06) < d06
                                periodeIn06 += 1
                            Loop

                            ' Book value at the cutoff: subtract the first-period amount, then one
                            ' standard amount for each later period in the count. Example: 12000
                            ' with a first period of 100, a standard amount of 200 and a count of
                            ' 3 gives 12000 − 100 − 200 − 200 = 11500.
                            boekwaardeFisc = boekwaardeBE - jaarBedrag
                            For i As Integer = 2 To periodeIn06
                                boekwaardeFisc -= bedrag
                            Next
                            Dim resterendeAfschrijvingen As Integer

                            ' Fiscal periods still to go after the cutoff; with 60 fiscal periods
                            ' that is 57, giving 11500 / 57 = 201.75 per period. When none are
                            ' left, the fiscal amount computed above stays.
                            resterendeAfschrijvingen = periodesFisc - periodeIn06
                            If resterendeAfschrijvingen > 0 Then
                                bedragFisc = Math.Round(boekwaardeFisc / resterendeAfschrijvingen, 2)
                            End If
                            jaarBedragFiscaal = 0
                        End If
                    End If
                End If

            End If

            ' The fiscal columns and the WHERE clause complete the single UPDATE for this asset.
            sql.AppendFormat(", EerstePeriodeBedragFiscaal = {0}, standaardPeriodeBedragFiscaal = {1} WHERE TallanoID = {2}", jaarBedragFiscaal.ToString(enGB), bedragFisc.ToString(enGB), tallanoId)
            ExecSQL(sql.ToString)

        End If

    End Sub

#Region "ORIGINELE CODE (2006.07.20)"

    ''' <summary>
    ''' Builds the depreciation schedule of an asset from its entered book value BWInvoer. The first
    ''' row uses the stored first-period amounts and each later row uses the stored standard
    ''' amounts, for both business-economic and fiscal figures. Index 0 of the returned array stays
    ''' Nothing, and with AantalPerioden 0 only row 1 is filled.
    ''' </summary>
    Private Function DoPercentageVanBoekwaarde(ByVal AantalPerioden As Integer, ByVal drTallano As DataRow, ByVal RestwaardeFiscaal As Decimal, ByVal Restwaarde As Decimal, ByVal BoekwaardeDatum As Date) As afschrijfRegel()

        ' Array: totaal aantal perioden benodigd in berekening + 1 voor de eerste periode + 1 om bij 0 te beginnen (array start bij 0).  
        Dim afschrijvingstaat(AantalPerioden + 1) As afschrijfRegel

        afschrijvingstaat(1) = New afschrijfRegel(1)
        Dim eindDatum As Date = AddPerioden(BoekwaardeDatum, 1)          ' Einddatum instellen op het eindddatum van de eerste hele periode, startdatum is het belangrijkste.

        Dim j As Integer = 1

        ' Row 1 runs from the AddPerioden date at count 0 to the one at count 1.
        afschrijvingstaat(1).StartDatum = AddPerioden(BoekwaardeDatum, 0)
        afschrijvingstaat(1).EindDatum = eindDatum

        Dim boekwaardeBE As Decimal = CDec(Math.Round(drTallano("BWInvoer"), 2))
        Dim boekwaardeFisc As Decimal = CDec(Math.Round(drTallano("BWInvoer"), 2))
        afschrijvingstaat(1).BedragBE = Math.Round(drTallano("EerstePeriodeBedrag"), 2)
        afschrijvingstaat(1).BedragFisc = Math.Round(drTallano("EerstePeriodeBedragFiscaal"), 2)

        Dim cumBedragBE As Decimal = CDec(afschrijvingstaat(1).BedragBE)
        Dim cumBedragFisc As Decimal = CDec(afschrijvingstaat(1).BedragFisc)
        afschrijvingstaat(1).BoekwaardeStartBE = CDbl(boekwaardeBE)
        afschrijvingstaat(1).BoekwaardeStartFisc = CDbl(boekwaardeFisc)
        afschrijvingstaat(1).BedragAanschafBE = 0
        afschrijvingstaat(1).BedragAanschafFisc = 0
        ' Book values are rounded to cents after each subtraction.
        boekwaardeBE = Math.Round(boekwaardeBE - cumBedragBE, 2)
        boekwaardeFisc = Math.Round(boekwaardeFisc - cumBedragFisc, 2)
        ' These counters count rows until the book value reaches the residual value, including the
        ' row that reaches it; row 1 counts as the first.
        Dim jaarafschrijvingBE As Integer = 1
        Dim jaarafschrijvingFisc As Integer = 1
        afschrijvingstaat(1).BoekwaardeEindBE = CDbl(boekwaardeBE)
        afschrijvingstaat(1).BoekwaardeEindFisc = CDbl(boekwaardeFisc)

        afschrijvingstaat(1).CumBedragBE = CDbl(cumBedragBE)
        afschrijvingstaat(1).CumBedragFisc = CDbl(cumBedragFisc)
        afschrijvingstaat(1).BedragVerkoop = 0
        afschrijvingstaat(1).Restwaarde = CDbl(Restwaarde)
        afschrijvingstaat(1).RestwaardeFisc = CDbl(RestwaardeFiscaal)


        Dim boekwaardeBeOk As Boolean = False
        Dim boekwaardeFiscOk As Boolean = False

        ' Rows 2 to AantalPerioden + 1 each subtract the stored standard amounts. The amounts are
        ' not reduced once the book value reaches the residual value, so later book values can
        ' drop below it.
        For i As Integer = 2 To AantalPerioden + 1
            afschrijvingstaat(i) = New afschrijfRegel(i)
            eindDatum = AddPerioden(BoekwaardeDatum, i)

            If i = 1 Then j = 0
            ' Because i starts at 2, j keeps the value 1, so each row starts one day after the
            ' AddPerioden date of the previous count.
            afschrijvingstaat(i).StartDatum = AddPerioden(BoekwaardeDatum, i - 1).AddDays(j)
            afschrijvingstaat(i).EindDatum = eindDatum

            'Boekwaarde
            afschrijvingstaat(i).BoekwaardeStartBE = CDbl(boekwaardeBE)
            afschrijvingstaat(i).BoekwaardeStartFisc = CDbl(boekwaardeFisc)

            'afschrijfbedrag
            afschrijvingstaat(i).BedragBE = Math.Round(drTallano("StandaardPeriodeBedrag"), 2)
            afschrijvingstaat(i).BedragFisc = Math.Round(drTallano("StandaardPeriodeBedragFiscaal"), 2)

            'Cumulatief afschrijfbedrag
            cumBedragBE = CDec(CDbl(cumBedragBE) + afschrijvingstaat(i).BedragBE)
            cumBedragFisc = CDec(CDbl(cumBedragFisc) + afschrijvingstaat(i).BedragFisc)

            'Boekwaarde
            boekwaardeBE = CDec(Math.Round(CDbl(boekwaardeBE) - afschrijvingstaat(i).BedragBE, 2))
            boekwaardeFisc = CDec(Math.Round(CDbl(boekwaardeFisc) - afschrijvingstaat(i).BedragFisc, 2))

            If Not boekwaardeBeOk Then
                jaarafschrijvingBE += 1
            End If
            If Not boekwaardeFiscOk Then
                jaarafschrijvingFisc += 1
            End If

            ' The business-economic counter stops once the book value is at or below Restwaarde;
            ' the fiscal counter stops only once the book value is strictly below
            ' RestwaardeFiscaal.
            If boekwaardeBE <= Restwaarde Then boekwaardeBeOk = True
            If boekwaardeFisc < RestwaardeFiscaal Then boekwaardeFiscOk = True

            afschrijvingstaat(i).BoekwaardeEindBE = CDbl(boekwaardeBE)
            afschrijvingstaat(i).BoekwaardeEindFisc = CDbl(boekwaardeFisc)

            afschrijvingstaat(i).CumBedragBE = CDbl(cumBedragBE)
            afschrijvingstaat(i).CumBedragFisc = CDbl(cumBedragFisc)
            afschrijvingstaat(i).BedragVerkoop = 0
            afschrijvingstaat(i).Restwaarde = CDbl(Restwaarde)
            afschrijvingstaat(i).RestwaardeFisc = CDbl(RestwaardeFiscaal)

        Next

        Return afschrijvingstaat

    End Function

#End Region

End Module
