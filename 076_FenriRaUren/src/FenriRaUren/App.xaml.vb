' Starts this WPF module and holds its session state. OnApplicationStartup reads the -f and -i
' arguments and sets the thread culture to nl-NL. It then runs a fixed chain of checks:
' credentials, database version, licences, module support and access rights. Any failed check
' shows a message and exits the process. The results go into shared properties that the rest of
' the module reads, and the window named by -f is opened as a modal dialog. Class-wide TextBox
' handlers and the unhandled-exception handlers are also set up here, and a plain string-only data
' class follows the App class.
Imports System.Globalization
Imports System.Threading
Imports System.Windows
Imports System.Windows.Markup
Imports BRANODEX.Configuration
Imports BRANODEX.Controls
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports BRANODEX.CompositeControls
Imports System.Windows.Input

Namespace FenriRaUren
''' <summary>
''' Interaction logic for App.xaml
''' </summary>
Partial Public Class App
    Inherits Windows.Application

    ''' <summary>
    ''' Helper used for the error message boxes shown when a startup check fails.
    ''' </summary>
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Used once at startup to read the date syntax from the database.
    ''' </summary>
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    ''' <summary>
    ''' Used once at startup to load the responsibilities through PMdb.
    ''' </summary>
    Private ReadOnly FunctiesLocal As New clsFuncties

    ''' <summary>
    ''' Stays Nothing until OnApplicationStartup builds it from the configured ODBC connection
    ''' string, after all access checks have passed.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing

    ''' <summary>
    ''' Filled at startup by SGetDatumSyntax from the open database, and Nothing before that. It is
    ''' shared so any window can read it without an App instance.
    ''' </summary>
    Private Shared sDatumSyntax As String
    Public Shared Property pub_sDatumSyntax() As String
        Get
            Return sDatumSyntax
        End Get
        Set(value As String)
            sDatumSyntax = value
        End Set
    End Property

    ''' <summary>
    ''' Startup sets this to 1 just before opening the chosen window. Nothing else in this class
    ''' changes it.
    ''' </summary>
    Private Shared iNumberOfOpenedWindows As Integer = 0
    ''' <summary>
    ''' This variable is necesary for holding the number of openend forms
    ''' </summary>
    Public Shared Property app_iNumberOfOpenedWindows() As Integer
        Get
            Return iNumberOfOpenedWindows
        End Get
        Set(value As Integer)
            iNumberOfOpenedWindows = value
        End Set
    End Property

    ''' <summary>
    ''' Shared flag that defaults to False; no code in this class reads or sets it.
    ''' </summary>
    Private Shared blnCancel As Boolean
    Public Shared Property bProcedureCancel() As Boolean
        Get
            Return blnCancel
        End Get
        Set(value As Boolean)
            blnCancel = value
        End Set
    End Property

    ''' <summary>
    ''' This and the following access flags start as False. Each is set once during startup from
    ''' AuthorizationService.HeeftToegang, so a rights change during the session is not picked up
    ''' until restart.
    ''' </summary>
    Private Shared blnAlleAfdelingen As Boolean
    Public Shared Property IsAlleAfdelingen() As Boolean
        Get
            Return blnAlleAfdelingen
        End Get
        Set(value As Boolean)
            blnAlleAfdelingen = value
        End Set
    End Property

    ''' <summary>
    ''' Becomes True only when the PM_Planning licence is valid. If that licence is invalid or its
    ''' lookup throws a LicentieException, the flag stays False and startup carries on.
    ''' </summary>
    Private Shared blnPlanningLicentieJN As Boolean = False
    Public Shared Property IsPlanning As Boolean
        Get
            Return blnPlanningLicentieJN
        End Get
        Set(value As Boolean)
            blnPlanningLicentieJN = value
        End Set
    End Property

    Private Shared blnInvoerAllowed As Boolean
    Public Shared Property IsInvoerAllowed() As Boolean
        Get
            Return blnInvoerAllowed
        End Get
        Set(value As Boolean)
            blnInvoerAllowed = value
        End Set
    End Property

    Private Shared blnInvoerDerdenAllowed As Boolean
    Public Shared Property IsInvoerDerdenAllowed() As Boolean
        Get
            Return blnInvoerDerdenAllowed
        End Get
        Set(value As Boolean)
            blnInvoerDerdenAllowed = value
        End Set
    End Property


    Private Shared blnWijzigenEntiteitenAllowed As Boolean
    Public Shared Property IsWijzigenEntiteitenAllowed() As Boolean
        Get
            Return blnWijzigenEntiteitenAllowed
        End Get
        Set(value As Boolean)
            blnWijzigenEntiteitenAllowed = value
        End Set
    End Property

    Private Shared blnBeheerAccorderingenAllowed As Boolean
    Public Shared Property IsBeheerAccorderingenAllowed() As Boolean
        Get
            Return blnBeheerAccorderingenAllowed
        End Get
        Set(value As Boolean)
            blnBeheerAccorderingenAllowed = value
        End Set
    End Property

    Private Shared blnToegangOverzichtenAllowed As Boolean
    Public Shared Property IsToegangOverzichtenAllowed() As Boolean
        Get
            Return blnToegangOverzichtenAllowed
        End Get
        Set(value As Boolean)
            blnToegangOverzichtenAllowed = value
        End Set
    End Property

    Private Shared blnToegangFacturatieAllowed As Boolean
    Public Shared Property IsToegangFacturatieAllowed() As Boolean
        Get
            Return blnToegangFacturatieAllowed
        End Get
        Set(value As Boolean)
            blnToegangFacturatieAllowed = value
        End Set
    End Property

    Private Shared blnToegangTariefcodesAllowed As Boolean
    Public Shared Property IsToegangTariefcodesAllowed() As Boolean
        Get
            Return blnToegangTariefcodesAllowed
        End Get
        Set(value As Boolean)
            blnToegangTariefcodesAllowed = value
        End Set
    End Property

    Private Shared blnTarievenZichtbaarAllowed As Boolean
    Public Shared Property IsTarievenZichtbaarAllowed() As Boolean
        Get
            Return blnTarievenZichtbaarAllowed
        End Get
        Set(value As Boolean)
            blnTarievenZichtbaarAllowed = value
        End Set
    End Property


    ''' <summary>
    ''' Copied from the configured credentials during startup, and only after those credentials were
    ''' found to exist.
    ''' </summary>
    Private Shared sPersoneelsID As String
    Public Shared Property PersoneelsID() As String
        Get
            Return sPersoneelsID
        End Get
        Set(value As String)
            sPersoneelsID = value
        End Set
    End Property


    ''' <summary>
    ''' Also passed to AuthorizationService.CreateInstance, so it must be set before any access flag
    ''' is evaluated.
    ''' </summary>
    Private Shared iPersoonID As Integer
    Public Shared Property PersoonID() As Integer
        Get
            Return iPersoonID
        End Get
        Set(value As Integer)
            iPersoonID = value
        End Set
    End Property


    ''' <summary>
    ''' Set from the value after a "-i" argument and converted with CInt, so a non-numeric value
    ''' throws during startup. It stays 0 when "-i" is absent.
    ''' </summary>
    Private Shared iRegistratieID As Integer
    Public Shared Property RegistratieID() As Integer
        Get
            Return iRegistratieID
        End Get
        Set(value As Integer)
            iRegistratieID = value
        End Set
    End Property


    ' Verantwoordelijkheden
    Public Shared Property sVerantwoordelijkheidAccountant As String
    Public Shared Property sVerantwoordelijkheidClientBegeleider As String
    Public Shared Property sVerantwoordelijkheidDeclarant As String
    Public Shared Property sVerantwoordelijkheidFiscaalAdviseur As String
    Public Shared Property sVerantwoordelijkheidKwaliteitsbeoordelaar As String

    ''' <summary>
    ''' Registered as a class handler for KeyDown on every TextBox. When the numeric-keypad decimal
    ''' key is pressed, it swallows the key and types the current culture's decimal separator
    ''' instead. Under nl-NL that separator is a comma, so the keypad dot produces "," in any field.
    ''' </summary>
    Protected Sub TextBox_KeyDown(sender As Object, e As RoutedEventArgs)
        ' The handler is only registered for KeyDownEvent, so the event args here are
        ' KeyEventArgs.
        Dim key As Input.KeyEventArgs = TryCast(e, Input.KeyEventArgs)

        If key.Key = Input.Key.Decimal Then
            ' Marking the key handled stops the original keypad character from also reaching the
            ' box.
            e.Handled = True

            Dim sNumVal As String = Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ' Starting a text composition sends the separator through the normal text-input path,
            ' so the TextBox inserts it at the caret like typed text.
            TextCompositionManager.StartComposition(New TextComposition(InputManager.Current, TryCast(sender, Windows.Controls.TextBox), sNumVal))
        End If
    End Sub


    ''' <summary>
    ''' Class handler for GotFocus on every TextBox. It selects all of the text, so typing replaces
    ''' the whole value instead of appending to it.
    ''' </summary>
    Private Sub OnTextBoxGotFocus(sender As Object, e As RoutedEventArgs)
        Dim tb As Windows.Controls.TextBox = TryCast(sender, Controls.TextBox)
        tb.SelectAll()
    End Sub


    ''' <summary>
    ''' Sets both the formatting and UI culture of the current thread only. It also overrides the
    ''' default Language of all FrameworkElements, so WPF bindings format dates and numbers with
    ''' this culture rather than en-US. OverrideMetadata may be applied only once per type, so this
    ''' can run only once per process.
    ''' </summary>
    Private Sub SetCulture(cultureInfo As CultureInfo)
        Thread.CurrentThread.CurrentCulture = cultureInfo
        Thread.CurrentThread.CurrentUICulture = cultureInfo

        FrameworkElement.LanguageProperty.OverrideMetadata(GetType(FrameworkElement), New FrameworkPropertyMetadata(XmlLanguage.GetLanguage(cultureInfo.IetfLanguageTag)))
    End Sub

    ''' <summary>
    ''' Reads the stored database version setting. An empty, missing or non-integer value gives 0,
    ''' so startup treats it as too old. For example, "12" returns 12 and passes, while "9a" returns
    ''' 0 and fails the check against 9.
    ''' </summary>
    Public Function GetFacturatieDbVersie() As Integer
        Dim versie As String = InstellingenService.Current.GetInstelling("FacturatieDatabaseversie")
        Dim iVersie As Integer
        If (String.IsNullOrWhiteSpace(versie)) Then
            iVersie = 0
        ElseIf (Not Integer.TryParse(versie, iVersie)) Then
            iVersie = 0
        Else
            iVersie = iVersie
        End If
        Return iVersie
    End Function

    ''' <summary>
    ''' Startup handler. The order matters: credentials supply PersoonID, authorization needs
    ''' PersoonID, and the database object is only built once all checks pass. Each failed step
    ''' calls Environment.Exit, which ends the process at once with the current ExitCode, so no
    ''' later step runs.
    ''' </summary>
    Public Sub OnApplicationStartup(sender As Object, e As StartupEventArgs)

        ' Registered first so an exception thrown on any thread during the checks below still
        ' reaches HandleException.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnCurrentDomainUnhandledException
        ' Callback for any exception outside of the main WPF thread

        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()

        'Apply new culture to thread
        SetCulture(New CultureInfo("nl-NL"))

        ' Class handlers apply to every TextBox in the application, including those in the window
        ' opened at the end of this method.
        EventManager.RegisterClassHandler(GetType(Windows.Controls.TextBox), UIElement.GotFocusEvent, New RoutedEventHandler(AddressOf OnTextBoxGotFocus))
        EventManager.RegisterClassHandler(GetType(Windows.Controls.TextBox), UIElement.KeyDownEvent, New RoutedEventHandler(AddressOf TextBox_KeyDown))

        'Public vars
        Dim sModule As String = ""
        Dim blnModule As Boolean = False

        ' Switch names are matched without regard to case, but their values are kept as given, and
        ' unknown arguments are skipped. The loop counter is advanced past each value. For
        ' example, "-F frmDagRegistratie -i 42" gives sModule "frmDagRegistratie" and
        ' RegistratieID 42.
        If e.Args.Length > 0 Then 'User params are passed in and stored in the array named "e.args"
            For iLoop = 0 To e.Args.Length - 1
                Select Case e.Args(iLoop).ToLower()
                    Case "-f"
                        iLoop = iLoop + 1
                        sModule = e.Args(iLoop)
                        blnModule = True
                    Case "-i"
                        iLoop = iLoop + 1
                        iRegistratieID = CInt(e.Args(iLoop))
                End Select
            Next iLoop
        End If

        'msgbox = (geen module meegegeven)
        If (blnModule = False) Then
            ' Without a "-f" switch there is no module to open, so startup stops here.
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        'Set constants from Loging 
        If (ConfigService.Current.Credentials Is Nothing) Then
            ' Credentials are required because PersoneelsID and PersoonID, and through them
            ' authorization, come from them.
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.")
            Environment.Exit(Environment.ExitCode)
        Else
            sPersoneelsID = ConfigService.Current.Credentials.PersoneelsId
            iPersoonID = ConfigService.Current.Credentials.PersoonId
        End If

        ' Any version below 9 stops startup, including the 0 returned for a missing or unreadable
        ' setting. For example, version 8 is rejected and version 9 is accepted.
        If (GetFacturatieDbVersie() < 9) Then
            PMmisc.msgBoxError("Uw PM database-versie is niet up to date!" + System.Environment.NewLine + System.Environment.NewLine _
                               + "Start eerst de facturatiemodule op en probeer het daarna opnieuw. Indien het probleem zich blijft voordoen, neemt u dan contact op met PM.")
            Environment.Exit(Environment.ExitCode)
        End If

        'Controleer Licentie !
        Dim oLicentie As Licentie = Nothing
        Try
            ' The FenriRa licence is required: an exception or an invalid licence ends startup.
            oLicentie = LicentieService.Current.GetLicentie(LicentieID.FenriRa)
        Catch ex As LicentieException
            ' A LicentieException from the FenriRa lookup shows its message and exits.
            Show.Dialog.Information(ex.Message)
            Environment.Exit(Environment.ExitCode)
        End Try

        ' A licence that is returned but not valid also ends startup. Its information message is
        ' shown first when it has one.
        If Not oLicentie.IsValid Then
            If oLicentie.HasInformationMessage Then
                Show.Dialog.Information(oLicentie.InformationMessage)
            End If
            Environment.Exit(Environment.ExitCode)
        End If


        ' The planning licence is optional. Its exception is swallowed and its result only sets
        ' blnPlanningLicentieJN, which reuses the oLicentie variable.
        Try
            'Controleer Licentie PM_Planning !
            oLicentie = LicentieService.Current.GetLicentie(LicentieID.PM_Planning)
            If oLicentie.IsValid Then
                blnPlanningLicentieJN = True
            End If
        Catch ex As LicentieException

        End Try

        ' Stops when the database reports that it does not support this module.
        If Not DatabaseService.Current.IsSupportedByModule(ModuleID.FenriRa) Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.")
            Environment.Exit(Environment.ExitCode)
        End If

        ' The service instance is created for this person before Current is used in the access
        ' checks that follow.
        AuthorizationService.CreateInstance(iPersoonID)

        ' Basic access to the hours module is required, while all other rights only switch
        ' features on.
        If Not (AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Uren)) Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw rechten aan in de autorisatiemodule.")
            Environment.Exit(Environment.ExitCode)
        End If

        blnAlleAfdelingen = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Afdelingen_Groepen)
        blnInvoerAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Invoeren_Eigen_Uren)
        blnInvoerDerdenAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Invoeren_Uren_Derden)
        blnWijzigenEntiteitenAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Wijzigen_Entiteiten)

        blnBeheerAccorderingenAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Accorderen_Accorderingen_Beheren)
        blnToegangOverzichtenAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Rapporteren_Toegang_Overzichten)

        blnToegangFacturatieAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.PM_Facturatie_Werkbank)

        blnToegangTariefcodesAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Tarieven_Tarief_Beheer)
        blnTarievenZichtbaarAllowed = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.FenriRa_Tarieven_Tarieven_Zichtbaar)

        ' The database is opened only after every check has passed. The date syntax and
        ' responsibilities are then loaded through it.
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdb)
        FunctiesLocal.GetVerantwoordelijkheden(PMdb)

        iNumberOfOpenedWindows = 1 'keep control of open windowns

        ' The module name is compared case-sensitively against fixed names, and an unrecognised
        ' name opens no window. ShowDialog blocks, so this method does not return until the chosen
        ' window closes.
        If sModule = "frmUrenRegistratie" Then
            Dim oForm As New UrenRegistratieWindow
            oForm.ShowDialog()
        ElseIf sModule = "frmDagRegistratie" Then
            Dim oForm As New TimeRegistrationWindow
            oForm.ShowDialog()
        ElseIf sModule = "frmBeheerDagaccorderingen" Then
            Dim oForm As New DayApprovalWindow
            oForm.ShowDialog()
        ElseIf sModule = "frmMijnPlanning" Then
            Dim oForm As New MijnPlanningWindow
            oForm.ShowDialog()
        ElseIf sModule = "frmProductiviteitsOverzicht" Then
            Dim oForm As New ProductiviteitsOverzichtForm
            oForm.ShowDialog()
        ElseIf sModule = "frmHerberekenenTarieven" Then
            Dim oForm As New TariffRecalcWindow
            oForm.ShowDialog()
        ElseIf sModule = "frmAfsprakenControle" Then
            Dim oForm As New AppointmentControlWindow
            oForm.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Marks the exception as handled so WPF does not also raise its own crash handling, then ends
    ''' the process through HandleException.
    ''' </summary>
    Private Sub OnDispatcherUnhandledException(ByVal sender As Object, ByVal e As System.Windows.Threading.DispatcherUnhandledExceptionEventArgs)
        e.Handled = True
        HandleException(e.Exception)
    End Sub

    Private Sub OnCurrentDomainUnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' TryCast yields Nothing when the thrown object is not an Exception.
        HandleException(TryCast(e.ExceptionObject, Exception))
    End Sub

    ''' <summary>
    ''' The exception is logged first, then shown with its full text, then the process is killed.
    ''' Kill ends the process at once, without running any shutdown code.
    ''' </summary>
    Private Sub HandleException(ByVal exception As Exception) 'Hier wordt de foutmelding naar de gebruiker gestuurd
        LoggingService.Current.Log(exception)
        Show.Dialog.Error("Er is een technische fout opgetreden.", exception.ToString())
        ' If logging is not an option, then the application is finished.
        Process.GetCurrentProcess().Kill()
    End Sub

End Class
''' <summary>
''' deze class is nodig om selectie rechts mee te kunnen sturen vanuit uren
''' </summary>
''' <remarks></remarks>
Public Class clsDummyObjectListView

    ''' <summary>
    ''' Every value, including amounts, VAT and hours, is held as a String with a plain backing
    ''' field, without parsing, validation or formatting.
    ''' </summary>
    Public Property Omschrijving() As String
        Get
            Return _Omschrijving
        End Get
        Set(ByVal value As String)
            _Omschrijving = value
        End Set
    End Property
    Private _Omschrijving As String

    Public Property Bedrag() As String
        Get
            Return _Bedrag
        End Get
        Set(ByVal value As String)
            _Bedrag = value
        End Set
    End Property
    Private _Bedrag As String

    Public Property BTW() As String
        Get
            Return _BTW
        End Get
        Set(ByVal value As String)
            _BTW = value
        End Set
    End Property
    Private _BTW As String

    Public Property AantalUren() As String
        Get
            Return _AantalUren
        End Get
        Set(ByVal value As String)
            _AantalUren = value
        End Set
    End Property
    Private _AantalUren As String

    Public Property Tekst() As String
        Get
            Return _Tekst
        End Get
        Set(ByVal value As String)
            _Tekst = value
        End Set
    End Property
    Private _Tekst As String

    Public Property Tekst1() As String
        Get
            Return _Tekst1
        End Get
        Set(ByVal value As String)
            _Tekst1 = value
        End Set
    End Property
    Private _Tekst1 As String

    Public Property Tekst2() As String
        Get
            Return _Tekst2
        End Get
        Set(ByVal value As String)
            _Tekst2 = value
        End Set
    End Property
    Private _Tekst2 As String

    Public Property Totalen() As String
        Get
            Return _Totalen
        End Get
        Set(ByVal value As String)
            _Totalen = value
        End Set
    End Property
    Private _Totalen As String
End Class

End Namespace
