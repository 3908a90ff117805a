' Shows information about the Office integration and lets the user open its data folder, an online
' manual and hyperlinks through the shell's default handlers. When the window closes, it records a
' download flag in the configuration and decrements the application-wide count of open windows.
' The process exits when that count reaches zero or when pub_bNaUpdateJN is True.
Imports System.ComponentModel
Imports System.Windows.Navigation
Imports BRANODEX.Configuration

Partial Public Class OfficeIntegrationInfo

    ' object voor de BRANODEX-Miscelaneous
    Private PMmisc As New BRANODEX.Miscelaneous
    ' variabelen: algemeen
    Public pub_sOfficeIntegrationPad As String = "" ' Locatie van OfficeIntegration setup
    ''' <summary>
    ''' Read only in the Closing handler: when True, closing this window ends the whole process even
    ''' if other windows are still open.
    ''' </summary>
    Public pub_bNaUpdateJN = False  ' Alleen gebruiken om aan te geven of een update bezig is

#Region "FORM-events"
    Private Sub frmInfoOfficeIntegration_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shows the configured path as stored; the folder click below resolves a "{RoamingUser}"
        ' placeholder, but this display does not.
        txtOIfolder.Text = ConfigService.Current.DataPath
    End Sub
#End Region

    Private Sub TextBlock_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        Try
            ' Any failure to launch the manual is silently ignored, so the cursor is still reset
            ' afterwards.
            System.Diagnostics.Process.Start("https://help.welralor.example/handleidingen/office-integration.pdf ")
        Catch ex As Exception

        End Try

        Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    ' Openen Locatie in Windows-verkenner
    Private Sub txtOIfolder_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        OpenFolderLocatieInverkenner(ConfigService.Current.DataPath)
    End Sub

    Private Sub Hyperlink_RequestNavigate(sender As Object, e As RequestNavigateEventArgs)
        ' Hands the absolute URI to the shell's default handler; setting Handled stops WPF from
        ' navigating itself.
        Diagnostics.Process.Start(New ProcessStartInfo(e.Uri.AbsoluteUri))
        e.Handled = True
    End Sub

    Private Sub OpenFolderLocatieInverkenner(sLocatie As String)
        Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        Try
            ' Any path containing the placeholder is replaced as a whole by the roaming
            ' ApplicationData folder plus a fixed subfolder, so the rest of the configured path is
            ' discarded.
            If sLocatie.Contains("{RoamingUser}") Then
                sLocatie = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\WelraLor"
            End If

            System.Diagnostics.Process.Start(sLocatie)
        Catch ex As Exception
            ' Resets the cursor before showing the error, so the message box does not appear with
            ' a wait cursor.
            Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij openen van locatie '" & sLocatie & "'!", "Melding: " & ex.Message, Me)
        End Try
        Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Close()
    End Sub

    Private Sub frmInfoOfficeIntegration_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Writes "True" under this section and key on every close, before the window count is
        ' changed.
        ConfigService.Current.SetVariable(Of String)("BRANODEX-UpdateManager", "OfficeIntegration1004", "Download", True.ToString)

        ' This counter is shared across windows. Example: if this is the last window, it goes from
        ' 1 to 0 and the process exits with code 1.
        Application.app_iNumberOfOpenedWindows -= 1

        If Application.app_iNumberOfOpenedWindows = 0 OrElse pub_bNaUpdateJN = True Then
            Environment.Exit(1)
        End If

    End Sub

End Class
