' Sizes the columns of the two list views in this window as fixed fractions of the window width
' whenever the window is resized. It also counts this window out of an application-wide tally of
' open windows when it closes, and ends the process once that tally reaches zero.
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Services
Imports BRANODEX.Domain
Imports PM.ViewModels
Imports System.ComponentModel
Imports SortableWPFGridView

Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits Window

    Private Sub frmBeheerDagaccorderingen_SizeChanged(sender As Object, e As SizeChangedEventArgs)

        Dim colW As Double
        Dim gv As GridView


        ' The view must be a GridView; columns 0 and 2 are not resized and keep their XAML widths.
        gv = TryCast(lvwDagStatussen.View, GridView)

        ' Each width is a share of the window width: at 1000 pixels, column 1 gets 75 and columns
        ' 3 to 7 get 96 each.
        colW = e.NewSize.Width * 0.075
        gv.Columns(1).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(3).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(4).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(5).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(6).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(7).Width = colW

        ' When the checkbox is checked, columns 8 and 9 collapse to zero width; otherwise each
        ' takes 9.6% of the width.
        If chkTab1ToonWeekendJN.IsChecked = True Then
            gv.Columns(8).Width = 0
            gv.Columns(9).Width = 0
        Else

            colW = e.NewSize.Width * 0.096
            gv.Columns(8).Width = colW
            colW = e.NewSize.Width * 0.096
            gv.Columns(9).Width = colW
        End If

        colW = e.NewSize.Width * 0.075
        gv.Columns(10).Width = colW

        ' The second list uses its own fractions, applied to the same window width.
        gv = TryCast(lvwDagen.View, GridView)

        colW = e.NewSize.Width * 0.09
        gv.Columns(1).Width = colW

        colW = e.NewSize.Width * 0.06
        gv.Columns(2).Width = colW
        colW = e.NewSize.Width * 0.06
        gv.Columns(3).Width = colW
        colW = e.NewSize.Width * 0.06
        gv.Columns(4).Width = colW

        colW = e.NewSize.Width * 0.06
        gv.Columns(5).Width = colW

        colW = e.NewSize.Width * 0.12
        gv.Columns(6).Width = colW

        colW = e.NewSize.Width * 0.12
        gv.Columns(7).Width = colW

        colW = e.NewSize.Width * 0.12
        gv.Columns(8).Width = colW

    End Sub

    Private Sub frmBeheerDagaccorderingen_Closing(sender As Object, e As CancelEventArgs)
        ' The counter is shared by all windows and is lowered once for each window that closes.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1

        If App.app_iNumberOfOpenedWindows = 0 Then
            Dim thisProcess = System.Diagnostics.Process.GetCurrentProcess()
            ' Kill ends the process at once when no counted windows remain.
            thisProcess.Kill()
        End If
    End Sub

    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.vendor.example/handleiding/uren-en-artikelregistraties-accorderen")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub

End Class
End Namespace
