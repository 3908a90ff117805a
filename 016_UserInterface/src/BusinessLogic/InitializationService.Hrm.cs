/*
 * Holds HRM schema upgrade steps for a SQL Server database, sent through BRANODEX.DataBase's
 * ColumnExists and ExecSQL. Each step is guarded so that it can be run again: some in C# with
 * ColumnExists, others inside the T-SQL with IF NOT EXISTS against sys.objects, sys.foreign_keys
 * or INFORMATION_SCHEMA.COLUMNS. UpdateDatabaseHRM adds personnel and child columns and fills them
 * from older columns, then creates the contract, education and function tables with their foreign
 * keys. The other two methods move postal address columns to new names and link personnel to
 * tblBanken through a one-time backfill. The SQL refers to tables it never creates (tblEntiteiten,
 * tblAfdelingen, tblFuncties, tblBanken, tblInstellingen), so those must already exist when these
 * run.
 */
using BRANODEX;
using Microsoft.Win32;
using System.Windows;
using BRANODEX.Configuration;
using BRANODEX.LicenseFileService.Base;

namespace BusinessLogic
{
	public partial class InitializationService
	{
		/// <summary>
		/// Runs a fixed sequence of schema changes against the given database. The column groups
		/// are guarded by ColumnExists, and the tables and constraints are guarded inside their own
		/// SQL batches. The two ALTER COLUMN statements at the end have no guard and run on every
		/// call.
		/// </summary>
		private void UpdateDatabaseHRM(BRANODEX.DataBase database)
		{
			// GeboorteNaam alone stands for the whole group of eight columns. If only part of the
			// group exists, this block is skipped when GeboorteNaam is present, and an ALTER fails
			// on a duplicate column name when it is not.
			if (!database.ColumnExists("tblPersoneelEigen", "GeboorteNaam"))
			{
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [GeboorteNaam] [nvarchar](50) NULL");
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [GeboorteNaamPartner] [nvarchar](50) NULL");
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [TelefoonnummerPrive] [nvarchar](50) NULL");
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [EmailPrive] [nvarchar](50) NULL");
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [TwitterAdres] [nvarchar](256) NULL");
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [LinkedInAdres] [nvarchar](256) NULL");
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [FacebookAdres] [nvarchar](256) NULL");
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [SoortPersoneel] [nvarchar](256) NULL");
			}
			// Voornamen is the guard for every change in this block, including the tblKinderen
			// columns further down. They are added and filled only in the same run as this
			// tblPersoneelEigen column.
			if (!database.ColumnExists("tblPersoneelEigen", "Voornamen"))
			{
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Voornamen] varchar (256) NULL");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Geboorteplaats] varchar (256) NULL");

				// When SQL Server adds a nullable column with a default and without WITH VALUES,
				// it leaves existing rows NULL, so the next UPDATE writes 206 into them. A row
				// where the column is NULL or 0 ends up with 206, and any other value is kept.
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Geboorteland] Int Default 206 NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [Geboorteland] = 206 WHERE Geboorteland Is Null OR Geboorteland = 0");

				// Nationaliteit gets the same default-then-update treatment as Geboorteland, with
				// the same value 206.
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Nationaliteit] Int Default 206 NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [Nationaliteit] = 206 WHERE Nationaliteit Is Null OR Nationaliteit = 0");

				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [TussenvoegselsGeboortenaam] varchar (20) NULL");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [TussenvoegselsGeboortenaamPartner] varchar (20) NULL");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [DatumScheiden] [datetime] NULL");
				// Changes the type of an existing column rather than adding one, so the values
				// already stored must convert to nvarchar(50) or the statement fails.
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [BurgelijkeStaat] nvarchar(50) NULL");

				// From here on, each new column is filled by copying a column that already exists,
				// and the source column stays in place. Rows where the source is NULL keep NULL in
				// the new column.
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [TelefoonnummerZakelijk] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [TelefoonnummerZakelijk] = [Telefoonnummer] WHERE [Telefoonnummer] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [EmailZakelijk] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [EmailZakelijk] = [E-mailadres] WHERE [E-mailadres] Is Not Null");

				// The new MobielZakelijk column is filled from Faxnummer, not from a mobile
				// column.
				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [MobielZakelijk] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [MobielZakelijk] = [Faxnummer] WHERE [Faxnummer] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [MobielPrive] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [MobielPrive] = [Mobiele telefoonnummer] WHERE [Mobiele telefoonnummer] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [Banknummer1] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [Banknummer1] = [Bank/Giro1] WHERE [Bank/Giro1] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [Banknummer2] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [Banknummer2] = [Bank/Giro2] WHERE [Bank/Giro2] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblPersoneelEigen ADD [EntiteitID] [Int] NULL");
				// The WHERE clause skips 0 as well as NULL, so Kantoorlocatie 0 leaves EntiteitID
				// NULL while Kantoorlocatie 3 gives EntiteitID 3.
				database.ExecSQL("UPDATE [dbo].[tblPersoneelEigen] SET [EntiteitID] = [Kantoorlocatie] WHERE [Kantoorlocatie] Is Not Null AND [Kantoorlocatie] <> 0");

				// tblKinderen gets a set of columns with the suffix Kind, and each one copies the
				// matching unsuffixed column, for example Naam into RoepnaamKind and BSN into
				// BSNKind.
				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [RoepnaamKind] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [RoepnaamKind] = [Naam] WHERE [Naam] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [VoorvoegselsKind] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [VoorvoegselsKind] = [Voorvoegsels] WHERE [Voorvoegsels] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [VoorlettersKind] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [VoorlettersKind] = [Voorletters] WHERE [Voorletters] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [TussenvoegselsKind] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [TussenvoegselsKind] = [Tussenvoegsels] WHERE [Tussenvoegsels] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [AchternaamKind] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [AchternaamKind] = [Achternaam] WHERE [Achternaam] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [AchtervoegselsKind] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [AchtervoegselsKind] = [Achtervoegsels] WHERE [Achtervoegsels] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [BSNKind] [nvarchar](50) NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [BSNKind] = [BSN] WHERE [BSN] Is Not Null");

				// The two date columns are added as datetime, so the values copied from
				// Geboortedatum and DatumOverlijden must convert to that type.
				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [GeboortedatumKind] [datetime] NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [GeboortedatumKind] = [Geboortedatum] WHERE [Geboortedatum] Is Not Null");

				database.ExecSQL("ALTER TABLE dbo.tblKinderen ADD [DatumOverlijdenKind] [datetime] NULL");
				database.ExecSQL("UPDATE [dbo].[tblKinderen] SET [DatumOverlijdenKind] = [DatumOverlijden] WHERE [DatumOverlijden] Is Not Null");
			}

			// Creates the contract table only when no user table (type U) of that name exists,
			// with a clustered primary key on the identity ID. If the table already exists, it is
			// left as it is even when its columns differ.
			database.ExecSQL(
			@"
            -- Create table tblPersoneelEigenContracten
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenContracten]') AND type in (N'U'))
            BEGIN
            CREATE TABLE [dbo].[tblPersoneelEigenContracten]( 
            [ID] [int] IDENTITY(1,1) NOT NULL, 
            [PersoonID] [int] NOT NULL, 
            [EntiteitID] [int] NOT NULL, 
            [ContractSoort] [nvarchar](50) NULL, 
            [MedewerkerSoort] [nvarchar](50) NULL, 
            [PadPDF] [varchar](500) NULL, 
            [Opmerkingen] [ntext] NULL, 
            [BeginDatum] [datetime] NOT NULL, 
            [EindDatum] [datetime] NULL CONSTRAINT [PK_tblPersoneelContracten] PRIMARY KEY CLUSTERED 
            ([ID] ASC) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]
            END");
			// Each foreign key is looked up by its constraint name, so a constraint on the same
			// columns under another name is not recognized. WITH CHECK validates existing rows, so
			// an existing row whose PersoonID has no match in tblPersoneelEigen makes this
			// statement fail.
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenContracten_tblPersoneelEigen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenContracten]'))
            ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblPersoneelEigen] 
            FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])");
			// Links a contract's EntiteitID to tblEntiteiten.ID. EntiteitID is NOT NULL in this
			// table, so every contract row must name an existing entity.
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenContracten_tblEntiteiten]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenContracten]'))
            ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblEntiteiten] 
            FOREIGN KEY([EntiteitID]) REFERENCES [dbo].[tblEntiteiten]([ID])");

			// The education table follows the same create-if-absent pattern. Diploma is a NOT NULL
			// bit that defaults to 0, and only BeginDatum among the dates is required.
			database.ExecSQL(
			@"
            -- Create table tblPersoneelEigenOpleidingen
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenOpleidingen]') AND type in (N'U'))
            BEGIN
            CREATE TABLE [dbo].[tblPersoneelEigenOpleidingen]( 
            [ID] [int] IDENTITY(1,1) NOT NULL, 
            [PersoonID] [int] NOT NULL, 
            [NaamOpleiding] [nvarchar](100) NULL, 
            [NaamOpleidingsinstelling] [nvarchar](100) NULL, 
            [InstellingWebsite] [nvarchar](100) NULL, 
            [DuurOpleiding] [nvarchar](50) NULL, 
            [InfoOpleiding] [ntext] NULL, 
            [Diploma] [bit] DEFAULT 0 NOT NULL, 
            [PadPDF] [varchar](500) NULL, 
            [Opmerkingen] [ntext] NULL, 
            [BeginDatum] [datetime] NOT NULL, 
            [EindDatum] [datetime] NULL CONSTRAINT [PK_tblPersoneelEigenOpleidingen] PRIMARY KEY CLUSTERED 
            ([ID] ASC) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]
            END");
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenOpleidingen_tblPersoneelEigen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenOpleidingen]'))
            ALTER TABLE [dbo].[tblPersoneelEigenOpleidingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenOpleidingen_tblPersoneelEigen] 
            FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])");

			// This column check is done in T-SQL against INFORMATION_SCHEMA by table name only,
			// rather than through ColumnExists. Only the column is added here; the constraint
			// follows in its own batch.
			database.ExecSQL(
			@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblAfdelingen' AND COLUMN_NAME = 'Afdelingshoofd')
            BEGIN
	            ALTER TABLE dbo.tblAfdelingen ADD [Afdelingshoofd] [Int] NULL
            END");
			// WITH CHECK requires every non-NULL Afdelingshoofd already stored in tblAfdelingen to
			// match a PersoonID in tblPersoneelEigen. Otherwise adding the constraint fails.
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblAfdelingen_tblPersoneelEigen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblAfdelingen]'))
                ALTER TABLE [dbo].[tblAfdelingen]  WITH CHECK ADD  CONSTRAINT [FK_tblAfdelingen_tblPersoneelEigen] FOREIGN KEY([Afdelingshoofd])
                REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])
            ");


			// Creates the function table with fourteen DECIMAL(19,2) columns, seven with the
			// suffix Even and seven with Oneven. All of them are NOT NULL with default 0, so an
			// insert that leaves them out stores 0.00.
			database.ExecSQL(
			@"
            -- Create table tblPersoneelEigenFuncties
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenFuncties]') AND type in (N'U'))
            BEGIN
            CREATE TABLE [dbo].[tblPersoneelEigenFuncties]( 
            [ID] [int] IDENTITY(1,1) NOT NULL, 
            [PersoonID] [int] NOT NULL, 
            [AfdelingID] [int] NOT NULL, 
            [FunctieID] [int] NOT NULL, 
            [MaEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [DiEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [WoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [DoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [VrEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [ZaEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [ZoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [MaOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [DiOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [WoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [DoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [VrOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [ZaOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [ZoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL, 
            [BeginDatum] [datetime] NOT NULL, 
            [Einddatum] [datetime] NULL CONSTRAINT [PK_tblPersoneelEigenFuncties] PRIMARY KEY CLUSTERED 
            ([ID] ASC) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] ) ON [PRIMARY]
            END");
			// Each of the three constraints on tblPersoneelEigenFuncties gets its own existence
			// check, so adding one does not depend on whether the others are already present.
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenFuncties_tblPersoneelEigen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenFuncties]'))
            ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenFuncties_tblPersoneelEigen] 
            FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])");
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_ttblPersoneelEigenFuncties_tblAfdelingen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenFuncties]'))
            ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_ttblPersoneelEigenFuncties_tblAfdelingen] 
            FOREIGN KEY([AfdelingID]) REFERENCES [dbo].[tblAfdelingen]([AfdelingID])");
			// Despite its name, this constraint ties FunctieID to tblFuncties.FunctieID.
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenFuncties_tblEntiteiten]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenFuncties]'))
            ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenFuncties_tblEntiteiten] 
            FOREIGN KEY([FunctieID]) REFERENCES [dbo].[tblFuncties]([FunctieID])");
			// The table is created with FunctieID and AfdelingID as NOT NULL, and these two
			// statements make both columns nullable. This lets a row leave its function or
			// department empty. They run on every call, and by this point the table exists because
			// the create batch above has already run.
			database.ExecSQL(@"ALTER TABLE tblPersoneelEigenFuncties ALTER COLUMN FunctieID Int NULL");
			database.ExecSQL(@"ALTER TABLE tblPersoneelEigenFuncties ALTER COLUMN AfdelingID Int NULL");
		}

		/// <summary>
		/// Moves the five postal address columns of tblPersoneelEigen to names with the prefix
		/// PersoneelPostadres. It either renames the old Post* columns or creates the new columns
		/// and seeds them from the home address.
		/// </summary>
		private void UpdateDatabaseHRM_100301_Adresveldencorrectie(BRANODEX.DataBase database)
		{
			// SP_RENAME with a 'table.column' argument renames the column and keeps its data. The
			// five renames assume that all Post* columns exist whenever PostAdres does.
			if (database.ColumnExists("tblPersoneelEigen", "PostAdres"))
			{
				database.ExecSQL("SP_RENAME 'tblPersoneelEigen.PostAdres','PersoneelPostadres'");
				database.ExecSQL("SP_RENAME 'tblPersoneelEigen.PostHuisnummer','PersoneelPostadresHuisnummer'");
				database.ExecSQL("SP_RENAME 'tblPersoneelEigen.PostHuisnummerToevoeging','PersoneelPostadresHuisnummerToevoeging'");
				database.ExecSQL("SP_RENAME 'tblPersoneelEigen.PostPostcode','PersoneelPostadresPostcode'");
				database.ExecSQL("SP_RENAME 'tblPersoneelEigen.PostPlaats','PersoneelPostadresPlaats'");
			}
			// This block runs only when the new columns came neither from the renames above nor
			// from an earlier run. It then creates the new columns instead.
			if (!database.ColumnExists("tblPersoneelEigen", "PersoneelPostadres"))
			{
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadres] varchar (50) NULL");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresHuisnummer] varchar (10) NULL");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresHuisnummerToevoeging] varchar (10) NULL");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresPostcode] varchar (50) NULL");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresPlaats] varchar (50) NULL");
				// The UPDATE has no WHERE clause, so every row's postal fields start as a copy of
				// its Adres, Huisnummer, HuisnummerToevoeging, Postcode and Woonplaats.
				database.ExecSQL("UPDATE tblPersoneelEigen SET PersoneelPostadres=Adres, PersoneelPostadresHuisnummer=Huisnummer, PersoneelPostadresHuisnummerToevoeging=HuisnummerToevoeging, PersoneelPostadresPostcode=Postcode, PersoneelPostadresPlaats=Woonplaats");
			}
			// Old and new columns must both exist for the old ones to be dropped. After the
			// renames in the first block PostAdres is gone, so on that path this block does not
			// run.
			if (database.ColumnExists("tblPersoneelEigen", "PostAdres") && database.ColumnExists("tblPersoneelEigen", "PersoneelPostadres"))
			{
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostAdres]");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostHuisnummer]");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostHuisnummerToevoeging]");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostPostcode]");
				database.ExecSQL("ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostPlaats]");
			}
		}
		/// <summary>
		/// Adds a BankID reference from tblPersoneelEigen to tblBanken and fills it once from the
		/// stored bank name.
		/// </summary>
		private void UpdateDatabaseHRM_100301_Bankverwijzing(BRANODEX.DataBase database)
		{
			// The column and the marker row in tblInstellingen are written in the same batch, and
			// only inside the IF, so the marker exists only when this call added the column.
			database.ExecSQL(
			@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'BankID')
            BEGIN
	            ALTER TABLE [dbo].[tblPersoneelEigen] ADD [BankID] Int NULL

                INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewcolPersoneelEigen_BankID', 'true')
            END");
			// Adding the constraint before the backfill passes WITH CHECK, because a freshly added
			// BankID is NULL in every row. The backfill then writes only IDs taken from tblBanken.
			// If several banks share a name, MIN gives the lowest BankID. A row whose Banknaam
			// matches no bank gets NULL.
			database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigen_tblBanken]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigen]'))
                ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tblBanken] FOREIGN KEY([BankID])
                REFERENCES [dbo].[tblBanken] ([BankID])
            ");
			// The marker row written with the new BankID column makes this backfill run once, and
			// only on a database where the column was just added. Because the marker lives in the
			// database, a run that stops after adding the column still backfills on the next
			// start. The marker is deleted after the update in the same batch.
			database.ExecSQL(@"
            IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewcolPersoneelEigen_BankID' AND Waarde = 'true')
            BEGIN
                UPDATE tblPersoneelEigen SET BankID=(SELECT MIN(BankID) FROM tblBanken WHERE Bank=tblPersoneelEigen.Banknaam)
    
                DELETE FROM tblInstellingen WHERE Naam = 'IsNewcolPersoneelEigen_BankID' 

            END");
		}
	}
}
