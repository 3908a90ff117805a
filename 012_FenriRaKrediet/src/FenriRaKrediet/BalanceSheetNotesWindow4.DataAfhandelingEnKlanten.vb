' Moves the window's form data between WPF controls and the first row of DataTables, and handles
' the customer list's context menu and the popup for picking a customer and TordeLix periods.
' DataAfhandelingKrediet maps a fixed set of controls by hand, while the two tab-sheet routines
' find grids under a panel and pass them to DataAfhandelingGrid. DataAfhandelingGrid links each
' control to a column by dropping the first three characters of its name. Each loader reuses the
' table's first row, or adds a new row when the table is empty. The menu handlers read the
' selected list row, update or delete the report record, refresh the list and open PopupNieuw.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports SortableWPFGridView

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

#Region "Declareer tordelix waarden"

#End Region

    ''' <summary>
    ''' These controls are read and written by DataAfhandelingKrediet by name, outside the
    ''' name-based mapping that DataAfhandelingGrid applies to grid children.
    ''' </summary>
    Friend WithEvents txtAlgemeenKvknummer As TextBox
    Friend WithEvents chkAlgemeenBinnenlandsAdres As RadioButton
    Friend WithEvents chkGrondslagenGoodwillMeerDan5Jaar As CheckBox
    Friend WithEvents chkGrondslagenMvaWilleKeurigeAfschrijving As CheckBox

#Region "Data Afhandeling"

    ''' <summary>
    ''' Copies the address choice, the Chamber of Commerce number text, the two accounting-policy
    ''' check boxes and the four TordeLix year/period fields between the controls and row 0 of
    ''' virtualPMdtKrediet: bSave True writes the controls into the row, False fills the controls
    ''' and the i-variables from the row.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(ByVal bSave As Boolean)
        Dim dKrediet As DataRow = Nothing
        ' Rows(0) throws on an empty table, and the catch adds a new row. After this block
        ' dKrediet is always attached to the table, but a new row has only the four tordelix
        ' columns filled.
        Try
            ' Controleer of Dataset.tblAanvraagKrediet 1 rij bevat
            dKrediet = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            ' Dataset is leeg: maak een nieuwe rij aan
            dKrediet = virtualPMdtKrediet.NewRow()
            ' Voeg rij toe aan tabel
            virtualPMdtKrediet.Rows.Add(dKrediet)
            ' Vul rij
            dKrediet("TordeLixJaar") = iTordeLixJaar.ToString
            dKrediet("TordeLixPeriode") = iTordeLixPeriode.ToString
            dKrediet("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            dKrediet("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
        End Try
        ' Any failed conversion ends every assignment after it without notice. A null boolean
        ' column loads as False. Fields already set keep their values. The DataSet of 2009 has no
        ' Grondslagen columns, so those two check boxes are skipped there.
        Try
            If bSave Then ' Save data
                dKrediet("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                dKrediet("AlgemeenKvknummer") = txtAlgemeenKvknummer.Text.Trim
                If dKrediet.Table.Columns.Contains("GrondslagenGoodwillMeerDan5Jaar") Then
                    dKrediet("GrondslagenGoodwillMeerDan5Jaar") = chkGrondslagenGoodwillMeerDan5Jaar.IsChecked
                    dKrediet("GrondslagenMvaWilleKeurigeAfschrijving") = chkGrondslagenMvaWilleKeurigeAfschrijving.IsChecked
                End If
                ' The TordeLix values are always written back from the window's variables on save,
                ' so the row follows whatever period choice the variables currently hold.
                dKrediet("TordeLixJaar") = iTordeLixJaar.ToString
                dKrediet("TordeLixPeriode") = iTordeLixPeriode.ToString
                dKrediet("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                dKrediet("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
            Else ' Load data
                ' The two radio buttons are always set as a pair, so exactly one is checked after
                ' loading; a null or False value selects the domestic address.
                If Not dKrediet.IsNull("AlgemeenBuitenlandsAdres") AndAlso CBool(dKrediet("AlgemeenBuitenlandsAdres")) Then
                    chkAlgemeenBinnenlandsAdres.IsChecked = False
                    chkAlgemeenBuitenlandsAdres.IsChecked = True
                Else
                    chkAlgemeenBinnenlandsAdres.IsChecked = True
                    chkAlgemeenBuitenlandsAdres.IsChecked = False
                End If
                txtAlgemeenKvknummer.Text = dKrediet("AlgemeenKvknummer").ToString
                If dKrediet.Table.Columns.Contains("GrondslagenGoodwillMeerDan5Jaar") Then
                    chkGrondslagenGoodwillMeerDan5Jaar.IsChecked = Not dKrediet.IsNull("GrondslagenGoodwillMeerDan5Jaar") AndAlso CBool(dKrediet("GrondslagenGoodwillMeerDan5Jaar"))
                    chkGrondslagenMvaWilleKeurigeAfschrijving.IsChecked = Not dKrediet.IsNull("GrondslagenMvaWilleKeurigeAfschrijving") AndAlso CBool(dKrediet("GrondslagenMvaWilleKeurigeAfschrijving"))
                End If
                ' CInt on the stored strings turns them back into the window's integer period
                ' fields; a null or non-numeric value throws here, so the remaining fields keep
                ' their earlier values.
                iTordeLixJaar = CInt(dKrediet("TordeLixJaar"))
                iTordeLixPeriode = CInt(dKrediet("TordeLixPeriode"))
                iTordeLixJaarVorig = CInt(dKrediet("TordeLixJaarVorig"))
                iTordeLixPeriodeVorig = CInt(dKrediet("TordeLixPeriodeVorig"))

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads or saves one grid against row 0 of dt. When dt was empty, a new row is created and,
    ''' for the grdWenv grid with bVorigePeriodeTordeLix set, ImportRecordEnOfTordeLix(True) then
    ''' runs to fill in more data.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(ByVal bOpslaan As Boolean, ByVal dt As DataTable, ByVal grd As Grid, Optional ByVal bSkipCheckBox As Boolean = False, Optional ByVal bVorigePeriodeTordeLix As Boolean = False)
        ' Dit is een generieke Sub voor het eenmalig afhandelen van grids
        ' Data wordt vanuit dRow in dt geplaatst, of de andere kant op afhankelijk van bOpslaan

        Dim dRow As DataRow = Nothing
        ' Set to True only when the table had no row, so the import below runs at most for a
        ' freshly created record.
        Dim bImportBijvullen As Boolean = False

        Try
            dRow = dt.Rows(0)
        Catch ex As Exception
            dRow = dt.NewRow()
            dt.Rows.Add(dRow)
            ' A new row holds only column defaults; any whose text is "0" or "0,00" is replaced by
            ' an empty string so the controls start out blank instead of showing zero.
            For i = 0 To dt.Columns.Count - 1
                Dim sWaarde = dRow(i).ToString
                If sWaarde = "0" Or sWaarde = "0,00" Then
                    dRow(i) = ""
                End If
            Next
            ' Als het stuk pas is vrijgegeven, kan het zo zijn dat er vanuit balans/winnen/verliesrekenin nog extra gegevens moeten worden toegevoegd
            ' Dit betekent een extra sql update
            bImportBijvullen = True
        End Try

        ' The grid is filled or read after the row exists, so on load a new record shows the
        ' blanked defaults.
        DataAfhandelingGrid(bOpslaan, grd, dRow)

        ' Names are compared instead of references; only the grdWenv grid can trigger the import.
        If grd.Name = grdWenv.Name Then
            If bVorigePeriodeTordeLix And bImportBijvullen Then
                ImportRecordEnOfTordeLix(True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads or saves every grid reached through the expanders in stp against a single row of dt,
    ''' so all those grids share one record. Only two layouts are walked: an expander holding a
    ''' grid, and an expander holding a StackPanel whose expanders hold grids. Controls nested any
    ''' deeper are not reached.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(ByVal bOpslaan As Boolean, ByVal dt As DataTable, ByVal stp As StackPanel)
        ' Dit is een generieke Sub voor het eenmalig afhandelen van expanders
        ' Data wordt vanuit dRow in dt geplaatst, of de andere kant op afhankelijk van bOpslaan

        Dim dRow As DataRow = Nothing

        ' An empty table gets a new row with its "0"/"0,00" defaults blanked, in the same way as
        ' in DataAfhandelingEnkelvoudigeTabBladen, but no import follows.
        Try
            dRow = dt.Rows(0)
        Catch ex As Exception
            dRow = dt.NewRow()
            dt.Rows.Add(dRow)
            For i = 0 To dt.Columns.Count - 1
                Dim sWaarde = dRow(i).ToString
                If sWaarde = "0" Or sWaarde = "0,00" Then
                    dRow(i) = ""
                End If
            Next
        End Try

        For Each Obj In stp.Children
            If TypeOf Obj Is Expander Then
                ' LogicalTreeHelper returns the expander's content, so this loop finds the grid or
                ' StackPanel placed directly inside it.
                For Each ObjB In LogicalTreeHelper.GetChildren(Obj)
                    If TypeOf ObjB Is Grid Or TypeOf ObjB Is StackPanel Then ' Grid
                        ' Is een gewone grid. Plaats dto 
                        If TypeOf ObjB Is Grid Then
                            DataAfhandelingGrid(bOpslaan, DirectCast(ObjB, Grid), dRow)
                        ElseIf TypeOf ObjB Is StackPanel Then ' Stackpanel
                            For Each objC In ObjB.Children
                                If TypeOf objC Is Expander Then
                                    For Each objD In LogicalTreeHelper.GetChildren(objC)
                                        If TypeOf objD Is Grid Then
                                            DataAfhandelingGrid(bOpslaan, DirectCast(objD, Grid), dRow)
                                        End If
                                    Next objD
                                End If
                            Next objC
                        End If

                    End If
                Next ObjB
            End If
        Next Obj

    End Sub

    ''' <summary>
    ''' Maps only the direct children of grd; a control in a nested panel is skipped. The column
    ''' name is the control name minus its three-letter prefix, e.g. txtAlgemeenKvknummer maps to
    ''' column AlgemeenKvknummer.
    ''' </summary>
    Private Sub DataAfhandelingGrid(ByVal bOpslaan As Boolean, ByVal grd As Grid, ByVal dRow As DataRow)
        Dim sVariabele As String = ""
        For Each Obj In grd.Children
            If TypeOf Obj Is TextBox Or TypeOf Obj Is CheckBox Or TypeOf Obj Is ComboBox Or TypeOf Obj Is BRANODEX.DatePicker Then
                If TypeOf Obj Is TextBox Then
                    Dim txt = DirectCast(Obj, TextBox)
                    sVariabele = txt.Name.Substring(3)
                    ' Each control has its own Try, so a control without a matching column, or a
                    ' value that cannot be converted, is skipped and the others are still handled.
                    Try
                        If bOpslaan Then
                            dRow(sVariabele) = txt.Text.Trim
                        Else
                            txt.Text = dRow(sVariabele).ToString
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf Obj Is CheckBox Then
                    Dim chk As CheckBox = DirectCast(Obj, CheckBox)
                    sVariabele = chk.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            dRow(sVariabele) = chk.IsChecked
                        Else
                            ' CBool on a null column throws and is swallowed, so the check box
                            ' keeps its earlier state rather than being cleared.
                            chk.IsChecked = CBool(dRow(sVariabele))
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf Obj Is ComboBox Then
                    Dim cmb As ComboBox = DirectCast(Obj, ComboBox)
                    sVariabele = cmb.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            dRow(sVariabele) = cmb.Text.Trim
                        Else
                            cmb.Text = dRow(sVariabele).ToString
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf Obj Is BRANODEX.DatePicker Then
                    Dim dtp As BRANODEX.DatePicker = DirectCast(Obj, BRANODEX.DatePicker)
                    sVariabele = dtp.Name.Substring(3)
                    Dim dt As DateTime
                    Try
                        If bOpslaan Then
                            If dtp.SelectedDate.HasValue Then
                                dt = dtp.SelectedDate.Value

                                ' Dates are stored as text in dd-MM-yyyy form, and an empty
                                ' selection is stored as an empty string; the loader below depends
                                ' on this layout.
                                dRow(sVariabele) = Format(dt, "dd-MM-yyyy")
                            Else
                                dRow(sVariabele) = ""
                            End If
                        Else
                            Dim sDate = dRow(sVariabele).ToString
                            If sDate <> "" Then
                                ' Parses by fixed positions that match the saved layout:
                                ' characters 7 to 10 give the year, 4 to 5 the month and 1 to 2
                                ' the day. Text in any other layout throws, and the picker keeps
                                ' its value.
                                dt = New DateTime(CInt(sDate.Substring(6, 4)), CInt(sDate.Substring(3, 2)), CInt(sDate.Substring(0, 2)))
                                dtp.SelectedDate = dt
                            Else
                                dtp.SelectedDate = Nothing
                            End If
                        End If
                    Catch
                    End Try
                End If
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Sets up the customer list's context menu each time it opens. Menu items 1, 3 and 5 are taken
    ''' by position, so reordering the menu resource changes which items this code alters.
    ''' </summary>
    Private Sub lvwKlanten_ContextMenuOpening(ByVal sender As Object, ByVal e As Windows.Controls.ContextMenuEventArgs)
        Dim cm = DirectCast(FindResource("lvwKlantenContextMenu"), ContextMenu)
        Dim mnuVerzond As MenuItem = DirectCast(cm.Items(1), MenuItem)
        Dim mnuInlezen As MenuItem = DirectCast(cm.Items(3), MenuItem)
        Dim mnuDelete As MenuItem = DirectCast(cm.Items(5), MenuItem)
        Dim bHeeftVerzondenRapporten = False
        Dim sInlezen = "Inlezen financiële gegevens"
        Dim bAlleOptiesUitschakelen = False
        Dim sVerzon = "Geselecteerde rapportage verwijderen"
        Dim sIcon As String = "pack://application:,,,/PM.Images;component/Dark\Delete16.png"
        Dim sIconOpacity As Double = 1.0
        ' With an empty list or no RapportID, all three items stay disabled and keep their default
        ' headers.
        If lvwKlanten.Items.Count > 0 Then
            Dim sRapportID As String = ""
            Dim bVerzonden As Boolean = False
            Try
                Dim dr = PMmisc.GetSelectedDataRowFromListView(lvwKlanten)
                sRapportID = PMmisc.GetValueFromSelectedRow(dr, "RapportID").ToString
                ' Any failure here leaves sRapportID empty, so the menu falls back to everything
                ' disabled.
                bVerzonden = CheckVerzonden(False)
            Catch ex As Exception

            End Try
            If sRapportID <> "" Then
                bAlleOptiesUitschakelen = True
                bHeeftVerzondenRapporten = True
                ' For a report that has been sent, the import item is disabled and the first item
                ' changes from deleting the report to un-marking it, with a different icon at 0.9
                ' opacity; mnuKlantVerwijderen takes the same branch.
                If bVerzonden Then
                    bHeeftVerzondenRapporten = False
                    sVerzon = "Geselecteerde rapportage markeren als niet verzonden"
                    sIcon = "pack://application:,,,/PM.Images;component/Dark\Incomplete16.png"
                    sIconOpacity = 0.9
                End If
                If bVorigePeriode Then
                    sInlezen = sInlezen & " vorige periode"
                End If
            End If
        End If
        mnuVerzond.IsEnabled = bAlleOptiesUitschakelen
        mnuInlezen.IsEnabled = bHeeftVerzondenRapporten
        mnuDelete.IsEnabled = bAlleOptiesUitschakelen
        mnuVerzond.Header = sVerzon
        mnuInlezen.Header = sInlezen

        ' Icon loading is guarded, so a missing image resource leaves the previous icon in place
        ' without breaking the menu.
        Try
            Dim ic As New Imaging.BitmapImage(
                               New Uri(sIcon, UriKind.Absolute))
            DirectCast(mnuVerzond.Icon, Image).Source = ic
            DirectCast(mnuVerzond.Icon, Image).Opacity = sIconOpacity
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the new-customer popup centred on the window, with the customer combo enabled and its
    ''' drop-down opened. This happens only when CheckVerzonden(False) or CheckOpslaan() returns
    ''' True.
    ''' </summary>
    Private Sub mnuKlantToevoegen_Click(sender As Object, e As RoutedEventArgs)
        If CheckVerzonden(False) OrElse CheckOpslaan() Then
            cmbPopupNieuwKlant.IsEnabled = True
            txtInfoPopupNieuwKlantKiesKlant.Text = "Kies een klant"
            VulPopupNieuwKlantCombo()
            LeegmakenTordeLixPerioden()

            ZichtbaarheidPopNieuwTordeLix(True)

            PopupNieuw.Placement = Primitives.PlacementMode.Center
            PopupNieuw.IsOpen = True
            ' StaysOpen is False, so a click outside the popup closes it.
            PopupNieuw.StaysOpen = False
            cmbPopupNieuwKlant.Focus()
            cmbPopupNieuwKlant.IsDropDownOpen = True

        End If
    End Sub

    ''' <summary>
    ''' Opens the same popup at the mouse so the TordeLix periods can be changed for the selected
    ''' customer. The current four period values are first copied into the Temp fields, and the
    ''' customer combo is disabled.
    ''' </summary>
    Private Sub mnuTordeLixPeriode_Click(sender As Object, e As RoutedEventArgs)
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig
        cmbPopupNieuwKlant.IsEnabled = False

        txtInfoPopupNieuwKlantKiesKlant.Text = "Klant"

        Try
            cmbPopupNieuwKlant.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "ZoekCode").ToString
            VulComboosTordeLixJaren(iActieveRelatieID)

            ' The stored periods are read from the credit row rather than from the variables. A
            ' year of 0 means no period is set, and the matching combos are then left unselected.
            Dim drRec As DataRow = virtualPMdtKrediet.Rows(0)
            Dim iBbJaar As Integer = CInt(drRec("TordeLixJaar"))
            Dim iBbPeriode As Integer = CInt(drRec("TordeLixPeriode"))
            Dim iBbJaarVorig As Integer = CInt(drRec("TordeLixJaarVorig"))
            Dim iBbPeriodeVorig As Integer = CInt(drRec("TordeLixPeriodeVorig"))

            If iBbJaar <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iBbJaar.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iBbPeriode.ToString)
            End If
            If iBbJaarVorig <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarVorig, iBbJaarVorig.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iBbPeriodeVorig.ToString)
            End If
        Catch ex As Exception

        End Try

        ZichtbaarheidPopNieuwTordeLix(False)

        PopupNieuw.Placement = Primitives.PlacementMode.MousePoint
        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False

    End Sub

    ''' <summary>
    ''' Selects the first item whose content text equals sWaarde; if none matches, the selection is
    ''' left as it is. Every item is expected to be a ComboBoxItem.
    ''' </summary>
    Private Sub ZetComboItem(ByVal cmb As ComboBox, ByVal sWaarde As String)
        For Each Itm As ComboBoxItem In cmb.Items
            If Itm.Content.ToString = sWaarde Then
                cmb.SelectedItem = Itm
                Return
            End If
        Next
    End Sub

    Private Sub mnuKlantVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        ' A sent report is not deleted: after confirmation its Verzonden flag is set to False, and
        ' when the list showed only sent reports the filter switches to all so the row stays
        ' visible.
        If CheckVerzonden(False) Then
            If PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & Environment.NewLine & Environment.NewLine & "Mogelijk is de eerder verzonden rapportage nog niet in orde." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.No Then Exit Sub
            Dim cols As New Hashtable
            Dim wCols As New Hashtable

            wCols.Add("RapportID", iActieveRapportage)
            cols.Add("Verzonden", False)

            PMdb.UpdateRecords("tblXbrlRapportage", cols, wCols)

            If chkToonVerzonden.IsChecked = True Then
                chkToonAlle.IsChecked = True
            End If
            VulKlantenLijst(True, False)
            Exit Sub
        End If
        ' Deletion needs a second confirmation and removes the tblXbrlRapportage record whose
        ' RapportID is iActieveRapportage.
        If PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & iRapportageJaar.ToString & " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Windows.Forms.DialogResult.No Then Exit Sub

        Mouse.OverrideCursor = Cursors.Wait
        Try
            Dim id As Long
            id = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID")
            Dim wCols As New Hashtable
            wCols.Add("RapportID", iActieveRapportage)
            PMdb.DeleteRecords("tblXbrlRapportage", wCols)
            VulKlantenLijst(False, False)

        Catch ex As Exception
            Mouse.OverrideCursor = Nothing
            PMmisc.Information("Het verwijderen van de rapportage is mislukt." & Environment.NewLine & Environment.NewLine & ex.Message, Me)
        End Try

        ' The catch handles every failure, so the wait cursor is always reset here.
        Mouse.OverrideCursor = Nothing
    End Sub


    Private Sub mnuTordeLix_Click(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Starts the TordeLix import only when a year and a period are both non-zero, using the
    ''' previous-period pair when bVorigePeriode is set and the current pair otherwise; if not, the
    ''' user is told to choose the periods first.
    ''' </summary>
    Private Sub mnuKlantTordeLix_Click(sender As Object, e As RoutedEventArgs)
        If (Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or (bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
            ImportRecordEnOfTordeLix(True)
            tabBalans.Focus()
        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & Environment.NewLine & Environment.NewLine & "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
        End If

    End Sub

    Private Sub mnuKlantGegevens_Click(sender As Object, e As RoutedEventArgs)
        Dim iID As Integer = 0
        Try
            ' The RelatieID text is converted to Integer on assignment; with no selection or a bad
            ' value the dialog does not open and nothing is reported.
            iID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID").ToString
            Dim frmGegevens As BRANODEX.frmRelatieInfo
            frmGegevens = New BRANODEX.frmRelatieInfo
            frmGegevens.pub_iRelatieID = iID
            frmGegevens.ShowDialog()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Fills the popup's customer combo with the rows returned for iRapportageJaar and
    ''' sBerichtsoort and uses RelatieID as the selected value.
    ''' </summary>
    Private Sub VulPopupNieuwKlantCombo()
        Dim sSql = PMfuncties.HaalSqlVulPopupNieuwKlantCombo(iRapportageJaar, sBerichtsoort)
        Dim dt As New DataTable
        PMdb.GetData(sSql, dt)
        ' The selection handler is detached while the combo is rebound and reset to index -1, so
        ' refilling it does not count as a user choice; it is attached again afterwards, even when
        ' binding fails.
        RemoveHandler cmbPopupNieuwKlant.SelectionChanged, AddressOf cmbPopupNieuwKlant_SelectionChanged
        Try
            cmbPopupNieuwKlant.DataContext = dt
            cmbPopupNieuwKlant.SelectedValuePath = dt.Columns("RelatieID").ToString
            cmbPopupNieuwKlant.SelectedIndex = -1
        Catch
        End Try
        AddHandler cmbPopupNieuwKlant.SelectionChanged, AddressOf cmbPopupNieuwKlant_SelectionChanged
    End Sub

End Class
End Namespace
