Imports System.Windows
Imports BRANODEX.Services
Imports BRANODEX.Domain
Imports BRANODEX.CompositeControls.Show
Imports BRANODEX.Configuration

''' <summary>
''' The start of the program, as the host starts it: "-f frmOmzetbelasting [-r relatieID]". It checks the licence, the
''' database version, the signed-in user and the user's rights, then opens the VAT return window.
''' </summary>
Partial Class Application
    Inherits System.Windows.Application

    Private PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>The signed-in user's person and staff ids, read by the windows for "sent by" and report parameters.</summary>
    Public Shared Property PersoonID As Long
    Public Shared Property PersoneelsID As String
    ''' <summary>The relation passed with -r; 0 makes the window ask for one with the relation picker.</summary>
    Public Shared Property args_iRelatieID As Long

    Public Sub OnApplicationStartup(ByVal sender As Object, ByVal e As StartupEventArgs)
        ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors()

        Dim sArguments As String = ""
        Dim bArgumentsFound As Boolean = False
        For i = 0 To e.Args.Length - 1
            Select Case e.Args(i).ToLower
                Case "-f"
                    i += 1
                    sArguments = e.Args(i)
                    bArgumentsFound = True
                Case "-r"
                    i += 1
                    args_iRelatieID = CLng(e.Args(i))
            End Select
        Next i
        If bArgumentsFound = False Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten BRANODEX-Record om op te starten. Dit is niet toegestaan!", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        Dim moduleLicentie As Licentie = Nothing
        Try
            moduleLicentie = LicentieService.Current.GetLicentie(LicentieID.PM_Report_XBRLBtw)
        Catch ex As LicentieException
            Dialog.Information(ex.Message, Nothing)
            Environment.Exit(Environment.ExitCode)
        End Try
        If Not moduleLicentie.IsValid Then
            If moduleLicentie.HasInformationMessage Then Dialog.Information(moduleLicentie.InformationMessage, Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If Not DatabaseService.Current.IsSupportedByModule(ModuleID.FlameOmzetbelasting) Then
            PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        If Not ConfigService.Current.UserSettings.IsAuthenticated Then
            PMmisc.msgBoxError("De module kan niet worden gestart. Er is iets mis met uw basisinstellingen (Credentials)! Raadpleeg uw beheerder.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If
        PersoneelsID = ConfigService.Current.Credentials.PersoneelsId
        PersoonID = ConfigService.Current.Credentials.PersoonId

        AuthorizationService.CreateInstance(CInt(PersoonID))
        If Not AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Flame_XBRLOmzetbelasting) Then
            PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.", Nothing)
            Environment.Exit(Environment.ExitCode)
        End If

        ' ShowDialog blocks, so the start ends when the window closes.
        If sArguments = "frmOmzetbelasting" Then
            Dim frmOmzetbelasting As New VatReturnWindow
            frmOmzetbelasting.ShowDialog()
        End If
    End Sub

End Class
