Imports GaldaRio
Imports Xunit

Namespace GaldaRioTests

    ''' <summary>
    ''' The depreciation engine (TallanoMain.Afschrijfmethoden.vb, .Afschrijvingstabel.vb and
    ''' .AfschrijfregelsEnPerioden.vb) on asset rows filled by the test. The engine keeps its settings
    ''' (pPeriode) in the module, so the GaldaRio tests run one after another.
    ''' </summary>
    <Collection("GaldaRio")>
    Public Class AfschrijvingTests

        <Fact>
        Public Sub LineairBedrijfseconomischLooptTotNul()
            Dim t = TallanoMain.DepreciationTable(NieuwActief(), Nothing, False)
            Assert.Equal(#1/1/2020#, t(1).StartDatum)
            Assert.Equal(#1/31/2020#, t(1).EindDatum)
            Assert.Equal(12000.0, t(1).BedragAanschafBE)
            Assert.Equal(11500.0, t(1).BoekwaardeEindBE)
            Assert.Equal(6000.0, t(12).BoekwaardeEindBE)
            Assert.Equal(0.0, t(24).BoekwaardeEindBE)
            Assert.Equal(12000.0, t(24).CumBedragBE)
            Assert.Equal(0.0, t(t.Length - 1).BedragBE)
            Assert.Equal(24, t(1).laatstePeriodeBE)
        End Sub

        <Fact>
        Public Sub FiscaalStoptOpFiscaleRestwaarde()
            Dim r = NieuwActief()
            r("RestwaardeFiscaal") = 2000.0
            r("Herinvestering") = 2000.0
            Dim t = TallanoMain.DepreciationTable(r, Nothing, False)
            Assert.Equal(10000.0, t(1).BedragAanschafFisc)
            Assert.Equal(12000.0, t(1).BedragAanschafBE)
            Assert.Equal(2000.0, t(16).BoekwaardeEindFisc)
            Assert.Equal(0.0, t(17).BedragFisc)
            Assert.Equal(2000.0, t(24).BoekwaardeEindFisc)
            Assert.Equal(16, t(1).laatstePeriodeFisc)
            Assert.Equal(0.0, t(24).BoekwaardeEindBE)
        End Sub

        <Fact>
        Public Sub AfvoerRekentDeAfvoerperiodeNaarDagen()
            Dim r = NieuwActief()
            r("Afgevoerd") = True
            r("AfvoerDatum") = #3/16/2020#
            r("AfvoerReden") = "Verkoop"
            r("VerkoopBedrag") = 10000.0
            Dim t = TallanoMain.DepreciationTable(r, Nothing, False)
            Assert.True(t(3).Verkocht)
            Assert.Equal(500.0 / 31 * 15, t(3).BedragBE, 6)
            Assert.Equal(0.0, t(3).BoekwaardeEindBE)
            Assert.Equal(10000.0, t(3).BedragVerkoop)
            Assert.Equal(0.0, t(4).BedragBE)
            Assert.Equal(t(3).CumBedragBE, t(10).CumBedragBE)
        End Sub

        <Fact>
        Public Sub InvesteringsmutatieVerhoogtAfschrijvingVanafMutatieperiode()
            Dim mut = NieuweMutaties()
            mut.Rows.Add(1200.0, 100.0, 100.0, 0.0, 0.0, False, False, False, True, False, 13, #1/1/2021#, "Investering")
            Dim t = TallanoMain.DepreciationTable(NieuwActief(), mut, False)
            Assert.Equal({1200.0, 600.0, 6600.0}, {t(13).BedragAanschafBE, t(13).BedragBE, t(13).BoekwaardeEindBE})
            Assert.Equal(600.0, t(14).BedragBE)
            Assert.Equal(0.0, t(24).BoekwaardeEindBE)
            Assert.Equal(5500.0, t(13).BoekwaardeEindFisc)
            Assert.Contains("Investering", t(13).Opmerking)
        End Sub

        <Fact>
        Public Sub EenmaligeRestwaardemutatieGeldtInBeideBoekenInDezelfdePeriode()
            Dim mut = NieuweMutaties()
            mut.Rows.Add(-300.0, 0.0, 0.0, 0.0, 0.0, True, False, True, True, True, 13, #1/1/2021#, "Restwaarde")
            Dim t = TallanoMain.DepreciationTable(NieuwActief(), mut, False)
            Assert.Equal({800.0, 800.0}, {t(13).BedragBE, t(13).BedragFisc})
            ' Period 24 is cut to its start value of 200; the cumulative totals still reach 12000.
            Assert.Equal({200.0, 200.0}, {t(24).BedragBE, t(24).BedragFisc})
            Assert.Equal({12000.0, 12000.0}, {t(24).CumBedragBE, t(24).CumBedragFisc})
        End Sub

        <Fact>
        Public Sub EenmaligeRestwaardemutatieInDeLaatstePeriodeSchrijftDaarAf()
            Dim mut = NieuweMutaties()
            mut.Rows.Add(-300.0, 0.0, 0.0, 0.0, 0.0, True, False, True, True, True, 23, #11/15/2021#, "Restwaarde")
            ' A half first period and a residual value of 1000: the last row, 23, still depreciates 250.
            Dim r = NieuwActief()
            r("Periodes") = 22 : r("PeriodesFiscaal") = 22
            r("Restwaarde") = 1000.0 : r("RestwaardeFiscaal") = 1000.0
            r("EerstePeriodeBedrag") = 250.0 : r("EerstePeriodeBedragFiscaal") = 250.0
            Dim t = TallanoMain.DepreciationTable(r, mut, False)
            Assert.Equal(24, t.Length)
            Assert.Equal({550.0, 550.0}, {t(23).BedragBE, t(23).BedragFisc})
            Assert.Equal({700.0, 700.0}, {t(23).BoekwaardeEindBE, t(23).BoekwaardeEindFisc})
        End Sub

        <Fact>
        Public Sub JaaroverzichtPeriodegrenzenEnAanvulling()
            Dim r = NieuwActief()
            r("Periodes") = 18 : r("PeriodesFiscaal") = 18 ' the schedule ends in July 2021
            Dim bs, be, aanschaf, afschr, verkoop, winst, rest As Double, verkocht As Boolean
            Dim v = TallanoMain.SetView(TallanoMain.DepreciationTable(r, Nothing, False), 2021, 1, 12, False, bs, be, aanschaf, afschr, verkocht, verkoop, winst, r("DatumAanschaf"), rest, Date.MaxValue)
            Assert.Equal({#1/1/2021#, #1/31/2021#, #12/1/2021#, #12/31/2021#}, {v(1).StartDatum, v(1).EindDatum, v(12).StartDatum, v(12).EindDatum})
            Assert.Equal({0.0, 0.0}, {v(7).BoekwaardeEindBE, v(8).BoekwaardeStartBE})
            Try
                TallanoMain.pPeriode = 13 ' 1 January 2017 is a Sunday in the last week of 2016
                Assert.Equal(#1/2/2017#, TallanoMain.GetStartDateOfPeriodInYear(2017, 1))
            Finally
                TallanoMain.pPeriode = 12
            End Try
        End Sub

        <Fact>
        Public Sub JaaroverzichtGeeftBeginEindEnAfschrijving()
            Dim r = NieuwActief()
            Dim t = TallanoMain.DepreciationTable(r, Nothing, False)
            Dim bs, be, aanschaf, afschr, verkoop, winst, rest As Double, verkocht As Boolean
            TallanoMain.SetView(t, 2020, 1, 12, False, bs, be, aanschaf, afschr, verkocht, verkoop, winst, r("DatumAanschaf"), rest, Date.MaxValue)
            Assert.Equal({0.0, 12000.0, 6000.0, 6000.0}, {bs, aanschaf, afschr, be})
            TallanoMain.SetView(t, 2021, 1, 12, False, bs, be, aanschaf, afschr, verkocht, verkoop, winst, r("DatumAanschaf"), rest, Date.MaxValue)
            Assert.Equal({6000.0, 0.0, 6000.0, 0.0}, {bs, aanschaf, afschr, be})
            TallanoMain.SetView(t, 2023, 1, 12, False, bs, be, aanschaf, afschr, verkocht, verkoop, winst, r("DatumAanschaf"), rest, Date.MaxValue)
            Assert.Equal({0.0, 0.0, 0.0}, {bs, afschr, be})
        End Sub

        <Fact>
        Public Sub PeriodenPerVierWekenEnKwartaal()
            NieuwActief()
            Try
                TallanoMain.pPeriode = 13
                Assert.Equal(13, TallanoMain.GetPeriodOfDate(#12/30/2021#))
                Assert.Equal(#1/28/2021#, TallanoMain.GetEndDateOfPeriodInYear(2021, 1))
                TallanoMain.pPeriode = 4
                Assert.Equal(91, TallanoMain.GetTotalDaysOfPeriod(#2/10/2024#))
                Assert.Equal(41, TallanoMain.GetDaysTillDateInPeriod(#2/10/2024#))
                Assert.Equal(#7/1/2024#, TallanoMain.AddPerioden(#2/10/2024#, 2))
                Assert.Equal(#6/30/2024#, TallanoMain.GetEndDateOfPeriodInYear(2024, 2))
            Finally
                TallanoMain.pPeriode = 12
            End Try
        End Sub
    End Class

End Namespace
