Imports System.Windows
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

Public Class App
    Inherits Application

    Private PMmisc As New BRANODEX.Miscelaneous()
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private PMdb As BRANODEX.DataBase = Nothing

    Public Shared Property PersoneelsID As String
    Public Shared Property PersoonID As Integer
    Public Shared Property IsBeheerder As Boolean
    Public Shared Property IsPlanning As Boolean
    Public Shared Property IsEigenDossierAllowed As Boolean
    Public Shared Property pub_sDatumSyntax As String
    Public Shared Property app_iNumberOfOpenedWindows As Integer
    Public Shared Property bProcedureCancel As Boolean
    Public Shared Property sStartTAB As String = ""

    ' Verantwoordelijkheden, gevuld door GetVerantwoordelijkheden
    Public Shared Property sVerantwoordelijkheidAccountant As String
    Public Shared Property sVerantwoordelijkheidClientBegeleider As String
    Public Shared Property sVerantwoordelijkheidDeclarant As String
    Public Shared Property sVerantwoordelijkheidFiscaalAdviseur As String
    Public Shared Property sVerantwoordelijkheidKwaliteitsbeoordelaar As String

    Public Sub OnApplicationStartup(sender As Object, e As StartupEventArgs)
        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()

        Dim sFormToRun As String = ""
        For i As Integer = 0 To e.Args.Length - 2
            If e.Args(i).ToLower = "-f" Then sFormToRun = e.Args(i + 1)
        Next i

        If sFormToRun = "" Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten PM-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        Dim eModuleID As ModuleID = If(sFormToRun = "frmGebruikers", ModuleID.GebruikersBeheer, ModuleID.SolneTor)
        If Not DatabaseService.Current.IsSupportedByModule(eModuleID) Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If ConfigService.Current.Credentials Is Nothing Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If
        PersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        PersoonID = ConfigService.Current.Credentials.PersoonId

        ' Dezelfde rechten als waarmee ModuleService de module start.
        AuthorizationService.CreateInstance(PersoonID)
        IsBeheerder = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Beheerder)
        If Not AuthorizationService.Current.HeeftToegang(StartRecht(sFormToRun)) And Not IsBeheerder Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        Try
            IsPlanning = LicentieService.Current.GetLicentie(LicentieID.PM_Planning).IsValid
        Catch ex As LicentieException
        End Try

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        pub_sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdb)
        FunctiesLocal.GetVerantwoordelijkheden(PMdb)

        app_iNumberOfOpenedWindows = 1
        ' Starttab "3" opent de personeelskaart op het verloftabblad.
        If sFormToRun = "frmVerlof" Then sStartTAB = "3"
        Dim tVenster As Type = StartVenster(sFormToRun)
        If tVenster IsNot Nothing Then CType(Activator.CreateInstance(tVenster), Window).ShowDialog()
    End Sub

    ''' <summary>
    ''' Het venster dat een startnaam van ModuleService (-f) opent: frmVerlof is de personeelskaart op haar verloftab.
    ''' </summary>
    Public Shared Function StartVenster(sFormToRun As String) As Type
        Select Case sFormToRun
            Case "frmPersoneelsKaart", "frmVerlof" : Return GetType(PersonnelCardWindow)
            Case "frmPersoneelsLijst" : Return GetType(PersoneelsLijst)
            Case "frmToDo" : Return GetType(ImportantDatesWindow)
            Case "frmGebruikers" : Return GetType(UserAccountsWindow)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Het recht dat ModuleService voor een startnaam vraagt.
    ''' </summary>
    Public Shared Function StartRecht(sFormToRun As String) As AutorisatieObjectID
        Select Case sFormToRun
            Case "frmToDo" : Return AutorisatieObjectID.Flame_MijnTaken
            Case "frmGebruikers" : Return AutorisatieObjectID.Flame_Gebruikersbeheer
        End Select
        Return AutorisatieObjectID.Flame_Personeelskaart
    End Function

End Class
