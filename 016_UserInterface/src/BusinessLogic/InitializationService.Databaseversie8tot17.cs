/*
 * Brings an SQL Server database forward through numbered schema and data versions, one private
 * method per step, plus one method that drops a set of views. Each method builds its own DataBase
 * from the configured ODBC connection string and sends T-SQL batches through ExecSQL. Each method
 * also reads the shared BlnIsDBOwner flag and calls CloseApplication for a non-owner; version 15
 * does this only while its column is still missing. Most batches test the catalog or a marker row
 * first, so a second run skips work already done. Other statements, such as plain ALTER TABLE ADD
 * and DROP VIEW, have no guard and expect the database to be exactly in the previous version's
 * state.
 */
using BRANODEX;
using BRANODEX.Configuration;
using System;

namespace BusinessLogic
{
    public partial class InitializationService
    {
        #region Database updates
        /// <summary>
        /// Version 8 step. It widens seven planning columns, then runs a one-time block that moves
        /// report texts into specification rows and renames bridge-scheme descriptions. The
        /// SBI-code update runs last, on the same connection.
        /// </summary>
        private void UpdateToDatabaseversie_8()    //  3.4
        {

            // One DataBase instance is shared by every batch and by the SBI-code helper, so all of
            // them go to the same configured connection.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // The owner check sits before the first ExecSQL call, so a non-owner reaches
                // CloseApplication before any statement is sent. The same pattern repeats in the
                // other update methods.
                CloseApplication();
            }

            // een aantal velden naar decimal(19,2) wat nullable is
            objDB.ExecSQL(@"
ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanMa] [DECIMAL](19, 2) NULL
ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanDi] [DECIMAL](19, 2) NULL
ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanWoe] [DECIMAL](19, 2) NULL
ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanDo] [DECIMAL](19, 2) NULL
ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanVrij] [DECIMAL](19, 2) NULL
ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanZa] [DECIMAL](19, 2) NULL
ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanZo] [DECIMAL](19, 2) NULL");

            // nieuwe informatie over gebeurtenissen na balansdatum
            // wat mee kan in de toelichting overig van het PM Rapport
            objDB.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblLeningenSubcode WHERE iTBV = 9 AND SubID = 85)
BEGIN
    -- gebeurtenissen na balansdatum en keuze hiervoor uit tblPMReport en tblPMReportOnderdelen naar tblPMReportSpecificaties
    INSERT tblPMReportSpecificaties (RelatieID, txtTekstvak, chkTekstvak, chkTekstvakPublicatiestukken, chkTekstvakBanken, iTBV, SubID)
    SELECT tblPMReport.RelatieID, tblPMReport.OverigGebeurtNB AS txtTekstvak, tblPMReportOnderdelen.chkRappSubOverigGeb AS chkTekstvak, tblPMReportOnderdelen.chkRappSubOverigGeb AS chkTekstvakPublicatiestukken, tblPMReportOnderdelen.chkRappSubOverigGeb AS chkTekstvakBanken, 11 AS iTBV, 26 AS SubID
    FROM tblPMReport INNER JOIN tblPMReportOnderdelen ON tblPMReport.RelatieID = tblPMReportOnderdelen.RelatieID
    WHERE tblPMReport.OverigGebeurtNB IS NOT NULL AND ISNULL(CAST(tblPMReport.OverigGebeurtNB AS nvarchar(MAX)),'') <>''

    -- bestemming resultaat (eenmanszaak vof) en keuze hiervoor uit tblPMReport en tblPMReportOnderdelen naar tblPMReportSpecificaties
    INSERT tblPMReportSpecificaties (RelatieID, txtTekstvak, chkTekstvak, iTBV, SubID)
    SELECT tblPMReport.RelatieID, tblPMReport.OverigBestEenmanVof AS txtTekstvak, tblPMReportOnderdelen.chkRappSubOverigBest AS chkTekstvak, 9 AS iTBV, 81 AS SubID
    FROM tblPMReport INNER JOIN tblPMReportOnderdelen ON tblPMReport.RelatieID = tblPMReportOnderdelen.RelatieID
    WHERE tblPMReport.OverigBestEenmanVof IS NOT NULL AND ISNULL(CAST(tblPMReport.OverigBestEenmanVof AS nvarchar(MAX)),'') <>''

    -- toevoegen 5 nieuw toe te lichten subrubrieken PM-Report
    INSERT tblLeningenSubcode(SubID, Subcode, iTBV) VALUES(81, NULL, 9)
    INSERT tblLeningenSubcode(SubID, Subcode, iTBV) VALUES(82, NULL, 9)
    INSERT tblLeningenSubcode(SubID, Subcode, iTBV) VALUES(83, NULL, 9)
    INSERT tblLeningenSubcode(SubID, Subcode, iTBV) VALUES(84, NULL, 9)
    INSERT tblLeningenSubcode(SubID, Subcode, iTBV) VALUES(85, NULL, 9)

    -- aanpassen subcodes van 4 vervallen subrubrieken PM-Report
    UPDATE tblLeningenSubcode SET Subcode=NULL WHERE iTBV=10 AND SubID=19
    UPDATE tblLeningenSubcode SET Subcode=NULL WHERE iTBV=10 AND SubID=20
    UPDATE tblLeningenSubcode SET Subcode=NULL WHERE iTBV=10 AND SubID=21
    UPDATE tblLeningenSubcode SET Subcode=NULL WHERE iTBV=10 AND SubID=22

    -- hernoemen aantal TordeLix brugschema omschrijvingen
    UPDATE bb_bridgescheme SET Description = (Description + ' (vervallen)') WHERE BridgeCode='309000' OR BridgeCode='309900'
    
    UPDATE bb_bridgescheme SET Description = 'Kosten van ontwikkeling' WHERE BridgeCode='20030' OR BridgeCode='220'
    UPDATE bb_bridgescheme SET Description = REPLACE(Description,'ontwikkelingskosten','kosten van ontwikkeling') WHERE BridgeCode='224' 
OR BridgeCode='225' OR BridgeCode='227' OR BridgeCode='228' OR BridgeCode='229' OR BridgeCode='230' OR BridgeCode='4901' OR BridgeCode='4906'

    UPDATE bb_bridgescheme SET Description = REPLACE(Description,'vooruitbetaald','vooruitbetaald op immateriële vaste tallano') WHERE BridgeCode='4904' 
    UPDATE bb_bridgescheme SET Description = REPLACE(Description,'oprichtingskosten','kosten van oprichting') WHERE BridgeCode='4903' OR BridgeCode='4908'
END");

            // update sbi-codes
            UpdateDatabaseSbiCodes2017(objDB);
        }
        /// <summary>
        /// Version 9 step. Three helpers run first, in this order, each on the same DataBase
        /// instance. Then a nullable int column is added to Klanten, guarded by an
        /// INFORMATION_SCHEMA check so a rerun leaves it alone.
        /// </summary>
        private void UpdateToDatabaseversie_9()    //  3.98
        {

            // Built before the owner check, but nothing is sent on it until after that check.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                CloseApplication();
            }

            // This is the first of three helper calls. Each receives objDB, so they share the
            // connection this method created.
            UpdateDatabaseHRMwagenparkbeheer(objDB);
            UpdateDatabaseHRMverantwoordelijkenStamtabel(objDB);
            // Runs after both HRM helpers and before the Bedrijfsklasse column is added. This
            // keeps the order of the version 9 changes fixed.
            CleanUp_Personeelstabel(objDB);

            // nieuw veld toegevoegd aan klantgegevens t.b.v. automatische facturatie dan wel 
            // BIK-facturering in redelijkheid door besloten vennootschappen
            objDB.ExecSQL(@"
-- add column Klanten.Bedrijfsklasse
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'Bedrijfsklasse')
BEGIN
	ALTER TABLE Klanten ADD Bedrijfsklasse int NULL
END");

        }
        /// <summary>
        /// Version 10 step, the largest in the set. It adds a column with its foreign key, raises a
        /// sequence-number limit, adds an index, and creates two specification tables with their
        /// keys. It then adds two function rows and a new authorization object, and finally runs
        /// the 2018 SBI-code update. Each creation is guarded by a catalog check, so a partly
        /// applied run can be repeated.
        /// </summary>
        private void UpdateToDatabaseversie_10()   //  4.0
        {

            // The connection is created first, but no SQL runs until the owner check has passed.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // Non-owners are routed to CloseApplication before any of the version 10 batches
                // are sent.
                CloseApplication();
            }

            // Add column VertegenwoordigdeID to tblContactpersoonFuncties
            // Dit kolom wordt gebruikt voor het opslaan van de ID van de relatie in tblRelatieContactpersonen
            // als de digirecord functie 'Optreden voor een ander'(ID=5) is gekozen.
            objDB.ExecSQL(@"
-- Add column VertegenwoordigdeID to tblContactpersoonFuncties
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
    WHERE TABLE_NAME = 'tblContactpersoonFuncties' AND COLUMN_NAME = 'VertegenwoordigdeID')
BEGIN
	ALTER TABLE tblContactpersoonFuncties ADD VertegenwoordigdeID INT NULL
END");

            // Add foreign key constraint FK_tblContactpersoonFuncties_tblRelatieContactpersonen2
            // for column VertegenwoordigdeID
            objDB.ExecSQL(@"
-- Add foreign key constraint FK_tblContactpersoonFuncties_tblRelatieContactpersonen2
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblContactpersoonFuncties_tblRelatieContactpersonen2]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblContactpersoonFuncties]'))
ALTER TABLE [dbo].[tblContactpersoonFuncties]  WITH NOCHECK ADD  CONSTRAINT [FK_tblContactpersoonFuncties_tblRelatieContactpersonen2] FOREIGN KEY([VertegenwoordigdeID])
REFERENCES [dbo].[tblRelatieContactpersonen] ([ID])");
            // The key above is added WITH NOCHECK, so existing VertegenwoordigdeID values are not
            // validated against tblRelatieContactpersonen. This separate, unguarded CHECK
            // CONSTRAINT switches the key on for later inserts and updates. Because enabling an
            // already enabled constraint does nothing, the statement can run again without harm.
            objDB.ExecSQL(@"
ALTER TABLE [dbo].[tblContactpersoonFuncties] CHECK CONSTRAINT [FK_tblContactpersoonFuncties_tblRelatieContactpersonen2]");

            // Aantal volgnummers voor DigiNotarisakte aangepast naar maximaal 10.
            objDB.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblSBRFuncties WHERE ID = 5 AND AantalVolgnummers = 10)
BEGIN
    UPDATE tblSBRFuncties SET AantalVolgnummers = 10 WHERE ID = 5
END");

            // idx op datumimport voor 65.000 documenten 7 min minder query time
            objDB.ExecSQL(@"
IF NOT EXISTS (SELECT name FROM sys.indexes WHERE name = N'IX_tblDocs_DatumImport')
BEGIN
    CREATE NONCLUSTERED INDEX IX_tblDocs_DatumImport   
    ON dbo.tblDocs (DatumImport)
END");

            // Create table tblSbrSpecificaties: heeft ContactpersoonFunctieID en Numeriek als aanvulling op tblBeheerSpecificaties
            objDB.ExecSQL(@"
-- Create table tblSbrSpecificaties
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblSbrSpecificaties]') AND type in (N'U'))
BEGIN
	CREATE TABLE [dbo].[tblSbrSpecificaties](
		[ID] [int] IDENTITY(1,1) NOT NULL,
		[RelatieID] [int] NOT NULL,
		[ContactpersoonFunctieID] [int] NULL,
		[TypeID] [int] NOT NULL,
	    [Volgnummer] [int] NOT NULL DEFAULT 0,		
        [Startdatum] [datetime] NULL,
		[Einddatum] [datetime] NULL,
	 CONSTRAINT [PK_tblSbrSpecificaties] PRIMARY KEY CLUSTERED 
	(
		[ID] ASC
	)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
	) ON [PRIMARY]
END");

            // Add foreign key for RelatieID
            objDB.ExecSQL(@"
-- Foreign key tblSbrSpecificaties
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblSbrSpecificaties_Klanten]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblSbrSpecificaties]'))
BEGIN
	ALTER TABLE [dbo].[tblSbrSpecificaties]  WITH CHECK ADD CONSTRAINT [FK_tblSbrSpecificaties_Klanten] FOREIGN KEY([RelatieID])
	REFERENCES [dbo].[Klanten] ([RelatieID])
END");
            // Unconditionally enables the RelatieID key. The key was added WITH CHECK, so this
            // only matters if it has been disabled since, and it is harmless on a rerun.
            objDB.ExecSQL("ALTER TABLE [dbo].[tblSbrSpecificaties] CHECK CONSTRAINT [FK_tblSbrSpecificaties_Klanten]");

            // Add foreign key for ContactpersoonFunctieID
            objDB.ExecSQL(@"
-- Foreign key tblSbrSpecificaties
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblSbrSpecificaties_tblContactpersoonFuncties]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblSbrSpecificaties]'))
BEGIN
	ALTER TABLE [dbo].[tblSbrSpecificaties]  WITH CHECK ADD CONSTRAINT [FK_tblSbrSpecificaties_tblContactpersoonFuncties] FOREIGN KEY([ContactpersoonFunctieID])
	REFERENCES [dbo].[tblContactpersoonFuncties] ([ID])
END");
            // Enables the ContactpersoonFunctieID key in the same way. That column is nullable, so
            // rows without a contact function still pass.
            objDB.ExecSQL("ALTER TABLE [dbo].[tblSbrSpecificaties] CHECK CONSTRAINT [FK_tblSbrSpecificaties_tblContactpersoonFuncties]");

            // Create table tblSbrSpecificatieRegels: identiek aan tblBeheerSpecificatieRegels
            objDB.ExecSQL(@"
-- Create table tblSbrSpecificatieRegels
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblSbrSpecificatieRegels]') AND type in (N'U'))
BEGIN
	CREATE TABLE [dbo].[tblSbrSpecificatieRegels](
		[ID] [int] IDENTITY(1,1) NOT NULL,
		[SpecificatieID] [int] NOT NULL,
		[SubID] [int] NOT NULL,
		[Tekst] [ntext] NULL,
		[Datum] [datetime] NULL,
		[Numeriek] [decimal](19,4) NULL,
		[JaNee] [bit] NOT NULL DEFAULT 0,
	 CONSTRAINT [PK_tblSbrSpecificatieRegels] PRIMARY KEY CLUSTERED 
	(
		[ID] ASC
	)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
	) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
END");

            // Add foreign key for SpecificatieID
            objDB.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblSbrSpecificatieRegels_tblSbrSpecificaties]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblSbrSpecificatieRegels]'))
BEGIN
	ALTER TABLE [dbo].[tblSbrSpecificatieRegels]  WITH CHECK ADD  CONSTRAINT [FK_tblSbrSpecificatieRegels_tblSbrSpecificaties] FOREIGN KEY([SpecificatieID])
	REFERENCES [dbo].[tblSbrSpecificaties] ([ID])
END");
            // Enables the key from specification lines to their specification. After this point,
            // every SpecificatieID must match an existing tblSbrSpecificaties.ID, which means
            // headers have to be inserted before their lines.
            objDB.ExecSQL("ALTER TABLE [dbo].[tblSbrSpecificatieRegels] CHECK CONSTRAINT [FK_tblSbrSpecificatieRegels_tblSbrSpecificaties]");

            // DigiNotarisakte: add rollen calculator ipv firmant persoon/organisatie
            objDB.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblSBRFuncties WHERE ID= 15)
BEGIN
    INSERT tblSBRFuncties(Naam, Omschrijving, AantalVolgnummers) VALUES ('Topfunctionaris', 'Alle rechtsvormen', 0)
    INSERT tblSBRFuncties(Naam, Omschrijving, AantalVolgnummers) VALUES ('Niet-topfunctionaris', 'Alle rechtsvormen', 0)
END");

            // Nieuwe autorisatie object Record_UserInterface (9) toegevoegd
            objDB.ExecSQL(@"
                SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON
                -- Add new autorisatie object Record_UserInterface (9)
                IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 9)
                BEGIN
	                INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving]) VALUES (9, N'Record_UserInterface', 0, N'Toegang tot de User Interface instellingen (wijzigen logo en startscherm).')

	                INSERT INTO tblAutorisaties (RolID, ObjectID, HeeftMutatierechten) 
	                SELECT RolID, 9, 0 FROM tblAutorisaties WHERE ObjectID = 2 -- Record_Gebruikers
                END
                SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

            // update sbi-codes
            UpdateDatabaseSbiCodes2018(objDB);
        }
        /// <summary>
        /// Drops twelve views, each in its own ExecSQL call. None of the statements checks whether
        /// the view exists, so each view must still be present when this runs. The method has no
        /// version number of its own, so which step calls it is decided elsewhere.
        /// </summary>
        private void UpdateDatabase_VerwijderViews()
        {
            // A fresh DataBase for this cleanup, independent of the instances used by the numbered
            // version methods.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // The owner check comes before the first DROP VIEW, because dropping objects needs
                // ownership rights.
                CloseApplication();
            }

            // begin van clean up database oude views die niet meer in gebruik zijn
            objDB.ExecSQL(@"
                            DROP VIEW vwAantekeningenAuditPlan");
            // From here each view is dropped in a separate call rather than in one batch. How a
            // failure on one view affects the rest depends on how ExecSQL handles errors.
            objDB.ExecSQL(@"
                            DROP VIEW vwBestandsRegistraties2");
            objDB.ExecSQL(@"
                            DROP VIEW vwFacturenOverzichtClassic");
            objDB.ExecSQL(@"
                            DROP VIEW vwProductiePerKlantPerDagDatum");
            objDB.ExecSQL(@"
                            DROP VIEW vwProductiePerKlantPerWeek");
            objDB.ExecSQL(@"
                            DROP VIEW vwProductiePerMedewPerDagDatum");
            objDB.ExecSQL(@"
                            DROP VIEW vwProductiePerMedewPerWeek");
            objDB.ExecSQL(@"
                            DROP VIEW vwProductiePerWerkcodePerKlantPerDagDatum");
            objDB.ExecSQL(@"
                            DROP VIEW vwUrenRegistratiePerWeek");
            objDB.ExecSQL(@"
                            DROP VIEW vwUrenRegistratiesAlles");
            objDB.ExecSQL(@"
                            DROP VIEW vwUrenRegistratiesWordRapportages");
            objDB.ExecSQL(@"
                            DROP VIEW vwUrenPerDagDatum");
        }
        /// <summary>
        /// Version 11 step. It adds a flag column for reduced-rate entry, renames the existing
        /// general-rate flag to match, and runs the 2019 SBI-code update.
        /// </summary>
        private void UpdateToDabaseversie_11()    //  4.05
        {

            // Same construction as the other steps. This instance is also passed to
            // UpdateDatabaseSbiCodes2019 at the end.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // Non-owners reach CloseApplication before the column add, the rename or the
                // SBI-code update is sent.
                CloseApplication();
            }

            // nieuwe kolom t.b.v. vrije invoer gereduceerd tarief omzetbelasting
            objDB.ExecSQL(@"
-- Add column tblOmzetbelasting.InvoerGereduceerdTariefVrij
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblOmzetbelasting' AND COLUMN_NAME = 'InvoerGereduceerdTariefVrij')
BEGIN
	ALTER TABLE tblOmzetbelasting ADD InvoerGereduceerdTariefVrij [bit] DEFAULT 0 NOT NULL
END");

            // kolom InvoerVrij hernoemd naar InvoerAlgemeenTariefVrij
            objDB.ExecSQL(@"
-- rename column tblOmzetbelasting.InvoerVrij to tblOmzetbelasting.InvoerAlgemeenTariefVrij
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblOmzetbelasting' AND COLUMN_NAME = 'InvoerAlgemeenTariefVrij')
BEGIN
	EXEC SP_RENAME 'tblOmzetbelasting.InvoerVrij','InvoerAlgemeenTariefVrij'
END");

            // update sbi-codes
            UpdateDatabaseSbiCodes2019(objDB);
        }
        /// <summary>
        /// Version 12 step. It drops up to ten bb_ import tables in one batch. Each DROP is guarded
        /// by OBJECT_ID with type U, so tables that are already gone, or never existed, are
        /// skipped.
        /// </summary>
        private void UpdateToDatabaseversie_12()    //  4.1
        {

            // The connection is built before the check, but no statement runs until after it.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // Dropping tables needs ownership, so the check sits before the batch.
                CloseApplication();
            }

            // drop odbc tables tordelix import
            objDB.ExecSQL(@"BEGIN
	                            IF OBJECT_ID (N'bb_codesselection', N'U') IS NOT NULL 
		                            DROP TABLE bb_codesselection 
	                            IF OBJECT_ID (N'bb_companyindicators', N'U') IS NOT NULL  
		                            DROP TABLE bb_companyindicators
	                            IF OBJECT_ID (N'bb_companyrelations', N'U') IS NOT NULL 
		                            DROP TABLE bb_companyrelations
	                            IF OBJECT_ID (N'bb_contactperson', N'U') IS NOT NULL 
		                            DROP TABLE bb_contactperson
	                            IF OBJECT_ID (N'bb_copybudgetrules', N'U') IS NOT NULL  
		                            DROP TABLE bb_copybudgetrules
	                            IF OBJECT_ID (N'bb_crmanager', N'U') IS NOT NULL  
		                            DROP TABLE bb_crmanager
	                            IF OBJECT_ID (N'bb_holdings', N'U') IS NOT NULL 
		                            DROP TABLE bb_holdings
	                            IF OBJECT_ID (N'bb_layout', N'U') IS NOT NULL 
		                            DROP TABLE bb_layout
	                            IF OBJECT_ID (N'bb_report', N'U') IS NOT NULL  
		                            DROP TABLE bb_report
	                            IF OBJECT_ID (N'bb_subsidiaries', N'U') IS NOT NULL 
		                            DROP TABLE bb_subsidiaries
                            END");

        }
        /// <summary>
        /// Version 13 step. The order matters here: IsPlandatum is added first, then a new
        /// work-code group is inserted with IsPlandatum = 1, and then group ID 1 is renamed and
        /// flagged. The second and third batches name that column, so they rely on the add before
        /// them having succeeded.
        /// </summary>
        private void UpdateToDatabaseversie_13()    //  4.2
        {

            // The same DataBase instance runs all four batches, one after another, in the order
            // shown below.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // The two ALTER TABLE ADD statements that follow have no existence guard. They
                // therefore expect PlanDatumIBAangifte and IsPlandatum to be absent when this step
                // starts.
                CloseApplication();
            }

            // add new column Klanten.PlanDatumIBAangifte
            objDB.ExecSQL(@"
            ALTER TABLE [dbo].[Klanten] ADD [PlanDatumIBAangifte] [datetime] NULL");

            // add new column tblWerkcodegroepen [IsPlandatum] [bit] NOT NULL
            objDB.ExecSQL(@"
            ALTER TABLE [dbo].[tblWerkcodegroepen] ADD [IsPlandatum] [bit] DEFAULT 0 NOT NULL");

            // add new IB-werkcodegroep Inkomstenbelasting PD
            objDB.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM tblWerkcodegroepen WHERE Naam = 'Inkomstenbelasting PD') INSERT tblWerkcodegroepen (Naam, Omschrijving, Factuurtekst, IsPlandatum) VALUES ('Inkomstenbelasting PD', 'IB jaarwerkzaamheden op basis van plandatum per klant', 'Werkzaamheden m.b.t. de inkomstenbelasting', 1)");

            // set IsPlandatum=1 for Jaarrekening PD-werkcodegroep
            objDB.ExecSQL(@"
            UPDATE [dbo].[tblWerkcodegroepen] SET Naam='Jaarrekening PD', Omschrijving='Werkzaamheden jaarrekening op basis van plandatum per klant', IsPlandatum=1 WHERE ID=1");

        }
        /// <summary>
        /// Version 14 step. It adds an e-mail column to Klanten without a guard, then removes a
        /// fixed list of database users.
        /// </summary>
        private void UpdateToDatabaseversie_14()    //  4.3
        {

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // Here the owner check comes before the DataBase is constructed, unlike in
                // versions 8 to 13. Either way, no SQL is sent before the check.
                CloseApplication();
            }

            // Only created after the owner check has run. Both batches below use this instance.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            // nieuw veld toegevoegd aan klantgegevens met e-mailadres t.b.v. PM Online
            objDB.ExecSQL(@"
            ALTER TABLE [dbo].[Klanten] ADD [EmailUpdates] [varchar](128) NULL");

            // delete user profiles die niet meer kunnen
            objDB.ExecSQL(@"BEGIN
	                            IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'WELRALOR\PMAcademySQL')
                                    DROP USER [WELRALOR\PMAcademySQL] 
	                            IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'WELRALOR\user_a')
                                    DROP USER [WELRALOR\user_a] 
	                            IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'WELRALOR\user_b')
                                    DROP USER [WELRALOR\user_b] 
	                            IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'WELRALOR\user_c')
                                    DROP USER [WELRALOR\user_c] 
	                            IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'WELRALOR\user_d')
                                    DROP USER [WELRALOR\user_d] 
	                            IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'WELRALOR\Domeingebruikers')
                                    DROP USER [WELRALOR\Domeingebruikers] 
	                            IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N'WELRALOR\Terminal Server Users')
                                    DROP USER [WELRALOR\Terminal Server Users] 
                            END");
        }
        /// <summary>
        /// Version 15 step. It adds a VAT identification column to Klanten and fills it from the
        /// existing OB-nummer for customers that are not sole proprietorships. All of this sits
        /// inside a C# ColumnExists check, so once the column exists nothing runs, not even the
        /// owner check.
        /// </summary>
        private void UpdateToDatabaseversie_15()    //  5.0
        {
            // Built before anything else because the ColumnExists test below needs it. That test
            // is the gate for the whole step.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            // Only when the column is missing does the method need owner rights. After the update,
            // users who are not the owner get through this method without reaching
            // CloseApplication.
            if (!objDB.ColumnExists("Klanten", "BtwIdentificatienummer"))
            {
                //  If the database update is not performed by the database owner,
                //  show a warning and close the application
                if (!BlnIsDBOwner)
                {
                    // Reached only on a database still missing BtwIdentificatienummer, so only the
                    // one-time migration needs the owner.
                    CloseApplication();
                }

                // add column Klanten.BtwIdentificatienummer
                objDB.ExecSQL(@"
                                -- Add column Klanten.BtwIdentificatienummer
                                IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
                                WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'BtwIdentificatienummer')
                                BEGIN
	                                ALTER TABLE Klanten ADD BtwIdentificatienummer [nvarchar](50) NULL
    
                                    INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewBtwIdKlanten', 'true')
                                END");

                // tijdelijke toevoeging / update aan t.b.v. update BtwIdentificatienummer naar klanten.[OB-nummer] 
                // als de btw id niet al is ingevuld en klant een NV/BV is
                objDB.ExecSQL(@"
                                -- Update Klanten.BtwIdentificatienummer
                                IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewBtwIdKlanten' AND Waarde = 'true')
                                BEGIN
                                    DELETE FROM tblInstellingen WHERE Naam = 'IsNewBtwIdKlanten' 
    
                                    UPDATE Klanten SET Klanten.BtwIdentificatienummer = Klanten.[OB-nummer]  
                                        FROM Klanten LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID
                                            WHERE Klanten.BtwIdentificatienummer IS NULL AND Klanten.[OB-nummer] IS NOT NULL AND Klanten.[OB-nummer] <>''
                                            AND (tblRechtsvormen.Rechtsvorm IS NULL OR (LOWER(tblRechtsvormen.Rechtsvorm) NOT LIKE 'eenmanszaak' AND LOWER(tblRechtsvormen.Rechtsvorm) NOT LIKE 'zzp%'))
                                END");
            }
        }
        /// <summary>
        /// Version 16 step. It adds a date column, inserts bridge code 20965 in three languages,
        /// and moves six bridge codes under it. It also drops three old login columns from Klanten
        /// and removes authorization object 1009 along with its role grants.
        /// </summary>
        private void UpdateToDatabaseversie_16()    //  5.1
        {

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // The owner check runs before the connection is created, as in versions 14 and 17.
                CloseApplication();
            }

            // Every version 16 batch runs on this instance. Each batch carries its own guard, so a
            // rerun skips the parts already applied.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            // nieuws kolom toegevoegd t.b.v. digi notarisakte
            objDB.ExecSQL(@"
-- Add column Klanten.DatumLaatsteStatutenwijziging
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'DatumLaatsteStatutenwijziging')
BEGIN
	ALTER TABLE Klanten ADD DatumLaatsteStatutenwijziging [datetime] NULL
END");

            // nieuwe bridgecode opgevoegd
            objDB.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM [dbo].[bb_bridgescheme] WHERE [BridgeCode] = '20965')
BEGIN
    -- Add new bridgecode 20965)
    INSERT INTO bb_bridgescheme([BridgeCode],[Description],[PLB],[TurnoverCode],[LanguageID],[Parent],[LastLevel],[ActivePassive],[Version]) VALUES ('20965','Overige kortlopende schulden','B','N','EN','300900','N','P','10')
    INSERT INTO bb_bridgescheme([BridgeCode],[Description],[PLB],[TurnoverCode],[LanguageID],[Parent],[LastLevel],[ActivePassive],[Version]) VALUES ('20965','Overige kortlopende schulden','B','N','FR','300900','N','P','10')
    INSERT INTO bb_bridgescheme([BridgeCode],[Description],[PLB],[TurnoverCode],[LanguageID],[Parent],[LastLevel],[ActivePassive],[Version]) VALUES ('20965','Overige kortlopende schulden','B','N','NL','300900','N','P','10')
END");


            // nieuwe bridgecode parentcode aangepast t.b.v. opname kortlopende schulden aan groep
            // bridgecode 20965 Overige kortlopende schulden, behorend bij parentcode 300900 Overige kortlopende schulden
            objDB.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM [dbo].[bb_bridgescheme] WHERE [BridgeCode] = '2200' AND [PARENT] = '20965' )
BEGIN
    -- Move bridgecode 2200-2250 to 20965)
    UPDATE bb_bridgescheme SET Parent='20965' WHERE [BridgeCode] = '2200'
    UPDATE bb_bridgescheme SET Parent='20965' WHERE [BridgeCode] = '2210'
    UPDATE bb_bridgescheme SET Parent='20965' WHERE [BridgeCode] = '2215'
    UPDATE bb_bridgescheme SET Parent='20965' WHERE [BridgeCode] = '2220'
    UPDATE bb_bridgescheme SET Parent='20965' WHERE [BridgeCode] = '2240'
    UPDATE bb_bridgescheme SET Parent='20965' WHERE [BridgeCode] = '2250'
END");

            // cleanup unused classic digirecord login
            objDB.ExecSQL(@"
-- remove classic digirecord columns from klanten
IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'Klanten' AND COLUMN_NAME = 'KlantAccountDigiRecord')
BEGIN
	ALTER TABLE [Klanten] DROP COLUMN KlantAccountDigiRecord
	ALTER TABLE [Klanten] DROP COLUMN UserNameDigiRecord
	ALTER TABLE [Klanten] DROP COLUMN PasswordDigiRecord
END");

            // Nieuwe autorisatie object RelatieDigiRecord (1009) verwijderd
            // t.b.v. mogelijkheid open inclusie in PM Online aanmaak gebruiker
            objDB.ExecSQL(@"
                SET IDENTITY_INSERT tblAutorisatieobjecten ON
                -- delete autorisatie object RelatieDigiRecord (1009)
                IF EXISTS (SELECT * FROM tblAutorisatieobjecten WHERE ID=1009)
                BEGIN
                    DELETE FROM tblAutorisaties WHERE tblAutorisaties.ObjectID=1009
                    DELETE FROM tblAutorisatieobjecten WHERE tblAutorisatieobjecten.ID=1009
                END
                SET IDENTITY_INSERT tblAutorisatieobjecten OFF");
        }
        /// <summary>
        /// Version 17 step. It adds a partner-relation type with the explicit ID 0, named
        /// 'Onbekend'. IDENTITY_INSERT is switched on just around the guarded insert, because an
        /// identity column only accepts an explicit value while that setting is ON.
        /// </summary>
        private void UpdateToDatabaseversie_17()    //  5.2
        {

            //  If the database update is not performed by the database owner,
            //  show a warning and close the application
            if (!BlnIsDBOwner)
            {
                // Non-owners are routed to CloseApplication before the connection is even created.
                CloseApplication();
            }

            // Used for a single batch. The IF NOT EXISTS test on ID 0 lets this step run again
            // without inserting a duplicate.
            DataBase objDB = new DataBase(ConfigService.Current.OdbcConnectionString);

            // nieuwe partnerrelatie status 'Onbekend' toegevoed t.b.v. import oude digirecord installatie
            objDB.ExecSQL(@"
SET IDENTITY_INSERT tblPartnerrelatieTypen ON
IF NOT EXISTS (SELECT * FROM tblPartnerrelatieTypen WHERE ID = 0 )
BEGIN
    -- add status 'Onbekend' to tblPartnerrelatieTypen
    INSERT tblPartnerrelatieTypen(ID, Naam) VALUES (0, 'Onbekend')
END
SET IDENTITY_INSERT tblPartnerrelatieTypen OFF");
        }
        #endregion

    }
}
