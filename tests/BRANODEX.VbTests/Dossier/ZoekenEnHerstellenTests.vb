Imports System.IO
Imports Xunit

Namespace Dossier

    ''' <summary>Zoeken in de registratielijst en in de mappen van het dossier, en bestandsnamen herstellen op schijf (frmRelatieDossier).</summary>
    Public Class ZoekenEnHerstellenTests

        <Fact>
        Public Sub ZoektekstMetJokertekensVindtDeRegel()
            Dim filter = GetType(GalmeRen.clsFuncties).Assembly.GetType("GalmeRen.frmRelatieDossier").GetMethod("FilterTekst", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
            Dim dt As New DataTable
            dt.Columns.Add("DocumentNaam", GetType(String))
            dt.Rows.Add("korting 50%.pdf")
            dt.Rows.Add("[concept] brief.docx")
            dt.Rows.Add("rapport.pdf")

            For Each zoek In {"50%", "[concept]"}
                dt.DefaultView.RowFilter = "DocumentNaam LIKE '%" & CStr(filter.Invoke(Nothing, {zoek})) & "%'"
                Assert.Equal(1, dt.DefaultView.Count)
            Next
        End Sub

        <Fact>
        Public Sub ZoekenInOntbrekendeMapGeeftGeenPad()
            Dim v As New DossierVenster("frmRelatieDossier")
            v.Zet("priv_sGevondenPad", "")

            Assert.Equal("", v.Roep("ZoekGeregistreerdBestandsPad", Path.Combine(v.Map, "weg"), "a.pdf"))
        End Sub

        <Fact>
        Public Sub GeweigerdeNaamswijzigingTeltNietAlsDoorgevoerd()
            Dim v As New DossierVenster("frmRelatieDossier")
            File.WriteAllText(Path.Combine(v.Map, "a&b.pdf"), "oud")
            File.WriteAllText(Path.Combine(v.Map, "ab.pdf"), "bestaand")

            Assert.True(CBool(v.Roep("RepareerBestandsNamenInWindows", v.Map)))

            Assert.Equal(0, CInt(v.W.GetType().GetField("priv_iFileCounter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(v.W)))
            Assert.Equal("bestaand", File.ReadAllText(Path.Combine(v.Map, "ab.pdf")))
        End Sub

    End Class

End Namespace
