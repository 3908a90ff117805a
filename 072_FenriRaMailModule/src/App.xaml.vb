Imports System.Windows
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

''' <summary>
''' Start of the file and mail registration module: 063's ModuleService starts it with "-f frmMyMail".
''' </summary>
Public Class App
    Inherits Application

    Private PMmisc As New BRANODEX.Miscelaneous
    Private PMdb As BRANODEX.DataBase = Nothing

    Public Shared app_iNumberOfOpenedWindows As Integer = 0
    Public Shared bProcedureCancel As Boolean = False
    Public Shared bHideAPDocs As Boolean = False
    Public Shared Property IsBeheerder As Boolean
    Public Shared Property PersoneelsID As String
    Public Shared Property PersoonID As Integer
    Public Shared Property pub_iRelatieID As Integer

    Friend ReadOnly Property Info As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Get
            Return New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Reflection.Assembly.GetExecutingAssembly)
        End Get
    End Property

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
                    pub_iRelatieID = CInt(e.Args(i))
            End Select
        Next

        If bParameterStartForm = False Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If DatabaseService.Current.IsSupportedByModule(ModuleID.FlameMailModule) = False Then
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
        If Not AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Flame_Mail) And Not IsBeheerder Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        ' Documenten van auditplan en leadsheets verbergen (systeeminstelling).
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        bHideAPDocs = CInt(PMdb.GetValue("APDocsVerbergen", "Systeem", "ID=1", 0)) <> 0

        If sStartForm = "frmMyMail" Then
            Dim oWindow As New DocumentRegistrationOverview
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
