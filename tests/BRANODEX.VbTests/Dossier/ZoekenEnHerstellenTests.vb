Imports System.IO
Imports Xunit

Namespace Dossier

    ''' <summary>Zoeken in de registratielijst en in de mappen van het dossier, bestandsnamen herstellen op schijf en een registratie verwijderen (frmRelatieDossier).</summary>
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

        <Fact>
        Public Sub GeweigerdeVerwijderingLaatRegistratieEnRegelStaan()
            ' tblDocs is een view, dus SQLite weigert de DELETE; ExecSQL houdt de fout in DbError.
            Dim v As New DossierVenster("frmRelatieDossier", "CREATE TABLE tblDocsData (Doc_id INT, Rel_id INT)",
                                        "CREATE VIEW tblDocs AS SELECT * FROM tblDocsData", "INSERT INTO tblDocsData VALUES (5, 7)")
            ' Zonder schema van Mono's ODBC geldt de batchtabel als bekend, zodat de verwijdering tot tblDocs komt.
            v.KenTabel("tblDocMakerBatchBeheer")
            Dim vlaggen = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            For Each naam In {"_lvwRegistratiesCorrect", "_txtZoekTekst", "_txtAantalGeregistreerdeBestanden"}
                v.Zet(naam, Activator.CreateInstance(v.W.GetType().GetField(naam, vlaggen).FieldType))
            Next
            Dim dt As New DataTable
            dt.Columns.Add("Doc_id", GetType(Integer))
            dt.Rows.Add(5)
            v.Zet("priv_PMdtCorrecteRegistraties", dt)
            Dim lijst As Object = v.W.GetType().GetField("_lvwRegistratiesCorrect", vlaggen).GetValue(v.W)
            lijst.Items.Add(dt.DefaultView(0))
            lijst.SelectedIndex = 0

            v.Roep("mnuDeleteRegistratieEnkel_Click", Nothing, Nothing)

            Assert.Equal({"5"}, v.Waarden("SELECT Doc_id FROM tblDocs"))
            Assert.Equal(1, dt.Rows.Count)
        End Sub

    End Class

End Namespace
