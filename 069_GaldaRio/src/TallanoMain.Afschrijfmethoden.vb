' Builds depreciation schedules as arrays of afschrijfRegel rows, one row per period, in three
' ways: continuing from an interim book value, starting from the acquisition value with a
' first-period amount and a standard amount, and a frozen schedule with no depreciation. Each
' schedule keeps two parallel tracks, commercial (BE) and fiscal (Fisc). Both tracks carry a
' running cumulative amount and an end book value forward from one row to the next. Amounts come
' from columns of the drTallano DataRow, and the percentage method writes defaults back into that
' row. Option Strict Off lets the Object values from the DataRow go straight into Math.Round and
' Decimal arithmetic through late binding and implicit conversion.
Option Strict Off
Option Explicit On
Imports GaldaRio.Reporting
Imports GaldaRio.Excel
Imports GaldaRio.TallanoIO
Imports GaldaRio.Parameters
Imports VB = Microsoft.VisualBasic
Imports GaldaRio.Tallano
Partial Module TallanoMain

    ''' <summary>
    ''' Continues a schedule from the book value in BWInvoer as at BoekwaardeDatum. The BE and
    ''' fiscal tracks both start from that same BWInvoer value, with no Herinvestering subtracted.
    ''' Row 1 holds the first-period amounts, and every later row holds the standard amounts.
    ''' </summary>
    Private Function DoTussentijdseBoekwaarde(ByVal AantalPerioden As Integer, ByVal drTallano As DataRow, ByVal RestwaardeFiscaal As Decimal, ByVal Restwaarde As Decimal, ByVal BoekwaardeDatum As DateTime) As afschrijfRegel()
        ' The array holds indices 0 to AantalPerioden+1. Index 0 is left Nothing, so rows occupy 1
        ' to AantalPerioden+1. With AantalPerioden = 0, only row 1 is filled because the loop
        ' below does not run.
        Dim afsch(AantalPerioden + 1) As afschrijfRegel

        Dim StartDatum, EindDatum As DateTime
        Dim i As Integer
        Dim dagCorrectie As Integer = 1
        Dim RestwaardeIsZeroBE As Boolean = False
        Dim RestwaardeIsZeroFisc As Boolean = False
        Dim Teller As Integer = 1
        Dim Teller2 As Integer = 1
        Dim BoekwaardeStartBE, BoekwaardeStartFisc As Decimal
        Dim BoekwaardeEindBE, BoekwaardeEindFisc As Decimal
        Dim CumBedragBE, CumBedragFisc As Decimal
        ' StartDatum holds AddPerioden(BoekwaardeDatum, 1) at this point, which is the end date of
        ' row 1.
        StartDatum = AddPerioden(BoekwaardeDatum, 1)
        BoekwaardeStartBE = Math.Round(drTallano("BWInvoer"), 2)
        BoekwaardeStartFisc = Math.Round(drTallano("BWInvoer"), 2)
        afsch(1) = New afschrijfRegel(1)
        afsch(1).StartDatum = AddPerioden(BoekwaardeDatum, 0)
        afsch(1).EindDatum = StartDatum
        ' Only the two first-period columns are checked for DBNull, and a missing first amount
        ' counts as 0. BWInvoer and the standard amount columns are converted without a check.
        afsch(1).BedragBE = If(IsDBNull(drTallano("EerstePeriodeBedrag")), 0D, Math.Round(drTallano("EerstePeriodeBedrag"), 2))
        afsch(1).BedragFisc = If(IsDBNull(drTallano("EerstePeriodeBedragFiscaal")), 0D, Math.Round(drTallano("EerstePeriodeBedragFiscaal"), 2))

        afsch(1).BoekwaardeStartBE = BoekwaardeStartBE
        afsch(1).BoekwaardeStartFisc = BoekwaardeStartFisc
        afsch(1).BedragAanschafBE = 0
        afsch(1).BedragAanschafFisc = 0
        CumBedragBE = afsch(1).BedragBE
        CumBedragFisc = afsch(1).BedragFisc
        ' Example: BWInvoer 1000 and EerstePeriodeBedrag 100 give a row 1 end value of 900. With
        ' StandaardPeriodeBedrag 200, row 2 then ends at 700 with a cumulative amount of 300.
        BoekwaardeStartBE -= CumBedragBE
        BoekwaardeStartFisc -= CumBedragFisc
        BoekwaardeStartBE = Math.Round(BoekwaardeStartBE, 2)
        BoekwaardeStartFisc = Math.Round(BoekwaardeStartFisc, 2)
        afsch(1).BoekwaardeEindBE = BoekwaardeStartBE
        afsch(1).BoekwaardeEindFisc = BoekwaardeStartFisc
        afsch(1).CumBedragBE = CumBedragBE
        afsch(1).CumBedragFisc = CumBedragFisc
        afsch(1).BedragVerkoop = 0
        afsch(1).Restwaarde = Restwaarde
        afsch(1).RestwaardeFisc = RestwaardeFiscaal

        ' The loop starts at 2, so i never equals 1 here and dagCorrectie stays 1. Each row
        ' therefore starts one day after AddPerioden(BoekwaardeDatum, i-1), which is the end date
        ' of the previous row, and ends on AddPerioden(BoekwaardeDatum, i).
        For i = 2 To AantalPerioden + 1
            afsch(i) = New afschrijfRegel(i)
            StartDatum = AddPerioden(BoekwaardeDatum, i)
            If i = 1 Then
                dagCorrectie = 0
            End If
            afsch(i).StartDatum = AddPerioden(BoekwaardeDatum, i - 1).AddDays(dagCorrectie)
            afsch(i).EindDatum = StartDatum
            afsch(i).BoekwaardeStartBE = BoekwaardeStartBE
            afsch(i).BoekwaardeStartFisc = BoekwaardeStartFisc
            afsch(i).BedragBE = Math.Round(drTallano("StandaardPeriodeBedrag"), 2)
            afsch(i).BedragFisc = Math.Round(drTallano("StandaardPeriodeBedragFiscaal"), 2)

            CumBedragBE += afsch(i).BedragBE
            CumBedragFisc += afsch(i).BedragFisc
            ' The full standard amount is subtracted in every row. Rounding to cents at each step
            ' keeps the end value of one row exactly equal to the start value of the next.
            BoekwaardeStartBE = Math.Round(BoekwaardeStartBE - afsch(i).BedragBE, 2)
            BoekwaardeStartFisc = Math.Round(BoekwaardeStartFisc - afsch(i).BedragFisc, 2)
            If Not RestwaardeIsZeroBE Then
                Teller += 1
            End If

            If Not RestwaardeIsZeroFisc Then
                Teller2 += 1
            End If

            If BoekwaardeStartBE <= Restwaarde Then
                RestwaardeIsZeroBE = True
            End If

            If BoekwaardeStartFisc < RestwaardeFiscaal Then
                RestwaardeIsZeroFisc = True
            End If
            afsch(i).BoekwaardeEindBE = BoekwaardeStartBE
            afsch(i).BoekwaardeEindFisc = BoekwaardeStartFisc
            afsch(i).CumBedragBE = CumBedragBE
            afsch(i).CumBedragFisc = CumBedragFisc
            afsch(i).BedragVerkoop = 0
            afsch(i).Restwaarde = Restwaarde
            afsch(i).RestwaardeFisc = RestwaardeFiscaal

        Next
        Return afsch
    End Function

    ''' <summary>
    ''' Builds a schedule from the acquisition value, less InitAfschrijving, starting at
    ''' DatumIngebruik. Row 1 uses the first-period amounts and later rows use the standard amounts.
    ''' When vervroegd is set, the fiscal amounts are taken per calendar year from htVervroegd
    ''' instead.
    ''' </summary>
    Private Function DoPercentageAanschafwaarde(ByVal AantalPerioden As Integer, ByVal drTallano As DataRow, ByVal RestwaardeFiscaal As Decimal, ByVal Restwaarde As Decimal, ByVal DatumIngebruik As DateTime, ByVal vervroegd As Boolean, ByVal htVervroegd As Hashtable) As afschrijfRegel()
        Dim afsch(AantalPerioden + 1) As afschrijfRegel
        Dim StartDatum, EindDatum As DateTime
        Dim i As Integer
        Dim dagCorrectie As Integer
        Dim RestwaardeIsZeroBE As Boolean = False
        Dim RestwaardeIsZeroFisc As Boolean = False
        Dim Teller As Integer
        Dim Teller2 As Integer
        Dim BoekwaardeStartBE, BoekwaardeAanschafBE As Decimal
        Dim BoekwaardeStartFisc, BoekwaardeAanschafFisc As Decimal
        Dim BoekwaardeEindBE As Decimal
        Dim BoekwaardeEindFiscaal As Decimal
        Dim CumBedragBE As Decimal
        Dim CumBedragFisc As Decimal
        ' This fixed cutoff decides the fiscal amount. A row whose end date is not after it uses
        ' the BE amount as its fiscal amount, unless vervroegd is set.
        Dim AanschafDatumStart As DateTime = #1/1/2007#
        ' DatumAanschaf is converted implicitly, so a DBNull value here fails the conversion.
        Dim AanschafDatum As DateTime = drTallano("DatumAanschaf")
        For i = 1 To AantalPerioden + 1 'totaal aantal periodes  + 1 extra start
            afsch(i) = New afschrijfRegel(i)
            StartDatum = AddPerioden(DatumIngebruik, i)
            ' Row i covers AddPerioden(DatumIngebruik, i-1) up to one day before
            ' AddPerioden(DatumIngebruik, i). Because dagCorrectie is always 0, consecutive rows
            ' meet without a gap.
            EindDatum = StartDatum.AddDays(-1)
            dagCorrectie = 0
            If i = 1 Then
                dagCorrectie = 0
            End If
            afsch(i).StartDatum = AddPerioden(DatumIngebruik, i - 1).AddDays(dagCorrectie)
            Dim jaar As Integer = afsch(i).StartDatum.Year
            afsch(i).EindDatum = EindDatum

            If i = 1 Then
                If vervroegd Then
                    Try
                        ' With vervroegd the fiscal amount comes from htVervroegd, keyed by the
                        ' calendar year of the row start as a boxed Integer, so keys stored as
                        ' another type will not match. If the lookup throws, the amount becomes 0.
                        ' This writes into drTallano, so the caller's row is changed.
                        drTallano("EerstePeriodeBedragFiscaal") = htVervroegd(afsch(i).StartDatum.Year)

                    Catch ex As Exception
                        drTallano("EerstePeriodeBedragFiscaal") = 0
                    End Try
                End If
                ' The fiscal start value also subtracts Herinvestering. Example: Aanschafwaarde
                ' 10000, InitAfschrijving 0 and Herinvestering 2000 give a BE start of 10000 and a
                ' fiscal start of 8000.
                BoekwaardeStartBE = Math.Round((drTallano("Aanschafwaarde") - drTallano("InitAfschrijving")), 2)
                BoekwaardeStartFisc = Math.Round((drTallano("Aanschafwaarde") - drTallano("InitAfschrijving") - drTallano("Herinvestering")), 2)


                ' Any DBNull first-period amount is replaced by 0 in the DataRow itself, so the
                ' caller's row keeps the 0 after this call.
                If IsDBNull(drTallano("EerstePeriodeBedrag")) Then
                    drTallano("EerstePeriodeBedrag") = 0
                End If

                If IsDBNull(drTallano("EerstePeriodeBedragFiscaal")) Then
                    drTallano("EerstePeriodeBedragFiscaal") = 0
                End If

                afsch(i).BedragBE = Math.Round(drTallano("EerstePeriodeBedrag"), 2)
                CumBedragBE = Math.Round(drTallano("EerstePeriodeBedrag"), 2)

                ' Continuing the example with a BE amount of 500 and a fiscal amount of 400: a row
                ' ending after the cutoff ends at 9500 BE and 7600 fiscal. Ending on or before the
                ' cutoff, it takes 500 on both tracks.
                If EindDatum > AanschafDatumStart Or vervroegd Then
                    CumBedragFisc = Math.Round(drTallano("EerstePeriodeBedragFiscaal"), 2)
                    afsch(i).BedragFisc = Math.Round(drTallano("EerstePeriodeBedragFiscaal"), 2)
                Else
                    CumBedragFisc = Math.Round(drTallano("EerstePeriodeBedrag"), 2)
                    afsch(i).BedragFisc = Math.Round(drTallano("EerstePeriodeBedrag"), 2)
                End If
                afsch(i).BedragAanschafBE = BoekwaardeStartBE
                afsch(i).BedragAanschafFisc = BoekwaardeStartFisc

                ' An asset acquired in an earlier year than it came into use opens with a start
                ' book value and no acquisition amount. Otherwise row 1 starts from 0 and shows
                ' the value as the acquisition amount.
                If AanschafDatum.Year < DatumIngebruik.Year Then
                    afsch(i).BoekwaardeStartBE = BoekwaardeStartBE
                    afsch(i).BoekwaardeStartFisc = BoekwaardeStartFisc
                    afsch(i).BedragAanschafBE = 0
                    afsch(i).BedragAanschafFisc = 0
                Else
                    afsch(i).BoekwaardeStartBE = 0
                    afsch(i).BoekwaardeStartFisc = 0
                End If
                BoekwaardeStartBE = Math.Round(BoekwaardeStartBE - CumBedragBE, 2)
                BoekwaardeStartFisc = Math.Round(BoekwaardeStartFisc - CumBedragFisc, 2)
                Teller += 1 'teller houdt bij hoelang de restwaarde positief blijft
                Teller2 += 1
            Else
                ' Later rows read the standard amounts as Double through late-bound Math.Round on
                ' the column values.
                Dim BedragBE As Double = Math.Round(drTallano("StandaardPeriodeBedrag"), 2)
                Dim fisc As Double = Math.Round(drTallano("StandaardPeriodeBedragFiscaal"), 2)

                If vervroegd Then
                    Try
                        ' A year missing from htVervroegd returns Nothing, which converts to 0,
                        ' and a failing lookup also gives 0. This value is not rounded.
                        fisc = htVervroegd(afsch(i).StartDatum.Year)

                    Catch ex As Exception
                        fisc = 0

                    End Try
                End If
                afsch(i).BoekwaardeStartBE = BoekwaardeStartBE
                afsch(i).BoekwaardeStartFisc = BoekwaardeStartFisc
                ' The fiscal amount defaults to the BE amount and is replaced by fisc only when
                ' the cutoff or vervroegd condition below holds.
                afsch(i).BedragFisc = BedragBE
                afsch(i).BedragBE = BedragBE

                CumBedragBE += afsch(i).BedragBE

                BoekwaardeStartBE = Math.Round(BoekwaardeStartBE - afsch(i).BedragBE, 2)
                If Not RestwaardeIsZeroBE Then
                    Teller += 1
                End If

                If EindDatum > AanschafDatumStart Or vervroegd Then
                    afsch(i).BedragFisc = fisc

                End If
                CumBedragFisc += afsch(i).BedragFisc
                BoekwaardeStartFisc = Math.Round(BoekwaardeStartFisc - afsch(i).BedragFisc, 2)
                If Not RestwaardeIsZeroFisc Then
                    Teller2 += 1
                End If
            End If
            If BoekwaardeStartBE <= Restwaarde Then
                RestwaardeIsZeroBE = True
            End If
            If BoekwaardeStartFisc < RestwaardeFiscaal Then
                RestwaardeIsZeroFisc = True
            End If

            afsch(i).BoekwaardeEindBE = BoekwaardeStartBE
            afsch(i).BoekwaardeEindFisc = BoekwaardeStartFisc
            afsch(i).CumBedragBE = CumBedragBE
            afsch(i).CumBedragFisc = CumBedragFisc
            afsch(i).BedragVerkoop = 0
            afsch(i).Restwaarde = Restwaarde
            afsch(i).RestwaardeFisc = RestwaardeFiscaal

        Next
        Return afsch
    End Function

    ''' <summary>
    ''' Builds a schedule in which nothing is depreciated. The net acquisition value stays frozen as
    ''' the book value of every row, with zero period and cumulative amounts on both tracks.
    ''' </summary>
    Private Function DoGeenAfschrijving(ByVal AantalPerioden As Integer, ByVal AanschafWaarde As Decimal, ByVal InitAfschrijving As Decimal, ByVal Herinvestering As Decimal, ByVal RestwaardeFiscaal As Decimal, ByVal Restwaarde As Decimal, ByVal DatumIngebruik As DateTime) As afschrijfRegel()
        Dim afsch(AantalPerioden + 1) As afschrijfRegel
        Dim StartDatum, EindDatum As DateTime
        Dim totPerioden As Integer
        Dim i As Integer
        Dim RestwaardeIsZeroBE As Boolean = False
        Dim RestwaardeIsZeroFisc As Boolean = False

        Dim BoekwaardeAanschafBE, BoekwaardeBevrozenBE As Decimal
        Dim BoekwaardeAanschafFisc, BoekwaardeBevrozenFisc As Decimal

        afsch(1) = New afschrijfRegel(1)
        StartDatum = AddPerioden(DatumIngebruik, 1)
        ' Each row starts one day after AddPerioden(DatumIngebruik, i-1) and ends on
        ' AddPerioden(DatumIngebruik, i). Row 1 follows the same pattern with i = 1.
        afsch(1).StartDatum = AddPerioden(DatumIngebruik, 0).AddDays(+1)
        afsch(1).EindDatum = StartDatum
        BoekwaardeAanschafBE = Math.Round(AanschafWaarde - InitAfschrijving, 2)
        BoekwaardeAanschafFisc = Math.Round(AanschafWaarde - InitAfschrijving - Herinvestering, 2)
        ' Row 1 books the acquisition, starting from 0 and ending at the net value. Example: 5000
        ' less 1000 InitAfschrijving less 500 Herinvestering gives 4000 BE and 3500 fiscal.
        afsch(1).BedragAanschafBE = BoekwaardeAanschafBE
        afsch(1).BedragAanschafFisc = BoekwaardeAanschafFisc
        afsch(1).BoekwaardeStartBE = 0
        afsch(1).BoekwaardeStartFisc = 0
        afsch(1).BoekwaardeEindBE = BoekwaardeAanschafBE
        afsch(1).BoekwaardeEindFisc = BoekwaardeAanschafFisc
        afsch(1).BedragBE = 0
        afsch(1).BedragFisc = 0
        afsch(1).CumBedragBE = 0
        afsch(1).CumBedragFisc = 0
        afsch(1).BedragVerkoop = 0
        afsch(1).Restwaarde = Restwaarde
        afsch(1).RestwaardeFisc = RestwaardeFiscaal
        totPerioden = GetPeriodsUntillDate(DatumIngebruik, System.DateTime.Today) + (100 * pPeriode)

        For i = 2 To AantalPerioden + 1
            afsch(i) = New afschrijfRegel(i)
            StartDatum = AddPerioden(DatumIngebruik, i)

            afsch(i).StartDatum = AddPerioden(DatumIngebruik, i - 1).AddDays(+1)
            afsch(i).EindDatum = StartDatum
            afsch(i).BedragAanschafBE = 0
            afsch(i).BedragAanschafFisc = 0
            ' Every later row starts and ends at the same frozen values, so its BedragBE,
            ' BedragFisc and cumulative amounts remain 0.
            afsch(i).BoekwaardeStartBE = BoekwaardeAanschafBE
            afsch(i).BoekwaardeStartFisc = BoekwaardeAanschafFisc
            afsch(i).BoekwaardeEindBE = BoekwaardeAanschafBE
            afsch(i).BoekwaardeEindFisc = BoekwaardeAanschafFisc
            afsch(i).BedragBE = 0
            afsch(i).BedragFisc = 0
            afsch(i).CumBedragBE = 0
            afsch(i).CumBedragFisc = 0
            afsch(i).BedragVerkoop = 0
            afsch(i).Restwaarde = Restwaarde
            afsch(i).RestwaardeFisc = RestwaardeFiscaal
        Next

        Return afsch
    End Function

End Module
