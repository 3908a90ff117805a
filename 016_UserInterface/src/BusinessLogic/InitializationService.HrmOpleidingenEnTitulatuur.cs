/*
 * Brings an SQL Server schema up to date for HRM data: a study-status lookup linked from
 * own-training records, an FTE factor column on the Systeem table, a titles table linked from
 * staff, partner and child name fields, and an employee-type lookup linked from contracts. Each
 * statement first checks whether its object already exists, so the methods can be run again
 * without error. Three of the four methods share one order: create the lookup table and set a flag
 * row in tblInstellingen, add a nullable ID column, add the foreign key, then seed values and
 * clear the flag while the flag is present.
 */
using System;
using BRANODEX;

namespace BusinessLogic;

public partial class InitializationService
{
    #region Database
    /// <summary>
    /// Gives each own-training record an optional study status that points into a new lookup table.
    /// The statements are sent as four separate batches, and their order matters: the column must
    /// exist before the foreign key can reference it. Seeding is tied to the run that creates the
    /// table.
    /// </summary>
    private void UpdateDatabaseHRMopleidingenStudiestatus(DataBase database)
    {
        // The flag row is written in the same guarded block as CREATE TABLE, so it is set only on
        // the run that creates the table. A later run finds the table, skips the block and leaves
        // tblInstellingen alone.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenOpleidingenStudiestatus]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenOpleidingenStudiestatus](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                           [Studiestatus] [nvarchar](100) NULL,
                CONSTRAINT [PK_tblPersoneelEigenOpleidingenStudiestatus] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]

                INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewtblPersoneelEigenOpleidingenStudiestatus', 'true')
            END");

        // StatusID is nullable, so existing training rows need no value when the column is added.
        // This runs as its own batch, so the column already exists when the next batch, which
        // names it, is compiled.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigenOpleidingen' AND COLUMN_NAME = 'StatusID')
            BEGIN
	            ALTER TABLE dbo.tblPersoneelEigenOpleidingen ADD [StatusID] [Int] NULL
            END");

        // WITH CHECK validates the rows that already exist, and it passes because every StatusID
        // is still NULL at this point. The guard looks up the constraint by name on the parent
        // table, so renaming the constraint would add a second foreign key on the same column.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenOpleidingen_tblPersoneelEigenOpleidingenStudiestatus]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenOpleidingen]'))
                ALTER TABLE [dbo].[tblPersoneelEigenOpleidingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenOpleidingen_tblPersoneelEigenOpleidingenStudiestatus] FOREIGN KEY([StatusID])
                REFERENCES [dbo].[tblPersoneelEigenOpleidingenStudiestatus] ([ID])
            ");

        // This block runs only while the flag from the table-creation step is present, and it
        // deletes the flag before seeding. Later runs therefore never insert these values again,
        // even after users delete or rename statuses. If the table already existed without the
        // flag, nothing is seeded. Each insert has its own NOT EXISTS guard, so a status that is
        // already present is not duplicated. Identity IDs follow insert order on an empty table:
        // '1e jaars studerend' gets 1 and 'Weggezonden' gets the last number.
        database.ExecSQL(@"
            IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenOpleidingenStudiestatus' AND Waarde = 'true')
            BEGIN
                DELETE FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenOpleidingenStudiestatus' 
    
                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '1e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('1e jaars studerend')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '2e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('2e jaars studerend')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '3e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('3e jaars studerend')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '4e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('4e jaars studerend')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Afgerond') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Afgerond')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Afgewezen') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Afgewezen')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Definitief afgebroken') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Definitief afgebroken')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Gedoubleerd') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Gedoubleerd')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Gepauzeerd') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Gepauzeerd')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met diploma') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met diploma')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met getuigschrift') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met getuigschrift')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met oorkonde') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met oorkonde')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met brevet') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met brevet')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Gezakt') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Gezakt')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Herexamen') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Herexamen')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Ingeschreven') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Ingeschreven')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Oriënterend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Oriënterend')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Studerend')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Tijdelijk afgebroken') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Tijdelijk afgebroken')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Uitgeloot') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Uitgeloot')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Uitgesteld') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Uitgesteld')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Voorbereidend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Voorbereidend')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Voorstudie') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Voorstudie')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Voortijdig gestaakt') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Voortijdig gestaakt')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Wachtend op toelating') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Wachtend op toelating')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Weggezonden') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Weggezonden')

            END");
    }

    /// <summary>
    /// Adds a required FTE factor to the Systeem table. Unlike the other methods, it creates no
    /// lookup table, sets no flag and seeds nothing.
    /// </summary>
    private void UpdateDatabaseHRMaanpassenSysteemtabel_FTEfactor(DataBase database)
    {
        // Because the new column is NOT NULL and has a default, SQL Server fills every existing
        // Systeem row with 40 when the column is added. DECIMAL(19, 2) keeps two decimal places,
        // so 40 is stored as 40.00.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'Systeem' AND COLUMN_NAME = 'FTEfactor')
            BEGIN
	            ALTER TABLE [dbo].[Systeem] ADD [FTEfactor] [DECIMAL](19, 2) Default 40 Not NULL
            END");
    }
    
    /// <summary>
    /// Introduces a titles table and six nullable references to it: a prefix and a suffix for the
    /// employee, for the partner and for a child. On the first run it also fills those references
    /// from the existing free-text prefix and suffix columns. Every column is added before any
    /// foreign key that uses it.
    /// </summary>
    private void UpdateDatabaseHRMtitulatuur(DataBase database)
    {
        // AchterJN is NOT NULL with default 0, so a title inserted without the flag counts as a
        // prefix. All rows seeded below set it to 1. The IsNewtblTitulatuur flag is written only
        // when this block creates the table.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblTitulatuur]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblTitulatuur](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                           [AchterJN] [bit] DEFAULT 0 NOT NULL,
                           [Afkorting] [nvarchar](20) NULL,
                           [Omschrijving] [nvarchar](255) NULL,
                CONSTRAINT [PK_tblTitulatuur] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]

                INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewtblTitulatuur', 'true')
            END");

        // The ID columns are added one per batch, so each one exists before the foreign-key and
        // UPDATE batches that name it are compiled. They are all nullable, so existing staff and
        // child rows stay valid without a title.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'VoorvoegselID')
            BEGIN
	            ALTER TABLE dbo.tblPersoneelEigen ADD [VoorvoegselID] [Int] NULL
            END");

        // This is the suffix ID for the employee. Later, the seed block fills it from the
        // Achtervoegsels text column.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'AchtervoegselID')
            BEGIN
	            ALTER TABLE dbo.tblPersoneelEigen ADD [AchtervoegselID] [Int] NULL
            END");

        // This is the partner's prefix ID. The seed block fills it from VoorvoegselsPartner.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'VoorvoegselPartnerID')
            BEGIN
	            ALTER TABLE dbo.tblPersoneelEigen ADD [VoorvoegselPartnerID] [Int] NULL
            END");

       // This is the partner's suffix ID. The seed block fills it from AchtervoegselsPartner after
       // the titles have been inserted.
       database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigen' AND COLUMN_NAME = 'AchtervoegselPartnerID')
            BEGIN
	            ALTER TABLE dbo.tblPersoneelEigen ADD [AchtervoegselPartnerID] [Int] NULL
            END");


        // Children get their own prefix ID on tblKinderen, which is filled from the child's
        // Voorvoegsels text column.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblKinderen' AND COLUMN_NAME = 'VoorvoegselKindID')
            BEGIN
	            ALTER TABLE dbo.tblKinderen ADD [VoorvoegselKindID] [Int] NULL
            END");

        // This is the child's suffix ID. It is filled from tblKinderen.Achtervoegsels in the seed
        // block.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblKinderen' AND COLUMN_NAME = 'AchtervoegselKindID')
            BEGIN
	            ALTER TABLE dbo.tblKinderen ADD [AchtervoegselKindID] [Int] NULL
            END");

        // Each foreign key is guarded by its own name and its parent table, so all six can be
        // added independently. WITH CHECK succeeds here because the new ID columns are still NULL.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigen_tbltblTitulatuurVoorvoegsel]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigen]'))
                ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurVoorvoegsel] FOREIGN KEY([VoorvoegselID])
                REFERENCES [dbo].[tblTitulatuur] ([ID])
            ");

        // The employee suffix constraint also references tblTitulatuur.ID. A prefix and a suffix
        // can therefore point at the same title row, because nothing here restricts either column
        // by AchterJN.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigen_tbltblTitulatuurAchtervoegsel]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigen]'))
                ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurAchtervoegsel] FOREIGN KEY([AchtervoegselID])
                REFERENCES [dbo].[tblTitulatuur] ([ID])
            ");


        // This constraint covers the partner prefix. Once it exists, deleting a title that a
        // partner still references will fail.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigen_tbltblTitulatuurVoorvoegselPartner]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigen]'))
                ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurVoorvoegselPartner] FOREIGN KEY([VoorvoegselPartnerID])
                REFERENCES [dbo].[tblTitulatuur] ([ID])
            ");

        // This constraint covers the partner suffix and follows the same naming scheme as the
        // others, so the existence guard matches the name used in ADD CONSTRAINT.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigen_tbltblTitulatuurAchtervoegselPartner]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigen]'))
                ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurAchtervoegselPartner] FOREIGN KEY([AchtervoegselPartnerID])
                REFERENCES [dbo].[tblTitulatuur] ([ID])
            ");


       // The child foreign keys sit on tblKinderen, so the guard checks parent_object_id against
       // that table rather than tblPersoneelEigen.
       database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblKinderen_tbltblTitulatuurVoorvoegselKind]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblKinderen]'))
                ALTER TABLE [dbo].[tblKinderen]  WITH CHECK ADD  CONSTRAINT [FK_tblKinderen_tbltblTitulatuurVoorvoegselKind] FOREIGN KEY([VoorvoegselKindID])
                REFERENCES [dbo].[tblTitulatuur] ([ID])
            ");

        // This is the last constraint. The seed batch below writes IDs only after every reference
        // column and its constraint are in place.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblKinderen_tbltblTitulatuurAchtervoegselKind]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblKinderen]'))
                ALTER TABLE [dbo].[tblKinderen]  WITH CHECK ADD  CONSTRAINT [FK_tblKinderen_tbltblTitulatuurAchtervoegselKind] FOREIGN KEY([AchtervoegselKindID])
                REFERENCES [dbo].[tblTitulatuur] ([ID])
            ");

        // The flag is removed first, so this migration of text into IDs runs once. Each UPDATE has
        // no WHERE clause, so it rewrites the ID column on every row. Its scalar subquery returns
        // the matching title ID, or NULL when no Afkorting equals the text. The order matters. The
        // three prefix updates run before the inserts and match only titles already in the table
        // at that point. The three suffix updates run after the inserts, so a suffix text of 'MSc'
        // resolves to the seeded MSc row. A subquery that matched two rows would raise an error,
        // and the NOT EXISTS guards keep the seeded abbreviations unique.
        database.ExecSQL(@"
            IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewtblTitulatuur' AND Waarde = 'true')
            BEGIN
                DELETE FROM tblInstellingen WHERE Naam = 'IsNewtblTitulatuur' 
    
                UPDATE tblPersoneelEigen SET VoorvoegselID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.Voorvoegsels)

                UPDATE tblPersoneelEigen SET VoorvoegselPartnerID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.VoorvoegselsPartner)

                UPDATE tblKinderen SET VoorvoegselKindID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblKinderen.Voorvoegsels)

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'AA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'AA', 'Accountant-administratieconsulent')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'AD') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'AD', 'Associate degree, HBO, tweejarig')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'BA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'BA', 'Bachelor of Arts, WO, geesteswetenschappen/sociale wetenschappen')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'BBA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'BBA', 'Bachelor of Business Administration, HBO, management, organisatie en bedrijfseconomie')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'BSc') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'BSc', 'Bachelor of Science, WO, exacte wetenschappen')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'D') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'D', 'Doctor, WO')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'LLB') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'LLB', 'Bachelor of Laws, HBO 4 jaar of WO 3 jaar, rechten')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'LLM') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'LLM', 'Master of Laws, WO, rechtsgeleerdheid')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'MA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'MA', 'Master of Arts, WO, geesteswetenschappen/sociale wetenschappen')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'MPhil') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'MPhil', 'Master of Philosofy, WO')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'MSc') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'MSc', 'Master of Science, WO, exacte wetenschappen')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'PhD') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'PhD', 'Doctor of Philosophy, WO')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'RA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'RA', 'Registeraccountant')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'RB') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'RB', 'Registerbelastingadviseur')

                IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'RBc') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'RBc', 'Registerbelastingconsulent')

                UPDATE tblPersoneelEigen SET AchtervoegselID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.Achtervoegsels)

                UPDATE tblPersoneelEigen SET AchtervoegselPartnerID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.AchtervoegselsPartner)

                UPDATE tblKinderen SET AchtervoegselKindID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblKinderen.Achtervoegsels)

            END");
    }

    /// <summary>
    /// Links contracts to a lookup of employee types and, on the run that creates that lookup,
    /// translates the existing MedewerkerSoort text on each contract into a reference.
    /// </summary>
    private void UpdateDatabaseHRMmedewerkertypen(DataBase database)
    {
        // Creating the table and writing the IsNewtblPersoneelEigenMedewerkertypen flag happen in
        // one guarded block. The seed block below therefore runs only after this creation, or on a
        // later run if the flag was left behind.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenMedewerkertypen]') AND type in (N'U'))
            BEGIN
                CREATE TABLE [dbo].[tblPersoneelEigenMedewerkertypen](
                        [ID] [int] IDENTITY(1,1) NOT NULL,
                        [Type] [nvarchar](100) NULL,
                CONSTRAINT [PK_tblPersoneelEigenMedewerkertypen] PRIMARY KEY CLUSTERED
                    ([ID] ASC
                    ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                    ) ON [PRIMARY]

                INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewtblPersoneelEigenMedewerkertypen', 'true')
            END");

        // MedewerkertypeID is added as nullable on tblPersoneelEigenContracten in its own batch,
        // before the foreign key and UPDATE that reference it.
        database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
            WHERE TABLE_NAME = 'tblPersoneelEigenContracten' AND COLUMN_NAME = 'MedewerkertypeID')
            BEGIN
	            ALTER TABLE dbo.tblPersoneelEigenContracten ADD [MedewerkertypeID] [Int] NULL
            END");

       // WITH CHECK passes because the new column holds only NULLs when the constraint is added.
       database.ExecSQL(@"
            IF NOT EXISTS (SELECT * FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'[dbo].[FK_tblPersoneelEigenContracten_tblPersoneelEigenMedewerkertypen]') AND parent_object_id = OBJECT_ID(N'[dbo].[tblPersoneelEigenContracten]'))
                ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblPersoneelEigenMedewerkertypen] FOREIGN KEY([MedewerkertypeID])
                REFERENCES [dbo].[tblPersoneelEigenMedewerkertypen] ([ID])
            ");

        // The flag is deleted before seeding, so these fourteen types are inserted once, and each
        // insert is skipped if that type already exists. The closing UPDATE runs after the inserts
        // and covers every contract. A contract whose MedewerkerSoort equals a seeded Type, such
        // as 'Stagiair', gets that row's ID. Any other value, including NULL, leaves
        // MedewerkertypeID as NULL.
        database.ExecSQL(@"
            IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenMedewerkertypen' AND Waarde = 'true')
            BEGIN
                DELETE FROM tblInstellingen WHERE Naam = 'IsNewtblPersoneelEigenMedewerkertypen' 
    
                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Arbeidsgehandicapte') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Arbeidsgehandicapte')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Freelancer') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Freelancer')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Gedetacheerde') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Gedetacheerde')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Herintreder') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Herintreder')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Oproepkracht') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Oproepkracht')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Personeelslid') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Personeelslid')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Reïntegratiekandidaat') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Reïntegratiekandidaat')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Remplaçant') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Remplaçant')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Stagiair') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Stagiair')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Student') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Student')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Uitzendkracht') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Uitzendkracht')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Vakantiewerker') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Vakantiewerker')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Vrijwilliger') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Vrijwilliger')

                IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'ZZPer') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('ZZPer')

                UPDATE tblPersoneelEigenContracten SET MedewerkertypeID=(SELECT ID FROM tblPersoneelEigenMedewerkertypen WHERE Type=tblPersoneelEigenContracten.MedewerkerSoort)

            END");
    }

    #endregion
}
