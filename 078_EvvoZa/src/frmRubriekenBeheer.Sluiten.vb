' Handles this window's closing by closing the linked frmBB window if it is still loaded and
' restoring both parent windows to full opacity and a taskbar entry. It then lowers the app-wide
' open-window count and ends the process once that count reaches zero.
Imports System.ComponentModel

Partial Public Class RubriekenBeheerWindow
    Inherits System.Windows.Window

    Private Sub frmRubriekenBeheer_Closing(sender As Object, eventArgs As CancelEventArgs)
        'wat na het afsluiten van dit window moet gebeuren
        'gekoppeld windows afsluiten
        '----------------------------
        Try
            ' Each step has its own Try with an empty Catch, so a failure here still lets the
            ' parents be restored and the count lowered.
            If Not frmBB Is Nothing Then
                If frmBB.IsLoaded = True Then
                    frmBB.Close()
                End If
            End If
        Catch
        End Try

        'parent windows weer tonen
        '----------------------------------------------------------------------------
        Try
            If Not parentFormAuditPlan Is Nothing Then
                If parentFormAuditPlan.IsLoaded = True Then
                    parentFormAuditPlan.ShowInTaskbar = True
                    parentFormAuditPlan.Opacity = 1
                End If
            End If
        Catch
        End Try

        Try
            If Not parentFormSelecties Is Nothing Then
                If parentFormSelecties.IsLoaded = True Then
                    parentFormSelecties.ShowInTaskbar = True
                    parentFormSelecties.Opacity = 1
                End If
            End If
        Catch
        End Try

        '# openstaande windows verminderen met 1
        '#######################################
        App.app_iNumberOfOpenedWindows -= 1
        ' Kill ends the process at once, skipping the normal application shutdown.
        If App.app_iNumberOfOpenedWindows = 0 Then
            System.Diagnostics.Process.GetCurrentProcess.Kill()
        End If
    End Sub
End Class
