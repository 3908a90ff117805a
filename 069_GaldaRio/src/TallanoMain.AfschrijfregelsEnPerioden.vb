' Builds period-by-period depreciation views and does the date arithmetic for the accounting
' periods they use. Every period function reads the module's pPeriode, which selects years (1),
' quarters (4), calendar months (12) or four-week blocks (13) aligned on ISO week numbers.
' GetWeekOfYear and GetPeriodOfDate place a date in a period. GetTotalDaysOfPeriod and
' GetDaysTillDateInPeriod measure that period, and AddPerioden steps between period starts using
' both. SetView uses these to cut a full schedule of afschrijfRegel rows down to one year, filling
' a table and ByRef totals from either the BE or the fiscal columns.
Imports BRANODEX.Base.ClientConnections.Sql
Imports BRANODEX.Base.Support.MsSql
Imports System.Globalization

Partial Module TallanoMain

    ''' <summary>
    ''' Holds the settings of one depreciation: method, amounts, percentage and period count, each
    ''' with a separate fiscal counterpart. aantalPeriodenFiscaal is a Single while aantalPerioden
    ''' is a Double.
    ''' </summary>
    Public Class AfschrijfGegevens

        Public Methode As AfschrijfMethode
        Public TallanoID As Integer
        Public AanschafWaarde As Double
        Public InitieleAfschrijving As Double
        Public RestWaarde As Double
        Public Procent As Double
        Public aantalPerioden As Double
        Public Herinvestering As Double
        Public RestWaardeFiscaal As Double
        Public ProcentFiscaal As Double
        Public aantalPeriodenFiscaal As Single

    End Class

    Public Enum OfficeComponents
        Word
        Excel
        PowerPoint
        Outlook
    End Enum

    Public Enum AfschrijfMethode
        AanschafWaarde
        BoekWaarde
        Geen
        Tussentijds
    End Enum

    ''' <summary>
    ''' One row of a depreciation schedule: a dated period with opening value, charge, cumulative
    ''' charge, closing value, acquisition, sale and gain. Each is kept twice, once in the BE
    ''' columns and once in the Fisc columns; SetView copies such rows into its per-period view.
    ''' </summary>
    Public Class afschrijfRegel

        Public BoekwaardeStartBE As Double
        Public BoekwaardeStartFisc As Double

        Public Periode As Integer
        Public StartDatum As Date
        Public EindDatum As Date

        Public BedragBE As Double
        Public BedragFisc As Double

        Public CumBedragBE As Double
        Public CumBedragFisc As Double

        Public BoekwaardeEindBE As Double
        Public BoekwaardeEindFisc As Double

        Public BedragAanschafBE As Double
        Public BedragAanschafFisc As Double
        Public Verkocht As Boolean
        Public BedragVerkoop As Double
        Public BedragWinstBE As Double
        Public BedragWinstFisc As Double

        ''' <summary>
        ''' SetView reads these from row 1 of the source table as the index of the row that counts
        ''' as the last one. A value below 0 or above pPeriode * 100 makes it use the table's last
        ''' index instead.
        ''' </summary>
        Public laatstePeriodeBE As Integer
        Public laatstePeriodeFisc As Integer
        Public Opmerking As String

        Public Restwaarde As Double
        Public RestwaardeFisc As Double

        ''' <summary>
        ''' Numeric fields and Verkocht already start at zero and False in .NET, so the assignments
        ''' restate that. StartDatum and EindDatum become Date.MinValue, so an unfilled row compares
        ''' earlier than any real date in SetView.
        ''' </summary>
        Public Sub New(ByVal Period As Integer)
            Me.Periode = Period
            Me.Verkocht = False

            Me.BedragAanschafBE = 0
            BedragAanschafFisc = 0
            BedragBE = 0
            BedragFisc = 0
            BedragVerkoop = 0
            BedragWinstBE = 0
            BedragWinstFisc = 0
            BoekwaardeEindBE = 0
            BoekwaardeEindFisc = 0
            BoekwaardeStartBE = 0
            BoekwaardeStartFisc = 0
            CumBedragBE = 0
            CumBedragFisc = 0
            laatstePeriodeBE = 0
            laatstePeriodeFisc = 0
            EindDatum = Nothing
            StartDatum = Nothing
            Opmerking = ""

            Restwaarde = 0
            RestwaardeFisc = 0
        End Sub
    End Class

    'Returns an afschrijftable with values
    'Jaar = jaar waar de afschrijftabel voor opgevraagd gaat worden
    'periodeStart = startperiode van de / het jaar waar de afschrijftabel voor opgevraagd wordt
    'Periode eind = eindperiode van de / het jaar waar de afschrijftabel voor opgevraagd wordt
    Public Function SetView(ByVal AfschrijfTabel() As afschrijfRegel, ByVal jaar As Integer, ByVal periodeStart As Integer, ByVal periodeEind As Integer, ByVal fiscaal As Boolean, ByRef boekwaardeStart As Double, ByRef boekwaardeEind As Double, ByRef aanschaf As Double, ByRef afschrijving As Double, ByRef verkocht As Boolean, ByRef verkoopBedrag As Double, ByRef Winst As Double, ByRef AanschafDatum As Date, ByRef Restwaarde As Double, ByRef AfvoerDatum As Date) As afschrijfRegel()

        ' Index 0 is a placeholder row and indices 1..periodeEind hold the periods, so the result
        ' has periodeEind + 1 elements. The source table needs at least a row 1, which supplies
        ' the last-row index and the opening values. One of three cases is chosen: the schedule
        ' ended before the range, the range lies before the schedule starts, or the two overlap.
        ' Totals are then summed from the BE or the Fisc columns depending on fiscaal.
        Dim Tabel(periodeEind) As afschrijfRegel

        '-------------------------------------------------------------------
        '----------------- For periodiek afschrijven ---------------------
        '-------------------------------------------------------------------
        Dim StartDate As Date = New Date(jaar, periodeStart, 1)
        ' StartDate takes periodeStart as its month number. EindDatum is the day before the period
        ' that follows periodeEind; with months, periodeStart 1 and periodeEind 12, it is 31
        ' December of jaar.
        Dim EindDatum As Date = AddPerioden(StartDate, (periodeEind - periodeStart) + 1).AddDays(-1)

        ' Only these four outputs are reset. verkoopBedrag, Winst and verkocht keep the caller's
        ' values, and the summing loops below add onto them.
        aanschaf = 0
        afschrijving = 0
        boekwaardeStart = 0
        boekwaardeEind = 0

        ' Defaults to period 1. It moves to the position of the source row whose Periode is 1, so
        ' in the acquisition year the opening value comes from that row.
        Dim startpositie As Integer = 1

        Dim Perioden(TallanoMain.pPeriode) As afschrijfRegel


        Dim jaardatum = New Date(jaar, 1, 1)

        'de eerste regel is hetzelfde voor alle perioden en meeste jaren, ook voor percentagemetjhodede. 
        '(bij periodiek is dit korter omdat deze start op de periodeeinddatum van het vorige jaar
        Tabel(0) = New afschrijfRegel(0)
        For periode As Integer = 1 To periodeEind
            Tabel(periode) = New afschrijfRegel(periode)
            ' Period bounds come from 1 January of jaar, not from StartDate. With months, period 2
            ' runs from AddPerioden(1 January, 1) = 1 February to the day before AddPerioden(1
            ' January, 2) = 1 March.
            Tabel(periode).EindDatum = AddPerioden(jaardatum, periode).AddDays(-1)
            Tabel(periode).StartDatum = AddPerioden(jaardatum, periode - 1)
            Tabel(periode).BedragAanschafBE = 0
            Tabel(periode).BedragAanschafFisc = 0
            Tabel(periode).BedragBE = 0
            Tabel(periode).BedragFisc = 0
            Tabel(periode).BedragVerkoop = 0
            Tabel(periode).BoekwaardeEindBE = 0
            Tabel(periode).BoekwaardeEindFisc = 0
            Tabel(periode).BoekwaardeStartBE = 0
            Tabel(periode).BoekwaardeStartFisc = 0
            Tabel(periode).CumBedragBE = 0
            Tabel(periode).CumBedragFisc = 0
            Tabel(periode).laatstePeriodeBE = 0
            Tabel(periode).laatstePeriodeFisc = 0
            Tabel(periode).Restwaarde = 0
            Tabel(periode).RestwaardeFisc = 0

        Next

        Dim LastPos As Integer

        ' Row 1 of the source tells which row is its last; the fiscal column is used when fiscaal
        ' is set.
        LastPos = AfschrijfTabel(1).laatstePeriodeBE
        If fiscaal Then LastPos = AfschrijfTabel(1).laatstePeriodeFisc

        If LastPos > (pPeriode * 100) Or LastPos < 0 Then LastPos = AfschrijfTabel.Length - 1

        Dim lastIndex As Integer = 0
        ' First case: the last schedule row starts before the requested range, so the asset was
        ' fully handled earlier. Every period repeats that row's closing values with zero amounts.
        If AfschrijfTabel(LastPos).StartDatum < StartDate Then 'Voorbije jaren 

            'Nadat het tallano geheel afgeschreven is, de regels gewoon doorkopiëren, behalve de betaalde afschrijving
            Dim LastRij As afschrijfRegel = AfschrijfTabel(LastPos)

            For periode = 1 To periodeEind

                Tabel(periode).BedragAanschafBE = 0
                Tabel(periode).BedragAanschafFisc = 0
                Tabel(periode).BedragBE = 0
                Tabel(periode).BedragFisc = 0
                Tabel(periode).BedragVerkoop = 0
                Tabel(periode).BoekwaardeEindBE = LastRij.BoekwaardeEindBE
                Tabel(periode).BoekwaardeEindFisc = LastRij.BoekwaardeEindFisc
                Tabel(periode).BoekwaardeStartBE = LastRij.BoekwaardeEindBE
                Tabel(periode).BoekwaardeStartFisc = LastRij.BoekwaardeEindFisc
                Tabel(periode).CumBedragBE = LastRij.CumBedragBE
                Tabel(periode).CumBedragFisc = LastRij.CumBedragFisc
                Tabel(periode).laatstePeriodeBE = LastRij.laatstePeriodeBE
                Tabel(periode).laatstePeriodeFisc = LastRij.laatstePeriodeFisc
                Tabel(periode).Restwaarde = LastRij.Restwaarde
                Tabel(periode).RestwaardeFisc = LastRij.RestwaardeFisc

            Next

        ElseIf EindDatum < AfschrijfTabel(1).StartDatum Then 'Komende jaren

            'Tot aan aanschafdatum nog 00-regels gebruiken(eigenlijk niet nodig, maar verwijst niet naar jaar waarin tallano werd aangeschaft
            For periode = 1 To periodeEind

                ' Second case: the whole range ends before the schedule's first row starts. Every
                ' period holds the first row's opening value and no cumulative charge.
                Tabel(periode).BedragAanschafBE = 0
                Tabel(periode).BedragAanschafFisc = 0
                Tabel(periode).BedragBE = 0
                Tabel(periode).BedragFisc = 0
                Tabel(periode).BedragVerkoop = 0
                Tabel(periode).BoekwaardeEindBE = AfschrijfTabel(1).BoekwaardeStartBE
                Tabel(periode).BoekwaardeEindFisc = AfschrijfTabel(1).BoekwaardeStartFisc
                Tabel(periode).BoekwaardeStartBE = AfschrijfTabel(1).BoekwaardeStartBE
                Tabel(periode).BoekwaardeStartFisc = AfschrijfTabel(1).BoekwaardeStartFisc
                Tabel(periode).CumBedragBE = 0
                Tabel(periode).CumBedragFisc = 0
                Tabel(periode).laatstePeriodeBE = AfschrijfTabel(1).laatstePeriodeBE
                Tabel(periode).laatstePeriodeFisc = AfschrijfTabel(1).laatstePeriodeFisc
                Tabel(periode).Restwaarde = AfschrijfTabel(1).Restwaarde
                Tabel(periode).RestwaardeFisc = AfschrijfTabel(1).RestwaardeFisc

            Next

            ' When acquisition falls inside or after the range, period 1 shows the first row's
            ' opening value as the acquisition amount and opens at zero. When acquisition was
            ' earlier, period 1 simply opens at that value.
            If AanschafDatum < StartDate Then
                Tabel(1).BedragAanschafBE = 0
                Tabel(1).BedragAanschafFisc = 0
                Tabel(1).BoekwaardeStartBE = AfschrijfTabel(1).BoekwaardeStartBE
                Tabel(1).BoekwaardeStartFisc = AfschrijfTabel(1).BoekwaardeStartFisc
            Else
                Tabel(1).BedragAanschafBE = AfschrijfTabel(1).BoekwaardeStartBE
                Tabel(1).BedragAanschafFisc = AfschrijfTabel(1).BoekwaardeStartFisc
                Tabel(1).BoekwaardeStartBE = 0
                Tabel(1).BoekwaardeStartFisc = 0
            End If

        Else 'betreffende jaar 

            ' Third case, where the range overlaps the schedule. This variable remembers the last
            ' view position filled, or 0 if none.
            Dim previousValidPosition As Integer = 0 'Voorbije percentages kan geen start- of eindwaarde opleveren -> alles is nul. (In periode hetzelfde)
            ' Starts at Date.MinValue. A row is taken only if it starts strictly later than the
            ' previously taken row, so a repeated or out-of-order start date is skipped.
            Dim previousDate As Date = Nothing 'Voorbije percentages niet kijken -> koppen

            For Each AfschrijfRij In AfschrijfTabel
                If Not AfschrijfRij Is Nothing Then
                    ' Keeps only rows whose own date span overlaps StartDate..EindDatum.
                    If (AfschrijfRij.StartDatum <= EindDatum And AfschrijfRij.EindDatum >= StartDate) And AfschrijfRij.StartDatum > previousDate Then

                        previousDate = AfschrijfRij.StartDatum

                        ' The view position comes from the row's start date, not its Periode
                        ' field, so rows of a schedule that began mid-year land in the right
                        ' calendar period. With four-week periods, a late-December date in ISO
                        ' week 1 yields period 1. Such a row belongs to the next year and is
                        ' skipped, as is any pos beyond periodeEind.
                        Dim pos As Integer = GetPeriodOfDate(AfschrijfRij.StartDatum)

                        'als datum in jaar na de gekozen jaar valt -> regel overslaan
                        If Not (pos = 1 And AfschrijfRij.StartDatum.Month = 12 And AfschrijfRij.StartDatum.Year = StartDate.Year And pPeriode <> 1) AndAlso pos <= periodeEind Then
                            'Dan is het geldig -> alles van vorige regel in 1 buffer zetten.
                            'Regel wel toevoegen aan de pos uit Getperiodof --> die is correct voor jaarwisselingen

                            If AfschrijfRij.Periode = 1 Then startpositie = pos
                            ' A later row with the same pos overwrites an earlier one. Gain
                            ' amounts are copied only in this case; the other cases leave them at
                            ' zero.
                            Tabel(pos).BedragAanschafBE = AfschrijfRij.BedragAanschafBE
                            Tabel(pos).BedragAanschafFisc = AfschrijfRij.BedragAanschafFisc
                            Tabel(pos).BedragBE = AfschrijfRij.BedragBE
                            Tabel(pos).BedragFisc = AfschrijfRij.BedragFisc
                            Tabel(pos).BedragVerkoop = AfschrijfRij.BedragVerkoop
                            Tabel(pos).BedragWinstBE = AfschrijfRij.BedragWinstBE
                            Tabel(pos).BedragWinstFisc = AfschrijfRij.BedragWinstFisc
                            Tabel(pos).BoekwaardeEindBE = AfschrijfRij.BoekwaardeEindBE
                            Tabel(pos).BoekwaardeEindFisc = AfschrijfRij.BoekwaardeEindFisc
                            Tabel(pos).BoekwaardeStartBE = AfschrijfRij.BoekwaardeStartBE
                            Tabel(pos).BoekwaardeStartFisc = AfschrijfRij.BoekwaardeStartFisc
                            Tabel(pos).CumBedragBE = AfschrijfRij.CumBedragBE
                            Tabel(pos).CumBedragFisc = AfschrijfRij.CumBedragFisc
                            Tabel(pos).laatstePeriodeBE = AfschrijfRij.laatstePeriodeBE
                            Tabel(pos).laatstePeriodeFisc = AfschrijfRij.laatstePeriodeFisc
                            Tabel(pos).Verkocht = AfschrijfRij.Verkocht

                            Tabel(pos).Restwaarde = AfschrijfRij.Restwaarde
                            Tabel(pos).RestwaardeFisc = AfschrijfRij.RestwaardeFisc
                            previousValidPosition = pos
                        End If
                    End If
                End If
            Next

            ' Periods after the last filled one carry its closing value forward with zero amounts.
            ' The fill needs a filled position above 1; when only period 1 or nothing was filled,
            ' later periods keep their zeroed values.
            If previousValidPosition < periodeEind And previousValidPosition > 1 Then
                'Regels na deze waarde opvullen
                For periode = previousValidPosition + 1 To periodeEind
                    Tabel(periode).BedragAanschafBE = 0
                    Tabel(periode).BedragAanschafFisc = 0
                    Tabel(periode).BedragBE = 0
                    Tabel(periode).BedragFisc = 0
                    Tabel(periode).BedragVerkoop = 0
                    Tabel(periode).BedragWinstBE = 0
                    Tabel(periode).BedragWinstFisc = 0
                    Tabel(periode).BoekwaardeEindBE = Tabel(periode - 1).BoekwaardeEindBE
                    Tabel(periode).BoekwaardeEindFisc = Tabel(periode - 1).BoekwaardeEindFisc
                    Tabel(periode).BoekwaardeStartBE = Tabel(periode - 1).BoekwaardeEindBE
                    Tabel(periode).BoekwaardeStartFisc = Tabel(periode - 1).BoekwaardeEindFisc
                    Tabel(periode).CumBedragBE = Tabel(periode - 1).CumBedragBE
                    Tabel(periode).CumBedragFisc = Tabel(periode - 1).CumBedragFisc
                    Tabel(periode).laatstePeriodeBE = Tabel(periode - 1).laatstePeriodeBE
                    Tabel(periode).laatstePeriodeFisc = Tabel(periode - 1).laatstePeriodeFisc
                    Tabel(periode).Verkocht = False

                    Tabel(periode).Restwaarde = Tabel(periode - 1).Restwaarde
                    Tabel(periode).RestwaardeFisc = Tabel(periode - 1).RestwaardeFisc
                Next
            End If

            ' A lastIndex of 0 (nothing filled, or the first two cases) falls back to periodeEind
            ' below.
            lastIndex = previousValidPosition

        End If

        If lastIndex = 0 Then lastIndex = periodeEind


        ' The opening value comes from startpositie, and the closing value and Restwaarde from
        ' lastIndex; a NaN closing value becomes 0.
        If fiscaal Then
            boekwaardeStart = Tabel(startpositie).BoekwaardeStartFisc
            boekwaardeEind = Tabel(lastIndex).BoekwaardeEindFisc
            Restwaarde = Tabel(lastIndex).RestwaardeFisc

            If Double.IsNaN(boekwaardeEind) Then boekwaardeEind = 0
            ' Only periods from periodeStart on are summed, although the table is built from
            ' period 1. Depreciation counts only for periods starting before AfvoerDatum, so an
            ' AfvoerDatum of Date.MinValue adds none.
            For i As Integer = periodeStart To periodeEind
                verkoopBedrag = verkoopBedrag + Tabel(i).BedragVerkoop
                Winst = Winst + Tabel(i).BedragWinstFisc
                If Tabel(i).Verkocht Then verkocht = True
                aanschaf = aanschaf + Tabel(i).BedragAanschafFisc
                If Tabel(i).StartDatum < AfvoerDatum Then afschrijving = afschrijving + Tabel(i).BedragFisc
            Next
        Else
            boekwaardeStart = Tabel(startpositie).BoekwaardeStartBE
            boekwaardeEind = Tabel(lastIndex).BoekwaardeEindBE
            If Double.IsNaN(boekwaardeEind) Then boekwaardeEind = 0
            Restwaarde = Tabel(lastIndex).Restwaarde

            For i As Integer = periodeStart To periodeEind
                verkoopBedrag = verkoopBedrag + Tabel(i).BedragVerkoop
                Winst = Winst + Tabel(i).BedragWinstBE
                If Tabel(i).Verkocht Then verkocht = True
                aanschaf = aanschaf + Tabel(i).BedragAanschafBE
                If Tabel(i).StartDatum < AfvoerDatum Then afschrijving = afschrijving + Tabel(i).BedragBE
            Next
        End If

        ' Example: opening 1000, acquisition 0 and summed depreciation 1200 give afschrijving 1000
        ' and a closing value of 0.
        If afschrijving > boekwaardeStart + aanschaf Then 'Boekwaarde + aanschaf = afschrijvingen. Als alles afgeschreven is, moet boekwaarde 0 worden.
            afschrijving = boekwaardeStart + aanschaf
            boekwaardeEind = 0
        End If

        Return Tabel
    End Function

    ''' <summary>
    ''' Returns the first day of the period lying aantalPerioden periods after the one containing
    ''' startDatum; zero or a negative count returns startDatum unchanged. With months and a start
    ''' on day 15 of a 31-day month, the first step adds 31 - 15 + 1 = 17 days to reach day 1 of the
    ''' next month.
    ''' </summary>
    Function AddPerioden(ByVal startDatum As Date, ByVal aantalPerioden As Integer) As Date

        If aantalPerioden <= 0 Then Return startDatum
        Dim days As Integer = GetTotalDaysOfPeriod(startDatum) - GetDaysTillDateInPeriod(startDatum) + 1
        Dim Result As Date = startDatum.AddDays(days)
        If aantalPerioden = 1 Then Return Result
        For index As Integer = 2 To aantalPerioden
            ' Each further step adds the length of the period being entered, looked up on a date
            ' 10 days into it, which stays inside that period because every length here is at
            ' least 28 days. From 1 February in a non-leap year, the lookup on 11 February gives
            ' 28 and lands on 1 March.
            Dim value As Integer = GetTotalDaysOfPeriod(Result.AddDays(10))
            Result = Result.AddDays(value)
        Next index
        Return Result
    End Function

    ''' <summary>
    ''' Length in days of the period containing value, chosen by pPeriode; any other pPeriode gives
    ''' 0.
    ''' </summary>
    Function GetTotalDaysOfPeriod(ByVal value As Date) As Integer

        Dim period As Integer = GetPeriodOfDate(value)
        Dim result As Integer
        Select Case pPeriode
            Case 1 To 1
                ' Gives 365 or 366, the day number of 31 December.
                result = New Date(value.Year, 12, 31).DayOfYear
            Case 4 To 4
                Dim StartMonth As Integer = 1
                Dim EndMonth As Integer = 3
                Dim Eind As Integer = 31
                ' Quarter lengths are 90 or 91 days for the first quarter, 91 for the second and
                ' 92 for the third and fourth.
                If value.Month > 3 And value.Month < 7 Then
                    StartMonth = 4
                    EndMonth = 6
                    Eind = 30
                ElseIf value.Month > 6 And value.Month < 10 Then
                    StartMonth = 7
                    EndMonth = 9
                    Eind = 30
                ElseIf value.Month > 9 Then
                    StartMonth = 10
                    EndMonth = 12
                    Eind = 31
                End If
                Dim StartDate As New Date(value.Year, StartMonth, 1)
                Dim EndDate As New Date(value.Year, EndMonth, Eind)
                result = (EndDate - StartDate).Days + 1
            Case 12 To 12
                ' Adding a month and stepping back by that date's day number lands on the last day
                ' of value's month. AddMonths clamps, so from 31 January it goes to the last day
                ' of February and back to 31 January, giving 31.
                Dim nextMonth As Date = value.AddMonths(1)
                nextMonth = nextMonth.AddDays(nextMonth.Day * -1)
                result = nextMonth.Day
            Case 13 To 13
                ' Four-week periods last 28 days. Period 13 gets 35 when 31 December falls in week
                ' 53, taking in the extra week.
                result = 28
                If period = 13 Then
                    Dim lastWeek = GetWeekOfYear(New Date(value.Year, 12, 31))
                    If lastWeek > 52 Then result += 7
                End If

        End Select
        Return result
    End Function

    'Kijkt welk dag(nummerde) van de periode de waarde(datum) is
    Function GetDaysTillDateInPeriod(ByVal value As Date) As Integer
        ' Day number of value within its period, starting at 1: the day of the year, of the
        ' quarter, of the month, or counted from the week-aligned start of its four-week period.
        Dim period As Integer = GetPeriodOfDate(value)
        Dim startDate1 As Date
        Dim result As Integer
        Select Case pPeriode
            Case 1 To 1
                'Volledig jaar
                result = value.DayOfYear
            Case 4 To 4
                'Kwartalen
                Dim startMonth As Integer = value.Month
                If startMonth >= 1 AndAlso startMonth <= 3 Then
                    startDate1 = New Date(value.Year, 1, 1)
                ElseIf startMonth >= 4 AndAlso startMonth <= 6 Then
                    startDate1 = New Date(value.Year, 4, 1)
                ElseIf startMonth >= 7 AndAlso startMonth <= 9 Then
                    startDate1 = New Date(value.Year, 7, 1)
                ElseIf startMonth >= 10 AndAlso startMonth <= 12 Then
                    startDate1 = New Date(value.Year, 10, 1)
                End If
                result = value.Date.Subtract(startDate1.Date).Days + 1
            Case 13 To 13
                '4 weken per maand
                startDate1 = GetStartDateOfPeriodInYear(value.Year, period)
                result = value.Date.Subtract(startDate1.Date).Days + 1
            Case 12 To 12

                result = value.Day
        End Select
        Return result
    End Function

    'Verkrijgen van de datum van de eerste dag van de periode(Meestal only first day of the month
    Public Function GetStartDateOfPeriod(ByVal startDatum As Date, ByVal period As Integer) As Date
        ' Non-positive periods count as 1. The inner AddPerioden moves period - 1 periods past
        ' startDatum, and the day offset steps back to that period's first day. With months, a
        ' start on the 15th and period 1 give the 1st of the same month.
        If period <= 0 Then period = 1
        Return AddPerioden(startDatum, period - 1).AddDays((GetDaysTillDateInPeriod(AddPerioden(startDatum, period - 1)) - 1) * -1)
    End Function

    ''' <summary>
    ''' Returns the ISO 8601 week number under the nl-NL calendar.
    ''' </summary>
    Function GetWeekOfYear(ByVal value As Date) As Integer
        Dim Calendar As Calendar = New CultureInfo("nl-NL").Calendar
        Dim dayweek As DayOfWeek = Calendar.GetDayOfWeek(value)
        ' The FirstFourDayWeek rule in .NET can give 52 or 53 for Monday to Wednesday at the turn
        ' of the year where ISO gives week 1. Shifting those days to Thursday to Saturday of the
        ' same Monday-based week makes the result match ISO. For example, a late-December Monday
        ' whose Thursday is 1 January gets week 1.
        If dayweek >= 1 And dayweek <= 3 Then
            value = value.AddDays(3)
        End If

        Return Calendar.GetWeekOfYear(value, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
    End Function

    'For 4 weeks per period: returns periodNr
    'for 1 month per period: returns monthNr
    Function GetPeriodOfDate(ByVal value As Date) As Integer

        ' The week number is used only for four-week periods, as ceil(week / 4) capped at 13. Week
        ' 5 gives period 2, and week 53 gives 14, which is clamped to 13. Any pPeriode other than
        ' 4, 12 or 13 gives 1.
        Dim WeekNr As Integer = GetWeekOfYear(value)
        Select Case pPeriode
            Case 13 To 13
                Dim period As Integer = CInt(Math.Ceiling(WeekNr / 4.0#))
                If period > pPeriode Then period = pPeriode
                Return period
            Case 12 To 12
                'jaren per maand: maandnummer als periode.
                Return value.Month
            Case 4 To 4
                Select Case value.Month
                    Case 1 To 3
                        Return 1
                    Case 4 To 6
                        Return 2
                    Case 7 To 9
                        Return 3
                    Case 10 To 12
                        Return 4
                End Select
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Counts calendar months from startDatum to untillDate, both included, and ignores pPeriode.
    ''' The result is 0 if startDatum is later and 1 when untillDate is at most a month after it. A
    ''' start on 15 January and an end on 15 April give 3, since the loop stops once startDatum
    ''' reaches one month before untillDate.
    ''' </summary>
    Function GetPeriodsBetween(ByVal startDatum As Date, ByVal untillDate As Date) As Integer
        If startDatum > untillDate Then Return 0
        Dim Count As Integer = 1
        While startDatum < untillDate.AddMonths(-1)
            'Dit zorgt voor problemen bij de meeste datums tussen eind januari en eind maart.
            'Somehow vergelijkt Vb2015/2/12 kleiner dan 2015/3/12. Machines vebeteren je soft…
            startDatum = startDatum.AddMonths(1)
            Count += 1
        End While
        Return Count
    End Function

    'Number of periods between start and untillDate, also the last one.
    'If start date is before first period and untillDate is before first date, this gives the result 1
    Function GetPeriodsUntillDate(ByVal startDatum As Date, ByVal untillDate As Date) As Integer
        ' Counts periods by stepping with AddPerioden until the next period start reaches
        ' untillDate; equal dates give 1. With months, a start on 15 January and an end on 10
        ' March give 3: January, February and March.
        If startDatum > untillDate Then Return 0
        Dim Count As Integer = 1

        While AddPerioden(startDatum, Count) < untillDate
            Count += 1
        End While
        Return Count
    End Function

    ''' <summary>
    ''' Periods outside 1..pPeriode are clamped. For four-week periods, period 1 starts on the
    ''' Monday of week 1 of year, and each later period starts 28 days after the one before.
    ''' </summary>
    Public Function GetStartDateOfPeriodInYear(ByVal year As Integer, ByVal period As Integer) As Date
        If period <= 0 Then period = 1
        If period > pPeriode Then period = pPeriode
        Select Case pPeriode
            Case 1 To 1
                Return New Date(year, 1, 1)
            Case 4 To 4
                Select Case period
                    Case 1 To 1
                        Return New Date(year, 1, 1)
                    Case 2 To 2
                        Return New Date(year, 4, 1)
                    Case 3 To 3
                        Return New Date(year, 7, 1)
                    Case 4 To 4
                        Return New Date(year, 10, 1)
                End Select
            Case 12 To 12
                Return New Date(year, period, 1)
            Case 13 To 13
                ' Get the day of week for the first day in the period, translate to value between 0 and 7 (monday = 0)
                Dim startCount As Integer = (period - 1) * 4 + 1
                ' Week 1 is read here from the current culture's calendar, not the nl-NL one used
                ' by GetWeekOfYear.
                Dim Calendar As Globalization.Calendar = CultureInfo.CurrentCulture.Calendar
                Dim iMoment = New Date(year, 1, 1)
                'Omdat het eerste jaar in de eerste week moet zitten, kijk of die week nog in het vorig jaar zit
                Dim week1 As Integer = Calendar.GetWeekOfYear(New Date(year, 1, 1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
                ' Maps DayOfWeek to 0 for Monday through 6 for Sunday. If 1 January is in week 1
                ' (Monday to Thursday), the date moves back to that week's Monday, possibly in
                ' December of the previous year. Otherwise it moves forward to the next Monday; a
                ' Friday (4) moves 3 days to 4 January.
                Dim iDay As Integer = CInt(iMoment.DayOfWeek) - 1
                If week1 = 1 Then
                    If iDay < 0 Then iDay = 6
                    iDay = iDay * -1
                Else
                    If iDay < 0 Then iDay = 6
                    iDay = 7 - iDay
                End If

                iMoment = iMoment.AddDays(iDay)
                Return iMoment.AddDays((period - 1) * 28)
        End Select
    End Function

    ''' <summary>
    ''' Last day of the given period of year, clamping period as GetStartDateOfPeriodInYear does.
    ''' </summary>
    Public Function GetEndDateOfPeriodInYear(ByVal year As Integer, ByVal period As Integer) As Date
        If period <= 0 Then period = 1
        If period > pPeriode Then period = pPeriode
        Select Case pPeriode
            Case 1 To 1
                Return New Date(year, 12, 31)
            Case 4 To 4
                Select Case period
                    Case 1 To 1
                        Return New Date(year, 3, 31)
                    Case 2 To 2
                        Return New Date(year, 6, 30)
                    Case 3 To 3
                        Return New Date(year, 9, 30)
                    Case 4 To 4
                        Return New Date(year, 12, 31)
                End Select
            Case 12 To 12
                Dim StartDate As New Date(year, period, 1)
                StartDate = StartDate.AddMonths(1)
                Return StartDate.AddDays(-1)
            ' Four-week blocks are counted here from 1 January itself, not from the week-aligned
            ' Monday that GetStartDateOfPeriodInYear uses. Period 13 therefore always ends 363
            ' days after 1 January.
            Case 13 To 13
                Dim startDate As New Date(year, 1, 1)
                Return startDate.AddDays(period * 28 - 1)
        End Select
    End Function
End Module
