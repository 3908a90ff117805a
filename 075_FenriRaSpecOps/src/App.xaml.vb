Imports System.Windows
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

Public Class App
    Inherits Application

    Private PMmisc As New BRANODEX.Miscelaneous()

    Private Shared sPersoneelsID As String
    Private Shared iPersoonID As Long

    Public Shared ReadOnly Property PersoneelsID As String
        Get
            Return sPersoneelsID
        End Get
    End Property

    Public Shared ReadOnly Property PersoonID As Long
        Get
            Return iPersoonID
        End Get
    End Property

    Public Sub OnApplicationStartup(sender As Object, e As StartupEventArgs)
        Dim sFormToRun As String = ""

        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()

        For i As Integer = 0 To e.Args.Length - 2
            If e.Args(i).ToLower = "-f" Then sFormToRun = e.Args(i + 1)
        Next i

        If sFormToRun = "" Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If Not DatabaseService.Current.IsSupportedByModule(ModuleID.FlameSdzaak) Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If Not ConfigService.Current.UserSettings.IsAuthenticated Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        sPersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        iPersoonID = ConfigService.Current.Credentials.PersoonId

        AuthorizationService.CreateInstance(CInt(iPersoonID))
        If Not AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Flame_SpecOps) Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If sFormToRun = "frmMain" Then
            Dim f As New SpecOpsWindow
            f.ShowDialog()
        End If
    End Sub

End Class
