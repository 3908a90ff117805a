Imports BRANODEX.Configuration
Imports BRANODEX.CompositeControls
Imports BRANODEX

Public Class ClsDatabaseOptimalisatie

    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMCheckDB As New ClsCheckDB

    ''' <summary>
    ''' Zet de database in bulk-logged mode, indien ingeschakeld.
    ''' Bulk-logged Mode zorgt dat tijdens geoptimaliseerde bulkmutaties in de database er minimaal wordt weggeschreven in de database-logs.
    ''' Grootste vervuiler van de logs zijn onvoldoende geoptimaliseerde select-queries.
    ''' Auto-shrink is een proces van SQL Server dat ieder uur kwijnend draait in de achtergrond en niet-bewoonde ruimte uit de database/datafile probeert te halen.
    ''' Het draait nadelig uit op de prestaties van een SQL server, dus wordt uitgeschakeld ahankelijk van de SQL Edtie.
    ''' Bestemd voor Sql Server 2k8 mits dit aangepast is voor versies ouder dan 2k8 - in de definitieve versie van PMInstaller
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DB_SET_AUTO_SHRINK_OFF() As Boolean
        Dim db As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim databaseNaam As String = ConfigService.Current.DatabaseNaam
        Dim sql As String

        sql = String.Format("BEGIN
	                                DECLARE @Base SYSNAME
 
	                                DECLARE database_cursor CURSOR FOR
		                                SELECT  QUOTENAME(name) AS Base
		                                FROM    master..sysdatabases
		                                WHERE   DATABASEPROPERTYEX(name, 'IsAutoShrink') = 1
				                                AND (name = '{0}')
	                                OPEN database_cursor
	                                FETCH NEXT FROM database_cursor INTO @Base
 
	                                WHILE @@FETCH_STATUS = 0 
	                                BEGIN
		                                EXEC ('ALTER DATABASE ' + @BASE + ' SET AUTO_SHRINK OFF') 
		                                FETCH NEXT FROM database_cursor INTO @Base
	                                END
	                                CLOSE database_cursor
	                                DEALLOCATE database_cursor
                                END", Replace(databaseNaam, "'", "''"))

        db.ExecSQL(sql)
        If db.ErrorCount <> 0 Then
            db.GetErrorMessages()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Deze functie zet de Compatibility-level van de database op 100 (SQL Server 2008). Dit is onder andere van belang voor het gebruik van tabelstructuren met varchar(max) en types zoals (n)text.
    ''' Let op: X64 versie van INFOAssist software vereisen minimaal SQL Server 2008 (i.c. de 64-bit versie)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DB_SET_COMPATIBILITY_LEVEL()
        Dim db As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim databaseNaam As String = ConfigService.Current.DatabaseNaam
        Dim compatibilityLevel As Integer = 0
        Dim sql As String = String.Format("SELECT compatibility_level  
                                FROM sys.databases WHERE name = '{0}'", Replace(databaseNaam, "'", "''"))
        Dim rijDBCompatibilityLevel = db.GetRecord(sql)

        If rijDBCompatibilityLevel IsNot Nothing Then
            compatibilityLevel = CInt(rijDBCompatibilityLevel("compatibility_level"))
        End If

        If compatibilityLevel < 100 Then
            'set compatibility level to SQL Server 2008 (100) or SQL Server 2005 (90)...
            If (Application.pub_sSQLServerVersion.StartsWith("9") = True) Then
                If compatibilityLevel < 90 Then
                    sql = String.Format("ALTER DATABASE  [{0}] SET COMPATIBILITY_LEVEL = 90", Replace(databaseNaam, "]", "]]"))
                End If
            Else
                sql = String.Format("ALTER DATABASE  [{0}] SET COMPATIBILITY_LEVEL = 100", Replace(databaseNaam, "]", "]]"))
            End If
            Call db.ExecSQL(sql)
            If db.ErrorCount <> 0 Then
                Call db.GetErrorMessages()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Updated koppelingen documententabel (tblDocs = Document Management) -> digitaal archief.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Conversie_tblDocs()
        Dim kenmerk As String = ""

        Dim sql As String
        Dim FormProgres As New frmMsgBox

        FormProgres.txtProcedureInfo.Text = "Bijwerken van documententabel"
        FormProgres.txtMsg.Text = "Query wordt uitgevoerd; dit kan even duren... geduld s.v.p."

        FormProgres.prgBar.Value = 1
        FormProgres.prgBar.Maximum = 2
        FormProgres.Show()
        PMmisc.DoEvents()

        Try
            Dim intResult As Integer

            If ConfigService.Current.DigitaalDossier IsNot Nothing Then
                kenmerk = ConfigService.Current.DigitaalDossier
            Else
                FormProgres.Close()
                Exit Sub
            End If

            sql = "UPDATE tblDocs SET Pad = REPLACE(Pad, '" & kenmerk.Replace("'", "''") & "\', '')"

            intResult = PMCheckDB.ExecSQL_WithExtendedTimeOut(sql)

            Dim db As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

            If db.TableExists("tblDocMakerBatchDocs") Then
                db.ExecSQL("UPDATE tblDocMakerBatchDocs SET Bestandspad = REPLACE(Bestandspad, '" & kenmerk.Replace("'", "''") & "\', '')")
            End If

            FormProgres.Close()

            If intResult = 0 Then
                PMmisc.msgBoxInfo("Update documententabel is mislukt vanwege een SQL query-time-out. " & _
                                    "De verbinding client/server kan de duur van de transactie niet aan. Vraag de PM-Helpdesk om de procedure handmatig uit te voeren in Microsoft SQL Server Management Studio op uw eigen server.", System.Windows.MessageBoxButton.OK, Nothing)
            Else
                PMmisc.msgBoxInfo("Update documententabel was succesvol. Er werden " & intResult.ToString & " records bijgewerkt.", System.Windows.MessageBoxButton.OK, Nothing)
            End If

        Catch e As Exception
            FormProgres.Close()
            PMmisc.msgBoxError("Er is iets misgegaan: " & e.Message, "0", Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Deze functie voert een Upgrade-script uit, dat bestaat uit Sql-statements, opgesplitst doorheen de code aan de hand van het "Go"-statement dat 
    ''' op een aparte regel voorkomt in het Sql-statement. Dat "Go"-statement wordt gebruikt om de Sql-code van het Upgrade-script op te delen in aparte Batches van 
    ''' Sql-uitdrukkingen, die doorgestuurd worden naar de server voor compilatie en uitvoering. Door de opsplitsing in afzonderlijke Batches wordt een aantal geschreven 
    ''' meldingen gewist, die anders waarschijnlijk zullen leiden tot fouten tijdens de verdere uitvoering van het Upgrade-script.
    ''' </summary>
    ''' <returns>Retourneert een Boolean Waarde: indien de update foutloos is doorgevoerd, dan wordt Waar teruggegeven als resultaat, ingeval van fouten wordt Onwaar teruggegeven als resultaat.</returns>
    ''' <remarks></remarks>
    Public Function ExecuteScript(ByVal resourceName As String) As Boolean

        Dim formProgres As New frmMsgBox

        Try
            Dim curAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

            'verkrijg de batches uit het upgrade-script
            'Batches worden verkregen door het 'upgrade-script'...uit te lezen als stream thans in curAssembly. Dit upgrade-script uit de stream is een tekstfile in Xml-formaat
            '...die dan als deze in curassembly zit "GetManifestResourceStream" -> Résource Editing (Visual Studio)
            Dim xmlFile As New IO.StreamReader(curAssembly.GetManifestResourceStream(resourceName))
            xmlFile.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            Dim myScripts As String = xmlFile.ReadToEnd()
            xmlFile.Close()

            ' split dynamic-sql on seperate lines containing only "Go" keyword
            Dim VBregex As New System.Text.RegularExpressions.Regex("\r\nGO\r\n", System.Text.RegularExpressions.RegexOptions.Singleline)
            Dim vbRgx As String() = VBregex.Split(myScripts)

            'initialisatie Sql-string en Sql-connectie van curAssembly
            Dim cmd As New SqlClient.SqlCommand
            Dim SQLstr As String

            SQLstr = BRANODEX.Configuration.ConfigService.Current.SqlConnectionString
            Dim conn As New SqlClient.SqlConnection(SQLstr)
            cmd.Connection = conn
            conn.Open()

            formProgres.txtProcedureInfo.Text = "Uitvoeren van databasescripts - even geduld s.v.p."

            formProgres.prgBar.Value = 0
            formProgres.prgBar.Maximum = vbRgx.Length
            formProgres.Show()


            For i As Integer = 0 To vbRgx.Length - 1
                If vbRgx(i).Length > 0 Then
                    Try
                        cmd.CommandText = vbRgx(i)
                        cmd.ExecuteNonQuery()
                        formProgres.txtMsg.Text = "Script " & i.ToString & "..."
                        formProgres.prgBar.Value = i

                        'DoEvents control added
                        PMmisc.DoEvents()


                    Catch ex As SqlClient.SqlException
                        ' Extra error-voorziening: script gaat door zonder foutmelding indien Kolom bestaat.
                        If ex.Number = 4902 OrElse ex.Number = 1088 Then
                            formProgres.txtMsg.Text = ex.Message
                            PMmisc.DoEvents()
                        Else
                            Select Case (ex.Number)
                            End Select
                            formProgres.txtMsg.Text = ex.Message
                            PMmisc.DoEvents()
                            conn.Close()
                            Throw
                        End If
                    Catch ex As Exception
                        conn.Close()
                        Return False
                    End Try
                End If
            Next

            conn.Close()
            formProgres.Close()
            Return True

        Catch ex As Exception
            Call Set_DB_Constraints()
            formProgres.Close()
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden tijdens het aanroepen van het optimalisatiescript. De database-update is niet (volledig) uitgevoerd", ex.ToString(), Nothing)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Plaatst alle databaseconstraints terug in de tabellen.
    ''' </summary>
    ''' <remarks>
    ''' Deze worden er al eerder uitgehaald tijdens de upgrades, 
    ''' om het inzetten van updates te versnellen, alle referentiecontroles op ondertekende tabellen tijdelijk op te heffen.
    ''' Merk op dat de updatecode geschreven moet zijn conform PM's afgesproken updateconditie, 
    ''' namelijk dat de code niet mag afhangen van die constraints.
    ''' Hier worden de constraints terug geplaatst. Meteen wordt alle aanwezige data gecontroleerd op hun wettigheid.
    ''' Als er dus toch data aanwezig zou zijn die niet overeenstemt met de constraints, dan lukt dit commando.
    ''' </remarks>
    Private Sub Set_DB_Constraints()
        Dim db As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sql As String = "EXEC sp_msforeachtable 'ALTER TABLE ? WITH CHECK CHECK CONSTRAINT all'"
        Call db.ExecSQL(sql)
    End Sub

    ''' <summary>
    ''' Verifieert of een resource van het Upgrade-script correspondeert met het opgeleverde Upgrade-script xxx.sql
    ''' </summary>
    ''' <param name="resourceName"></param>
    ''' <param name="scriptName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerifyScript(ByVal resourceName As String, ByVal scriptName As String) As Boolean

        'controle op het aanroepende Upgrade-script stap 3:  controle of versienummer overeenstemt met nummer applicatie in branch DEVELOPMENT ten tijde van oplevering voor testing...
        If Not resourceName Is Nothing Then
            If Not resourceName.Contains(scriptName) Then
                Return False
            End If
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Maakt de tabellen, sleutels en indexen voor het DocMaker-batchbeheer aan, indien deze nog niet bestaan.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SQLScriptDocMakerBatchbeheer()
        Dim dblookup As New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sql As String

        Dim boolTableExists As Boolean = dblookup.TableExists("tblDocMakerBatchDocs")
        If boolTableExists = False Then

            sql = "CREATE TABLE [dbo].[tblDocMakerBatchBeheer](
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
                        ) ON[PRIMARY]"

            PMCheckDB.ExecSQL_WithExtendedTimeOut(sql)

            sql = "CREATE TABLE [dbo].[tblDocMakerBatchDocs](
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
                        ) ON [PRIMARY]"

            PMCheckDB.ExecSQL_WithExtendedTimeOut(sql)

            sql = "ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblDocMakerBatchBeheer] FOREIGN KEY([BatchID])
                            REFERENCES [dbo].[tblDocMakerBatchBeheer] ([ID])

                          ALTER TABLE [dbo].[tblDocMakerBatchBeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchBeheer_tblPersoneelEigen] FOREIGN KEY([RegistrantID])
                            REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])

                          ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblNAW] FOREIGN KEY([RelatieID])
                            REFERENCES [dbo].[tblNAW] ([RelatieID])

                          ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblPersonen] FOREIGN KEY([CPID])
                            REFERENCES [dbo].[tblPersonen] ([ID])

                          ALTER TABLE[dbo].[tblDocMakerBatchDocs] WITH CHECK ADD CONSTRAINT[FK_tblDocMakerBatchDocs_tblDocs] FOREIGN KEY([DocID])
                            REFERENCES[dbo].[tblDocs] ([Doc_id])"

            PMCheckDB.ExecSQL_WithExtendedTimeOut(sql)

            sql = "CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Batchdatum ON tblDocMakerBatchBeheer (Batchdatum)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Onderwerp ON tblDocMakerBatchBeheer (Onderwerp)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_RegistrantID ON tblDocMakerBatchBeheer (RegistrantID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Afgehandelddatum ON tblDocMakerBatchBeheer (Afgehandelddatum)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_MailbronID ON tblDocMakerBatchBeheer (MailbronID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_BatchID ON tblDocMakerBatchDocs (BatchID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_RelatieID ON tblDocMakerBatchDocs (RelatieID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_CPID ON tblDocMakerBatchDocs (CPID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_Documentdatum ON tblDocMakerBatchDocs (Documentdatum)"

            PMCheckDB.ExecSQL_WithExtendedTimeOut(sql)

        End If
    End Sub

End Class
