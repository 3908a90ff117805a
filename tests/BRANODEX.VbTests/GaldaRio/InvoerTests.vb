Imports System.Reflection
Imports System.Windows.Forms
Imports GaldaRio
Imports Xunit

Namespace GaldaRioTests

    ''' <summary>
    ''' Screens given an emptied amount or percentage: they count it as 0 or ask for it again
    ''' instead of failing on the conversion.
    ''' </summary>
    <Collection("GaldaRio")>
    Public Class InvoerTests

        <Fact>
        Public Sub LeegGemaakteBedragenLatenDeSchermenNietVastlopen()
            ZorgVoorScherm()
            Dim getoond As New List(Of String)
            Dim klok As New Timer With {.Interval = 200}
            ' The messages are modal; the timer reads and closes them as the user would.
            AddHandler klok.Tick, Sub()
                                      For Each m As frmMelding In Application.OpenForms.OfType(Of frmMelding)().ToList()
                                          getoond.Add(m.SubTitle.Text)
                                          m.Close()
                                      Next
                                  End Sub
            TallanoMain.pGroep = New DataSet
            TallanoMain.pGroep.Tables.Add("InvestAftrek").Columns.Add("Jaar")
            TallanoMain.pGroep.Tables.Add("Algemeen")
            For Each c In "ID Methode Afwijking Meldingen VA Boekjaar BoekBegin BoekEind Periode Calculatie Groepeer Afronding DocFormaat MaxBedrag".Split(" "c)
                TallanoMain.pGroep.Tables("Algemeen").Columns.Add(c)
            Next
            TallanoMain.pInitI = False
            Dim afvoer As New frmAfvoer
            afvoer.txtVerkoop.Text = ""
            Dim instel As New frmInstel
            instel.txtMaxBedrag.Text = ""
            Dim aftrek As New frmInvestAftrek
            aftrek.txtPercent.Text = ""
            Dim saveIt As Object
            klok.Start()
            Try
                Roep(afvoer, "txtVerkoop_Leave", Nothing, EventArgs.Empty)
                saveIt = Roep(instel, "SaveIt", False)
                Roep(aftrek, "mnuOK_Click", Nothing, EventArgs.Empty)
            Finally
                klok.Stop()
            End Try

            Assert.Equal({"0", "0"}, {afvoer.txtVerkoop.Text, afvoer.txtBoekWinst.Text})
            Assert.Equal(1, saveIt) ' 1 keeps the settings screen open
            Assert.Empty(TallanoMain.pGroep.Tables("Algemeen").Rows)
            Assert.Equal({"Fout opgetreden", "Percentage investeringsaftrek"}, getoond)
        End Sub

        Private Shared Function Roep(scherm As Object, methode As String, ParamArray args As Object()) As Object
            Return scherm.GetType().GetMethod(methode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(scherm, args)
        End Function
    End Class

End Namespace
