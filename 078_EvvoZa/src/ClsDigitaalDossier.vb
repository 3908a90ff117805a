' Maintains the folder-schema tables in a SQL Server database and turns one schema into a
' directory tree on disk. DataBaseBijwerken creates and seeds tblExplFoldersParent and
' tblExplFoldersDossierSchemas, copying rows from older folder tables into numbered schemas, and
' CountDossierSchemas reports how many schemas exist. MaakDossier reads the top-level folders of a
' schema and hands each one to MaakSubMappen, which recursively walks up to four SubMap columns.
' Both share the fields bAllesGoedGegaan and mappenMsg to collect failures; MaakDossier resets
' them at its start and reports them at its end. The remaining helpers measure folder sizes on
' disk and insert a link row into bb_leadsheet_documents.
Imports System.IO
Imports System.Windows.Input
Imports BRANODEX

''' <summary>
''' Holds no database connection of its own; every database method works on the DataBase object the
''' caller passes in.
''' </summary>
Public Class ClsDigitaalDossier

    Dim PMmisc As New Miscelaneous
    ''' <summary>
    ''' Error flag shared by MaakDossier and the recursive MaakSubMappen calls; only MaakDossier
    ''' resets it to True, so calling MaakSubMappen on its own leaves whatever the last run set.
    ''' </summary>
    Dim bAllesGoedGegaan As Boolean = True
    ''' <summary>
    ''' Collects one line per failed folder creation, appended after the header text that
    ''' MaakDossier puts in at its start.
    ''' </summary>
    Dim mappenMsg As String = ""

    ''' <summary>
    ''' Upgrades the schema in stages: it creates the parent table, creates the schema-rows table
    ''' only if it is missing, seeds schema 1 when the parent table is empty, and, while fewer than
    ''' two schemas exist, migrates the legacy folder tables into schemas 2 to 5 and adds the
    ''' columns that refer to them.
    ''' </summary>
    Public Sub DataBaseBijwerken(ByVal PMdbCloneConn1 As DataBase)
        Dim sSQL As String = ""
        Dim iTotRecs As Integer = 0
        Dim dt As DataTable = Nothing

        ' Runs on every call, unlike the second table, which is guarded by TableExists.
        sSQL = " CREATE TABLE [dbo].[tblExplFoldersParent] ( [DossierSchemaID] [int] IDENTITY(1,1) NOT NULL, [DossierSchemaNaam] [nvarchar](100) NULL " & ") ON [PRIMARY]"
        PMdbCloneConn1.ExecSQL(sSQL)
        sSQL = " ALTER TABLE [dbo].[tblExplFoldersParent] ADD CONSTRAINT [PK_tblExplFoldersParent] PRIMARY KEY CLUSTERED ([DossierSchemaID]) ON [PRIMARY]"
        PMdbCloneConn1.ExecSQL(sSQL)

        If Not PMdbCloneConn1.TableExists("tblExplFoldersDossierSchemas") Then
            sSQL = " CREATE TABLE [dbo].[tblExplFoldersDossierSchemas] ( [DirID] [int] IDENTITY(1,1) NOT NULL, [DossierSchemaID] [int] DEFAULT 1 NOT NULL, [Dossier_id] [nvarchar](100) NULL, [Submap1] [nvarchar](100) NULL, [Submap2] [nvarchar](100) NULL, [Submap3] [nvarchar](100) NULL, [Submap4] [nvarchar](100) NULL ) ON [PRIMARY]"
            PMdbCloneConn1.ExecSQL(sSQL)
            sSQL = " ALTER TABLE [dbo].[tblExplFoldersDossierSchemas] ADD CONSTRAINT [PK_tblExplFoldersDossierSchemas] PRIMARY KEY CLUSTERED ([DirID]) ON [PRIMARY]"
            PMdbCloneConn1.ExecSQL(sSQL)
        End If

        If PMdbCloneConn1.TableExists("tblExplFoldersParent") Then
            sSQL = " SELECT COUNT(DossierSchemaID) as total_records FROM tblExplFoldersParent"
            dt = New DataTable
            PMdbCloneConn1.GetData(sSQL, dt)
            ' COUNT yields a single row, so the loop only reads that one value.
            For Each row As DataRow In dt.Rows
                iTotRecs = row("total_records")
            Next
            ' Seeds schema 1 with two top-level folders. TRUNCATE also resets the IDENTITY seed,
            ' so the first insert gets DossierSchemaID 1, which matches the hard-coded 1 in the
            ' two rows that follow.
            If iTotRecs = 0 Then
                'tabel tblExplFoldersParent vullen
                sSQL = " TRUNCATE TABLE tblExplFoldersParent"
                PMdbCloneConn1.ExecSQL(sSQL)
                sSQL = " INSERT INTO tblExplFoldersParent (DossierSchemaNaam) VALUES ('Schema1')"
                PMdbCloneConn1.ExecSQL(sSQL)
                sSQL = " INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id) VALUES (1, 'Post inkomend')"
                PMdbCloneConn1.ExecSQL(sSQL)
                sSQL = " INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id) VALUES (1, 'Post uitgaand')"
                PMdbCloneConn1.ExecSQL(sSQL)
            End If
            ' Recounted because the seeding above may have changed the count; a value below 2
            ' means the legacy tables have not been migrated yet.
            sSQL = " SELECT COUNT(DossierSchemaID) as total_records FROM tblExplFoldersParent"
            dt = New DataTable
            PMdbCloneConn1.GetData(sSQL, dt)
            For Each row As DataRow In dt.Rows
                iTotRecs = row("total_records")
            Next
            If iTotRecs < 2 Then
                ' i runs from 0 to 3 over tblExplFolders and tblExplFoldersEigen1 to 3, and each
                ' non-empty table becomes schema i+2. For example, tblExplFoldersEigen2 (i=2) adds
                ' a parent row named Schema4, and its rows are copied with DossierSchemaID 4.
                For i As Integer = 0 To 3
                    Dim sTabelNaam As String = ""
                    If i = 0 Then sTabelNaam = "tblExplFolders" Else sTabelNaam = "tblExplFoldersEigen" & i.ToString
                    sSQL = " SELECT COUNT(Dir_id) as total_records FROM " & sTabelNaam & ""
                    dt = New DataTable
                    ' Reset so that an empty result set cannot carry over the previous table's
                    ' count.
                    iTotRecs = 0
                    PMdbCloneConn1.GetData(sSQL, dt)
                    For Each row As DataRow In dt.Rows
                        iTotRecs = row("total_records")
                    Next
                    If iTotRecs <> 0 Then
                        sSQL = " INSERT INTO tblExplFoldersParent (DossierSchemaNaam) VALUES ('Schema" & (i + 2).ToString & "')"
                        PMdbCloneConn1.ExecSQL(sSQL)
                        sSQL = "INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID,Dossier_id,Submap1,Submap2,Submap3,Submap4) SELECT " & (i + 2) & ",Dossier_id,Submap1,Submap2,Submap3,Submap4 FROM " & sTabelNaam & ""
                        PMdbCloneConn1.ExecSQL(sSQL)
                        Dim iVal As Long = 0
                        Try
                            ' Any exception from GetValue is swallowed and leaves iVal at 0, so a
                            ' failed lookup leads to inserting the folder.
                            iVal = PMdbCloneConn1.GetValue("DirID", "tblExplFoldersDossierSchemas", "DossierSchemaID=" & (i + 2) & " AND Dossier_id='Algemene correspondentie'")
                        Catch ex As Exception
                        End Try
                        ' Ensures each migrated schema has an 'Algemene correspondentie' top-level
                        ' folder without duplicating one already copied from the legacy table.
                        If iVal = 0 Then
                            sSQL = " INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id) VALUES (" & (i + 2) & ", 'Algemene correspondentie')"
                            PMdbCloneConn1.ExecSQL(sSQL)
                        End If
                    End If
                Next

                ' The NOT NULL default fills every existing tblNAW row with 2; the UPDATE then
                ' moves rows with JNKlant=0 to schema 1.
                sSQL = " ALTER TABLE dbo.tblNAW ADD [DossierSchemaNr] [int] DEFAULT 2 NOT NULL"
                PMdbCloneConn1.ExecSQL(sSQL)
                sSQL = " UPDATE dbo.tblNAW SET DossierSchemaNr=1 WHERE [JNKlant]=0"
                PMdbCloneConn1.ExecSQL(sSQL)
                sSQL = " ALTER TABLE dbo.tblExplFoldersEigen3 ADD [DossierSchemaID] [int] DEFAULT 0 NOT NULL"
                PMdbCloneConn1.ExecSQL(sSQL)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the number of rows in tblExplFoldersParent, or 0 when the query returns no rows.
    ''' </summary>
    Public Function CountDossierSchemas(ByVal PMdbCloneConn1 As DataBase) As Integer
        Dim sSQL As String = ""
        Dim iTotRecs As Integer = 0
        Dim dt As DataTable = Nothing

        sSQL = " SELECT COUNT(DossierSchemaID) as total_records FROM tblExplFoldersParent"
        dt = New DataTable
        PMdbCloneConn1.GetData(sSQL, dt)
        For Each row As DataRow In dt.Rows
            iTotRecs = row("total_records")
        Next
        Return iTotRecs
    End Function
    ''' <summary>
    ''' Builds sDigDos\sZoekCode\&lt;top folder&gt;\... for schema iSchemaID. If any folder fails,
    ''' it shows one message listing every failure and returns False. iJaar controls the year
    ''' subfolders of a top folder named JAAR: -1 creates last year and this year, 0 creates the
    ''' first missing year counting up from last year, and any other value creates only that year.
    ''' </summary>
    Public Function MaakDossier(ByVal PMdbCloneConn1 As DataBase, ByVal sDigDos As String, ByVal sZoekCode As String, ByVal iSchemaID As Integer, ByVal iJaar As Integer) As Boolean

        bAllesGoedGegaan = True
        mappenMsg = "De volgende fouten zijn opgetreden:"
        Dim dt As New DataTable
        Dim sSQL As String = ""
        Dim sMap As String = sDigDos

        ' GROUP BY returns each top-level folder once, because a schema stores one row per
        ' subfolder path.
        sSQL = " SELECT Dossier_id AS HoofdMap FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iSchemaID & " GROUP BY Dossier_id"
        PMdbCloneConn1.GetData(sSQL, dt)
        For Each row As DataRow In dt.Rows
            Dim sHoofdMap As String = ""
            If row("HoofdMap") IsNot DBNull.Value Then
                sHoofdMap = row("HoofdMap").ToString.Trim
                Try
                    ' An IOException here is ignored and processing carries on into the folder;
                    ' any other exception marks failure and skips this top folder together with
                    ' its subtree.
                    System.IO.Directory.CreateDirectory(sMap & "\" & sZoekCode & "\" & sHoofdMap)
                Catch ioExcp As System.IO.IOException
                Catch generalExcp As Exception
                    bAllesGoedGegaan = False
                    mappenMsg += Environment.NewLine & generalExcp.Message & " - " & sHoofdMap
                    Continue For
                End Try

                Dim iJaarVan As Integer = 0
                Dim iJaarTm As Integer = 0
                ' The JAAR match ignores case and surrounding spaces.
                If (sHoofdMap.ToUpper.Trim = "JAAR") Then
                    iJaarVan = DateTime.Today.Year - 1
                    iJaarTm = DateTime.Today.Year

                    If iJaar <> -1 Then
                        If iJaar = 0 Then
                            iJaarTm = 0
                            ' Scans upward from last year until a year folder is missing. For
                            ' example, if this year is Y and folders Y-1 and Y exist, both bounds
                            ' become Y+1, so only Y+1 is created.
                            Do
                                If Directory.Exists(sMap & "\" & sZoekCode & "\" & sHoofdMap & "\" & iJaarVan.ToString) Then
                                    iJaarVan += 1
                                Else
                                    iJaarTm = iJaarVan
                                End If
                            Loop Until iJaarTm <> 0
                        Else
                            iJaarVan = iJaar
                            iJaarTm = iJaar
                        End If
                    End If

                    For iJaarTeller As Integer = iJaarVan To iJaarTm
                        Dim sMap1 As String = sMap & "\" & sZoekCode & "\" & sHoofdMap & "\" & iJaarTeller.ToString
                        If iJaarTeller = 0 Then
                            sMap1 = sMap & "\" & sZoekCode & "\" & sHoofdMap
                        Else
                            Try
                                ' Unlike at the top level, an IOException here counts as a failure
                                ' and skips the subfolders for that year.
                                System.IO.Directory.CreateDirectory(sMap1)
                            Catch ioExcp As System.IO.IOException
                                bAllesGoedGegaan = False
                                mappenMsg += Environment.NewLine & ioExcp.Message & " - " & sMap1
                                Continue For
                            Catch generalExcp As Exception
                                bAllesGoedGegaan = False
                                mappenMsg += Environment.NewLine & generalExcp.Message & " - " & sMap1
                                Continue For
                            End Try
                        End If
                        ' A fresh four-slot array per top folder; MaakSubMappen fills slot
                        ' iLevel-1 with the current folder name as it descends.
                        MaakSubMappen(PMdbCloneConn1, sMap1, iSchemaID, 1, sHoofdMap, {"", "", "", ""})
                    Next
                Else
                    Dim sMap1 As String = sMap & "\" & sZoekCode & "\" & sHoofdMap
                    MaakSubMappen(PMdbCloneConn1, sMap1, iSchemaID, 1, sHoofdMap, {"", "", "", ""})
                End If
            End If
        Next
        dt.Dispose()
        If bAllesGoedGegaan = False Then
            ' Shown once per MaakDossier call, after the whole tree has been attempted, rather
            ' than once per failure.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het dossier!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & mappenMsg & Environment.NewLine & Environment.NewLine & "Mogelijk hebben de betreffende folders een verborgen status of heeft u anderszins via uw Windows-account geen rechten om de betreffende mappen in te zien of te benaderen.", "", Nothing)
        End If

        Return bAllesGoedGegaan

    End Function

    ''' <summary>
    ''' Creates the folders named in column SubMap&lt;iLevel&gt; for one top folder, filtered by the
    ''' names chosen at the upper levels, then recurses one level deeper for each; recursion stops
    ''' after level 4. For example, at level 3 the query adds SubMap1 = sNaam(0) AND SubMap2 =
    ''' sNaam(1).
    ''' </summary>
    Sub MaakSubMappen(ByVal PMdbCloneConn1 As DataBase, ByVal sMap As String, ByVal iSchemaID As Integer, ByVal iLevel As Integer, ByVal sDossier As String, ByVal sNaam() As String)

        If iLevel <= 4 Then

            Dim sVeldNaam As String = "SubMap" & iLevel.ToString
            Dim dt As New DataTable
            ' Apostrophes are doubled so that names containing one stay valid SQL string literals.
            Dim sSQL As String = "SELECT DISTINCT " & sVeldNaam & " AS map FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iSchemaID & " AND Dossier_id = '" & Replace(sDossier, "'", "''") & "'"

            For i As Integer = 1 To iLevel - 1
                sSQL = sSQL & " AND SubMap" & i.ToString & " = '" & Replace(sNaam(i - 1), "'", "''") & "'"
            Next

            PMdbCloneConn1.GetData(sSQL, dt)
            For Each row As DataRow In dt.Rows
                Dim sMap1 As String = ""
                ' A NULL value means the path has no folder at this level, so that branch ends
                ' here.
                If row("map") IsNot DBNull.Value Then
                    sMap1 = row("map").ToString.Trim

                    'In de huidige map een submap aanmaken:
                    Try
                        System.IO.Directory.CreateDirectory(sMap & "\" & sMap1)
                    Catch ioExcp As System.IO.IOException
                    Catch generalExcp As Exception
                        bAllesGoedGegaan = False
                        mappenMsg += Environment.NewLine & generalExcp.Message & " - " & sMap & "\" & sMap1
                        Continue For
                    End Try

                    'Recursieve aanroep voor het aanmaken van submappen van de submappen:
                    sNaam(iLevel - 1) = sMap1
                    ' sNaam is the same array throughout the recursion. Overwriting slot iLevel-1
                    ' before each call keeps the filter correct for sibling folders, because
                    ' deeper slots are only read at deeper levels.
                    MaakSubMappen(PMdbCloneConn1, sMap & "\" & sMap1, iSchemaID, iLevel + 1, sDossier, sNaam)
                End If
            Next
            dt.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Picks the largest binary unit that keeps the value at or above 1. For example, 1,572,864
    ''' bytes is not below 1024², so it prints as 1.50 MB with culture-dependent separators. The
    ''' last return is reached only for NaN, which fails every comparison.
    ''' </summary>
    Public Function FormatSize(dblFileSize As Double) As String
        If dblFileSize < 1024 Then
            Return String.Format("{0:N0} B", dblFileSize)
        ElseIf dblFileSize < Math.Pow(1024, 2) Then
            Return String.Format("{0:N2} KB", dblFileSize / 1024)
        ElseIf dblFileSize < Math.Pow(1024, 3) Then
            Return String.Format("{0:N2} MB", dblFileSize / 1024 / 1024)
        ElseIf dblFileSize >= Math.Pow(1024, 3) Then
            Return String.Format("{0:N2} GB", dblFileSize / 1024 / 1024 / 1024)
        End If
        Return "niet vastgesteld."
    End Function

    ''' <summary>
    ''' Sums file lengths through every subfolder recursively; any exception from GetFiles or
    ''' GetDirectories, such as denied access or a missing path, reaches the caller.
    ''' </summary>
    Public Function GetFolderSize(physicalPath As String) As Double
        Dim TotalFileSize As Double = 0.0

        Dim physicalDir As DirectoryInfo = New DirectoryInfo(physicalPath)

        'loop through files, adding to total
        Dim AllFiles As Array = physicalDir.GetFiles
        Dim AllSubDirs As Array = physicalDir.GetDirectories

        For Each fi As FileInfo In AllFiles
            TotalFileSize += fi.Length
        Next
        For Each di As DirectoryInfo In AllSubDirs
            ' If I didn't want to include my subdirectories in my total
            ' I would leave this line out
            TotalFileSize += GetFolderSize(di.FullName)
        Next

        Return TotalFileSize

    End Function

    ''' <summary>
    ''' Inserts one leadsheet document link with RBE fixed to R. Period is the highest Period in
    ''' bb_balance for that company and year, or the current month if GetMax throws. Returns False
    ''' after showing the SQL error when the insert reports any error.
    ''' </summary>
    Public Function Registreren_in_bb_leadsheet_documents(ByVal PMdbCloneConn1 As DataBase, ByVal iDocNr As Integer, ByVal iRelatieID As Integer, ByVal sLeadSheet As String, ByVal sSchema As String, ByVal iSelectieJaar As Integer) As Boolean
        Dim RBE As String = "R"
        Dim iPeriod As Integer = 0

        Try
            iPeriod = PMdbCloneConn1.GetMax("Period", "bb_balance", "CompanyID=" & iRelatieID & " AND Year=" & iSelectieJaar & "")
        Catch
            iPeriod = Date.Now.Month
        End Try

        Dim ht As New Hashtable
        ht.Add("doc_id", iDocNr)
        ht.Add("CompanyID", iRelatieID)
        ht.Add("ReportingCode", sLeadSheet)
        ht.Add("RubriekSjabloon", sSchema)
        ht.Add("RBE", RBE)
        ht.Add("Period", iPeriod)
        ht.Add("Year", iSelectieJaar)
        PMdbCloneConn1.InsertRecord("bb_leadsheet_documents", ht)
        If PMdbCloneConn1.ErrorCount > 0 Then
            ' Clears any override cursor before the modal error message appears.
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdbCloneConn1.GetErrorText(1), "", Nothing)
            Return False
        End If
        Return True
    End Function

End Class


''' <summary>
''' Plain row object whose properties are all strings, so every value, including dates and amounts,
''' is held as text.
''' </summary>
Public Class ClsDummyObjectListView

    Public Property ID As String
    Public Property Naam As String
    Public Property PlanDatum As String
    Public Property Aantal1 As String
    Public Property Aantal2 As String
    Public Property Aantal3 As String
    Public Property Aantal4 As String
    Public Property Aantal5 As String
    Public Property Naam1 As String
    Public Property Naam2 As String
    Public Property Naam3 As String
    Public Property JaarMin3 As String
    Public Property JaarMin2 As String
    Public Property JaarMin1 As String
    Public Property JaarNu As String
    Public Property JaarPlus1 As String
    Public Property Omschrijving As String
    Public Property Bedrag As String
    Public Property BTW As String
    Public Property AantalUren As String
    Public Property Tekst As String
    Public Property Totalen As String

End Class
