/*
 * Brings the SQL Server schema for employee contract types and company property up to date by
 * sending a series of T-SQL batches through database.ExecSQL, one after another. Each batch first
 * tests the system catalog or the data, and only then creates a table, adds a column or a foreign
 * key, or inserts rows. Because of these tests, rerunning either method leaves an up-to-date
 * database as it is. Seeding is tied to table creation through a flag row in tblInstellingen: the
 * batch that creates a type table writes the flag, and a later batch reads it, deletes it and
 * inserts the default rows. Within each method the steps must stay in their order, because later
 * batches refer to tables and columns that earlier ones create.
 */
using System;
using System.Data.Entity;
using System.Windows;

using BRANODEX;

namespace BusinessLogic
{
    public partial class InitializationService
    {
        /// <summary>
        /// Makes sure the contract-type table and its link from tblPersoneelEigenContracten exist.
        /// Each statement checks before it changes anything, so the method can run at every start.
        /// When the table is first created, it also fills in the default contract types.
        /// </summary>
        private void UpdateDatabaseHRMcontractsoorten(DataBase database)
        {
            // Creates the type table and records the flag row in the same BEGIN block. The flag is
            // written only when the table did not exist, so an existing database never gets the
            // defaults again. The flag is stored in the database, so if the run stops before the
            // seeding batch, the next start still seeds.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenContractsoorten]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenContractsoorten](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                        [Soort] [nvarchar](100) NULL,
                CONSTRAINT [PK_tblPersoneelEigenContractsoorten] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]

                INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewtblPersoneelEigenContractsoorten', 'true')
            END");

            // Adds the link column to existing contracts as nullable, since rows already in the
            // table have no value for it. The foreign key and the backfill below both need this
            // column, so this batch has to run before them.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigenContracten' AND COLUMN_NAME = 'ContractsoortID')
            BEGIN
	            ALTER TABLE dbo.tblPersoneelEigenContracten ADD [ContractsoortID] [Int] NULL
            END");

            // The check matches both the constraint name and its parent table. WITH CHECK
            // validates rows already present, and NULL values in ContractsoortID always pass that
            // check.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenContracten_tblPersoneelEigenContractsoorten]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenContracten]'))
                ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblPersoneelEigenContractsoorten] FOREIGN KEY([ContractsoortID])
                REFERENCES [dbo].[tblPersoneelEigenContractsoorten] ([ID])
            ");

            // Removes the flag before seeding, so the defaults go in at most once per flag. Each
            // insert is guarded by its own text test, so a type already present is not doubled.
            // The final UPDATE fills ContractsoortID for every contract by matching its
            // ContractSoort text to Soort. For example, a contract whose ContractSoort is
            // 'Opdracht' gets the ID of the 'Opdracht' row, while text that matches no type sets
            // the column to NULL.
            database.ExecSQL(@"
            IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenContractsoorten' AND Waarde = 'true')
            BEGIN
                DELETE FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenContractsoorten' 
    
                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Arbeidsovereenkomst voor bepaalde tijd') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Arbeidsovereenkomst voor bepaalde tijd')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Arbeidsovereenkomst voor onbepaalde tijd') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Arbeidsovereenkomst voor onbepaalde tijd')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Detacheringovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Detacheringovereenkomst')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Fictieve arbeidsovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Fictieve arbeidsovereenkomst')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Flexibele arbeidsovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Flexibele arbeidsovereenkomst')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Opdracht') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Opdracht')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Thuiswerker') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Thuiswerker')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Uitzendovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Uitzendovereenkomst')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Vakantieovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Vakantieovereenkomst')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Voorovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Voorovereenkomst')

                UPDATE tblPersoneelEigenContracten SET ContractsoortID=(SELECT ID FROM tblPersoneelEigenContractsoorten WHERE Soort=tblPersoneelEigenContracten.ContractSoort)

            END");
        }


        /// <summary>
        /// Creates the property type, property and assignment tables with their foreign keys, and
        /// seeds the types once using the same flag pattern as the contract types. Each table is
        /// created before the foreign keys that use it. The seeding batch comes last because it
        /// inserts into the property table, whose type link must already exist.
        /// </summary>
        private void UpdateDatabaseHRMbedrijfseigendommen(DataBase database)
        {
            // As with contract types, the flag row is written only when this table is created, and
            // it is what later triggers the seeding batch at the end of this method.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenBedrijfseigendommenSoorten]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenSoorten](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                        [Soort] [nvarchar](255) NULL,
                CONSTRAINT [PK_tblPersoneelEigenBedrijfseigendommenSoorten] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]

                INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewtblPersoneelEigenBedrijfseigendommenSoorten', 'true')
            END");

            // BedrijfseigendomSoortID and Aanschafdatum are NOT NULL, so every insert must supply
            // a type and a purchase date. ActiefJN defaults to 1, so a row counts as active unless
            // the insert sets it otherwise. This table writes no flag, so creating it adds no rows
            // by itself.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenBedrijfseigendommen]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenBedrijfseigendommen](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                           [BedrijfseigendomSoortID] [Int] NOT NULL,
                           [EntiteitID] [int] NULL,
                           [Serienummer] [nvarchar](100) NULL,
                           [Type] [nvarchar](255) NULL,
                           [Bouwjaar] [int] NULL,
                           [Aanschafdatum] [datetime] NOT NULL,
                           [Aanschafwaarde] [DECIMAL](19, 2) NULL,
                           [Omschrijving] [ntext] NULL,
                           [PadPDF] [varchar](500) NULL,
                           [Foto] [image] NULL,
                           [ActiefJN] [bit] NOT NULL DEFAULT 1,
                           [Inactiefdatum] [datetime] NULL,
                           [FiscaalRegeling] [nvarchar](100) NULL,
                CONSTRAINT [PK_tblPersoneelEigenBedrijfseigendommen] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]
            END");

            // Links each property to its type; this has to follow the creation of both tables
            // above.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenBedrijfseigendommen_tblPersoneelEigenBedrijfseigendommenSoorten]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenBedrijfseigendommen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommen_tblPersoneelEigenBedrijfseigendommenSoorten] FOREIGN KEY([BedrijfseigendomSoortID])
                REFERENCES [dbo].[tblPersoneelEigenBedrijfseigendommenSoorten] ([ID])
            ");

            // EntiteitID is nullable, so a property may stay unlinked. This batch needs
            // tblEntiteiten with an ID column to exist, and this method does not create that
            // table.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenBedrijfseigendommen_tblEntiteiten]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenBedrijfseigendommen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommen_tblEntiteiten] FOREIGN KEY([EntiteitID])
                REFERENCES [dbo].[tblEntiteiten] ([ID])
            ");


            // Uitleendatum is required while both return dates are nullable, so an assignment row
            // can exist before any return date is known.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                           [PersoonID] [Int] NOT NULL,
                           [EigendomID] [Int] NOT NULL,
                           [EigenBijdragePeriode] [nvarchar](50) NULL,
                           [EigenBijdrageBedrag] [DECIMAL](19, 2) NULL,
                           [Uitleendatum] [datetime] NOT NULL,
                           [GeplandeInleverdatum] [datetime] NULL,
                           [WerkelijkeInleverdatum] [datetime] NULL,
                           [PadPDF] [varchar](500) NULL,
                           [Omschrijving] [ntext] NULL,
                CONSTRAINT [PK_tblPersoneelEigenBedrijfseigendommenToewijzingen] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]
            END");

            // PersoonID refers to the PersoonID column of tblPersoneelEigen rather than an ID
            // column. SQL Server only creates the constraint if that column is the primary key or
            // has a unique constraint there.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenBedrijfseigendommenToewijzingen_tblPersoneelEigen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommenToewijzingen_tblPersoneelEigen] FOREIGN KEY([PersoonID])
                REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])
            ");

            // Links each assignment to a property row. With the default foreign key action,
            // deleting a property that assignments still point to fails.
            database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenBedrijfseigendommenToewijzingen_tblPersoneelEigenBedrijfseigendommen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommenToewijzingen_tblPersoneelEigenBedrijfseigendommen] FOREIGN KEY([EigendomID])
                REFERENCES [dbo].[tblPersoneelEigenBedrijfseigendommen] ([ID])
            ");

            // Deletes the flag first and then adds each default type only if its text is absent.
            // The last insert adds one property with type ID 1, today's date and ActiefJN 0, so it
            // starts inactive. IDENTITY(1,1) gives ID 1 to the first type inserted into the new
            // table, which lets the foreign key accept this row. The insert has no existence check
            // of its own; the flag deletion above limits it to the run that seeds.
            database.ExecSQL(@"
            IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenBedrijfseigendommenSoorten' AND Waarde = 'true')
            BEGIN
                DELETE FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenBedrijfseigendommenSoorten' 
    
                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'xxx') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('xxx')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'Laptop') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('Laptop')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'Mobiele telefoon') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('Mobiele telefoon')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'Tablet') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('Tablet')

                INSERT tblPersoneelEigenBedrijfseigendommen(BedrijfseigendomSoortID, Aanschafdatum, ActiefJN) Values (1, GETDATE(),0)
            END");
        }
    }
}
