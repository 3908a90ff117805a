' Checks how this module was launched and who is running it, then opens the relations report
' window. Startup runs a fixed chain of gates: a -f form name, a database version that suits the
' module chosen from that name, an authenticated user, and access for that form or the
' administrator flag. Any failed gate shows a message and ends the process. The shared properties
' carry the user's identity and the role labels to the rest of the module, and the error handlers
' log, display and kill the process.
Imports System.Windows
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

Public Class App
    Inherits Application

    Private PMmisc As New BRANODEX.Miscelaneous()
    Private PMfuncties As New clsFuncties()
    Private PMdb As BRANODEX.DataBase = Nothing 'Db afhandeling

    ''' <summary>
    ''' These backing fields are Shared, so they hold one value per process that any class can read
    ''' through App.
    ''' </summary>
    Private Shared blnBeheerder As Boolean
    Private Shared sPersoneelsID As String
    Private Shared iPersoonID As Long

    Public Shared Property IsBeheerder As Boolean
        Get
            Return blnBeheerder
        End Get
        Set(value As Boolean)
            blnBeheerder = value
        End Set
    End Property

    Public Shared Property PersoneelsID As String
        Get
            Return sPersoneelsID
        End Get
        Set(value As String)
            sPersoneelsID = value
        End Set
    End Property

    Public Shared Property PersoonID As Long
        Get
            Return iPersoonID
        End Get
        Set(value As Long)
            iPersoonID = value
        End Set
    End Property

    ''' <summary>
    ''' These hold the display labels for the five responsibility roles.
    ''' clsFuncties.GetVerantwoordelijkheden fills them during startup.
    ''' </summary>
    Public Shared Property sVerantwoordelijkheidAccountant As String
    Public Shared Property sVerantwoordelijkheidClientBegeleider As String
    Public Shared Property sVerantwoordelijkheidDeclarant As String
    Public Shared Property sVerantwoordelijkheidFiscaalAdviseur As String
    Public Shared Property sVerantwoordelijkheidKwaliteitsbeoordelaar As String

    Public Sub OnApplicationStartup(sender As Object, e As StartupEventArgs)
        Dim sFormToRun As String = ""
        Dim bShowForm As Boolean = False

        ' This is registered first so that failures in the checks below also reach
        ' HandleException.
        AddHandler AppDomain.CurrentDomain.UnhandledException, New UnhandledExceptionEventHandler(AddressOf OnCurrentDomainUnhandledException)

        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()


        ' DIT IS EEN CONTROLE OF DE MENU-CODE IS MEEGEGEVEN.
        If e.Args.Length > 0 Then
            ' The flag is matched without regard to case. Incrementing i inside the loop consumes
            ' the form name after -f as a value, so the next pass does not test it as a flag. For
            ' example, the args "-F frmRelatieReports" set sFormToRun to "frmRelatieReports".
            For i As Integer = 0 To e.Args.Length - 1
                Select Case e.Args(i).ToLower
                    Case "-f" ' FORMNAAM
                        i += 1
                        sFormToRun = e.Args(i)
                        bShowForm = True
                End Select
            Next i
        End If

        If Not bShowForm Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        ' Any form name other than the two tested below keeps Jaarrekeningen for the version
        ' check.
        Dim eModuleID = ModuleID.Jaarrekeningen

        If sFormToRun = "frmKlantenXBRL" Then
            eModuleID = ModuleID.Jaarrekeningen
        ElseIf sFormToRun = "frmRelatieReports" Then
            eModuleID = ModuleID.Relaties
        End If

        If Not DatabaseService.Current.IsSupportedByModule(eModuleID) Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        ' Geen Authorisatie toegang voor reports.

        If Not ConfigService.Current.UserSettings.IsAuthenticated Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        'Haal de personeelsID op
        sPersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        ' These are read only after the authentication check, and they must be set before
        ' CreateInstance, which is keyed on iPersoonID narrowed with CInt.
        iPersoonID = ConfigService.Current.Credentials.PersoonId

        'Authroisatie om functie of geen functie
        AuthorizationService.CreateInstance(CInt(iPersoonID))
        Dim bToegangAuthorisatieRelaties As Boolean = False
        ' frmKlantenXBRL needs the XBRL right and frmRelatieReports is open to every authenticated
        ' user. Any other name leaves the flag False, so only an administrator passes the check
        ' below.
        If sFormToRun = "frmKlantenXBRL" Then
            bToegangAuthorisatieRelaties = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.XBRL)
        ElseIf sFormToRun = "frmRelatieReports" Then
            bToegangAuthorisatieRelaties = True
        End If


        ' Geef foutmelding als de gebruiker geen toegang heeft.
        If Not bToegangAuthorisatieRelaties And Not blnBeheerder Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If
        'Na controle het ODBC bestand initialiseren.
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)


        ' This loads the role labels into App's shared properties before any window that reads
        ' them is shown.
        PMfuncties.GetVerantwoordelijkheden(PMdb)

        If sFormToRun = "frmRelatieReports" Then
            Dim f As New RelatieReportWindow
            ' ShowDialog blocks this handler until the window closes. No window is opened here for
            ' other form names.
            f.ShowDialog()
        End If
    End Sub
#Region "Global Error Handler"
    Private Sub OnDispatcherUnhandledException(sender As Object, e As System.Windows.Threading.DispatcherUnhandledExceptionEventArgs)
        e.Handled = True
        HandleException(e.Exception)
    End Sub

    Private Sub OnCurrentDomainUnhandledException(sender As Object, e As System.UnhandledExceptionEventArgs)
        HandleException(TryCast(e.ExceptionObject, Exception))
    End Sub

    Private Sub HandleException(exception As Exception)
        LoggingService.Current.Log(exception)

        BRANODEX.CompositeControls.Show.Dialog.Error("Er is een technische fout opgetreden.", exception.ToString(), Nothing)
        ' Killing the process right after the dialog returns ends the application without running
        ' further shutdown code.
        Process.GetCurrentProcess().Kill()
    End Sub
#End Region

End Class
