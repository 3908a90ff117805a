/*
 * Brings an existing SQL Server database's schema and reference data up to numbered database
 * versions 3 through 7, with one private method per version, all on the partial
 * InitializationService class. Each method builds a DataBase from the configured ODBC connection
 * string and calls CloseApplication when BlnIsDBOwner is false. It then sends a sequence of T-SQL
 * batches through ExecSQL and passes the same DataBase object to helper update methods defined
 * elsewhere in the class. Almost every change sits behind an existence check on
 * INFORMATION_SCHEMA, the sys catalog views or the target rows, so repeating a method skips work
 * already done. Where data must be filled only once after a schema change, a marker row in
 * tblInstellingen is written in the guarded block and consumed by a later batch.
 */
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Online;
using BRANODEX.Services;
using System;
using System.Data.SqlClient;
using System.Windows;

namespace BusinessLogic
{
    public partial class InitializationService
    {
        #region Database versie 3 
        /// <summary>
        /// Database updaten naar versie 3, bijbehorend bij PM-Record versie 13.1.11
        /// </summary>
        private void UpdateToDatabaseversie_3()
        {
            // The target database is whatever ConfigService.Current points to, and this one
            // DataBase instance is shared by every batch and helper call in the method.
            DataBase db = new DataBase(ConfigService.Current.OdbcConnectionString);

            // The batches alter tables and force identity values, which need owner rights, so
            // CloseApplication is called before any SQL is sent when BlnIsDBOwner is false.
            if (!BlnIsDBOwner)
            {
                CloseApplication();
            }

            // The column and the 'IsNewTekstvakBanken' marker are created in the same IF block.
            // The marker therefore appears only when the column is new, and a database that
            // already had the column keeps its existing chkTekstvakBanken values.
            db.ExecSQL(
            @"
-- Add column tblPMReportSpecificaties.chkTekstvakBanken
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'chkTekstvakBanken')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD chkTekstvakBanken [bit] NOT NULL DEFAULT 0
    
    INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewTekstvakBanken', 'true')
END");

            // This runs as a separate ExecSQL call because SQL Server resolves column names when a
            // batch is compiled, so one batch that both added and updated chkTekstvakBanken would
            // fail. The marker is deleted before the update, so a rerun changes nothing. Examples:
            // iTBV 8 with SubID 3 is set to 1, but SubID 4 and SubID 12 are not. iTBV 10 with
            // SubID 66 is set, and only rows with chkTekstvak = 1 qualify at all.
            db.ExecSQL(
            @"
-- Update tblPMReportSpecificaties.chkTekstvakBanken
IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewTekstvakBanken' AND Waarde = 'true')
BEGIN
    DELETE FROM tblInstellingen WHERE Naam = 'IsNewTekstvakBanken' 
    
    UPDATE tblPMReportSpecificaties SET chkTekstvakBanken = 1
        WHERE chkTekstvak = 1 AND 
        (
        (iTBV = 8 AND ((SubID <= 10 AND NOT SubID = 4) OR SubID = 11 OR SubID = 13)) 
        OR (iTBV = 9 AND (SubID <= 14 OR SubID = 69 OR SubID = 70))
        OR (iTBV = 10 AND (SubID <= 23 OR (SubID >= 65 AND SubID <= 69)))
        OR (iTBV = 11 AND (SubID <= 5 OR SubID = 11 OR SubID = 12 OR SubID = 17 OR SubID = 20 OR SubID = 21))
        )
END");

            // Because the new column is NOT NULL with a default, SQL Server fills it for existing
            // rows, so every current entity starts as active (1).
            db.ExecSQL(
            @"
-- Add column tblEntiteiten.IsActief
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblEntiteiten' AND COLUMN_NAME = 'IsActief')
BEGIN
	ALTER TABLE tblEntiteiten ADD IsActief [bit] NOT NULL DEFAULT ((1))
END");

            // IDENTITY_INSERT allows the explicit IDs 8002–8005, all children of 8001, and is
            // switched off at the end because only one table per session can have it on. Each new
            // object is granted without mutation rights to every role that already holds 8001. For
            // example, roles 2 and 5 on 8001 yield eight new tblAutorisaties rows. The grants sit
            // inside the same guard, so reruns do not duplicate them.
            db.ExecSQL(
            @"
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON

-- Add new autorisatie object Facturatie_Facturatie (8002)
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 8002)
BEGIN
	INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (8002, N'Facturatie_Facturatie', 0, N'Toegang tot factureren.', 8001)

	INSERT INTO tblAutorisaties (RolID, ObjectID, HeeftMutatierechten) 
	SELECT RolID, 8002, 0 FROM tblAutorisaties WHERE ObjectID = 8001
END

-- Add new autorisatie object Facturatie_Overzichten (8003)
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 8003)
BEGIN
	INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (8003, N'Facturatie_Overzichten', 0, N'Toegang tot de facturatie overzichten.', 8001)

	INSERT INTO tblAutorisaties (RolID, ObjectID, HeeftMutatierechten) 
	SELECT RolID, 8003, 0 FROM tblAutorisaties WHERE ObjectID = 8001
END

-- Add new autorisatie object Facturatie_Beheer (8004)
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 8004)
BEGIN
	INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (8004, N'Facturatie_Beheer', 0, N'Toegang tot het beheer en instellingen van de facturatie.', 8001)

	INSERT INTO tblAutorisaties (RolID, ObjectID, HeeftMutatierechten) 
	SELECT RolID, 8004, 0 FROM tblAutorisaties WHERE ObjectID = 8001
END

-- Add new autorisatie object Facturatie_Stamgegevens (8005)
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 8005)
BEGIN
	INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (8005, N'Facturatie_Stamgegevens', 0, N'Toegang tot het beheer van de facturatie stamgegevens.', 8001)

	INSERT INTO tblAutorisaties (RolID, ObjectID, HeeftMutatierechten) 
	SELECT RolID, 8005, 0 FROM tblAutorisaties WHERE ObjectID = 8001
END

SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

            // These helpers run in this order on the same DataBase, after the facturatie objects
            // exist and before the urenregistratie objects below.
            UpdateDatabaseHRM(db);
            UpdateDatabaseHRM_100301_Adresveldencorrectie(db);
            UpdateDatabaseHRM_100301_Bankverwijzing(db);
            UpdateDatabaseHRMopleidingenStudiestatus(db);
            UpdateDatabaseHRMaanpassenSysteemtabel_FTEfactor(db);
            UpdateDatabaseHRMtitulatuur(db);
            UpdateDatabaseHRMmedewerkertypen(db);
            UpdateDatabaseHRMcontractsoorten(db);

            // Urenregistratie
            db.ExecSQL(
            @"
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 21007)
BEGIN
    -- Add new autorisatie object Urenregistratie_Entiteit (21007)
    INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (21007, N'Urenregistratie_Entiteit', 0, N'Mogelijkheid om de entiteit van een registratie te wijzigen.', 21001)
END
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

            // This batch follows the same pattern as the 21007 batch before it, again under parent
            // 21001. Unlike the facturatie objects, no tblAutorisaties rows are copied, so no role
            // has 21008 until it is granted elsewhere.
            db.ExecSQL(
            @"
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 21008)
BEGIN
    -- Add new autorisatie object Urenregistratie_Accorderingen (21008)
    INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (21008, N'Urenregistratie_Accorderingen', 0, N'Mogelijkheid om dagen van medewerkers te accorderen en accorderingen te verwijderen.', 21001)
END
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

            // Each urenregistratie batch turns IDENTITY_INSERT on and off itself, so the three
            // inserts are independent and any one can be skipped on its own.
            db.ExecSQL(
            @"
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON
IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 21009)
BEGIN
    -- Add new autorisatie object Urenregistratie_Overzichten (21009)
    INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (21009, N'Urenregistratie_Overzichten', 0, N'Mogelijkheid om rapporten en overzichten van de uren- en artikelregistratie te genereren.', 21001)
END
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");
        }
        #endregion

        #region Database versie 4
        /// <summary>
        /// Database updaten naar versie 4, bijbehorend bij PM-Record versie 14.1.0.
        /// </summary>
        private void UpdateToDatabaseversie_4()
        {
            // Version 4 consists only of two helper calls that share this connection. The
            // report-specification helper runs before the audit-plan helper.
            DataBase db = new DataBase(ConfigService.Current.OdbcConnectionString);

            // This is the same owner check as in version 3, made before either helper touches the
            // database.
            if (!BlnIsDBOwner)
            {
                CloseApplication();
            }

            this.UpdateDatabasePMReportSpecificaties(db);
            this.UpdateDatabaseAuditPlan(db);
        }
        #endregion

        #region Database versie 5
        /// <summary>
        /// Database updaten naar versie 5, bijbehorend bij PM-Record versie 14.4.0.
        /// </summary>
        private void UpdateToDatabaseversie_5()
        {
            // Besides the SBI helper and new authorization objects, version 5 adds loan subcodes
            // 71–80 for iTBV 9 and new columns on the bb_ tables. It also adds tblOmzetbelasting,
            // tblApplicatieParameters, the bb_period_blocked table and tblApplicaties rows 5–7.
            // The loan subcodes are guarded only on SubID 71, so all ten are inserted together or
            // not at all.
            DataBase db = new DataBase(ConfigService.Current.OdbcConnectionString);

            // This owner check guards all the DDL that follows in version 5.
            if (!BlnIsDBOwner)
            {
                CloseApplication();
            }

            // The SBI code update runs before any other version 5 batch.
            this.UpdateDatabaseSbiCodes2016(db);

            // Objects 10003 and 10004 go under 10001, and 21010 goes under 21001. Each is inserted
            // only if its ID is missing, and none is copied to existing roles.
            db.ExecSQL(
            @"
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON

IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 10003)
BEGIN
    -- Add new autorisatie object HRM_Dossier (10003)
    INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (10003, N'HRM_Dossier', 0, N'Toegang tot het eigen personeelsdossier.', 10001)
END

IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 10004)
BEGIN
    -- Add new autorisatie object HRM_PersoneelskaartAfdeling (10004)
    INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (10004, N'HRM_PersoneelskaartAfdeling', 0, N'Toegang voor afdelingshoofden tot de personeelskaarten van de onder zijn of haar afdeling vallende personeelsleden. Middels deze autorisatie krijgt het afdelingshoofd echter géén mutatierechten en géén toegang tot de personeelsdossiers van de betreffende personeelsleden.', 10001)
END

IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 21010)
BEGIN
    -- Add new autorisatie object Urenregistratie_AlleAfdelingen (21010)
    INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving], [ParentID]) VALUES (21010, N'Urenregistratie_AlleAfdelingen', 0, N'Toegang tot alle afdelingen. Hierdoor worden i.c.m. de autorisatie ‘Urenregistratie_CentraleInvoer’ tevens de gebruikers zichtbaar die onder een andere afdeling vallen dan de afdeling waar de gebruiker zelf deel van uitmaakt.', 21001)
END

SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

            //leningen
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM tblLeningenSubcode WHERE iTBV = 9 AND SubID = 71)
BEGIN
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (71, 20701, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (72, 20702, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (73, 20703, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (74, 20704, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (75, 20705, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (76, 20706, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (77, 20707, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (78, 20708, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (79, 20709, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (80, 20710, 9)
END");

            // db.bb_settings
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_settings' AND COLUMN_NAME = 'DecimalPoint')
BEGIN
    ALTER TABLE [dbo].[bb_settings] ADD [DecimalPoint] [char](1) NULL DEFAULT (',')
END");

            // A nullable column added with DEFAULT leaves existing rows NULL in SQL Server, so the
            // UPDATE sets DecimalPoint to ',' for rows already in bb_settings. It depends on the
            // preceding batch having added DecimalPoint. Because it is guarded by the absence of
            // db_Version, the fill happens only on the run that adds db_Version.
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_settings' AND COLUMN_NAME = 'db_Version')
BEGIN
    ALTER TABLE [dbo].[bb_settings] ADD [db_Version] [int] NULL DEFAULT ((0))
    UPDATE [dbo].[bb_settings] SET [DecimalPoint] = ','
END");

            // The column is nullable without a default, so existing rows and new rows that omit it
            // hold NULL.
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_settings' AND COLUMN_NAME = 'LeadsheetTemplate')
BEGIN
    ALTER TABLE [dbo].[bb_settings] ADD [LeadsheetTemplate] [nvarchar](100) NULL
END");

            // db.bb_fdf
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_fdf' AND COLUMN_NAME = 'DecimalPoint')
BEGIN
    ALTER TABLE [dbo].[bb_fdf] ADD [DecimalPoint] [char](1) NULL DEFAULT (',')
END");

            // The default of 1 applies only to rows inserted after this change. Existing bb_fdf
            // rows keep NULL in NumberOfSheets, just as they do in the DecimalPoint column added
            // just before.
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_fdf' AND COLUMN_NAME = 'NumberOfSheets')
BEGIN
    ALTER TABLE [dbo].[bb_fdf] ADD [NumberOfSheets] [int] NULL DEFAULT ((1))
END");

            // db.bb_bridgescheme
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_bridgescheme' AND COLUMN_NAME = 'LeadsheetCode')
BEGIN
    ALTER TABLE [dbo].[bb_bridgescheme] ADD [LeadsheetCode] NVARCHAR (50)  NULL
END");

            //db.bb_report
            db.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_report' AND COLUMN_NAME = 'GroupHeaderStyle')
BEGIN

ALTER TABLE [dbo].[bb_report]
ADD [GroupHeaderStyle]  NVARCHAR (512) NULL,
    [ColumnHeaderStyle] NVARCHAR (512) NULL,
    [CellStyle]         NVARCHAR (512) NULL,
    [CellNegativeStyle] NVARCHAR (512) NULL,
    [TotalsLevel3Style] NVARCHAR (512) NULL,
    [TotalsLevel2Style] NVARCHAR (512) NULL,
    [TotalsLineStyle]   NVARCHAR (512) NULL,
    [BreakOnLevel3]     BIT            DEFAULT 0 NULL,
    [PageSize]          INT            DEFAULT 45 NULL
END
");

            //db.bb_period_blocked
            db.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES 
WHERE TABLE_NAME = 'bb_period_blocked')
BEGIN
CREATE TABLE [dbo].[bb_period_blocked](
	[CompanyID] [int] NOT NULL,
	[Year] [int] NOT NULL,
	[Period] [int] NOT NULL,
	[RBE] [char](1) NOT NULL,
	[Blocked] [char](1) NOT NULL DEFAULT 'N',
PRIMARY KEY CLUSTERED 
(
	[CompanyID] ASC,
	[Year] ASC,
	[Period] ASC,
	[RBE] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON, FILLFACTOR = 90) ON [PRIMARY]
) ON [PRIMARY]

END");

            // tblOmzetbelasting
            db.ExecSQL(
            @"
-- Add column tblOmzetbelasting.ValueAddedTaxAmountTotalNew
-- Add column tblOmzetbelasting.ValueAddedTaxAmountTotalOld
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblOmzetbelasting' AND COLUMN_NAME = 'ValueAddedTaxAmountTotalNew')
BEGIN
	ALTER TABLE tblOmzetbelasting ADD ValueAddedTaxAmountTotalNew [float] NULL
	ALTER TABLE tblOmzetbelasting ADD ValueAddedTaxAmountTotalOld [float] NULL
END");

            // tblApplicatieParameters
            db.ExecSQL(
            @"
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
    WHERE TABLE_NAME = 'tblApplicatieParameters' AND COLUMN_NAME = 'MedewerkerId')
BEGIN
	ALTER Table tblApplicatieParameters ADD MedewerkerId INT NULL
END

");

            //tblApplicaties
            db.ExecSQL(
            @"
IF(SELECT ID FROM tblApplicaties WHERE ID = 5) IS NULL
BEGIN
SET IDENTITY_INSERT	tblApplicaties ON
	INSERT INTO tblApplicaties (ID, Code ,Omschrijving)
	VALUES (5, 'SNCGBB', 'Snelstart .Net ComGateway Bb')
SET IDENTITY_INSERT tblApplicaties OFF
END

IF(SELECT ID FROM tblApplicaties WHERE ID = 6) IS NULL
BEGIN
SET IDENTITY_INSERT	tblApplicaties ON
	INSERT INTO tblApplicaties (ID, Code ,Omschrijving)
	VALUES (6, 'SNCGPM', 'Snelstart .Net ComGateway PmRecord')
SET IDENTITY_INSERT tblApplicaties OFF
END

IF(SELECT ID FROM tblApplicaties WHERE ID = 7) IS NULL
BEGIN
SET IDENTITY_INSERT	tblApplicaties ON
	INSERT INTO tblApplicaties (ID, Code ,Omschrijving)
	VALUES (7, 'SNCGFE', 'Snelstart .Net ComGateway FacturenExport')
SET IDENTITY_INSERT tblApplicaties OFF
END

");
        }
        #endregion

        #region Database versie 6
        /// <summary>
        /// Database updaten naar versie 6, bijbehorend bij PM-Record versie 14.4.1.
        /// </summary>
        private void UpdateToDatabaseversie_6()
        {
            // Version 6 widens KlantNr and introduces tblAandachtspuntenTypen as a lookup
            // referenced by tblAandachtspunten.TypeID, then fills it once.
            DataBase db = new DataBase(ConfigService.Current.OdbcConnectionString);

            // This owner check runs before the ALTER COLUMN and CREATE TABLE statements below.
            if (!BlnIsDBOwner)
            {
                CloseApplication();
            }

            // The column is widened only when its current type and length match the checked
            // values. Going from 8 to 25 characters keeps existing values, and the column stays
            // nullable.
            db.ExecSQL(
            @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'Klanten'
      AND Column_Name = 'KlantNr' AND data_type = 'NVARCHAR ' AND character_maximum_length =8)
BEGIN
ALTER TABLE [dbo].[Klanten]
ALTER COLUMN [KlantNr] NVARCHAR(25) NULL
END");
            // The type 'U' filter limits the match to user tables. The TypeID column and the
            // 'IsNewtblAandachtspuntenTypen' marker are added only in the run that creates the
            // table, which ties the one-time fill below to that run.
            db.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblAandachtspuntenTypen]') AND type in (N'U'))
BEGIN
    CREATE TABLE [dbo].[tblAandachtspuntenTypen](
    [ID] [int] IDENTITY(1,1) NOT NULL,
    [Type] [nvarchar](255) NULL
    CONSTRAINT [PK_tblAandachtspuntenTypen] PRIMARY KEY CLUSTERED
    ([ID] ASC
    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]

    ALTER TABLE dbo.tblAandachtspunten ADD [TypeID] [Int] NULL

    INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewtblAandachtspuntenTypen', 'true')

END");
            // The index is created in its own batch after TypeID exists. It is looked up by name,
            // so an index on TypeID under a different name would not stop a second one from being
            // created.
            db.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblAandachtspunten]') AND name = N'IX_tblAandachtspunten_TypeID')
CREATE NONCLUSTERED INDEX [IX_tblAandachtspunten_TypeID] ON [dbo].[tblAandachtspunten]
(
	[TypeID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
");
            // WITH CHECK validates existing rows when the key is added. This succeeds right after
            // creation because the new TypeID values are all NULL, and NULL foreign key values are
            // not checked.
            db.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblAandachtspunten_tblAandachtspuntenTypen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblAandachtspunten]'))
    ALTER TABLE [dbo].[tblAandachtspunten]  WITH CHECK ADD  CONSTRAINT [FK_tblAandachtspunten_tblAandachtspuntenTypen] FOREIGN KEY([TypeID])
    REFERENCES [dbo].[tblAandachtspuntenTypen] ([ID])
");
            // The marker is removed first, so the seven types are seeded and mapped only once, and
            // each type is inserted only if that text is missing. TypeID is then taken by matching
            // each row's [Soort Aantekening] text to Type, so 'Bezwaar' receives the ID of the
            // 'Bezwaar' type row. Text with no matching type leaves TypeID NULL, and two type rows
            // with the same text would make the subquery fail.
            db.ExecSQL(@"
IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewtblAandachtspuntenTypen' AND Waarde = 'true')
BEGIN
    DELETE FROM tblInstellingen WHERE Naam = 'IsNewtblAandachtspuntenTypen' 
    
    IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Aantekening') INSERT tblAandachtspuntenTypen(Type) Values ('Aantekening')

    IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Algemeen') INSERT tblAandachtspuntenTypen(Type) Values ('Algemeen')

    IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Bedenkingen') INSERT tblAandachtspuntenTypen(Type) Values ('Bedenkingen')

    IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Bezwaar') INSERT tblAandachtspuntenTypen(Type) Values ('Bezwaar')

    IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Management letter') INSERT tblAandachtspuntenTypen(Type) Values ('Management letter')

    IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Onzekerheden') INSERT tblAandachtspuntenTypen(Type) Values ('Onzekerheden')

    IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Volgend jaar') INSERT tblAandachtspuntenTypen(Type) Values ('Volgend jaar')

    --eenmalig vullen van alle achtervoegsels vanuit de oude waarden
    UPDATE tblAandachtspunten SET TypeID=(SELECT ID FROM tblAandachtspuntenTypen WHERE Type=tblAandachtspunten.[Soort Aantekening])
END");
        }

        #endregion

        #region Database versie 7
        /// <summary>
        /// Database updaten naar versie 7, bijbehorend bij PM-Record versie 14.4.3.
        /// </summary>
        private void UpdateToDatabaseversie_7()
        {
            // Version 7 adds object 25001 with no ParentID, so it sits at the top level. It is
            // granted without mutation rights to every role that holds object 24001, and then the
            // HRM property helper runs.
            DataBase db = new DataBase(ConfigService.Current.OdbcConnectionString);

            // This is the same owner check as the earlier versions, made before the identity
            // insert into tblAutorisatieobjecten.
            if (!BlnIsDBOwner)
            {
                CloseApplication();
            }

            // Add new autorisatie object SbrRapportage (25001)
            db.ExecSQL(@"
                SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON
                -- Add new autorisatie object SbrRapportage (25001)
                IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 25001)
                BEGIN
	                INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving]) VALUES (25001, N'SbrRapportage', 0, N'Gebruik van module SBR Rapportage.')

	                INSERT INTO tblAutorisaties (RolID, ObjectID, HeeftMutatierechten) 
	                SELECT RolID, 25001, 0 FROM tblAutorisaties WHERE ObjectID = 24001 -- SbrManager
                END
                SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

            // The helper receives the same DataBase and runs only after the SbrRapportage batch
            // has been sent.
            UpdateDatabaseHRMbedrijfseigendommen(db);
        }
        #endregion
    }
}
