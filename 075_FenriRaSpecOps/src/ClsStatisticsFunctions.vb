Imports System.ComponentModel
Imports System.Threading.Tasks
Imports BRANODEX.Services
Imports BRANODEX.Services.Statistics

''' <summary>
''' The special operations as they are logged in tblSpecOpsHistory and sent to the statistics
''' service (064). Their numbers are those of StatisticsRecordModuleActions.
''' </summary>
Public Class ClsStatisticsFunctions

    Public Enum SpecOpsActions
        <Description("Zoekcodesoptimized")> Zoekcodesoptimized = StatisticsRecordModuleActions.Zoekcodesoptimized
        <Description("AdminLogonNeutralized")> AdminLogonNeutralized = StatisticsRecordModuleActions.AdminLogonNeutralized
        <Description("EncryptionPasswordsReset")> EncryptionPasswordsReset = StatisticsRecordModuleActions.EncryptionPasswordsReset
        <Description("DatabaseBackupCreated")> DatabaseBackupCreated = StatisticsRecordModuleActions.DatabaseBackupCreated
        <Description("DatabaseRestored")> DatabaseRestored = StatisticsRecordModuleActions.DatabaseRestored
        <Description("WerkcodeGewijzigd")> WerkcodeGewijzigd = StatisticsRecordModuleActions.WerkcodeGewijzigd
        <Description("WerkcodeVerwijderd")> WerkcodeVerwijderd = StatisticsRecordModuleActions.WerkcodeVerwijderd
        <Description("ScriptUitgevoerd")> ScriptUitgevoerd = StatisticsRecordModuleActions.ScriptUitgevoerd
        <Description("ImportToAcountCard")> ImportToAcountCard = StatisticsRecordModuleActions.ImportToAcountCard
    End Enum

    Public Shared Function GetEnumDescription(value As [Enum]) As String
        Return EnumService.GetEnumDescription(value)
    End Function

    ''' <summary>
    ''' Sends the action with the licence number in the background; the service location and the
    ''' licence number are read first, on the calling thread.
    ''' </summary>
    Public Shared Sub SendModuleUsageToStatistics(specOpsAction As SpecOpsActions, Optional pmRecordUserId As Integer = 0, Optional pmRecordKlantId As Integer = 0, Optional factuurDatum As Date? = Nothing)
        Dim serviceLocation As StatisticsServiceLocatie = PmrStatisticsService.GetStatisticsServiceLocatie()
        Dim lic As String = LicentieService.Current.Licentiehouder.LicentieNummer
        Task.Factory.StartNew(
            Sub()
                Dim statisticsService As New PmrStatisticsService(StatisticsSenderAthentication.Client, serviceLocation)
                Dim serverTimeToken As String = statisticsService.getServerTimeToken()
                statisticsService.sendRecordModuleStatistics(New ServiceRecordModuleUsageRecord() With {
                    .Datum = DateTime.Now,
                    .LicentieNummer = lic,
                    .ClassicMdeAction = CType(specOpsAction, StatisticsRecordModuleActions),
                    .RecordUserId = pmRecordUserId,
                    .RecordKlantId = pmRecordKlantId,
                    .FactuurDatum = factuurDatum}, serverTimeToken)
            End Sub)
    End Sub

End Class
