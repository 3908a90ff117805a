' Upgrades the year-end reporting database schema through the passed connection and then seeds the
' new tables. Every statement goes through the same connection's ExecSQL, one after another, so
' later statements can rely on the columns and tables that earlier ones created. The method adds
' columns to the existing task, approval and report tables and inserts the task catalogue. It then
' creates the form, form-content and per-task data tables, with foreign keys that tie them
' together. Last, two conversion routines fill the content and data tables, each only while its
' table is still empty.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Data.Odbc
Imports PM.SharedFunctions
Imports PM.FrameworkConversions
Imports System.Runtime.InteropServices
Imports EvvoZa.PMStuctures
Imports EvvoZa.SharedComponents
Imports EvvoZa.DigiRecord
Imports EvvoZa.Forms
Imports PM.SharedQuestionaire


Partial Public Class clsOnderhoud

    ''' <summary>
    ''' The caller supplies the open connection, and all work runs on it. The method has two phases:
    ''' schema changes inside the existence guard, and the two conversion calls at the end, which
    ''' run on every call. The Imports above bring in UI, ODBC and interop namespaces, but this
    ''' method itself only calls members of the connection object and PMmisc.
    ''' </summary>
    Public Sub AanpassenDataBase_tbv_APJaarafwikkelingsRapportagesNieuweStijl_v10(ByVal PMdbConnClone1 As BRANODEX.DataBase)

        ' strSQL is reused for each statement in turn. Each ExecSQL call runs whatever it holds at
        ' that moment, so every statement must be fully built before the call that follows it.
        Dim strSQL As String = ""
        ' RapportageString only collects error text for the message box after tblGeleideJRData is
        ' created. It starts empty so the concatenation there yields just the error text.
        Dim RapportageString As String = ""

        ' tblGeleideJRData is the guard, and it is created in Deel 5, near the end of this block.
        ' Once that table exists, every later call skips all the ALTER, INSERT and CREATE
        ' statements below and goes straight to the conversion checks at the bottom.
        If PMdbConnClone1.TableExists("tblGeleideJRData") = False Then

            '==========================================
            'Deel 1 - tblGeleideJRWerkzaamheden updaten
            '==========================================

            'Velden toevoegen aan tblGeleideJRWerkzaamheden
            '----------------------------------------------
            strSQL = " ALTER TABLE tblGeleideJRWerkzaamheden ADD [OorspronkelijkVeld] [nvarchar](255) NULL"
            ' OorspronkelijkVeld must exist before the Deel 3 inserts run, because every one of
            ' those INSERT statements names this column. If it were not added first, those batches
            ' would refer to an unknown column.
            PMdbConnClone1.ExecSQL(strSQL)

            ' EigenTekst is added as nullable, so the existing task rows and the rows inserted in
            ' Deel 3 (which do not supply it) hold NULL here. tblGeleideJRFormulierenInhoud gets
            ' its own EigenTekst column later.
            strSQL = " ALTER TABLE tblGeleideJRWerkzaamheden ADD [EigenTekst] [nvarchar](255) NULL"
            PMdbConnClone1.ExecSQL(strSQL)

            'Veld toevoegen aan tblGeleideAccControle
            '------------------------------------------
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [AccordeerDatum] [datetime] NULL"
            ' Adding a nullable datetime column leaves every existing approval row with NULL in
            ' AccordeerDatum. No default is set, so rows inserted later also stay NULL unless a
            ' date is written.
            PMdbConnClone1.ExecSQL(strSQL)

            '=========================================================================================================
            'Deel 2 - tblGeleideJR aanpassen en velden toevoegen om een veld toe te voegen voor CP koppeling in de query
            '=========================================================================================================
            strSQL = " ALTER TABLE dbo.tblGeleideJR ADD [AccordeerDatum] [datetime] NULL"
            ' tblGeleideJR gets the same nullable AccordeerDatum column, so existing report rows
            ' start with NULL there as well.
            PMdbConnClone1.ExecSQL(strSQL)

            ' CPID is a plain nullable int with no foreign key, so any integer or NULL is
            ' accepted. Existing rows start with NULL.
            strSQL = " ALTER TABLE dbo.tblGeleideJR ADD [CPID] [Int] NULL"
            PMdbConnClone1.ExecSQL(strSQL)

            '========================================================================
            'Deel 3 - Nieuwe werkzaamheden toevoegen aan tblGeleideJRWerkzaamheden
            '========================================================================

            'Nieuwe waarden toevoegen aan tblGeleideJRWerkzaamheden
            '------------------------------------------------------
            strSQL = " BEGIN " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('OverallDatumGereed', 'Overall') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Planning', 'Planning') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Jaarr', 'Jaarrekening') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('IB', 'IB') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VPB', 'VPB') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ContrGB', 'Controle GB') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Aandeelhouders', 'Aandeelhouders') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Pubs', 'Pubs') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Dividend', 'Dividend') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplOB', 'Suppleties OB') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplLB', 'Suppleties LB') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplIB', 'Suppleties IB') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplVPB', 'Suppleties VPB') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('InvoerenCoderenKolommenBalans', 'Invoeren coderen kolommenbalans') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ControlerenBrugstatenAansluitingenOmschrijvingen', 'Controleren brugstaten en aansluitingen') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('NalezenAansluitingenOmschrijvingen', 'Nalezen aansluitingen') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('CorrigerenInConcept', 'Corrigeren in concept') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('FiscaleJuridischeReview', 'Fiscale juridische review') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DossierReview', 'Dossier review') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RapportConceptUitbrengen', 'Concept rapport uitbrengen') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ConceptRapportBesproken', 'Concept rapport bespreken') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('CorrigerenNavBespreking', 'Corrigeren nav bespreking') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('CorrigerenInDefinitiefRapport', 'Corrigeren in definitief rapport') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RapportDefinitief', 'Rapport definitief') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('NotulenVaststellenJaarrekening', 'Notulen vaststellen jaarrekening') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ControlerenCorrecties', 'Controleren correcties') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AkkoordAccountantMetCorrectie', 'Akkoord accountant met correctie') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AkkoordAccountantMetCorrectieAfwerking', 'Akkoord accountant met correctie - afwerking') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('MeelezenDefinitiefRapport', 'Meelezen definitief rapport') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RapportDefinitiefUitAfwerking', 'Rapport definitief uit - afwerking') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AardOpdracht', 'Aard opdracht') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ProblemenBijUitvoerenOpdracht', 'Problemen bij uitvoeren opdracht') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ProblemenBijPresentatie', 'Problemen bij presentatie') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ContinuiteitsProblemen', 'Continuïteitsproblemen') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ProblemenBijVerklaring', 'Problemen bij verklaring') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TweedeLezingNodig', 'Tweede lezing noodzakelijk') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TweedeLezingPlaatsgevonden', 'Tweede lezing plaatsgevonden') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VerschillenVanMening', 'Verschillen van mening') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('GeenContineringVolgendJaar', 'Geen continuering volgend jaar') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PlanVanAanpakGeparafeerd', 'Plan van aanpak geparafeerd') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PermanentDossierBijgewerkt', 'Permanent dossier bijgewerkt') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WerkzaamhedenUitgevoerd', 'Werkzaamheden uitgevoerd') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WerkzaamhedenVastgelegd', 'Werkzaamheden vastgelegd') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WerkzaamhedenBeoordeeld', 'Werkzaamheden beoordeeld') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AlleProblemenOpgelost', 'Alle problemen opgelost') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DoelstellingBereikt', 'Doelstelling bereikt') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BevindingenGeevalueerd', 'Bevindingen geëvalueerd') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('OnderzoekBalansdatum', 'Onderzoek balans') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AccountantsoordeelIsOnderbouwd', 'Accountantsoordeel is onderbouwd') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AantekeningenOvergebracht', 'Aantekeningen overgebracht') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DossiersAfgewerkt', 'Dossiers afgewerkt') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenClientConcept', 'Exemplaren cliënt concept') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenClientDefinitief', 'Exemplaren cliënt definitief') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenBankConcept', 'Exemplaren bank concept') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenBankDefinitief', 'Exemplaren bank definitief') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenVrijOnderwerp', 'Exemplaren vrij onderwerp') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenVrijConcept', 'Exemplaren vrij concept') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenVrijDefinitief', 'Exemplaren vrij definitief') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenInternConcept', 'Exemplaren intern concept') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenInternDefinitief', 'Exemplaren intern definitief') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('216VoorAkkoordVennoot', 'Voor akkoord vennoot') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('216VoorAkkoordMedebeoordelaar', 'Voor akkoord medebeoordelaar') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij1', 'Vrij veld 1') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij2', 'Vrij veld 2') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij3', 'Vrij veld 3') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij4', 'Vrij veld 4') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij5', 'Vrij veld 5') " & _
                    "END"
            ' All inserts between BEGIN and END are sent in one ExecSQL call. T-SQL runs them in
            ' order without needing statement separators. Each row supplies only
            ' OorspronkelijkVeld and the display text Werkzaamheid, so EigenTekst stays NULL. No
            ' existence check guards these inserts, unlike the form inserts further down.
            PMdbConnClone1.ExecSQL(strSQL)

            ' A second batch adds more catalogue rows in the same two-column form, sent as its own
            ' ExecSQL call.
            strSQL = " BEGIN " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ClientGetrouwd', 'Cliënt getrouwd') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TestamentOpgesteld', 'Testament opgesteld') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Bedrijfsopvolging', 'Bedrijfsopvolging') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExecuteurAangesteld', 'Executeur aangesteld') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VoorzieningOndernemersrisico', 'Voorziening ondernemersrisico') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ErfbelastingSchenkingAanKinderen', 'Erfbelasting icm schenking aan kinderen') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AOVAfgesloten', 'AOV afgesloten') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PolisGeshopt', 'Geshopt voor polis') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ZiekteverzuimpolisAfgesloten', 'Ziekteverzuimpolis afgesloten') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PremieverhogingBesproken', 'Klant bekend met premieverhoging') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PensioenvoorzieningenGetroffen', 'Pensioenvoorzieningen getroffen') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DoterenFOR', 'Doteren FOR') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DepositogarantiestelselOverschreden', 'Depositogarantiestelsel overschreden') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BVDividenduitkering', 'BV dividenduitkering') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BVDGArekeningcourant', 'BV hoogte rekeningcourant DGA zorgelijk') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VOFWinstverdelingAkkoord', 'VOF winstverdeling akkoord') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ActivalijstMateriëleVasteTallanoAanwezig', 'Alle materiële vaste tallano op activalijst aanwezig') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('OndernemingVerzekerd', 'Onderneming afdoende verzekerd') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BoekhoudingTips', 'Tips voor boekhouding') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TevredenheidVDA', 'Tevredenheid met dienstverlening VDA') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('HuwelijkseVoorwaarden', 'Huwelijkse voorwaarden') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PensioenPolis', 'Pensioenpolis') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AOVPolis', 'AOVpolis') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Testament', 'Testament') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Opdrachtbevestiging', 'Opdrachtbevestiging') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('IdentificatieformulierIngevuld', 'Identificatieformulier ingevuld') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RekeningCourantOvereenkomstDGA', 'Rekening-courant overeenkomst DGA') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ArbeidsOvereenkomstDGA', 'Arbeidsovereenkomst DGA') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ManagementsOvereenkomst', 'Managementsovereenkomst') " & _
                    "INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('MachtigingElectronischVerzendenBelastingen', 'Machtiging electronisch verzenden belastingen') " & _
                    "END"
            ' After this call, the task catalogue holds both batches. Deel 4 depends on that,
            ' because tblGeleideJRFormulierenInhoud.WerkzaamheidID gets a foreign key to the ID
            ' column of tblGeleideJRWerkzaamheden.
            PMdbConnClone1.ExecSQL(strSQL)

            '=======================================================================================
            'Deel 4 - Nieuwe tabellen voor de formulieren en hun inhoud
            '=======================================================================================


            'Nieuwe tabellen toevoegen
            '-------------------------
            strSQL = " CREATE TABLE [dbo].[tblGeleideJRFormulieren]( " & _
                    "[ID] [int] IDENTITY(1,1) NOT NULL, " & _
                    "[FormulierNaam] [nvarchar](255) NULL, " & _
                    "[FormulierOmschrijving] [nvarchar](500) NULL " & _
                    "CONSTRAINT [PK_tblGeleideJRFormulieren] PRIMARY KEY CLUSTERED " & _
	                "( [ID] ASC ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
                    ") ON [PRIMARY]"
            ' IDENTITY(1,1) makes ID start at 1 and rise by 1 per inserted row. The clustered
            ' primary key on ID is what the foreign key from
            ' tblGeleideJRFormulierenInhoud.FormulierID refers to. FormulierOmschrijving allows up
            ' to 500 characters.
            PMdbConnClone1.ExecSQL(strSQL)

            'Nieuwe waarden toevoegen aan tblGeleideJRFormulieren
            '----------------------------------------------------
            strSQL = " IF NOT EXISTS (SELECT FormulierNaam FROM tblGeleideJRFormulieren WHERE FormulierNaam = '216') " & _
                    "INSERT [dbo].tblGeleideJRFormulieren ([FormulierNaam], [FormulierOmschrijving]) VALUES ('216', 'Afwerkingsmemorandum') " & _
                    " "
            ' Each form insert first checks FormulierNaam and runs only if no row with that name
            ' exists yet. On a freshly created table, '216' is inserted first and so would
            ' normally receive ID 1.
            PMdbConnClone1.ExecSQL(strSQL)
            ' Second form, '221'. Inserted right after '216' on an empty table, it would normally
            ' get ID 2.
            strSQL = " IF NOT EXISTS (SELECT FormulierNaam FROM tblGeleideJRFormulieren WHERE FormulierNaam = '221') " & _
                    "INSERT [dbo].tblGeleideJRFormulieren ([FormulierNaam], [FormulierOmschrijving]) VALUES ('221','Rapport begeleidingsformulier')"
            PMdbConnClone1.ExecSQL(strSQL)
            ' Third form, 'Bespreekpunten', which would normally receive ID 3 on a fresh table.
            ' The conversion routine that fills the content table is called later and can link
            ' content rows to these three forms.
            strSQL = " IF NOT EXISTS (SELECT FormulierNaam FROM tblGeleideJRFormulieren WHERE FormulierNaam = 'Bespreekpunten') " & _
                    "INSERT [dbo].tblGeleideJRFormulieren ([FormulierNaam], [FormulierOmschrijving]) VALUES ('Bespreekpunten','Bespreekpunten cliënt')"
            PMdbConnClone1.ExecSQL(strSQL)

            ' Each row in this table links one form (FormulierID) to one task (WerkzaamheidID),
            ' with optional own text. Both link columns are NOT NULL, so a content row cannot
            ' exist without both a form and a task.
            strSQL = " CREATE TABLE [dbo].[tblGeleideJRFormulierenInhoud]( " & _
                    "[ID] [int] IDENTITY(1,1) NOT NULL, " & _
                    "[FormulierID] [Int] Not NULL, " & _
                    "[WerkzaamheidID] [Int] Not NULL, " & _
                    "[EigenTekst] [nvarchar](255) NULL " & _
                    "CONSTRAINT [PK_tblGeleideJRFormulierenInhoud] PRIMARY KEY CLUSTERED " & _
	                "( [ID] ASC ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
                    ") ON [PRIMARY]"
            ' The content table must exist before either foreign key below can be added. Both keys
            ' must be in place before tblGeleideJRData can reference this table.
            PMdbConnClone1.ExecSQL(strSQL)

            ' WITH CHECK makes SQL Server validate existing rows when the constraint is added. The
            ' table was created just above, so no rows are checked now, but every later insert
            ' must name an existing task ID.
            strSQL = " ALTER TABLE [dbo].[tblGeleideJRFormulierenInhoud]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRFormulierenInhoud_tblGeleideJRWerkzaamheden] FOREIGN KEY([WerkzaamheidID]) REFERENCES [dbo].[tblGeleideJRWerkzaamheden]([ID])"
            PMdbConnClone1.ExecSQL(strSQL)

            ' This second foreign key requires FormulierID to match an ID in
            ' tblGeleideJRFormulieren. Content rows can therefore only point at forms such as the
            ' three inserted above.
            strSQL = " ALTER TABLE [dbo].[tblGeleideJRFormulierenInhoud]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRFormulierenInhoud_tblGeleideJRFormulieren] FOREIGN KEY([FormulierID]) REFERENCES [dbo].[tblGeleideJRFormulieren]([ID])"
            PMdbConnClone1.ExecSQL(strSQL)

            '=====================================================================
            'Deel 5 - Nieuwe tabel voor de data per werkzaamheid
            '=====================================================================

            'Nieuwe tabel toevoegen
            '----------------------
            strSQL = " CREATE TABLE [dbo].[tblGeleideJRData]( " & _
                    "[ID] [int] IDENTITY(1,1) NOT NULL, " & _
                    "[GeleideJRID] [Int] Not NULL, " & _
                    "[InhoudID] [Int] Not NULL, " & _
                    "[JN] [bit] NULL, " & _
                    "[NVT] [bit] DEFAULT 0 NOT NULL, " & _
                    "[DatumStart] [datetime] NULL, " & _
                    "[DatumDeadline] [datetime] NULL, " & _
                    "[DatumGereed] [datetime] NULL, " & _
                    "[Budget] [decimal] NULL, " & _
                    "[Aantal] [int] NULL, " & _
                    "[Tekstwaarde] [nvarchar](255) NULL, " & _
                    "[Ondertekening] [int] NULL, " & _
                    "[DocID] [int] NULL, " & _
                    "[Opmerkingen] [ntext] NULL " & _
                    "CONSTRAINT [PK_tblGeleideJRData] PRIMARY KEY CLUSTERED " & _
	                "( [ID] ASC ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
                    ") ON [PRIMARY]"
            ' One row here stores a single task's answer for one report: GeleideJRID points at the
            ' report and InhoudID at the form-content row. NVT is NOT NULL with default 0, so
            ' inserts that leave it out record 0, while JN is nullable. Budget is declared as
            ' decimal without precision or scale, which SQL Server treats as decimal(18,0), so it
            ' holds whole numbers only. Creating this table also satisfies the guard at the top
            ' for later calls.
            PMdbConnClone1.ExecSQL(strSQL)

            ' ErrorCount on the connection is only inspected at this point in the method. The
            ' statements above run without a check of their own.
            If PMdbConnClone1.ErrorCount > 0 Then
                ' GetErrorText(1) supplies the text that is appended to the still-empty
                ' RapportageString. That text is then passed to the message box both inside the
                ' message and as a separate argument.
                RapportageString = RapportageString & PMdbConnClone1.GetErrorText(1)
                ' The message box reports the problem, but execution continues, so the two
                ' foreign-key statements below are still attempted.
                PMmisc.msgBoxError("Fout bij het aanmaken van tblGeleideJRData." & Environment.NewLine & Environment.NewLine & RapportageString, RapportageString, Nothing)
            End If

            ' GeleideJRID must match an existing tblGeleideJR.ID. Every data row therefore belongs
            ' to a report row, the same table that received AccordeerDatum and CPID in Deel 2.
            strSQL = " ALTER TABLE [dbo].[tblGeleideJRData]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRData_tblGeleideJR] FOREIGN KEY([GeleideJRID]) REFERENCES [dbo].[tblGeleideJR]([ID])"
            PMdbConnClone1.ExecSQL(strSQL)

            ' InhoudID must match a row in tblGeleideJRFormulierenInhoud. That is why the content
            ' table and its keys are created before this table, and why it has to be filled before
            ' any data rows are added.
            strSQL = " ALTER TABLE [dbo].[tblGeleideJRData]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRData_tblGeleideJRFormulierenInhoud] FOREIGN KEY([InhoudID]) REFERENCES [dbo].[tblGeleideJRFormulierenInhoud]([ID])"
            PMdbConnClone1.ExecSQL(strSQL)
        End If

        ' This check sits outside the guard, so it runs on every call. GetCount of 0 means the
        ' content table has no rows yet. For example, on the first upgrade the table is still
        ' empty, so the conversion runs; if it adds rows, a later call sees a non-zero count and
        ' skips it. This call must come before the next one, because data rows need existing
        ' content IDs.
        If PMdbConnClone1.GetCount("tblGeleideJRFormulierenInhoud") = 0 Then Conversie_v10_Vul_tblGeleideJRFormulierenInhoud(PMdbConnClone1)
        ' This follows the same empty-table rule as the line above and runs only after the content
        ' conversion has had its chance to fill the table. Otherwise the InhoudID foreign key
        ' added just above would reject data rows that point at missing content rows.
        If PMdbConnClone1.GetCount("tblGeleideJRData") = 0 Then Conversie_v10_Vul_tblGeleideJRDATA(PMdbConnClone1)


    End Sub

End Class
