Imports System.IO
Imports Xunit

Namespace Dossier

    ''' <summary>De statistiek van het dossier van een relatie: mappen en bestanden op schijf en de registraties.</summary>
    Public Class StatistiekTests

        <Fact>
        Public Sub StatistiekTeltMappenBestandenEnRegistratiesVanDeRelatie()
            Dim map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "st" & Guid.NewGuid.ToString("N"), "JANSEN")).FullName
            Directory.CreateDirectory(Path.Combine(map, "Jaar", "2031"))
            System.IO.File.WriteAllText(Path.Combine(map, "Jaar", "2031", "a.pdf"), "a")
            System.IO.File.WriteAllText(Path.Combine(map, "b.pdf"), "b")
            Dim db As New BRANODEX.DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".db"))
            db.ExecSQL("CREATE TABLE tblDocs (Doc_id INT, Rel_id INT)")
            db.ExecSQL("INSERT INTO tblDocs VALUES (1, 7), (2, 7), (3, 7), (4, 8)")
            Dim f As New GalmeRen.clsFuncties

            ' Zonder instellingen geeft ConfigService geen dossierlocatie (die de bestandszoeker bij zijn aanmaak leest).
            BRANODEX.Configuration.ConfigService.Current.RaiseException = False
            Dim tekst, geen As String
            Try
                tekst = f.sGetDossierStatistieken(db, 7, "JANSEN", map, New System.Windows.Point())
                geen = f.sGetDossierStatistieken(db, 7, "PIET", Path.Combine(map, "..", "PIET"), New System.Windows.Point())
            Finally
                BRANODEX.Configuration.ConfigService.Current.RaiseException = True
            End Try

            Assert.StartsWith("Dossier 'JANSEN':", tekst)
            Assert.Contains("Aantal mappen in digitaal dossier: 2", tekst)
            Assert.Contains("Aantal bestanden in digitaal dossier: 2", tekst)
            Assert.Contains("Aantal geregistreerde bestanden: 3", tekst)
            Assert.Equal("", geen)
        End Sub

    End Class

End Namespace
