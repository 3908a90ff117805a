Imports Xunit

Namespace Dossier

    ''' <summary>Bestandsnamen met tekens buiten de ASCII-norm herstellen in de registraties van de relatie (frmRelatieDossier).</summary>
    Public Class BestandsnamenTests

        <Fact>
        Public Sub AlleenFouteNamenVanDeRelatieWordenHersteld()
            Dim v As New DossierVenster("frmRelatieDossier", "CREATE TABLE tblDocs (Doc_id INT, Rel_id INT, Naam TEXT)",
                                        "INSERT INTO tblDocs VALUES (1, 7, 'Café & co.pdf'), (2, 7, 'goed.pdf'), (3, 8, 'Café.pdf')")
            v.KenTabel("tblDocs", "Naam:varchar", "Doc_id:int")

            Assert.True(CBool(v.Roep("RepareerBestandsNamenInDataBase", 7)))

            Assert.Equal({"Café  co.pdf", "goed.pdf", "Café.pdf"}, v.Waarden("SELECT Naam FROM tblDocs ORDER BY Doc_id"))
        End Sub

    End Class

End Namespace
