' Code-behind for the progress window tabs reached through tbCtrl indexes 1 to 5. Each tab has an
' activation checkbox: enabling it unlocks its filters, turns its labels black, selects its tab
' and starts the first load by calling the tab's year handler directly; disabling it greys the
' labels and empties the tab's DataTable or CollectionViewSource. On indexes 1 to 4, selecting a
' row calls VulTijdBalkenFromTab2and3and4 to fill the period bar, and clearing the selection calls
' CleanPeriodeBalk; the notes list does the same without checking the tab index. The notes tab
' builds its own SQL query and then walks the visual tree to colour the search hits dark red. The
' executor filter checkboxes on tabs 2 and 3 share pub_bToonUitvoerderKlanten and one config key.
Option Explicit On

Imports BRANODEX
Imports System.Data.SqlClient
Imports System.Data
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Controls

Partial Public Class ProgressWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' Both branches set _brush, so the label colouring after the If always has a brush. Disabling
    ''' clears the rows of priv_PMdtLijstWerkzaamheden, if that table exists. Enabling only unlocks
    ''' the controls and switches tbCtrl to index 1; it loads nothing, so callers must trigger the
    ''' reload themselves.
    ''' </summary>
    Private Sub EnableTabKlanten(ByVal bool As Boolean)
        Dim _brush As SolidColorBrush
        If bool = False Then
            cmbJarenKlanten.IsEnabled = False
            cmbWerkcodeCategorie.IsEnabled = False
            cmbKlanten.IsEnabled = False
            chkTab2FilterUitvoerder.IsEnabled = False
            _brush = New SolidColorBrush(System.Windows.Media.Colors.LightGray)
            If priv_PMdtLijstWerkzaamheden IsNot Nothing Then priv_PMdtLijstWerkzaamheden.Clear()
        Else
            cmbJarenKlanten.IsEnabled = True
            cmbWerkcodeCategorie.IsEnabled = True
            cmbKlanten.IsEnabled = True
            chkTab2FilterUitvoerder.IsEnabled = True
            _brush = New SolidColorBrush(System.Windows.Media.Colors.Black)
            tbCtrl.SelectedIndex = 1
        End If
        lblJaarKlanten.Foreground = _brush
        lblWerkcodeCategorie.Foreground = _brush
        lblKlantTab2.Foreground = _brush
        lblUitvoerderTab2.Foreground = _brush
    End Sub

    ''' <summary>
    ''' After enabling, the year handler is called with Nothing arguments. It ignores them and calls
    ''' GetKlanten, so the list fills straight away instead of waiting for a combo change.
    ''' </summary>
    Private Sub chkActiveerDeactiveerKlantenlijst_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkActiveerKlantenlijst.IsChecked = True Then
            EnableTabKlanten(True)
            cmbJarenKlanten_SelectionChanged(Nothing, Nothing)
        Else
            EnableTabKlanten(False)
        End If
    End Sub

    ''' <summary>
    ''' Resetting SelectedIndex to -1 means a later click on the row that was selected before still
    ''' raises SelectionChanged and redraws the period bar for it.
    ''' </summary>
    Private Sub tabVoortgangPerKlant_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        CleanPeriodeBalk()
        ExcelKnopVisibleJN()
        lvwKlantenVoortgang.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The flag is saved as the string "-1" or "0" under
    ''' PM-Voortgang/Alleforms/ToonUitvoerderKlantenJN. chkTab3FilterUitvoerder_Click writes the
    ''' same key and field, so changing either checkbox affects both tabs. The list is then rebuilt
    ''' through the year handler.
    ''' </summary>
    Private Sub chkTab2FilterUitvoerder_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkTab2FilterUitvoerder.IsChecked = True Then
            pub_bToonUitvoerderKlanten = True
            BRANODEX.Configuration.ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonUitvoerderKlantenJN", "-1")
        Else
            pub_bToonUitvoerderKlanten = False
            BRANODEX.Configuration.ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonUitvoerderKlantenJN", "0")
        End If

        cmbJarenKlanten_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Neither argument is read, so other handlers can call this with Nothing.
    ''' </summary>
    Private Sub cmbJarenKlanten_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        GetKlanten()
    End Sub

    Private Sub cmbWerkcodeCategorie_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        GetKlanten()
    End Sub

    ''' <summary>
    ''' The handler only acts while tab index 1 is shown, so selection changes during reloads on a
    ''' hidden tab leave the period bar alone. Mouse.OverrideCursor is cleared so that the window's
    ''' own wait cursor can be seen.
    ''' </summary>
    Private Sub lvwKlantenVoortgang_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)  'System.Windows.Controls.SelectionChangedEventArgs
        If tbCtrl.SelectedIndex = 1 Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing
            If lvwKlantenVoortgang.SelectedIndex <> -1 Then
                VulTijdBalkenFromTab2and3and4(lvwKlantenVoortgang)
            Else
                CleanPeriodeBalk()
            End If
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Disabling also unchecks and locks the customer filter and detaches GroupSourceVoortgang's
    ''' Source, which empties the grouped list bound to it. The Resources lookup needs that key to
    ''' hold a CollectionViewSource. Enabling selects tab index 2.
    ''' </summary>
    Private Sub EnableTabWerkzaamheden(ByVal bool As Boolean)
        Dim _brush As SolidColorBrush
        If bool = False Then
            cmbJarenWerkzaamheden.IsEnabled = False
            cmbWerkzaamheden.IsEnabled = False
            chkTab3FilterUitvoerder.IsEnabled = False
            chkTab3FilterOpKlant.IsChecked = False
            chkTab3FilterOpKlant.IsEnabled = False
            cmbKlantenfilterTab3.IsEnabled = False
            _brush = New SolidColorBrush(System.Windows.Media.Colors.LightGray)
            Dim groupSource As System.Windows.Data.CollectionViewSource = CType(Resources("GroupSourceVoortgang"), System.Windows.Data.CollectionViewSource)  'System.Windows.Data.CollectionViewSource
            If groupSource.Source IsNot Nothing Then groupSource.Source = Nothing
        Else
            cmbJarenWerkzaamheden.IsEnabled = True
            cmbWerkzaamheden.IsEnabled = True
            chkTab3FilterUitvoerder.IsEnabled = True
            chkTab3FilterOpKlant.IsEnabled = True
            _brush = New SolidColorBrush(System.Windows.Media.Colors.Black)
            tbCtrl.SelectedIndex = 2
        End If
        lblJaarwerkzaamheden.Foreground = _brush
        lblWerkzaamheidTab3.Foreground = _brush
        lblKlantTab3.Foreground = _brush
        lblUitvoerderTab3.Foreground = _brush
    End Sub

    ''' <summary>
    ''' Enabling goes through the year handler, which reads the selected year and refills
    ''' cmbWerkzaamheden.
    ''' </summary>
    Private Sub chkActiveerDeactiveerWerkzaamhedenlijst_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkActiveerWerkzaamhedenlijst.IsChecked = True Then
            EnableTabWerkzaamheden(True)
            cmbJarenWerkzaamheden_SelectionChanged(Nothing, Nothing)
        Else
            EnableTabWerkzaamheden(False)
        End If
    End Sub

    ''' <summary>
    ''' This clears the selection for the same reason as the customer tab: a later click on the same
    ''' row must raise SelectionChanged again.
    ''' </summary>
    Private Sub tabVoortgangPerWerkzaamheid_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        CleanPeriodeBalk()
        ExcelKnopVisibleJN()
        lvwWerkzaamhedenVoortgang.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' This shares the flag and config key with the tab 2 checkbox, then reloads this tab's combo
    ''' through the year handler.
    ''' </summary>
    Private Sub chkTab3FilterUitvoerder_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkTab3FilterUitvoerder.IsChecked = True Then
            pub_bToonUitvoerderKlanten = True
            BRANODEX.Configuration.ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonUitvoerderKlantenJN", "-1")
        Else
            pub_bToonUitvoerderKlanten = False
            BRANODEX.Configuration.ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonUitvoerderKlantenJN", "0")
        End If

        cmbJarenWerkzaamheden_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' This requires cmbJarenWerkzaamheden to have a ComboBoxItem selected, because its Content
    ''' text is parsed as the year; for example, "2024" becomes 2024. The executor ID stays 0 unless
    ''' the filter checkbox is checked, in which case it is App.PersoonID.
    ''' </summary>
    Private Sub cmbJarenWerkzaamheden_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        Dim _jaar As Integer = CInt(CType(cmbJarenWerkzaamheden.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString)

        '*** Filterfunctie: Toon alleen de werkzaamheden gekoppeld aan de uitvoerder ***
        Dim _uitvoerderID As Integer = 0
        If chkTab3FilterUitvoerder.IsChecked = True Then
            _uitvoerderID = App.PersoonID
        End If

        GetWerkzaamheden(cmbWerkzaamheden, _jaar, _uitvoerderID)
    End Sub

    ''' <summary>
    ''' Checking the box copies the rows currently shown in GroupSourceVoortgang into
    ''' priv_PMdtLijstKlanten_Tab3 with ToTable, so later filtering works on this copy. Setting
    ''' SelectedIndex to 0 can raise CmbKlantenfilterTab3_SelectionChanged. Unchecking rebuilds the
    ''' full list through VulKlantenDT_Tab3of4of5, using the same executor rule as the year handler.
    ''' </summary>
    Private Sub ChkTab3FilterOpKlant_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkTab3FilterOpKlant.IsChecked = True Then
            Dim groupSource As System.Windows.Data.CollectionViewSource = CType(Resources("GroupSourceVoortgang"), System.Windows.Data.CollectionViewSource)  'System.Windows.Data.CollectionViewSource
            priv_PMdtLijstKlanten_Tab3 = CType(groupSource.Source, DataView).ToTable
            cmbKlantenfilterTab3.IsEnabled = True
            cmbKlantenfilterTab3.SelectedIndex = 0
            stackKlantenZoekKeuzeTab3.IsEnabled = True
        Else
            cmbKlantenfilterTab3.IsEnabled = False
            cmbKlantenfilterTab3.SelectedIndex = -1
            Dim _filteruitvoerder As Integer = 0
            stackKlantenZoekKeuzeTab3.IsEnabled = False
            If chkTab3FilterUitvoerder.IsChecked = True Then
                _filteruitvoerder = App.PersoonID
            End If
            VulKlantenDT_Tab3of4of5(cmbJarenWerkzaamheden, cmbWerkzaamheden, lvwWerkzaamhedenVoortgang, _filteruitvoerder, "GroupSourceVoortgang", False)
        End If
    End Sub

    ''' <summary>
    ''' Each change of the customer filter rebuilds the grouped list in lvwWerkzaamhedenVoortgang
    ''' through VulKlantenLijst_Tab3of4of5.
    ''' </summary>
    Private Sub CmbKlantenfilterTab3_SelectionChanged(ByVal S As Object, ByVal e As SelectionChangedEventArgs)  'System.Windows.Controls.SelectionChangedEventArgs
        VulKlantenLijst_Tab3of4of5(lvwWerkzaamhedenVoortgang, "GroupSourceVoortgang")
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the customer list, but is guarded by tab index 2.
    ''' </summary>
    Private Sub lvwWerkzaamhedenVoortgang_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)  'System.Windows.Controls.SelectionChangedEventArgs
        If tbCtrl.SelectedIndex = 2 Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing
            If lvwWerkzaamhedenVoortgang.SelectedIndex <> -1 Then
                VulTijdBalkenFromTab2and3and4(lvwWerkzaamhedenVoortgang)
            Else
                CleanPeriodeBalk()
            End If
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Disabling detaches GroupSourceUitvoerders so its list empties. Enabling selects tab index 3
    ''' and leaves loading to the caller.
    ''' </summary>
    Private Sub EnableTabUitvoerders(ByVal bool As Boolean)
        Dim _brush As SolidColorBrush
        If bool = False Then
            cmbJarenUitvoerders.IsEnabled = False
            cmbUitvoerders.IsEnabled = False
            cmbWerkzaamhedenUitvoerders.IsEnabled = False
            _brush = New SolidColorBrush(System.Windows.Media.Colors.LightGray)
            Dim groupSource As System.Windows.Data.CollectionViewSource = CType(Resources("GroupSourceUitvoerders"), System.Windows.Data.CollectionViewSource)  'System.Windows.Data.CollectionViewSource
            If groupSource.Source IsNot Nothing Then groupSource.Source = Nothing
        Else
            cmbJarenUitvoerders.IsEnabled = True
            cmbUitvoerders.IsEnabled = True
            cmbWerkzaamhedenUitvoerders.IsEnabled = True
            _brush = New SolidColorBrush(System.Windows.Media.Colors.Black)
            tbCtrl.SelectedIndex = 3
        End If
        lblJarenUitvoerders.Foreground = _brush
        lblUitvoerders.Foreground = _brush
        lblWerkzaamheidUitvoerders.Foreground = _brush  'System.Windows.Media
    End Sub

    ''' <summary>
    ''' Enabling starts the chain: year handler, then VulUitvoerdersCombo; a later executor choice
    ''' fills the activities combo.
    ''' </summary>
    Private Sub chkActiveerDeactiveerUitvoerderslijst_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkActiveerUitvoerderslijst.IsChecked = True Then
            EnableTabUitvoerders(True)
            cmbJarenUitvoerders_SelectionChanged(Nothing, Nothing)
        Else
            EnableTabUitvoerders(False)
        End If
    End Sub

    Private Sub tabVoortgangPerUitvoerder_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        CleanPeriodeBalk()
        ExcelKnopVisibleJN()
        lvwUitvoerdersVoortgang.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The year is parsed from the selected ComboBoxItem's Content text and then passed to
    ''' VulUitvoerdersCombo.
    ''' </summary>
    Private Sub cmbJarenUitvoerders_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        Dim _jaar As Integer = CInt(CType(cmbJarenUitvoerders.SelectedItem, ComboBoxItem).Content.ToString)
        VulUitvoerdersCombo(_jaar)
    End Sub

    ''' <summary>
    ''' The ID column of the selected executor row selects whose activities are loaded for the
    ''' chosen year. If reading the row or loading throws, the exception is swallowed. An error
    ''' while reading the ID means GetWerkzaamheden is not called at all.
    ''' </summary>
    Private Sub cmbUitvoerders_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        Dim _jaar As Integer = CInt(CType(cmbJarenUitvoerders.SelectedItem, ComboBoxItem).Content.ToString)
        Dim _persoonid As Integer = 0
        Try
            _persoonid = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "ID"))
            GetWerkzaamheden(cmbWerkzaamhedenUitvoerders, _jaar, _persoonid)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This is guarded by tab index 3; otherwise it matches the other list handlers.
    ''' </summary>
    Private Sub lvwUitvoerdersVoortgang_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)  'System.Windows.Controls.SelectionChangedEventArgs
        If tbCtrl.SelectedIndex = 3 Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing
            If lvwUitvoerdersVoortgang.SelectedIndex <> -1 Then
                VulTijdBalkenFromTab2and3and4(lvwUitvoerdersVoortgang)
            Else
                CleanPeriodeBalk()
            End If
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' stackJRIB is enabled and disabled together with the year and plan date combos. Disabling
    ''' detaches GroupSourcePlandatums; enabling selects tab index 4.
    ''' </summary>
    Private Sub EnableTabPlandatums(ByVal bool As Boolean)
        Dim _brush As SolidColorBrush
        If bool = False Then
            cmbJarenPlandatums.IsEnabled = False
            stackJRIB.IsEnabled = False
            cmbPlandatums.IsEnabled = False
            _brush = New SolidColorBrush(System.Windows.Media.Colors.LightGray)
            Dim groupSource As System.Windows.Data.CollectionViewSource = CType(Resources("GroupSourcePlandatums"), System.Windows.Data.CollectionViewSource)  'System.Windows.Data.CollectionViewSource
            If groupSource.Source IsNot Nothing Then groupSource.Source = Nothing
        Else
            cmbJarenPlandatums.IsEnabled = True
            stackJRIB.IsEnabled = True
            cmbPlandatums.IsEnabled = True
            _brush = New SolidColorBrush(System.Windows.Media.Colors.Black)
            tbCtrl.SelectedIndex = 4
        End If
        lblJarenPlandatums.Foreground = _brush
        lblPlandatums.Foreground = _brush
    End Sub

    Private Sub chkActiveerDeactiveerPlandatumlijst_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkActiveerPlandatumlijst.IsChecked = True Then
            EnableTabPlandatums(True)
            cmbJarenPlandatums_SelectionChanged(Nothing, Nothing)
        Else
            EnableTabPlandatums(False)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection lets a repeated click on the same row redraw the period bar.
    ''' </summary>
    Private Sub tabVoortgangPlandatum_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        CleanPeriodeBalk()
        ExcelKnopVisibleJN()
        lvwPlandatumsVoortgang.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The old DataContext is dropped before VulPlandatumsCombo runs, so the combo does not keep
    ''' showing the previous year's dates while the new ones load.
    ''' </summary>
    Private Sub cmbJarenPlandatums_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        cmbPlandatums.DataContext = Nothing
        Dim _jaar As Integer = CInt(CType(cmbJarenPlandatums.SelectedItem, ComboBoxItem).Content.ToString)
        VulPlandatumsCombo(_jaar)
    End Sub

    ''' <summary>
    ''' The options in stackJRIB reuse the year handler, so cmbPlandatums is rebuilt each time an
    ''' option is clicked.
    ''' </summary>
    Private Sub OptJR_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        cmbJarenPlandatums_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' This is guarded by tab index 4; otherwise it matches the other list handlers.
    ''' </summary>
    Private Sub lvwPlandatumsVoortgang_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)  'System.Windows.Controls.SelectionChangedEventArgs
        If tbCtrl.SelectedIndex = 4 Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing
            If lvwPlandatumsVoortgang.SelectedIndex <> -1 Then
                VulTijdBalkenFromTab2and3and4(lvwPlandatumsVoortgang)
            Else
                CleanPeriodeBalk()
            End If
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Disabling clears the rows of priv_PMdtAantekeningen, if that table exists, and locks the
    ''' search controls. Enabling selects tab index 5.
    ''' </summary>
    Private Sub EnableTabAantekeningen(ByVal bool As Boolean)
        Dim _brush As SolidColorBrush
        If bool = False Then
            cmbJarenAantekening.IsEnabled = False
            txtZoekTekst.IsEnabled = False
            imgWerkcodeZoeken.IsEnabled = False
            _brush = New SolidColorBrush(System.Windows.Media.Colors.LightGray)
            If priv_PMdtAantekeningen IsNot Nothing Then priv_PMdtAantekeningen.Clear()
        Else
            cmbJarenAantekening.IsEnabled = True
            txtZoekTekst.IsEnabled = True
            imgWerkcodeZoeken.IsEnabled = True
            _brush = New SolidColorBrush(System.Windows.Media.Colors.Black)
            tbCtrl.SelectedIndex = 5
        End If
        lblJarenAantekeningen.Foreground = _brush
        lblZoekTekst.Foreground = _brush
    End Sub

    ''' <summary>
    ''' Enabling calls VulAantekeningenLijst directly, because this tab has no year handler chain of
    ''' its own.
    ''' </summary>
    Private Sub chkActiveerDeactiveerAantekeningenlijst_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If chkAantekeningenlijst.IsChecked = True Then
            EnableTabAantekeningen(True)
            VulAantekeningenLijst()
        Else
            EnableTabAantekeningen(False)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other tabs, this one keeps the selection. If results exist and a row is selected,
    ''' the selection handler is re-run to redraw that row's period bar; otherwise the bar is
    ''' cleared.
    ''' </summary>
    Private Sub tabVoortgangPerAantekening_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If priv_PMdtAantekeningen IsNot Nothing AndAlso lvwAantekeningenZoeken.SelectedIndex <> -1 Then
            lvwAantekeningenZoeken_SelectionChanged(Nothing, Nothing)
        Else
            CleanPeriodeBalk()
        End If
        ExcelKnopVisibleJN()    'Toon de knop: Naar Excel exporteren...
    End Sub

    ''' <summary>
    ''' This adds five years, from three years back to one year ahead; in 2024 that gives 2021,
    ''' 2022, 2023, "2024" and 2025. SelectedIndex 3 selects the current year. That item holds a
    ''' String while the others hold Integers, which works because readers parse Content.ToString.
    ''' </summary>
    Private Sub VulComboJaarAantekeningen()
        Try
            Dim _jaar As New ComboBoxItem With {.Content = DateTime.Now.Year - 3}
            cmbJarenAantekening.Items.Add(_jaar)
            _jaar = New ComboBoxItem With {.Content = DateTime.Now.Year - 2}
            cmbJarenAantekening.Items.Add(_jaar)
            _jaar = New ComboBoxItem With {.Content = DateTime.Now.Year - 1}
            cmbJarenAantekening.Items.Add(_jaar)
            _jaar = New ComboBoxItem With {.Content = DateTime.Now.Year.ToString}
            cmbJarenAantekening.Items.Add(_jaar)
            _jaar = New ComboBoxItem With {.Content = DateTime.Now.Year + 1}
            cmbJarenAantekening.Items.Add(_jaar)
            cmbJarenAantekening.SelectedIndex = 3
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbJarenAantekening_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        VulAantekeningenLijst()
    End Sub

    Private Sub cmdZoekenAantekening_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        VulAantekeningenLijst()
    End Sub

    ''' <summary>
    ''' The period bar is cleared and DoEvents lets the UI repaint before the query runs. If no year
    ''' item is selected, _jaarid is Nothing, the parse throws, and the method exits without
    ''' changing the list.
    ''' </summary>
    Private Sub VulAantekeningenLijst()
        CleanPeriodeBalk()
        PMmisc.DoEvents()

        Dim _jaarid As ComboBoxItem = CType(cmbJarenAantekening.SelectedItem, ComboBoxItem)
        Dim _jaar As Integer
        Try
            _jaar = CInt(_jaarid.Content.ToString)
        Catch ex As Exception
            Exit Sub
        End Try

        Dim _zoektekst As String = txtZoekTekst.Text.Trim  'fix 02-12-2013 Zonder Trim() kan (tot wel) dezelfde dag de Werkcode niet worden gevonden.

        Try
            Dim _SelQuery As String = ""
            ' The INNER JOINs keep only progress rows with a matching NAW record and work code.
            ' The LEFT JOINs keep rows that lack a work code group, an executor in Verantw1 or
            ' Verantw2, or a Klanten row. The two personnel joins are aliased so that both
            ' executors come back as Uitvoerder1 and Uitvoerder2.
            _SelQuery = " SELECT *, tblNAW.Zoekcode as GroupItem, tblPersoneelEigen.PersoneelsId AS Uitvoerder1, tblPersoneelEigen_1.PersoneelsId AS Uitvoerder2, tblWerkcodegroepen.Naam AS Categorie" _
                            & " FROM ((((((tblVoortgangsControle INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid)" _
                            & " INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID)" _
                            & " INNER JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode)" _
                            & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" _
                            & " LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID)" _
                            & " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID)" _
                            & " LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID WHERE (Jaar=" & _jaar & ")"
            ' When this filter is active, rows without a Klanten record also drop out, because
            ' comparing the NULL Vervallen value with 0 is not true.
            If pub_bToonInactieveKlanten = False Then _SelQuery &= " AND (Klanten.Vervallen=0)"
            ' Single quotes are doubled before being placed in the literal, so the search text
            ' it's becomes LIKE '%it''s%'. With no search text, only rows whose comment, converted
            ' to its first ten varchar characters, is neither NULL nor empty are returned.
            If _zoektekst.Length <> 0 Then
                _SelQuery &= " AND ( Commentaar LIKE '%" & _zoektekst.Replace("'", "''") & "%' )"
            Else
                'Commentaar mag niet leeg zijn
                _SelQuery &= " AND ( Convert(Varchar(10), Commentaar) Is Not Null AND Convert(Varchar(10), Commentaar)<>'' )"
            End If
            ' Results are sorted by activity and then by Zoekcode, which is also returned as
            ' GroupItem.
            _SelQuery &= " ORDER BY tblProgress.Werkzaamheid, tblNAW.Zoekcode"
            ' A new DataTable is created on every search, so the list is bound to a new object
            ' each time rather than to the previous table.
            priv_PMdtAantekeningen = New DataTable
            PMdb.GetData(_SelQuery, priv_PMdtAantekeningen)
            lvwAantekeningenZoeken.DataContext = priv_PMdtAantekeningen

            'Ga naar uitzonderlijke gevallen: De resultset is wat langer, of ivm het sorteren wordt em helemaal verderop geplaatst (bv. in A)  ----N.O.T.A 03092019----
            PMmisc.DoEvents()
            ' Highlighting runs after the DoEvents above so that the ListView has built the visual
            ' items the tree walk looks for. It is skipped for an empty search because there is
            ' nothing to mark.
            If _zoektekst.Length <> 0 Then
                FindListViewItem(lvwAantekeningenZoeken)
            End If
            ExcelKnopVisibleJN()            'Toon de knop: Naar Excel exporteren...
        Catch xError As Exception
            ' Any failure while querying or binding is shown to the user with the .NET message,
            ' and the previous DataContext stays bound.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het zoeken naar aantekeningen!" & _
                                    Environment.NewLine & Environment.NewLine & _
                                    ".NET foutmelding: " & xError.Message, xError.Message, Me)
        End Try
    End Sub

#Region "Tekst highlighten (donkerrode tekst) van de gezochte tekst in de lijst met aantekeningen"
    ''' <summary>
    ''' This walks obj's visual tree depth first. Each ListViewItem node it meets while looping over
    ''' its children is passed to HighlightText, and each child is recursed into.
    ''' </summary>
    Public Sub FindListViewItem(ByVal obj As DependencyObject)
        Dim _index As Integer = 0, _lastIndex As Integer = VisualTreeHelper.GetChildrenCount(obj) - 1
        Dim _dp As DependencyObject
        Dim _listV As ListViewItem
        Do Until _index > _lastIndex
            _listV = TryCast(obj, ListViewItem)
            If _listV IsNot Nothing Then
                HighlightText(_listV)
            End If
            _dp = VisualTreeHelper.GetChild(obj, _index)
            FindListViewItem(_dp)
            _index += 1
        Loop
    End Sub

    ''' <summary>
    ''' This recurses through children until it reaches TextBlocks. The search text is escaped and
    ''' wrapped in a capturing group, and matching ignores case. Because of the group, Regex.Split
    ''' keeps the matches in the result: with the search text bank, "Bank overleg bank" splits into
    ''' "", "Bank", " overleg ", "bank", "". An empty search text instead rebuilds the TextBlock as
    ''' plain text, removing earlier highlights. The regex field is overwritten on each call.
    ''' </summary>
    Private Sub HighlightText(ByVal itx As Object)
        If itx IsNot Nothing Then
            Dim _run As Run
            If TypeOf itx Is TextBlock Then
                regex = New Text.RegularExpressions.Regex("(" + Text.RegularExpressions.Regex.Escape(txtZoekTekst.Text.Trim) + ")", Text.RegularExpressions.RegexOptions.IgnoreCase)
                Dim _txb As TextBlock = TryCast(itx, TextBlock)
                If txtZoekTekst.Text.Trim.Length = 0 Then
                    Dim haystack As String = _txb.Text
                    _txb.Inlines.Clear()
                    _txb.Inlines.Add(haystack)
                    Exit Sub
                End If
                Dim stringParts As String() = regex.Split(_txb.Text)    'Zet de kolomtekst in een array; B.v. de woorden in een zin uit elkaar halen en in de een array (var) zetten.
                _txb.Inlines.Clear()
                For Each stringVariabele As String In stringParts
                    ' Split has already cut the text at every match, so only the captured pieces
                    ' match here and turn dark red; the text between them is added back unchanged.
                    If regex.Match(stringVariabele).Success Then    'Zoekactie in de array naar het stuk tekst dat overeenkomt met de letter/woord/tooltipDesc./Tekst enz.
                        _run = New Run(stringVariabele) With {.Foreground = Brushes.DarkRed}
                        _txb.Inlines.Add(_run)      '-> _run bevat de tekst die moet worden gehighlight. Nu is de tekst uit _txb.Inlines.Clear() vervangen door de tekst ui _run.
                    Else
                        _txb.Inlines.Add(stringVariabele)   '-> Door stringVariable terug toe te voegen, blijft de volledige tekst intact, enkel de inline met _run zelf wordt gehighghlight.
                    End If
                Next
            Else
                ' Any non-TextBlock element is treated as a container whose visual children are
                ' searched in turn.
                Dim _index As Integer = 0, _lastIndex As Integer = VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                Do Until _index > _lastIndex
                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), _index))   'Roep dit toe aan totdat TypeOf itx Is TextBlock: verplicht.
                    _index += 1
                Loop
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Focusing a note's text element inside a row selects that row. The code climbs the visual
    ''' tree to the enclosing ListViewItem, then further to its ListView, and sets SelectedItem to
    ''' the item's data. Any error, such as finding no ListViewItem ancestor, is swallowed and the
    ''' selection stays as it was.
    ''' </summary>
    Private Sub txtColAantekening_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            Dim _depobj As DependencyObject = DirectCast(sender, DependencyObject)
            While _depobj IsNot Nothing AndAlso (Not TypeOf _depobj Is ListViewItem)
                _depobj = VisualTreeHelper.GetParent(_depobj)
            End While

            ' The second climb starts from the ListViewItem that was found, not from the sender.
            Dim _listviewitm As ListViewItem = DirectCast(_depobj, ListViewItem)
            While _depobj IsNot Nothing AndAlso (Not TypeOf _depobj Is ListView)
                _depobj = VisualTreeHelper.GetParent(_depobj)
            End While
            '-- Een aantekening selecteren in de listview door op de Textbox te klikken, of te focussen je komt dan terecht in InnerPresenter. 25072019
            DirectCast(_depobj, ListView).SelectedItem = _listviewitm.Content
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other list handlers, this one has no tab index check.
    ''' tabVoortgangPerAantekening_GotFocus calls it with Nothing arguments to redraw the bar for
    ''' the row that is still selected.
    ''' </summary>
    Private Sub lvwAantekeningenZoeken_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)  'System.Windows.Controls.SelectionChangedEventArgs
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        If lvwAantekeningenZoeken.SelectedIndex <> -1 Then
            VulTijdBalkenFromTab2and3and4(lvwAantekeningenZoeken)
        Else
            CleanPeriodeBalk()
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' A double-click reuses cmdCommentaar_Click, called with Nothing arguments, for the row under
    ''' the current selection.
    ''' </summary>
    Private Sub lvwAantekeningenZoeken_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        cmdCommentaar_Click(Nothing, Nothing)
    End Sub


End Class
