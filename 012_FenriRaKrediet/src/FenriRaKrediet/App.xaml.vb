' Starts this WPF module only when the "-f" switch is given, then opens one credit window as a
' modal dialog. OnApplicationStartup runs its checks in order: a single-instance mutex, argument
' parsing, license, database compatibility, credentials and authorization. Any failed check ends
' the process. Only after all of them does it pick a window from the "-f" name. The logged-on
' identity and the "-r" relation ID are kept in shared properties so other code can read them, and
' unhandled exceptions are logged, shown and end the process.
Imports System.Diagnostics
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports BRANODEX.Configuration
Imports BRANODEX.CompositeControls
Imports System.Windows.Threading

Namespace FenriRaKrediet
Partial Public Class Application : Inherits System.Windows.Application

    ''' <summary>
    ''' Win32 imports used to restore and raise the window of an instance that is already running.
    ''' </summary>
    Private Declare Function ShowWindowAsync Lib "user32.dll" (ByVal hWnd As System.Runtime.InteropServices.HandleRef, ByVal nCmdShow As Int32) As Boolean
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private PMfuncties As New clsFuncties(-1)
    Private PMmisc As New BRANODEX.Miscelaneous
    Protected Overrides Sub OnStartup(ByVal e As System.Windows.StartupEventArgs)
        ' A class handler applies to every TextBox in the application, so focusing any text box
        ' selects its whole content. It is registered before the base call raises Startup, so it
        ' is in place before any window opens.
        EventManager.RegisterClassHandler(GetType(TextBox), TextBox.GotFocusEvent, New RoutedEventHandler(AddressOf TextBox_GotFocus))
         
        MyBase.OnStartup(e)
    End Sub
    Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim tb As TextBox = DirectCast(sender, TextBox)
        tb.SelectAll()
    End Sub
    Sub NoSelectTextBox_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim tb As TextBox = DirectCast(sender, TextBox)
        tb.Select(0, 0)
    End Sub

    Private Sub OnDispatcherUnhandledException(ByVal sender As Object, ByVal e As DispatcherUnhandledExceptionEventArgs)
        ' Marking the exception handled stops WPF's default crash path, so HandleException can log
        ' it and show the dialog first.
        e.Handled = True
        Me.HandleException(e.Exception)
    End Sub

    ' Log the unhandled exception.
    Private Sub OnCurrentDomainUnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Me.HandleException(TryCast(e.ExceptionObject, Exception))
    End Sub

    ''' <summary>
    ''' Both unhandled-exception handlers use this method. It logs the exception, shows its full
    ''' text to the user, then kills the process instead of letting it continue in an unknown state.
    ''' </summary>
    Private Sub HandleException(ByVal exception As Exception)
        LoggingService.Current.Log(exception)
        Show.Dialog.Error("Er is een technische fout opgetreden.", exception.ToString(), Nothing)
        Process.GetCurrentProcess().Kill()   ' Quit application right away!
    End Sub

    Private Shared blnBeheerder As Boolean
    ''' <summary>
    ''' Shared, so there is one value for the whole process. The authorization check in
    ''' OnApplicationStartup reads it to let a Beheerder past a missing access right.
    ''' </summary>
    Public Shared Property IsBeheerder() As Boolean
        Get
            Return blnBeheerder
        End Get
        Set(ByVal value As Boolean)
            blnBeheerder = value
        End Set
    End Property

    Private Shared sPersoneelsID As String
    ''' <summary>
    ''' Filled from the configured credentials during startup, after authentication has been
    ''' checked.
    ''' </summary>
    Public Shared Property PersoneelsID() As String
        Get
            Return sPersoneelsID
        End Get
        Set(ByVal value As String)
            sPersoneelsID = value
        End Set
    End Property

    Private Shared iPersoonID As Long
    Public Shared Property PersoonID() As Long
        Get
            Return iPersoonID
        End Get
        Set(ByVal value As Long)
            iPersoonID = value
        End Set
    End Property

    Private Shared iRenderValue As Integer
    Private Shared argRelatieID As Long
    ''' <summary>
    ''' Relation ID passed with the "-r" switch; it stays 0 when the switch is absent.
    ''' </summary>
    Public Shared Property args_iRelatieID() As Long
        Get
            Return argRelatieID
        End Get
        Set(ByVal value As Long)
            argRelatieID = value
        End Set
    End Property

    Public Sub OnApplicationStartup(ByVal sender As Object, ByVal eventArgs As StartupEventArgs)
        ' Register our global UnhandledException handler.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Me.OnCurrentDomainUnhandledException
        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()

        Dim processName = System.IO.Path.GetFileNameWithoutExtension(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim mutexWasCreated As Boolean = True
        ' The mutex is named after the executable file, so a second copy of the same program opens
        ' the same mutex. In that case mutexWasCreated comes back False.
        Dim procMutex As New System.Threading.Mutex(True, processName, mutexWasCreated)

        If (Not mutexWasCreated) Then
            ' Another instance is running. Every process with the same name that has a main window
            ' is restored and brought to the front, and then this copy exits.
            For Each proc As Process In Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Where(Function(p1) p1.MainWindowHandle <> IntPtr.Zero)
                ShowWindowAsync(New System.Runtime.InteropServices.HandleRef(Nothing, proc.MainWindowHandle), 9)
                SetForegroundWindow(proc.MainWindowHandle)
            Next
            Environment.Exit(Environment.ExitCode)
        End If

        Dim sAppName As String = ""
        Dim blnFromPMRecord As Boolean = False

        ' Each switch takes its value from the next argument, and the loop skips that value by
        ' advancing i. For example, "-f frmKrediet2011 -r 42" sets the window name and relation ID
        ' 42. A value is expected after each switch, and unknown arguments are ignored.
        If eventArgs.Args.Length > 0 Then
            For i = 0 To eventArgs.Args.Length - 1
                Select Case eventArgs.Args(i).ToLower
                    Case "-f"
                        i += 1
                        sAppName = eventArgs.Args(i)
                        blnFromPMRecord = True
                    Case "-r"
                        i += 1
                        argRelatieID = eventArgs.Args(i)
                    Case Else
                End Select
            Next i
        End If
        ' Without "-f" the module refuses to run.
        If blnFromPMRecord = False Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten BRANODEX-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        Dim lic_krediet As BRANODEX.Domain.Licentie = Nothing
        Dim licid_krediet As LicentieID = LicentieID.FlFenriRaKrediet
        ' A LicentieException ends the program after showing its message. A license that is
        ' returned but not valid also ends it, with an information message only if the license has
        ' one.
        Try
            lic_krediet = LicentieService.Current.GetLicentie(licid_krediet)
        Catch ex As LicentieException
            Show.Dialog.Information(ex.Message, Nothing)
            Environment.Exit(Environment.ExitCode)
        End Try
        If lic_krediet.IsValid = False Then
            If lic_krediet.HasInformationMessage = True Then Show.Dialog.Information(lic_krediet.InformationMessage, Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        Dim moduleid_krediet As ModuleID = ModuleID.CalnoTec
        ' The database must report support for this module ID before any user check is done.
        If DatabaseService.Current.IsSupportedByModule(moduleid_krediet) = False Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If ConfigService.Current.UserSettings.IsAuthenticated = False Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If


        PersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        PersoonID = ConfigService.Current.Credentials.PersoonId


        ' Authorization is created for the person just read from the credentials, so this call
        ' must follow those assignments.
        AuthorizationService.CreateInstance(PersoonID)
        If Not AuthorizationService.Current.HeeftToegang(16001) Then  'Module Krediet (Flame) en Beheerder
            ' Access is refused only when the right is missing and IsBeheerder is also False.
            If Not blnBeheerder Then
                PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
                Environment.Exit(Environment.ExitCode)
            End If
        End If

        ' The "-f" name picks the window. Any name not listed opens BalanceSheetNotesWindow, the
        ' same window as "frmKrediet2017". ShowDialog blocks until the window closes.
        If sAppName = "frmKrediet2009" Then
            Dim uForm As BalanceSheetNotesWindow4 = New BalanceSheetNotesWindow4
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2010" Then
            Dim uForm As AnnualReportWindow = New AnnualReportWindow
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2011" Then
            Dim uForm As CreditReportWindow4 = New CreditReportWindow4
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2012" Then
            Dim uForm As BalanceSheetNotesWindow3 = New BalanceSheetNotesWindow3
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2013" Then
            Dim uForm As CreditReportWindow3 = New CreditReportWindow3
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2014" Then
            Dim uForm As CreditReportWindow2 = New CreditReportWindow2
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2015" Then
            Dim uForm As BalanceSheetNotesWindow2 = New BalanceSheetNotesWindow2
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2016" Then
            Dim uForm As CreditReportWindow = New CreditReportWindow
            uForm.ShowDialog()
        ElseIf sAppName = "frmKrediet2017" Then
            Dim uForm As BalanceSheetNotesWindow = New BalanceSheetNotesWindow
            uForm.ShowDialog()
        Else
            Dim uForm As BalanceSheetNotesWindow = New BalanceSheetNotesWindow
            uForm.ShowDialog()
        End If
        ' Keeps the mutex reachable until the dialog has closed, so the garbage collector cannot
        ' release the name while this instance is still running.
        GC.KeepAlive(procMutex)

    End Sub
End Class
End Namespace
