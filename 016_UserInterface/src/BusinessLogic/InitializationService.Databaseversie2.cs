/*
 * Brings an SQL Server database up to schema version 2 by sending a fixed sequence of schema and
 * data statements through one BRANODEX.DataBase instance, after checking BlnIsDBOwner. Most steps
 * guard themselves with an existence or length check, or are written so that a second run changes
 * nothing further. This means the statements shown here can be sent again to a database that has
 * already been upgraded. Order matters where constraints are involved: the bb_bridge key is
 * dropped before JournalCode is widened, and duplicates are deleted before the composite key is
 * added. Likewise, tblInstellingen is deduplicated before its unique constraint is created, and
 * the helper methods all receive the same DataBase object.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Threading;
using System.Windows.Controls;
using System.Windows.Annotations;
using System.Threading.Tasks;
using System.Data.Odbc;
using BRANODEX.File;
using BRANODEX.Base;
using BRANODEX.Synchronization;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Services;
using BRANODEX.Domain;
using BusinessLogic;

namespace BusinessLogic
{
    public partial class InitializationService
    {

        #region Implementation
        // flag die aangeeft of de gebruiker de DBowner is
        private bool BlnIsDBOwner { get; set; }

        /// <summary>
        /// Aanpassingen voor release 1.4 (dbversie 2)
        /// </summary>
        /// <remarks>
        /// LETOP: Onderstaande code moet minimaal éénmaal draaien 
        /// na release van dit nummer
        /// </remarks>
        private void UpdateToDatabaseversie_2()
        {
            // One DataBase object is built from the configured ODBC connection string and passed
            // to every helper below, so all inline statements and helper methods work against the
            // same database. ColumnExists and TableExists on this object supply the guards that
            // are checked on the C# side rather than inside the SQL text.
            var DB = new BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString);

            // The ownership check runs before the first ExecSQL. A user for whom BlnIsDBOwner is
            // false therefore reaches CloseApplication before any ALTER, CREATE, constraint change
            // or IDENTITY_INSERT below is sent to the database.
            if (!BlnIsDBOwner)
            {
                CloseApplication();
            }

            // BEGIN Afspraken diversen rapporten - adjust tblFaktuurAfspraken
            if (!DB.ColumnExists("tblFaktuurAfspraken", "Verslagjaar"))
            {
                // The DEFAULT 0 is what makes a NOT NULL column possible on a table that may
                // already hold rows. SQL Server fills each existing agreement with Verslagjaar = 0
                // instead of rejecting the ALTER. The ColumnExists check skips this step on later
                // runs, since adding a column that already exists raises an error.
                string SQL = "ALTER TABLE tblFaktuurAfspraken ADD Verslagjaar int NOT NULL DEFAULT 0";
                DB.ExecSQL(SQL);
            }
            // END Afspraken diversen rapporten

            // Tabel 'tblDocTrefwoorden' aanmaken (waarvan [Naam] uniek is)
            if (!DB.TableExists("tblDocTrefwoorden"))
            {
                // The CREATE TABLE text has no existence check of its own; the surrounding
                // TableExists guard is what keeps a second run from failing on an existing object.
                // ID is an identity column starting at 1 with step 1 and is the clustered primary
                // key. Naam is required and limited to 60 characters, and Omschrijving is optional
                // up to 1024.
                DB.ExecSQL(@"
-- Create table tblDocTrefwoorden
CREATE TABLE [dbo].[tblDocTrefwoorden](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[Naam] [nvarchar](60) NOT NULL,
	[Omschrijving] [nvarchar](1024) NULL,
 CONSTRAINT [PK_tblDocTrefwoorden] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]
) ON [PRIMARY]");

                // The unique constraint is added in a separate statement once the table exists,
                // inside the same branch, so it is created together with a new table. From then
                // on, an insert or update that repeats an existing Naam is rejected by the
                // database.
                DB.ExecSQL(@"
-- Add unique constraint to column tblDocTrefwoorden.Naam
ALTER TABLE dbo.tblDocTrefwoorden 
ADD CONSTRAINT IX_tblDocTrefwoorden_Naam_Unique UNIQUE NONCLUSTERED 
( Naam )");
            }

            #region Establish a changed tblIsoLanden
            // Geef 'INSERT' toegang tot tblIsoLanden.ID
            DB.ExecSQL(@"
SET IDENTITY_INSERT [dbo].[tblIsoLanden] ON
-- Add new country 'Bonaire, Saint Eustatius en Saba'
IF NOT EXISTS (SELECT ID from tblIsoLanden where ID = 241)
BEGIN
    INSERT [dbo].[tblIsoLanden] ([ID], [Naam], [IsoCode2], [IsoCode3]) VALUES (241, N'Bonaire, Saint Eustatius en Saba', N'BQ', N'BES')
END
-- -- Add new country 'Curaçao'
IF NOT EXISTS (SELECT ID from tblIsoLanden where ID = 242)
BEGIN
    INSERT [dbo].[tblIsoLanden] ([ID], [Naam], [IsoCode2], [IsoCode3]) VALUES (242, N'Curaçao', N'CW', N'CUW')
END
---- Add new country 'Sint Maarten'
IF NOT EXISTS (SELECT ID from tblIsoLanden where ID = 243)
BEGIN
    INSERT [dbo].[tblIsoLanden] ([ID], [Naam], [IsoCode2], [IsoCode3]) VALUES (243, N'Sint Maarten', N'SX', N'SXM')
END
SET IDENTITY_INSERT [dbo].[tblIsoLanden] OFF");
            #endregion

            #region Establish a changed tblDocumenttypen
            // Configureer de type documenten in BRANODEX-Record
            DB.ExecSQL(@"
-- Rename 'Identiteitsbewijs' to 'Ander identiteitsbewijs'
UPDATE tblDocumenttypen SET Naam = N'Ander identiteitsbewijs' WHERE ID = 3

-- Rename 'Europese reiskaart' to 'Identiteitskaart'
UPDATE tblDocumenttypen SET Naam = N'Identiteitskaart' WHERE ID = 4

-- Add new documenttype 'Bromfietsrijbewijs'
IF NOT EXISTS (SELECT ID from tblDocumenttypen where ID = 9)
BEGIN
	SET IDENTITY_INSERT [dbo].[tblDocumenttypen] ON
	INSERT [dbo].[tblDocumenttypen] ([ID], [Naam], [Omschrijving], [IsPersoonstype]) VALUES (9, N'Bromfietsrijbewijs', NULL, 1)
	SET IDENTITY_INSERT [dbo].[tblDocumenttypen] OFF
END");
            #endregion

            #region bb_bridgescheme - remove column Versie
            // Veld met naam 'Versie' bij tabel bb_bridgescheme is niet nodig.
            DB.ExecSQL(@"
-- Remove column bb_bridgescheme.Versie
IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_bridgescheme' AND COLUMN_NAME = 'Versie')
BEGIN
	ALTER TABLE [bb_bridgescheme] DROP COLUMN Versie
END");
            #endregion

            #region Inconsistenties bb_bridge bijwerken
            // Zorg voor juiste uitgangssituatie bb_bridge tbv het toekennen van de primary key...
            // ...allereerst verwijdering huidige primary key van de tabel bb_bridge
            DB.ExecSQL(@"
-- Get the name of the primary key of the bb_bridge table
DECLARE @PrimaryKeyName NVARCHAR(256);

SET @PrimaryKeyName =
 (SELECT QUOTENAME(constraint_name)
  FROM information_schema.table_constraints
  WHERE constraint_type = 'PRIMARY KEY'
   AND table_schema = 'dbo'
   AND table_name = 'bb_bridge');

-- Remove primary key from bb_bridge table
IF @PrimaryKeyName IS NOT NULL
BEGIN
	EXEC sp_rename @PrimaryKeyName, 'PK_bb_bridge', 'OBJECT';
	ALTER TABLE dbo.bb_bridge DROP CONSTRAINT PK_bb_bridge;
END");

            // ...aanpassen lengte van JournalCode
            DB.ExecSQL(@"
-- Alter column bb_bridge.JournalCode (lengte vergroten naar 255)
IF (SELECT CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS 
WHERE TABLE_NAME = 'bb_bridge' AND COLUMN_NAME = 'JournalCode') <> 255
BEGIN
	ALTER TABLE dbo.bb_bridge ALTER COLUMN JournalCode varchar(255) NOT NULL
END");

            // ...verwijdering duplicate rijen en toekennen primary key
            DB.ExecSQL(@"
-- Remove duplicate rows from table bb_bridge
DELETE T FROM (
	SELECT 
	Row_Number() Over(Partition BY JournalCode, BridgeCode, CompanyID ORDER BY JournalCode, BridgeCode, CompanyID) AS RowNumber
	FROM bb_bridge) T
WHERE T.RowNumber > 1

-- Add compostite primary key constraint to bb_bridge table (columns JournalCode, BridgeCode, CompanyID)
IF NOT EXISTS (SELECT * 
FROM information_schema.table_constraints 
WHERE constraint_type = 'PRIMARY KEY' AND table_schema = 'dbo' AND table_name = 'bb_bridge')
BEGIN
	ALTER TABLE dbo.bb_bridge 
	ADD CONSTRAINT PK_bb_bridge
	PRIMARY KEY(JournalCode, BridgeCode, CompanyID)
END");
            #endregion  

            #region Verlengen Ref bij tabel tblDocs
            // Veld met naam Ref bij tabel tblDocs verlengen naar 1024
            DB.ExecSQL(@"
-- Alter column tblDocs.Ref (lengte vergroten naar 1024)
IF (SELECT CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS 
WHERE TABLE_NAME = 'tblDocs' AND COLUMN_NAME = 'Ref') <> 1024
BEGIN
	ALTER TABLE dbo.tblDocs ALTER COLUMN Ref nvarchar(1024) NULL
END");
            #endregion

            #region Duplicate entries at table 'tblInstellingen' 
            // Zorg dat tabel tblInstellingen(tblInstellingen.Naam) uniek wordt ...
            // ...allereerst verwijdering duplicate rijen
            DB.ExecSQL(@"
-- Remove duplicate rows from table tblInstellingen
DELETE T FROM (
	SELECT 
	Row_Number() Over(Partition BY Naam ORDER BY Naam) AS RowNumber
	FROM tblInstellingen) T
WHERE T.RowNumber > 1");

            // ... aanpassen tabel tblInstellingen
            DB.ExecSQL(@"
-- Add unique constraint to column tblInstellingen.Naam
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblInstellingen]') AND name = N'IX_tblInstellingen_Naam_Unique')
BEGIN
	ALTER TABLE dbo.tblInstellingen 
	ADD CONSTRAINT IX_tblInstellingen_Naam_Unique UNIQUE NONCLUSTERED 
	( Naam )
END");
            #endregion

            #region Relatiebeheer: Liggende streep door naam
            // Herstel VolledigeNaam voor Persoon
            DB.ExecSQL(@"
-- Repair script: Update tblPersonen.VolledigeNaam
UPDATE tblPersonen
SET VolledigeNaam = 
	CASE
		WHEN NULLIF(Voorletters, '') IS NULL AND NULLIF(Tussenvoegsels, '') IS NULL THEN Achternaam
		ELSE RTRIM(RTRIM(Achternaam + ', ' + ISNULL(Voorletters, '')) + ' ' + ISNULL(Tussenvoegsels, ''))
	END
WHERE NULLIF(Achternaam, '') IS NOT NULL");
            #endregion

            #region Tabel aanmaken met feestdagen
            // Here the existence check lives in the SQL itself rather than in C#. Matching
            // sys.objects on type U limits the check to user tables, so the CREATE is skipped once
            // DatumTabelFeestdagen exists. ID has no IDENTITY, so the insert below must supply it
            // and uses the year as the key; every holiday column is a nullable datetime.
            DB.ExecSQL(@"
-- Create table DatumTabelFeestdagen
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[DatumTabelFeestdagen]') AND type in (N'U'))
BEGIN
CREATE TABLE [dbo].[DatumTabelFeestdagen](
	[ID] [int] NOT NULL,
	[Nieuwjaarsdag] [datetime] NULL,
	[1ePaasdag] [datetime] NULL,
	[2ePaasdag] [datetime] NULL,
	[Koninginnedag] [datetime] NULL,
	[Bevrijdingsdag] [datetime] NULL,
	[Hemelvaartsdag] [datetime] NULL,
	[1ePinksterdag] [datetime] NULL,
	[2ePinksterdag] [datetime] NULL,
	[1eKerstdag] [datetime] NULL,
	[2eKerstdag] [datetime] NULL,
 CONSTRAINT [PK_DatumTabelFeestdagen] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]
) ON [PRIMARY]
END");

            #region Insert data 2012 t/m 2025
            // The fill runs only when the table has no rows at all, which makes it all-or-nothing:
            // fourteen inserts, one per year, with IDs 2012 through 2025. If even one row already
            // exists, nothing is inserted. Extending this list therefore has no effect on a
            // database that was filled earlier; a new year would need its own guarded insert keyed
            // on ID. Each value is a binary literal cast with CAST(... AS DateTime).
            DB.ExecSQL(@"
-- Fill table DatumTabelFeestdagen
IF NOT EXISTS (SELECT * FROM [dbo].[DatumTabelFeestdagen])
BEGIN
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2012, CAST(0x00009FCB00000000 AS DateTime), CAST(0x0000A02D00000000 AS DateTime), CAST(0x0000A02E00000000 AS DateTime), CAST(0x0000A04300000000 AS DateTime), CAST(0x0000A04800000000 AS DateTime), CAST(0x0000A05400000000 AS DateTime), CAST(0x0000A05E00000000 AS DateTime), CAST(0x0000A05F00000000 AS DateTime), CAST(0x0000A13200000000 AS DateTime), CAST(0x0000A13300000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2013, CAST(0x0000A13900000000 AS DateTime), CAST(0x0000A19200000000 AS DateTime), CAST(0x0000A19300000000 AS DateTime), CAST(0x0000A1B000000000 AS DateTime), CAST(0x0000A1B500000000 AS DateTime), CAST(0x0000A1B900000000 AS DateTime), CAST(0x0000A1C300000000 AS DateTime), CAST(0x0000A1C400000000 AS DateTime), CAST(0x0000A29F00000000 AS DateTime), CAST(0x0000A2A000000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2014, CAST(0x0000A2A600000000 AS DateTime), CAST(0x0000A31300000000 AS DateTime), CAST(0x0000A31400000000 AS DateTime), CAST(0x0000A31900000000 AS DateTime), CAST(0x0000A32200000000 AS DateTime), CAST(0x0000A33A00000000 AS DateTime), CAST(0x0000A34400000000 AS DateTime), CAST(0x0000A34500000000 AS DateTime), CAST(0x0000A40C00000000 AS DateTime), CAST(0x0000A40D00000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2015, CAST(0x0000A41300000000 AS DateTime), CAST(0x0000A47100000000 AS DateTime), CAST(0x0000A47200000000 AS DateTime), CAST(0x0000A48700000000 AS DateTime), CAST(0x0000A48F00000000 AS DateTime), CAST(0x0000A49800000000 AS DateTime), CAST(0x0000A4A200000000 AS DateTime), CAST(0x0000A4A300000000 AS DateTime), CAST(0x0000A57900000000 AS DateTime), CAST(0x0000A57A00000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2016, CAST(0x0000A58000000000 AS DateTime), CAST(0x0000A5D600000000 AS DateTime), CAST(0x0000A5D700000000 AS DateTime), CAST(0x0000A5F500000000 AS DateTime), CAST(0x0000A5FD00000000 AS DateTime), CAST(0x0000A5FD00000000 AS DateTime), CAST(0x0000A60700000000 AS DateTime), CAST(0x0000A60800000000 AS DateTime), CAST(0x0000A6E700000000 AS DateTime), CAST(0x0000A6E800000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2017, CAST(0x0000A6EE00000000 AS DateTime), CAST(0x0000A75700000000 AS DateTime), CAST(0x0000A75800000000 AS DateTime), CAST(0x0000B2CC00000000 AS DateTime), CAST(0x0000A76A00000000 AS DateTime), CAST(0x0000A77E00000000 AS DateTime), CAST(0x0000A78800000000 AS DateTime), CAST(0x0000A78900000000 AS DateTime), CAST(0x0000A85400000000 AS DateTime), CAST(0x0000A85500000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2018, CAST(0x0000A85B00000000 AS DateTime), CAST(0x0000A8B500000000 AS DateTime), CAST(0x0000A8B600000000 AS DateTime), CAST(0x0000A8CF00000000 AS DateTime), CAST(0x0000A8D700000000 AS DateTime), CAST(0x0000A8DC00000000 AS DateTime), CAST(0x0000A8E600000000 AS DateTime), CAST(0x0000A8E700000000 AS DateTime), CAST(0x0000A9C100000000 AS DateTime), CAST(0x0000A9C200000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2019, CAST(0x0000A9C800000000 AS DateTime), CAST(0x0000AA3600000000 AS DateTime), CAST(0x0000AA3700000000 AS DateTime), CAST(0x0000AA3C00000000 AS DateTime), CAST(0x0000AA4400000000 AS DateTime), CAST(0x0000AA5D00000000 AS DateTime), CAST(0x0000AA6700000000 AS DateTime), CAST(0x0000AA6800000000 AS DateTime), CAST(0x0000AB2E00000000 AS DateTime), CAST(0x0000AB2F00000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2020, CAST(0x0000AB3500000000 AS DateTime), CAST(0x0000AB9B00000000 AS DateTime), CAST(0x0000AB9C00000000 AS DateTime), CAST(0x0000ABAA00000000 AS DateTime), CAST(0x0000ABB200000000 AS DateTime), CAST(0x0000ABC200000000 AS DateTime), CAST(0x0000ABCC00000000 AS DateTime), CAST(0x0000ABCD00000000 AS DateTime), CAST(0x0000AC9C00000000 AS DateTime), CAST(0x0000AC9D00000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2021, CAST(0x0000ACA300000000 AS DateTime), CAST(0x0000AD0000000000 AS DateTime), CAST(0x0000AD0100000000 AS DateTime), CAST(0x0000AD1700000000 AS DateTime), CAST(0x0000AD1F00000000 AS DateTime), CAST(0x0000AD2700000000 AS DateTime), CAST(0x0000AD3100000000 AS DateTime), CAST(0x0000AD3200000000 AS DateTime), CAST(0x0000AE0900000000 AS DateTime), CAST(0x0000AE0A00000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2022, CAST(0x0000AE1000000000 AS DateTime), CAST(0x0000AE7A00000000 AS DateTime), CAST(0x0000AE7B00000000 AS DateTime), CAST(0x0000AE8400000000 AS DateTime), CAST(0x0000AE8C00000000 AS DateTime), CAST(0x0000AEA100000000 AS DateTime), CAST(0x0000AEAB00000000 AS DateTime), CAST(0x0000AEAC00000000 AS DateTime), CAST(0x0000AF7600000000 AS DateTime), CAST(0x0000AF7700000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2023, CAST(0x0000AF7D00000000 AS DateTime), CAST(0x0000AFDF00000000 AS DateTime), CAST(0x0000AFE000000000 AS DateTime), CAST(0x0000AFF100000000 AS DateTime), CAST(0x0000AFF900000000 AS DateTime), CAST(0x0000B00600000000 AS DateTime), CAST(0x0000B01000000000 AS DateTime), CAST(0x0000B01100000000 AS DateTime), CAST(0x0000B0E300000000 AS DateTime), CAST(0x0000B0E400000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2024, CAST(0x0000B0EA00000000 AS DateTime), CAST(0x0000B14400000000 AS DateTime), CAST(0x0000B14500000000 AS DateTime), CAST(0x0000B15F00000000 AS DateTime), CAST(0x0000B16700000000 AS DateTime), CAST(0x0000B16B00000000 AS DateTime), CAST(0x0000B17500000000 AS DateTime), CAST(0x0000B17600000000 AS DateTime), CAST(0x0000B25100000000 AS DateTime), CAST(0x0000B25200000000 AS DateTime))
    INSERT [dbo].[DatumTabelFeestdagen] ([ID], [Nieuwjaarsdag], [1ePaasdag], [2ePaasdag], [Koninginnedag], [Bevrijdingsdag], [Hemelvaartsdag], [1ePinksterdag], [2ePinksterdag], [1eKerstdag], [2eKerstdag]) VALUES (2025, CAST(0x0000B25800000000 AS DateTime), CAST(0x0000B2C500000000 AS DateTime), CAST(0x0000B2C600000000 AS DateTime), CAST(0x0000B2CB00000000 AS DateTime), CAST(0x0000B2D400000000 AS DateTime), CAST(0x0000B2EC00000000 AS DateTime), CAST(0x0000B2F600000000 AS DateTime), CAST(0x0000B2F700000000 AS DateTime), CAST(0x0000B3BE00000000 AS DateTime), CAST(0x0000B3BF00000000 AS DateTime))
END");
            #endregion
            #endregion

            #region Aanpassen lengte Tariefcode
            // This ALTER has no existence or length guard and is sent on every run; repeating it
            // with the same definition leaves the column unchanged. It also sets the column to
            // allow NULL. If any stored Tariefcode is longer than four characters, SQL Server
            // refuses to narrow the column and the statement fails.
            DB.ExecSQL(@"
-- Alter column tblPersoneelEigen.Tariefcode (lengte vergroten naar 4)
ALTER TABLE tblPersoneelEigen ALTER COLUMN Tariefcode nvarchar (4) NULL");
            #endregion

            #region Adressen in 'tblEntiteiten' kan over nummers gaan
            // RepairAdressen receives the shared DataBase object. It runs after the tblDocs,
            // tblInstellingen, tblPersonen and holiday steps, and before the Email column and the
            // Plaats update on tblEntiteiten below.
            RepairAdressen(DB);
            #endregion

            #region Functionaliteit: Persoonlijke velden
            // CreateRelatieVrijeVeldenTables is called with the shared DataBase object, between
            // the address repair and the tblEntiteiten changes. Nothing later in this method reads
            // what it creates.
            CreateRelatieVrijeVeldenTables(DB);
            #endregion

            #region tblEntiteiten uitbreiden en reparatie lege plaatsnamen
            // The check is done from C# rather than in SQL, so a rerun skips the ALTER instead of
            // raising a duplicate-column error.
            if (!DB.ColumnExists("tblEntiteiten", "Email"))
            {
                // The new column is nullable with no default, so every existing entity row gets
                // NULL for Email. It is declared varchar(128), unlike the nvarchar text columns
                // added elsewhere in this method.
                DB.ExecSQL("ALTER TABLE tblEntiteiten ADD Email [varchar](128) NULL");
            }
            // This update runs unconditionally on every call. It replaces NULL Plaats values with
            // an empty string and only touches rows that are still NULL, so a second run right
            // after updates nothing. Entities without a place name at the time of the run then
            // hold '' rather than NULL.
            DB.ExecSQL(@"
UPDATE tblEntiteiten SET Plaats = '' WHERE Plaats IS NULL");
            #endregion

            #region Set Jaarstukken Port referentiecodes (tblKoppelklant) Langere referentiecode
            // ReportingCode verlengen naar nvarchar(50)
            DB.ExecSQL(@"
-- Alter column bb_leadsheet_documents.ReportingCode (lengte vergroten naar 50)
IF (SELECT CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS 
WHERE TABLE_NAME = 'bb_leadsheet_documents' AND COLUMN_NAME = 'ReportingCode') <> 50
BEGIN
	-- Remove primary key from bb_leadsheet_documents table
	EXEC ('ALTER TABLE [dbo].[bb_leadsheet_documents] DROP CONSTRAINT leadsheet_docs_PK')

    -- Alter column bb_leadsheet_documents.ReportingCode (lengte vergroten naar 50)
	EXEC ('ALTER TABLE [dbo].[bb_leadsheet_documents] ALTER COLUMN [ReportingCode] [nvarchar] (50) NOT NULL')

	-- Add compostite primary key constraint to bb_leadsheet_documents table
	EXEC ('ALTER TABLE [dbo].[bb_leadsheet_documents] ADD CONSTRAINT [leadsheet_docs_PK] PRIMARY KEY CLUSTERED 
	(
		[CompanyID] ASC,
		[Year] ASC,
		[Period] ASC,
		[RBE] ASC,
		[ReportingCode] ASC,
		[doc_id] ASC
	)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]')
END");
            #endregion

            #region Verhoging dbversie tot 15
            // Aanleg index tbv. dbversie up van 14 naar 15  
            DB.ExecSQL(@"
-- Add index tblFakturenKop.Gefaktureerd
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblFakturenKop]') AND name = N'IX_tblFakturenKop_Gefaktureerd')
CREATE NONCLUSTERED INDEX [IX_tblFakturenKop_Gefaktureerd] ON [dbo].[tblFakturenKop] 
(
	[Gefaktureerd] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON)");
            #endregion

            #region Richting DB zorgen voor actualiteit BRANODEX-Reporting(gegevens)
            // UpdateDatabasePMReportgegevens gets the shared DataBase object. It runs after the
            // tblFakturenKop index has been created and before the SBI-code updates.
            UpdateDatabasePMReportgegevens(DB);
            #endregion
            #region verhoging dbversie tot 17 
            // SBI-codes 2014 en 2015 bijwerken
            UpdateDatabaseSbiCodes2014(DB);
            // The 2015 SBI update is called directly after the 2014 one, keeping the years in
            // ascending order. Both run before UpdateDatabasePMReport10, whose region is labelled
            // for the 2016 codes.
            UpdateDatabaseSbiCodes2015(DB);
            #endregion

            #region Reporting: implementatie SBI-codes 2016
            // UpdateDatabasePMReport10 follows the 2014 and 2015 SBI updates and precedes the
            // IsBsnMaskEnabled column on tblPersonen. Like every other helper here, it receives
            // the same DataBase object.
            UpdateDatabasePMReport10(DB);
            #endregion

            #region DBG: Inconsistentie privacy
            #region BRANODEX-Record: BSN maskering verrouping per persoon
            // Toegevoegde kolom voor BSN maskering instellingen per persoon
            DB.ExecSQL(@"
-- Add column tblPersonen.IsBsnMaskEnabled
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPersonen' AND COLUMN_NAME = 'IsBsnMaskEnabled')
BEGIN
	ALTER TABLE tblPersonen ADD IsBsnMaskEnabled [bit] NOT NULL DEFAULT ((1))
END");
            #endregion
            #endregion

            #region Support for new facturation process MyAccount
            #region Added fields to facturation process model tables

            // UpdateDatabaseFacturatie is called after the IsBsnMaskEnabled column has been added
            // to tblPersonen, using the same DataBase object.
            UpdateDatabaseFacturatie(DB);

            #endregion
            #endregion

            #region Update 'Autorisatieobjecten'

            // UpdateAutorisatieobjecten is the last step of the method. Every inline statement and
            // helper above has already been sent by the time it is called, and the method returns
            // right after it.
            UpdateAutorisatieobjecten(DB);

            #endregion

        }

        #endregion
    }
}
