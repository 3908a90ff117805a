Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports Xunit

Namespace MailModule

    ''' <summary>
    ''' Het overzicht van bestandsregistraties (frmMyMail): omschrijvingen bewerken en registraties verwijderen. Het
    ''' venster en zijn controls worden zonder constructor gemaakt (WPF draait niet onder Mono); de database is SQLite.
    ''' </summary>
    Public Class OverzichtTests
        Private Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Private ReadOnly soort As Type = GetType(FenriRaMailModule.PM_Mail).Assembly.GetType("FenriRaMailModule.DocumentRegistrationOverview")
        Private ReadOnly w As Object = FormatterServices.GetUninitializedObject(soort)
        Private ReadOnly db As New BRANODEX.DataBase("Driver=SQLite3;Database=" & Path.Combine(Path.GetTempPath(), "mm" & Guid.NewGuid.ToString("N") & ".db"))
        Private ReadOnly lijst As New DataTable

        Public Sub New()
            For Each k As String In {"ID", "Doc_id", "DocumentOmschrijving", "Type", "PostNr", "DocumentPad", "DocumentNaam"}
                lijst.Columns.Add(k)
            Next
            Zet("DatabaseHelper", db)
            Zet("PMdtOverzicht", lijst)
            Zet("ClsPMDocMakerGeneral")
        End Sub

        ''' <summary>Zet een veld (een control van de view via zijn WithEvents-veld); zonder waarde een nieuw exemplaar van zijn type.</summary>
        Private Function Zet(naam As String, Optional waarde As Object = Nothing) As Object
            Dim f As FieldInfo = If(soort.GetField(naam, Alles), soort.GetField("_" & naam, Alles))
            If waarde Is Nothing Then waarde = FormatterServices.GetUninitializedObject(f.FieldType)
            f.SetValue(w, waarde)
            Return waarde
        End Function

        Private Function Waarden(sql As String) As String()
            Dim dt As New DataTable
            db.GetData(sql, dt)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray()
        End Function

        <Fact>
        Public Sub GewijzigdeOmschrijvingGaatNaarDeRegistratieEnEenLegeNiet()
            db.ExecSQL("CREATE TABLE tblDocs (Doc_id INT, Opm TEXT)")
            db.ExecSQL("INSERT INTO tblDocs VALUES (1, 'oud'), (2, 'oud')")
            Dossier.DossierVenster.KenTabel(db, "tblDocs", "Opm:varchar", "Doc_id:int")
            lijst.Rows.Add(1, "1", "oud", "-", "-")
            lijst.Rows.Add(2, "2", "oud", "-", "-")
            lijst.AcceptChanges()
            Dim verlaat = Sub() soort.GetMethod("lvwOverzichtBestandsRegistraties_MouseLeave", Alles).Invoke(w, {Nothing, Nothing})

            lijst.Rows(0)("DocumentOmschrijving") = "Jaarstukken 2031"
            verlaat()
            Assert.Equal({"Jaarstukken 2031", "oud"}, Waarden("SELECT Opm FROM tblDocs ORDER BY Doc_id"))
            Assert.Null(lijst.GetChanges())

            ' Een lege omschrijving wordt niet opgeslagen en blijft openstaan.
            lijst.Rows(1)("DocumentOmschrijving") = ""
            verlaat()
            Assert.Equal({"Jaarstukken 2031", "oud"}, Waarden("SELECT Opm FROM tblDocs ORDER BY Doc_id"))
            Assert.NotNull(lijst.GetChanges())
        End Sub

        <Fact>
        Public Sub VerwijderenNeemtRegistratieEnBestandWeg()
            For Each sql As String In {"CREATE TABLE tblDocs (Doc_id INT)", "INSERT INTO tblDocs VALUES (1), (2)", "CREATE TABLE Klanten (KvkUittrekselDocID INT)",
                                       "CREATE TABLE bb_leadsheet_documents (doc_id INT)", "CREATE TABLE tblPostInkomend (GekoppeldeDocID INT)", "CREATE TABLE tblPostUitgaand (GekoppeldeDocID INT)", "CREATE TABLE tblDocMakerBatchDocs (DocID INT)"}
                db.ExecSQL(sql)
            Next
            ' Mono's ODBC has no schema: the batch table is made known, as a server's schema would.
            Dossier.DossierVenster.KenTabel(db, "tblDocMakerBatchBeheer")
            ' Zonder instellingen is er geen dossierlocatie (ConfigService geeft Nothing): het pad telt vanaf de werkmap.
            Dim map As String = "mm" & Guid.NewGuid.ToString("N")
            Directory.CreateDirectory(map)
            System.IO.File.WriteAllText(Path.Combine(map, "a.pdf"), "a")
            System.IO.File.WriteAllText(Path.Combine(map, "b.pdf"), "b")
            lijst.Rows.Add(1, "1", "", "-", "-", map, "a.pdf")
            lijst.Rows.Add(2, "2", "", "-", "-", map, "b.pdf")
            Dim lvw As Object = Zet("lvwOverzichtBestandsRegistraties")
            lvw.Items.Add(lijst.DefaultView(0))
            lvw.SelectedIndex = 0
            Zet("optBestandGeheelVerwijderen").IsChecked = True
            Zet("PopupBestandVerwijderen")
            Zet("PMmisc", New BRANODEX.Miscelaneous)

            BRANODEX.Configuration.ConfigService.Current.RaiseException = False
            Try
                soort.GetMethod("cmdBevestigenVerwijderen_Click", Alles).Invoke(w, {Nothing, Nothing})
            Finally
                BRANODEX.Configuration.ConfigService.Current.RaiseException = True
            End Try

            Assert.Equal({"2"}, Waarden("SELECT Doc_id FROM tblDocs"))
            Assert.Equal({"b.pdf"}, Directory.GetFiles(map).Select(Function(f) Path.GetFileName(f)))
            Assert.Equal({"2"}, lijst.Rows.Cast(Of DataRow).Select(Function(r) r("ID").ToString))
            Directory.Delete(map, True)
        End Sub

        <Fact>
        Public Sub FiltersVanUitgaandePostVolgenStatusEnDeHeleGekozenDag()
            For Each sql As String In {"CREATE TABLE tblDocs (Doc_id INT, DatumImport TEXT)", "INSERT INTO tblDocs VALUES (1, '2031-05-06 23:59:59.500'), (2, '2031-05-06 10:00:00.000')",
                                       "CREATE TABLE tblPostUitgaand (GekoppeldeDocID INT, Van INT, Aan INT, [Check] INT)", "INSERT INTO tblPostUitgaand VALUES (1, 7, 70, 1), (2, 8, 80, 0)",
                                       "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsId TEXT)", "INSERT INTO tblPersoneelEigen VALUES (7, 'AB'), (8, 'CD')",
                                       "CREATE TABLE tblNAW (RelatieID INT, Zoekcode TEXT, BedrijfsNaam TEXT)", "INSERT INTO tblNAW VALUES (70, 'K70', 'Klant 70'), (80, 'K80', 'Klant 80')"}
                db.ExecSQL(sql)
            Next
            ' Elke control van het venster en van zijn voortgangsvenster bestaat, zonder constructor.
            Dim voortgang As Object = Zet("frm")
            For Each doel As Object In {w, voortgang}
                For Each f As FieldInfo In doel.GetType.GetFields(Alles)
                    If f.FieldType.IsClass AndAlso Not f.FieldType.IsAbstract AndAlso GetType(System.Windows.DependencyObject).IsAssignableFrom(f.FieldType) AndAlso f.GetValue(doel) Is Nothing Then
                        f.SetValue(doel, FormatterServices.GetUninitializedObject(f.FieldType))
                    End If
                Next
            Next
            Zet("PMmisc", New BRANODEX.Miscelaneous)
            Zet("optPostUit").IsChecked = True
            Zet("optAfgehandeldUit").IsChecked = True
            Zet("optShowSpecDatum").IsChecked = True
            Zet("dpDatum").SelectedDate = New Date(2031, 5, 6)

            soort.GetMethod("VulComboBoxenTab1", Alles).Invoke(w, Nothing)

            ' Alleen de afgehandelde post telt, ook die van de laatste seconde van de dag.
            Dim rijen = Function(naam As String, kolom As String) CType(soort.GetField("_" & naam, Alles).GetValue(w).DataContext, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r(kolom).ToString)
            Assert.Equal({"AB"}, rijen("cmbVerzenderPostUit", "PersoneelsId"))
            Assert.Equal({"K70"}, rijen("cmbAanPostUit", "Zoekcode"))
        End Sub

    End Class

End Namespace
