Imports System.Reflection
Imports Xunit

Namespace Krediet

    Public Class TabbladVrijgevenTests

        ''' <summary>
        ''' Releasing a checked tab for editing (its context menu names the grid, then Vrijgeven) drops the check and
        ''' unlocks the grid. From 2010 the P&amp;L also unlocks the balance sheet, the notes and the choice of the prior
        ''' period (from 2014 with the notes' refresh buttons); in 2009 only the tab itself.
        ''' </summary>
        <Theory>
        <InlineData("CreditReportWindow", 2016, "grdBalans grdToelichtingBalans grdWenv grdToelichtingWenv chkVorigePeriodeOpnemen cmdToelichtingBalansVervers cmdToelichtingWenvVervers")>
        <InlineData("CreditReportWindow3", 2013, "grdBalans grdToelichtingBalans grdWenv grdToelichtingWenv chkVorigePeriodeOpnemen")>
        <InlineData("BalanceSheetNotesWindow4", 2009, "grdWenv")>
        Public Sub WinstEnVerliesVrijgeven(naam As String, jaar As Integer, vrij As String)
            Dim v As New CreditReportWindow3.Jaarvenster(naam, jaar)
            Dim namen = {"grdBalans", "grdToelichtingBalans", "grdWenv", "grdToelichtingWenv", "chkVorigePeriodeOpnemen", "cmdToelichtingBalansVervers", "cmdToelichtingWenvVervers"}.
                Where(Function(n) v.Soort.GetProperty(n, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing).ToArray()
            For Each n In namen
                v.Lees(n).IsEnabled = False
            Next
            v.Zet("bGecontroleerd", True) : v.Zet("grdToEnable", v.Lees("grdWenv"))
            v.Roep("mnuVrijgeven_Click", Nothing, Nothing)

            Assert.False(CBool(v.Lees("bGecontroleerd")))
            Assert.Equal(vrij, String.Join(" ", namen.Where(Function(n) CBool(v.Lees(n).IsEnabled))))
        End Sub

    End Class

End Namespace
