' Drives a window for picking invoices and exporting them. On the first tab the user filters
' invoices with combo boxes that are filled per entity from the database, marks rows through the
' ExportJN column of PMdtFacturen, and then confirms the selection, which collects the export data
' and binds it to the second tab. The flags blnExport (a confirmed selection is waiting for
' export) and blnExportDone (the export has finished) decide what a new search must discard first.
' Several methods detach SelectionChanged handlers while they rebind sources or reset selections,
' so that the handlers do not fire in the middle of a rebuild.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports BRANODEX

Partial Public Class InvoiceExportWindow
    Inherits Window

#Region "Variabelen"
    ''' <summary>
    ''' Invoice rows for the first tab. Marking reads and writes the ExportJN column, and the
    ''' Geexporteerd column tells whether an invoice was exported before.
    ''' </summary>
    Private PMdtFacturen As DataTable
    Private PMdtBTWCodes As DataTable
    ''' <summary>
    ''' Grouped working tables. Each search or completed export clears them by setting them to
    ''' Nothing.
    ''' </summary>
    Private PMdtGroupedByOmzetGrootboekEnBTWCode As DataTable
    Private PMdtGroupedByOmzetGrootboek As DataTable
    Private PMdtGroupedByBTWGrootboek As DataTable
    ''' <summary>
    ''' View behind the invoice list. It is unbound in OpschonenDataTablesEnListViews.
    ''' </summary>
    Private viewTab1LijstFacturen As CollectionViewSource
    ''' <summary>
    ''' View behind the export list. Its Source is set to PMdtExport once a confirmed selection has
    ''' been collected.
    ''' </summary>
    Private viewTab2Export As CollectionViewSource
#End Region

#Region "Form controls"
    Private Sub lvwTab1FacturenLijst_ContextMenuOpening(ByVal sender As System.Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        Dim CM As ContextMenu
        Dim Item1, Item2 As MenuItem
        ' Items(0) is switched on or off from the selected row's group value, and Items(2) from
        ' the row's export state.
        CM = FindResource("ListViewContextMenu")
        Item1 = CM.Items(0)
        Item2 = CM.Items(2)

        ' With an empty list, setting Handled stops the menu from opening at all.
        If lvwTab1FacturenLijst.Items.Count = 0 Then
            e.Handled = True
            Exit Sub
        End If

        Try
            Dim sGroup = ""
            ' The column read depends on the check boxes. With customer grouping and customer
            ' numbers both on, VariabelItem1 is read; with grouping on but numbers off, GroupItem
            ' is read; without grouping, VariabelItem1 is read.
            If chkTab1Klant.IsChecked Then
                If chkKlantNr.IsChecked Then
                    sGroup = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "VariabelItem1").ToString
                Else
                    sGroup = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "GroupItem").ToString
                End If
            Else
                sGroup = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "VariabelItem1").ToString
            End If
            If sGroup = "" Then
                Item1.IsEnabled = False
            Else
                Item1.IsEnabled = True
            End If
        Catch ex As Exception
            ' Reached when no row is selected or the value cannot be read. The item is then
            ' disabled and not left in its previous state.
            Item1.IsEnabled = False
        End Try

        Try
            ' While a confirmed selection waits for export, Item2 stays disabled. Otherwise it is
            ' enabled only when the selected row's Geexporteerd value is true.
            If blnExport Then
                Item2.IsEnabled = False
            Else
                If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "Geexporteerd") Then
                    Item2.IsEnabled = True
                Else
                    Item2.IsEnabled = False
                End If
            End If
        Catch ex As Exception
            Item2.IsEnabled = False
        End Try
    End Sub
    Private Sub lvwTab1FacturenLijst_MouseMove(sender As Object, e As System.Windows.Input.MouseEventArgs)
        ' Three cases. With rows and selection info, the info is shown as the tooltip. With rows
        ' but no info, there is no tooltip. With no rows, the tooltip reads "Geen resultaten".
        If sTab1SelectieInfo <> "" And lvwTab1FacturenLijst.Items.Count <> 0 Then
            lvwTab1FacturenLijst.ToolTip = sTab1SelectieInfo
        Else
            If lvwTab1FacturenLijst.Items.Count <> 0 Then
                lvwTab1FacturenLijst.ToolTip = Nothing
            Else
                lvwTab1FacturenLijst.ToolTip = "Geen resultaten"
            End If
        End If
    End Sub
    Private Sub tabSelecteren_GotFocus(sender As Object, e As RoutedEventArgs)
        ' Shows the wait cursor only while pending UI work is pumped, then restores the normal
        ' cursor.
        PMmisc.SetCursor(Me, True)
        PMmisc.DoEvents()
        PMmisc.SetCursor(Me, False)
    End Sub
    Private Sub lvwTab1FacturenLijst_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub
    Private Sub cmdTab1Zoeken_Click(sender As Object, e As RoutedEventArgs)
        ' A failed input check returns before any export state is touched.
        If InvoerCheck() = False Then
            Exit Sub
        End If

        ' A confirmed but unexported selection is only discarded when the user answers Yes. Any
        ' other answer keeps it and skips the search.
        If blnExport Then
            If PMmisc.Question("U heeft in deze sessie de exportfactuur selectie reeds gefiatteerd, terwijl u nog niet heeft geëxporteerd." & Environment.NewLine & Environment.NewLine & "Met deze actie wordt de huidige selectie van exportfacturen ongedaan gemaakt." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?", MessageBoxButton.YesNo, Me) <> MessageBoxResult.Yes Then
                Exit Sub
            End If
            blnExport = False
            SealenExportFacturen()

        ElseIf blnExportDone Then
            ' After a finished export, all tables and views are cleared and both flags are reset,
            ' so the new search starts from empty state.
            OpschonenDataTablesEnListViews()
            blnExport = False : blnExportDone = False
            SealenExportFacturen()
        End If

        ' The wait cursor is kept around the filter run, which repopulates the list.
        PMmisc.SetCursor(Me, True)
        FilterUitvoeren()
        PMmisc.SetCursor(Me, False)
    End Sub
    Private Sub chkTab1Export_Click(sender As Object, e As RoutedEventArgs)
        Dim blnVerzoek As Boolean = False
        Try
            ' Reads the row that chkTab1Export_GotFocus selected, which is the row holding the
            ' clicked check box. If reading fails, blnVerzoek stays False.
            blnVerzoek = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab1FacturenLijst), "ExportJN").ToString
        Catch ex As Exception
        End Try
        ' The warning about re-marking already exported invoices appears once per window session,
        ' because blnExportWarning is never reset here.
        If blnExportWarning = False And blnVerzoek Then
            Dim sMsg = "Let op! U staat op het punt om één of meerdere eerder geëxporteerde facturen opnieuw te markeren voor export." & Environment.NewLine & Environment.NewLine & "De eerder opgeslagen batchinformatie zal derhalve worden overschreven met nieuwe batchinformatie, nadat u deze export heeft afgerond." & Environment.NewLine & Environment.NewLine & "Deze melding zal deze sessie niet meer worden getoond."
            PMmisc.Information(sMsg, Me)
            blnExportWarning = True
        End If
        ' Totals are recalculated after every toggle, whether or not the warning was shown.
        Tab1BerekenTotalen()
    End Sub
    Private Sub chkTab1Export_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            ' Walks up the visual tree from the check box to its ListViewItem, and from there
            ' further up to the owning ListView.
            Dim depObj As DependencyObject = sender
            Do While depObj IsNot Nothing
                If TypeOf depObj Is ListViewItem Then
                    Exit Do
                End If
                depObj = System.Windows.Media.VisualTreeHelper.GetParent(depObj)
            Loop
            ' If no ListViewItem is found, depObj ends as Nothing. The later member access then
            ' throws, the exception is caught, and the selection stays unchanged.
            Dim lvi As ListViewItem = depObj
            Do While depObj IsNot Nothing
                If TypeOf depObj Is ListView Then
                    Exit Do
                End If
                depObj = System.Windows.Media.VisualTreeHelper.GetParent(depObj)
            Loop
            Dim lv As ListView = depObj
            ' Selecting the row here lets the Click handler read the row of the check box that was
            ' clicked, not the previously selected row.
            lv.SelectedItem = lvi.Content
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdCleanDatum_Click(sender As Object, e As RoutedEventArgs)
        dpDatumVan.SelectedDate = Nothing
        dpDatumTot.SelectedDate = Nothing
    End Sub
    Private Sub cmdFiatterenExport_Click(sender As Object, e As RoutedEventArgs)
        Dim iAantalGemarkeerd As Long = 0
        If lvwTab1FacturenLijst.HasItems = False Then
            PMmisc.Information("Er staan geen facturen in de lijst." & Environment.NewLine & Environment.NewLine & "Maak eerst een selectie via de knop 'Zoeken en tonen'.", Me)
            Exit Sub
        Else
            'Export selectie
            PMmisc.SetCursor(Me, True)
            ' Counts the rows marked for export. For example, 3 rows with ExportJN=1 out of 10
            ' gives 3.
            For Each R As DataRow In PMdtFacturen.Select("ExportJN=1")
                iAantalGemarkeerd += 1
            Next
            PMmisc.SetCursor(Me, False)
            ' A count of zero stops with a message. A count above 500 also stops, so 501 marked
            ' rows are refused, while exactly 500 continue to the confirmation.
            If iAantalGemarkeerd = 0 Then
                PMmisc.Information("Er zijn geen facturen gemarkeerd voor export." & Environment.NewLine & Environment.NewLine & "Geef eerst aan welke facturen u wenst te exporteren.", Me)
                Exit Sub
            ElseIf iAantalGemarkeerd > 500 Then
                PMmisc.Information("Wegens de zwaarte van dit proces hanteert de applicatie een limiet van 500 facturen." & Environment.NewLine & Environment.NewLine & "Indien u meer dan dit aantal wilt exporteren, voer de procedure dan in 2 of meer stappen uit. Pas uw selectie aan svp.", Me)
                Exit Sub
            End If
            If PMmisc.Question("U staat op het punt om de voor export gemarkeerde facturen (" & iAantalGemarkeerd.ToString & ") definitief te maken. Hierna kunt u geen wijzigingen meer aanbrengen." & Environment.NewLine & Environment.NewLine & "Wilt u toch nog wijzigingen aanbrengen in uw selectie, dan zult u opnieuw een selectie moeten maken via de knop 'Zoeken en tonen'." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?", MessageBoxButton.YesNo, Me) <> MessageBoxResult.Yes Then
                Exit Sub
            End If
            PMmisc.SetCursor(Me, True)
            ' Set before data is collected, so the selection counts as confirmed even when
            ' DataCollectionForExport returns False.
            blnExport = True

            ' The progress window is shown and events are pumped so that it is painted before the
            ' long collection starts.
            Dim frmMsg As New frmMsgBox
            frmMsg.txtMsg.Text = "Verzamelen van data..."
            frmMsg.txtProcedureInfo.Text = "De applicatie haalt alle data op die nodig is voor de export. Een ogenblik geduld s.v.p."
            frmMsg.Show()
            PMmisc.DoEvents()

            SealenExportFacturen()
            If DataCollectionForExport() Then
                ' The handler is detached while the source changes, so rebinding does not raise
                ' lvwTab2Export_SelectionChanged.
                RemoveHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
                viewTab2Export.Source = PMdtExport
                AddHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged

                PMmisc.DoEvents()
            End If

            ' The progress window is closed and the cursor restored whether or not collection
            ' succeeded.
            frmMsg.Close()
            PMmisc.SetCursor(Me, False)
        End If
    End Sub
    Private Sub cmdTab1Mark_Click(sender As Object, e As RoutedEventArgs)
        MarkeerDemarkeer(True)
    End Sub
    Private Sub cmdTab1DeMark_Click(sender As Object, e As RoutedEventArgs)
        MarkeerDemarkeer(False)
    End Sub
#End Region

#Region "Overige procedures"
    ''' <summary>
    ''' Drops every working table and unbinds the list views, so that a new search cannot show rows
    ''' from an earlier selection or export.
    ''' </summary>
    Private Sub OpschonenDataTablesEnListViews()
        virtualPMdtFacturen.Clear()

        PMdtGroupedByOmzetGrootboekEnBTWCode = Nothing
        PMdtGroupedByOmzetGrootboek = Nothing
        PMdtGroupedByBTWGrootboek = Nothing
        PMdtGroupedByBTWCode = Nothing
        PMdtBTWCodes = Nothing
        PMdtExport = Nothing
        PMdtFacturen = Nothing

        lvwTab2BTW.DataContext = Nothing
        viewTab2Export.Source = Nothing
        viewTab1LijstFacturen.Source = Nothing
    End Sub
    Private Sub MarkeerDemarkeer(bMarkeer As Boolean)
        Dim sMsg As String = ""
        If lvwTab1FacturenLijst.HasItems Then
            If bMarkeer Then
                sMsg = "U staat op het punt om alle eerder geëxporteerde facturen in de kolom 'Export J/N' te markeren voor export." & Environment.NewLine & Environment.NewLine & _
                    "Ook eventueel gedemarkeerde facturen, die nog niet eerder zijn geëxporteerd worden weer gemarkeerd." & Environment.NewLine & Environment.NewLine & _
                    "Wilt u doorgaan?"
            Else
                sMsg = "U staat op het punt om alle eerder geëxporteerde facturen in de kolom 'Export J/N' te demarkeren voor export." & Environment.NewLine & Environment.NewLine & _
                    "Facturen die nog niet eerder zijn geëxporteerd blijven wel gemarkeerd." & Environment.NewLine & Environment.NewLine & _
                    "Wilt u doorgaan?"
            End If
            ' Proceeds on any answer other than No.
            If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) <> MessageBoxResult.No Then
                PMmisc.SetCursor(Me, True)
                If bMarkeer Then
                    ' An empty filter returns every row, so all invoices are marked, including
                    ' rows that were unmarked earlier.
                    For Each R As DataRow In PMdtFacturen.Select("")
                        R.Item("ExportJN") = 1
                    Next
                Else
                    ' Unmarking touches only previously exported invoices. Invoices that were
                    ' never exported keep their ExportJN value.
                    For Each R As DataRow In PMdtFacturen.Select("Geexporteerd='True'")
                        R.Item("ExportJN") = 0
                    Next
                End If
                Tab1BerekenTotalen()
                PMmisc.SetCursor(Me, False)
            End If
        End If
    End Sub
    Private Sub GetEntiteiten()
        Dim PMdtTemp As New DataTable, sSql As String

        ' Lists the default entity first and labels it in the display text, then lists the others
        ' alphabetically.
        sSql = " SELECT tblEntiteiten.ID, CASE WHEN chkIsDefault = 0 THEN Entiteit ELSE Entiteit + ' (= primaire entiteit)' END AS Entiteit, tblEntiteiten.chkIsDefault FROM tblEntiteiten ORDER BY tblEntiteiten.chkIsDefault DESC, tblEntiteiten.Entiteit"
        PMdb.GetData(sSql, PMdtTemp)
        cmbEntiteit.DataContext = PMdtTemp
        cmbEntiteit.DisplayMemberPath = PMdtTemp.Columns("Entiteit").ToString
        cmbEntiteit.SelectedValuePath = PMdtTemp.Columns("ID").ToString
        ' Index 0 is the default entity whenever one exists, because of the ORDER BY on
        ' chkIsDefault DESC.
        cmbEntiteit.SelectedIndex = 0
    End Sub
    Private Sub VulComboosInTab1()
        ' All fills share one Try block, so an exception in an earlier fill silently skips the
        ' fills after it.
        Try
            VulComboDeclarant()
            VulComboosFacturen()
            VulComboBatches()
            VulKlantComboos()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub VulComboDeclarant()
        Dim dt As New DataTable, sSql As String

        ' Only declarants of customers that have invoices in the current entity are listed.
        ' DISTINCT removes repeats across invoices.
        sSql = " SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel" & _
               " FROM ((tblFacturen INNER JOIN Klanten ON tblFacturen.RelatieID = Klanten.RelatieID) INNER JOIN tblPersoneelEigen ON" & _
               " Klanten.Declarant = tblPersoneelEigen.PersoonID)" & _
               " WHERE tblFacturen.EntiteitID=" & pub_iEntiteitID & _
               " ORDER BY tblPersoneelEigen.NaamPersoneel"

        PMdb.GetData(sSql, dt)
        cmbDeclarant.DataContext = dt
        cmbDeclarant.DisplayMemberPath = dt.Columns("NaamPersoneel").ToString
        cmbDeclarant.SelectedValuePath = dt.Columns("PersoonID").ToString
        cmbDeclarant.SelectedIndex = -1
    End Sub
    Private Sub VulComboosFacturen()
        Dim dt As New DataTable, sSql As String
        Dim dt2 As New DataTable

        ' Lists numbered invoices whose status is not 1 within the current entity, ordered
        ' numerically. For example, 9 comes before 10, which would not hold under text ordering.
        sSql = " Select CONVERT(Varchar, tblFacturen.Factuurnummer) As Factuurnummer" & _
               " FROM tblFacturen" & _
               " WHERE Factuurnummer Is Not Null And" & _
               " FactuurstatusID<>1 AND" & _
               " tblFacturen.EntiteitID=" & pub_iEntiteitID & _
               " ORDER BY CONVERT(Int, tblFacturen.Factuurnummer) ASC"
        PMdb.GetData(sSql, dt)
        ' The same query is loaded into two separate tables, so the from and to combos each get
        ' their own data source.
        PMdb.GetData(sSql, dt2)

        ' When the numeric ordering yields no rows, the query is run again with text ordering into
        ' the same tables.
        If dt.Rows.Count = 0 Then
            sSql = " Select CONVERT(Varchar, tblFacturen.Factuurnummer) As Factuurnummer" & _
               " FROM tblFacturen" & _
               " WHERE Factuurnummer Is Not Null And" & _
               " FactuurstatusID<>1 AND" & _
               " tblFacturen.EntiteitID=" & pub_iEntiteitID & _
               " ORDER BY CONVERT(Varchar, tblFacturen.Factuurnummer) ASC"
            PMdb.GetData(sSql, dt)
            PMdb.GetData(sSql, dt2)
        End If

        ' Handlers are detached so that rebinding and clearing the selection to -1 do not trigger
        ' the range handlers.
        RemoveHandler cmbFactuurNrVan.SelectionChanged, AddressOf cmbFactuurNrVan_SelectionChanged
        RemoveHandler cmbFactuurNrTot.SelectionChanged, AddressOf cmbFactuurNrTot_SelectionChanged

        cmbFactuurNrVan.DataContext = dt
        cmbFactuurNrVan.DisplayMemberPath = dt.Columns("Factuurnummer").ToString
        cmbFactuurNrVan.SelectedValuePath = dt.Columns("Factuurnummer").ToString
        cmbFactuurNrVan.SelectedIndex = -1

        cmbFactuurNrTot.DataContext = dt2
        cmbFactuurNrTot.DisplayMemberPath = dt2.Columns("Factuurnummer").ToString
        cmbFactuurNrTot.SelectedValuePath = dt2.Columns("Factuurnummer").ToString
        cmbFactuurNrTot.SelectedIndex = -1

        AddHandler cmbFactuurNrVan.SelectionChanged, AddressOf cmbFactuurNrVan_SelectionChanged
        AddHandler cmbFactuurNrTot.SelectionChanged, AddressOf cmbFactuurNrTot_SelectionChanged
    End Sub
    Private Sub VulComboBatches()
        Dim dt As New DataTable, sSql As String

        ' One row per batch and export date pair, with the highest batch ID first.
        sSql = " Select tblFacturen.ExportBatchID, ExportDatum As Datum" & _
               " FROM tblFacturen" & _
               " WHERE tblFacturen.ExportBatchID Is Not NULL AND" & _
               " tblFacturen.EntiteitID=" & pub_iEntiteitID & _
               " GROUP BY tblFacturen.ExportBatchID, tblFacturen.ExportDatum" & _
               " ORDER BY tblFacturen.ExportBatchID DESC"

        PMdb.GetData(sSql, dt)

        cmbBatch.DataContext = dt
        cmbBatch.SelectedValuePath = dt.Columns("ExportBatchID").ToString
        cmbBatch.SelectedIndex = -1
    End Sub
    Private Sub VulKlantComboos()
        Dim dt As New DataTable
        Dim dt2 As New DataTable
        Dim sSql As String = ""

        ' The check box decides whether ZoekWaarde holds the customer number or the search code.
        ' Both combos use that column as their selected value.
        If chkKlantNr.IsChecked Then
            sSql = " Select Klanten.KlantNr As ZoekWaarde, tblNAW.BedrijfsNaam" & _
                    " FROM (tblFacturen INNER JOIN tblNAW On tblFacturen.RelatieID = tblNAW.RelatieID) INNER JOIN Klanten On tblFacturen.RelatieID = Klanten.RelatieID" & _
                    " WHERE FactuurstatusID<>1 AND" & _
                    " tblFacturen.EntiteitID=" & pub_iEntiteitID & _
                    " GROUP BY Klanten.KlantNr, tblNAW.BedrijfsNaam ORDER BY Klanten.KlantNr ASC"
            PMdb.GetData(sSql, dt)
            PMdb.GetData(sSql, dt2)
        Else
            sSql = " Select tblNAW.ZoekCode As ZoekWaarde, tblNAW.BedrijfsNaam" & _
                    " FROM tblFacturen INNER JOIN tblNAW On tblFacturen.RelatieID = tblNAW.RelatieID" & _
                    " WHERE FactuurstatusID<>1 AND" & _
                    " tblFacturen.EntiteitID=" & pub_iEntiteitID & _
                    " GROUP BY tblNAW.ZoekCode, tblNAW.BedrijfsNaam ORDER BY tblNAW.ZoekCode ASC"
            PMdb.GetData(sSql, dt)
            PMdb.GetData(sSql, dt2)
        End If

        ' Detached for the same reason as for the invoice number combos: resetting the selection
        ' must not fire the handlers.
        RemoveHandler cmbKlantVan.SelectionChanged, AddressOf cmbKlantVan_SelectionChanged
        RemoveHandler cmbKlantTot.SelectionChanged, AddressOf cmbKlantTot_SelectionChanged

        cmbKlantVan.DataContext = dt
        cmbKlantVan.SelectedValuePath = dt.Columns("ZoekWaarde").ToString
        cmbKlantVan.SelectedIndex = -1

        cmbKlantTot.DataContext = dt2
        cmbKlantTot.SelectedValuePath = dt2.Columns("ZoekWaarde").ToString
        cmbKlantTot.SelectedIndex = -1

        AddHandler cmbKlantVan.SelectionChanged, AddressOf cmbKlantVan_SelectionChanged
        AddHandler cmbKlantTot.SelectionChanged, AddressOf cmbKlantTot_SelectionChanged
    End Sub
    Private Sub VulJaarLijst()
        Dim minYear As Integer, maxYear As Integer, I As Integer

        Try
            ' Each year from the earliest to the latest invoice date in tblFacturen becomes an
            ' item in both year combos. For example, a first year Y and a last year Y+2 give three
            ' items per combo.
            minYear = Year(PMdb.GetMin("Datum", "tblFacturen"))
            maxYear = Year(PMdb.GetMax("Datum", "tblFacturen"))
            For I = minYear To maxYear
                Dim x As New ComboBoxItem
                x.Content = I
                ' Items are appended without clearing, and each combo gets its own ComboBoxItem
                ' instance.
                cmbJaarVan.Items.Add(x)
                Dim y As New ComboBoxItem
                y.Content = I
                cmbJaarTot.Items.Add(y)
            Next
            ' Both year combos start on the latest invoice year.
            cmbJaarVan.Text = maxYear
            cmbJaarTot.Text = maxYear
        Catch ex As Exception
        End Try
    End Sub
    Private Sub VulWeekLijst(cboJaar As ComboBox, cboWeek As ComboBox)
        Dim I As Integer, iGeselecteerdjaar As Integer

        Try
            ' The year is read from the content of the selected ComboBoxItem. With nothing
            ' selected, the cast yields Nothing, the member access throws, and the week list is
            ' left as it was.
            iGeselecteerdjaar = CInt(DirectCast(cboJaar.SelectedItem, ComboBoxItem).Content.ToString)
            Dim sLaatsteWeekDitJaar = PMdb.GetMax("Week", "DatumTabel13", "Jaar=" & iGeselecteerdjaar & "")

            ' The highest week for the year in DatumTabel13 is stored in sLaatsteWeek, which keeps
            ' its value after this call. When no week is found, 52 is used.
            If sLaatsteWeekDitJaar Is Nothing Then
                sLaatsteWeek = ""
            Else
                sLaatsteWeek = sLaatsteWeekDitJaar.ToString
            End If
            If sLaatsteWeek = "" Then sLaatsteWeek = "52"

            ' The week list is rebuilt from 1 up to that highest week. For example, a year whose
            ' highest week is 53 gives 53 items, and a year with no rows gives 52.
            cboWeek.Items.Clear()
            For I = 1 To CInt(sLaatsteWeek)
                Dim x As New ComboBoxItem
                x.Content = I
                cboWeek.Items.Add(x)
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
