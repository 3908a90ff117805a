/*
 * Brings a SQL Server schema up to date by sending T-SQL batches through DataBase.ExecSQL, in a
 * fixed order, for two areas. The first method builds the loan, insurance and vehicle tables,
 * their foreign keys, two extra document columns and a periods table. The second method rebuilds
 * the responsibility tables around new surrogate keys. Most statements test for their own object
 * first, so a repeated run leaves an existing schema alone. The order matters because every
 * foreign key needs its referenced table and column to exist. A tblInstellingen flag links the
 * vehicle-table creation to a one-time seed row added at the end.
 */
using System;
using System.Data;
using System.Linq;
using BRANODEX;
using System.Data.OleDb;

namespace BusinessLogic
{
    /// <summary>
    /// Zorgt voor uitvoeren als applicaties server opstart/stopt of applicaties initialiseert
    /// </summary>
    public partial class InitializationService
    {
        /// <summary>
        /// Steps run in dependency order: remove outdated vehicle tables, create loans and
        /// insurances with their keys, create the vehicle table that references both, then index it
        /// and add its keys, extend tblDocsPersoneel, create the periods table, and finally seed
        /// it. Each step checks the catalog before acting, so a second run finds everything present
        /// and changes nothing.
        /// </summary>
        private void UpdateDatabaseHRMwagenparkbeheer(DataBase database)
        {
            // A vehicle table without a LeningID column has an older layout. Dropping it lets the
            // CREATE further down rebuild it with the current columns. Any rows it held are lost.
            database.ExecSQL(
                @"
                        IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]') AND  NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigenWagenparkbeheer' AND COLUMN_NAME = 'LeningID'))
            BEGIN
                DROP TABLE dbo.tblPersoneelEigenWagenparkbeheer
            END"
            );

            // FK_tblPersoneelEigenWagenparkbeheer_tblLeningen is never created in this file; the
            // current key is named ..._tblPersoneelEigenLeningen. So only a table from an older
            // layout matches here, and it is dropped for a rebuild.
            database.ExecSQL(
                @"
                        IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]') AND EXISTS (SELECT * FROM sys.foreign_keys 
            WHERE object_id = OBJECT_ID(N'dbo.FK_tblPersoneelEigenWagenparkbeheer_tblLeningen')
            AND parent_object_id = OBJECT_ID(N'dbo.tblPersoneelEigenWagenparkbeheer')))
            BEGIN
                DROP TABLE dbo.tblPersoneelEigenWagenparkbeheer
            END"
            );

            // Same test for an insurance key name that this file never creates. A table built by
            // the current code has ..._tblPersoneelEigenVerzekeringen instead and is not dropped.
            database.ExecSQL(
                @"
                        IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]') AND EXISTS (SELECT * FROM sys.foreign_keys 
            WHERE object_id = OBJECT_ID(N'dbo.FK_tblPersoneelEigenWagenparkbeheer_tblVerzekeringen')
            AND parent_object_id = OBJECT_ID(N'dbo.tblPersoneelEigenWagenparkbeheer')))
            BEGIN
                DROP TABLE dbo.tblPersoneelEigenWagenparkbeheer
            END"
            );


            // Must run before the vehicle table's LeningID key is added. The check looks only at
            // whether the table exists (type U is a user table), so columns listed here are never
            // added to a table that already exists.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenLeningen]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenLeningen](
                         [ID] [int] IDENTITY(1,1) NOT NULL,
                         [KredietverstrekkerID] [int] NULL,
                         [LeningDocID] [int] NULL,
                         [Leningnummer] [nvarchar](128) NULL,
                         [Omschrijving] [nvarchar](255) NULL,
                         [Grootboeknummer] [nvarchar](255) NULL,
                         [Looptijd] [smallint] NULL,
                         [Hoofdsom] [decimal](19, 2) NULL,
                         [Termijnbedrag] [decimal](19, 2) NULL,
                         [Rentepercentage] [decimal](19, 2) NULL,
                         [RentevergoedingMaand] [decimal](19, 2) NULL,
                         [AflossingMaand] [decimal](19, 2) NULL,
                         [Vervallen] [bit] NOT NULL DEFAULT (0),
                         [Ingangsdatum] [datetime] NULL,
                         [Einddatum] [datetime] NULL,
                         [IsContractAanwezig] [bit] NOT NULL DEFAULT ((0)),
                          [Opmerkingen] [ntext] NULL,
                 CONSTRAINT [PK_tblPersoneelEigenLeningen] PRIMARY KEY CLUSTERED
                        ([ID] ASC
                        ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                        ) ON [PRIMARY]
            END"
            );

            // WITH CHECK validates existing rows as well as new ones. KredietverstrekkerID is
            // nullable, so a loan without a lender passes, while any non-null value must be a
            // RelatieID in tblNAW.
            database.ExecSQL(
                @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenLeningen_tblNAW]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenLeningen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenLeningen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenLeningen_tblNAW] FOREIGN KEY([KredietverstrekkerID])
                REFERENCES [dbo].[tblNAW] ([RelatieID])
            "
            );

            // Links the optional loan document to tblDocs.Doc_id. Like every key here, it is
            // looked up by both its name and its parent table.
            database.ExecSQL(
                @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenLeningen_tblDocs]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenLeningen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenLeningen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenLeningen_tblDocs] FOREIGN KEY([LeningDocID])
                REFERENCES [dbo].[tblDocs] ([Doc_id])
            "
            );

            // Created in the same way as the loan table, and it must also exist before the vehicle
            // table's VerzekeringID key. Only absence is tested, so the column layout of an
            // existing table is left as it is.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenVerzekeringen]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenVerzekeringen](
                           [ID] [int] IDENTITY(1,1) NOT NULL,
                           [VerzekeraarID] [int] NULL,
                           [VerzekeringDocID] [int] NULL,
                           [Verzekering] [nvarchar](255) NULL,
                           [Polisnummer] [nvarchar](50) NULL,
                           [Grootboeknummer] [nvarchar](255) NULL,
                           [Ingangsdatum] [datetime] NULL,
                           [Looptijd] [smallint] NULL,
                           [Einddatum] [datetime] NULL,
                           [VerzekerdBedrag] [decimal](19, 2) NULL,
                           [Jaarpremie] [decimal](19, 2) NULL,
                           [Vervallen] [bit] NOT NULL DEFAULT (0),
                           [IsContractAanwezig] [bit] NOT NULL DEFAULT ((0)),
                           [Opmerkingen] [ntext] NULL,
                 CONSTRAINT [PK_tblPersoneelEigenVerzekeringen] PRIMARY KEY CLUSTERED
                        ([ID] ASC
                        ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                        ) ON [PRIMARY]
            END"
            );

            // Insurer reference. A null VerzekeraarID is allowed, and any other value must match
            // tblNAW.RelatieID.
            database.ExecSQL(
                @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenVerzekeringen_tblNAW]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenVerzekeringen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenVerzekeringen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenVerzekeringen_tblNAW] FOREIGN KEY([VerzekeraarID])
                REFERENCES [dbo].[tblNAW] ([RelatieID])
            "
            );

            // Optional policy document link to tblDocs.
            database.ExecSQL(
                @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenVerzekeringen_tblDocs]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenVerzekeringen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenVerzekeringen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenVerzekeringen_tblDocs] FOREIGN KEY([VerzekeringDocID])
                REFERENCES [dbo].[tblDocs] ([Doc_id])
            "
            );

            // Runs after the three drop steps, so an outdated table has been removed and is
            // recreated here. The flag row is inserted inside the same BEGIN…END, so it is written
            // only when this batch actually creates the table. The last statement of this method
            // reads and removes that flag. LeaseJN defaults to 1, so a new vehicle counts as
            // leased unless it is set otherwise.
            database.ExecSQL(
                @"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenWagenparkbeheer](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                           [Foto] [image] NULL,
                           [LeverancierID] [Int] NULL,
                           [LeningID] [Int] NULL,
                           [VerzekeringID] [Int] NULL,
                           [Kenteken] [nvarchar](10) NULL,
                           [Voertuigtype] [nvarchar](50) NULL,
                           [Merk] [nvarchar](50) NULL,
                           [Model] [nvarchar](100) NULL,
                           [Uitvoering] [nvarchar](100) NULL,
                           [Accessoires] [ntext] NULL,
                           [Kleur] [nvarchar](100) NULL,
                           [Brandstof] [nvarchar](100) NULL,
                           [Bouwjaar] [int] NULL,
                           [Besteldatum] [datetime] NULL,
                           [Consumentenprijs] [DECIMAL](19, 2) NULL,
                           [Cataloguswaarde] [DECIMAL](19, 2) NULL,
                           [BPM] [DECIMAL](19, 2) NULL,
                           [BPMMnd] [DECIMAL](19, 2) NULL,
                           [KilometersPerJaar] [DECIMAL](19, 2) NULL,
                           [TankpasJN] [bit] NOT NULL DEFAULT (0),
                           [LeaseJN] [bit] NOT NULL DEFAULT (1),
                           [EigendomNaLeaseJN] [bit] NOT NULL DEFAULT (0),
                           [IngangsdatumLease] [datetime] NULL,
                           [EinddatumLease] [datetime] NULL,
                           [ContractnummerLease] [nvarchar](50) NULL,
                           [MaandbedragLease] [DECIMAL](19, 2) NULL,
                           [MaxKilometersLease] [DECIMAL](19, 2) NULL,
                           [MeerprijsKilometersLease] [DECIMAL](19, 2) NULL,
                           [MinderprijsKilometersLease] [DECIMAL](19, 2) NULL,
                           [VoorschotBrandstofLease] [DECIMAL](19, 2) NULL,
                           [BegindatumEigendom] [datetime] NULL,
                           [EinddatumEigendom] [datetime] NULL,
                           [BeginwaardeEigendom] [DECIMAL](19, 2) NULL,
                           [RestwaardeEigendom] [DECIMAL](19, 2) NULL,
                           [OnderhoudskostenEigendom] [DECIMAL](19, 2) NULL,
                           [BrandstofkostenEigendom] [DECIMAL](19, 2) NULL,
                        [Opmerkingen] [ntext] NULL,
                CONSTRAINT [PK_tblPersoneelEigenWagenparkbeheer] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]

                INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewtblPersoneelEigenWagenparkbeheer', 'true')
            END"
            );

            // The index is found by name on this table. If an index on LeverancierID exists under
            // a different name, a second one is created.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]') AND name = N'IX_tblPersoneelEigenWagenparkbeheer_LeverancierID')
            CREATE NONCLUSTERED INDEX [IX_tblPersoneelEigenWagenparkbeheer_LeverancierID] ON [dbo].[tblPersoneelEigenWagenparkbeheer]
            (
	            [LeverancierID] ASC
            )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
            "
            );

            // Supplier link to Leveranciers.RelatieID, not to tblNAW as the loan and insurance
            // tables use.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenWagenparkbeheer_Leveranciers]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]'))
                ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_Leveranciers] FOREIGN KEY([LeverancierID])
                REFERENCES [dbo].[Leveranciers] ([RelatieID])
            "
            );

            // This key name differs from the one tested in the second drop step. That way a table
            // built here is not dropped again on the next run.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenLeningen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]'))
                ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenLeningen] FOREIGN KEY([LeningID])
                REFERENCES [dbo].[tblPersoneelEigenLeningen] ([ID])
            "
            );

            // Likewise named so that it does not match the name tested in the third drop step.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenVerzekeringen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheer]'))
                ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenVerzekeringen] FOREIGN KEY([VerzekeringID])
                REFERENCES [dbo].[tblPersoneelEigenVerzekeringen] ([ID])
            "
            );

            // INFORMATION_SCHEMA is filtered by table name only, not by schema. VoertuigID is
            // added as nullable, so existing document rows stay valid.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblDocsPersoneel' AND COLUMN_NAME = 'VoertuigID')
            BEGIN
	            ALTER TABLE dbo.tblDocsPersoneel ADD [VoertuigID] [Int] NULL
            END"
            );

            // Adds a nullable Periode column in the same guarded way. No key is placed on it in
            // this file.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblDocsPersoneel' AND COLUMN_NAME = 'Periode')
            BEGIN
	            ALTER TABLE dbo.tblDocsPersoneel ADD [Periode] [Int] NULL
            END"
            );

            // Depends on the VoertuigID column added above and on the vehicle table. Because
            // existing rows hold NULL there, WITH CHECK passes for them.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblDocsPersoneel_tblPersoneelEigenWagenparkbeheer]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblDocsPersoneel]'))
                ALTER TABLE [dbo].[tblDocsPersoneel]  WITH CHECK ADD  CONSTRAINT [FK_tblDocsPersoneel_tblPersoneelEigenWagenparkbeheer] FOREIGN KEY([VoertuigID])
                REFERENCES [dbo].[tblPersoneelEigenWagenparkbeheer] ([ID])
            "
            );

            // One row per period of a vehicle, optionally tied to a person. New rows default to
            // lease period, tax addition on and mileage registration off. AantalMaandenPeriode
            // keeps one decimal place, so for example 1.5 months can be stored.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheerPeriodes]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenWagenparkbeheerPeriodes](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                               [VoertuigID] [Int] NULL,
                               [Begindatum] [datetime] NULL,
                               [Einddatum] [datetime] NULL,
                               [Periode] [Int] NULL,
                               [AantalDagenPeriode] [Int] NULL DEFAULT 0,
                               [AantalMaandenPeriode] [DECIMAL](19, 1) NULL DEFAULT 0,
                               [LeasePeriodeJN] [bit] NOT NULL DEFAULT (1),
                               [PersoonID] [Int] NULL,
                               [KilometerregistratieJN] [bit] NOT NULL DEFAULT 0,
                               [BijtellingJN] [bit] NOT NULL DEFAULT 1,
                               [Bijtellingspercentage] [DECIMAL](19, 2) NULL,
                               [BijtellingsBedragBerijder] [DECIMAL](19, 2) NULL,
                               [EigenBijdrageBerijder] [DECIMAL](19, 2) NULL,
                               [BijtellingsBedragBerijderEffectief] [DECIMAL](19, 2) NULL,
                               [BTWPercentageOverPrivegebruik] [DECIMAL](19, 2) NULL,
                               [BTWBijtellingsBedragOverPrivegebruik] [DECIMAL](19, 2) NULL,
                               [BedragHouderschapsbelasting] [DECIMAL](19, 2) NULL,
                               [GeredenKilometers] [Int] NULL,
                               [Brandstofkosten] [DECIMAL](19, 2) NULL,
                               [Opmerkingen] [ntext] NULL,
                CONSTRAINT [PK_tblPersoneelEigenWagenparkbeheerPeriodes] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]
            END"
            );

            // Ties each period to its vehicle. VoertuigID is nullable, so a period without a
            // vehicle, such as the seed row below, is accepted.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenWagenparkbeheerPeriodes_tblPersoneelEigenWagenparkbeheer]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheerPeriodes]'))
                ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheerPeriodes]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheerPeriodes_tblPersoneelEigenWagenparkbeheer] FOREIGN KEY([VoertuigID])
                REFERENCES [dbo].[tblPersoneelEigenWagenparkbeheer] ([ID])
            "
            );

            // Ties the period's driver to tblPersoneelEigen.PersoonID. This is the same column
            // that the Verantwoordelijken key further down references.
            database.ExecSQL(
            @"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenWagenparkbeheerPeriodes_tblPersoneelEigen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenWagenparkbeheerPeriodes]'))
                ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheerPeriodes]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheerPeriodes_tblPersoneelEigen] FOREIGN KEY([PersoonID])
                REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])
            "
            );

            // The flag exists only just after the vehicle table was created. Deleting it first
            // makes the seed happen once per creation. The inserted period has BijtellingJN 1,
            // KilometerregistratieJN 0 and every other column NULL or default, including
            // VoertuigID. If a drop step later removes and recreates the vehicle table, the flag
            // is set again and one more period row is added.
            database.ExecSQL(
            @"
            IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenWagenparkbeheer' AND Waarde = 'true')
            BEGIN
                DELETE FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenWagenparkbeheer' 
    
                INSERT tblPersoneelEigenWagenparkbeheerPeriodes(BijtellingJN, KilometerregistratieJN) Values (1, 0)
            END"
            );
        }

        /// <summary>
        /// The whole body depends on Verantwoordelijkheden having no ID column. Once that column
        /// exists, the method does nothing. Inside, the lookup table gets an identity key, then the
        /// link table Verantwoordelijken is moved from code-based rows to that key.
        /// </summary>
        private void UpdateDatabaseHRMverantwoordelijkenStamtabel(DataBase database)
        {
            if (!database.ColumnExists("Verantwoordelijkheden", "ID"))
            {
                // Reads the name of the table's current primary key from sys.objects (type PK,
                // parent is this table).
                string sql = @"SELECT name FROM sys.objects WHERE type = 'PK' AND  parent_object_id  = OBJECT_ID ('Verantwoordelijkheden')";

                // A null row means the table has no primary key, and nothing is dropped.
                DataRow drPK = database.GetRecord(sql);
                if (drPK != null)
                {
                    string pkName = drPK["name"].ToString();
                    // Only a key whose name contains this text is dropped. A table can hold one
                    // primary key, so the PK_Verantwoordelijkheden added below needs the old key
                    // to be gone.
                    if (pkName.Contains("aaaaa"))
                    {
                        // Doubling any closing bracket keeps the name intact inside a
                        // bracket-quoted identifier.
                        sql = "ALTER TABLE dbo.Verantwoordelijkheden DROP CONSTRAINT [" + pkName.Replace("]", "]]") + "]";

                        database.ExecSQL(sql);
                    }
                }

                // Adding an IDENTITY(1,1) column numbers the existing rows 1, 2, 3 and so on. The
                // new clustered key is then built on that column. OorspronkelijkeOmschrijving and
                // Module start as NULL and are filled by the next batch.
                database.ExecSQL(@"
                BEGIN
                    ALTER TABLE dbo.Verantwoordelijkheden ADD [ID] [Int] IDENTITY(1,1) NOT NULL 
    
                    ALTER TABLE dbo.Verantwoordelijkheden ADD                 
                        CONSTRAINT [PK_Verantwoordelijkheden] PRIMARY KEY CLUSTERED
                        ([ID] ASC
                        ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) 
                    ON [PRIMARY]

                    ALTER TABLE dbo.Verantwoordelijkheden ADD [OorspronkelijkeOmschrijving] [nvarchar] (50) NULL

                    ALTER TABLE dbo.Verantwoordelijkheden ADD [Module] [nvarchar] (50) NULL
                END");

                // This is a separate ExecSQL call from the ALTERs above. SQL Server compiles a
                // batch as a whole, and it cannot resolve columns of an existing table that are
                // added within the same batch. The first UPDATE saves the current description
                // before the coded rows get a new text and module. A code that is absent updates
                // no rows. The KWB row is inserted without a check, but this block runs only once,
                // guarded by the ID test.
                database.ExecSQL(@"
                BEGIN
                    UPDATE Verantwoordelijkheden SET OorspronkelijkeOmschrijving = Omschrijving

                    UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Accountant' WHERE code = 'ACC'

                    UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Accountant werkprogramma' WHERE code = 'ACN'

                    UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Afwikkelaar' WHERE code = 'AW'

                    UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Cliëntbegeleider' WHERE code = 'CB'

                    UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Controleur' WHERE code = 'CT'

                    UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Declarant' WHERE code = 'DEC'

                    UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Fiscaal adviseur' WHERE code = 'FA'

                    UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Meewerkend vennoot' WHERE code = 'MV'

                    UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Uitvoerder' WHERE code = 'UV'

                   INSERT Verantwoordelijkheden(code, Omschrijving, Module) Values ('KWB', 'Interne kwaliteitsbeoordelaar', 'Klantenkaart')
                END");


                // Runs only inside the first-time branch. It is also skipped when the link table
                // already has VerantwoordelijkheidID.
                if (!database.ColumnExists("Verantwoordelijken", "VerantwoordelijkheidID"))
                {
                    // Same primary key lookup as above, now for the link table. Its old key must
                    // be gone before PK_Verantwoordelijken is added.
                    sql = @"SELECT name FROM sys.objects WHERE type = 'PK' AND  parent_object_id  = OBJECT_ID ('Verantwoordelijken')";

                    drPK = database.GetRecord(sql);
                    if (drPK != null)
                    {
                        string pkName = drPK["name"].ToString();
                        if (pkName.Contains("aaaaa"))
                        {
                            // Escapes the name the same way before dropping the old key.
                            sql = "ALTER TABLE dbo.Verantwoordelijken DROP CONSTRAINT [" + pkName.Replace("]", "]]") + "]";

                            database.ExecSQL(sql);
                        }
                    }

                    // Added as nullable first, because existing rows have no value yet. Each
                    // following step is a separate call, so it sees the column added by the
                    // previous one.
                    sql = " ALTER TABLE dbo.Verantwoordelijken ADD [VerantwoordelijkheidID] [Int] NULL";
                    database.ExecSQL(sql);

                    // The correlated subquery matches on code. A code with no match gives NULL,
                    // and the NOT NULL change below then fails. A code that appears twice in
                    // Verantwoordelijkheden makes the subquery return more than one value, which
                    // raises an error.
                    sql = " UPDATE Verantwoordelijken SET VerantwoordelijkheidID = (SELECT ID FROM Verantwoordelijkheden WHERE Verantwoordelijkheden.code = Verantwoordelijken.Code)";
                    database.ExecSQL(sql);

                    // Only succeeds once every row got an ID above. A primary key column must be
                    // NOT NULL, so this must come before the key is added.
                    sql = "ALTER TABLE [dbo].[Verantwoordelijken] ALTER COLUMN [VerantwoordelijkheidID] [Int] NOT NULL";
                    database.ExecSQL(sql);

                    // The composite key allows a person at most once per responsibility. Existing
                    // duplicate pairs make this statement fail.
                    sql = " ALTER TABLE dbo.Verantwoordelijken ADD CONSTRAINT PK_Verantwoordelijken PRIMARY KEY CLUSTERED ( [VerantwoordelijkheidID] ASC, [PersoonID] ASC ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]";
                    database.ExecSQL(sql);

                    // Replaces the old code-based link with a checked reference to the new ID.
                    sql = " ALTER TABLE [dbo].[Verantwoordelijken]  WITH CHECK ADD  CONSTRAINT [FK_Verantwoordelijken_Verantwoordelijkheden] FOREIGN KEY([VerantwoordelijkheidID]) REFERENCES [dbo].[Verantwoordelijkheden]([ID])";
                    database.ExecSQL(sql);

                    // Checks every PersoonID in the link table against tblPersoneelEigen,
                    // including rows that already exist.
                    sql = " ALTER TABLE [dbo].[Verantwoordelijken]  WITH CHECK ADD  CONSTRAINT [FK_Verantwoordelijken_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])";
                    database.ExecSQL(sql);
                }
            }
        }
    }
}
