' Manages a window's ICP declarations (opgaven) for one relation and declaration year
' (_opgaafYear). A popup lets the user pick a period type with checkboxes. It fills a combo with
' that type's periods and preselects one, either from the latest stored tblICP record or from
' today's date. It then creates one or all periods through AanmakenOpgaaf and reloads the list.
' The rows of the active declaration live in virtualPMdtICPMeervoudig, and the selected row is
' kept in currentICPDataRow, which the context menu, correction checkbox and VAT validation
' handlers read and write. Adding a row, deleting a row and toggling the correction checkbox each
' end by recalculating totals through BerekenTotalenICP.
Imports System.IO
Imports PMDomain.Statics
Imports PMServices.Statics
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports System.Xml
Imports PMServices
Imports PMDomain.PMMessages
Imports PMServices.Messaging

Partial Public Class IcpDeclarationWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged


#Region "Tab Aangifteoverzichten"


#Region "Regie ICP Opvragen"

    ''' <summary>
    ''' Rebuilds the period combo for the checked period type, then selects a period. It first tries
    ''' the Tijdvak of the most recent tblICP record for this year, relation and type, and falls
    ''' back to a default derived from today's date. The checkboxes are tested in the order Maand,
    ''' Kwartaal, Jaar, TweeMaands, so the first checked one wins; the same order is repeated in the
    ''' other popup handlers.
    ''' </summary>
    Private Sub VulComboTijdvak()
        ' Clearing first stops repeated calls from piling up duplicate items.
        cmbPopupNieuwTijdvak.Items.Clear()
        'Ophalen van de waarden voor de gegevens voor de combobox cmbAangifteTijdvak
        Dim sWaarden As String = ""
        ' If no checkbox is checked, sWaarden stays empty, so Split yields one empty item and the
        ' database lookup uses the Maand type.
        Dim iAangifteperiode As Integer = PMspecials.Aangifteperiode.Maand 'Default = Maand
        If chkPopupNieuwMaand.IsChecked.GetValueOrDefault Then
            sWaarden = sWaardenMaand
            iAangifteperiode = PMspecials.Aangifteperiode.Maand
        ElseIf chkPopupNieuwKwartaal.IsChecked.GetValueOrDefault Then
            sWaarden = sWaardenKwartaal
            iAangifteperiode = PMspecials.Aangifteperiode.Kwartaal
        ElseIf chkPopupNieuwJaar.IsChecked.GetValueOrDefault Then
            ' The year type has a single item: the declaration year itself.
            sWaarden = _opgaafYear.ToString
            iAangifteperiode = PMspecials.Aangifteperiode.Jaar
        ElseIf chkPopupNieuw2Maands.IsChecked.GetValueOrDefault Then
            sWaarden = sWaarden2Maands
            iAangifteperiode = PMspecials.Aangifteperiode.TweeMaands
        End If

        'Ophalen maand, kwartaal of jaartal en deze in de cmbAangifteTijdvak zetten
        Dim aPeriod As String() = sWaarden.Split(";"c)
        ' Each semicolon-separated value becomes one item, in order. The item index plus one is
        ' the period code that the selection handler and the confirm handler pass on.
        For i As Integer = 0 To aPeriod.Length - 1
            Dim cbiItem As New ComboBoxItem()
            cbiItem.Content = aPeriod(i).ToString
            cmbPopupNieuwTijdvak.Items.Add(cbiItem)
        Next
        ' Zero means no earlier record was found. A failing or empty lookup is swallowed by the
        ' Catch and leaves it at 0.
        Dim iTijdvak As Integer = 0
        Try
            ' The subquery takes the highest ID among records for this year, relation and type, so
            ' the most recently created declaration decides the preselection.
            Dim sSQLTijdvak As String = "SELECT Tijdvak FROM tblICP AS a WHERE a.ID=" &
                                "(SELECT MAX(ID) FROM tblICP AS b WHERE b.Jaar=" & _opgaafYear & " AND b.RelatieID=" & pub_iRelatieID & " AND b.Aangifteperiode=" & iAangifteperiode & ")"
            iTijdvak = CInt(PMdb.GetRecord(sSQLTijdvak)("Tijdvak"))
        Catch ex As Exception
        End Try

        If iTijdvak <> 0 Then
            Try
                ' The expression equals iTijdvak, which as an index is the period after the stored
                ' one: a stored Tijdvak 3 selects index 3, which is period code 4.
                cmbPopupNieuwTijdvak.SelectedIndex = (iTijdvak + 1) - 1
            Catch ex As Exception
            End Try
        End If

        ' This runs only when the stored period selected nothing, so it is a date-based fallback.
        If cmbPopupNieuwTijdvak.SelectedIndex = -1 Then
            'Zet in de combobox het vorige tijdvak als geselecteerd
            Dim iSelIndex As Integer = -1
            Dim iMaand As Integer = Today.Month

            If chkPopupNieuwMaand.IsChecked.GetValueOrDefault Then
                ' For a past declaration year, index 11 (the twelfth month) is chosen.
                If Today.Year > _opgaafYear Then
                    iSelIndex = 11
                Else
                    ' Otherwise the previous month is chosen: in month 5 the index is 3, the
                    ' fourth item. In month 1 the index is -1, which leaves no selection.
                    iSelIndex = iMaand - 2
                End If
            ElseIf chkPopupNieuwKwartaal.IsChecked.GetValueOrDefault Then
                ' A past year selects the fourth quarter. In the current year, months 1 to 6 give
                ' index 0, months 7 to 9 give index 1, and later months give index 2; for example,
                ' month 8 gives index 1.
                If Today.Year > _opgaafYear Then
                    iSelIndex = 3
                ElseIf iMaand < 7 Then
                    iSelIndex = 0
                ElseIf iMaand < 10 Then
                    iSelIndex = 1
                Else
                    iSelIndex = 2
                End If
            ElseIf chkPopupNieuwJaar.IsChecked.GetValueOrDefault Then
                ' The year list has only one item.
                iSelIndex = 0
            ElseIf chkPopupNieuw2Maands.IsChecked.GetValueOrDefault Then
                ' Two-month periods: a past year gives index 3. Otherwise months below 6 give 0,
                ' below 9 give 1, below 12 give 2, and month 12 gives 3; for example, month 7
                ' gives index 1.
                If Today.Year > _opgaafYear Then
                    iSelIndex = 3
                ElseIf iMaand < 6 Then
                    iSelIndex = 0
                ElseIf iMaand < 9 Then
                    iSelIndex = 1
                ElseIf iMaand < 12 Then
                    iSelIndex = 2
                Else
                    iSelIndex = 3
                End If
            End If
            ' A failing assignment is swallowed, so the combo can end up with no selection.
            Try
                cmbPopupNieuwTijdvak.SelectedIndex = iSelIndex
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Turns the selected item into a 1-based period code and asks
    ''' PMfuncties.HaalBeginEnEinddatumTijdvak for that period's begin and end dates for the
    ''' declaration year. The dates are shown in the popup's date pickers. The handler reads
    ''' cmbPopupNieuwTijdvak, whatever its own name suggests.
    ''' </summary>
    Private Sub cmbAangifteTijdvak_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim iPeriodeCode As Integer = -1
        Try
            ' A non-ComboBoxItem or empty selection counts as no period (-1).
            If TryCast(cmbPopupNieuwTijdvak.SelectedItem, ComboBoxItem) IsNot Nothing Then
                iPeriodeCode = cmbPopupNieuwTijdvak.SelectedIndex + 1
            Else
                iPeriodeCode = -1
            End If
        Catch ex As Exception
            iPeriodeCode = -1
        End Try

        ' Declared as Object so they can stay Nothing when no period is selected, which clears
        ' both pickers.
        Dim dBegindatum As Object = Nothing
        Dim dEinddatum As Object = Nothing

        If iPeriodeCode <> -1 Then
            ' Same checkbox order as VulComboTijdvak, so the period type matches the items the
            ' combo was filled with.
            Dim iPeriodeType As Integer = PMspecials.Aangifteperiode.Maand 'Default = Maand
            If chkPopupNieuwMaand.IsChecked.GetValueOrDefault Then
                iPeriodeType = PMspecials.Aangifteperiode.Maand
            ElseIf chkPopupNieuwKwartaal.IsChecked.GetValueOrDefault Then
                iPeriodeType = PMspecials.Aangifteperiode.Kwartaal
            ElseIf chkPopupNieuwJaar.IsChecked.GetValueOrDefault Then
                iPeriodeType = PMspecials.Aangifteperiode.Jaar
            ElseIf chkPopupNieuw2Maands.IsChecked.GetValueOrDefault Then
                iPeriodeType = PMspecials.Aangifteperiode.TweeMaands
            End If
            PMfuncties.HaalBeginEnEinddatumTijdvak(_opgaafYear, iPeriodeType, iPeriodeCode, dBegindatum, dEinddatum)
        End If

        txtPopupNieuwBegindatum.SelectedDate = dBegindatum
        txtPopupNieuwEinddatum.SelectedDate = dEinddatum
    End Sub

    ''' <summary>
    ''' Selects the first item whose content text exactly equals sWaarde; with no match, the
    ''' selection is left as it was. The typed For Each casts every item to ComboBoxItem, so the
    ''' combo must contain only ComboBoxItems.
    ''' </summary>
    Private Sub ZetComboItem(ByVal cmb As ComboBox, ByVal sWaarde As String)
        For Each ComboBoxItem As ComboBoxItem In cmb.Items
            If ComboBoxItem.Content.ToString = sWaarde Then
                cmb.SelectedItem = ComboBoxItem
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates the declaration(s) for the chosen period, then reloads the declaration list and
    ''' selects the new one. The wait cursor is set first and reset on both exit paths.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)
        Mouse.OverrideCursor = Cursors.Wait

        'Halen van de geselecteerde periode
        If TryCast(cmbPopupNieuwTijdvak.SelectedItem, ComboBoxItem) Is Nothing Then
            PopupNieuw.IsOpen = False
            Mouse.OverrideCursor = Nothing
            Exit Sub
        End If
        Dim iPeriodeType As Integer = PMspecials.Aangifteperiode.Maand
        If chkPopupNieuwMaand.IsChecked.GetValueOrDefault Then
            iPeriodeType = PMspecials.Aangifteperiode.Maand 'Default = Maand
        ElseIf chkPopupNieuwKwartaal.IsChecked.GetValueOrDefault Then
            iPeriodeType = PMspecials.Aangifteperiode.Kwartaal
        ElseIf chkPopupNieuwJaar.IsChecked.GetValueOrDefault Then
            iPeriodeType = PMspecials.Aangifteperiode.Jaar
        ElseIf chkPopupNieuw2Maands.IsChecked.GetValueOrDefault Then
            iPeriodeType = PMspecials.Aangifteperiode.TweeMaands
        End If
        Dim iNewID As Int64 = 0
        ' With "all periods" checked, period codes 1 to Items.Count are created in order, and
        ' iNewID ends up holding the ID of the last one created.
        If chkPopupNieuwAllePeriodes.IsChecked.GetValueOrDefault Then
            For iCounterPeriode As Integer = 0 To cmbPopupNieuwTijdvak.Items.Count - 1
                Dim iCurrentPeriode As Integer = iCounterPeriode + 1
                iNewID = AanmakenOpgaaf(iCurrentPeriode, iPeriodeType, False)
            Next

        Else
            Dim iCurrentPeriode As Integer = cmbPopupNieuwTijdvak.SelectedIndex + 1
            iNewID = AanmakenOpgaaf(iCurrentPeriode, iPeriodeType, False)
        End If

        ' The list must be reloaded before selecting, otherwise the new ID would not be in it.
        VulOpgaafLijst(False)
        If lvwOpgaven.Items.Count > 0 Then
            ' Failures to find or scroll to the new row are swallowed, so the popup still closes
            ' and the cursor is reset.
            Try
                PMmisc.SelectDataRowInListView(lvwOpgaven, "ID", iNewID)
                lvwOpgaven.ScrollIntoView(lvwOpgaven.Items(lvwOpgaven.SelectedIndex))
            Catch ex As Exception

            End Try
        End If

        PopupNieuw.IsOpen = False

        Mouse.OverrideCursor = Nothing
    End Sub


    Private Sub cmdToonJaarOverzicht_Click(sender As Object, e As RoutedEventArgs)

    End Sub


#End Region

#Region "ICP"


#Region "ICP Listviewitem"

    ''' <summary>
    ''' Stores the selected row in currentICPDataRow, the row that the context menu, correction and
    ''' validation handlers act on, and fills the detail grid from it. If fetching the row fails,
    ''' currentICPDataRow becomes Nothing but ZetGridWaardenICP still runs. With nothing selected,
    ''' the detail grid is hidden.
    ''' </summary>
    Private Sub lvwICP_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwICP.SelectedIndex <> -1 Then
            'Ophalen geselecteerde DataRowView obv. lvwICP.SelectedIndex
            Try
                currentICPDataRow = PMmisc.GetSelectedDataRowFromListView(lvwICP)
            Catch ex As Exception
                currentICPDataRow = Nothing
            End Try

            ZetGridWaardenICP()
            ZichtbaarheidICP(True)
        Else
            ZichtbaarheidICP(False)
        End If
    End Sub


    ''' <summary>
    ''' Focusing a text box inside a list row selects that row, so the detail and menu handlers work
    ''' on the row being edited.
    ''' </summary>
    Private Sub txtColOmschrijving_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        SelecteerActieveRij(sender)
    End Sub
    ''' <summary>
    ''' Walks up the visual tree from the sender to the enclosing ListViewItem. It then continues
    ''' from that item to its ListView, so the ListView found is always an ancestor of the item. If
    ''' no ListViewItem is found, DepObj is Nothing, the second loop does not run, and nothing is
    ''' selected.
    ''' </summary>
    Private Sub SelecteerActieveRij(sender As Object)
        Dim DepObj As DependencyObject = CType(sender, DependencyObject)
        Dim LvwItem As ListViewItem = Nothing
        While DepObj IsNot Nothing AndAlso TypeOf DepObj IsNot ListViewItem
            DepObj = VisualTreeHelper.GetParent(DepObj)
        End While
        If TypeOf DepObj Is ListViewItem Then
            LvwItem = CType(DepObj, ListViewItem)
        End If

        Dim lvw As ListView = Nothing
        While DepObj IsNot Nothing AndAlso TypeOf DepObj IsNot ListView
            DepObj = VisualTreeHelper.GetParent(DepObj)
        End While
        If TypeOf DepObj Is ListView Then
            lvw = CType(DepObj, ListView)
        End If

        If lvw IsNot Nothing Then
            ' SelectedItem gets the item's Content, the bound data object, rather than the
            ' container.
            lvw.SelectedItem = LvwItem.Content
        End If

    End Sub
    ''' <summary>
    ''' Sets the send button, the lock icons and the layout from three pieces of state: bVerzonden,
    ''' bVerzendenToegestaan and iActieveOpgaaf. When sent, the specification grid becomes read-only
    ''' and the validation icon is removed. When sending is not allowed, only the blocked icon
    ''' shows. Otherwise the send button shows next to the blocked icon.
    ''' </summary>
    Private Sub ZichtbaarheidOpgaafVerzenden()
        ' The validation icon is reset to the check image on every call; only the sent state
        ' clears it again.
        Dim img As BitmapImage = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Dark\Check24.png", UriKind.RelativeOrAbsolute))
        imgICPValidatie.Source = img

        If bVerzonden Then
            cmdNaarVerzenden.Visibility = Windows.Visibility.Collapsed
            imgVrij.Visibility = Windows.Visibility.Visible
            imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
            grdSpecificatie.IsEnabled = False
            imgICPValidatie.Source = Nothing
        ElseIf Not bVerzendenToegestaan Then
            cmdNaarVerzenden.Visibility = Windows.Visibility.Collapsed
            imgVrij.Visibility = Windows.Visibility.Collapsed
            imgGeblokkeerd.Visibility = Windows.Visibility.Visible
            grdSpecificatie.IsEnabled = True
        Else
            cmdNaarVerzenden.Visibility = Windows.Visibility.Visible
            imgVrij.Visibility = Windows.Visibility.Collapsed
            imgGeblokkeerd.Visibility = Windows.Visibility.Visible
            grdSpecificatie.IsEnabled = True
        End If

        ' With no active declaration (0), the right pane, the remark and the SBR buttons are
        ' hidden and the list takes the full 1000 x 497 area. The blocked icon is hidden whatever
        ' the branch above set.
        If iActieveOpgaaf = 0 Then
            grdRechts.Visibility = Windows.Visibility.Collapsed
            grdOpgaafOpmerking.Visibility = Windows.Visibility.Collapsed
            grdLinks.Width = 1000
            grdOpgaven.Height = 497
            imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed

            SbrKnoppenPaneel.Visibility = Windows.Visibility.Collapsed
        Else
            SbrKnoppenPaneel.Visibility = Windows.Visibility.Visible

            ' The narrow 476 x 387 layout is applied only on the change from a hidden to a visible
            ' right pane.
            If grdRechts.Visibility <> Windows.Visibility.Visible Then
                grdLinks.Width = 476
                grdOpgaven.Height = 387
            End If
            grdRechts.Visibility = Windows.Visibility.Visible
            grdOpgaafOpmerking.Visibility = Windows.Visibility.Visible

            ' The specification grid follows the ICP list selection, matching ZichtbaarheidICP.
            If lvwICP.SelectedIndex <> -1 Then
                grdSpecificatie.Visibility = Windows.Visibility.Visible
            Else
                grdSpecificatie.Visibility = Windows.Visibility.Hidden
            End If
        End If
    End Sub

    Private Sub ZichtbaarheidICP(bSelectieInListview As Boolean)
        ' Hidden rather than Collapsed keeps the grid's layout space reserved.
        grdSpecificatie.Visibility = Visibility.Hidden
        If bSelectieInListview Then
            grdSpecificatie.Visibility = Windows.Visibility.Visible
        End If
    End Sub

    ''' <summary>
    ''' Builds the list header from the selected declaration. For example, TijdvakOmschrijving
    ''' "Maart" gives "Opgaaf ICP - maart " followed by the year; without a period text, only
    ''' "Opgaaf ICP" is shown.
    ''' </summary>
    Private Sub ZetLabelsOpgaaf()
        Dim sKop As String = "Opgaaf ICP"
        Dim sPeriode As String = ""
        If currentOpgaafDataRow IsNot Nothing Then
            sPeriode = PMmisc.GetValueFromSelectedRow(currentOpgaafDataRow, "TijdvakOmschrijving")
        End If
        If sPeriode <> "" Then
            sKop = sKop & " - " & sPeriode.ToLower & " " & _opgaafYear.ToString
        End If

        lblICPlijst.Content = sKop
    End Sub

#Region "Contextmenu ICP Listview"
    ''' <summary>
    ''' For a sent declaration, the menu is suppressed entirely. Entries are fetched by fixed
    ''' positions 1, 5, 6 and 8 of the lvwICPContextMenu resource, so reordering that menu changes
    ''' which entries are toggled here.
    ''' </summary>
    Private Sub lvwICP_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
        If bVerzonden Then
            e.Handled = True
            Exit Sub
        End If

        Dim mnu As ContextMenu = CType(FindResource("lvwICPContextMenu"), ContextMenu)
        Dim mnuIterator As MenuItem = CType(mnu.Items(1), MenuItem)
        Dim mnuToevoegen As MenuItem = CType(mnu.Items(5), MenuItem)
        Dim mnuVerwijderen As MenuItem = CType(mnu.Items(6), MenuItem)
        Dim mnuValideren As MenuItem = CType(mnu.Items(8), MenuItem)
        ' With an empty list, all four fetched entries are disabled.
        If lvwICP.Items.Count = 0 Then
            mnuIterator.IsEnabled = False
            mnuToevoegen.IsEnabled = False
            mnuVerwijderen.IsEnabled = False
            mnuValideren.IsEnabled = False
            Exit Sub
        End If

        'Als bovenstaande niet wordt uitgevoerd staan toevoegen en verwijderen altijd aan 
        mnuToevoegen.IsEnabled = True
        mnuVerwijderen.IsEnabled = True

        Dim sICPGUID As String = ""
        Dim bIsGevalideerd As Boolean = False
        If currentICPDataRow IsNot Nothing Then
            sICPGUID = currentICPDataRow.Item("GUID").ToString
            bIsGevalideerd = CType(currentICPDataRow.Item("IsGevalideerd"), Boolean)
        End If

        ' Entry 1 is enabled only when the selected row has a GUID.
        If sICPGUID <> "" Then
            mnuIterator.IsEnabled = True
        Else
            mnuIterator.IsEnabled = False
        End If

        ' Entry 8 is enabled only when the selected row is marked as validated.
        If bIsGevalideerd Then
            mnuValideren.IsEnabled = True
        Else
            mnuValideren.IsEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' Appends a row with a new GUID, empty amounts and empty customer fields. When a declaration
    ''' is selected, the row also gets that declaration's dates, year, period and period type. The
    ''' GUID is the key that deletion and reselection use.
    ''' </summary>
    Private Sub mnuToevoegen_Click(sender As Object, e As RoutedEventArgs)
        'Default waarden
        Dim drNew As DataRow = virtualPMdtICPMeervoudig.NewRow

        Dim sGUID As String = System.Guid.NewGuid().ToString
        drNew.Item("GUID") = sGUID
        drNew.Item("SuppliesAmount") = ""
        drNew.Item("ServicesAmount") = ""
        drNew.Item("SuppliesABCAmount") = ""
        drNew.Item("CountryCodeISOEC") = ""
        drNew.Item("VATIdentificationNumberNational") = ""
        drNew.Item("Afnemer") = ""
        drNew.Item("AfnemerAdres") = ""
        If currentOpgaafDataRow IsNot Nothing Then
            drNew.Item("Begindatum") = CDate(currentOpgaafDataRow.Item("Begindatum"))
            drNew.Item("Einddatum") = CDate(currentOpgaafDataRow.Item("Einddatum"))
            drNew.Item("Jaar") = _opgaafYear
            drNew.Item("Tijdvak") = CInt(currentOpgaafDataRow.Item("Tijdvak"))
            drNew.Item("Aangifteperiode") = CInt(currentOpgaafDataRow.Item("Aangifteperiode"))
        End If

        virtualPMdtICPMeervoudig.Rows.Add(drNew)
        ' The row is selected by its GUID; failures are swallowed, so totals are still
        ' recalculated.
        Try
            PMmisc.SelectDataRowInListView(lvwICP, "GUID", sGUID)
            lvwICP.ScrollIntoView(lvwICP.Items(lvwICP.SelectedIndex))
        Catch ex As Exception

        End Try

        BerekenTotalenICP()
    End Sub

    ''' <summary>
    ''' Deletes every row in virtualPMdtICPMeervoudig that has the selected row's GUID. Per ADO.NET,
    ''' a row added since the last AcceptChanges is removed outright, and any other row is marked
    ''' Deleted. If no row is selected, the exception is swallowed. The selection is then cleared
    ''' and totals are recalculated.
    ''' </summary>
    Private Sub mnuVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Dim mnu As MenuItem = CType(sender, MenuItem)

        'Bepalen van de index van de rij in de DataTable obv de GUID
        Try
            Dim sGUID As String = currentICPDataRow.Item("GUID").ToString
            If sGUID <> "" Then
                'Verwijderen uit virtualPMdtICPMeervoudig
                Dim drverwijder() As DataRow = virtualPMdtICPMeervoudig.Select("GUID='" & sGUID & "'")
                For iCount As Integer = 0 To drverwijder.Length - 1
                    drverwijder(iCount).Delete()
                Next
            End If
        Catch ex As Exception

        End Try
        currentICPDataRow = Nothing
        BerekenTotalenICP()
    End Sub
    ''' <summary>
    ''' Collects distinct customers from every stored tblICP Data XML of this relation into
    ''' PMdtKopieer and shows them in the copy popup. Records are read newest first and rows within
    ''' a record come validated first, so the first occurrence of each country-plus-VAT combination
    ''' is kept and later ones are skipped.
    ''' </summary>
    Private Sub mnuKopieer_Click(sender As Object, e As RoutedEventArgs)
        Dim SQL As String = " SELECT Data FROM tblICP WHERE RelatieID=" & pub_iRelatieID & " ORDER BY ID DESC"
        Dim dtICPMeervoudig As New DataTable
        PMdb.GetData(SQL, dtICPMeervoudig)
        ' Select("") returns all rows, so this is the record count.
        Dim iAantalDataRowsICP As Integer = dtICPMeervoudig.Select("").Length
        If iAantalDataRowsICP = 0 Then
            PMmisc.Information("Er zijn geen gegevens uit andere perioden.", Me)
            Exit Sub
        End If

        lvwKopieerICP.DataContext = Nothing

        PMdtKopieer = New DataTable
        PMdtKopieer.Columns.Add("IsKopieer", GetType(Boolean))
        PMdtKopieer.Columns.Add("Afnemer")
        PMdtKopieer.Columns.Add("CountryCodeISOEC")
        PMdtKopieer.Columns.Add("VATIdentificationNumberNational")
        PMdtKopieer.Columns.Add("IsGevalideerd", GetType(Boolean))
        PMdtKopieer.Columns.Add("DatumValidatie", GetType(Date))
        PMdtKopieer.Columns.Add("AfnemerAdres")
        PMdtKopieer.Columns.Add("UniekeCombi")

        PMdtKopieer.Columns.Item("IsKopieer").DefaultValue = False
        PMdtKopieer.Columns.Item("IsGevalideerd").DefaultValue = False

        Mouse.OverrideCursor = Cursors.Wait

        Dim iCounter As Integer = 0
        Try
            For Each drICPMeervoudig As DataRow In dtICPMeervoudig.Select("")
                ' A record whose XML fails to parse is skipped, and the remaining records are
                ' still read.
                Try
                    Dim sXML As String = drICPMeervoudig("Data").ToString
                    If sXML <> "" Then
                        Dim objDataset As New DatasetICP
                        ' Create the StringReader
                        Dim stream As New StringReader(sXML)
                        ' DTD processing is prohibited and no resolver is used. IgnoreSchema loads
                        ' only the columns that DatasetICP already defines.
                        objDataset.ReadXml(XmlReader.Create(stream, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing}), XmlReadMode.IgnoreSchema)
                        ' Only rows with both a country code and a VAT number qualify, sorted so
                        ' validated rows come first.
                        Dim icpRows() As DataRow = objDataset.virtualPMdtICPMeervoudig.Select("CountryCodeISOEC<>'' AND VATIdentificationNumberNational<>''", "IsGevalideerd DESC")
                        For Each icpRow As DataRow In icpRows
                            Dim sVATIdentificationNumberNational As String = icpRow("VATIdentificationNumberNational").ToString
                            Dim sCountryCodeISOEC As String = icpRow("CountryCodeISOEC").ToString
                            ' The key is a plain concatenation, for example "DE" & "123" gives
                            ' "DE123".
                            Dim sUniekeCombi As String = sCountryCodeISOEC & sVATIdentificationNumberNational
                            Dim DataRows() As DataRow = PMdtKopieer.Select("UniekeCombi='" & sUniekeCombi & "'")
                            If DataRows.Length = 0 Then
                                Dim drNew As DataRow = PMdtKopieer.NewRow

                                drNew.Item("CountryCodeISOEC") = sCountryCodeISOEC
                                drNew.Item("VATIdentificationNumberNational") = sVATIdentificationNumberNational
                                drNew.Item("UniekeCombi") = sUniekeCombi

                                drNew.Item("Afnemer") = icpRow.Item("Afnemer").ToString
                                drNew.Item("AfnemerAdres") = icpRow.Item("AfnemerAdres").ToString
                                ' A DBNull IsGevalideerd counts as not validated.
                                drNew.Item("IsGevalideerd") = Not IsDBNull(icpRow.Item("IsGevalideerd")) AndAlso CType(icpRow.Item("IsGevalideerd"), Boolean)
                                drNew.Item("DatumValidatie") = icpRow.Item("DatumValidatie")

                                'Toevoegen rij aan de Collectie
                                PMdtKopieer.Rows.Add(drNew)
                                iCounter = iCounter + 1
                            End If
                        Next
                    End If
                Catch exRij As Exception
                End Try
            Next
        Catch ex As Exception

        End Try

        ' iCounter counts unique rows added. Zero means every stored XML was empty, unreadable or
        ' had no qualifying rows.
        If iCounter = 0 Then
            PMmisc.Information("Er zijn geen gegevens uit andere perioden.", Me)
            Mouse.OverrideCursor = Nothing
            Exit Sub
        End If

        ' The popup list is sorted by country code, then by customer name.
        PMdtKopieer.DefaultView.Sort = "CountryCodeISOEC ASC, Afnemer ASC"
        lvwKopieerICP.DataContext = PMdtKopieer

        Mouse.OverrideCursor = Nothing

        ' The popup opens at the mouse pointer. StaysOpen is False, so a click outside closes it.
        PopupKopieer.Placement = PlacementMode.MousePoint
        PopupKopieer.IsOpen = True
        PopupKopieer.StaysOpen = False
    End Sub
    ''' <summary>
    ''' Both validation menu entries call CheckMeerdereVat and differ only in its Boolean argument.
    ''' </summary>
    Private Sub mnuValideer_Click(sender As Object, e As RoutedEventArgs)
        CheckMeerdereVat(False)
    End Sub
    Private Sub mnuValideerAlle_Click(sender As Object, e As RoutedEventArgs)
        CheckMeerdereVat(True)
    End Sub
    ''' <summary>
    ''' Clears the selected row's validation state and address and re-enables the VAT number box,
    ''' which a successful validation in cmdICPValidatie_Click disables.
    ''' </summary>
    Private Sub mnuMarkeerAlsNietGevalideerd_Click(sender As Object, e As RoutedEventArgs)
        If currentICPDataRow IsNot Nothing Then
            currentICPDataRow.Item("IsGevalideerd") = False
            currentICPDataRow.Item("DatumValidatie") = DBNull.Value
            currentICPDataRow.Item("AfnemerAdres") = ""
            txtVATIdentificationNumberNational.IsEnabled = True
        End If
    End Sub
#End Region

#Region "Tekst Bewerken"
    ''' <summary>
    ''' Writes the checkbox state into the column named by the checkbox name minus "chkICP"
    ''' (chkICPIsCorrectie writes IsCorrectie). If that write fails, for example with no selected
    ''' row, the box is unchecked and nothing else changes. Unchecking resets the row's period
    ''' fields to the declaration's own period. Checking clears them, blanks zero amounts and opens
    ''' the correction-period popup. Totals are recalculated either way.
    ''' </summary>
    Private Sub chkICPIsCorrectie_Click(sender As Object, e As RoutedEventArgs)
        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim sFieldName As String = chk.Name.Replace("chkICP", "")

        Try
            currentICPDataRow.Item(sFieldName) = chk.IsChecked
        Catch ex As Exception
            chk.IsChecked = False
            Exit Sub
        End Try

        Dim dCorrectieBegindatum As Object = Nothing
        Dim dCorrectieEinddatum As Object = Nothing
        ' A value of -1 marks "no value" and is stored as DBNull below.
        Dim iCorrectieJaar As Integer = -1
        Dim iCorrectieTijdvak As Integer = -1
        Dim iCorrectieAangifteperiode As Integer = -1

        ' IsChecked is a nullable Boolean; an indeterminate (Nothing) state counts as False in
        ' both If tests, so it clears the period fields without opening the popup.
        If Not chk.IsChecked Then
            dCorrectieBegindatum = CDate(currentOpgaafDataRow.Item("Begindatum"))
            dCorrectieEinddatum = CDate(currentOpgaafDataRow.Item("Einddatum"))
            iCorrectieJaar = _opgaafYear
            iCorrectieTijdvak = CInt(currentOpgaafDataRow.Item("Tijdvak"))
            iCorrectieAangifteperiode = CInt(currentOpgaafDataRow.Item("Aangifteperiode"))
        End If

        txtICPBegindatum.SelectedDate = dCorrectieBegindatum
        txtICPEinddatum.SelectedDate = dCorrectieEinddatum

        If dCorrectieBegindatum Is Nothing Then
            currentICPDataRow.Item("Begindatum") = DBNull.Value
        Else
            currentICPDataRow.Item("Begindatum") = dCorrectieBegindatum
        End If

        If dCorrectieEinddatum Is Nothing Then
            currentICPDataRow.Item("Einddatum") = DBNull.Value
        Else
            currentICPDataRow.Item("Einddatum") = dCorrectieEinddatum
        End If
        ' IIf evaluates both branches and returns Object, so either DBNull or the integer is
        ' stored.
        currentICPDataRow.Item("Jaar") = IIf(iCorrectieJaar = -1, DBNull.Value, iCorrectieJaar)
        currentICPDataRow.Item("Tijdvak") = IIf(iCorrectieTijdvak = -1, DBNull.Value, iCorrectieTijdvak)
        currentICPDataRow.Item("Aangifteperiode") = IIf(iCorrectieAangifteperiode = -1, DBNull.Value, iCorrectieAangifteperiode)

        If chk.IsChecked = True Then
            ' Only the exact text "0" is blanked, in both the text box and the row.
            If txtSuppliesAmount.Text = "0" Then
                txtSuppliesAmount.Text = ""
                currentICPDataRow.Item("SuppliesAmount") = ""
            End If

            If txtServicesAmount.Text = "0" Then
                txtServicesAmount.Text = ""
                currentICPDataRow.Item("ServicesAmount") = ""
            End If

            If txtSuppliesABCAmount.Text = "0" Then
                txtSuppliesABCAmount.Text = ""
                currentICPDataRow.Item("SuppliesABCAmount") = ""
            End If

            ToonPopupCorrectiePeriode(True)
        End If
        BerekenTotalenICP()
    End Sub
#End Region

#Region "Valideren BTW-Identificatienummer"

    ''' <summary>
    ''' Clears the tooltip first, so rows without a validation show none. The date is shown only
    ''' when the row is validated and DatumValidatie parses as a date, formatted as dd-MM-yyyy.
    ''' </summary>
    Private Sub imgICPValidatie_MouseEnter(sender As Object, e As MouseEventArgs)
        imgICPValidatie.ToolTip = Nothing
        If currentICPDataRow IsNot Nothing Then
            If CType(currentICPDataRow.Item("IsGevalideerd"), Boolean) AndAlso
                IsDate(currentICPDataRow.Item("DatumValidatie")) Then
                Dim dDatumValidatie As Date = CDate(currentICPDataRow.Item("DatumValidatie"))
                Dim sToolTipText As String = "Dit nummer is op " & Format(dDatumValidatie, "dd-MM-yyyy") & " gevalideerd!"
                imgICPValidatie.ToolTip = sToolTipText
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks the typed country code and VAT number through CheckVat and stores the outcome in the
    ''' selected row. A returned date means the check completed, and bGevalidatie then tells valid
    ''' from invalid. A valid number stores the date and address and locks the VAT box; an invalid
    ''' one clears them and unlocks it. A message is shown on every path after the input check.
    ''' </summary>
    Private Sub cmdICPValidatie_Click(sender As Object, e As RoutedEventArgs)
        Dim sCountryCodeISOEC As String = txtCountryCodeISOEC.Text
        Dim sVATIdentificationNumberNational As String = txtVATIdentificationNumberNational.Text
        If sCountryCodeISOEC = "" Or sVATIdentificationNumberNational = "" Then
            PMmisc.Information("Om te kunnen valideren dient u zowel de landcode als het BTW-identificatienummer in te vullen.", Me)
            Exit Sub
        End If

        Dim sAfnemer As String = ""
        Dim sAfnemerAdres As String = ""
        Dim sMessage As String = ""

        Dim bGevalidatie As Boolean = False
        Dim dDatumValidatie As Object = CheckVat(sCountryCodeISOEC, sVATIdentificationNumberNational, bGevalidatie, sAfnemer, sAfnemerAdres, sMessage, True)

        ' Nothing means the check itself did not complete, so the row is left untouched and only
        ' an error message is built.
        If dDatumValidatie IsNot Nothing Then
            currentICPDataRow.Item("IsGevalideerd") = bGevalidatie
            ' The returned customer name replaces the row's name only when it is non-empty and not
            ' "---".
            If sAfnemer <> "" And sAfnemer <> "---" Then
                currentICPDataRow.Item("Afnemer") = sAfnemer
                txtICPAfnemer.Text = sAfnemer
            End If
            sMessage = "Het nummer " & sCountryCodeISOEC & " " & sVATIdentificationNumberNational & " is "
            If bGevalidatie Then
                currentICPDataRow.Item("DatumValidatie") = dDatumValidatie
                currentICPDataRow.Item("AfnemerAdres") = sAfnemerAdres
                txtVATIdentificationNumberNational.IsEnabled = False
                sMessage = sMessage & "valide bevonden."
            Else
                currentICPDataRow.Item("DatumValidatie") = DBNull.Value
                currentICPDataRow.Item("AfnemerAdres") = ""
                txtVATIdentificationNumberNational.IsEnabled = True
                sMessage = sMessage & "niet valide."
            End If
        Else
            ' An empty sMessage from CheckVat falls back to a generic error text; otherwise
            ' CheckVat's message is embedded below the number.
            If sMessage = "" Then
                sMessage = "Er is een onbekende fout opgetreden bij het valideren. Probeer het later opnieuw of neem eventueel contact op met de afdeling Helpdesk."
            Else
                sMessage = "Bij het valideren van het nummer " & sCountryCodeISOEC & " " & sVATIdentificationNumberNational & " is de volgende fout opgetreden:" & Environment.NewLine & Environment.NewLine & sMessage
            End If
        End If

        PMmisc.Information(sMessage, Me)
    End Sub

#End Region

#End Region

#End Region

#End Region


End Class
