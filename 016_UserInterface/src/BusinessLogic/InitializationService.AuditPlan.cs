/*
 * Brings the tblGeleideJR family of SQL Server tables up to date by sending a fixed sequence of
 * T-SQL batches through DataBase.ExecSQL. The steps run in this order: add nullable columns, seed
 * tblGeleideJRWerkzaamheden, create and fill tblGeleideJRFormulieren, create
 * tblGeleideJRFormulierenInhoud with its keys and default rows, and finally create
 * tblGeleideJRData with its keys. The only shared state is the database itself. Later batches read
 * tables, columns and identity values that earlier batches create, so the order of the calls
 * matters. Every batch is wrapped in an IF on sys.objects, sys.columns, sys.foreign_keys or
 * existing rows, so a repeated call skips work that is already in place.
 */
using BRANODEX;
using System.Security.Cryptography;
using System.Data.SqlClient;

namespace BusinessLogic
{
    public partial class InitializationService
    {
        /// <summary>
        /// Runs the whole sequence in one pass and returns nothing. It begins no transaction
        /// itself, and each string goes to ExecSQL as a separate call. Splitting the work this way
        /// lets each batch see the columns and tables created by the batches before it. Every step
        /// checks the catalog or existing rows before acting, so calling the method again continues
        /// from whatever state the database is in. The seed block near the top is the one step that
        /// inserts again on each call until tblGeleideJRData exists.
        /// </summary>
        private void UpdateDatabaseAuditPlan(DataBase database)
        {
            // Must run before the seed batch, because that batch writes OorspronkelijkVeld. SQL
            // Server rejects a batch at compile time if it names a column missing from an existing
            // table, so the columns have to be added in an earlier, separate call. Each ALTER is
            // guarded by a sys.columns lookup on column name and table, so a second call adds
            // nothing. Every new column allows NULL, which lets ALTER TABLE ADD succeed on tables
            // that already hold rows. Existing rows read NULL in these columns until something
            // writes them.
            database.ExecSQL(@"
-- Add column tblGeleideJRWerkzaamheden.OorspronkelijkVeld
IF Not EXISTS(SELECT * FROM sys.columns
WHERE Name = N'OorspronkelijkVeld' AND OBJECT_ID = OBJECT_ID(N'tblGeleideJRWerkzaamheden'))
ALTER TABLE [dbo].[tblGeleideJRWerkzaamheden] ADD OorspronkelijkVeld varchar (255) NULL

-- Add column tblGeleideJRWerkzaamheden.EigenTekst
IF Not EXISTS(SELECT * FROM sys.columns
WHERE Name = N'EigenTekst' AND OBJECT_ID = OBJECT_ID(N'tblGeleideJRWerkzaamheden'))
ALTER TABLE [dbo].[tblGeleideJRWerkzaamheden] ADD EigenTekst varchar (255) NULL

-- Add column tblGeleideAccControle.AccordeerDatum
IF Not EXISTS(SELECT * FROM sys.columns
WHERE Name = N'AccordeerDatum' AND OBJECT_ID = OBJECT_ID(N'tblGeleideAccControle'))
ALTER TABLE [dbo].[tblGeleideAccControle] ADD AccordeerDatum datetime NULL

-- Add column tblGeleideJR.AccordeerDatum
IF Not EXISTS(SELECT * FROM sys.columns
WHERE Name = N'AccordeerDatum' AND OBJECT_ID = OBJECT_ID(N'tblGeleideJR'))
ALTER TABLE [dbo].[tblGeleideJR] ADD AccordeerDatum datetime NULL

-- Add column tblGeleideJR.CPID
IF Not EXISTS(SELECT * FROM sys.columns
WHERE Name = N'CPID' AND OBJECT_ID = OBJECT_ID(N'tblGeleideJR'))
ALTER TABLE [dbo].[tblGeleideJR] ADD CPID Int NULL");

            // The guard tests for the absence of tblGeleideJRData, not the contents of
            // tblGeleideJRWerkzaamheden. This block therefore inserts its rows on every call made
            // while tblGeleideJRData is missing. The CREATE TABLE for tblGeleideJRData further
            // down is what switches the block off for later calls; moving that CREATE above this
            // call would mean the rows are never inserted. Each row pairs an OorspronkelijkVeld
            // value with a Werkzaamheid text, and EigenTekst stays NULL. The Werkzaamheid texts
            // must stay equal to the lookups in the link-filling batch, accents included, or those
            // lookups find nothing.
            database.ExecSQL(@"
-- 1. Tbv bestaande formulieren 216 en 221
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblGeleideJRData]') AND type in (N'U'))
BEGIN
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('OverallDatumGereed', 'Overall')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Planning', 'Planning')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Jaarr', 'Jaarrekening')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('IB', 'IB')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VPB', 'VPB')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ContrGB', 'Controle GB')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Aandeelhouders', 'Aandeelhouders')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Pubs', 'Pubs')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Dividend', 'Dividend')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplOB', 'Suppleties OB')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplLB', 'Suppleties LB')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplIB', 'Suppleties IB')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('SupplVPB', 'Suppleties VPB')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('InvoerenCoderenKolommenBalans', 'Invoeren coderen kolommenbalans')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ControlerenBrugstatenAansluitingenOmschrijvingen', 'Controleren brugstaten en aansluitingen')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('NalezenAansluitingenOmschrijvingen', 'Nalezen aansluitingen')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('CorrigerenInConcept', 'Corrigeren in concept')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('FiscaleJuridischeReview', 'Fiscale juridische review')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DossierReview', 'Dossier review')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RapportConceptUitbrengen', 'Concept rapport uitbrengen')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ConceptRapportBesproken', 'Concept rapport bespreken')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('CorrigerenNavBespreking', 'Corrigeren nav bespreking')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('CorrigerenInDefinitiefRapport', 'Corrigeren in definitief rapport')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RapportDefinitief', 'Rapport definitief')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('NotulenVaststellenJaarrekening', 'Notulen vaststellen jaarrekening')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ControlerenCorrecties', 'Controleren correcties')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AkkoordAccountantMetCorrectie', 'Akkoord accountant met correctie')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AkkoordAccountantMetCorrectieAfwerking', 'Akkoord accountant met correctie - afwerking')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('MeelezenDefinitiefRapport', 'Meelezen definitief rapport')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RapportDefinitiefUitAfwerking', 'Rapport definitief uit - afwerking')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AardOpdracht', 'Aard opdracht')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ProblemenBijUitvoerenOpdracht', 'Problemen bij uitvoeren opdracht')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ProblemenBijPresentatie', 'Problemen bij presentatie')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ContinuiteitsProblemen', 'Continuïteitsproblemen')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ProblemenBijVerklaring', 'Problemen bij verklaring')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TweedeLezingNodig', 'Tweede lezing noodzakelijk')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TweedeLezingPlaatsgevonden', 'Tweede lezing plaatsgevonden')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VerschillenVanMening', 'Verschillen van mening')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('GeenContineringVolgendJaar', 'Geen continuering volgend jaar')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PlanVanAanpakGeparafeerd', 'Plan van aanpak geparafeerd')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PermanentDossierBijgewerkt', 'Permanent dossier bijgewerkt')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WerkzaamhedenUitgevoerd', 'Werkzaamheden uitgevoerd')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WerkzaamhedenVastgelegd', 'Werkzaamheden vastgelegd')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WerkzaamhedenBeoordeeld', 'Werkzaamheden beoordeeld')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AlleProblemenOpgelost', 'Alle problemen opgelost')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DoelstellingBereikt', 'Doelstelling bereikt')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BevindingenGeevalueerd', 'Bevindingen geëvalueerd')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('OnderzoekBalansdatum', 'Onderzoek balans')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AccountantsoordeelIsOnderbouwd', 'Accountantsoordeel is onderbouwd')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AantekeningenOvergebracht', 'Aantekeningen overgebracht')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DossiersAfgewerkt', 'Dossiers afgewerkt')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenClientConcept', 'Exemplaren cliënt concept')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenClientDefinitief', 'Exemplaren cliënt definitief')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenBankConcept', 'Exemplaren bank concept')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenBankDefinitief', 'Exemplaren bank definitief')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenVrijOnderwerp', 'Exemplaren vrij onderwerp')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenVrijConcept', 'Exemplaren vrij concept')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenVrijDefinitief', 'Exemplaren vrij definitief')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenInternConcept', 'Exemplaren intern concept')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExemplarenInternDefinitief', 'Exemplaren intern definitief')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('216VoorAkkoordVennoot', 'Voor akkoord vennoot')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('216VoorAkkoordMedebeoordelaar', 'Voor akkoord medebeoordelaar')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij1', 'Vrij veld 1')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij2', 'Vrij veld 2')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij3', 'Vrij veld 3')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij4', 'Vrij veld 4')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Vrij5', 'Vrij veld 5')
-- 2. Tbv nieuw formulier Bespreekpunten
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ClientGetrouwd', 'Cliënt getrouwd')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TestamentOpgesteld', 'Testament opgesteld')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Bedrijfsopvolging', 'Bedrijfsopvolging')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ExecuteurAangesteld', 'Executeur aangesteld')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VoorzieningOndernemersrisico', 'Voorziening ondernemersrisico')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ErfbelastingSchenkingAanKinderen', 'Erfbelasting icm schenking aan kinderen')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AOVAfgesloten', 'AOV afgesloten')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PolisGeshopt', 'Geshopt voor polis')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ZiekteverzuimpolisAfgesloten', 'Ziekteverzuimpolis afgesloten')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PremieverhogingBesproken', 'Klant bekend met premieverhoging')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PensioenvoorzieningenGetroffen', 'Pensioenvoorzieningen getroffen')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DoterenFOR', 'Doteren FOR')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('DepositogarantiestelselOverschreden', 'Depositogarantiestelsel overschreden')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BVDividenduitkering', 'BV dividenduitkering')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BVDGArekeningcourant', 'BV hoogte rekeningcourant DGA zorgelijk')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('VOFWinstverdelingAkkoord', 'VOF winstverdeling akkoord')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ActivalijstMateriëleVasteTallanoAanwezig', 'Alle materiële vaste tallano op activalijst aanwezig')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('OndernemingVerzekerd', 'Onderneming afdoende verzekerd')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('BoekhoudingTips', 'Tips voor boekhouding')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('TevredenheidVDA', 'Tevredenheid met dienstverlening VDA')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('HuwelijkseVoorwaarden', 'Huwelijkse voorwaarden')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('PensioenPolis', 'Pensioenpolis')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('AOVPolis', 'AOVpolis')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Testament', 'Testament')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('Opdrachtbevestiging', 'Opdrachtbevestiging')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('IdentificatieformulierIngevuld', 'Identificatieformulier ingevuld')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('RekeningCourantOvereenkomstDGA', 'Rekening-courant overeenkomst DGA')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ArbeidsOvereenkomstDGA', 'Arbeidsovereenkomst DGA')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ManagementsOvereenkomst', 'Managementsovereenkomst')
INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('MachtigingElectronischVerzendenBelastingen', 'Machtiging electronisch verzenden belastingen')
END");

            // Creates the table that tblGeleideJRFormulierenInhoud.FormulierID will reference. ID
            // is IDENTITY(1,1), so in a freshly created table the first inserted row gets 1, the
            // next 2, and so on. The fill batch that follows relies on this to give its three rows
            // the IDs 1, 2 and 3, which the link-filling batch hardcodes. The table must exist
            // before the foreign key on FormulierID is added, because a foreign key can only
            // reference an existing table with a primary key, which PK_tblGeleideJRFormulieren
            // provides. If the table already exists, the whole BEGIN…END is skipped and its rows
            // and IDs are kept.
            database.ExecSQL(@"
-- Create table tblGeleideJRFormulieren
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblGeleideJRFormulieren]') AND type in (N'U'))
BEGIN
CREATE TABLE [dbo].[tblGeleideJRFormulieren](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[FormulierNaam] [nvarchar](255) NULL,
	[FormulierOmschrijving] [nvarchar](500) NULL,
 CONSTRAINT [PK_tblGeleideJRFormulieren] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END");

            // Inserts three rows, each behind its own FormulierNaam check. A call adds only the
            // names not yet present and never a second row with the same name. Trace on an empty,
            // new table: '216' is inserted first and takes ID 1, '221' takes ID 2, and
            // 'Bespreekpunten' takes ID 3. These match the literal FormulierID values used when
            // tblGeleideJRFormulierenInhoud is filled. If the table already held rows, or its
            // identity had advanced past 1, the names would sit on other IDs, and the link rows
            // would attach to whichever rows hold IDs 1 to 3.
            database.ExecSQL(@"
-- Fill table tblGeleideJRFormulieren
IF NOT EXISTS (SELECT FormulierNaam FROM tblGeleideJRFormulieren WHERE FormulierNaam = '216')
INSERT [dbo].tblGeleideJRFormulieren ([FormulierNaam], [FormulierOmschrijving]) VALUES ('216', 'Afwerkingsmemorandum')

IF NOT EXISTS (SELECT FormulierNaam FROM tblGeleideJRFormulieren WHERE FormulierNaam = '221')
INSERT [dbo].tblGeleideJRFormulieren ([FormulierNaam], [FormulierOmschrijving]) VALUES ('221','Rapport begeleidingsformulier')

IF NOT EXISTS (SELECT FormulierNaam FROM tblGeleideJRFormulieren WHERE FormulierNaam = 'Bespreekpunten')
INSERT [dbo].tblGeleideJRFormulieren ([FormulierNaam], [FormulierOmschrijving]) VALUES ('Bespreekpunten','Bespreekpunten cliënt')");

            // Creates the table that joins a tblGeleideJRFormulieren row to a
            // tblGeleideJRWerkzaamheden row. Each row holds one FormulierID and one
            // WerkzaamheidID, both NOT NULL, plus an optional EigenTekst of up to 255 characters.
            // Only the identity ID is keyed, so the table itself does not enforce a unique
            // FormulierID and WerkzaamheidID pair. This ID is what tblGeleideJRData.InhoudID later
            // points to. The table has to exist before the two foreign keys below are attached and
            // before the link-filling batch, whose outer IF checks for it.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblGeleideJRFormulierenInhoud]') AND type in (N'U'))
BEGIN
CREATE TABLE [dbo].[tblGeleideJRFormulierenInhoud](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[FormulierID] [int] NOT NULL,
	[WerkzaamheidID] [int] NOT NULL,
	[EigenTekst] [nvarchar](255) NULL,
 CONSTRAINT [PK_tblGeleideJRFormulierenInhoud] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
END");

            // Adds the foreign key from FormulierID to tblGeleideJRFormulieren.ID, but only when
            // sys.foreign_keys has no constraint of that name on this table. WITH CHECK makes SQL
            // Server validate the rows already present when the constraint is created. On a
            // populated table, the ADD therefore fails if any FormulierID has no matching ID.
            // Because this runs before the link-filling batch, each later insert with FormulierID
            // 1, 2 or 3 is refused unless a tblGeleideJRFormulieren row with that ID exists.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRFormulierenInhoud_tblGeleideJRFormulieren]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRFormulierenInhoud]'))
ALTER TABLE [dbo].[tblGeleideJRFormulierenInhoud]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRFormulierenInhoud_tblGeleideJRFormulieren] FOREIGN KEY([FormulierID])
REFERENCES [dbo].[tblGeleideJRFormulieren] ([ID])");

            // Runs on every call in which the constraint exists. ALTER TABLE … CHECK CONSTRAINT
            // re-enables a constraint that had been switched off with NOCHECK, so new and changed
            // rows are checked again from then on. Without an explicit WITH CHECK, it does not
            // re-validate rows already stored, so any rows written while the constraint was off
            // stay as they are. On a constraint that is already enabled, the statement changes
            // nothing, so repeating it on each call has no further effect.
            database.ExecSQL(@"
IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRFormulierenInhoud_tblGeleideJRFormulieren]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRFormulierenInhoud]'))
ALTER TABLE [dbo].[tblGeleideJRFormulierenInhoud] CHECK CONSTRAINT [FK_tblGeleideJRFormulierenInhoud_tblGeleideJRFormulieren]");

            // Same add-if-missing pattern as the FormulierID key, this time from WerkzaamheidID to
            // tblGeleideJRWerkzaamheden.ID. SQL Server only accepts the ADD when the referenced ID
            // column carries a primary key or unique constraint, and none of these batches creates
            // one. Once the key is in place, any link row whose WerkzaamheidID is not an existing
            // tblGeleideJRWerkzaamheden ID is refused. A tblGeleideJRWerkzaamheden row that a link
            // row points to also cannot be deleted while that link row remains, since no cascade
            // is declared.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRFormulierenInhoud_tblGeleideJRWerkzaamheden]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRFormulierenInhoud]'))
ALTER TABLE [dbo].[tblGeleideJRFormulierenInhoud]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRFormulierenInhoud_tblGeleideJRWerkzaamheden] FOREIGN KEY([WerkzaamheidID])
REFERENCES [dbo].[tblGeleideJRWerkzaamheden] ([ID])");

            // Re-enables the WerkzaamheidID key on each call, the same way as the FormulierID key
            // above; rows written while it was disabled are not rechecked. Keeping this step apart
            // from the ADD means it also applies to a constraint that existed before the call,
            // where the ADD was skipped by its guard.
            database.ExecSQL(@"
IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRFormulierenInhoud_tblGeleideJRWerkzaamheden]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRFormulierenInhoud]'))
ALTER TABLE [dbo].[tblGeleideJRFormulierenInhoud] CHECK CONSTRAINT [FK_tblGeleideJRFormulierenInhoud_tblGeleideJRWerkzaamheden]");

            // Fills the link table only when it exists and holds no rows at all, so once any link
            // row is present the whole block is skipped. Each statement is an INSERT … SELECT that
            // looks up the ID by Werkzaamheid text. A text that matches no row inserts nothing and
            // raises no error. A text that matches two rows, as after the seed block ran twice,
            // inserts two links. Example: 'Aard opdracht' finds the row seeded from
            // 'AardOpdracht', and its ID becomes WerkzaamheidID with FormulierID 1, which on a
            // fresh table is the '216' row. FormulierID 2 is '221' and 3 is 'Bespreekpunten'.
            database.ExecSQL(@"
IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblGeleideJRFormulierenInhoud]') AND type in (N'U'))
IF ((SELECT COUNT(*) FROM [tblGeleideJRFormulierenInhoud])= 0)
BEGIN
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Aard opdracht'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Voor akkoord vennoot'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Voor akkoord medebeoordelaar'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Problemen bij uitvoeren opdracht'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Problemen bij presentatie'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Problemen bij verklaring'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Continuïteitsproblemen'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Tweede lezing noodzakelijk'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Verschillen van mening'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Geen continuering volgend jaar'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Plan van aanpak geparafeerd'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Permanent dossier bijgewerkt'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Werkzaamheden uitgevoerd'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Werkzaamheden vastgelegd'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Werkzaamheden beoordeeld'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Alle problemen opgelost'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Doelstelling bereikt'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Bevindingen geëvalueerd'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Onderzoek balans'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Accountantsoordeel is onderbouwd'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Tweede lezing plaatsgevonden'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Aantekeningen overgebracht'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 1, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Dossiers afgewerkt'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Invoeren coderen kolommenbalans'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Controleren brugstaten en aansluitingen'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Nalezen aansluitingen'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Corrigeren in concept'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Fiscale juridische review'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Dossier review'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Concept rapport uitbrengen'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Concept rapport bespreken'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Corrigeren nav bespreking'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Corrigeren in definitief rapport'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Akkoord accountant met correctie'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Rapport definitief'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Notulen vaststellen jaarrekening'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Pubs'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Suppleties OB'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Suppleties LB'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'IB'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'VPB'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Controleren correcties'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Akkoord accountant met correctie - afwerking'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Meelezen definitief rapport'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Rapport definitief uit - afwerking'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Vrij veld 1'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Vrij veld 2'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Vrij veld 3'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren cliënt concept'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren cliënt definitief'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren bank concept'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren bank definitief'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren vrij concept'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren vrij definitief'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren vrij onderwerp'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren intern concept'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Exemplaren intern definitief'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 2, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Overall'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Cliënt getrouwd'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Testament opgesteld'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Bedrijfsopvolging'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Executeur aangesteld'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Voorziening ondernemersrisico'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Erfbelasting icm schenking aan kinderen'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'AOV afgesloten'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Geshopt voor polis'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Ziekteverzuimpolis afgesloten'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Klant bekend met premieverhoging'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Pensioenvoorzieningen getroffen'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Doteren FOR'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Depositogarantiestelsel overschreden'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'BV dividenduitkering'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'BV hoogte rekeningcourant DGA zorgelijk'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'VOF winstverdeling akkoord'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Alle materiële vaste tallano op activalijst aanwezig'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Onderneming afdoende verzekerd'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Tips voor boekhouding'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Tevredenheid met dienstverlening VDA'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Huwelijkse voorwaarden'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Pensioenpolis'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'AOVpolis'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Testament'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Opdrachtbevestiging'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Identificatieformulier ingevuld'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Rekening-courant overeenkomst DGA'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Arbeidsovereenkomst DGA'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Managementsovereenkomst'
INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) SELECT 3, ID FROM tblGeleideJRWerkzaamheden WHERE Werkzaamheid = 'Machtiging electronisch verzenden belastingen'
END");

            // Creates the table whose rows tie a tblGeleideJR record (GeleideJRID) to a link row
            // (InhoudID) and carry the values for that pair. Creating it also switches off the
            // seed block near the top, whose guard is this table's absence. JN is a nullable bit,
            // so it can hold NULL as well as 0 and 1. NVT defaults to 0 whenever an INSERT omits
            // it. Budget is decimal(18,0), so it keeps no digits after the decimal point.
            // Opmerkingen is ntext, which SQL Server stores as large-object data; that is why the
            // CREATE names TEXTIMAGE_ON [PRIMARY].
            database.ExecSQL(@"
-- Create table tblGeleideJRData
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblGeleideJRData]') AND type in (N'U'))
BEGIN
CREATE TABLE [dbo].[tblGeleideJRData](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[GeleideJRID] [int] NOT NULL,
	[InhoudID] [int] NOT NULL,
	[JN] [bit] NULL,
	[NVT] [bit] NOT NULL DEFAULT ((0)),
	[DatumStart] [datetime] NULL,
	[DatumDeadline] [datetime] NULL,
	[DatumGereed] [datetime] NULL,
	[Budget] [decimal](18, 0) NULL,
	[Aantal] [int] NULL,
	[Tekstwaarde] [nvarchar](255) NULL,
	[Ondertekening] [int] NULL,
	[DocID] [int] NULL,
	[Opmerkingen] [ntext] NULL,
 CONSTRAINT [PK_tblGeleideJRData] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
END");

            // Links tblGeleideJRData.GeleideJRID to tblGeleideJR.ID, behind the same
            // add-if-missing guard used above. On the freshly created, empty table, the WITH CHECK
            // validation has no rows to test and passes. If tblGeleideJRData already existed with
            // a GeleideJRID that matches no tblGeleideJR row, the ADD fails and the constraint is
            // not created. Once the key is in place, a tblGeleideJR row cannot be deleted while
            // tblGeleideJRData rows refer to it, since no cascade is declared.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRData_tblGeleideJR]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRData]'))
ALTER TABLE [dbo].[tblGeleideJRData]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRData_tblGeleideJR] FOREIGN KEY([GeleideJRID])
REFERENCES [dbo].[tblGeleideJR] ([ID])");

            // Re-enables the GeleideJRID key on each call in which it exists. Stored rows are not
            // re-validated, and a constraint that is already enabled is left unchanged.
            database.ExecSQL(@"
IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRData_tblGeleideJR]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRData]'))
ALTER TABLE [dbo].[tblGeleideJRData] CHECK CONSTRAINT [FK_tblGeleideJRData_tblGeleideJR]");

            // Links InhoudID to tblGeleideJRFormulierenInhoud.ID, so every tblGeleideJRData row
            // must name an existing link row. This key comes after the link table is created and
            // filled, so the rows inserted there already give InhoudID valid targets. From then
            // on, a link row cannot be deleted while tblGeleideJRData rows refer to it. Because
            // the reference is to the link row and not to tblGeleideJRWerkzaamheden, one
            // tblGeleideJRWerkzaamheden row linked under two FormulierIDs yields two distinct
            // InhoudID targets.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRData_tblGeleideJRFormulierenInhoud]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRData]'))
ALTER TABLE [dbo].[tblGeleideJRData]  WITH CHECK ADD  CONSTRAINT [FK_tblGeleideJRData_tblGeleideJRFormulierenInhoud] FOREIGN KEY([InhoudID])
REFERENCES [dbo].[tblGeleideJRFormulierenInhoud] ([ID])");

            // Last step of the method: re-enables the InhoudID key, if it exists, on every call,
            // without rechecking stored rows. Nothing in the method runs after this, so any new
            // batch that depends on tblGeleideJRData and all three of its keys belongs below this
            // call.
            database.ExecSQL(@"
IF  EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblGeleideJRData_tblGeleideJRFormulierenInhoud]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblGeleideJRData]'))
ALTER TABLE [dbo].[tblGeleideJRData] CHECK CONSTRAINT [FK_tblGeleideJRData_tblGeleideJRFormulierenInhoud]");
        }

    }
}
