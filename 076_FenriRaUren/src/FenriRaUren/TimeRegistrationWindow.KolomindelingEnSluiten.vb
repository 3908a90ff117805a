' Handles the menu commands that save, restore or delete the column layout of the hours list view,
' resizes its columns in proportion when the window size changes, and runs the closing sequence.
' All three layout commands pass the assembly name and the window name, so they read and write the
' same stored layout. On closing, the window first asks CheckOpNweRegelDoorgaanJN whether it may
' close, then stores the three checkbox settings. Only if closing goes ahead does it detach the
' timer session and lower the shared open-window counter, and it ends the process when that
' counter reaches zero.
Imports System.Windows
Imports System.Windows.Controls
Imports PM_WPFstyling
Imports TabControlCloseTabButton

Imports System.ComponentModel
Imports System.Windows.Input

Imports SortableWPFGridView
Imports PMservices
Imports BRANODEX.Configuration

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

    Private Sub mnuSetCustomIndex_Click(sender As Object, e As RoutedEventArgs)
        ' The wait cursor is also set as Mouse.OverrideCursor so it shows over every element while
        ' the layout is written.
        Me.Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' De huidige situatie van de kolommen wordt bewaard.
        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUren)

        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub mnuShowDefaultIndex_Click(sender As Object, e As RoutedEventArgs)
        ' Toont de oorspronkelijke kolomindeling
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUren)
    End Sub
    Private Sub mnuShowCustomizedIndex_Click(sender As Object, e As RoutedEventArgs)
        ' Toont de laatst bewaarde kolomindeling
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUren)
    End Sub

    Private Sub mnuCleanCustomizedIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)

        ' Waarschuwing geven
        Dim vraag As String = "Waarschuwing: bij verwijdering van alle kolomindelingen wordt de applicatie gesloten. U dient deze daarna weer zelf op te starten." & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u de huidige kolomindelingen wilt verwijderen?"
        ' Only a Yes answer deletes the stored layouts, passing "ID" as an extra argument, and
        ' closes this window. Any other answer leaves everything unchanged.
        Dim antwoord As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo(vraag, MessageBoxButton.YesNo, Me)

        ' Antwoord afhandelen
        If antwoord = System.Windows.Forms.DialogResult.Yes Then

            ' De huidige situatie van de kolommen wordt verwijderd.
            PMlvwCustomizeColumns.VerwijderenListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUren, "ID")

            ' Het formulier sluiten
            Close()

        End If

    End Sub

    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/record/time/handleiding-time/het-venster-dagregistratie")
    End Sub

    Private Sub frmClose()
        Close()
    End Sub

    Private Sub frmDagRegistratie_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        Dim gridView As GridView = TryCast(lvwUren.View, GridView)

        For Each column As GridViewColumn In gridView.Columns

            ' Columns are matched by header text, and headers not listed keep their current width.
            ' Example: a new width of 1000 gives IDnr 40 and Omschrijving 100. The nine listed
            ' shares add up to 0.71, so these columns fill 71% of the window width.
            Select Case column.Header.ToString
                Case "IDnr" : column.Width = (e.NewSize.Width * 0.04)
                Case "Zoekcode" : column.Width = (e.NewSize.Width * 0.07)
                Case "Klantnr" : column.Width = (e.NewSize.Width * 0.06)
                Case "Klant" : column.Width = (e.NewSize.Width * 0.07)
                Case "Entiteit" : column.Width = (e.NewSize.Width * 0.07)
                Case "Omschrijving" : column.Width = (e.NewSize.Width * 0.1)
                Case "Toelichting" : column.Width = (e.NewSize.Width * 0.1)
                Case "Afspraak" : column.Width = (e.NewSize.Width * 0.1)
                Case "Status" : column.Width = (e.NewSize.Width * 0.1)
            End Select
        Next
    End Sub

    Private Sub frmDagRegistratie_Closing(sender As Object, e As ComponentModel.CancelEventArgs)

        ' The cancel flag is only set here, so the three settings below are still saved when
        ' closing is refused.
        If CheckOpNweRegelDoorgaanJN() = False Then e.Cancel = True

        ' A setting is stored as "Ja" only when IsChecked is True. Unchecked and indeterminate
        ' (Nothing) both give "Nee".
        Dim waarde As String = "Nee"
        If Me.chkNaOpslaanNweRegel.IsChecked = True Then waarde = "Ja"
        ConfigService.Current.SetVariable("BRANODEX-Record", "frmDagRegistratie", "NaOpslaanNieuweRegel", waarde)

        waarde = "Nee"
        If Me.chkStandaardBoekjaarJN.IsChecked = True Then waarde = "Ja"
        ConfigService.Current.SetVariable("BRANODEX-Record", "frmDagRegistratie", "StandaardBoekjaar", waarde)

        waarde = "Nee"
        If Me.chkAutomatischAfspraakKoppelenJN.IsChecked = True Then waarde = "Ja"
        ConfigService.Current.SetVariable("BRANODEX-Record", "frmDagRegistratie", "AutomatischAfspraakKoppelen", waarde)

        ' Het venster blijft open, dus het aantal geopende vensters blijft gelijk
        If e.Cancel Then Exit Sub

        ' Clears the timer session's link back to this window once closing is certain.
        If Not frmTimerSession Is Nothing Then
            If Not frmTimerSession.parentFormTimer Is Nothing Then
                frmTimerSession.parentFormTimer = Nothing
            End If
        End If

        ' Example: a counter of 1 drops to 0, so the current process is killed at once instead of
        ' shutting down normally.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            Dim Proces As Process = Process.GetCurrentProcess()
            Proces.Kill()
        End If
    End Sub

End Class
End Namespace
