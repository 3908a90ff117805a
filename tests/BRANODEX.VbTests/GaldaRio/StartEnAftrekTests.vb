Imports System.Reflection
Imports BRANODEX.Configuration
Imports GaldaRio
Imports Xunit

Namespace GaldaRioTests

    ''' <summary>
    ''' The start without a licence (Main as the program runs it, under Xvfb) and the investment
    ''' deduction (KIA) of a year as frmInvestAftrek computes and assigns it.
    ''' </summary>
    <Collection("GaldaRio")>
    Public Class StartEnAftrekTests

        <Fact>
        Public Sub ZonderLicentieToontDeStartDeWeigeringEnStopt()
            ZorgVoorScherm()
            Dim getoond As New List(Of String)
            Dim klok As New System.Windows.Forms.Timer With {.Interval = 200}
            ' The refusal is a modal message; the timer reads and closes it as the user would.
            AddHandler klok.Tick, Sub()
                                      For Each f As frmMelding In System.Windows.Forms.Application.OpenForms.OfType(Of frmMelding)().ToList()
                                          getoond.Add(f.SubTitle.Text)
                                          f.Close()
                                      Next
                                  End Sub
            Dim uitzonderingen As Boolean = ConfigService.Current.RaiseException
            klok.Start()
            Try
                TallanoMain.Main({})
            Finally
                klok.Stop()
                ConfigService.Current.RaiseException = uitzonderingen
            End Try

            Assert.Equal({"Licentie"}, getoond)
            Assert.Empty(System.Windows.Forms.Application.OpenForms.OfType(Of frmKeuze)())
        End Sub

        <Fact>
        Public Sub InvesteringsaftrekTeltAangevinkteActivaEnKentZeHetJaarToe()
            ZorgVoorScherm()
            Dim t As New DataTable("InvestAftrek")
            For Each c In {"InvestAftrek:Boolean", "Aanschafwaarde:Double", "Initafschrijving:Double", "Investbedrag:Double", "Investpercent:Double", "JaarInvestaftrek:String"}
                t.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
            Next
            t.Rows.Add(True, 10000.0, 2000.0, 0.0, 0.0, "")
            t.Rows.Add(True, 5000.0, 0.0, 0.0, 0.0, "")
            t.Rows.Add(False, 3000.0, 0.0, 3000.0, 28.0, "2023")
            Dim ds As New DataSet
            ds.Tables.Add(t)
            TallanoMain.pGroep = New DataSet ' the administration's years, as the program holds them
            TallanoMain.pGroep.Tables.Add("InvestAftrek").Columns.Add("Jaar", GetType(Integer))
            TallanoMain.pGroep.Tables(0).Rows.Add(2024)
            Dim f As New frmInvestAftrek With {.pInvest = ds, .pJaar = "2024"}
            f.txtPercent.Text = "28"

            ' As mnuOK_Click does before it asks to save: the total, then each asset's share.
            For Each stap In {"CalcBedrag", "CalcIA"}
                GetType(frmInvestAftrek).GetMethod(stap, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
            Next

            Assert.Equal(Format(13000.0, "Standard"), f.txtTotAftrek.Text)
            Assert.Equal({"8000 28 2024", "5000 28 2024", "0 0 "}, t.Rows.Cast(Of DataRow).Select(Function(r) r("Investbedrag") & " " & r("Investpercent") & " " & r("JaarInvestaftrek")))
        End Sub

    End Class

End Namespace
