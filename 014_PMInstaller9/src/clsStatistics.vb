Imports BRANODEX.Services.Statistics
Imports BRANODEX.Webservice.Base
Imports System.Threading.Tasks
Imports BRANODEX.Configuration

Public Class clsStatistics
    
    ''' <summary>
    ''' De parameter is afkomstig van Installer9 Version 9.001.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SendUserStatistics(ByVal pub_bdataCollectionDeniedJN As Boolean, ByVal pub_bManualUpdateJN As Boolean, Optional ByVal IsVersion9Db As Boolean = False)
        ' Both helpers are created on the calling thread but used inside the background task,
        ' where their database and registry queries actually run.
        Dim db As New ClsCheckDB
        Dim chk As New clsCheckConfig
        Try
            ' StartNew queues the work and returns at once. The surrounding Try only covers
            ' queuing; an exception thrown inside the lambda stays in the returned Task, which is
            ' not kept.
            Task.Factory.StartNew(
                Function()
                    ' The environment comes from the machine setting "PM.Statistiek.Environment"
                    ' and falls back to production when the setting is absent.
                    Dim service As New PmrStatisticsService(StatisticsSenderAthentication.Licensekey, ConfigService.Current.MachineSettings.ValueOf(Of OtapEnvironments)("PM.Statistiek.Environment", OtapEnvironments.production))
                    Dim record As New serviceUpdateManagerUsageRecord
                    With record
                        .Datum = DateTime.Now()
                        .LicentieNummer = Application.pub_sLicentieSleutel
                        If IsVersion9Db Then
                            .PmDbVersie = "PM90"
                        End If

                        ' When collection is denied, the record carries only the date, the licence
                        ' number, the optional "PM90" version and the denied flag.
                        If Not pub_bdataCollectionDeniedJN Then
                            .DomeinNaam = Environment.UserDomainName
                            .HandmatigeUpdate = pub_bManualUpdateJN
                            .Hostnaam = Environment.MachineName
                            .OfficeVersie = Application.pub_iOfficeversie
                            .Office32Bit = Application.pub_blnOffice32bitJN
                            .SqlVersie = Application.pub_sSQLServerVersion
                            .UpdateManagerVersie = Me.GetType.Assembly.GetName().Version.ToString
                            .AantalActieveGebruikers = db.IAantalActieveGebruikersInPersoneelstabel
                            .DatabaseNaam = ConfigService.Current.DatabaseNaam
                            .PathMachineInstellingen = ConfigService.Current.MachinePath
                            ' The inner call finds the installed version in the registry, and the
                            ' outer call uses that version to look up the matching path.
                            .PathOfficeIntegration = chk.ZoekOfficeIntegrationPadInRegistry(chk.ZoekOfficeIntegrationVersionInRegistry())
                            .TerminalServer = chk.b_Is_This_A_TerminalServer_SessionJN
                            .WindowsSystemDirectory = Environment.SystemDirectory

                            .dataCollectionDenied = False

                            .SqlServerLanguage = Application.pub_sSQLServerLanguage
                            .Sql_editie = Application.pub_sSQLServerEdition
                            .PM_RecordFileSize = Application.pub_sPMRecordFileSize
                            .PM_RecordLogSize = Application.pub_sPMRecordLogfileSize
                            .AantalBerichten = Application.pub_iAantalBerichten
                            .AantalDagregistraties = Application.pub_iAantalDagregistraties
                            .AantalDocumentRegistraties = Application.pub_iAantalDocumentregistraties
                            .AantalEntiteiten = Application.pub_iAantalEntiteiten
                            .AantalFacturen = Application.pub_iAantalFacturen
                            .AantalGeleideAccControle = Application.pub_iAantalWerkprogrammas
                            .AantalKlanten = Application.pub_iAantalKlanten
                            .AantalPersonen = Application.pub_iAantalPersonen
                            .AantalPM_Reports = Application.pub_iAantalPMReports
                            .AantalVoortgangsActies = Application.pub_iAantalVoortgangsWerkzaamheden
                            .PmDbVersie = Application.pub_sDBversie
                            .IsFramework48 = Application.blnFrameWork48JN
                            .LocationDigitaalDossier = ConfigService.Current.DigitaalDossier
                            .LocationFactuurDossier = db.SCheckDB_FactuurDossierLocatie
                            ' CInt raises an OverflowException for values outside the Int32 range.
                            ' That would end the task before anything is sent.
                            .AantalFacturenMetPdfData = CInt(db.SCheckDB_CountFacturenMetPdfData)
                            .DataSizeFacturenMetPdfData = CInt(db.SCheckDB_DataSizeFacturenMetPdfData)
                            .AantalFactuurAfspraken = db.IAantalFactuurAfspraken
                            .AantalActieveFactuurAfspraken = db.IAantalActieveFactuurAfspraken
                        Else
                            .dataCollectionDenied = True
                        End If

                    End With

                    ' The server time token is fetched right before sending and passed along with
                    ' the record.
                    Dim token As String = service.getServerTimeToken
                    ' This is a process-wide setting, so it also affects other requests made after
                    ' it.
                    System.Net.ServicePointManager.Expect100Continue = False
                    service.sendUpdateManagerStatistics(record, token)
                    ' The lambda is a Function only so it has a return value; the Task's result is
                    ' never read.
                    Return Nothing
                End Function
            )
        Catch

        End Try
    End Sub
End Class
