' Starts the progress module. It reads the command-line switches and then checks, in order, for a
' start form, a supported database version, credentials and access rights. Any failed check shows
' a message and ends the process. It then loads the date format and opens one of three windows as
' a dialog. Unhandled exceptions are logged, shown and end the process. Shared properties hold the
' user's identity and administrator flag for the other windows. WPF value converters map number
' text or boolean text to brushes, visibility, enabled, hit-test and opacity values.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Media
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

Public Class App
    Inherits Application

    Private PMmisc As BRANODEX.Miscelaneous = New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As BRANODEX.Functies = New BRANODEX.Functies
    ''' <summary>
    ''' Created at startup and used only to read the date format.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Backing field for pub_sDatumSyntax. It is filled once during startup, before any window
    ''' opens.
    ''' </summary>
    Private Shared sDatumSyntax As String


#Region " Start "

    Public Shared Property pub_sDatumSyntax() As String
        Get
            Return sDatumSyntax
        End Get
        Set(ByVal value As String)
            sDatumSyntax = value
        End Set
    End Property
    Public Shared Property IsBeheerder As Boolean
    Public Shared Property PersoneelsID As String
    Public Shared Property PersoonID As Integer
    Public Shared Property pub_iRelatieID As Integer

    Public Sub OnApplicationStartup(sender As Object, e As StartupEventArgs)

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        ' The handler is registered before the remaining startup steps, so later exceptions that
        ' reach the app domain go through HandleException.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnCurrentDomainUnhandledException
        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()

        '-------------------------------------------------------------------
        'De opdrachtregel uitlezen
        '-------------------------------------------------------------------
        Dim sStartForm As String = ""
        Dim bParameterStartForm As Boolean = False
        If e.Args.Length > 0 Then
            ' Switches are compared in lower case, but their values keep their case. The i += 1
            ' consumes the value, so it is not read as a switch. For example, "-F frmMain -r 42"
            ' gives sStartForm "frmMain" and pub_iRelatieID 42. A switch given as the last
            ' argument indexes past the array, and a non-numeric -r value makes CInt throw.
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
        End If

        ' Only -f is required. Without -r, pub_iRelatieID keeps its default of 0.
        If bParameterStartForm = False Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            ' Environment.Exit ends the process at once with the current exit code, so none of the
            ' later steps run.
            Environment.Exit(Environment.ExitCode)
        End If

        Dim iModuleID As ModuleID = ModuleID.Voortgang
        If DatabaseService.Current.IsSupportedByModule(iModuleID) = False Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        ' This check must stay before the two lines that read PersoneelsId and PersoonId from
        ' Credentials.
        If ConfigService.Current.Credentials Is Nothing Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        PersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        PersoonID = ConfigService.Current.Credentials.PersoonId

        ' The authorization instance is built for this person before either HeeftToegang call uses
        ' AuthorizationService.Current.
        AuthorizationService.CreateInstance(PersoonID)
        Dim bToegang As Boolean = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Voortgang_100_menuitem)
        IsBeheerder = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Beheerder_voortgang)
        ' Either the menu right or the administrator right is enough to continue.
        If bToegang = False And IsBeheerder = False Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        ' The date format is read before the windows are created, so they can use
        ' pub_sDatumSyntax.
        sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdb)

        'PMMIS3075 opstarten vanuit Record is nu verplicht via param -f en -r die achterliggend aangeleverd worden.
        If sStartForm = "frmMain" Then
            Dim oWindow As New ProgressWindow
            oWindow.ShowDialog()
        ElseIf sStartForm = "frmMijnVoortgang" Then
            Dim oWindow As New ProgressWindow2
            oWindow.ShowDialog()
        ElseIf sStartForm = "frmOverzichten" Then
            Dim oWindow As New ProgressReportWindow
            oWindow.ShowDialog()
        End If
    End Sub

    Private Sub OnDispatcherUnhandledException(sender As Object, e As System.Windows.Threading.DispatcherUnhandledExceptionEventArgs)
        ' Marking the exception handled stops WPF's default handling, leaving HandleException in
        ' charge.
        e.Handled = True
        HandleException(e.Exception)
    End Sub

    Private Sub OnCurrentDomainUnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        HandleException(TryCast(e.ExceptionObject, Exception))
    End Sub

    ''' <summary>
    ''' The exception is logged before the dialog is shown, and then the process is killed. No
    ''' shutdown code runs after an unhandled error.
    ''' </summary>
    Private Sub HandleException(exception As Exception)
        LoggingService.Current.Log(exception)
        BRANODEX.CompositeControls.Show.Dialog.Error(
            "Er is een technische fout opgetreden.", exception.ToString(), Nothing)
        Process.GetCurrentProcess().Kill()
    End Sub

#End Region


End Class

#Region " Converters "
''' <summary>
''' A one-way converter that colours numbers given as text: negative values are dark red, everything
''' else is black.
''' </summary>
Public Class clsBrushConverters
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' Any binding target other than Brush gets Nothing.
        If targetType IsNot GetType(Brush) Then
            Return Nothing
        End If
        Dim sValue As String = value.ToString()
        ' A lone "-" is treated as no value and shown in black.
        If sValue = "-" Then
            Return Brushes.Black
        End If
        ' Spaces are removed only when the text has a sign. For example, "- 12" becomes "-12",
        ' which parses to -12 and gives DarkRed, while "+ 3" gives Black. Double.Parse uses the
        ' current culture, not the culture argument, and throws on text it cannot parse.
        If sValue.Contains("+") Then
            sValue = sValue.Replace(" ", "")
        End If
        If sValue.Contains("-") Then
            sValue = sValue.Replace(" ", "")
        End If
        Dim dValue As Double = Double.Parse(sValue)
        If dValue < 0 Then
            Return Brushes.DarkRed
        Else
            Return Brushes.Black
        End If
    End Function

    Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New System.NotImplementedException()
    End Function
End Class
''' <summary>
''' Maps "True" or "False" text, in any letter case, to Visible or Hidden. Hidden still takes up
''' layout space.
''' </summary>
Public Class ClsBooleanToVisibilityConverter
    Implements System.Windows.Data.IValueConverter

    Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim oVisibility As Visibility = Visibility.Visible
        ' Text that is not a boolean keeps the default of Visible.
        Try
            If Boolean.Parse(value.ToString) = True Then
                oVisibility = Visibility.Visible
            Else
                oVisibility = Visibility.Hidden
            End If
        Catch ex As Exception
            'niets
        End Try

        Return oVisibility
    End Function

    Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        ' Returns the incoming value unchanged rather than converting it back.
        Return value
    End Function
End Class
''' <summary>
''' The reverse mapping: true gives Hidden, while false or unparsable text gives Visible.
''' </summary>
Public Class ClsBooleanToVisibilityConverterInverted
    Implements System.Windows.Data.IValueConverter

    Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim oVisibility As Visibility = Visibility.Visible
        Try
            If Boolean.Parse(value.ToString) = True Then
                oVisibility = Visibility.Hidden
            Else
                oVisibility = Visibility.Visible
            End If
        Catch ex As Exception
            'niets
        End Try

        Return oVisibility
    End Function

    Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function
End Class
''' <summary>
''' Passes the parsed boolean through. Unparsable text gives False, which disables the element.
''' </summary>
Public Class ClsBooleanToEnabledConverter
    Implements System.Windows.Data.IValueConverter

    Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim bEnabled As Boolean = False
        Try
            If Boolean.Parse(value.ToString) = True Then
                bEnabled = True
            Else
                bEnabled = False
            End If
        Catch ex As Exception
            'niets
        End Try

        Return bEnabled
    End Function

    Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function
End Class
''' <summary>
''' Returns the opposite of the parsed value, so True turns hit testing off and False turns it on.
''' Unparsable text gives False.
''' </summary>
Public Class ClsBooleanToHitTestVisibleConverter
    Implements System.Windows.Data.IValueConverter

    Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim bHidden As Boolean = False
        Try
            If Boolean.Parse(value.ToString) = True Then
                bHidden = False
            Else
                bHidden = True
            End If
        Catch ex As Exception
            'niets
        End Try

        Return bHidden
    End Function

    Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function
End Class
Public Class ClsBooleanToOpacityConverter
    Implements System.Windows.Data.IValueConverter

    ''' <summary>
    ''' True gives full opacity 1. False or unparsable text gives 0.2, which dims the element.
    ''' </summary>
    Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim nOpacity As Object = 0.2
        Try
            If Boolean.Parse(value.ToString) = True Then
                nOpacity = 1
            Else
                nOpacity = 0.2
            End If
        Catch ex As Exception
            'niets
        End Try

        Return nOpacity
    End Function

    Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function
End Class
#End Region 'Converters
