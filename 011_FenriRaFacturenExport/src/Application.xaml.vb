' Acts as the module's startup gatekeeper. It registers a process-wide crash handler and allows
' only one running copy; a second launch brings the existing window forward instead. It then
' requires a "-f" argument and checks the module licence, database compatibility, user credentials
' and authorization. If every check passes, it opens the invoice export window when the argument
' is "frmExport". Each failed check shows a message and ends the process with Environment.Exit, so
' every later step can assume the earlier ones passed. The shared fields record the logged-in
' identity and the admin flag for other code, such as the report's UserID parameter.
Imports System.Threading
Imports System.Windows
Imports BRANODEX.Services
Imports BRANODEX.Domain
Imports BRANODEX.CompositeControls.Show
Imports BRANODEX.Configuration
Imports System.Reflection
Imports System.Windows.Threading
Imports System.Runtime.InteropServices

Partial Class Application
    Inherits System.Windows.Application

    ''' <summary>
    ''' Used only on the second-instance path, to bring the already running copy's main window back
    ''' into view.
    ''' </summary>
    Private Declare Function ShowWindowAsync Lib "user32.dll" (ByVal hWnd As HandleRef, ByVal nCmdShow As Integer) As Boolean
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Filled once during startup and read elsewhere through the shared properties below, so a
    ''' later write changes what all readers see.
    ''' </summary>
    Private Shared blnBeheerder As Boolean
    Private Shared sPersoneelsID As String
    Private Shared iPersoonID As Long
    Private Shared iRenderValue As Integer


    Public Shared Property IsBeheerder() As Boolean
        Get
            Return blnBeheerder
        End Get

        Set(ByVal Value As Boolean)
            blnBeheerder = Value
        End Set
    End Property

    Public Shared Property PersoneelsID() As String
        Get
            Return sPersoneelsID
        End Get

        Set(ByVal Value As String)
            sPersoneelsID = Value
        End Set
    End Property

    Public Shared Property PersoonID() As Long
        Get
            Return iPersoonID
        End Get

        Set(ByVal Value As Long)
            iPersoonID = Value
        End Set
    End Property

    Public Sub OnApplicationStartup(ByVal sender As Object, ByVal e As StartupEventArgs)
        ' Registered before any check that can throw, so a failure during startup is still logged
        ' and shown.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnCurrentDomainUnhandledException
        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()
        ' The mutex name comes from the executable's file name, so two copies of the same exe
        ' collide: "...\FenriRaFacturenExport.exe" gives "FenriRaFacturenExport".
        Dim sApplicationName As String = System.IO.Path.GetFileNameWithoutExtension(Assembly.GetExecutingAssembly.Location)

        ' Alleen een instantie toestaan!
        Dim allowOnlyOneInstance As Boolean = True
        ' The constructor overwrites allowOnlyOneInstance with createdNew, which is False when
        ' another process already created a mutex with this name.
        Dim singleInstanceMutex As New Mutex(True, sApplicationName, allowOnlyOneInstance)

        If Not allowOnlyOneInstance Then
            Dim p As Process
            ' Restores and focuses every process with the same name that owns a main window, then
            ' this copy exits.
            For Each p In Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Where(Function(p1) p1.MainWindowHandle <> IntPtr.Zero)
                ShowWindowAsync(New HandleRef(Nothing, p.MainWindowHandle), 9)
                SetForegroundWindow(p.MainWindowHandle)
            Next
            ' Environment.Exit ends the whole process at once, so nothing after it runs.
            Environment.[Exit](Environment.ExitCode)
        End If

        ' Controle of de applicatie is opgestart met argumenten!!!
        Dim sArguments As String = ""
        Dim bArgumentsFound As Boolean = False
        If e.Args.Length > 0 Then
            ' Only "-f" is recognized, and it consumes the next argument as the action: "-f
            ' frmExport" gives sArguments = "frmExport". Any other arguments are skipped, and a
            ' repeated "-f" keeps the last value.
            For i = 0 To e.Args.Length - 1
                ' Argument inlezen
                Select Case e.Args(i).ToLower
                    Case "-f"
                        i = i + 1
                        sArguments = e.Args(i)
                        bArgumentsFound = True ' Gevonden!!!
                End Select
            Next i
        End If
        If bArgumentsFound = False Then
            ' Toon een melding!
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.[Exit](Environment.ExitCode)
        End If

        ' Controle licentie module!
        Dim moduleLicentie As Licentie = Nothing

        Const moduleLicentieId As LicentieID = LicentieID.FacturenExport

        Try
            ' Only a LicentieException is caught here; other exceptions reach the
            ' unhandled-exception handlers.
            moduleLicentie = LicentieService.Current.GetLicentie(moduleLicentieId)
        Catch ex As LicentieException
            Dialog.Information(ex.Message, Nothing)
            Environment.[Exit](Environment.ExitCode)
        End Try

        ' An invalid licence always exits, but a message is shown only if the licence supplies
        ' one.
        If Not moduleLicentie.IsValid Then
            If moduleLicentie.HasInformationMessage Then
                Dialog.Information(moduleLicentie.InformationMessage, Nothing)
            End If
            Environment.[Exit](Environment.ExitCode)
        End If

        If Not DatabaseService.Current.IsSupportedByModule(ModuleID.FacturenExport) Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.[Exit](Environment.ExitCode)
        End If

        ' Bepaal of gebruiker aan de basisinstellingen voldoet...
        If Not ConfigService.Current.UserSettings.IsAuthenticated Then
            PMmisc.msgBoxError(
                "De module kan niet worden gestart. " &
                "Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.[Exit](Environment.ExitCode)
        End If

        ' The identity must be copied before authorization, because AuthorizationService is
        ' created from PersoonID; CInt throws an OverflowException for a Long outside the Integer
        ' range.
        sPersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        iPersoonID = ConfigService.Current.Credentials.PersoonId

        ' Vraag autorisatie op!
        AuthorizationService.CreateInstance(CInt(iPersoonID))

        ' Via de module op beheerder checken (modulecode 8001 voor Facturatie exporteren).
        blnBeheerder = AuthorizationService.Current.HeeftToegang(CType(8001, AutorisatieObjectID))

        'Controleer op Beheerderstoegang
        If Not blnBeheerder And Not blnBeheerder Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.[Exit](Environment.ExitCode)
        End If

        ' Wat moet de module doen?
        If sArguments = "frmExport" Then
            ' De rechtstreekse aanroep van het analyse formulier...
            Dim frmFacturen As New InvoiceExportWindow
            ' ShowDialog blocks until the window closes; any other action value opens nothing and
            ' startup simply ends.
            frmFacturen.ShowDialog()
        End If
        ' Keeps the mutex reachable until this point, so it is not collected while the export
        ' window is open and the name stays held.
        GC.KeepAlive(singleInstanceMutex)
    End Sub

    Private Sub OnDispatcherUnhandledException(ByVal sender As Object, ByVal e As DispatcherUnhandledExceptionEventArgs)
        ' Marking the exception handled stops the dispatcher from rethrowing it before
        ' HandleException reports it.
        e.Handled = True
        HandleException(e.Exception)
    End Sub

    Private Sub OnCurrentDomainUnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        HandleException(TryCast(e.ExceptionObject, Exception))
    End Sub

    Private Sub HandleException(ByVal exception As Exception)
        LoggingService.Current.Log(exception)
        Dialog.Error("Er is een technische fout opgetreden.", exception.ToString, Nothing)
        ' Kill ends the process without a normal shutdown, so no exit or cleanup handlers run
        ' after the error dialog closes.
        Process.GetCurrentProcess.Kill()
    End Sub

End Class
