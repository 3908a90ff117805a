Imports System.Windows
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

''' <summary>
''' Start of the audit plan module: 063's ModuleService starts it with "-r relatieID -f frmAuditPlan" or "-f frmSelecties".
''' </summary>
Public Class App
    Inherits Application

    Private PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private PMdb As BRANODEX.DataBase = Nothing

    Public Shared Property app_iNumberOfOpenedWindows As Integer
    Public Shared Property args_iRelatieID As Integer
    Public Shared Property args_sJaar As String = ""
    Public Shared Property bProcedureCancel As Boolean
    Public Shared Property DocMakerSjabloonLocatie As String = ""
    Public Shared Property IsBeheerder As Boolean
    ''' <summary>The file licence (PM Record File): without it the documents of the audit plan stay closed.</summary>
    Public Shared Property LicentieFileJN As Boolean
    Public Shared Property PersoneelsID As String
    Public Shared Property PersoonID As Integer
    Public Shared Property pub_sDatumSyntax As String

    Public Sub OnApplicationStartup(sender As Object, e As StartupEventArgs)
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnCurrentDomainUnhandledException
        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()

        Dim sStartForm As String = ""
        Dim bParameterStartForm As Boolean = False
        For i As Integer = 0 To e.Args.Length - 1
            Select Case e.Args(i).ToLower
                Case "-f" ' Formname
                    i += 1
                    sStartForm = e.Args(i)
                    bParameterStartForm = True
                Case "-r" ' Relatie ID
                    i += 1
                    args_iRelatieID = CInt(e.Args(i))
            End Select
        Next

        If bParameterStartForm = False Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If DatabaseService.Current.IsSupportedByModule(ModuleID.WerkprogrammaAuditPlan) = False Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If ConfigService.Current.Credentials Is Nothing Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        PersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        PersoonID = ConfigService.Current.Credentials.PersoonId

        AuthorizationService.CreateInstance(PersoonID)
        IsBeheerder = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Beheerder)
        If Not AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Flame_WerkprogrammaAuditPlan) And Not IsBeheerder Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        Try
            LicentieFileJN = LicentieService.Current.HeeftGeldigeLicentie(LicentieID.RECFILE)
        Catch ex As LicentieException
            LicentieFileJN = False
        End Try

        Dim oDocMaker As New BRANODEX.File.DocMaker.ClsDocMakerCreate
        oDocMaker.GetDefaultValuesFromDocMakerRegistry()
        DocMakerSjabloonLocatie = oDocMaker.doc_sDocMakerSjabloonLocatie

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        pub_sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdb)

        ' The windows count themselves open and closed; the process ends when the last one closes.
        If sStartForm = "frmAuditPlan" Then
            app_iNumberOfOpenedWindows += 1
            Dim oWindow As New AuditPlanWindow
            oWindow.ShowDialog()
        ElseIf sStartForm = "frmSelecties" Then
            app_iNumberOfOpenedWindows += 1
            Dim oWindow As New SelectiesWindow
            oWindow.ShowDialog()
        End If
    End Sub

    Private Sub OnCurrentDomainUnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        HandleException(TryCast(e.ExceptionObject, Exception))
    End Sub

    Private Sub HandleException(exception As Exception)
        LoggingService.Current.Log(exception)
        BRANODEX.CompositeControls.Show.Dialog.Error("Er is een technische fout opgetreden.", exception.ToString(), Nothing)
        Process.GetCurrentProcess().Kill()
    End Sub

End Class
