Imports System.Windows.Threading

Namespace FenriRaUren

    ''' <summary>
    ''' A timer session: the time runs from the moment the window is made, Pauze stops and resumes it, and the time is
    ''' shown as a clock and in hours (two decimals) for the registration. Closing it hands the time to the day
    ''' registration and counts as closing one of the program's windows, as the day registration does.
    ''' </summary>
    Partial Public Class TimeRegistrationWindow2
        Inherits Window

        Public pub_bTimerDefaultEntiteit_is_KlantJN As Boolean
        Public pub_iTimerDefaultEntiteitMedewerker As Integer
        Public parentFormTimer As TimeRegistrationWindow = Nothing
        Public MasterParentFormTimer As UrenRegistratieWindow = Nothing

        Private ReadOnly priv_Stopwatch As New Stopwatch
        Private WithEvents priv_Klok As New DispatcherTimer With {.Interval = TimeSpan.FromSeconds(1)}

        Public Sub New()
            InitializeComponent()
            priv_Stopwatch.Start()
            priv_Klok.Start()
        End Sub

        Private Sub priv_Klok_Tick(sender As Object, e As EventArgs) Handles priv_Klok.Tick
            txtTijd.Text = priv_Stopwatch.Elapsed.ToString("hh\:mm\:ss")
            txtUren.Text = Math.Round(priv_Stopwatch.Elapsed.TotalHours, 2).ToString("0.00") & " uur"
        End Sub

        Private Sub cmdPauze_Click(sender As Object, e As RoutedEventArgs)
            If priv_Stopwatch.IsRunning Then
                priv_Stopwatch.Stop()
                cmdPauze.Content = "Verder"
            Else
                priv_Stopwatch.Start()
                cmdPauze.Content = "Pauze"
            End If
        End Sub

        ''' <summary>
        ''' The session ends by handing its time to the day registration that opened it (Nothing once that was closed),
        ''' for the entity it was given, and refreshes the hours overview that opened that registration.
        ''' </summary>
        Private Sub TimeRegistrationWindow2_Closing(sender As Object, e As ComponentModel.CancelEventArgs)
            If parentFormTimer IsNot Nothing Then parentFormTimer.NeemTimerTijdOver(Math.Round(priv_Stopwatch.Elapsed.TotalHours, 2), pub_bTimerDefaultEntiteit_is_KlantJN, pub_iTimerDefaultEntiteitMedewerker)
            If MasterParentFormTimer IsNot Nothing Then MasterParentFormTimer.VulWeekGegevens()
            priv_Klok.Stop()
            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
            If App.app_iNumberOfOpenedWindows = 0 Then
                Process.GetCurrentProcess().Kill()
            End If
        End Sub

    End Class

End Namespace
