''' <summary>
''' Upgrades a SQL Server personnel database schema in place, and repairs the personnel dossier
''' folders and the file paths stored for them. AanpassenDB_v10 drives a fixed chain of private
''' script methods. Most of them are guarded by TableExists or ColumnExists so that work already
''' present is skipped, and later scripts rely on tables and columns that earlier ones create, so
''' the call order matters. Every statement goes through the BRANODEX.DataBase object the caller
''' passes in. The functional methods rename dossier folders to 'PersoonID - PersoneelsID', clean
''' file names on disk and in tblDocsPersoneel, and rewrite stored paths to match.
''' </summary>
Public Class clsOnderhoud

#Region "Initializing"
    Private PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    ''' <summary>
    ''' Supplies Dossier_ASCIIfout, which flags a file name that needs repair, and
    ''' Dossier_ASCIIconversie, which returns the repaired name. Both file-name repair routines call
    ''' it, so names on disk and names in the database are cleaned by the same rule.
    ''' </summary>
    Private ReadOnly ClsDocmanagement As New BRANODEX.File.DocMaker.ClsDocMakerGeneral


#End Region

#Region "Database upgrades"
    ''' <summary>
    ''' Adds department and function links to day registrations and trims login names. The guard
    ''' tests only tblDagregistraties.FunctieID, yet the block also adds
    ''' tblAfdelingen.Afdelingshoofd and tblDagregistraties.AfdelingID, so the three columns are
    ''' treated as arriving together. Columns are added before the foreign keys that name them,
    ''' because a constraint cannot reference a column that does not exist yet. AanpassenDB_v10 does
    ''' not call this method, so callers have to run it separately.
    ''' </summary>
    Public Sub AanpassenDB_v10_tblDagregistraties(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""


        If PMdbConnClone1.ColumnExists("tblDagregistraties", "FunctieID") = False Then
            sSQL = " ALTER TABLE dbo.tblAfdelingen ADD [Afdelingshoofd] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' AfdelingID and FunctieID are added as nullable, so existing day registrations hold
            ' NULL until something sets them.
            sSQL = " ALTER TABLE dbo.tblDagregistraties ADD [AfdelingID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = " ALTER TABLE dbo.tblDagregistraties ADD [FunctieID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' WITH CHECK makes SQL Server validate existing rows against the new key. The column
            ' was just added as NULL for every row, and NULL passes a foreign key check, so this
            ' cannot be rejected on a first run.
            sSQL = " ALTER TABLE [dbo].[tblAfdelingen]  WITH CHECK ADD  CONSTRAINT [FK_tblAfdelingen_tblPersoneelEigen] FOREIGN KEY([Afdelingshoofd]) REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Links each day registration to a department. Any later AfdelingID value that is not
            ' in tblAfdelingen is refused on insert or update.
            sSQL = " ALTER TABLE [dbo].[tblDagregistraties]  WITH CHECK ADD  CONSTRAINT [FK_tblDagregistraties_tblAfdelingen] FOREIGN KEY([AfdelingID]) REFERENCES [dbo].[tblAfdelingen]([AfdelingID])"
            PMdbConnClone1.ExecSQL(sSQL)

            ' FunctieID links to tblFuncties. Like the department key it accepts NULL, so
            ' registrations without a function stay valid.
            sSQL = " ALTER TABLE [dbo].[tblDagregistraties]  WITH CHECK ADD  CONSTRAINT [FK_tblDagregistraties_tblFuncties] FOREIGN KEY([FunctieID]) REFERENCES [dbo].[tblFuncties]([FunctieID])"
            PMdbConnClone1.ExecSQL(sSQL)
        End If

        ' Runs on every call, outside the guard, so it is repeated on each run; trimming an
        ' already trimmed name leaves it unchanged. Example: Inlognaam ' user1 ' becomes 'user1',
        ' which matters wherever login names are compared exactly.
        sSQL = "Update tblPersoneelEigen SET Inlognaam=TRIM(Inlognaam)"
        PMdbConnClone1.ExecSQL(sSQL)

    End Sub


    ''' <summary>
    ''' Runs the full personnel upgrade chain. The condition holds only while Verantwoordelijkheden
    ''' has no ID column and tblPersoneelEigen still has Tariefcode.
    ''' Scripts_VerantwoordelijkenStamtabel_100308 adds that ID and
    ''' Scripts_Opschonen_tblPersoneelEigen_100308 drops Tariefcode, so a completed run switches the
    ''' condition off for the next call. If either of those two changes has not taken effect, the
    ''' whole chain runs again, which is why most scripts carry their own existence guard.
    ''' </summary>
    Public Sub AanpassenDB_v10(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        'Alleen als verantwoordelijkheden nog niet in juiste format staat
        If PMdbConnClone1.ColumnExists("Verantwoordelijkheden", "ID") = False AndAlso PMdbConnClone1.ColumnExists("tblPersoneelEigen", "Tariefcode") Then

            'INDIEN NOG NIET UITGEVOERD
            Scripts_tblPersoneelEigen_jun2014(PMdbConnClone1)
            ' Adds Nationaliteit, the business contact columns, Banknummer1/2, EntiteitID and the
            ' new child columns on tblKinderen. Scripts_tblPersoneelEigen_100205 fills exactly
            ' these columns, so this call must come before that one.
            Scripts_tblPersoneelEigen_mei2015(PMdbConnClone1)
            ' Creates tblPersoneelEigenContracten. The employee-type and contract-kind scripts
            ' further down add foreign key columns to this table, so they would have no table to
            ' alter if this ran after them.
            Scripts_tblPersoneelEigenContracten_100205(PMdbConnClone1)
            ' Creates tblPersoneelEigenOpleidingen ahead of Scripts_100301, which adds its
            ' StatusID column and links it to the study status table.
            Scripts_tblPersoneelEigenOpleidingen_100205(PMdbConnClone1)
            ' Creates or adjusts tblPersoneelEigenFuncties. The fill step two calls later inserts
            ' into this table, so it must exist first.
            Scripts_tblPersoneelEigenFuncties_100205(PMdbConnClone1)
            Scripts_tblPersoneelEigen_100205(PMdbConnClone1)
            ' Fills tblPersoneelEigenFuncties from tblPersoneelEigen only while the table is
            ' empty. It reads Functie, Afdeling, the weekday columns and the in/out dates, none of
            ' which the cleanup at the end of this chain drops.
            Scripts_Vullen_tblPersoneelEigenFuncties_100205(PMdbConnClone1)
            Scripts_100301(PMdbConnClone1)
            ' Adds FTEfactor to the Systeem table. It touches no personnel table.
            Scripts_Systeemtabel_100303(PMdbConnClone1)
            ' Creates the title lookup and maps existing prefix and suffix text on staff and
            ' children to its IDs. It needs the Voorvoegsels and Achtervoegsels text columns,
            ' which this chain does not drop.
            Scripts_tblTitulatuur_100303(PMdbConnClone1)
            Scripts_tblPersoneelEigenMedewerkertypen_100303(PMdbConnClone1)
            Scripts_tblPersoneelEigenContractSoorten_100303(PMdbConnClone1)
            Scripts_tblPersoneelEigenBedrijfseigendommenSoorten_100303(PMdbConnClone1)

            ' Converts the seven Plan weekday columns to nullable DECIMAL(19, 2). ZetAlleUrenOpNul
            ' later replaces NULLs in these same columns with 0.
            Scripts_AanpassenPlanningsveldenPersoneel_100306(PMdbConnClone1)
            ' Builds the loan, insurance and vehicle tables and relinks vehicle rows to the ID
            ' keys of the loan and insurance tables. The called method documents the order in
            ' which it drops and recreates them.
            Scripts_tblPersoneelEigenWagenparkbeheer_100308(PMdbConnClone1)
            ' Adds Verantwoordelijkheden.ID, one of the two facts the guard above tests, and moves
            ' Verantwoordelijken onto that ID.
            Scripts_VerantwoordelijkenStamtabel_100308(PMdbConnClone1)
            ' Comes last because removing Tariefcode is the other change that makes the guard
            ' false.
            Scripts_Opschonen_tblPersoneelEigen_100308(PMdbConnClone1)
        End If
    End Sub


    ''' <summary>
    ''' Adds eight personal-dossier columns to tblPersoneelEigen. Only GeboorteNaam is tested, so
    ''' the eight are treated as one unit: if GeboorteNaam exists none are added, and if it is
    ''' missing all eight ALTER statements are issued in turn.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigen_jun2014(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "GeboorteNaam") = False Then
            'Nieuwe velden toegevoegd voor PersoneelsDossier
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [GeboorteNaam] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [GeboorteNaamPartner] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [TelefoonnummerPrive] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [EmailPrive] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [TwitterAdres] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [LinkedInAdres] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [FacebookAdres] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [SoortPersoneel] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
        End If
    End Sub


    ''' <summary>
    ''' Adds name, birth, contact, bank and entity columns to tblPersoneelEigen and nine child
    ''' columns to tblKinderen, all under one test on Voornamen. Apart from Geboorteland, nothing is
    ''' filled here; Scripts_tblPersoneelEigen_100205 copies the old columns into the new ones.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigen_mei2015(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "Voornamen") = False Then
            'Nieuwe velden toegevoegd voor PersoneelsDossier
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Voornamen] varchar (256) NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Geboorteplaats] varchar (256) NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' A DEFAULT on a nullable column added with ALTER TABLE applies to rows inserted
            ' later. SQL Server leaves existing rows NULL unless WITH VALUES is given, so the
            ' UPDATE below backfills them.
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Geboorteland] Int Default 206 NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Backfills existing rows with the same value the default uses, and also replaces 0,
            ' so afterwards no row has NULL or 0 here. Example: a row with Geboorteland 0 becomes
            ' 206, and a row with any other value keeps it.
            sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [Geboorteland] = 206 WHERE Geboorteland Is Null OR Geboorteland=0"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Same default rule as Geboorteland, but existing rows are not backfilled here.
            ' Scripts_tblPersoneelEigen_100205 sets NULL or 0 Nationaliteit values to 206 later in
            ' the chain.
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Nationaliteit] Int Default 206 NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [TussenvoegselsGeboortenaam] varchar (20) NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [TussenvoegselsGeboortenaamPartner] varchar (20) NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [DatumScheiden] [datetime] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Changes the type of an existing column rather than adding one. SQL Server converts
            ' current values to nvarchar(50), and a value longer than 50 characters makes the
            ' statement fail.
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [BurgelijkeStaat] nvarchar(50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [TelefoonnummerZakelijk] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [EmailZakelijk] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [MobielZakelijk] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [MobielPrive] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [Banknummer1] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [Banknummer2] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            ' Left NULL here; Scripts_tblPersoneelEigen_100205 copies Kantoorlocatie into it.
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [EntiteitID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)


            ' The new child columns carry a Kind suffix and exist alongside the older tblKinderen
            ' columns (Naam, Voorletters, BSN and so on). Scripts_tblPersoneelEigen_100205 copies
            ' those older columns into them.
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [RoepnaamKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [VoorvoegselsKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [VoorlettersKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [TussenvoegselsKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [AchternaamKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [AchtervoegselsKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [BSNKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [GeboortedatumKind] [datetime] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [DatumOverlijdenKind] [datetime] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

        End If

    End Sub
    ''' <summary>
    ''' Creates the per-person contract table. If the table already exists nothing happens here,
    ''' including the foreign keys below.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigenContracten_100205(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.TableExists("tblPersoneelEigenContracten") = False Then
            ' ID is an identity primary key. PersoonID and EntiteitID are NOT NULL, so every
            ' contract row must name both a person and an entity, and the foreign keys added next
            ' require those to be real rows in tblPersoneelEigen and tblEntiteiten.
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenContracten](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [PersoonID] [int] NOT NULL," _
                    & " [EntiteitID] [int] NOT NULL," _
                    & " [ContractSoort] [nvarchar](50) NULL," _
                    & " [MedewerkerSoort] [nvarchar](50) NULL," _
                    & " [PadPDF] [varchar](500) NULL," _
                    & " [Opmerkingen] [ntext] NULL," _
                    & " [BeginDatum] [datetime] NOT NULL," _
                    & " [EindDatum] [datetime] NULL" _
                    & " CONSTRAINT [PK_tblPersoneelContracten] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' The keys are added right after CREATE TABLE, while the table is still empty, so WITH
            ' CHECK has no rows to reject.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblEntiteiten] FOREIGN KEY([EntiteitID]) REFERENCES [dbo].[tblEntiteiten]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
        End If

    End Sub
    ''' <summary>
    ''' Creates the training table. Diploma defaults to 0 and BeginDatum is required, so an insert
    ''' must supply at least PersoonID and BeginDatum. StatusID is not in this definition;
    ''' Scripts_100301 adds it.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigenOpleidingen_100205(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.TableExists("tblPersoneelEigenOpleidingen") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenOpleidingen](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [PersoonID] [int] NOT NULL," _
                    & " [NaamOpleiding] [nvarchar](100) NULL," _
                    & " [NaamOpleidingsinstelling] [nvarchar](100) NULL," _
                    & " [InstellingWebsite] [nvarchar](100) NULL," _
                    & " [DuurOpleiding] [nvarchar](50) NULL," _
                    & " [InfoOpleiding] [ntext] NULL," _
                    & " [Diploma] [bit] DEFAULT 0 NOT NULL," _
                    & " [PadPDF] [varchar](500) NULL," _
                    & " [Opmerkingen] [ntext] NULL," _
                    & " [BeginDatum] [datetime] NOT NULL," _
                    & " [EindDatum] [datetime] NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenOpleidingen] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenOpleidingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenOpleidingen_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sSQL)
        End If

    End Sub
    ''' <summary>
    ''' Creates the table holding a person's department, function and hours per weekday over a
    ''' period. Each weekday has an Even and an Oneven column, all DECIMAL(19, 2) with default 0, so
    ''' an insert that omits them stores zero hours rather than NULL.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigenFuncties_100205(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.TableExists("tblPersoneelEigenFuncties") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenFuncties](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [PersoonID] [int] NOT NULL," _
                    & " [AfdelingID] [int] NULL," _
                    & " [FunctieID] [int] NULL," _
                    & " [MaEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [DiEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [WoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [DoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [VrEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [ZaEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [ZoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [MaOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [DiOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [WoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [DoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [VrOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [ZaOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [ZoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," _
                    & " [BeginDatum] [datetime] NOT NULL," _
                    & " [Einddatum] [datetime] NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenFuncties] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Three foreign keys. PersoonID must exist, while AfdelingID and FunctieID are
            ' nullable, so rows with no department or function pass the check.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenFuncties_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_ttblPersoneelEigenFuncties_tblAfdelingen] FOREIGN KEY([AfdelingID]) REFERENCES [dbo].[tblAfdelingen]([AfdelingID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenFuncties_tblFuncties] FOREIGN KEY([FunctieID]) REFERENCES [dbo].[tblFuncties]([FunctieID])"
            PMdbConnClone1.ExecSQL(sSQL)
        End If

        ' Runs whenever the table exists, including straight after it was created above. Both
        ' columns therefore end up nullable whatever definition an existing table had. Repeating
        ' the ALTER on an already nullable column changes nothing.
        If PMdbConnClone1.TableExists("tblPersoneelEigenFuncties") Then
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigenFuncties] ALTER COLUMN [FunctieID] Int NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigenFuncties] ALTER COLUMN [AfdelingID] Int NULL"
            PMdbConnClone1.ExecSQL(sSQL)
        End If

    End Sub
    ''' <summary>
    ''' Copies values from older columns into the newer ones added by the mei2015 script. There is
    ''' no guard, so this runs on every pass of the chain. Each copy fills only a target that is
    ''' NULL or empty, so values entered later in a new column are not overwritten by a rerun.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigen_100205(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        ' Gives Nationaliteit the same fallback that Geboorteland receives in the mei2015 script:
        ' both NULL and 0 become 206.
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [Nationaliteit] = 206 WHERE Nationaliteit Is Null OR Nationaliteit=0"
        PMdbConnClone1.ExecSQL(sSQL)

        ' Pattern for the copies that follow: the source must be non-NULL and the target must be
        ' NULL or ''. Example: Telefoonnummer 'A' with TelefoonnummerZakelijk '' becomes 'A',
        ' while a row with TelefoonnummerZakelijk 'B' keeps 'B'.
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [TelefoonnummerZakelijk] = [Telefoonnummer] WHERE [Telefoonnummer] Is Not Null AND ([TelefoonnummerZakelijk] Is Null OR [TelefoonnummerZakelijk]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [EmailZakelijk] = [E-mailadres] WHERE [E-mailadres] Is Not Null  AND ([EmailZakelijk] Is Null OR [EmailZakelijk]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        ' The source-to-target pairs are fixed in the SQL, not looked up. Faxnummer feeds
        ' MobielZakelijk, and the old mobile column feeds MobielPrive.
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [MobielZakelijk] = [Faxnummer] WHERE [Faxnummer] Is Not Null AND ([MobielZakelijk] Is Null OR [MobielZakelijk]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [MobielPrive] = [Mobiele telefoonnummer] WHERE [Mobiele telefoonnummer] Is Not Null AND ([MobielPrive] Is Null OR [MobielPrive]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [Banknummer1] = [Bank/Giro1] WHERE [Bank/Giro1] Is Not Null AND ([Banknummer1] Is Null OR [Banknummer1]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [Banknummer2] = [Bank/Giro2] WHERE [Bank/Giro2] Is Not Null AND ([Banknummer2] Is Null OR [Banknummer2]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        ' A person without an office location gets the lowest tblEntiteiten ID. If tblEntiteiten
        ' is empty, MIN returns NULL, so Kantoorlocatie stays NULL and the next statement skips
        ' that row.
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [Kantoorlocatie] = (SELECT Min(ID) FROM tblEntiteiten) WHERE [Kantoorlocatie] Is Null OR [Kantoorlocatie]=0"
        PMdbConnClone1.ExecSQL(sSQL)
        ' Unlike the other copies, this one overwrites EntiteitID on every run whenever
        ' Kantoorlocatie is set. Example: Kantoorlocatie 3 and EntiteitID 5 gives EntiteitID 3.
        sSQL = "UPDATE [dbo].[tblPersoneelEigen] SET [EntiteitID] = [Kantoorlocatie] WHERE [Kantoorlocatie] Is Not Null AND [Kantoorlocatie]<>0"
        PMdbConnClone1.ExecSQL(sSQL)


        ' Same fill-if-empty rule for the child columns added in the mei2015 script, with Naam
        ' feeding RoepnaamKind.
        sSQL = "UPDATE [dbo].[tblKinderen] SET [RoepnaamKind] = [Naam] WHERE [Naam] Is Not Null AND ([RoepnaamKind] Is Null OR [RoepnaamKind]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblKinderen] SET [VoorvoegselsKind] = [Voorvoegsels] WHERE [Voorvoegsels] Is Not Null AND ([VoorvoegselsKind] Is Null OR [VoorvoegselsKind]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblKinderen] SET [VoorlettersKind] = [Voorletters] WHERE [Voorletters] Is Not Null AND ([VoorlettersKind] Is Null OR [VoorlettersKind]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblKinderen] SET [TussenvoegselsKind] = [Tussenvoegsels] WHERE [Tussenvoegsels] Is Not Null AND ([TussenvoegselsKind] Is Null OR [TussenvoegselsKind]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblKinderen] SET [AchternaamKind] = [Achternaam] WHERE [Achternaam] Is Not Null AND ([AchternaamKind] Is Null OR [AchternaamKind]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblKinderen] SET [AchtervoegselsKind] = [Achtervoegsels] WHERE [Achtervoegsels] Is Not Null AND ([AchtervoegselsKind] Is Null OR [AchtervoegselsKind]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblKinderen] SET [BSNKind] = [BSN] WHERE [BSN] Is Not Null AND ([BSNKind] Is Null OR [BSNKind]='')"
        PMdbConnClone1.ExecSQL(sSQL)
        ' Date columns are tested only for NULL, because an empty-string comparison does not apply
        ' to datetime.
        sSQL = "UPDATE [dbo].[tblKinderen] SET [GeboortedatumKind] = [Geboortedatum] WHERE [Geboortedatum] Is Not Null AND [GeboortedatumKind] Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE [dbo].[tblKinderen] SET [DatumOverlijdenKind] = [DatumOverlijden] WHERE [DatumOverlijden] Is Not Null AND [DatumOverlijdenKind] Is Null"
        PMdbConnClone1.ExecSQL(sSQL)

    End Sub
    ''' <summary>
    ''' Seeds tblPersoneelEigenFuncties with one row per person from the older columns of
    ''' tblPersoneelEigen. The GetCount test makes this a one-time step: once the table holds any
    ''' row, later runs leave it alone.
    ''' </summary>
    Private Sub Scripts_Vullen_tblPersoneelEigenFuncties_100205(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.GetCount("tblPersoneelEigenFuncties") = 0 Then  'Probleem van CHECK constraint opgelost

            ' Clears Functie and Afdeling values that have no matching lookup row before copying
            ' them. The insert below writes these values into columns with WITH CHECK foreign
            ' keys, and a single unmatched value would make the whole INSERT ... SELECT fail.
            sSQL = "UPDATE tblPersoneelEigen SET Functie = NULL WHERE Functie Not In (select FunctieID FROM tblFuncties)"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "UPDATE tblPersoneelEigen SET Afdeling = NULL WHERE Afdeling Not In (select AfdelingID FROM tblAfdelingen)"
            PMdbConnClone1.ExecSQL(sSQL)

            ' For each person, a NULL Functie or Afdeling falls back to the highest ID in its
            ' lookup table. The single set of weekday hours is written to both the Even and the
            ' Oneven columns. BeginDatum, which is NOT NULL, takes DatumInDienst, else
            ' DatumUitDienst, else the current date. Einddatum takes DatumUitDienst or stays NULL.
            ' Example: no DatumInDienst and DatumUitDienst D gives BeginDatum D and Einddatum D.
            sSQL = " INSERT tblPersoneelEigenFuncties (PersoonID, FunctieID, AfdelingID, MaEven, DiEven, WoEven, DoEven, VrEven, ZaEven, ZoEven, MaOneven, DiOneven, WoOneven, DoOneven, VrOneven, ZaOneven, ZoOneven, BeginDatum, Einddatum)" _
                    & " Select PersoonID, " _
                    & " CASE WHEN Functie Is Not Null THEN Functie ELSE (Select Max(FunctieID) FROM tblFuncties) END, " _
                    & " CASE WHEN Afdeling Is Not Null THEN Afdeling ELSE (Select Max(AfdelingID) FROM tblAfdelingen) END, " _
                    & " Ma, Di, Woe, Don, Vrij, Zat, Zo, " _
                    & " Ma, Di, Woe, Don, Vrij, Zat, Zo, " _
                    & "CASE WHEN DatumInDienst Is Not Null THEN DatumInDienst ELSE (CASE WHEN DatumUitDienst Is Not Null THEN DatumUitDienst ELSE GETDATE() END) END, " _
                    & "CASE WHEN DatumUitDienst Is Not Null THEN DatumUitDienst END " _
                    & "FROM tblPersoneelEigen"
            PMdbConnClone1.ExecSQL(sSQL)
        End If
    End Sub
    ''' <summary>
    ''' Moves the postal address, the bank link and the study status into their newer form. The
    ''' address part handles three situations in sequence: old Post* columns present, new columns
    ''' missing, or both present at once.
    ''' </summary>
    Private Sub Scripts_100301(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        ' sp_rename keeps the data and changes only the names. After this block PostAdres no
        ' longer exists, and the next two tests see the new names.
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PostAdres") Then
            sSQL = "SP_RENAME 'tblPersoneelEigen.PostAdres','PersoneelPostadres'"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "SP_RENAME 'tblPersoneelEigen.PostHuisnummer','PersoneelPostadresHuisnummer'"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "SP_RENAME 'tblPersoneelEigen.PostHuisnummerToevoeging','PersoneelPostadresHuisnummerToevoeging'"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "SP_RENAME 'tblPersoneelEigen.PostPostcode','PersoneelPostadresPostcode'"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "SP_RENAME 'tblPersoneelEigen.PostPlaats','PersoneelPostadresPlaats'"
            PMdbConnClone1.ExecSQL(sSQL)

        End If

        ' Reached when neither the old nor the new postal columns exist. The columns are created
        ' and filled from the home address, so each person starts with a postal address equal to
        ' Adres, Huisnummer, HuisnummerToevoeging, Postcode and Woonplaats.
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PersoneelPostadres") = False Then
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadres] varchar (50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresHuisnummer] varchar (10) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresHuisnummerToevoeging] varchar (10) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresPostcode] varchar (50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresPlaats] varchar (50) NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            ' Copies the home address for every row. This update runs only in the same pass that
            ' created the columns, so later edits to either address are never overwritten by it.
            sSQL = "UPDATE tblPersoneelEigen SET PersoneelPostadres=Adres, PersoneelPostadresHuisnummer=Huisnummer, PersoneelPostadresHuisnummerToevoeging=HuisnummerToevoeging, PersoneelPostadresPostcode=Postcode, PersoneelPostadresPlaats=Woonplaats"
            PMdbConnClone1.ExecSQL(sSQL)
        End If


        ' Drops the five old columns only when the old and the new names exist together. After a
        ' rename above that took effect, PostAdres is gone and this block is skipped.
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PostAdres") AndAlso PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PersoneelPostadres") Then
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostAdres]"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostHuisnummer]"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostHuisnummerToevoeging]"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostPostcode]"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostPlaats]"
            PMdbConnClone1.ExecSQL(sSQL)
            If PMdbConnClone1.ErrorCount > 0 Then
                Dim dr As String = PMdbConnClone1.GetErrorText(1)
            End If
        End If

        ' Adds a numeric bank link next to the text column Banknaam, keyed to tblBanken, and fills
        ' it. This runs only while BankID is missing.
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "BankID") = False Then
            sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [BankID] Int NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            ' Every value the fill below writes is a BankID taken from tblBanken, or NULL, so
            ' adding the key before the fill does not block it.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tblBanken] FOREIGN KEY([BankID]) REFERENCES [dbo].[tblBanken]([BankID])"
            PMdbConnClone1.ExecSQL(sSQL)
            ' Matches on the bank name text. No match leaves BankID NULL. A bank name that occurs
            ' more than once takes the lowest BankID.
            sSQL = "UPDATE tblPersoneelEigen SET BankID=(SELECT MIN(BankID) FROM tblBanken WHERE Bank=tblPersoneelEigen.Banknaam)"
            PMdbConnClone1.ExecSQL(sSQL)
        End If


        ' Creates the study status lookup, adds StatusID to tblPersoneelEigenOpleidingen with a
        ' foreign key, and seeds the status list. All of it sits under one test on the lookup
        ' table, so StatusID is added only when that table is created here.
        If PMdbConnClone1.TableExists("tblPersoneelEigenOpleidingenStudiestatus") = False Then

            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenOpleidingenStudiestatus](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [Studiestatus] [nvarchar](100) NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenOpleidingenStudiestatus] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' StatusID is nullable, so existing training rows stay valid without a status.
            sSQL = " ALTER TABLE dbo.tblPersoneelEigenOpleidingen ADD [StatusID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenOpleidingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenOpleidingen_tblPersoneelEigenOpleidingenStudiestatus] FOREIGN KEY([StatusID]) REFERENCES [dbo].[tblPersoneelEigenOpleidingenStudiestatus]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Each seed row is guarded by IF NOT EXISTS on its text, so a status is never inserted
            ' twice. IDs are assigned in insert order by the identity column.
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '1e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('1e jaars studerend')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '2e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('2e jaars studerend')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '3e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('3e jaars studerend')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = '4e jaars studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('4e jaars studerend')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Afgerond') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Afgerond')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Afgewezen') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Afgewezen')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Definitief afgebroken') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Definitief afgebroken')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Gedoubleerd') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Gedoubleerd')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Gepauzeerd') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Gepauzeerd')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met diploma') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met diploma')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met getuigschrift') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met getuigschrift')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met oorkonde') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met oorkonde')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Geslaagd met brevet') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Geslaagd met brevet')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Gezakt') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Gezakt')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Herexamen') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Herexamen')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Ingeschreven') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Ingeschreven')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Oriënterend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Oriënterend')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Studerend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Studerend')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Tijdelijk afgebroken') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Tijdelijk afgebroken')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Uitgeloot') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Uitgeloot')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Uitgesteld') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Uitgesteld')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Voorbereidend') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Voorbereidend')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Voorstudie') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Voorstudie')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Voortijdig gestaakt') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Voortijdig gestaakt')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Wachtend op toelating') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Wachtend op toelating')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus WHERE Studiestatus = 'Weggezonden') INSERT tblPersoneelEigenOpleidingenStudiestatus(Studiestatus) Values ('Weggezonden')"
            PMdbConnClone1.ExecSQL(sSQL)

        End If

    End Sub
    ''' <summary>
    ''' Adds FTEfactor as NOT NULL with a default. When a NOT NULL column with a default is added,
    ''' SQL Server writes the default into every existing row, so the Systeem rows receive 40 and
    ''' the statement does not fail for lack of a value.
    ''' </summary>
    Private Sub Scripts_Systeemtabel_100303(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.ColumnExists("Systeem", "FTEfactor") = False Then
            sSQL = "ALTER TABLE [dbo].[Systeem] ADD [FTEfactor] [DECIMAL](19, 2) Default 40 Not NULL"
            PMdbConnClone1.ExecSQL(sSQL)
        End If


    End Sub
    ''' <summary>
    ''' Creates the title lookup, adds four title ID columns to tblPersoneelEigen and two to
    ''' tblKinderen with foreign keys, seeds the titles, and converts the existing free-text
    ''' prefixes and suffixes to IDs. AchterJN separates the two groups: the first seed batch uses 0
    ''' and the second uses 1.
    ''' </summary>
    Private Sub Scripts_tblTitulatuur_100303(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.TableExists("tblTitulatuur") = False Then
            sSQL = " CREATE TABLE [dbo].[tblTitulatuur](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [AchterJN] [bit] DEFAULT 0 NOT NULL," _
                    & " [Afkorting] [nvarchar](20) NULL," _
                    & " [Omschrijving] [nvarchar](255) NULL" _
                    & " CONSTRAINT [PK_tblTitulatuur] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Six nullable ID columns cover own, partner and child prefixes and suffixes. The text
            ' columns Voorvoegsels, Achtervoegsels and their partner and child forms stay, because
            ' the mapping below reads them.
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [VoorvoegselID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [AchtervoegselID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [VoorvoegselPartnerID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblPersoneelEigen ADD [AchtervoegselPartnerID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [VoorvoegselKindID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblKinderen ADD [AchtervoegselKindID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' All six foreign keys point at tblTitulatuur.ID. The new columns are still NULL, so
            ' WITH CHECK has nothing to reject.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurVoorvoegsel] FOREIGN KEY([VoorvoegselID]) REFERENCES [dbo].[tblTitulatuur]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurAchtervoegsel] FOREIGN KEY([AchtervoegselID]) REFERENCES [dbo].[tblTitulatuur]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurVoorvoegselPartner] FOREIGN KEY([VoorvoegselPartnerID]) REFERENCES [dbo].[tblTitulatuur]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tbltblTitulatuurAchtervoegselPartner] FOREIGN KEY([AchtervoegselPartnerID]) REFERENCES [dbo].[tblTitulatuur]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblKinderen]  WITH CHECK ADD  CONSTRAINT [FK_tblKinderen_tbltblTitulatuurVoorvoegselKind] FOREIGN KEY([VoorvoegselKindID]) REFERENCES [dbo].[tblTitulatuur]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblKinderen]  WITH CHECK ADD  CONSTRAINT [FK_tblKinderen_tbltblTitulatuurAchtervoegselKind] FOREIGN KEY([AchtervoegselKindID]) REFERENCES [dbo].[tblTitulatuur]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)


            ' Prefix titles are inserted before the prefix mapping runs, and suffix titles only
            ' after it. A prefix text can therefore only match an AchterJN 0 row.
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'bc.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'bc.', 'Baccalaureus, HBO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'dr.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'dr.', 'Doctor, WO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'dr.h.c.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'dr.h.c.', 'Doctor honoris causa , WO, eredoctoraat')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'drs.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'drs.', 'Doctorandus , WO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'ds.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'ds.', 'Dominee/predikant, niet per sé universitair')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'ing.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'ing.', 'Ingenieur, HBO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'ir.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'ir.', 'Ingenieur, WO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'mr.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'mr.', 'Meester, WO, rechten')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'prof.') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (0, 'prof.', 'Professor/hoogleraar, ambt')"
            PMdbConnClone1.ExecSQL(sSQL)

            ' A scalar subquery runs per row: an exact Afkorting match stores that title's ID, and
            ' no match stores NULL. Example: Voorvoegsels 'ir.' gets the ID of the 'ir.' row,
            ' while 'ir' without the dot gets NULL. The IF NOT EXISTS seeding on a fresh table
            ' keeps each Afkorting to one row, so the subquery returns at most one value.
            sSQL = "UPDATE tblPersoneelEigen SET VoorvoegselID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.Voorvoegsels)"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "UPDATE tblPersoneelEigen SET VoorvoegselPartnerID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.VoorvoegselsPartner)"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "UPDATE tblKinderen SET VoorvoegselKindID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblKinderen.Voorvoegsels)"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Suffix titles carry AchterJN 1. They are seeded only now, after the prefix mapping,
            ' and the suffix mapping follows.
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'AA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'AA', 'Accountant-administratieconsulent')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'AD') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'AD', 'Associate degree, HBO, tweejarig')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'BA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'BA', 'Bachelor of Arts, WO, geesteswetenschappen/sociale wetenschappen')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'BBA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'BBA', 'Bachelor of Business Administration, HBO, management, organisatie en bedrijfseconomie')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'BSc') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'BSc', 'Bachelor of Science, WO, exacte wetenschappen')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'D') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'D', 'Doctor, WO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'LLB') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'LLB', 'Bachelor of Laws, HBO 4 jaar of WO 3 jaar, rechten')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'LLM') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'LLM', 'Master of Laws, WO, rechtsgeleerdheid')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'MA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'MA', 'Master of Arts, WO, geesteswetenschappen/sociale wetenschappen')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'MPhil') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'MPhil', 'Master of Philosofy, WO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'MSc') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'MSc', 'Master of Science, WO, exacte wetenschappen')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'PhD') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'PhD', 'Doctor of Philosophy, WO')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'RA') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'RA', 'Registeraccountant')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'RB') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'RB', 'Registerbelastingadviseur')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblTitulatuur WHERE Afkorting = 'RBc') INSERT tblTitulatuur(AchterJN, Afkorting, Omschrijving) Values (1, 'RBc', 'Registerbelastingconsulent')"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Same lookup as the prefix mapping, on Achtervoegsels and its partner and child
            ' forms. Both seed batches exist by now, so a suffix text equal to a prefix
            ' abbreviation would also match.
            sSQL = "UPDATE tblPersoneelEigen SET AchtervoegselID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.Achtervoegsels)"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "UPDATE tblPersoneelEigen SET AchtervoegselPartnerID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblPersoneelEigen.AchtervoegselsPartner)"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "UPDATE tblKinderen SET AchtervoegselKindID=(SELECT ID FROM tblTitulatuur WHERE Afkorting=tblKinderen.Achtervoegsels)"
            PMdbConnClone1.ExecSQL(sSQL)


        End If


    End Sub
    ''' <summary>
    ''' Creates the employee type lookup, adds MedewerkertypeID to tblPersoneelEigenContracten with
    ''' a foreign key, seeds the type list, and converts the MedewerkerSoort text to IDs. It alters
    ''' the contracts table that an earlier script in the chain creates.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigenMedewerkertypen_100303(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""


        If PMdbConnClone1.TableExists("tblPersoneelEigenMedewerkertypen") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenMedewerkertypen](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [Type] [nvarchar](100) NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenMedewerkertypen] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Nullable, so contracts without a matching type remain valid after the mapping below.
            sSQL = " ALTER TABLE dbo.tblPersoneelEigenContracten ADD [MedewerkertypeID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblPersoneelEigenMedewerkertypen] FOREIGN KEY([MedewerkertypeID]) REFERENCES [dbo].[tblPersoneelEigenMedewerkertypen]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)


            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Arbeidsgehandicapte') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Arbeidsgehandicapte')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Freelancer') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Freelancer')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Gedetacheerde') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Gedetacheerde')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Herintreder') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Herintreder')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Oproepkracht') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Oproepkracht')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Personeelslid') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Personeelslid')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Reïntegratiekandidaat') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Reïntegratiekandidaat')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Remplaçant') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Remplaçant')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Stagiair') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Stagiair')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Student') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Student')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Uitzendkracht') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Uitzendkracht')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Vakantiewerker') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Vakantiewerker')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'Vrijwilliger') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('Vrijwilliger')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenMedewerkertypen WHERE Type = 'ZZPer') INSERT tblPersoneelEigenMedewerkertypen(Type) Values ('ZZPer')"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Exact text match against the seeded list. A MedewerkerSoort value that is not in the
            ' list, or is NULL, leaves MedewerkertypeID NULL, which the nullable foreign key
            ' accepts. The old text column is kept.
            sSQL = "UPDATE tblPersoneelEigenContracten SET MedewerkertypeID=(SELECT ID FROM tblPersoneelEigenMedewerkertypen WHERE Type=tblPersoneelEigenContracten.MedewerkerSoort)"
            PMdbConnClone1.ExecSQL(sSQL)
        End If


    End Sub
    ''' <summary>
    ''' Same pattern for contract kinds: a lookup table, ContractsoortID on the contracts table with
    ''' a foreign key, a seed list, then a text-to-ID mapping from ContractSoort.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigenContractSoorten_100303(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        If PMdbConnClone1.TableExists("tblPersoneelEigenContractsoorten") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenContractsoorten](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [Soort] [nvarchar](100) NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenContractsoorten] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' ContractsoortID is nullable like MedewerkertypeID, so unmatched contracts stay
            ' valid.
            sSQL = " ALTER TABLE dbo.tblPersoneelEigenContracten ADD [ContractsoortID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblPersoneelEigenContractsoorten] FOREIGN KEY([ContractsoortID]) REFERENCES [dbo].[tblPersoneelEigenContractsoorten]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Arbeidsovereenkomst voor bepaalde tijd') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Arbeidsovereenkomst voor bepaalde tijd')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Arbeidsovereenkomst voor onbepaalde tijd') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Arbeidsovereenkomst voor onbepaalde tijd')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Detacheringovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Detacheringovereenkomst')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Fictieve arbeidsovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Fictieve arbeidsovereenkomst')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Flexibele arbeidsovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Flexibele arbeidsovereenkomst')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Opdracht') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Opdracht')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Thuiswerker') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Thuiswerker')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Uitzendovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Uitzendovereenkomst')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Vakantieovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Vakantieovereenkomst')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenContractsoorten WHERE Soort = 'Voorovereenkomst') INSERT tblPersoneelEigenContractsoorten(Soort) Values ('Voorovereenkomst')"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Rows whose ContractSoort text matches no seeded Soort keep ContractsoortID NULL, and
            ' matching rows get the seeded row's ID.
            sSQL = "UPDATE tblPersoneelEigenContracten SET ContractsoortID=(SELECT ID FROM tblPersoneelEigenContractsoorten WHERE Soort=tblPersoneelEigenContracten.ContractSoort)"
            PMdbConnClone1.ExecSQL(sSQL)

        End If


    End Sub
    ''' <summary>
    ''' Creates three related tables under one test on the kinds table: the kinds of company
    ''' property, the property items, and the assignments of items to persons. Creation follows the
    ''' foreign keys: kinds first, then items, then assignments.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigenBedrijfseigendommenSoorten_100303(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""


        If PMdbConnClone1.TableExists("tblPersoneelEigenBedrijfseigendommenSoorten") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenSoorten](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [Soort] [nvarchar](255) NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenBedrijfseigendommenSoorten] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' The table is new here, so the first seed, 'xxx', receives identity value 1. The item
            ' inserted below refers to kind 1 and relies on this order.
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'xxx') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('xxx')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'Laptop') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('Laptop')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'Mobiele telefoon') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('Mobiele telefoon')"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = "IF NOT EXISTS (SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort = 'Tablet') INSERT tblPersoneelEigenBedrijfseigendommenSoorten(Soort) Values ('Tablet')"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Each item needs a kind and a purchase date. ActiefJN defaults to 1, and EntiteitID
            ' and Inactiefdatum are optional.
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenBedrijfseigendommen](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [BedrijfseigendomSoortID] [Int] NOT NULL," _
                    & " [EntiteitID] [int] NULL," _
                    & " [Serienummer] [nvarchar](100) NULL," _
                    & " [Type] [nvarchar](255) NULL," _
                    & " [Bouwjaar] [int] NULL," _
                    & " [Aanschafdatum] [datetime] NOT NULL," _
                    & " [Aanschafwaarde] [DECIMAL](19, 2) NULL," _
                    & " [Omschrijving] [ntext] NULL," _
                    & " [PadPDF] [varchar](500) NULL," _
                    & " [Foto] [image] NULL," _
                    & " [ActiefJN] [bit] NOT NULL DEFAULT 1," _
                    & " [Inactiefdatum] [datetime] NULL," _
                    & " [FiscaalRegeling] [nvarchar](100) NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenBedrijfseigendommen] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Item rows must name an existing kind; the entity link is optional.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommen_tblPersoneelEigenBedrijfseigendommenSoorten] FOREIGN KEY([BedrijfseigendomSoortID]) REFERENCES [dbo].[tblPersoneelEigenBedrijfseigendommenSoorten]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommen_tblEntiteiten] FOREIGN KEY([EntiteitID]) REFERENCES [dbo].[tblEntiteiten]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Inserts one item of kind 1 with today's date and ActiefJN 0. The foreign key added
            ' just above requires kind 1 to exist, which is why the seeding comes before this
            ' insert.
            sSQL = "INSERT tblPersoneelEigenBedrijfseigendommen(BedrijfseigendomSoortID, Aanschafdatum, ActiefJN) Values (1, GETDATE(),0)"
            PMdbConnClone1.ExecSQL(sSQL)

            If PMdbConnClone1.ErrorCount > 0 Then
                Dim dr As String = PMdbConnClone1.GetErrorText(1)
            End If

            ' An assignment links a person to an item with a lend date. The planned and actual
            ' return dates may both stay NULL.
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [PersoonID] [Int] NOT NULL," _
                    & " [EigendomID] [Int] NOT NULL," _
                    & " [EigenBijdragePeriode] [nvarchar](50) NULL," _
                    & " [EigenBijdrageBedrag] [DECIMAL](19, 2) NULL," _
                    & " [Uitleendatum] [datetime] NOT NULL," _
                    & " [GeplandeInleverdatum] [datetime] NULL," _
                    & " [WerkelijkeInleverdatum] [datetime] NULL," _
                    & " [PadPDF] [varchar](500) NULL," _
                    & " [Omschrijving] [ntext] NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenBedrijfseigendommenToewijzingen] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Both links are required: an assignment must name an existing person and an existing
            ' item.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommenToewijzingen_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenBedrijfseigendommenToewijzingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenBedrijfseigendommenToewijzingen_tblPersoneelEigenBedrijfseigendommen] FOREIGN KEY([EigendomID]) REFERENCES [dbo].[tblPersoneelEigenBedrijfseigendommen]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
        End If


    End Sub
    ''' <summary>
    ''' Has no guard, so it runs on every pass of the chain and converts the seven Plan weekday
    ''' columns to nullable DECIMAL(19, 2). SQL Server converts the existing values. Repeating the
    ''' ALTER on a column that already has this type leaves the data unchanged.
    ''' </summary>
    Private Sub Scripts_AanpassenPlanningsveldenPersoneel_100306(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanMa] [DECIMAL](19, 2) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanDi] [DECIMAL](19, 2) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanWoe] [DECIMAL](19, 2) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanDo] [DECIMAL](19, 2) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanVrij] [DECIMAL](19, 2) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanZa] [DECIMAL](19, 2) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [PlanZo] [DECIMAL](19, 2) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
    End Sub
    ''' <summary>
    ''' Brings the vehicle table, and the loan and insurance tables it refers to, into the ID-keyed
    ''' form. The order is: drop an old vehicle table that lacks LeningID, detach old loan and
    ''' insurance keys, create any missing loan and insurance tables, then create the vehicle table
    ''' and its period table if absent.
    ''' </summary>
    Private Sub Scripts_tblPersoneelEigenWagenparkbeheer_100308(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        'nodig omdat verwijzing gemaakt wordt naar PK in tblLeningen, wat bij onderhoud 10.7.0 is verwijderd en vervangen door ID
        If PMdbConnClone1.TableExists("tblPersoneelEigenWagenparkbeheer") AndAlso PMdbConnClone1.ColumnExists("tblPersoneelEigenWagenparkbeheer", "LeningID") = False Then
            ' Dropping discards the vehicle rows. The create block at the end of this method then
            ' rebuilds the table, because TableExists now returns False.
            sSQL = " DROP TABLE dbo.tblPersoneelEigenWagenparkbeheer"
            PMdbConnClone1.ExecSQL(sSQL)
        End If
        If PMdbConnClone1.TableExists("tblPersoneelEigenLeningen") Then
            ' Looks the old constraint up by name in sys.foreign_keys; a returned row means it
            ' still exists.
            sSQL = "SELECT *  FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'dbo.FK_tblPersoneelEigenWagenparkbeheer_tblLeningen') AND parent_object_id = OBJECT_ID(N'dbo.tblPersoneelEigenWagenparkbeheer')"
            If PMdbConnClone1.GetRecord(sSQL) IsNot Nothing Then
                ' LeningID values are cleared before the constraint is dropped. After this, no
                ' vehicle has a loan link until one is set again.
                sSQL = " UPDATE tblPersoneelEigenWagenparkbeheer SET LeningID = Null"
                PMdbConnClone1.ExecSQL(sSQL)
                sSQL = "ALTER TABLE dbo.tblPersoneelEigenWagenparkbeheer DROP CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblLeningen]"
                PMdbConnClone1.ExecSQL(sSQL)
            End If
        End If

        ' Creates the loan table keyed on ID, with optional links to a document in tblDocs and a
        ' lender in tblNAW. Vervallen and IsContractAanwezig default to 0.
        If PMdbConnClone1.TableExists("tblPersoneelEigenLeningen") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenLeningen](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [KredietverstrekkerID] [int] NULL," _
                    & " [LeningDocID] [int] NULL," _
                    & " [Leningnummer] [nvarchar](128) NULL," _
                    & " [Omschrijving] [nvarchar](255) NULL," _
                    & " [Grootboeknummer] [nvarchar](255) NULL," _
                    & " [Looptijd] [smallint] NULL," _
                    & " [Hoofdsom] [decimal](19, 2) NULL," _
                    & " [Termijnbedrag] [decimal](19, 2) NULL," _
                    & " [Rentepercentage] [decimal](19, 2) NULL," _
                    & " [RentevergoedingMaand] [decimal](19, 2) NULL," _
                    & " [AflossingMaand] [decimal](19, 2) NULL," _
                    & " [Vervallen] [bit] NOT NULL DEFAULT (0)," _
                    & " [Ingangsdatum] [datetime] NULL," _
                    & " [Einddatum] [datetime] NULL," _
                    & " [IsContractAanwezig] [bit] NOT NULL DEFAULT ((0))," _
                    & " [Opmerkingen] [ntext] NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenLeningen] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' tblDocs is keyed on Doc_id and tblNAW on RelatieID. When set, the loan's document
            ' and lender must exist there.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenLeningen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenLeningen_tblDocs] FOREIGN KEY([LeningDocID]) REFERENCES [dbo].[tblDocs] ([Doc_id])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenLeningen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenLeningen_tblNAW] FOREIGN KEY([KredietverstrekkerID]) REFERENCES [dbo].[tblNAW] ([RelatieID])"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Points the LeningID column of an existing vehicle table at the new loan table's ID.
            ' A vehicle table built further down gets a constraint of the same name in its own
            ' create step.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenLeningen] FOREIGN KEY([LeningID]) REFERENCES [dbo].[tblPersoneelEigenLeningen]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
        End If


        'nodig omdat verwijzing gemaakt wordt naar PK in tblVerzekeringen, wat bij onderhoud 10.7.0 is verwijderd en vervangen door ID
        If PMdbConnClone1.TableExists("tblPersoneelEigenVerzekeringen") Then
            ' Same detach for insurance. If the old insurance constraint is found by name,
            ' VerzekeringID is cleared on all vehicles and the constraint is dropped.
            sSQL = "SELECT *  FROM sys.foreign_keys WHERE object_id = OBJECT_ID(N'dbo.FK_tblPersoneelEigenWagenparkbeheer_tblVerzekeringen') AND parent_object_id = OBJECT_ID(N'dbo.tblPersoneelEigenWagenparkbeheer')"
            If PMdbConnClone1.GetRecord(sSQL) IsNot Nothing Then
                sSQL = " UPDATE tblPersoneelEigenWagenparkbeheer SET VerzekeringID = Null"
                PMdbConnClone1.ExecSQL(sSQL)
                sSQL = "ALTER TABLE dbo.tblPersoneelEigenWagenparkbeheer DROP CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblVerzekeringen]"
                PMdbConnClone1.ExecSQL(sSQL)
            End If
        End If

        ' Creates the insurance table keyed on ID, with optional links to a document and an
        ' insurer, then points the vehicle table's VerzekeringID at it.
        If PMdbConnClone1.TableExists("tblPersoneelEigenVerzekeringen") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenVerzekeringen](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [VerzekeraarID] [int] NULL," _
                    & " [VerzekeringDocID] [int] NULL," _
                    & " [Verzekering] [nvarchar](255) NULL," _
                    & " [Polisnummer] [nvarchar](50) NULL," _
                    & " [Grootboeknummer] [nvarchar](255) NULL," _
                    & " [Ingangsdatum] [datetime] NULL," _
                    & " [Looptijd] [smallint] NULL," _
                    & " [Einddatum] [datetime] NULL," _
                    & " [VerzekerdBedrag] [decimal](19, 2) NULL," _
                    & " [Jaarpremie] [decimal](19, 2) NULL," _
                    & " [Vervallen] [bit] NOT NULL DEFAULT (0)," _
                    & " [IsContractAanwezig] [bit] NOT NULL DEFAULT ((0))," _
                    & " [Opmerkingen] [ntext] NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenVerzekeringen] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Same pattern as the loan table: the document is in tblDocs and the insurer in
            ' tblNAW.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenVerzekeringen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenVerzekeringen_tblDocs] FOREIGN KEY([VerzekeringDocID]) REFERENCES [dbo].[tblDocs] ([Doc_id])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenVerzekeringen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenVerzekeringen_tblNAW] FOREIGN KEY([VerzekeraarID]) REFERENCES [dbo].[tblNAW] ([RelatieID])"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenVerzekeringen] FOREIGN KEY([VerzekeringID]) REFERENCES [dbo].[tblPersoneelEigenVerzekeringen]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)

            If PMdbConnClone1.ErrorCount > 0 Then
                Dim dr As String = PMdbConnClone1.GetErrorText(1)
            End If
        End If


        ' Builds the vehicle table with links to supplier, loan and insurance, adds VoertuigID and
        ' Periode to tblDocsPersoneel, and creates the per-period table for vehicles. All of this
        ' depends on the vehicle table not existing, so the tblDocsPersoneel columns are added
        ' only together with a new vehicle table. TankpasJN defaults to 0 and LeaseJN to 1.
        If PMdbConnClone1.TableExists("tblPersoneelEigenWagenparkbeheer") = False Then
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenWagenparkbeheer](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [Foto] [image] NULL," _
                    & " [LeverancierID] [Int] NULL," _
                    & " [LeningID] [Int] NULL," _
                    & " [VerzekeringID] [Int] NULL," _
                    & " [Kenteken] [nvarchar](10) NULL," _
                    & " [Voertuigtype] [nvarchar](50) NULL," _
                    & " [Merk] [nvarchar](50) NULL," _
                    & " [Model] [nvarchar](100) NULL," _
                    & " [Uitvoering] [nvarchar](100) NULL," _
                    & " [Accessoires] [ntext] NULL," _
                    & " [Kleur] [nvarchar](100) NULL," _
                    & " [Brandstof] [nvarchar](100) NULL," _
                    & " [Bouwjaar] [int] NULL," _
                    & " [Besteldatum] [datetime] NULL," _
                    & " [Consumentenprijs] [DECIMAL](19, 2) NULL," _
                    & " [Cataloguswaarde] [DECIMAL](19, 2) NULL," _
                    & " [BPM] [DECIMAL](19, 2) NULL," _
                    & " [BPMMnd] [DECIMAL](19, 2) NULL," _
                    & " [KilometersPerJaar] [DECIMAL](19, 2) NULL," _
                    & " [TankpasJN] [bit] NOT NULL DEFAULT (0)," _
                    & " [LeaseJN] [bit] NOT NULL DEFAULT (1)," _
                    & " [EigendomNaLeaseJN] [bit] NOT NULL DEFAULT (0)," _
                    & " [IngangsdatumLease] [datetime] NULL," _
                    & " [EinddatumLease] [datetime] NULL," _
                    & " [ContractnummerLease] [nvarchar](50) NULL," _
                    & " [MaandbedragLease] [DECIMAL](19, 2) NULL," _
                    & " [MaxKilometersLease] [DECIMAL](19, 2) NULL," _
                    & " [MeerprijsKilometersLease] [DECIMAL](19, 2) NULL," _
                    & " [MinderprijsKilometersLease] [DECIMAL](19, 2) NULL," _
                    & " [VoorschotBrandstofLease] [DECIMAL](19, 2) NULL," _
                    & " [BegindatumEigendom] [datetime] NULL," _
                    & " [EinddatumEigendom] [datetime] NULL," _
                    & " [BeginwaardeEigendom] [DECIMAL](19, 2) NULL," _
                    & " [RestwaardeEigendom] [DECIMAL](19, 2) NULL," _
                    & " [OnderhoudskostenEigendom] [DECIMAL](19, 2) NULL," _
                    & " [BrandstofkostenEigendom] [DECIMAL](19, 2) NULL," _
                    & " [Opmerkingen] [ntext] NULL" _
                    & " CONSTRAINT [PK_tblPersoneelEigenWagenparkbeheer] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' LeverancierID must match Leveranciers.RelatieID. LeningID and VerzekeringID must
            ' match the ID keys of the tables created above, so those tables have to exist before
            ' these constraints.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_Leveranciers] FOREIGN KEY([LeverancierID]) REFERENCES [dbo].[Leveranciers]([RelatieID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenLeningen] FOREIGN KEY([LeningID]) REFERENCES [dbo].[tblPersoneelEigenLeningen]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheer_tblPersoneelEigenVerzekeringen] FOREIGN KEY([VerzekeringID]) REFERENCES [dbo].[tblPersoneelEigenVerzekeringen]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)


            ' Lets a personnel document be attached to a vehicle and a period. The foreign key on
            ' VoertuigID needs the vehicle table created just above.
            sSQL = " ALTER TABLE dbo.tblDocsPersoneel ADD [VoertuigID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE dbo.tblDocsPersoneel ADD [Periode] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            sSQL = " ALTER TABLE [dbo].[tblDocsPersoneel]  WITH CHECK ADD  CONSTRAINT [FK_tblDocsPersoneel_tblPersoneelEigenWagenparkbeheer] FOREIGN KEY([VoertuigID]) REFERENCES [dbo].[tblPersoneelEigenWagenparkbeheer]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)


            ' Holds one row per vehicle period: dates, person, lease and bijtelling flags and
            ' amounts, kilometres and costs. AantalMaandenPeriode keeps one decimal place, while
            ' the amounts keep two.
            sSQL = " CREATE TABLE [dbo].[tblPersoneelEigenWagenparkbeheerPeriodes](" _
                    & " [ID] [int] IDENTITY(1,1) NOT NULL," _
                    & " [VoertuigID] [Int] NULL," _
                    & " [Begindatum] [datetime] NULL," _
                    & " [Einddatum] [datetime] NULL," _
                    & " [Periode] [Int] NULL," _
                    & " [AantalDagenPeriode] [Int] NULL DEFAULT 0," _
                    & " [AantalMaandenPeriode] [DECIMAL](19, 1) NULL DEFAULT 0," _
                    & " [LeasePeriodeJN] [bit] NOT NULL DEFAULT (1)," _
                    & " [PersoonID] [Int] NULL," _
                    & " [KilometerregistratieJN] [bit] NOT NULL DEFAULT 0," _
                    & " [BijtellingJN] [bit] NOT NULL DEFAULT 1," _
                    & " [Bijtellingspercentage] [DECIMAL](19, 2) NULL," _
                    & " [BijtellingsBedragBerijder] [DECIMAL](19, 2) NULL," _
                    & " [EigenBijdrageBerijder] [DECIMAL](19, 2) NULL," _
                    & " [BijtellingsBedragBerijderEffectief] [DECIMAL](19, 2) NULL," _
                    & " [BTWPercentageOverPrivegebruik] [DECIMAL](19, 2) NULL," _
                    & " [BTWBijtellingsBedragOverPrivegebruik] [DECIMAL](19, 2) NULL," _
                    & " [BedragHouderschapsbelasting] [DECIMAL](19, 2) NULL," _
                    & " [GeredenKilometers] [Int] NULL," _
                    & " [Brandstofkosten] [DECIMAL](19, 2) NULL," _
                    & " [Onderhoudskosten] [DECIMAL](19, 2) NULL," _
                    & " [Opmerkingen] [ntext] NULL," _
                    & " CONSTRAINT [PK_tblPersoneelEigenWagenparkbeheerPeriodes] PRIMARY KEY CLUSTERED" _
                    & " ( [ID] ASC" _
                    & " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" _
                & " ) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)

            ' VoertuigID and PersoonID are nullable, so a period row may exist without a vehicle
            ' or a person; when set, they must match existing rows.
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheerPeriodes]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheerPeriodes_tblPersoneelEigenWagenparkbeheer] FOREIGN KEY([VoertuigID]) REFERENCES [dbo].[tblPersoneelEigenWagenparkbeheer]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblPersoneelEigenWagenparkbeheerPeriodes]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenWagenparkbeheerPeriodes_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Inserts one period row that supplies only the two flags. Every other column takes
            ' its default (AantalDagenPeriode 0, AantalMaandenPeriode 0, LeasePeriodeJN 1) or
            ' NULL, which the nullable foreign keys accept.
            sSQL = "INSERT tblPersoneelEigenWagenparkbeheerPeriodes(BijtellingJN, KilometerregistratieJN) Values (1, 0)"
            PMdbConnClone1.ExecSQL(sSQL)


            If PMdbConnClone1.ErrorCount > 0 Then
                Dim dr As String = PMdbConnClone1.GetErrorText(1)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Gives the responsibility table an identity key and a module column, updates its
    ''' descriptions, and re-keys the link table Verantwoordelijken on the new ID instead of the
    ''' code.
    ''' </summary>
    Private Sub Scripts_VerantwoordelijkenStamtabel_100308(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String

        ' Verantwoordelijkheden.ID is added below, so its presence means this method already ran.
        ' Exiting here keeps the single 'KWB' insert from being repeated.
        If PMdbConnClone1.ColumnExists("Verantwoordelijkheden", "ID") Then Exit Sub



        ' A table holds at most one primary key, so PK_Verantwoordelijkheden below can only be
        ' added once the existing key is gone. The current key's name is read from sys.objects and
        ' dropped only when it contains 'aaaaa'; any other name is left in place.
        sSQL = "SELECT name FROM sys.objects WHERE type = 'PK' AND  parent_object_id  = OBJECT_ID ('Verantwoordelijkheden')"
        Dim dr As DataRow = PMdbConnClone1.GetRecord(sSQL)
        If dr IsNot Nothing Then
            Dim sPK As String = dr.Item("name").ToString
            If sPK.Contains("aaaaa") Then
                sSQL = "ALTER TABLE dbo.Verantwoordelijkheden DROP CONSTRAINT " & sPK & ""
                PMdbConnClone1.ExecSQL(sSQL)
            End If
        End If

        ' Adding an IDENTITY column to a table that already holds rows makes SQL Server number
        ' those rows. Every existing responsibility therefore has an ID before ID becomes the
        ' primary key.
        sSQL = " ALTER TABLE dbo.Verantwoordelijkheden ADD [ID] [Int] IDENTITY(1,1) NOT NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        ' Clustered on ID, so from here on the rows are stored in ID order.
        sSQL = " ALTER TABLE dbo.Verantwoordelijkheden ADD CONSTRAINT PK_Verantwoordelijkheden PRIMARY KEY CLUSTERED ( [ID] ASC ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
        PMdbConnClone1.ExecSQL(sSQL)

        ' Saves the current description in OorspronkelijkeOmschrijving before the updates below
        ' overwrite Omschrijving, so the earlier text remains available.
        sSQL = " ALTER TABLE dbo.Verantwoordelijkheden ADD [OorspronkelijkeOmschrijving] [nvarchar] (50) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE Verantwoordelijkheden SET OorspronkelijkeOmschrijving = Omschrijving"
        PMdbConnClone1.ExecSQL(sSQL)

        sSQL = " ALTER TABLE dbo.Verantwoordelijkheden ADD [Module] [nvarchar] (50) NULL"
        PMdbConnClone1.ExecSQL(sSQL)
        ' Each update is keyed on code and sets both Module and a new description. A code that is
        ' not present simply matches no row.
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Accountant' WHERE code = 'ACC'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Accountant werkprogramma' WHERE code = 'ACN'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Afwikkelaar' WHERE code = 'AW'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Cliëntbegeleider' WHERE code = 'CB'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Controleur' WHERE code = 'CT'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Declarant' WHERE code = 'DEC'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Klantenkaart', omschrijving ='Fiscaal adviseur' WHERE code = 'FA'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Meewerkend vennoot' WHERE code = 'MV'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = "UPDATE Verantwoordelijkheden SET Module = 'Audit Plan', omschrijving ='Uitvoerder' WHERE code = 'UV'"
        PMdbConnClone1.ExecSQL(sSQL)
        ' Adds one new responsibility. Its ID comes from the identity column, and the ID guard at
        ' the top keeps it from being inserted a second time.
        sSQL = "INSERT Verantwoordelijkheden(code, Omschrijving, Module) Values ('KWB', 'Interne kwaliteitsbeoordelaar', 'Klantenkaart')"
        PMdbConnClone1.ExecSQL(sSQL)

        ' Re-keys Verantwoordelijken from the text code to the numeric ID. The order of steps
        ' matters: drop the old primary key, add the column as nullable, fill it, make it NOT
        ' NULL, and only then use it in the composite key, because primary key columns cannot be
        ' nullable.
        If PMdbConnClone1.ColumnExists("Verantwoordelijken", "VerantwoordelijkheidID") = False Then

            sSQL = "SELECT name FROM sys.objects WHERE type = 'PK' AND  parent_object_id  = OBJECT_ID ('Verantwoordelijken')"
            dr = PMdbConnClone1.GetRecord(sSQL)
            If dr IsNot Nothing Then
                Dim sPK As String = dr.Item("name").ToString
                If sPK.Contains("aaaaa") Then
                    sSQL = "ALTER TABLE dbo.Verantwoordelijken DROP CONSTRAINT " & sPK & ""
                    PMdbConnClone1.ExecSQL(sSQL)
                End If
            End If


            ' Nullable at first, because existing rows have no value until the update below runs.
            sSQL = " ALTER TABLE dbo.Verantwoordelijken ADD [VerantwoordelijkheidID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Stores, per row, the ID of the responsibility with the same code. A code with no
            ' match leaves NULL, and the NOT NULL change below then cannot succeed. Codes are
            ' compared as stored, without trimming.
            sSQL = " UPDATE Verantwoordelijken SET VerantwoordelijkheidID = (SELECT ID FROM Verantwoordelijkheden WHERE Verantwoordelijkheden.code = Verantwoordelijken.Code)"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Can only be made NOT NULL after the fill, since every existing row must already hold
            ' a value for this ALTER to succeed.
            sSQL = "ALTER TABLE [dbo].[Verantwoordelijken] ALTER COLUMN [VerantwoordelijkheidID] [Int] NOT NULL"
            PMdbConnClone1.ExecSQL(sSQL)

            ' The composite key allows one row per responsibility and person. Two existing rows
            ' with the same code and PersoonID would block it.
            sSQL = " ALTER TABLE dbo.Verantwoordelijken ADD CONSTRAINT PK_Verantwoordelijken PRIMARY KEY CLUSTERED ( [VerantwoordelijkheidID] ASC, [PersoonID] ASC ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(sSQL)
            ' Each link row must point at an existing responsibility ID and an existing person.
            sSQL = " ALTER TABLE [dbo].[Verantwoordelijken]  WITH CHECK ADD  CONSTRAINT [FK_Verantwoordelijken_Verantwoordelijkheden] FOREIGN KEY([VerantwoordelijkheidID]) REFERENCES [dbo].[Verantwoordelijkheden]([ID])"
            PMdbConnClone1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[Verantwoordelijken]  WITH CHECK ADD  CONSTRAINT [FK_Verantwoordelijken_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sSQL)
        End If

        If PMdbConnClone1.ErrorCount > 0 Then
            Dim sFout As String = PMdbConnClone1.GetErrorText(1)
        End If
    End Sub
    ''' <summary>
    ''' Removes legacy columns from tblPersoneelEigen. It exits at once if Tariefcode is already
    ''' gone, and that same absence keeps AanpassenDB_v10 from running its chain again. The order is
    ''' defaults, then the index, then the columns, because SQL Server refuses to drop a column that
    ''' a default constraint or an index still depends on.
    ''' </summary>
    Private Sub Scripts_Opschonen_tblPersoneelEigen_100308(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String

        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "Tariefcode") = False Then Exit Sub

        ' Default constraints are dropped by exact name. Each statement is issued in turn, with no
        ' check between them.
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__ATVvT__47FBA9D6"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Dagta__3E723F9C"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Dubbe__3B95D2F1"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Eigen__4DB4832C"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Einde__4707859D"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Feest__46136164"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Gemoe__405A880E"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Kinde__3C89F72A"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Lease__4CC05EF3"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__LoonH__4EA8A765"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Overu__451F3D2B"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Parti__4242D080"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Pensi__4BCC3ABA"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Premi__442B18F2"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Premi__48EFCE0F"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Spaar__4336F4B9"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Tarie__38B96646"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Verho__4AD81681"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__VerzP__4F9CCB9E"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__WetBe__49E3F248"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Zieke__3F6663D5"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF__tblPerson__Zieke__414EAC47"
        PMdbConnClone1.ExecSQL(sSQL)
        ' Unlike the others, this constraint has a readable name. For any drop here to apply, the
        ' name must match the one in the database.
        sSQL = " ALTER TABLE  dbo.tblPersoneelEigen DROP CONSTRAINT DF_tblPersoneelEigen_Meldingen"
        PMdbConnClone1.ExecSQL(sSQL)

        ' The index on Tariefcode has to go before the column itself can be dropped.
        sSQL = " DROP INDEX dbo.tblPersoneelEigen.Tariefcode"
        PMdbConnClone1.ExecSQL(sSQL)

        ' Dropping a column discards its data. No method in this class copies any of these columns
        ' elsewhere before they are removed.
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Tariefcode]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [DubbelKlikOptie]"
        PMdbConnClone1.ExecSQL(sSQL)
        ' The four fixed pairs of child name and birth date columns are removed; the child columns
        ' on tblKinderen are separate and untouched.
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind1]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind1]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind2]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind2]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind3]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind3]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamKind4]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [GebDatumKind4]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Uurloon]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Dagen/week]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Uren/Week]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [JaarsalarisInclVak]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Salaris]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bepaald/Onbepaald]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Tijdsduur]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [EvtVerlengenVoor]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [TariefgroepLoonheffing]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Dagtabel]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Betalingsperiode]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bruto/Nettoloner]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [ZiekengeldAanvullen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Aanvulling]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Gemoedsbezwaren]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [% bijz Bel OHT]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [% bijz Bel LH]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [% bijz Bel LaagTarief]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Inkomenskode]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Ziekenfonds]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamZiekenfonds]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VerzekerdenNr]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [ParticulierVerzekerd]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NaamVerzekeringsmatschappij]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Polisnummer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageZKV]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Spaarloonregeling]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PeriodeSpaar]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Spaarloon/Periode]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Premiespaarregeling]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerkgever]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerknemer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Overuren]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Werkdagen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Nacht]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [InWeekend]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NettoVergoed/Uur(1)]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NettoVergoed/Uur(2)]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [NettoVergoed/Uur(3)]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Feestdagenuitkering]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BedragFeestdagenUitk]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Eindejaarsuitk]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BedragEindejaarsuitk]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vakantdag/Jaar]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vakanturen/Jaar]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vakantiegeld]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [ATVvToepassing]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Dagen/Jaar]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Uren/jaar]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VasteOnknverg]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VasteRepresentatieknverg]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VasteTelefoonknverg]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Reiskostenvergoeding]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VergoedingPerKm]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [MaxKmVergoeding]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [LoonInNatura]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PeriodeKode]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PremieplVolksver]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [WetBevorderingArbeidsinpassing]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Meer/MinderLoonbelasting]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VerhoogdeOverhevelingstoeslag]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Pensioen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Ingangsdatum]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VUT-Premie]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerkn]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BijdrageWerkg]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [FranchisPensioenWerknemer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [BedragPensioenPremie]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrag pensioenpremie werknemer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [RechtOpVakdagen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AantOpgVakDagen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [RechtOpATV]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AantOpgATV]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Reisafstand]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Vergoeding]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [DataOpgenomenDagen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Periode]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Basisperiodevan]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Basisperiodetot]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PremiePer4Weken]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [InhoudingPer4Weken]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Maandpremie]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Risicopremie]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [TeBetAmersf]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AantalDagenZiek]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Franchise WAO werknemer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Franchise VUT werknemer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrag VUT Premie werknemer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrag VUT Premie werkgever]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Max VUT Premie per jaar]"
        PMdbConnClone1.ExecSQL(sSQL)
        ' The vehicle columns LeaseAuto, AutoNummer and EigenAuto are dropped as well; the vehicle
        ' table built earlier in the chain does not refer to them.
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [LeaseAuto]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AutoNummer]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [EigenAuto]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [AutoNummer2]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Contracturen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Bedrijf]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [LoonHeffingsKorting]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [VerzPremieWerkgever]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [MaatschappijPensioen]"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [PolisNummerPensioen]"
        PMdbConnClone1.ExecSQL(sSQL)
        ' Meldingen goes last among these; dropping it requires its default
        ' DF_tblPersoneelEigen_Meldingen, which was removed at the start of this method.
        sSQL = " ALTER TABLE dbo.tblPersoneelEigen DROP COLUMN [Meldingen]"
        PMdbConnClone1.ExecSQL(sSQL)

    End Sub
#End Region

#Region "Functioneel"
    ''' <summary>
    ''' Replaces NULL with 0 in the seven weekday hour columns and the seven Plan columns of
    ''' tblPersoneelEigen. Non-NULL values are left as they are, so running it again changes
    ''' nothing. The Plan columns are nullable DECIMAL after
    ''' Scripts_AanpassenPlanningsveldenPersoneel_100306.
    ''' </summary>
    Public Sub ZetAlleUrenOpNul(ByVal PMdbConnClone1 As BRANODEX.DataBase)

        Dim sSQL As String = ""

        sSQL = " UPDATE tblPersoneelEigen SET Ma=0 WHERE Ma Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Di=0 WHERE Di Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Woe=0 WHERE Woe Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Don=0 WHERE Don Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Vrij=0 WHERE Vrij Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Zat=0 WHERE Zat Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET Zo=0 WHERE Zo Is Null"
        PMdbConnClone1.ExecSQL(sSQL)

        ' Each statement touches only rows where its own column is NULL, so a person with PlanMa
        ' NULL and Ma 8 gets PlanMa 0 and keeps Ma 8.
        sSQL = " UPDATE tblPersoneelEigen SET PlanMa=0 WHERE PlanMa Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET PlanDi=0 WHERE PlanDi Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET PlanWoe=0 WHERE PlanWoe Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET PlanDo=0 WHERE PlanDo Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET PlanVrij=0 WHERE PlanVrij Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET PlanZa=0 WHERE PlanZa Is Null"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " UPDATE tblPersoneelEigen SET PlanZo=0 WHERE PlanZo Is Null"
        PMdbConnClone1.ExecSQL(sSQL)

    End Sub


    ''' <summary>
    ''' Writes one leave date for a leave request. The date goes to DatumVerlof, the request link to
    ''' GekoppeldeAanvraagID, and the hours, which may be fractional, to Uren. This method does not
    ''' look for an existing row with the same request and date, so calling it twice with the same
    ''' arguments requests two inserts.
    ''' </summary>
    Public Sub SchrijfVerlofRecord(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal iAanvraagID As Integer, ByVal dVerlofDate As Date, ByVal iUren As Double)
        ' The Hashtable keys are the column names that InsertRecord fills in
        ' tblPersoneelEigenVerlofAanvragenDatums.
        Dim Rec As New Hashtable
        Rec.Add("DatumVerlof", dVerlofDate)
        Rec.Add("GekoppeldeAanvraagID", iAanvraagID)
        Rec.Add("Uren", iUren)
        PMdbConnClone1.InsertRecord("tblPersoneelEigenVerlofAanvragenDatums", Rec)

        If PMdbConnClone1.ErrorCount > 0 Then PMdbConnClone1.GetErrorText(1)
    End Sub

    ''' <summary>
    ''' Renames each direct subfolder of the dossier root to 'PersoonID - PersoneelsID' and rewrites
    ''' stored paths that contain the old folder name. Exceptions are swallowed at three levels. A
    ''' failing move or path update leaves that folder as it was while the loop continues, and an
    ''' error outside those inner blocks ends the walk silently.
    ''' </summary>
    Public Sub MaakJuisteMapNamenEnBestandsPadenInDossier(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal sPersDossierRoot As String)

        Try

            'Hernoem alle mappen zodat ze ordentelijk gerangschikt kunnen worden
            Dim sFileRoot As String = ""
            Dim sFileName As String = ""
            Dim row As DataRow

            Dim Src As String
            Dim iPersoonID As Integer
            Dim sPersoneelsID As String
            Dim sSQL As String
            Dim dt As DataTable

            sFileRoot = ""
            sFileName = ""
            ' GetFileSystemEntries returns both files and folders, and the Directory.Exists test
            ' keeps only the folders. Subfolders are not descended into.
            For Each Src In IO.Directory.GetFileSystemEntries(sPersDossierRoot)
                If IO.Directory.Exists(Src) Then
                    sFileRoot = IO.Path.GetDirectoryName(Src)
                    sFileName = IO.Path.GetFileName(Src)


                    ' The ID is everything before the last ' -'. Example: folder '12 - oud' gives
                    ' 12, and with PersoneelsID 'P012' the target name is '12 - P012'. If the
                    ' part before the last ' -' is not a whole number, the folder is skipped.
                    Dim iSpace As Integer = sFileName.LastIndexOf(" -")

                    Dim result As Integer
                    ' The first-character test requires the name to start with a digit, since
                    ' Integer.TryParse alone accepts leading spaces and signs. Example: '12 - oud'
                    ' passes, ' 12 - oud' and '-3 - x' fail the first test, and '1a - x' fails the
                    ' second.
                    If iSpace <> -1 AndAlso Integer.TryParse(sFileName.Substring(0, 1), result) AndAlso Integer.TryParse(sFileName.Substring(0, iSpace), result) Then

                        iPersoonID = CType(sFileName.Substring(0, iSpace), Integer)

                        ' Reads PersoneelsID for the parsed PersoonID. The target folder name is
                        ' the number, ' - ' and this value.
                        sPersoneelsID = PMdbConnClone1.GetValue("PersoneelsID", "TblPersoneelEigen", "PersoonID=" & iPersoonID).ToString

                        ' Full paths are compared, so a folder that already has the target name is
                        ' skipped and a rerun leaves it alone. If a folder with the target name
                        ' already exists, Directory.Move throws and the inner Catch leaves the
                        ' source folder in place.
                        If Src <> IO.Path.Combine(sFileRoot, iPersoonID.ToString & " - " & sPersoneelsID) Then
                            Try
                                IO.Directory.Move(Src, IO.Path.Combine(sFileRoot, iPersoonID.ToString & " - " & sPersoneelsID))

                                ' Database paths are rewritten only after the renamed folder is
                                ' confirmed on disk, so a failed move leaves the stored paths
                                ' untouched.
                                If IO.Directory.Exists(IO.Path.Combine(sFileRoot, iPersoonID.ToString & " - " & sPersoneelsID)) Then
                                    Try
                                        ' Selects every document registered for this person
                                        ' through DossierVan; the paths are then fixed row by row.
                                        sSQL = "SELECT * FROM tblDocsPersoneel WHERE DossierVan=" & iPersoonID & ""
                                        dt = New DataTable
                                        PMdbConnClone1.GetData(sSQL, dt)
                                        If dt.Rows.Count > 0 Then
                                            For Each row In dt.Rows
                                                Dim sOrgPath As String = row("BestandsPad").ToString
                                                ' Replaces every occurrence of the old folder name
                                                ' in the path. Example: old name '12 - oud' and
                                                ' BestandsPad '\12 - oud\brieven' give '\12 -
                                                ' P012\brieven'.
                                                Dim sNewPath As String = sOrgPath.Replace(sFileName, iPersoonID.ToString & " - " & sPersoneelsID)

                                                ' The update is keyed on the old path value, not the
                                                ' document ID, so all rows that share that path
                                                ' change together. Apostrophes are doubled to keep
                                                ' the SQL literal valid.
                                                sSQL = "UPDATE tblDocsPersoneel SET BestandsPad='" & sNewPath.Replace("'", "''") & "' WHERE BestandsPad='" & sOrgPath.Replace("'", "''") & "'"
                                                PMdbConnClone1.ExecSQL(sSQL)
                                            Next
                                        End If

                                        ' The passport path is updated the same way: the old
                                        ' folder name is replaced, then the row is updated by its
                                        ' old value. A stored path that equals another person's
                                        ' changes for both.
                                        Dim sIdent1 As String = PMdbConnClone1.GetValue("PadPDFpaspoort", "tblPersoneelEigen", "PersoonID=" & iPersoonID).ToString
                                        If sIdent1 <> "" Then
                                            Dim sNewPath As String = sIdent1.Replace(sFileName, iPersoonID.ToString & " - " & sPersoneelsID)

                                            sSQL = "UPDATE tblPersoneelEigen SET PadPDFpaspoort='" & sNewPath.Replace("'", "''") & "' WHERE PadPDFpaspoort='" & sIdent1.Replace("'", "''") & "'"
                                            PMdbConnClone1.ExecSQL(sSQL)

                                            Dim bestaat As Boolean = IO.File.Exists(sPersDossierRoot & sNewPath)
                                        End If

                                        ' Identity document path, with the same replace-and-update
                                        ' rule as the passport path.
                                        Dim sIdent2 As String = PMdbConnClone1.GetValue("PadPDFidentiteitsbewijs", "tblPersoneelEigen", "PersoonID=" & iPersoonID).ToString
                                        If sIdent2 <> "" Then
                                            Dim sNewPath As String = sIdent2.Replace(sFileName, iPersoonID.ToString & " - " & sPersoneelsID)
                                            sSQL = "UPDATE tblPersoneelEigen SET PadPDFidentiteitsbewijs='" & sNewPath.Replace("'", "''") & "' WHERE PadPDFidentiteitsbewijs='" & sIdent2.Replace("'", "''") & "'"
                                            PMdbConnClone1.ExecSQL(sSQL)
                                        End If

                                    Catch ex As Exception

                                    End Try
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If
            Next Src

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Repairs dossier file registrations in four steps. It cleans file names on disk and then
    ''' BestandsNaam values in tblDocsPersoneel. For documents whose file cannot be found, it
    ''' rewrites the first folder of the stored path to 'DossierVan - PersoneelsID'. It does the
    ''' same for the passport and identity paths on tblPersoneelEigen. A False result from the disk
    ''' step ends the method before any database change.
    ''' </summary>
    Public Sub Repareerbestandsregistraties(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal sPersDossierRoot As String)

        Try
            ' RepareerBestandsNamenInWindows returns False only when its own top-level walk fails.
            If RepareerBestandsNamenInWindows(sPersDossierRoot) = False Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            ' The Boolean result is not examined. The Try only keeps an exception here from
            ' stopping the path repairs below.
            RepareerBestandsNamenInDataBase(PMdbConnClone1)
        Catch ex As Exception

        End Try


        Dim sFileRoot As String = ""
        Dim sFileName As String = ""
        Try

            Dim sDossierPath As String
            Dim sDossierPathUpdate As String
            Dim DosisPath As Integer
            Dim sSQL As String

            'DocsPersoneel
            sSQL = "SELECT * FROM tblDocsPersoneel"
            Dim dt As New DataTable
            PMdbConnClone1.GetData(sSQL, dt)

            Dim row As DataRow
            If dt.Rows.Count > 0 Then
                For Each row In dt.Rows
                    sDossierPath = row.Item("BestandsPad").ToString
                    ' The file is looked up at BestandsPad, a backslash and BestandsNaam, with a
                    ' doubled backslash collapsed to one. Only rows whose file is not found there
                    ' are changed.
                    If IO.File.Exists((row.Item("BestandsPad").ToString & "\" & row.Item("BestandsNaam").ToString).Replace("\\", "\")) = False Then
                        ' Drops the first character of the stored path and takes everything up to
                        ' the next backslash as the current dossier folder. Example: '\12 - oud\a'
                        ' gives '12 - oud'. A path with no further backslash makes Substring
                        ' throw, and the outer Catch then ends processing of all remaining rows.
                        sDossierPath = sDossierPath.Substring(1)
                        DosisPath = sDossierPath.IndexOf("\")
                        sFileRoot = sDossierPath.Substring(0, DosisPath)
                        ' Builds the target folder name for the document's owner, read from
                        ' tblPersoneelEigen by DossierVan.
                        sFileName = row.Item("DossierVan").ToString & " - " & PMdbConnClone1.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & CType(row.Item("DossierVan"), Integer)).ToString

                        If sFileRoot <> sFileName Then
                            sDossierPathUpdate = sDossierPath.Replace(sFileRoot, sFileName)
                            ' Puts the dropped first character back in front. Example: '\12 -
                            ' oud\a' becomes '\12 - P012\a'. The update is keyed on the old path
                            ' value, so other rows with the same BestandsPad are rewritten too.
                            sSQL = "UPDATE tblDocsPersoneel SET BestandsPad='" & (row.Item("BestandsPad").ToString.Substring(0, 1) & sDossierPathUpdate).Replace("'", "''") & "' WHERE BestandsPad='" & row.Item("BestandsPad").ToString.Replace("'", "''") & "'"
                            PMdbConnClone1.ExecSQL(sSQL)
                        End If
                    End If
                Next
            End If

            ' Reads only the columns the two path repairs need, for every person.
            sSQL = "SELECT PersoonID, PersoneelsID, PadPDFpaspoort, PadPDFidentiteitsbewijs FROM tblPersoneelEigen"
            Dim dtIdent As New DataTable
            PMdbConnClone1.GetData(sSQL, dtIdent)
            If dtIdent.Rows.Count > 0 Then
                For Each row In dtIdent.Rows
                    If row.Item("PadPDFpaspoort").ToString <> "" Then
                        Dim sOrigine_ID As String = row.Item("PadPDFpaspoort").ToString
                        ' Strips the dossier root from the stored value, so stored paths with or
                        ' without the root are both tested at the root, a backslash and the
                        ' remainder.
                        sOrigine_ID = sOrigine_ID.Replace(sPersDossierRoot, "")
                        If IO.File.Exists((sPersDossierRoot & "\" & sOrigine_ID).Replace("\\", "\")) = False Then
                            sOrigine_ID = sOrigine_ID.Substring(1)
                            DosisPath = sOrigine_ID.IndexOf("\")
                            sFileRoot = sOrigine_ID.Substring(0, DosisPath)
                            ' Takes the target folder name from the same row, without another
                            ' database lookup.
                            sFileName = row.Item("PersoonID").ToString & " - " & row.Item("PersoneelsID").ToString

                            ' The second condition is true whenever the stripped and shortened
                            ' value differs from the stored one, which removing the first
                            ' character usually causes, so a missing file usually leads to an
                            ' update. Example: stored '\12 - oud\p.pdf' with PersoneelsID 'P012'
                            ' is written back as '12 - P012\p.pdf', without the leading backslash.
                            If sFileRoot <> sFileName OrElse sOrigine_ID <> row.Item("PadPDFpaspoort").ToString Then
                                sDossierPathUpdate = sOrigine_ID.Replace(sFileRoot, sFileName)
                                sSQL = "UPDATE tblPersoneelEigen SET PadPDFpaspoort='" & sDossierPathUpdate.Replace("'", "''") & "' WHERE PadPDFpaspoort='" & row.Item("PadPDFpaspoort").ToString.Replace("'", "''") & "'"
                                PMdbConnClone1.ExecSQL(sSQL)
                            End If
                        End If
                    End If
                    ' Applies the same repair to the identity document path, using this row's
                    ' PersoonID and PersoneelsID.
                    If row.Item("PadPDFidentiteitsbewijs").ToString <> "" Then
                        Dim sOrigine_ID As String = row.Item("PadPDFidentiteitsbewijs").ToString
                        sOrigine_ID = sOrigine_ID.Replace(sPersDossierRoot, "")
                        If IO.File.Exists((sPersDossierRoot & "\" & sOrigine_ID).Replace("\\", "\")) = False Then
                            sOrigine_ID = sOrigine_ID.Substring(1)
                            DosisPath = sOrigine_ID.IndexOf("\")
                            sFileRoot = sOrigine_ID.Substring(0, DosisPath)
                            sFileName = row.Item("PersoonID").ToString & " - " & row.Item("PersoneelsID").ToString

                            If sFileRoot <> sFileName OrElse sOrigine_ID <> row.Item("PadPDFidentiteitsbewijs").ToString Then
                                sDossierPathUpdate = sOrigine_ID.Replace(sFileRoot, sFileName)
                                sSQL = "UPDATE tblPersoneelEigen SET PadPDFidentiteitsbewijs='" & sDossierPathUpdate.Replace("'", "''") & "' WHERE PadPDFidentiteitsbewijs='" & row.Item("PadPDFidentiteitsbewijs").ToString.Replace("'", "''") & "'"
                                PMdbConnClone1.ExecSQL(sSQL)
                            End If
                        End If
                    End If
                Next
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Walks the given folder and all its subfolders. Each file whose name without extension is
    ''' flagged by Dossier_ASCIIfout is renamed to the Dossier_ASCIIconversie result plus the
    ''' original extension; folders keep their names. The results of the recursive calls are not
    ''' used, so a failure inside a subfolder stays there. False comes back only when this level's
    ''' own enumeration throws.
    ''' </summary>
    Private Function RepareerBestandsNamenInWindows(ByVal Src As String) As Boolean
        Try
            Dim sFileRoot As String = ""
            Dim Dir As String


            For Each Dir In IO.Directory.GetFileSystemEntries(Src)

                If IO.Directory.Exists(Dir) Then
                    RepareerBestandsNamenInWindows(Dir)
                Else
                    sFileRoot = IO.Path.GetDirectoryName(Dir)
                    Dim sFileName As String = IO.Path.GetFileName(Dir)

                    ' The extension is split off so that only the base name is cleaned and the
                    ' file type stays the same.
                    Dim sExtension As String = IO.Path.GetExtension(sFileName)
                    Dim sNewFilename As String = IO.Path.GetFileNameWithoutExtension(sFileName)  'file without extension

                    Dim sCleanFilename As String = ""

                    If ClsDocmanagement.Dossier_ASCIIfout(sNewFilename) Then
                        sCleanFilename = ClsDocmanagement.Dossier_ASCIIconversie(sNewFilename)

                        Dim sourceFile As String = Dir
                        Dim destFile As String = sFileRoot & "\" & sCleanFilename & sExtension

                        'file ombouwen naar juiste naam
                        Try
                            ' Directory.Move also moves a single file, so here it renames the
                            ' file. If the cleaned name already exists or the file is locked, the
                            ' exception is swallowed and the file keeps its old name.
                            IO.Directory.Move(sourceFile, destFile)
                        Catch ex As Exception

                        End Try

                    End If
                End If
            Next Dir
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Applies the same name cleaning to BestandsNaam in tblDocsPersoneel, so database names match
    ''' the files renamed on disk. Only rows that need cleaning are written, through UpdateRecords
    ''' with a where-Hashtable on column ID holding the row's Doc_id. It returns True when the loop
    ''' completes. It has no Try, so exceptions reach the caller.
    ''' </summary>
    Private Function RepareerBestandsNamenInDataBase(ByVal PMdbConnClone1 As BRANODEX.DataBase) As Boolean

        Dim sSQL As String = " SELECT * FROM tblDocsPersoneel"

        Dim dtOverigeDocumenten As New DataTable
        PMdbConnClone1.GetData(sSQL, dtOverigeDocumenten)

        Dim rRow As DataRow
        For Each rRow In dtOverigeDocumenten.Rows
            Dim sBestandsNaam As String = rRow.Item("BestandsNaam").ToString
            Dim iDocID As Integer = CType(rRow.Item("Doc_id"), Integer)

            Dim sExtension As String = IO.Path.GetExtension(sBestandsNaam)
            Dim sNewFilename As String = IO.Path.GetFileNameWithoutExtension(sBestandsNaam)  'file without extension

            Dim sCleanFilename As String = ""

            ' Uses the same helper pair as the disk repair, so a name is cleaned identically in
            ' both places while its extension is kept unchanged.
            If ClsDocmanagement.Dossier_ASCIIfout(sNewFilename) Then
                sCleanFilename = ClsDocmanagement.Dossier_ASCIIconversie(sNewFilename)

                ' A Doc_id of 0 is skipped, so no update is issued with an ID of 0.
                If iDocID <> 0 Then
                    Dim htWhere As New Hashtable
                    htWhere.Add("ID", iDocID)
                    Dim htDetails As New Hashtable
                    htDetails.Add("BestandsNaam", sCleanFilename & sExtension)
                    PMdbConnClone1.UpdateRecords("tblDocsPersoneel", htDetails, htWhere)
                End If
            End If

        Next


        Return True
    End Function

    Public Sub WijzigPersDossierRoot(ByVal sOudepersoneelsID As String, ByVal sNwePersoneelsID As String)

    End Sub
#End Region

End Class
