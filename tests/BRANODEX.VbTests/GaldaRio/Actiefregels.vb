Imports GaldaRio

Namespace GaldaRioTests

    ''' <summary>
    ''' Asset rows as the Tallano table holds them, for the tests of the depreciation engine and the
    ''' screens built on it; and an X display for Windows Forms under Mono.
    ''' </summary>
    Friend Module Actiefregels

        Private schermGestart As Boolean

        ''' <summary>
        ''' Mono's Windows Forms needs an X display; without DISPLAY a private Xvfb serves the run and
        ''' stops once this test process has ended.
        ''' </summary>
        Sub ZorgVoorScherm()
            If schermGestart OrElse Environment.GetEnvironmentVariable("DISPLAY") <> "" Then Return
            Dim pid As Integer = Process.GetCurrentProcess().Id
            ' Xvfb takes a free display and writes its number once it accepts connections; Windows Forms opens the
            ' display once per process, so the number is awaited before DISPLAY is set.
            Dim xvfb As New ProcessStartInfo("bash", "-c ""exec 4>&1 >/dev/null; Xvfb -displayfd 4 -screen 0 1024x768x24 -nolisten tcp 2>/dev/null & exec 4>&-; while kill -0 " & pid & " 2>/dev/null; do sleep 1; done; kill $!""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Environment.SetEnvironmentVariable("DISPLAY", ":" & Process.Start(xvfb).StandardOutput.ReadLine())
            schermGestart = True
        End Sub

        ''' <summary>
        ''' A linear asset: 12000 over 24 monthly periods of 500 from 1 January 2020, commercial and
        ''' fiscal alike, no residual value, not disposed.
        ''' </summary>
        Function NieuwActief() As DataRow
            ZorgVoorScherm()
            TallanoMain.pPeriode = 12
            Dim t As New DataTable("Tallano")
            For Each c In {"TallanoID:Int32", "Code:String", "Omschrijving:String", "Methode:Int32", "GroepCode:Int32", "Periodes:Int32",
                           "PeriodesFiscaal:Int32", "Percentage:Double", "PercentageFiscaal:Double", "Aanschafwaarde:Double",
                           "InitAfschrijving:Double", "Herinvestering:Double", "Restwaarde:Double", "RestwaardeFiscaal:Double",
                           "EerstePeriodeBedrag:Double", "EerstePeriodeBedragFiscaal:Double", "StandaardPeriodeBedrag:Double",
                           "StandaardPeriodeBedragFiscaal:Double", "DatumAanschaf:DateTime", "DatumIngebruik:DateTime", "Einddatum:DateTime",
                           "EinddatumFiscaal:DateTime", "BWDatum:DateTime", "BWInvoer:Double", "WOZ:Double", "EigenGebruik:Boolean",
                           "Afgevoerd:Boolean", "AfvoerDatum:DateTime", "AfvoerReden:String", "VerkoopBedrag:Double", "Boekwinst:Double",
                           "BoekwinstFiscaal:Double"}
                t.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
            Next
            Dim r As DataRow = t.NewRow()
            r.ItemArray = New Object() {1, "A1", "Bestelwagen", 1, 1, 24, 24, 50.0, 50.0, 12000.0, 0.0, 0.0, 0.0, 0.0, 500.0, 500.0, 500.0, 500.0,
                                        #1/1/2020#, #1/1/2020#, #12/31/2021#, #12/31/2021#, DBNull.Value, 0.0, 0.0, False, False, DBNull.Value,
                                        DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value}
            t.Rows.Add(r)
            Return r
        End Function

        ''' <summary>
        ''' An empty mutation table with the columns that the depreciation engine reads.
        ''' </summary>
        Function NieuweMutaties() As DataTable
            Dim mut As New DataTable("Mutatie")
            For Each c In {"Bedrag", "EerstePeriodeBedrag", "StandaardPeriodeBedrag", "EerstePeriodeBedragFiscaal", "StandaardPeriodeBedragFiscaal"}
                mut.Columns.Add(c, GetType(Double))
            Next
            For Each c In {"RestwaardeAanpassing", "WOZAanpassing", "Eenmalig", "BedrijfsEconomisch", "Fiscaal"}
                mut.Columns.Add(c, GetType(Boolean))
            Next
            mut.Columns.Add("EersteTallanoPeriode", GetType(Integer))
            mut.Columns.Add("MutDat", GetType(Date))
            mut.Columns.Add("Soort", GetType(String))
            Return mut
        End Function
    End Module

End Namespace
