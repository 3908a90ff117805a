Imports Microsoft.Reporting.WinForms
Imports Xunit

Namespace EvvoZaTests

    ''' <summary>The audit plan (078): work programmes per client, selections, rubric schemas, forms, reports and upkeep.</summary>
    Public Class AuditPlanTests

        <Fact>
        Public Sub GebruikersstatusVolgtDeZwaarsteVerantwoordelijkheid()
            Dim v As New Venster("ClsFuncties", "CREATE TABLE Verantwoordelijken (PersoonID INT, Code TEXT)",
                                 "INSERT INTO Verantwoordelijken VALUES (1,'UV'),(2,'UV'),(2,'MV'),(3,'ACN'),(3,'CT'),(4,'XX')")
            Assert.Equal({"UV", "AW", "ACN", "", ""}, {1, 2, 3, 4, 5}.Select(Function(p) CStr(v.Roep("BepaalGebruikersStatus", v.Db, p))).ToArray())
        End Sub

        <Fact>
        Public Sub AantekeningenVanDeInstructieNieuwsteEerst()
            Dim v As New Venster("AuditPlanWindow",
                "CREATE TABLE tblAandachtspunten (Aand_id INT, GekoppeldeInstructieID INT, Voltooid INT, TypeID INT, Notitie TEXT, Datum TEXT, Door1 INT, Reactie TEXT, Datum2 TEXT, Door2 INT)",
                "INSERT INTO tblAandachtspunten VALUES (1,5,1,1,'oud','2024-01-10',3,NULL,NULL,NULL),(2,5,0,1,'nieuw','2024-03-01',3,'ok','2024-03-02',3),(3,6,0,1,'ander','2024-02-01',3,NULL,NULL,NULL)",
                "CREATE TABLE tblAandachtspuntenTypen (ID INT, Type TEXT)", "INSERT INTO tblAandachtspuntenTypen VALUES (1,'Bezwaar')",
                "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsId TEXT, NaamPersoneel TEXT)", "INSERT INTO tblPersoneelEigen VALUES (3,'JB','J. Bos')",
                "CREATE TABLE tblGeleideAccContrRubrieken (IDRubr INT, SubSubRubriekId TEXT)", "INSERT INTO tblGeleideAccContrRubrieken VALUES (5,'A.1'),(6,'A.2')")
            v.Roep("VulAantekeningenLijst", 5L)
            Dim lijst As DataView = CType(v("_lvwAantekeningen").DataContext, DataView)
            Assert.Equal({"2|-|A.1|Bezwaar|nieuw|JB|J. Bos", "1|x|A.1|Bezwaar|oud|JB|"},
                         lijst.Cast(Of DataRowView).Select(Function(r) String.Join("|", {r("ID"), r("Voltooid"), r("InstructieID"), r("Soort"), r("Aantekening"), r("DoorAantekening"), r("DoorReactie")})).ToArray())
            Assert.Equal("2 aantekeningen in getoonde instructie", v("_txtAantekeningenInfo").Text)
        End Sub

        <Fact>
        Public Sub VerantwoordelijkeVanKlantwerkprogrammaEnBBFilter()
            Dim v As New Venster("ClientWorkProgramsWindow",
                "CREATE TABLE tblGeleideAccControleVerantwoordelijken (WPID INT, PersoonID INT, Type TEXT, InstructieID INT DEFAULT 0)",
                "INSERT INTO tblGeleideAccControleVerantwoordelijken VALUES (10,3,'Uitvoerder',7)",
                "CREATE TABLE tblRubrieken (SubRubriekID TEXT, BBLeadSheetJN INT)", "INSERT INTO tblRubrieken VALUES ('A',0),('B',1)",
                "CREATE TABLE bb_bridge (CompanyID INT, BridgeCode TEXT)", "INSERT INTO bb_bridge VALUES (1,'X'),(2,'Y')",
                "CREATE TABLE bb_LeadsheetSubCodes (LeadsheetCode TEXT, SubCode TEXT)", "INSERT INTO bb_LeadsheetSubCodes VALUES ('B','Y')")
            v.Roep("UitvoerenQueryVerantwoordelijkeToevoegen", 10, 3, "Uitvoerder")
            v.Roep("UitvoerenQueryVerantwoordelijkeVerwijderen", 10, 3, "Controleur")
            Assert.Equal(2, v.Waarden("SELECT * FROM tblGeleideAccControleVerantwoordelijken").Length)
            v.Roep("UitvoerenQueryVerantwoordelijkeVerwijderen", 10, 3, "Uitvoerder")
            Assert.Equal({"10|3|Uitvoerder|7"}, v.Waarden("SELECT * FROM tblGeleideAccControleVerantwoordelijken"))
            ' Alleen een BB-instructie valt weg, en alleen bij een klant met BB-codes waarvan geen enkele bij de leadsheet hoort.
            Assert.Equal({False, True, False, False}, {"A|1", "B|1", "B|2", "B|3"}.Select(Function(s) CBool(v.Roep("bApplyBBLeadsheetFilterJN", s.Split("|"c)(0), CInt(s.Split("|"c)(1))))).ToArray())
        End Sub

        <Fact>
        Public Sub SelectiesVolgenDeVerantwoordelijkheidsstatus()
            Dim opties = {"chkAlles", "chkUitvoerderIkke", "chkUitvoerderAnder", "chkControleurIkke", "chkControleurAnder", "chkAfwikkelaarIkke", "chkAfwikkelaarAnder"}
            For Each status As String In {"CT", "AW"}
                Dim v As New Venster("SelectiesWindow")
                v("priv_GebruikerStatus") = status
                v("bBeheerder") = True
                For Each o As String In opties
                    v("_" & o).IsEnabled = True
                Next
                v.Roep("ConfigureerVensterOpBasisVanStatus")
                Assert.True(v(If(status = "CT", "_chkControleurIkke", "_chkAfwikkelaarIkke")).IsChecked)
                Assert.Equal(If(status = "CT", "0111000", "0111110"), String.Concat(opties.Select(Function(o) If(v("_" & o).IsEnabled, "1", "0"))))
            Next
        End Sub

        <Fact>
        Public Sub SelectieOpUitvoerderToontAlleenDieUitvoerder()
            Dim v As New Venster("SelectiesWindow",
                "CREATE TABLE tblGeleideAccControle (ID INT, Jaar INT, RelatieID INT)", "INSERT INTO tblGeleideAccControle VALUES (1,2024,7),(2,2024,8)",
                "CREATE TABLE tblNAW (RelatieID INT, Zoekcode TEXT, BedrijfsNaam TEXT)", "INSERT INTO tblNAW VALUES (7,'KL7','Jansen'),(8,'KL8','Bos')",
                "CREATE TABLE tblGeleideAccContrRubrieken (ID INT, UitvoerAfgerond INT, ControleAfgerond INT, Afgerond INT)", "INSERT INTO tblGeleideAccContrRubrieken VALUES (1,0,0,0),(2,0,0,0)",
                "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsId TEXT)", "INSERT INTO tblPersoneelEigen VALUES (3,'JB'),(4,'JBO')",
                "CREATE TABLE tblGeleideAccControleVerantwoordelijken (WPID INT, PersoonID INT, Type TEXT)", "INSERT INTO tblGeleideAccControleVerantwoordelijken VALUES (1,3,'Uitvoerder'),(2,4,'Uitvoerder')")
            v("_chkWPalles").IsChecked = True
            v("_chkUitvoerderIkke").IsChecked = True
            v.W.Resources("GroupSourceWPlijst") = Activator.CreateInstance(Type.GetType("System.Windows.Data.CollectionViewSource, PresentationFramework"))
            Dim ik = GetType(Global.EvvoZa.App).GetProperty("PersoneelsID")
            Dim vorige = ik.GetValue(Nothing)
            ik.SetValue(Nothing, "JB")
            Try
                v.Roep("VulWPLijst_Tab1")
            Finally
                ik.SetValue(Nothing, vorige)
            End Try
            Dim wps As DataTable = CType(v("PMdtWPs"), DataTable)
            Assert.Equal({"1"}, wps.DefaultView.Cast(Of DataRowView).Select(Function(r) r("WPID").ToString).ToArray())
        End Sub

        <Fact>
        Public Sub GeimporteerdeRubriekteksten()
            Dim f As New Global.EvvoZa.ClsFuncties
            Assert.Equal("De cliënt beëindigt 1", f.AP_ASCIIconversie("De client beindigt@1"))
            Assert.Equal("a@b", f.AP_ASCIIconversie("a@b", False))
            Assert.Equal("volgt:" & Environment.NewLine & "a) x", f.AP_OpsommingCarrierReturn("volgt:a) x"))
        End Sub

        <Fact>
        Public Sub DocumentBijSubrubriekInDeWerkpapieren()
            Dim v As New Venster("AuditPlanWindow",
                "CREATE TABLE bb_balance (CompanyID INT, Year INT, Period INT)", "INSERT INTO bb_balance VALUES (7,2024,3),(7,2024,5),(7,2023,12),(8,2024,9)",
                "CREATE TABLE tblDocs (Doc_id INT, Naam TEXT, Pad TEXT, Ond TEXT, Ref TEXT, Opm TEXT, DatumImport TEXT, Registrant INT, DigiRecordDocumentID TEXT)",
                "INSERT INTO tblDocs VALUES (5,'Kas.pdf','KL7','Kastelling','','','2024-02-01',3,NULL),(6,'Bank.pdf','KL7','Bank','','','2024-02-02',3,'d1')",
                "CREATE TABLE tblPersoneelEigen (PersoonID INT, PersoneelsId TEXT)", "INSERT INTO tblPersoneelEigen VALUES (3,'JB')",
                "CREATE TABLE bb_leadsheet_documents (doc_id INT, CompanyID INT, ReportingCode TEXT, RubriekSjabloon TEXT, RBE TEXT, Period INT, Year INT)")
            v.KenTabel("bb_leadsheet_documents", "doc_id:int", "CompanyID:int", "ReportingCode:nvarchar", "RubriekSjabloon:nvarchar", "RBE:nvarchar", "Period:int", "Year:int")
            Dim dossier As New Global.EvvoZa.ClsDigitaalDossier
            Assert.True(dossier.Registreren_in_bb_leadsheet_documents(v.Db, 5, 7, "L1", "S", 2024) And dossier.Registreren_in_bb_leadsheet_documents(v.Db, 6, 7, "L2", "S", 2024))
            v("pub_iRelatieID") = 7 : v("pub_iSelectieJaar") = 2024
            v.Roep("Vul_lvwDocs", "L1", "S")
            Dim lijst As DataView = CType(v("_lvwDocumentatie").DataContext, DataView)
            Assert.Equal({"5|File|Kas.pdf|JB|L1|S|5"}, lijst.Cast(Of DataRowView).Select(Function(r) String.Join("|", {r("ID"), r("RegistratieType"), r("Bestandsnaam"), r("Door"), r("LeadSheetCode"), r("RubriekSjabloon"), r("Periode")})).ToArray())
            Assert.Equal("1 bestand in getoonde subrubriek", v("_txtDocumentatieInfo").Text)
        End Sub

        <Fact>
        Public Sub WerkprogrammaSjabloonNaarKlantZonderDubbeleInstructies()
            Dim v As New Venster("InstructiesNaarKlantenreeksWindow",
                "CREATE TABLE tblGeleideAccControle (ID INT, Jaar INT, RelatieID INT)", "INSERT INTO tblGeleideAccControle VALUES (40,2024,7)",
                "CREATE TABLE tblWerkprogramma (Code TEXT, Rubriek INT)", "INSERT INTO tblWerkprogramma VALUES ('WP1',1),('WP1',2),('WP2',3)",
                "CREATE TABLE tblRubrieken (ID INT, RubriekSjabloon TEXT, RubriekID TEXT, RubriekOmschrijving TEXT, SubRubriekID TEXT, SubRubriekOmschrijving TEXT, SubSubRubriekID TEXT, SubSubOmschrijving TEXT)",
                "INSERT INTO tblRubrieken VALUES (1,'S','R1','Rubriek',' L1 ','Lead','I1','Cliënt''s dossier'),(2,'S','R1','Rubriek','L1','Lead','I2','Tweede'),(3,'S','R2','Ander','L2','Lead','I3','Derde')",
                "CREATE TABLE tblGeleideAccContrRubrieken (IDRubr INTEGER PRIMARY KEY, ID INT, RubriekID INT, Instructie TEXT, HoofdRubriekId TEXT, SubRubriekId TEXT, SubSubRubriekId TEXT, HoofdRubriekOmschrijving TEXT, SubRubriekOmschrijving TEXT, SubSubRubriekOmschrijving TEXT, RubriekSjabloon TEXT)",
                "INSERT INTO tblGeleideAccContrRubrieken (ID, RubriekID) VALUES (40,2)")
            v.Roep("SjabloonToevoegenAanAuditPlan", "WP1", 7, "KL7", 2024)
            Assert.Equal({"2|||", "1|Cliënt's dossier|L1|I1"}, v.Waarden("SELECT RubriekID, Instructie, SubRubriekId, SubSubRubriekId FROM tblGeleideAccContrRubrieken WHERE ID=40 ORDER BY IDRubr"))
            Assert.Contains("Er is/zijn 1 instructie(s) toegevoegd aan het werkprogramma van KL7. Er is/zijn 1 instructie(s) aangetroffen", CStr(v("sResultaatText")))
        End Sub

        <Fact>
        Public Sub WekkerdatumOpslaanEnHerstellen()
            Dim v As New Venster("AuditPlanWindow", "CREATE TABLE tblGeleideAccContrRubrieken (IDRubr INT, UitgevoerdDeadline TEXT)", "INSERT INTO tblGeleideAccContrRubrieken VALUES (9,'2024-05-01'),(8,'2024-05-01')")
            v.KenTabel("tblGeleideAccContrRubrieken", "UitgevoerdDeadline:datetime", "IDRubr:int")
            Dim knoppen = {v("_cmdBevestigDeadlineUitgevoerd"), v("_cmdResetDeadlineUitgevoerd")}
            knoppen(0).IsEnabled = True : knoppen(1).IsEnabled = True
            Dim dt As New DataTable
            dt.Columns.Add("IDRubr", GetType(Integer)) : dt.Columns.Add("UitgevoerdDeadline", GetType(Date))
            dt.Rows.Add(9, #5/1/2024#) : dt.AcceptChanges()
            dt.Rows(0)("UitgevoerdDeadline") = DBNull.Value
            v.Roep("OpslaanDeadlines", dt, "tblGeleideAccContrRubrieken", "IDRubr", "UitgevoerdDeadline", knoppen(0), knoppen(1))
            Assert.Equal({"9|", "8|2024-05-01"}, v.Waarden("SELECT IDRubr, UitgevoerdDeadline FROM tblGeleideAccContrRubrieken"))
            Assert.False(knoppen(0).IsEnabled Or knoppen(1).IsEnabled)
            dt.AcceptChanges()
            dt.Rows(0)("UitgevoerdDeadline") = #6/15/2024#
            v.Roep("ResetDeadlines", dt, "UitgevoerdDeadline", knoppen(0), knoppen(1))
            Assert.Equal(DBNull.Value, dt.Rows(0)("UitgevoerdDeadline"))
        End Sub

        <Fact>
        Public Sub GeexporteerdWordtHersteldNietVerminkt()
            Dim f As New Global.EvvoZa.ClsFuncties
            Assert.Equal({"Gegevens geëxporteerd", "Gegevens geëxporteerd", "Gegevens geëxporteerd"},
                         {"Gegevens gexporteerd", "Gegevens geexporteerd", "Gegevens geëxporteerd"}.Select(Function(t) f.AP_ASCIIconversie(t)).ToArray())
        End Sub

        <Fact>
        Public Sub OpgeslagenWekkerdatumBlijftBijHerstellen()
            Dim v As New Venster("AuditPlanWindow", "CREATE TABLE tblGeleideAccContrRubrieken (IDRubr INT, UitgevoerdDeadline TEXT, GecontroleerdDeadline TEXT)", "INSERT INTO tblGeleideAccContrRubrieken VALUES (9,'2024-05-01','2024-05-02')")
            v.KenTabel("tblGeleideAccContrRubrieken", "UitgevoerdDeadline:datetime", "GecontroleerdDeadline:datetime", "IDRubr:int")
            Dim knoppen = {v("_cmdBevestigDeadlineUitgevoerd"), v("_cmdResetDeadlineUitgevoerd"), v("_cmdBevestigDeadlineGecontroleerd"), v("_cmdResetDeadlineGecontroleerd")}
            Dim dt As New DataTable
            dt.Columns.Add("IDRubr", GetType(Integer)) : dt.Columns.Add("UitgevoerdDeadline", GetType(Date)) : dt.Columns.Add("GecontroleerdDeadline", GetType(Date))
            dt.Rows.Add(9, #5/1/2024#, #5/2/2024#) : dt.AcceptChanges()
            dt.Rows(0)("UitgevoerdDeadline") = #6/1/2024#
            dt.Rows(0)("GecontroleerdDeadline") = #6/2/2024#
            v.Roep("OpslaanDeadlines", dt, "tblGeleideAccContrRubrieken", "IDRubr", "UitgevoerdDeadline", knoppen(0), knoppen(1))
            ' Herstellen geeft de opgeslagen datum terug; de niet opgeslagen wijziging van de controle blijft herstelbaar.
            v.Roep("ResetDeadlines", dt, "UitgevoerdDeadline", knoppen(0), knoppen(1))
            v.Roep("ResetDeadlines", dt, "GecontroleerdDeadline", knoppen(2), knoppen(3))
            Assert.Equal({#6/1/2024#, #5/2/2024#}, {CDate(dt.Rows(0)("UitgevoerdDeadline")), CDate(dt.Rows(0)("GecontroleerdDeadline"))})
        End Sub

        <Fact>
        Public Sub MislukteAfrondingToontGeenUitvoerder()
            Dim v As New Venster("AuditPlanWindow", "CREATE TABLE tblGeleideAccControle (ID INT)", "INSERT INTO tblGeleideAccControle VALUES (40)",
                "CREATE TABLE tblGeleideAccContrRubrieken (ID INT, IDRubr INT, UitvoerAfgerond INT, ControleAfgerond INT, Afgerond INT, UitgevoerdDoor INT, UitgevoerdOp TEXT)",
                "INSERT INTO tblGeleideAccContrRubrieken VALUES (40,9,0,0,0,NULL,NULL)",
                "CREATE TRIGGER vergrendeld BEFORE UPDATE ON tblGeleideAccContrRubrieken BEGIN SELECT RAISE(ABORT, 'instructie is vergrendeld'); END")
            v.KenTabel("tblGeleideAccContrRubrieken", "UitvoerAfgerond:bit", "UitgevoerdDoor:int", "UitgevoerdOp:datetime", "IDRubr:int")
            Dim chk = v("_chkUitvoeringAfgerond")
            chk.IsChecked = True ' zoals na de klik van de gebruiker
            v.Roep("OpslaanAfronding", 1, 9L, "UitvoerAfgerond", True, "UitgevoerdDoor", "UitgevoerdOp", "Uitgevoerd", v("_txtUitvoeringDoor"), v("_txtUitvoeringsDatum"), #6/1/2024#, chk, Activator.CreateInstance(Type.GetType("System.Windows.Controls.TreeViewItem, PresentationFramework")))
            Assert.Equal({"9|0|"}, v.Waarden("SELECT IDRubr, UitvoerAfgerond, UitgevoerdDoor FROM tblGeleideAccContrRubrieken"))
            Assert.False(chk.IsChecked)
            Assert.True(String.IsNullOrEmpty(v("_txtUitvoeringDoor").Text) And String.IsNullOrEmpty(v("_txtUitvoeringsDatum").Text))
        End Sub

        <Fact>
        Public Sub GewijzigdeDocumentopmerkingenWordenAllemaalOpgeslagen()
            Dim v As New Venster("AuditPlanWindow", "CREATE TABLE tblDocs (Doc_id INT, Opm TEXT)", "INSERT INTO tblDocs VALUES (5,'oud'),(6,'oud'),(7,'oud')")
            v.KenTabel("tblDocs", "Opm:nvarchar", "Doc_id:int")
            v("PMFuncties") = New Global.BRANODEX.Functies
            Dim dt As New DataTable
            dt.Columns.Add("ID", GetType(Long)) : dt.Columns.Add("Opmerkingen")
            dt.Rows.Add(5, "oud") : dt.Rows.Add(6, "oud") : dt.Rows.Add(7, "oud") : dt.AcceptChanges()
            dt.Rows(0)("Opmerkingen") = "" : dt.Rows(1)("Opmerkingen") = "nieuw"
            v("priv_PMdtDocumenten") = dt
            v.Roep("lvwDocumentatie_MouseLeave", Nothing, Nothing)
            Assert.Equal({"5|", "6|nieuw", "7|oud"}, v.Waarden("SELECT Doc_id, Opm FROM tblDocs ORDER BY Doc_id"))
        End Sub

        <Fact>
        Public Sub KopierenGaatDoorNaKlantZonderJaar()
            Dim v As New Venster("ClientWorkProgramsWindow",
                "CREATE TABLE tblGeleideAccControle (ID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT)", "INSERT INTO tblGeleideAccControle VALUES (40,2,2024)",
                "CREATE TABLE Klanten (RelatieID INT, Vervallen INT)", "INSERT INTO Klanten VALUES (1,0),(2,0)",
                "CREATE TABLE tblGeleideAccContrRubrieken (IDRubr INTEGER PRIMARY KEY, ID INT, RubriekID INT, Instructie TEXT, HoofdRubriekId TEXT, SubRubriekId TEXT, SubSubRubriekId TEXT, HoofdRubriekOmschrijving TEXT, SubRubriekOmschrijving TEXT, SubSubRubriekOmschrijving TEXT, RubriekSjabloon TEXT)",
                "INSERT INTO tblGeleideAccContrRubrieken VALUES (9,40,1,'Kas tellen','R1','L1','I1','Rubriek','Lead','Kas','S')",
                "CREATE TABLE tblGeleideAccControleVerantwoordelijken (WPID INT, InstructieID INT DEFAULT 0, PersoonID INT, Type TEXT)")
            v("_secondaryDatabase") = New DataBase(v.Db.ToString())
            v("_PopupKopierenAlleKlantenWPs") = Activator.CreateInstance(Type.GetType("System.Windows.Controls.Primitives.Popup, PresentationFramework"))
            Dim klanten As New DataTable
            For Each kolom As String In {"RelatieID", "BedrijfsNaam", "JaarPlus1", "JaarNu", "JaarMin1", "JaarMin2", "JaarMin3"}
                klanten.Columns.Add(kolom)
            Next
            klanten.Columns.Add("Aangevinkt", GetType(Boolean))
            klanten.Rows.Add(1, "Zonder jaar", "", "", "", "", "", True) : klanten.Rows.Add(2, "Met jaar", "", "2024", "", "", "", True)
            v("PMdtMain") = klanten
            Dim naarJaar = Activator.CreateInstance(Type.GetType("System.Windows.Controls.ComboBoxItem, PresentationFramework"))
            naarJaar.Content = "2025"
            v("_cmbKopieerAlleJarenNaar").Items.Add(naarJaar) : v("_cmbKopieerAlleJarenNaar").SelectedIndex = 0
            v.Roep("cmdBevestigenAlleJarenKopieren_Click", Nothing, Nothing)
            Assert.Equal({"2|2024", "2|2025"}, v.Waarden("SELECT RelatieID, Jaar FROM tblGeleideAccControle ORDER BY Jaar"))
            Assert.Equal({"Kas tellen|I1", "Kas tellen|I1"}, v.Waarden("SELECT Instructie, SubSubRubriekId FROM tblGeleideAccContrRubrieken"))
        End Sub

        <Fact>
        Public Sub VerantwoordelijkeVanEenInstructieWordtOokProgrammaverantwoordelijke()
            Dim v As New Venster("ClientWorkProgramsWindow",
                "CREATE TABLE tblGeleideAccControle (ID INT, Jaar INT, RelatieID INT)", "INSERT INTO tblGeleideAccControle VALUES (10,2024,7)",
                "CREATE TABLE tblGeleideAccControleVerantwoordelijken (WPID INT, PersoonID INT, Type TEXT, InstructieID INT DEFAULT 0)",
                "INSERT INTO tblGeleideAccControleVerantwoordelijken VALUES (10,3,'Uitvoerder',7)")
            v("_PopupWPVerantwoordelijkenToevoegen") = Activator.CreateInstance(Type.GetType("System.Windows.Controls.Primitives.Popup, PresentationFramework"))
            Dim klanten As New DataTable
            klanten.Columns.Add("Aangevinkt", GetType(Boolean)) : klanten.Columns.Add("RelatieID") : klanten.Columns.Add("BedrijfsNaam")
            klanten.Rows.Add(True, 7, "Klant")
            v("PMdtMain") = klanten
            For Each keuze As String In {"_cmbJarenWPVerantwoordelijkenVerwijderen|Jaar|2024", "_cmbNieuweWPVerantwoordelijkenToevoegen|PersoonID|3"}
                Dim deel() As String = keuze.Split("|"c)
                Dim dt As New DataTable
                dt.Columns.Add(deel(1)) : dt.Rows.Add(deel(2))
                v(deel(0)).Items.Add(dt.DefaultView(0)) : v(deel(0)).SelectedIndex = 0
            Next
            v("_optUitvoerders").IsChecked = True
            v.Roep("VerantwoordelijkeAanMultipleKlantenToevoegen")
            Assert.Equal({"10|3|Uitvoerder|0", "10|3|Uitvoerder|7"}, v.Waarden("SELECT * FROM tblGeleideAccControleVerantwoordelijken ORDER BY InstructieID"))
        End Sub

        <Fact>
        Public Sub AfwikkellijstAantalEnHeropenen()
            Dim v As New Venster("AnnualSettlementFormsControl")
            Assert.Equal({3, 0, 0}, {v.Roep("WijzigAantal", "+", 2), v.Roep("WijzigAantal", "-", 1), v.Roep("WijzigAantal", "-", 0)}.Cast(Of Integer).ToArray())
            Dim dt As New DataTable
            dt.Columns.Add("DatumGereed", GetType(Date))
            dt.Rows.Add(DBNull.Value) : dt.Rows.Add(Date.Today.AddDays(-64))
            Assert.True(CBool(v.Roep("CheckDeblokkadeMogelijkJN", dt.Rows(0))) And CBool(v.Roep("CheckDeblokkadeMogelijkJN", dt.Rows(1))))
        End Sub

        <Fact>
        Public Sub RapportenTonenDeGegevensVanHunDataset()
            For Each rapport As String In {"rptRubrieken|tblRubrieken|SubSubOmschrijving", "rptWerkprogrammas|tblWerkprogramma|SubSubOmschrijving", "rptInstructies|tblWerkprogramma|SubSubOmschrijving",
                                           "rptCheckList|tblWerkprogramma|SubSubOmschrijving", "rptAantekeningen_NoGroup|tblAantekeningen|Aantekening", "rptAantekeningen_InstructieGroup|tblAantekeningen|Aantekening"}
                Dim deel() As String = rapport.Split("|"c)
                Dim dt As New DataTable(deel(1))
                dt.Columns.Add(deel(2)) : dt.Rows.Add("Kas tellen")
                Dim report As New LocalReport()
                report.LoadReportDefinition(GetType(Global.EvvoZa.App).Assembly.GetManifestResourceStream("EvvoZa." & deel(0) & ".rdlc"))
                report.DataSources.Add(New ReportDataSource("dsRubrieken_" & deel(1), dt.DefaultView))
                report.SetParameters({"Titel", "Aanmaakdatum", "UserID", "CriteriaString", "ParamLanguage"}.Select(Function(p) New ReportParameter(p, p & "!")))
                Dim tekst As String = PdfTekst(report.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                Assert.Contains("Kas tellen", tekst)
                Assert.Contains("Titel: Titel!", tekst)
            Next
        End Sub

        <Fact>
        Public Sub OnderhoudRuimtLegeAfwikkelgegevensOp()
            Dim v As New Venster("clsOnderhoud", "CREATE TABLE tblGeleideJR (ID INT, RelatieID INT)", "INSERT INTO tblGeleideJR VALUES (1,7),(2,NULL)",
                "CREATE TABLE tblGeleideJRData (ID INT, GeleideJRID INT, JN INT, NVT INT, Opmerkingen TEXT, DocID INT, DatumDeadline TEXT, DatumGereed TEXT)",
                "INSERT INTO tblGeleideJRData VALUES (1,2,1,1,'x',NULL,NULL,NULL),(2,1,NULL,0,'',0,NULL,NULL),(3,1,NULL,0,'let op',NULL,NULL,NULL),(4,1,NULL,NULL,'',NULL,NULL,NULL)",
                "CREATE TABLE tblGeleideJRFormulierenInhoud (ID INT, VolgordeNr INT)", "INSERT INTO tblGeleideJRFormulierenInhoud VALUES (1,NULL),(2,5)")
            v.Roep("WeggooienVervuiling_tbv_APJaarafwikkelingsRapportagesNieuweStijl_v10", v.Db)
            Assert.Equal({"1"}, v.Waarden("SELECT ID FROM tblGeleideJR"))
            Assert.Equal({"3|1", "4|"}, v.Waarden("SELECT ID, NVT FROM tblGeleideJRData ORDER BY ID"))
            Assert.Equal({"2"}, v.Waarden("SELECT ID FROM tblGeleideJRFormulierenInhoud"))
        End Sub

        <Fact>
        Public Sub SchemaOnderhoudGeeftAlleenDeLegeInstructieEenCode()
            Dim v As New Venster("clsOnderhoud",
                "CREATE TABLE tblGeleideAccContrRubrieken (IDRubr INTEGER PRIMARY KEY, ID INT, RubriekID INT, Instructie TEXT, HoofdRubriekId TEXT, SubRubriekId TEXT, SubSubRubriekId TEXT, HoofdRubriekOmschrijving TEXT, SubRubriekOmschrijving TEXT, RubriekSjabloon TEXT)",
                "INSERT INTO tblGeleideAccContrRubrieken VALUES (1,40,1,'Kas tellen','R1','L1','I1','Rubriek','Lead','S'),(2,40,2,'Bank','R1','L1',NULL,'Rubriek','Lead','S')")
            ' The run stores its once-a-day date in the user settings: it gets a settings file of its own.
            Dim instellingen = GetType(BRANODEX.Configuration.ConfigService).GetField("_userSettings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim xml As Type = instellingen.FieldType.Assembly.GetType("BRANODEX.Configuration.XmlConfiguration.XmlConfigurationSettingAccessor")
            Dim bestand As String = IO.Path.Combine(IO.Path.GetTempPath(), "ap" & Guid.NewGuid.ToString("N") & ".xml")
            xml.GetMethod("CreateNew").Invoke(Nothing, {bestand})
            Dim vorige = instellingen.GetValue(BRANODEX.Configuration.ConfigService.Current)
            instellingen.SetValue(BRANODEX.Configuration.ConfigService.Current, xml.GetMethod("GetInstance").Invoke(Nothing, {bestand}))
            Try
                v.Roep("OpschonenRubriekenSchema", v.Db, New DataBase(v.Db.ConnectionString), "tblGeleideAccContrRubrieken")
            Finally
                instellingen.SetValue(BRANODEX.Configuration.ConfigService.Current, vorige)
            End Try
            Assert.Equal({"1|I1", "2|Alg.01"}, v.Waarden("SELECT IDRubr, SubSubRubriekId FROM tblGeleideAccContrRubrieken ORDER BY IDRubr"))
        End Sub

        ''' <summary>
        ''' Rubric maintenance's view names the maintenance menu item and the display and search option buttons its
        ''' handlers are for, and wires them: its Connect (the markup compiler's) sets each and adds its Click handler.
        ''' </summary>
        <Fact>
        Public Sub RubriekenbeheerToontOnderhoudsmenuEnOptieknoppen()
            Dim connect = GetType(Global.EvvoZa.RubriekenBeheerWindow).GetMethod("System_Windows_Markup_IComponentConnector_Connect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
            Dim il As Byte() = connect.GetMethodBody().GetILAsByteArray()
            Dim genoemd As New HashSet(Of String)
            For i As Integer = 0 To il.Length - 5
                If il(i) = &H28 OrElse il(i) = &H6F OrElse (il(i) = &H6 AndAlso i > 0 AndAlso il(i - 1) = &HFE) Then ' call, callvirt, ldftn
                    Try
                        genoemd.Add(connect.Module.ResolveMethod(BitConverter.ToInt32(il, i + 1)).Name)
                    Catch ex As Exception ' no method token here, or a member the stand-in lacks
                    End Try
                End If
            Next

            For Each knop As String In {"mnuOnderhoud", "optToonHeleBoom", "optToonEnkelInstructies", "optRubriek", "optInstructieID", "optLeadsheet", "optOmschrijving"}
                Assert.Contains("set_" & knop, genoemd)
                Assert.Contains(knop & "_Click", genoemd)
            Next
        End Sub

    End Class

End Namespace
