/*
 * Brings a SQL Server database's schema and data forward during start-up, as part of a partial
 * class that also holds the shared progressWindow field and the BlnIsDBOwner flag. The three
 * numbered version steps each check BlnIsDBOwner first. When it is false they call
 * CloseApplication and return without touching the data; otherwise they open their own
 * BRANODEX.DataBase from the configured ODBC connection string and run their statements. The other
 * helpers work on a DataBase that the caller passes in, and each checks the existing schema or a
 * stored setting first, so running them again leaves the database unchanged.
 */
using System.Windows;
using System.Windows.Interop;

using BRANODEX.Configuration;
using BRANODEX.Domain;

using UserInterface.Windows;
using UserInterface.MVVM;
using System.Data.SqlClient;


namespace BusinessLogic
{
    public partial class InitializationService
    {
        #region Updates tot starten Record

        /// <summary>
        /// Rewrites salutations by replacing each ' vrouwe' with ' mevrouw', for example
        /// 'Hoogwelgeboren vrouwe' becomes 'Hoogwelgeboren mevrouw'. The LIKE filter needs no
        /// leading space, but REPLACE does, so a salutation that starts with 'vrouwe' passes the
        /// filter and still stays unchanged.
        /// </summary>
        private void UpdateToDatabaseversie_32()
        {
            // Without database ownership the update is not applied here; the application is asked
            // to close and the method returns at once.
            if (!BlnIsDBOwner)
            {
                CloseApplication();
                return;
            }

            // Unlike the later helpers, this step builds its own connection from ConfigService
            // instead of receiving one.
            var db = new BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString);
            db.ExecSQL("UPDATE tblAanhef SET Aanhef = REPLACE(Aanhef, ' vrouwe', ' mevrouw') WHERE Aanhef like '%vrouwe%'");
        }

        private void UpdateToDatabaseversie_33()
        {
            if (!BlnIsDBOwner)
            {
                CloseApplication();
                return;
            }

            // Each title is inserted only when its abbreviation is missing, so a rerun adds only
            // absent rows and never overwrites an existing description or AchterJN value; all nine
            // are inserted with AchterJN 0.
            var db = new BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString);

            // Voeg standaard titels toe
            db.ExecSQL(@"BEGIN
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'bc.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'bc.', 'Baccalaureus, HBO')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'dr.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'dr.', 'Doctor, WO')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'dr.h.c.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'dr.h.c.', 'Doctor honoris causa , WO, eredoctoraat')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'drs.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'drs.', 'Doctorandus , WO')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'ds.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'ds.', 'Dominee/predikant, niet per sé universitair')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'ing.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'ing.', 'Ingenieur, HBO')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'ir.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'ir.', 'Ingenieur, WO')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'mr.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'mr.', 'Meester, WO, rechten')
                                    IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting= 'prof.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'prof.', 'Professor/hoogleraar, ambt, geen academische graad')
                                END");
        }

        /// <summary>
        /// Changes the description of the authorization object named 'Record_Bericht'; if no row
        /// has that Naam, the UPDATE affects nothing and raises no error.
        /// </summary>
        private void UpdateToDatabaseversie_34()
        {
            if (!BlnIsDBOwner)
            {
                CloseApplication();
                return;
            }

            // Update omschrijving berichten BM
            var db = new BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString);
            db.ExecSQL("UPDATE tblAutorisatieobjecten SET Omschrijving='Toegang tot berichten van andere gebruikers en het recht deze af te handelen.' WHERE Naam='Record_Bericht'");
        }

        #endregion

        #region Update tot starten Record


        /// <summary>
        /// Creates the modal-less progress window and stores it in the shared progressWindow field;
        /// count is handed to the window as its total, cancelling is disabled and the numeric
        /// counter is hidden.
        /// </summary>
        private void ShowProgressWindow(int count)
        {
            progressWindow = new UserInterface.Windows.ProgressWindow("Uw database wordt bijgewerkt. Dit kan even duren ...", count, "Database bijwerken");
            // Owning the window by the login window keeps it tied to that window for minimizing
            // and closing.
            progressWindow.Owner = WindowService.Current.LoginWindow;
            progressWindow.IsCancelEnabled = false;
            progressWindow.txtCounter.Visibility = Visibility.Hidden;
            progressWindow.Show();

            progressWindow.WindowStartupLocation = WindowStartupLocation.CenterScreen;
            // Topmost keeps the progress window above other windows while the update runs.
            progressWindow.Topmost = true;
        }

        /// <summary>
        /// Repairs addresses that were split wrongly when the source address ended in a space, at
        /// most once per database: the setting 'UitgevoerdAdresRepairScriptID' equal to "1" marks
        /// the repair as done. Order matters: each backup table is moved to the dbo schema before
        /// the UPDATE that names it without a schema, and an ErrorCount above zero stops the method
        /// before the marker is written, so the repair is tried again on a later call.
        /// </summary>
        private void RepairAdressen(BRANODEX.DataBase database)
        {
            var volgnummerButtomToTop = BRANODEX.Services.InstellingenService.Current.GetInstelling("UitgevoerdAdresRepairScriptID");
            if (volgnummerButtomToTop == "1")
                return;

            // The SELECT fills @sql only when BackUp_tblNAW exists in a schema other than dbo;
            // when it is absent or already in dbo, @sql stays NULL and EXEC of a NULL string runs
            // nothing.
            database.ExecSQL(@"
-- Change BackUp_tblNAW owner to dbo
DECLARE @sql NVARCHAR(1024)

SELECT @sql = 'ALTER SCHEMA [dbo] TRANSFER [' + TABLE_SCHEMA + '].[' + TABLE_NAME + ']'
FROM INFORMATION_SCHEMA.TABLES 
WHERE TABLE_NAME = 'BackUp_tblNAW' AND TABLE_TYPE = 'BASE TABLE' AND TABLE_SCHEMA <> 'dbo'
	
EXEC(@sql)");

            // AdresTypeID 1, 2 and 3 select VestAdres, PostAdres or FactAdres from the backup;
            // other types yield NULL and are dropped by the not-empty test. SQL Server ignores
            // trailing spaces in LEN and in = comparisons. Example: original 'Laan 3 B ' stored as
            // Straat 'Laan', Huisnummer '3', no toevoeging gives NieuwAdres 'Laan 3 ', LEN 6, and
            // substring 'Laan 3' matches it while the full strings differ. Straat then becomes
            // 'Laan 3 B ' and both number fields are cleared.
            database.ExecSQL(@"
-- Repair script: Herstel adressen van relaties waarvoor het originele adres (Record 8) eindigde op een spatie.
-- Deze adressen zijn foutief gesplitst in straat, huisnummer en Huisnummertoevoeging.
UPDATE tblAdressen
SET Straat = TargetAdressen.[OrigineelAdres], Huisnummer = null, Huisnummertoevoeging = null
FROM tblAdressen 
INNER JOIN (
	SELECT DISTINCT Bedrijfsnaam, RelatieID, AdresID, [OrigineelAdres], [NieuwAdres], Straat, Huisnummer, Huisnummertoevoeging
	FROM (
	    SELECT Bedrijfsnaam, BackUp_tblNAW.RelatieID, tblAdressen.ID AS AdresID, 
	    CASE AdresTypeID
		    WHEN 1 THEN 'VestAdres'
		    WHEN 2 THEN 'PostAdres'
		    WHEN 3 THEN 'FactAdres'
	    END AS [Soort adres], 
	    CASE AdresTypeID
		    WHEN 1 THEN VestAdres
		    WHEN 2 THEN PostAdres
		    WHEN 3 THEN FactAdres
	    END AS [OrigineelAdres], 
	    ltrim(rtrim(isnull(Straat, ''))) + ' ' + ltrim(rtrim(isnull(Huisnummer, ''))) + ' ' + ltrim(rtrim(isnull(Huisnummertoevoeging, ''))) AS [NieuwAdres], 
	    Straat, Huisnummer, Huisnummertoevoeging  
	    FROM tblAdressen 
	    INNER JOIN tblRelatieAdressen on tblRelatieAdressen.AdresID = tblAdressen.ID
	    INNER JOIN BackUp_tblNAW on BackUp_tblNAW.RelatieID = tblRelatieAdressen.RelatieID) AS JoinedAdressen 
	WHERE 
	-- [OrigineelAdres] not empty
	ltrim(rtrim(isnull([OrigineelAdres], ''))) <> '' and 
	-- [OrigineelAdres] having a trailing space
	[OrigineelAdres] like '% ' and 
	[OrigineelAdres] <> [NieuwAdres] and 
	substring([OrigineelAdres], 1, len([NieuwAdres])) = [NieuwAdres]) AS TargetAdressen
ON TargetAdressen.AdresID = tblAdressen.ID");

            // A failure in the relation repair skips the person repair and leaves the marker
            // unset.
            if (database.ErrorCount > 0)
                return;

            // Same schema move as above, here for the contact-person backup table, which the next
            // UPDATE also names without a schema.
            database.ExecSQL(@"
-- Change BackUp_tblContactPersonen owner to dbo
DECLARE @sql NVARCHAR(1024)

SELECT @sql = 'ALTER SCHEMA [dbo] TRANSFER [' + TABLE_SCHEMA + '].[' + TABLE_NAME + ']'
FROM INFORMATION_SCHEMA.TABLES 
WHERE TABLE_NAME = 'BackUp_tblContactPersonen' AND TABLE_TYPE = 'BASE TABLE' AND TABLE_SCHEMA <> 'dbo'
	
EXEC(@sql)");

            // The person variant takes the original address from BackUp_tblContactPersonen.Adres
            // and reaches the address through tblPersonen.AdresID instead of tblRelatieAdressen;
            // the matching test is the same.
            database.ExecSQL(@"
-- Repair script: Herstel adressen van personen waarvoor het originele adres (Record 8) eindigde op een spatie.
-- Deze adressen zijn foutief gesplitst in straat, huisnummer en Huisnummertoevoeging.
UPDATE tblAdressen
SET Straat = TargetAdressen.[OrigineelAdres], Huisnummer = null, Huisnummertoevoeging = null
FROM tblAdressen 
INNER JOIN (
	SELECT DISTINCT Achternaam, PersoonID, AdresID, [OrigineelAdres], [NieuwAdres], Straat, Huisnummer, Huisnummertoevoeging
	FROM (
	    SELECT tblPersonen.Achternaam, tblPersonen.ID AS PersoonID, tblAdressen.ID AS AdresID, 
		BackUp_tblContactPersonen.Adres as [OrigineelAdres], 
	    ltrim(rtrim(isnull(Straat, ''))) + ' ' + ltrim(rtrim(isnull(Huisnummer, ''))) + ' ' + ltrim(rtrim(isnull(Huisnummertoevoeging, ''))) AS [NieuwAdres], 
	    Straat, Huisnummer, Huisnummertoevoeging  
		FROM tblAdressen
		INNER JOIN tblPersonen ON tblPersonen.AdresID = tblAdressen.ID 
		INNER JOIN BackUp_tblContactPersonen on BackUp_tblContactPersonen.PersoonID = tblPersonen.ID) AS JoinedAdressen 
	WHERE 
	-- [OrigineelAdres] not empty
	ltrim(rtrim(isnull([OrigineelAdres], ''))) <> '' and 
	-- [OrigineelAdres] having a trailing space
	[OrigineelAdres] like '% ' and 
	[OrigineelAdres] <> [NieuwAdres] and 
	substring([OrigineelAdres], 1, len([NieuwAdres])) = [NieuwAdres]) AS TargetAdressen
ON TargetAdressen.AdresID = tblAdressen.ID");

            if (database.ErrorCount > 0)
                return;

            // Written only after both repairs ran without errors, so the check at the top makes
            // every later call return at once.
            BRANODEX.Services.InstellingenService.Current.SetInstelling("UitgevoerdAdresRepairScriptID", "1", "Reparatie adressen eindigend op spatie");
        }

        /// <summary>
        /// Creates the two tables for relation free fields when they are missing. Indexes and
        /// constraints are created only in the same block as their table, so an existing table with
        /// a missing index or key is left as it is.
        /// </summary>
        private void CreateRelatieVrijeVeldenTables(BRANODEX.DataBase database)
        {
            if (!database.TableExists("tblRelatieVrijeVelden"))
            {
                database.ExecSQL(@"
CREATE TABLE [dbo].[tblRelatieVrijeVelden](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[Naam] [varchar](255) NOT NULL,
	[Omschrijving] [varchar](1024) NULL,
	[Volgnummer] [int] NOT NULL,
 CONSTRAINT [PK_tblRelatieVrijeVelden] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]");

                // New free fields get Volgnummer 0 when an insert gives no value.
                database.ExecSQL(@"
ALTER TABLE [dbo].[tblRelatieVrijeVelden] ADD  CONSTRAINT [DF_tblRelatieVrijeVelden_Volgnummer]  DEFAULT ((0)) FOR [Volgnummer]");
            }


            // Must run after the tblRelatieVrijeVelden block, because a foreign key below
            // references that table's ID; RelatieID likewise must match an existing
            // tblNAW.RelatieID.
            if (!database.TableExists("tblRelatieVrijeVeldWaarden"))
            {
                database.ExecSQL(@"
CREATE TABLE [dbo].[tblRelatieVrijeVeldWaarden](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[RelatieID] [int] NOT NULL,
	[VrijVeldID] [int] NOT NULL,
	[Waarde] [varchar](max) NULL,
 CONSTRAINT [PK_tblRelatieVrijeVeldWaarden] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]");

                database.ExecSQL(@"
CREATE NONCLUSTERED INDEX [IX_tblRelatieVrijeVeldWaarden_RelatieID] ON [dbo].[tblRelatieVrijeVeldWaarden]
(
	[RelatieID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]");

                database.ExecSQL(@"
CREATE NONCLUSTERED INDEX [IX_tblRelatieVrijeVeldWaarden_VrijVeldID] ON [dbo].[tblRelatieVrijeVeldWaarden]
(
	[VrijVeldID] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]");

                // WITH CHECK validates existing rows when the key is added, and the new table has
                // none; the following CHECK CONSTRAINT statements keep both keys enabled.
                database.ExecSQL(@"
ALTER TABLE [dbo].[tblRelatieVrijeVeldWaarden]  WITH CHECK ADD  CONSTRAINT [FK_tblRelatieVrijeVeldWaarden_tblNAW] FOREIGN KEY([RelatieID])
REFERENCES [dbo].[tblNAW] ([RelatieID])");

                database.ExecSQL(@"
ALTER TABLE [dbo].[tblRelatieVrijeVeldWaarden] CHECK CONSTRAINT [FK_tblRelatieVrijeVeldWaarden_tblNAW]");

                database.ExecSQL(@"
ALTER TABLE [dbo].[tblRelatieVrijeVeldWaarden]  WITH CHECK ADD  CONSTRAINT [FK_tblRelatieVrijeVeldWaarden_tblRelatieVrijeVelden] FOREIGN KEY([VrijVeldID])
REFERENCES [dbo].[tblRelatieVrijeVelden] ([ID])");

                database.ExecSQL(@"
ALTER TABLE [dbo].[tblRelatieVrijeVeldWaarden] CHECK CONSTRAINT [FK_tblRelatieVrijeVeldWaarden_tblRelatieVrijeVelden]");
            }
        }

        /// <summary>
        /// Adds report columns to tblPMReport and tblPMReportOnderdelen. The outer test uses
        /// chkRappSubBalansVerticaal, the last column added, as a sign that every earlier one
        /// exists. Each column is still checked on its own, so a run that stopped halfway continues
        /// where it left off.
        /// </summary>
        private void UpdateDatabasePMReportgegevens(BRANODEX.DataBase database)
        {
            if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappSubBalansVerticaal"))
            {
                if (!database.ColumnExists("tblPMReport", "chkAndereEenheid"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReport ADD chkAndereEenheid bit DEFAULT 0 NOT NULL");
                }

                if (!database.ColumnExists("tblPMReport", "AndereEenheid"))
                {
                    // Existing reports get AndereEenheid 1000 once, right after the column is
                    // added; later rows keep NULL unless written explicitly.
                    database.ExecSQL(@"ALTER TABLE tblPMReport ADD AndereEenheid int NULL");
                    database.ExecSQL(@"UPDATE tblPMReport SET AndereEenheid = 1000");
                }

                if (!database.ColumnExists("tblPMReport", "chkOndertekeningAccountant"))
                {
                    // The column default is 0 for new rows, but every row present at upgrade time
                    // is set to 1.
                    database.ExecSQL(@"ALTER TABLE tblPMReport ADD chkOndertekeningAccountant bit DEFAULT 0 NOT NULL");
                    database.ExecSQL(@"UPDATE tblPMReport SET chkOndertekeningAccountant = 1");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappGraf"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkRappGraf bit DEFAULT 0 NOT NULL");
                    // Existing parts get the combined graph flag when either older graph flag,
                    // chkRappFinPosGraf or chkRappBespResGraf, was set; for example 0 and 1 gives
                    // 1, and 0 and 0 keeps the default 0.
                    database.ExecSQL(@"UPDATE tblPMReportOnderdelen SET chkRappGraf = 1 WHERE chkRappFinPosGraf= 1 OR chkRappBespResGraf= 1");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappSubGrafMeerjaren"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkRappSubGrafMeerjaren bit DEFAULT 0 NOT NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappSubGrafMeerjarenLijn"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkRappSubGrafMeerjarenLijn bit DEFAULT 0 NOT NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappSubMeerjarenProgn"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkRappSubMeerjarenProgn bit DEFAULT 0 NOT NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappSubNibovApartBlad"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkRappSubNibovApartBlad bit DEFAULT 0 NOT NULL");
                    database.ExecSQL(@"UPDATE tblPMReportOnderdelen SET chkRappSubNibovApartBlad = 1");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkAandeelhAvaTekstvak"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkAandeelhAvaTekstvak bit DEFAULT 0 NOT NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "txtAandeelhAvaTekstvak"))
                {
                    // Free-text columns are ntext with an explicit case-insensitive Latin1
                    // collation instead of the database default.
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD txtAandeelhAvaTekstvak ntext COLLATE Latin1_General_CI_AS NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkAandeelhAvaTekstvak2"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkAandeelhAvaTekstvak2 bit DEFAULT 0 NOT NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "txtAandeelhAvaTekstvak2"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD txtAandeelhAvaTekstvak2 ntext COLLATE Latin1_General_CI_AS NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "KeuzeOndertekeningBedrijfStandaard"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD KeuzeOndertekeningBedrijfStandaard bit DEFAULT 0 NOT NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappSubFiscTeVorderenTonen"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkRappSubFiscTeVorderenTonen bit DEFAULT 0 NOT NULL");
                    database.ExecSQL(@"UPDATE tblPMReportOnderdelen SET chkRappSubFiscTeVorderenTonen = 1");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "txtRappSubFiscTekstTeVorderenNietTonen"))
                {
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD txtRappSubFiscTekstTeVorderenNietTonen ntext COLLATE Latin1_General_CI_AS NULL");
                }

                if (!database.ColumnExists("tblPMReportOnderdelen", "chkRappSubBalansVerticaal"))
                {
                    // Added last, so once this column exists the whole block above is skipped on
                    // every later call.
                    database.ExecSQL(@"ALTER TABLE tblPMReportOnderdelen ADD chkRappSubBalansVerticaal bit DEFAULT 0 NOT NULL");
                    database.ExecSQL(@"UPDATE tblPMReportOnderdelen SET chkRappSubBalansVerticaal = 1");
                }
            }

            // Runs on every call whenever tblPMReport exists and sets the three staff-count
            // columns to NUMERIC(10,2) NULL, which allows values up to 99999999.99 with two
            // decimals. Repeating it gives the same type; an existing value that does not fit
            // makes the ALTER fail.
            if (database.TableExists("tblPMReport"))
            {
                database.ExecSQL(@"
ALTER TABLE tblPMReport ALTER COLUMN AantalMedewJaar1 NUMERIC(10,2) NULL
ALTER TABLE tblPMReport ALTER COLUMN AantalMedewJaar2 NUMERIC(10,2) NULL
ALTER TABLE tblPMReport ALTER COLUMN AantalMedewJaar3 NUMERIC(10,2) NULL
");
            }

        }

        #endregion
    }
}
