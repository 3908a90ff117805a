' Lets the user pick which relations a report covers, either one customer group or a from/to
' range, and which report to run from a tree. Switching between the group and range options turns
' the matching combos on or off. Changing the checkboxes or the range combos rebuilds the SQL
' WHERE fragments through Vul_SQL_WHERE_statements and Vul_SQL_WHERE_RelatieReeks_Statement.
' Double-clicking a tree item runs MaakRapport under a wait cursor. Selecting another item clears
' the previous output. Whether the range uses the search code or the customer number is read from
' the config service in range mode and written back when the window closes.
Imports System.Windows
Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

    Friend WithEvents frmRelatieReports As RelatieReportWindow

    ''' <summary>
    ''' Group mode preselects the first group and clears and disables both range combos, so no stale
    ''' range stays selected.
    ''' </summary>
    Private Sub optKlantenGroep_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If optKlantenGroep.IsChecked Then
            cmbKlantenGroep.IsEnabled = True
            cmbKlantenGroep.SelectedIndex = 0

            chkZoekcode.IsEnabled = False
            chkKlantNr.IsEnabled = False
            cmbKlantVan.SelectedIndex = -1
            cmbKlantVan.IsEnabled = False
            cmbKlantTot.SelectedIndex = -1
            cmbKlantTot.IsEnabled = False
        End If
    End Sub


    Private Sub optKlantReeks_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If optKlantReeks.IsChecked Then
            If chkKlanten.IsChecked Then
                ' The setting defaults to "Zoekcode" when it is absent; frmRelatieReports_Closing
                ' writes it, so the last choice comes back here.
                If BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString = "Zoekcode" Then
                    chkZoekcode.IsChecked = True
                Else
                    chkKlantNr.IsChecked = True
                End If
            End If
            cmbKlantenGroep.SelectedIndex = -1
            cmbKlantenGroep.IsEnabled = False

            cmbKlantVan.IsEnabled = True
            cmbKlantTot.IsEnabled = True

            ' Without chkKlanten only the search-code checkbox stays usable.
            If chkKlanten.IsChecked Then
                chkZoekcode.IsEnabled = True
                chkKlantNr.IsEnabled = True
            Else
                chkZoekcode.IsEnabled = True
                chkKlantNr.IsEnabled = False
            End If

            ' The WHERE fragments are rebuilt only after the mode and checkbox state are settled,
            ' so they match range mode.
            Vul_SQL_WHERE_statements()
        End If
    End Sub

    Private Sub chkZoekcode_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' The wait cursor is set on the window and globally through Mouse.OverrideCursor, then
        ' reset once the rebuild returns.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Vul_SQL_WHERE_statements()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


    Private Sub chkKlantNr_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Vul_SQL_WHERE_statements()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


    Private Sub cmbKlantVan_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        ' When the "to" combo has no ZoekWaarde yet, it takes the "from" value, so picking only a
        ' start gives a one-item range (from X also sets to X).
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantTot), "ZoekWaarde") = "" Then
            cmbKlantTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantVan), "ZoekWaarde")
        End If
        Vul_SQL_WHERE_RelatieReeks_Statement()
    End Sub


    Private Sub cmbKlantTot_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        Vul_SQL_WHERE_RelatieReeks_Statement()
    End Sub


    ''' <summary>
    ''' Right-clicking selects and focuses the item under the pointer, so a later double click or
    ''' chkCPsDefault acts on it; any exception, such as a click outside an item, is swallowed.
    ''' </summary>
    Private Sub tvRapporten_MouseRightButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        Try
            Dim mousePosition As Point = e.GetPosition(tvRapporten)
            Dim treeViewItemObject As TreeViewItem = New TreeViewItem()
            Dim treeViewItemTarget As TreeViewItem = PMfuncties.GetTreeViewItem(tvRapporten, mousePosition)
            treeViewItemTarget.IsSelected = True
            treeViewItemTarget.Focus()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any change of report clears the viewer, empties pub_SQLreportQuery and disables the output
    ''' buttons until a report is made again.
    ''' </summary>
    Private Sub tvRapporten_SelectedItemChanged(ByVal sender As Object, ByVal e As RoutedPropertyChangedEventArgs(Of Object))
        wfReportViewer.Clear()
        pub_SQLreportQuery = ""
        cmdRapportNaarWindow.IsEnabled = False
        cmdRapportNaarMailMerge.IsEnabled = False
        cmdRapportNaarExcel.IsEnabled = False
    End Sub

    Private Sub tvRapporten_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        Try
            Dim selectedItem As TreeViewItem = tvRapporten.SelectedItem
            pub_sTag = selectedItem.Tag.ToString
            ' A tag of "0" marks tree items that have no report, and these are skipped.
            If pub_sTag <> "0" OrElse pub_sTag = "" Then
                Me.Cursor = Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor

                Try
                    ' Errors from MaakRapport are shown with their .NET message, and Finally
                    ' restores the cursor either way.
                    MaakRapport()
                Catch rapportEx As Exception
                    PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het rapport!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & rapportEx.Message, rapportEx.Message, Nothing)
                Finally
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkCPsDefault_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Reruns the selected report; the double-click handler ignores both arguments, so passing
        ' Nothing is enough.
        tvRapporten_MouseDoubleClick(Nothing, Nothing)
    End Sub
#Region "Form Events"
    Private Sub frmRelatieReports_Closing(sender As Object, e As CancelEventArgs)
        ' Stores "KlantNr" only when that checkbox is checked and "Zoekcode" otherwise, under the
        ' same key that optKlantReeks_Click reads.
        Dim opgeslagenZoekcodeOfKlantNr As String = "Zoekcode"
        If chkKlantNr.IsChecked Then
            opgeslagenZoekcodeOfKlantNr = "KlantNr"
        End If
        BRANODEX.Configuration.ConfigService.Current.SetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", opgeslagenZoekcodeOfKlantNr)
    End Sub
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/pm-record/handleiding/relaties/etiketten-printen")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub
#End Region 'Form Events
End Class
