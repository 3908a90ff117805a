' Brings the application's SQL Server database up to a newer layout and fills the new parts with
' data. Each public method builds T-SQL strings and runs them one by one through the DataBase
' connection object passed in. The statements add columns, tables, foreign keys and indexes, then
' copy, default or seed values. Schema changes are mostly guarded by ColumnExists, TableExists,
' GetCount or IF NOT EXISTS checks, and the copying UPDATEs skip rows that are already filled, so
' calling a method again leaves upgraded data as it is. AanpassenDB_v10_DefaultAfdelingOpvoeren
' and the BeginDatum/EindDatum indexes work on tblPersoneelEigenFuncties, which
' AanpassenDB_v10_InitiatiePersoneelFunctieTabel creates and seeds, so they belong after it.
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel
Imports System.Data.SqlClient

Namespace FenriRaUren
Public Class clsOnderhoud

    Private PMmisc As New BRANODEX.Miscelaneous
    Private PMfuncties As New FenriRaUren.clsFuncties

#Region "QueryDefs - Scripten voor aanpassen van velden"

    ''' <summary>
    ''' Cuts the time part off every non-null value in one datetime column. CONVERT(DATE, x) drops
    ''' the time, and storing it back in the datetime column makes it midnight: a value at 14:30
    ''' becomes the same day at 00:00. The WHERE clause only touches rows whose time is not already
    ''' midnight. NULL values fail the comparison and are left alone. sTable is put into the SQL
    ''' without brackets and sField with brackets only in some places, so both names must be valid
    ''' exactly as passed.
    ''' </summary>
    Public Sub SetDateFieldOnZeroHour(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal sTable As String, ByVal sField As String)

        Dim sQuery As String = " UPDATE " & sTable & " SET " & sField & "=CONVERT(DATE, [" & sField & "]) WHERE [" & sField & "] <> CONVERT(DATE, [" & sField & "])"
        PMdbConnClone1.ExecSQL(sQuery)

        If PMdbConnClone1.ErrorCount > 0 Then PMdbConnClone1.GetErrorText(1)

    End Sub

    ''' <summary>
    ''' Runs with no existence checks. The three column additions must come first, because the
    ''' foreign key statements after them refer to these columns. The new columns start out NULL in
    ''' every row, and NULL foreign key values are not checked. That lets WITH CHECK succeed on
    ''' tables that already hold data.
    ''' </summary>
    Public Sub AanpassenDB_v10_tblDagregistraties(ByVal PMdbConnClone1 As BRANODEX.DataBase)

        Dim sQuery As String = ""

        sQuery = " ALTER TABLE dbo.tblAfdelingen ADD [Afdelingshoofd] [Int] NULL"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = " ALTER TABLE dbo.tblDagregistraties ADD [AfdelingID] [Int] NULL"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = " ALTER TABLE dbo.tblDagregistraties ADD [FunctieID] [Int] NULL"
        PMdbConnClone1.ExecSQL(sQuery)

        ' Links Afdelingshoofd to a person. SQL Server accepts this only if
        ' tblPersoneelEigen.PersoonID is a primary key or unique column.
        sQuery = " ALTER TABLE [dbo].[tblAfdelingen]  WITH CHECK ADD  CONSTRAINT [FK_tblAfdelingen_tblPersoneelEigen] FOREIGN KEY([Afdelingshoofd]) REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = " ALTER TABLE [dbo].[tblDagregistraties]  WITH CHECK ADD  CONSTRAINT [FK_tblDagregistraties_tblAfdelingen] FOREIGN KEY([AfdelingID]) REFERENCES [dbo].[tblAfdelingen]([AfdelingID])"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = " ALTER TABLE [dbo].[tblDagregistraties]  WITH CHECK ADD  CONSTRAINT [FK_tblDagregistraties_tblFuncties] FOREIGN KEY([FunctieID]) REFERENCES [dbo].[tblFuncties]([FunctieID])"
        PMdbConnClone1.ExecSQL(sQuery)

    End Sub

    ''' <summary>
    ''' Extends the personnel data model in four stages. First it adds missing columns to
    ''' tblPersoneelEigen and tblKinderen. Next it creates the contract, training and function
    ''' tables, each with its foreign keys. Then it copies values from older columns into the newer
    ''' ones. Last, while tblPersoneelEigenFuncties is still empty, it seeds that table with one row
    ''' per person. The later stages rely on the earlier ones, so the order of the blocks must stay
    ''' as it is.
    ''' </summary>
    Public Sub AanpassenDB_v10_InitiatiePersoneelFunctieTabel(ByVal PMdbConnClone1 As BRANODEX.DataBase)

        Dim sQuery As String = ""

        ' GeboorteNaam stands in for the whole group of eight columns. If it exists, none of the
        ' others in the group are checked or added.
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "GeboorteNaam") = False Then
            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [GeboorteNaam] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [GeboorteNaamPartner] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [TelefoonnummerPrive] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [EmailPrive] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [TwitterAdres] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [LinkedInAdres] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [FacebookAdres] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [SoortPersoneel] [nvarchar](256) NULL"
            PMdbConnClone1.ExecSQL(sQuery)
        End If

        ' Voornamen guards a larger group in the same way. This group also covers the tblKinderen
        ' columns and the type change of BurgelijkeStaat, so those run only while Voornamen is
        ' missing.
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "Voornamen") = False Then
            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Voornamen] varchar (256) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Geboorteplaats] varchar (256) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            ' Rows that already exist get NULL in a newly added nullable column, even though it
            ' has a DEFAULT. The default only fills later inserts that leave the column out, which
            ' is why the UPDATE below fills existing rows with the same value.
            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Geboorteland] Int Default 206 NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [Geboorteland] = 206 WHERE Geboorteland Is Null OR Geboorteland=0"
            PMdbConnClone1.ExecSQL(sQuery)


            ' Nationaliteit gets the same default, but its backfill is the UPDATE after these
            ' blocks. That UPDATE is outside any guard, so it runs on every call.
            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [Nationaliteit] Int Default 206 NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [TussenvoegselsGeboortenaam] varchar (20) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [TussenvoegselsGeboortenaamPartner] varchar (20) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [DatumScheiden] [datetime] NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            ' Only changes the type and nullability of an existing column. A stored value that
            ' does not fit nvarchar(50) would make this statement fail.
            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigen] ALTER COLUMN [BurgelijkeStaat] nvarchar(50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [TelefoonnummerZakelijk] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [EmailZakelijk] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [MobielZakelijk] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [MobielPrive] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [Banknummer1] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [Banknummer2] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblPersoneelEigen ADD [EntiteitID] [Int] NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [RoepnaamKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [VoorvoegselsKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [VoorlettersKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [TussenvoegselsKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [AchternaamKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [AchtervoegselsKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [BSNKind] [nvarchar](50) NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [GeboortedatumKind] [datetime] NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE dbo.tblKinderen ADD [DatumOverlijdenKind] [datetime] NULL"
            PMdbConnClone1.ExecSQL(sQuery)
        End If

        ' The table and its two foreign keys are created together. If the table already exists,
        ' the foreign key statements are skipped as well.
        If PMdbConnClone1.TableExists("tblPersoneelEigenContracten") = False Then
            sQuery = " CREATE TABLE [dbo].[tblPersoneelEigenContracten](" &
                         " [ID] [int] IDENTITY(1,1) NOT NULL," &
                         " [PersoonID] [int] NOT NULL," &
                         " [EntiteitID] [int] NOT NULL," &
                         " [ContractSoort] [nvarchar](50) NULL," &
                         " [MedewerkerSoort] [nvarchar](50) NULL," &
                         " [PadPDF] [varchar](500) NULL," &
                         " [Opmerkingen] [ntext] NULL," &
                         " [BeginDatum] [datetime] NOT NULL," &
                         " [EindDatum] [datetime] NULL" &
                       " CONSTRAINT [PK_tblPersoneelContracten] PRIMARY KEY CLUSTERED" &
                       " (" &
                       " [ID] ASC" &
                       " ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                       " ) ON [PRIMARY]"

            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sQuery)

            ' Unlike tblAfdelingen and tblFuncties, tblEntiteiten is keyed on a column named ID,
            ' so the reference points there.
            sQuery = " ALTER TABLE [dbo].[tblPersoneelEigenContracten]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenContracten_tblEntiteiten] FOREIGN KEY([EntiteitID]) REFERENCES [dbo].[tblEntiteiten]([ID])"
            PMdbConnClone1.ExecSQL(sQuery)

        End If

        If PMdbConnClone1.TableExists("tblPersoneelEigenOpleidingen") = False Then
            sQuery = " CREATE TABLE [dbo].[tblPersoneelEigenOpleidingen](" &
                         " [ID] [int] IDENTITY(1,1) NOT NULL," &
                         " [PersoonID] [int] NOT NULL," &
                         " [NaamOpleiding] [nvarchar](100) NULL," &
                         " [NaamOpleidingsinstelling] [nvarchar](100) NULL," &
                         " [InstellingWebsite] [nvarchar](100) NULL," &
                         " [DuurOpleiding] [nvarchar](50) NULL," &
                         " [InfoOpleiding] [ntext] NULL," &
                         " [Diploma] [bit] DEFAULT 0 NOT NULL," &
                         " [PadPDF] [varchar](500) NULL," &
                         " [Opmerkingen] [ntext] NULL," &
                         " [BeginDatum] [datetime] NOT NULL," &
                         " [EindDatum] [datetime] NULL" &
                       " CONSTRAINT [PK_tblPersoneelEigenOpleidingen] PRIMARY KEY CLUSTERED" &
                       " (" &
                       " [ID] ASC" &
                       " ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                       " ) ON [PRIMARY]"

            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE [dbo].[tblPersoneelEigenOpleidingen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenOpleidingen_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sQuery)

        End If

        ' Holds one row per person and function period. Fourteen decimal columns, one per weekday
        ' abbreviation, come in an Even set and an Oneven set. All of them default to 0, and
        ' BeginDatum is required.
        If PMdbConnClone1.TableExists("tblPersoneelEigenFuncties") = False Then
            sQuery = " CREATE TABLE [dbo].[tblPersoneelEigenFuncties](" &
                         " [ID] [int] IDENTITY(1,1) NOT NULL," &
                         " [PersoonID] [int] NOT NULL," &
                         " [AfdelingID] [int] NULL," &
                         " [FunctieID] [int] NULL," &
                         " [MaEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [DiEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [WoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [DoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [VrEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [ZaEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [ZoEven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [MaOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [DiOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [WoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [DoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [VrOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [ZaOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [ZoOneven] [DECIMAL](19, 2) DEFAULT 0 NOT NULL," &
                         " [BeginDatum] [datetime] NOT NULL," &
                         " [Einddatum] [datetime] NULL" &
                       " CONSTRAINT [PK_tblPersoneelEigenFuncties] PRIMARY KEY CLUSTERED" &
                       " (" &
                       " [ID] ASC" &
                       " ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                       " ) ON [PRIMARY]"

            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenFuncties_tblPersoneelEigen] FOREIGN KEY([PersoonID]) REFERENCES [dbo].[tblPersoneelEigen]([PersoonID])"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_ttblPersoneelEigenFuncties_tblAfdelingen] FOREIGN KEY([AfdelingID]) REFERENCES [dbo].[tblAfdelingen]([AfdelingID])"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = " ALTER TABLE [dbo].[tblPersoneelEigenFuncties]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigenFuncties_tblFuncties] FOREIGN KEY([FunctieID]) REFERENCES [dbo].[tblFuncties]([FunctieID])"
            PMdbConnClone1.ExecSQL(sQuery)

        End If

        ' Also runs on a table created just above. ALTER COLUMN to Int NULL changes nothing when
        ' the columns are already nullable, so after this step both columns accept NULL however
        ' the table was first made. The seeding INSERT below depends on that.
        If PMdbConnClone1.TableExists("tblPersoneelEigenFuncties") = True Then
            'Minimaliseren van geforceerd invoeren van velden: FunctieID/AfdelingID
            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigenFuncties] ALTER COLUMN [FunctieID] Int NULL"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = "ALTER TABLE [dbo].[tblPersoneelEigenFuncties] ALTER COLUMN [AfdelingID] Int NULL"
            PMdbConnClone1.ExecSQL(sQuery)
        End If

        ' Runs on every call and is not limited to fresh columns. For example, a person with
        ' Nationaliteit 0 or NULL ends up with 206, and any other value is kept.
        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [Nationaliteit] = 206 WHERE Nationaliteit Is Null OR Nationaliteit=0"
        PMdbConnClone1.ExecSQL(sQuery)

        'UPDATE deze velden vanaf tblPersoneelEigen naar de nieuwe velden, alleen indien nog leeg
        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [TelefoonnummerZakelijk] = [Telefoonnummer] WHERE [Telefoonnummer] Is Not Null AND ([TelefoonnummerZakelijk] Is Null OR [TelefoonnummerZakelijk]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [EmailZakelijk] = [E-mailadres] WHERE [E-mailadres] Is Not Null  AND ([EmailZakelijk] Is Null OR [EmailZakelijk]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        ' MobielZakelijk is filled from Faxnummer, not from Mobiele telefoonnummer. That column
        ' feeds MobielPrive in the next statement.
        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [MobielZakelijk] = [Faxnummer] WHERE [Faxnummer] Is Not Null AND ([MobielZakelijk] Is Null OR [MobielZakelijk]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [MobielPrive] = [Mobiele telefoonnummer] WHERE [Mobiele telefoonnummer] Is Not Null AND ([MobielPrive] Is Null OR [MobielPrive]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [Banknummer1] = [Bank/Giro1] WHERE [Bank/Giro1] Is Not Null AND ([Banknummer1] Is Null OR [Banknummer1]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [Banknummer2] = [Bank/Giro2] WHERE [Bank/Giro2] Is Not Null AND ([Banknummer2] Is Null OR [Banknummer2]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        ' zet de Kantoorlocatie op de eerste beschikbare entiteit als die ontbreekt
        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [Kantoorlocatie] = (SELECT Min(ID) FROM tblEntiteiten) WHERE [Kantoorlocatie] Is Null OR [Kantoorlocatie]=0"
        PMdbConnClone1.ExecSQL(sQuery)

        ' EntiteitID overnemen vanuit Kantoorlocatie
        sQuery = "UPDATE [dbo].[tblPersoneelEigen] SET [EntiteitID] = [Kantoorlocatie] WHERE [Kantoorlocatie] Is Not Null AND [Kantoorlocatie]<>0"
        PMdbConnClone1.ExecSQL(sQuery)

        'UPDATE deze velden van tblKinderen naar de nieuwe velden, alleen indien nog leeg
        sQuery = "UPDATE [dbo].[tblKinderen] SET [RoepnaamKind] = [Naam] WHERE [Naam] Is Not Null AND ([RoepnaamKind] Is Null OR [RoepnaamKind]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblKinderen] SET [VoorvoegselsKind] = [Voorvoegsels] WHERE [Voorvoegsels] Is Not Null AND ([VoorvoegselsKind] Is Null OR [VoorvoegselsKind]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblKinderen] SET [VoorlettersKind] = [Voorletters] WHERE [Voorletters] Is Not Null AND ([VoorlettersKind] Is Null OR [VoorlettersKind]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblKinderen] SET [TussenvoegselsKind] = [Tussenvoegsels] WHERE [Tussenvoegsels] Is Not Null AND ([TussenvoegselsKind] Is Null OR [TussenvoegselsKind]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblKinderen] SET [AchternaamKind] = [Achternaam] WHERE [Achternaam] Is Not Null AND ([AchternaamKind] Is Null OR [AchternaamKind]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblKinderen] SET [AchtervoegselsKind] = [Achtervoegsels] WHERE [Achtervoegsels] Is Not Null AND ([AchtervoegselsKind] Is Null OR [AchtervoegselsKind]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblKinderen] SET [BSNKind] = [BSN] WHERE [BSN] Is Not Null AND ([BSNKind] Is Null OR [BSNKind]='')"
        PMdbConnClone1.ExecSQL(sQuery)

        ' The two datetime copies only test for NULL, because an empty-string check has no meaning
        ' for a datetime column.
        sQuery = "UPDATE [dbo].[tblKinderen] SET [GeboortedatumKind] = [Geboortedatum] WHERE [Geboortedatum] Is Not Null AND [GeboortedatumKind] Is Null"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "UPDATE [dbo].[tblKinderen] SET [DatumOverlijdenKind] = [DatumOverlijden] WHERE [DatumOverlijden] Is Not Null AND [DatumOverlijdenKind] Is Null"
        PMdbConnClone1.ExecSQL(sQuery)

        ' Seeds tblPersoneelEigenFuncties only while it has no rows, so people added later are not
        ' inserted again by this method.
        If PMdbConnClone1.GetCount("tblPersoneelEigenFuncties") = 0 Then
            'Basis vullen van tblPersoneelEigenFuncties vanuit tblPersoneelEigen
            sQuery = "UPDATE tblPersoneelEigen SET Functie = NULL WHERE Functie Not In (select FunctieID FROM tblFuncties)"
            PMdbConnClone1.ExecSQL(sQuery)

            sQuery = "UPDATE tblPersoneelEigen SET Afdeling = NULL WHERE Afdeling Not In (select AfdelingID FROM tblAfdelingen)"
            PMdbConnClone1.ExecSQL(sQuery)

            ' Builds one row for each person. A missing Functie or Afdeling becomes the highest
            ' existing ID, or NULL if that lookup table is empty. The same Ma through Zo values go
            ' into both the Even and the Oneven columns. BeginDatum is required, so it uses
            ' DatumInDienst first, then DatumUitDienst, then the current time. Einddatum is
            ' DatumUitDienst, or NULL because the CASE has no ELSE. For example, a person with
            ' only DatumUitDienst set gets that date as both BeginDatum and Einddatum.
            sQuery = " INSERT tblPersoneelEigenFuncties (PersoonID, FunctieID, AfdelingID, MaEven, DiEven, WoEven, DoEven, VrEven, ZaEven, ZoEven, MaOneven, DiOneven, WoOneven, DoOneven, VrOneven, ZaOneven, ZoOneven, BeginDatum, Einddatum)" &
                     " Select PersoonID, " &
                     " CASE WHEN Functie Is Not Null THEN Functie ELSE (Select Max(FunctieID) FROM tblFuncties) END," &
                     " CASE WHEN Afdeling Is Not Null THEN Afdeling ELSE (Select Max(AfdelingID) FROM tblAfdelingen) END," &
                     " Ma, Di, Woe, Don, Vrij, Zat, Zo," &
                     " Ma, Di, Woe, Don, Vrij, Zat, Zo," &
                     " CASE WHEN DatumInDienst Is Not Null THEN DatumInDienst ELSE (CASE WHEN DatumUitDienst Is Not Null THEN DatumUitDienst ELSE GETDATE() END) END," &
                     " CASE WHEN DatumUitDienst Is Not Null THEN DatumUitDienst END" &
                     " FROM tblPersoneelEigen"
            PMdbConnClone1.ExecSQL(sQuery)

        End If

    End Sub

    ''' <summary>
    ''' Gives every function row that has no department the department named Algemeen, creating that
    ''' department first if needed. Does nothing when no row in tblPersoneelEigenFuncties has a NULL
    ''' AfdelingID.
    ''' </summary>
    Public Sub AanpassenDB_v10_DefaultAfdelingOpvoeren(ByVal PMdbConnClone1 As BRANODEX.DataBase)

        Dim sQuery As String = ""
        Dim iAlgemeenAfdID As Integer = 0

        If PMdbConnClone1.GetCount("tblPersoneelEigenFuncties", "AfdelingID Is NULL") <> 0 Then

            'Eerst kijken of deze afdeling bestaat, anders aanmaken
            While True
                ' The loop reads 0 as "not found". After the INSERT it looks the department up
                ' again, so the AfdelingID used below is the one the database generated rather
                ' than a guessed value.
                iAlgemeenAfdID = CInt(PMdbConnClone1.GetValue("AfdelingID", "tblAfdelingen", "Afdeling='Algemeen'"))
                If iAlgemeenAfdID = 0 Then
                    sQuery = "INSERT INTO tblAfdelingen (Afdeling) VALUES ('Algemeen')"
                    PMdbConnClone1.ExecSQL(sQuery)
                Else
                    Exit While
                End If
            End While

            ' The ID is an Integer put straight into the SQL text. At this point it is never 0,
            ' because the loop only exits on a non-zero value.
            sQuery = "UPDATE tblPersoneelEigenFuncties SET AfdelingID = " & iAlgemeenAfdID & " WHERE AfdelingID Is Null"
            PMdbConnClone1.ExecSQL(sQuery)

            If PMdbConnClone1.ErrorCount > 0 Then PMdbConnClone1.GetErrorText(1)

        End If

    End Sub

    ''' <summary>
    ''' Fills missing EntiteitID values with the entity whose chkIsDefault is non-zero. The subquery
    ''' may return at most one row: SQL Server rejects the UPDATE if several entities are flagged.
    ''' If none is flagged, the values stay NULL.
    ''' </summary>
    Public Sub AanpassenDB_v11_DefaultEntiteitOpvoeren(ByVal PMdbConnClone1 As BRANODEX.DataBase)

        Dim sQuery As String = ""

        ' Only rows with a NULL EntiteitID change. Rows that earlier steps filled from
        ' Kantoorlocatie keep their value.
        sQuery = "UPDATE tblPersoneelEigen SET EntiteitID=(SELECT ID FROM tblEntiteiten WHERE chkIsDefault<>0) WHERE EntiteitID Is NULL"
        PMdbConnClone1.ExecSQL(sQuery)

        If PMdbConnClone1.ErrorCount > 0 Then PMdbConnClone1.GetErrorText(1)

    End Sub

    ''' <summary>
    ''' Adds single-column nonclustered indexes on the year, week and date columns. Each statement
    ''' first looks in sys.indexes by index name and by table, so an index that already exists is
    ''' skipped and the method can run repeatedly. The multi-line string literals send the IF and
    ''' the CREATE as one batch, so the check and the creation happen together in one ExecSQL call.
    ''' </summary>
    Public Sub AanpassenDB_v10_BNPExtraIndexes(ByVal PMdbConnClone1 As BRANODEX.DataBase)

        Dim sQuery As String = ""

        sQuery = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_DatumTabel13_Jaar' AND object_id = OBJECT_ID('DatumTabel13'))
			                    CREATE NONCLUSTERED INDEX IX_DatumTabel13_Jaar ON DatumTabel13 (Jaar)"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_DatumTabel13_Week' AND object_id = OBJECT_ID('DatumTabel13'))
			      CREATE NONCLUSTERED INDEX IX_DatumTabel13_Week ON DatumTabel13 (Week)"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblDagregistraties_Datum' AND object_id = OBJECT_ID('tblDagregistraties'))
			      CREATE NONCLUSTERED INDEX IX_tblDagregistraties_Datum ON tblDagregistraties (Datum)"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblDagaccorderingen_Datum' AND object_id = OBJECT_ID('tblDagaccorderingen'))
			      CREATE NONCLUSTERED INDEX IX_tblDagaccorderingen_Datum ON tblDagaccorderingen (Datum)"
        PMdbConnClone1.ExecSQL(sQuery)

        ' Both tblPersoneelEigenFuncties indexes need that table to exist. OBJECT_ID returns NULL
        ' for a missing table and the CREATE INDEX would then fail.
        sQuery = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblPersoneelEigenFuncties_BeginDatum' AND object_id = OBJECT_ID('tblPersoneelEigenFuncties'))
			      CREATE NONCLUSTERED INDEX IX_tblPersoneelEigenFuncties_BeginDatum ON tblPersoneelEigenFuncties (BeginDatum)"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblPersoneelEigenFuncties_EindDatum' AND object_id = OBJECT_ID('tblPersoneelEigenFuncties'))
			      CREATE NONCLUSTERED INDEX IX_tblPersoneelEigenFuncties_EindDatum ON tblPersoneelEigenFuncties (EindDatum)"
        PMdbConnClone1.ExecSQL(sQuery)

        sQuery = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblPersoneelEigen_DatumUitDienst' AND object_id = OBJECT_ID('tblPersoneelEigen'))
			      CREATE NONCLUSTERED INDEX IX_tblPersoneelEigen_DatumUitDienst ON tblPersoneelEigen (DatumUitDienst)"
        PMdbConnClone1.ExecSQL(sQuery)

    End Sub

#End Region

End Class
End Namespace
