' A window that opens a help page, closes itself, and on closing lowers the application-wide
' open-window count, ending the process once that count reaches zero.
Imports System.ComponentModel

Public Class PersonnelReportWindow
    Dim PMmisc As New BRANODEX.Miscelaneous


#Region "Private methods"

    Private Sub frmHelp()

        PMmisc.PM_ShowHelp("http://help.example/handleiding/personeelskaart.html")

    End Sub

#End Region


#Region "UI events"

    Private Sub frmClose()

        Me.Close()

    End Sub

    Private Sub frmReport_Closing(sender As Object, e As CancelEventArgs)

        App.app_iNumberOfOpenedWindows -= 1

        ' Kill ends the process at once without normal shutdown, so it runs only when this was the
        ' last open window.
        If App.app_iNumberOfOpenedWindows = 0 Then
            'Application shutdown seems to be delayed by the Report viewer control
            Process.GetCurrentProcess.Kill()
        End If

    End Sub

#End Region
End Class
