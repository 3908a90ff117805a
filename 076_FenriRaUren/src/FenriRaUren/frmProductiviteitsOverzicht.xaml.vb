' Window-level handlers: show the help page, close the window, and on closing decrement App's
' shared count of open windows.
Imports FenriRaUren

Namespace FenriRaUren
Partial Public Class ProductiviteitsOverzichtForm

#Region "XAML Events"
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/time/handleiding-time/registratieoverzichten/productiviteitoverzicht")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub


    Private Sub frmProductiviteitsOverzicht_Closing(sender As Object, e As ComponentModel.CancelEventArgs)
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
        ' Reaching zero means no counted window remains, so the current process is killed
        ' outright.
        If App.app_iNumberOfOpenedWindows = 0 Then
            Process.GetCurrentProcess.Kill()
        End If
    End Sub


#End Region

End Class
End Namespace
