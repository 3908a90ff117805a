/*
 * Upgrades the SQL Server schema and data from database version 18 to 31, one private method per
 * version on the partial InitializationService. Each method builds its own DataBase from
 * ConfigService.Current.OdbcConnectionString and sends T-SQL text through ExecSQL. Most methods
 * first check BlnIsDBOwner. Many statements are wrapped in existence or data-type checks against
 * INFORMATION_SCHEMA, sys.indexes, sys.columns or the target rows, so a repeated run skips work
 * already done. Order inside a method matters: duplicates are removed before unique constraints
 * are added, paths are backed up before they are stripped, and parent tables are created before
 * their foreign keys. Versions 24 and 25 also open a progress window before their work and close
 * it at the end.
 */
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Services;
using BRANODEX.Synchronization;
using BRANODEX.Webservice.Base;
using System;
using System.Linq;
using System.Windows;
using UserInterface;
using UserInterface.Windows;

namespace BusinessLogic
{
    public partial class InitializationService
    {
        /// <summary>
        /// Adds nullable PM Online link columns, adds authorisation object 10, removes
        /// authorisation object 6001 and drops one bb_fdf row.
        /// </summary>
        private void UpdateToDatabaseversie_18()
        {
            // Only the database owner may change the schema; when BlnIsDBOwner is false,
            // CloseApplication is called. The later steps repeat this check.
            if (!BlnIsDBOwner) { CloseApplication(); }

            // Every step creates its own DataBase instance; nothing is shared between versions
            // except the configured connection string.
            DataBase tempDataBase = new DataBase(ConfigService.Current.OdbcConnectionString);

            // Each ALTER is wrapped in an INFORMATION_SCHEMA.COLUMNS lookup, so when the column
            // already exists the batch does nothing. The new columns are nullable, so existing
            // rows need no value.
            tempDataBase.ExecSQL(@"
-- Add column tblEntiteiten.PmOnlineLicenseeNumber
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblEntiteiten' AND COLUMN_NAME = 'PmOnlineLicenseeNumber')
BEGIN
	ALTER TABLE tblEntiteiten ADD PmOnlineLicenseeNumber [nvarchar](100) NULL
END");

            tempDataBase.ExecSQL(@"
-- Add column tblNAW.PmOnlineCrmAccountId
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblNAW' AND COLUMN_NAME = 'PmOnlineCrmAccountId')
BEGIN
	ALTER TABLE tblNaw ADD PmOnlineCrmAccountId uniqueidentifier NULL
END");

            tempDataBase.ExecSQL(@"
-- Add column tblRelatieContactpersonen.PmOnlineCrmContactId
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblRelatieContactpersonen' AND COLUMN_NAME = 'PmOnlineCrmContactId')
BEGIN
	ALTER TABLE tblRelatieContactpersonen ADD PmOnlineCrmContactId uniqueidentifier NULL
END");

            // ID 10 is written explicitly, so IDENTITY_INSERT must be ON for the INSERT and is
            // switched OFF again right after. The NOT EXISTS guard keeps a second run from
            // inserting a duplicate key.
            tempDataBase.ExecSQL(@"
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] ON
    -- Add new autorisatie object Record_PmOnlinePortal_Beheer (10)
    IF NOT EXISTS (SELECT * FROM [dbo].[tblAutorisatieobjecten] WHERE ID = 10)
    BEGIN
        INSERT [dbo].[tblAutorisatieobjecten] ([ID], [Naam], [IsMuterenEnabled], [Omschrijving]) VALUES (10, N'Record_PmOnline_Beheer', 0, N'Beheer van de integratie tussen PM-Record en PM Online.')
    END
SET IDENTITY_INSERT [dbo].[tblAutorisatieobjecten] OFF");

            // Rows in tblAutorisaties that point to object 6001 are deleted before the object
            // itself, so no authorisation row is left pointing to a missing object.
            tempDataBase.ExecSQL(@"
                SET IDENTITY_INSERT tblAutorisatieobjecten ON
                -- delete autorisatie object Dossiermanager (6001)
                IF EXISTS (SELECT * FROM tblAutorisatieobjecten WHERE ID=6001)
                BEGIN
                    DELETE FROM tblAutorisaties WHERE tblAutorisaties.ObjectID=6001
                    DELETE FROM tblAutorisatieobjecten WHERE tblAutorisatieobjecten.ID=6001
                END
                SET IDENTITY_INSERT tblAutorisatieobjecten OFF");

            // Delete record in bb_fdf where FDFName = "Exact online webservices"
            tempDataBase.ExecSQL(@"
-- Delete 'Exact online webservices' from bb_fdf
IF EXISTS(SELECT * FROM bb_fdf WHERE FDFName = 'Exact online webservices')
BEGIN
    DELETE FROM bb_fdf WHERE FDFName = 'Exact online webservices' 
END");
        }

        /// <summary>
        /// Adds a nonclustered index on tblPersonen.Geboortedatum. The sys.indexes lookup by index
        /// name skips creation when the index already exists.
        /// </summary>
        private void UpdateToDatabaseversie_19()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            DataBase tempDataBase = new DataBase(ConfigService.Current.OdbcConnectionString);

            tempDataBase.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblPersonen]') AND name = N'IX_tblPersonen_Geboortedatum')
            CREATE NONCLUSTERED INDEX [IX_tblPersonen_Geboortedatum] ON [dbo].[tblPersonen]
            (
	         [Geboortedatum] ASC
            )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON)
            ");
        }

        /// <summary>
        /// Adds loan category 14 and the PmOnlineUserId column, then fills that column from the
        /// e-mail address only when the column was created in this run.
        /// </summary>
        private void UpdateToDatabaseversie_20()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            DataBase tempDataBase = new DataBase(ConfigService.Current.OdbcConnectionString);

            // The explicit ID 14 needs IDENTITY_INSERT ON. IsLanglopend = 1 marks the new category
            // as long-term.
            tempDataBase.ExecSQL(@"
SET IDENTITY_INSERT tblLeningcategorieen ON
IF NOT EXISTS (SELECT * FROM tblLeningcategorieen WHERE ID = 14)
BEGIN
    INSERT tblLeningcategorieen (ID, Naam, IsLanglopend) VALUES (14, 'Oudedagsverplichting', 1)
END
SET IDENTITY_INSERT tblLeningcategorieen OFF");

            // When the column is created, the marker setting IsNewPmOnlineUserId = 'true' is
            // written in the same batch. The fill is done in a separate ExecSQL call because SQL
            // Server will not compile a batch that refers to a column added within that same
            // batch.
            tempDataBase.ExecSQL(@"
-- Add column tblPersoneelEigen.PmOnlineUserId
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'PmOnlineUserId')
BEGIN
	ALTER TABLE tblPersoneelEigen ADD PmOnlineUserId [nvarchar](50)      
    
    INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewPmOnlineUserId', 'true')
END");

            // The marker means the column was just added, so existing users are filled only once.
            // If the column already existed, no marker was written and nothing changes. The marker
            // is deleted first, and only rows with a NULL PmOnlineUserId and a non-empty e-mail
            // address are copied.
            tempDataBase.ExecSQL(@"
-- Update tblPersoneelEigen.PmOnlineUserId
IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewPmOnlineUserId' AND Waarde = 'true')
BEGIN
    DELETE FROM tblInstellingen WHERE Naam = 'IsNewPmOnlineUserId' 
    
    UPDATE tblPersoneelEigen SET tblPersoneelEigen.PmOnlineUserId = tblPersoneelEigen.[E-mailadres]  
            WHERE PmOnlineUserId IS NULL AND tblPersoneelEigen.[E-mailadres] IS NOT NULL AND tblPersoneelEigen.[E-mailadres] <>''
END");
        }

        /// <summary>
        /// For four tables, removes rows that repeat a key and then adds a unique constraint on
        /// that key. Each delete must run before its constraint, because ADD CONSTRAINT UNIQUE
        /// fails while duplicates exist.
        /// </summary>
        private void UpdateToDatabaseversie_21()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            var tempDataBase = new DataBase(ConfigService.Current.OdbcConnectionString);

            // ROW_NUMBER restarts for each (RelatieID, iEigenSjabloon) pair and counts in ID
            // order, so the row with the lowest ID is kept. For example, three rows for the same
            // pair with IDs 7, 9 and 12 get numbers 1, 2 and 3, and IDs 9 and 12 are deleted. NULL
            // keys fall into one partition, which matches the unique constraint allowing only one
            // NULL combination.
            tempDataBase.ExecSQL(@"
-- Remove duplicate rows from table tblPMReportOnderdelen
DELETE T FROM (
SELECT 
	Row_Number() Over(Partition BY RelatieID, iEigenSjabloon ORDER BY RelatieID, iEigenSjabloon, ID) AS RowNumber
	FROM tblPMReportOnderdelen) T
	WHERE T.RowNumber > 1");

            // The sys.indexes check uses the constraint name, because a UNIQUE constraint is
            // backed by an index of the same name.
            tempDataBase.ExecSQL(@"
-- Add unique constraint to columns tblPMReportOnderdelen.iEigenSjabloon and tblPMReportOnderdelen.RelatieID
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblPMReportOnderdelen]') AND name = N'IX_tblPMReportOnderdelen_iEigenSjablooonRelatieID_Unique')
BEGIN
	ALTER TABLE dbo.tblPMReportOnderdelen 
	ADD CONSTRAINT IX_tblPMReportOnderdelen_iEigenSjablooonRelatieID_Unique UNIQUE NONCLUSTERED (iEigenSjabloon, RelatieID)
END");

            tempDataBase.ExecSQL(@"
-- Remove duplicate rows from table tblPMReport
DELETE T FROM (
SELECT 
	Row_Number() Over(Partition BY RelatieID ORDER BY RelatieID, ID) AS RowNumber
	FROM tblPMReport) T
	WHERE T.RowNumber > 1");

            tempDataBase.ExecSQL(@"
-- Add unique constraint to columns tblPMReport.RelatieID
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblPMReport]') AND name = N'IX_tblPMReport_RelatieID_Unique')
BEGIN
    ALTER TABLE dbo.tblPMReport 
	ADD CONSTRAINT IX_tblPMReport_RelatieID_Unique UNIQUE NONCLUSTERED (RelatieID)
END");

            // Same delete-then-constrain pair for tblAandelenkapitaal, keeping only the lowest ID
            // per RelatieID.
            tempDataBase.ExecSQL(@"
-- Remove duplicate rows from table tblAandelenkapitaal
DELETE T FROM (
SELECT 
	Row_Number() Over(Partition BY RelatieID ORDER BY RelatieID, ID) AS RowNumber
	FROM tblAandelenkapitaal) T
	WHERE T.RowNumber > 1");

            tempDataBase.ExecSQL(@"
-- Add unique constraint to columns tblPMReport.RelatieID
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblAandelenkapitaal]') AND name = N'IX_tblAandelenkapitaal_RelatieID_Unique')
BEGIN
    ALTER TABLE dbo.tblAandelenkapitaal 
	ADD CONSTRAINT IX_tblAandelenkapitaal_RelatieID_Unique UNIQUE NONCLUSTERED (RelatieID)
END");

            // Here the key has three columns, GroepID, RelatieID and KostprijsJN, so rows that
            // differ only in KostprijsJN are both kept.
            tempDataBase.ExecSQL(@"
-- Remove duplicate rows from table tblOmzetKostprijsGroepen
DELETE T FROM (
SELECT 
	Row_Number() Over(Partition BY GroepID, RelatieID, KostprijsJN ORDER BY RelatieID, GroepID, KostprijsJN, ID) AS RowNumber
	FROM tblOmzetKostprijsGroepen) T
	WHERE T.RowNumber > 1");

            tempDataBase.ExecSQL(@"
-- Add unique constraint to columns tblOmzetKostprijsGroepen.GroepID, tblOmzetKostprijsGroepen.RelatieID and tblOmzetKostprijsGroepen.KostprijsJN
IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblOmzetKostprijsGroepen]') AND name = N'IX_tblOmzetKostprijsGroepen_GroepIDRelatieIDKostprijsJN_Unique')
BEGIN
	ALTER TABLE dbo.tblOmzetKostprijsGroepen 
	ADD CONSTRAINT IX_tblOmzetKostprijsGroepen_GroepIDRelatieIDKostprijsJN_Unique UNIQUE NONCLUSTERED (GroepID, RelatieID, KostprijsJN)
END");
        }

        /// <summary>
        /// The UPDATE below has no WHERE clause, so every tblPostUitgaand row gets [Check] = 1,
        /// including rows that were already set.
        /// </summary>
        private void UpdateToDatabaseversie_22()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            var tempDataBase = new DataBase(ConfigService.Current.OdbcConnectionString);

            // Bij een upgrade van PM-record worden alle tblPostUitgaand records gemarkeerd als ready for checking en gefaald doordat het bestand niet gevonden wordt.
            // Deze records worden bij het eerste op te halen en weer ge-exporteerd.
            tempDataBase.ExecSQL(@"UPDATE tblPostUitgaand SET [Check] = 1");
        }

        /// <summary>
        /// Adds tblPersonen.Geboorteplaats if missing and changes the type of
        /// tblPersoneelEigenVerlofAanvragen.AantalUren.
        /// </summary>
        private void UpdateToDatabaseversie_23()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            DataBase tempDataBase = new DataBase(ConfigService.Current.OdbcConnectionString);

            tempDataBase.ExecSQL(@"
-- Add column tblPersonen.Geboorteplaats
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPersonen' AND COLUMN_NAME = 'Geboorteplaats')
BEGIN
	ALTER TABLE tblPersonen ADD Geboorteplaats [nvarchar](256)      
END");

            // No existence check is needed: altering a column to the type it already has changes
            // nothing. DECIMAL(5, 2) allows at most 999.99 hours, with two decimals, for example
            // 7.50.
            tempDataBase.ExecSQL(@"ALTER TABLE [dbo].[tblPersoneelEigenVerlofAanvragen] ALTER COLUMN [AantalUren] [DECIMAL](5, 2)");
        }

        /// <summary>
        /// Bestanden DMS verplaatst. Bestandspad in database wegstrippen
        /// </summary>
        private void UpdateToDatabaseversie_24()
        {
            // Strips the digital-dossier root folder from stored document paths and drops every
            // tblGeleideJR column except its key and link columns.
            DataBase database = new DataBase(ConfigService.Current.OdbcConnectionString);
            // A trailing backslash is removed so that exactly one separator can be appended in the
            // REPLACE patterns below. For example, "D:\Dossiers\" becomes "D:\Dossiers", and the
            // pattern becomes 'D:\Dossiers\'.
            string temp = ConfigService.Current.DigitaalDossier;
            if (temp.EndsWith("\\"))
            {
                temp = temp.Substring(0, temp.Length - 1);
            }

            // The progress window opened here is closed by progressWindow.Close() at the end of
            // the method.
            ShowProgressWindow(0);

            // Backup maken
            database.ExecSQL("UPDATE tblDocs SET OorspronkelijkePad = Pad");
            // A failed statement does not stop the step. When ErrorCount is non-zero,
            // GetErrorText(1) is called and the next statement still runs.
            if (database.ErrorCount != 0)
            {
                database.GetErrorText(1);
            }

            // This must run after the backup into OorspronkelijkePad, or the full original path is
            // lost. Single quotes in the folder are doubled so the SQL literal stays intact. For
            // example, Pad 'D:\Dossiers\Klant\a.pdf' becomes 'Klant\a.pdf'. Paths outside the
            // folder are left unchanged.
            database.ExecSQL($"UPDATE tblDocs SET Pad = REPLACE(Pad, '{temp.Replace("'", "''")}\\', '')");
            if (database.ErrorCount != 0)
            {
                database.GetErrorText(1);
            }

            // tblDocMakerBatchDocs may not exist yet, because it is created by version 25, so its
            // Bestandspad is only rewritten when the table is present.
            if (database.TableExists("tblDocMakerBatchDocs"))
            {
                database.ExecSQL(@"UPDATE tblDocMakerBatchDocs SET Bestandspad = REPLACE(Bestandspad, '" + temp.Replace("'", "''") + "\\', '')");
            }

            // Stripped versie
            string cmd = "SELECT * FROM tblGeleideJR";

            // The SELECT * is used only to read the current column list of tblGeleideJR; the row
            // data itself is not used.
            System.Data.DataTable returnData = new System.Data.DataTable();
            database.GetData(cmd, returnData);

            // Behalve onderstaande Columns, aan dit adhv (standaard) sjabloon eerst de values voor de Constraint ophalen
            // Daarna i.s.m. de Constraint de Constraint verwijderen
            // Daarna basistabel controleren op de betreffende columns en deze verwijderen
            foreach (var item in returnData.Columns)
            {
                string columnname = ((System.Data.DataColumn)item).ColumnName;

                // ID, RelatieID, Jaar, CPID and AccordeerDatum are kept; every other column found
                // is dropped.
                if (columnname != "ID" && columnname != "RelatieID" && columnname != "Jaar" && columnname != "CPID" && columnname != "AccordeerDatum")
                {
                    // SQL Server refuses DROP COLUMN while a default constraint is bound to the
                    // column. This batch therefore collects an ALTER TABLE ... DROP CONSTRAINT for
                    // each default on the column from sys.default_constraints and runs them. If
                    // the column has no default, @Command stays empty and nothing is executed. The
                    // column name is placed in a quoted literal, with single quotes doubled.
                    cmd = @"BEGIN
	                    declare @table_name nvarchar(256)

	                    declare @Command nvarchar(max) = ''

	                    set @table_name = N'tblGeleideJR'

	                    select @Command = @Command + 'ALTER TABLE ' + @table_name + ' drop constraint ' + d.name + CHAR(10)+ CHAR(13)
	                    from sys.tables t
	                    join sys.default_constraints d on d.parent_object_id = t.object_id
	                    join sys.columns c on c.object_id = t.object_id
		                     and c.column_id = d.parent_column_id
	                    where t.name = @table_name and c.name in ('" + columnname.Replace("'", "''") + @"')

                        execute (@Command)
                    END";

                    database.ExecSQL(cmd);

                    // The column name goes inside square brackets, so any ] in it is doubled. This
                    // keeps names with spaces or symbols valid.
                    cmd = "ALTER TABLE dbo.tblGeleideJR DROP COLUMN [" + columnname.Replace("]", "]]") + "]";
                    database.ExecSQL(cmd);

                    if (database.ErrorCount > 0)
                    {
                        database.GetErrorText(1);
                    }
                }
            }

            // Closes the window opened by ShowProgressWindow(0) at the start of the method.
            progressWindow.Close();
        }

        /// <summary>
        /// Database met rekening houden met DocMakerAlleBatches
        /// </summary>
        private void UpdateToDatabaseversie_25()
        {
            // Creates the DocMaker batch tables with their keys and indexes when they are missing,
            // then makes sure tblDocMakerBatchDocs has ReservedPoststuknummer.
            DataBase database = new DataBase(ConfigService.Current.OdbcConnectionString);

            ShowProgressWindow(0);

            // Only tblDocMakerBatchDocs is checked, but both tables are created inside this block.
            if (!database.TableExists("tblDocMakerBatchDocs"))
            {
                // tblDocMakerBatchBeheer is created first because tblDocMakerBatchDocs.BatchID
                // will reference it.
                string cmd = @"CREATE TABLE [dbo].[tblDocMakerBatchBeheer](
                            [ID][int] IDENTITY(1, 1) NOT NULL,
	                        [RegistrantID] [int] NOT NULL,
	                        [Mailbron] [nvarchar] (60) NULL,
	                        [MailbronID] [nvarchar] (60) NULL,
                            [Onderwerp] [nvarchar] (255) NULL,
	                        [Batchdatum] [datetime] NULL,
	                        [Afgehandelddatum] [datetime] NULL,
	                        [Type] [nvarchar] (60) NULL,
	                        [Referentie] [nvarchar] (1024) NULL,
                         CONSTRAINT[aaaaatblDocMakerBatchBeheer_PK] PRIMARY KEY CLUSTERED
                        (
                           [ID] ASC
                        )WITH(PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON[PRIMARY]
                        ) ON[PRIMARY]";

                database.ExecSQL(cmd);

                cmd = @"CREATE TABLE [dbo].[tblDocMakerBatchDocs](
	                        [ID] [int] IDENTITY(1,1) NOT NULL,
	                        [BatchID] [int] NOT NULL,
	                        [RelatieID] [int] NOT NULL,
	                        [DocID] [int] NULL,
	                        [CPID] [int] NULL,
	                        [Documentdatum] [datetime] NULL,
	                        [Verzenddatum] [datetime] NULL,
	                        [Bestandsnaam] [nvarchar](255) NULL,
	                        [Bestandspad] [nvarchar](500) NULL,
	                        [Trefwoorden] [nvarchar](500) NULL,
	                        [Toelichting] [nvarchar](900) NULL,
	                        [Jaarcode] [nvarchar](50) NULL,
                         CONSTRAINT [aaaaatblDocMakerBatchDocs_PK] PRIMARY KEY CLUSTERED 
                        (
	                        [ID] ASC
                        )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                        ) ON [PRIMARY]";

                database.ExecSQL(cmd);

                // The foreign keys are added only after both tables exist. WITH CHECK validates
                // existing rows, which are none on freshly created tables. They link batches to
                // tblPersoneelEigen and link documents to tblNAW, tblPersonen and tblDocs.
                cmd = @"ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblDocMakerBatchBeheer] FOREIGN KEY([BatchID])
                            REFERENCES [dbo].[tblDocMakerBatchBeheer] ([ID])

                          ALTER TABLE [dbo].[tblDocMakerBatchBeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchBeheer_tblPersoneelEigen] FOREIGN KEY([RegistrantID])
                            REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])

                          ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblNAW] FOREIGN KEY([RelatieID])
                            REFERENCES [dbo].[tblNAW] ([RelatieID])

                          ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblPersonen] FOREIGN KEY([CPID])
                            REFERENCES [dbo].[tblPersonen] ([ID])

                          ALTER TABLE[dbo].[tblDocMakerBatchDocs] WITH CHECK ADD CONSTRAINT[FK_tblDocMakerBatchDocs_tblDocs] FOREIGN KEY([DocID])
                            REFERENCES[dbo].[tblDocs] ([Doc_id])";

                database.ExecSQL(cmd);

                // Indexes on the foreign-key and date/subject columns, created once together with
                // the tables.
                cmd = @"CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Batchdatum ON tblDocMakerBatchBeheer (Batchdatum)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Onderwerp ON tblDocMakerBatchBeheer (Onderwerp)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_RegistrantID ON tblDocMakerBatchBeheer (RegistrantID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Afgehandelddatum ON tblDocMakerBatchBeheer (Afgehandelddatum)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_MailbronID ON tblDocMakerBatchBeheer (MailbronID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_BatchID ON tblDocMakerBatchDocs (BatchID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_RelatieID ON tblDocMakerBatchDocs (RelatieID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_CPID ON tblDocMakerBatchDocs (CPID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_Documentdatum ON tblDocMakerBatchDocs (Documentdatum)";

                database.ExecSQL(cmd);
            }

            // This runs whether the tables were just created or already existed, so both fresh and
            // older installs end up with the nullable ReservedPoststuknummer column.
            if (database.TableExists("tblDocMakerBatchDocs") && !database.ColumnExists("tblDocMakerBatchDocs", "ReservedPoststuknummer"))
            {
                string cmd = @"ALTER TABLE tblDocMakerBatchDocs ADD ReservedPoststuknummer [nvarchar](50) NULL";

                database.ExecSQL(cmd);
            }

            progressWindow.Close();
        }

        /// <summary>
        /// Bugfix herstellen voor intern minimum dossierschema
        /// </summary>
        private void UpdateToDatabaseversie_26()
        {
            // Makes sure a dossier schema named 'Minimum' exists, linked to the 'Permanent'
            // dossier.
            if (!BlnIsDBOwner) { CloseApplication(); }

            var tempDataBase = new DataBase(ConfigService.Current.OdbcConnectionString);

            // GetCount is asked for the number of tblExplFoldersParent rows named 'Minimum'; the
            // inserts run only when that number is zero.
            if (tempDataBase.GetCount("DossierSchemaID", "tblExplFoldersParent", "DossierSchemaNaam ='Minimum'") == 0)
            {
                // The parent row is inserted first so that its generated DossierSchemaID can be
                // read back by the INSERT ... SELECT that follows.
                tempDataBase.ExecSQL("INSERT INTO tblExplFoldersParent (DossierSchemaNaam) VALUES ('Minimum')");
                // Selecting by name picks up the ID just generated, without reading it into C#.
                tempDataBase.ExecSQL(@"INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id) 
                                      SELECT DossierSchemaID, 'Permanent'
                                      FROM tblExplFoldersParent
                                      WHERE DossierSchemaNaam='Minimum'");
            }
        }

        /// <summary>
        /// Database toevoegen van Kolommen t.b.v. AP-Compleet legenda/Genereren
        /// </summary>
        private void UpdateToDatabaseversie_27()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            // Adds the APDocsVerbergen flag to the Systeem table.
            DataBase database = new DataBase(ConfigService.Current.OdbcConnectionString);

            // A NOT NULL column can be added to a table that already has rows only with a default;
            // DEFAULT 0 gives every existing row the value 0.
            string cmd = @"ALTER TABLE Systeem ADD APDocsVerbergen bit DEFAULT 0 NOT NULL";

            database.ExecSQL(cmd);
        }

        /// <summary>
        /// Update tblPMReport.SoortValuta with ISO3 codes
        /// </summary>
        private void UpdateToDatabaseversie_28()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            // Rewrites currency symbols in tblPMReport.SoortValuta as three-letter ISO codes.
            DataBase database = new DataBase(ConfigService.Current.OdbcConnectionString);

            // ELSE SoortValuta keeps any other value as it is. For example, '€' becomes 'EUR'
            // while 'CHF' is unchanged. NULL rows are skipped by the WHERE clause.
            database.ExecSQL(@"
-- Update column tblPMReport.SoortValuta with ISO3 codes
UPDATE tblPMReport SET SoortValuta = 
	CASE SoortValuta
   		WHEN '€' THEN 'EUR'
   		WHEN '$' THEN 'USD'
   		WHEN '£' THEN 'GBP'
	ELSE SoortValuta END 
WHERE SoortValuta IS NOT NULL");
        }

        /// <summary>
        /// Correctie tekst aan aantal TordeLix omschrijvingen t.b.v. PM-Report
        /// </summary>
        private void UpdateToDatabaseversie_29()
        {
            if (!BlnIsDBOwner) { CloseApplication(); }

            // Renames bb_bridgescheme descriptions, matched by BridgeCode, in two batches.
            var database = new DataBase(ConfigService.Current.OdbcConnectionString);

            // Statements using REPLACE change only the quoted fragment and keep the rest of the
            // description. A statement whose fragment is not found leaves the row unchanged. The
            // statements run in the order written, so both REPLACE calls for code 1926 apply to
            // the same row one after the other. The 'consessies/vergunningen/octrooien' rewrite
            // selects rows by Parent rather than by BridgeCode.
            database.ExecSQL(@"
-- hernoemen aantal TordeLix brugschema omschrijvingen in relatie met PM-Report
UPDATE bb_bridgescheme SET Description = 'Dividenduitkeringen' WHERE BridgeCode='511'

UPDATE bb_bridgescheme SET Description = 'Handelsdebiteuren binnenland' WHERE BridgeCode='1310'
UPDATE bb_bridgescheme SET Description = 'Handelsdebiteuren buitenland' WHERE BridgeCode='1320'

UPDATE bb_bridgescheme SET Description = 'Af te dragen BTW laag' WHERE BridgeCode='1711'
UPDATE bb_bridgescheme SET Description = 'Af te dragen BTW hoog' WHERE BridgeCode='1712'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,' pensioenpremie ',' pensioenpremies ') WHERE BridgeCode='1925' OR BridgeCode='1926'
UPDATE bb_bridgescheme SET Description = REPLACE(Description,' vorig ',' vorige ') WHERE BridgeCode='1926'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Ingehouden v','V') WHERE BridgeCode='2205'
UPDATE bb_bridgescheme SET Description = REPLACE(Description,'tiëm','tièm') WHERE BridgeCode='2215'
          
UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Fiscale oudedagsreserve, stand','Oudedagsreserve, stand') WHERE BridgeCode IN ('2501', '2526', '2551', '2576', '2601', '2626', '2651', '2676', '2701', '2726')

UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Km-','Kilometer') WHERE BridgeCode='4500'

UPDATE bb_bridgescheme SET Description = TRIM(Description) WHERE BridgeCode='301050' OR BridgeCode='21900' OR BridgeCode='8900'
UPDATE bb_bridgescheme SET Description = 'Resultaat aandeel van derden' WHERE BridgeCode='308000' OR BridgeCode='28000' OR BridgeCode='9990'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,' & ',' en ') WHERE BridgeCode='20960'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,' IVA',' immateriële vaste tallano') WHERE BridgeCode='24910'
UPDATE bb_bridgescheme SET Description = REPLACE(Description,' MVA',' materiële vaste tallano') WHERE BridgeCode='24930'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Koersresultaat','Koersresultaten') WHERE BridgeCode='305700' OR BridgeCode='25700'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Vooruitbetaald','Vooruitbetalingen') WHERE BridgeCode='20050' OR BridgeCode='260' 
UPDATE bb_bridgescheme SET Description = REPLACE(Description,'vooruitbetaald','vooruitbetalingen') WHERE BridgeCode='4904' OR BridgeCode='4909'
UPDATE bb_bridgescheme SET Description = REPLACE(Description,'consessies/vergunningen/octrooien','vooruitbetalingen') WHERE Parent='20050'
UPDATE bb_bridgescheme SET Description = 'Investeringen vooruitbetalingen' WHERE BridgeCode='264'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,'deswinvesteringen','desinvesteringen') WHERE BridgeCode='285'

UPDATE bb_bridgescheme SET Description = 'Gestort en opgevraagd kapitaal' WHERE BridgeCode='300600'
");

            // Second batch of renames for creditor, debtor and share-capital codes. Plain SET
            // assignments overwrite the whole description, whatever its current text.
            database.ExecSQL(@"
-- hernoemen aantal TordeLix brugschema omschrijvingen i.v.m. inconsequenties en in lijn met RGS/SBR
UPDATE bb_bridgescheme SET Description = 'Schulden aan leveranciers en handelskredieten' WHERE BridgeCode='20900'
UPDATE bb_bridgescheme SET Description = 'Handelscrediteuren nominaal' WHERE BridgeCode='1600'
UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Crediteuren','Handelscrediteuren') WHERE BridgeCode='1630' OR BridgeCode='1640'

UPDATE bb_bridgescheme SET Description = 'Handelsdebiteuren intercompany' WHERE BridgeCode='1330'
UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Voorziening oninbaarheid','Voorziening voor oninbaarheid') WHERE BridgeCode='1390'

UPDATE bb_bridgescheme SET Description = REPLACE(Description,'Opgevraagd kapitaal','Opgevraagde stortingen van geplaatst kapitaal') WHERE BridgeCode='20430' OR BridgeCode='890' OR BridgeCode='891'
");
        }

        /// <summary>
        /// Database aanpassen van Kolommen
        /// </summary>
        private void UpdateToDatabaseversie_30()
        {
            // Widens or retypes columns of tblLeningen and adds the salutation 'Geachte familie'.
            if (!BlnIsDBOwner) { CloseApplication(); }

            DataBase database = new DataBase(ConfigService.Current.OdbcConnectionString);

            // Each conversion is guarded by the column's current data_type, so a repeated run
            // skips columns already converted. INT to DECIMAL(19,2) keeps whole amounts and allows
            // cents; for example, 1500 becomes 1500.00.
            string cmd = @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'tblLeningen'
      AND Column_Name = 'Termijnbedrag' AND data_type = 'INT')
BEGIN
	ALTER TABLE [dbo].[tblLeningen] ALTER COLUMN [Termijnbedrag] [DECIMAL](19,2) NULL
END";
            database.ExecSQL(cmd);

            cmd = @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'tblLeningen'
      AND Column_Name = 'Aflossing per maand' AND data_type = 'INT')
BEGIN
	ALTER TABLE [dbo].[tblLeningen] ALTER COLUMN [Aflossing per maand] [DECIMAL](19,2) NULL
END";
            database.ExecSQL(cmd);

            cmd = @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'tblLeningen'
      AND Column_Name = 'Rentevergoeding' AND data_type = 'INT')
BEGIN
	ALTER TABLE [dbo].[tblLeningen] ALTER COLUMN [Rentevergoeding] [DECIMAL](19,2) NULL
END";
            database.ExecSQL(cmd);

            // SMALLINT to NVARCHAR(255) turns each ledger number into text; for example, 8000
            // becomes '8000'.
            cmd = @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'tblLeningen'
      AND Column_Name = 'Grootboeknummer' AND data_type = 'SMALLINT')
BEGIN
	ALTER TABLE [dbo].[tblLeningen] ALTER COLUMN [Grootboeknummer] NVARCHAR(255) NULL
END";
            database.ExecSQL(cmd);

            // FLOAT to DECIMAL(6,3) keeps three decimals and at most three digits before the
            // point. For example, 4.12345 is stored as 4.123.
            cmd = @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'tblLeningen'
      AND Column_Name = '%SI' AND data_type = 'FLOAT')
BEGIN
	ALTER TABLE [dbo].[tblLeningen] ALTER COLUMN [%SI] [DECIMAL](6,3) NULL
END";
            database.ExecSQL(cmd);

            // Same INT to DECIMAL(19,2) widening as above, for the principal amount.
            cmd = @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'tblLeningen'
      AND Column_Name = 'Hoofdsom' AND data_type = 'INT')
BEGIN
	ALTER TABLE [dbo].[tblLeningen] ALTER COLUMN [Hoofdsom] [DECIMAL](19,2) NULL
END";
            database.ExecSQL(cmd);

            // Langlopend_deel is converted only when it is NUMERIC, and is then set to the same
            // DECIMAL(19,2) as the other amount columns.
            cmd = @"
IF EXISTS (SELECT data_type FROM Information_Schema.Columns WHERE Table_Name = 'tblLeningen'
      AND Column_Name = 'Langlopend_deel' AND data_type = 'NUMERIC')
BEGIN
	ALTER TABLE [dbo].[tblLeningen] ALTER COLUMN [Langlopend_deel] [DECIMAL](19,2) NULL
END";
            database.ExecSQL(cmd);

            // Insert "Geachte familie" in de aanhef lijst.
            database.ExecSQL(@"IF NOT EXISTS(SELECT Aanhef FROM tblAanhef WHERE Aanhef = 'Geachte familie')
                        BEGIN
                            INSERT INTO tblAanhef (Aanhef) VALUES ('Geachte familie')
                        END");
        }

        /// <summary>
        /// Adds a nullable CrmPersonId column to tblPersonen if it is missing.
        /// </summary>
        private void UpdateToDatabaseversie_31()
        {
            // The return makes sure the ALTER below is not attempted when CloseApplication returns
            // to this method.
            if (!BlnIsDBOwner) { CloseApplication(); return; }

            var database = new DataBase(ConfigService.Current.OdbcConnectionString);

            // The sys.columns lookup matches by column name and table object ID, so the column is
            // added only once.
            database.ExecSQL(@"
IF NOT EXISTS(SELECT * FROM sys.columns WHERE Name = N'CrmPersonId' AND OBJECT_ID = OBJECT_ID(N'tblPersonen'))
ALTER TABLE [dbo].[tblPersonen] ADD [CrmPersonId] UNIQUEIDENTIFIER NULL;");
        }
    }
}
