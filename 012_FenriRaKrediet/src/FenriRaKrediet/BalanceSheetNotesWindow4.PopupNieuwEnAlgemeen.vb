' Drives part of a WPF window for financial-statement reports: a new-report popup, the general
' company-details form and the balance and profit-and-loss forms. In the popup, picking a client
' loads its TordeLix years, and picking a year loads that year's periods. Confirming either
' inserts a tblXbrlRapportage row or, when the client combo is disabled for an existing report,
' offers a re-import. The general form switches between domestic and foreign address fields, fills
' fixed choice lists and looks up country names. The balance and profit-and-loss handlers check
' edited values against the current or previous-period table, show tooltips and scroll between
' sections.
Imports PM.BlockFunctions
Imports System.Runtime.InteropServices
Imports PM.DataGridFunctions
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

#Region "Global variables"

    ''' <summary>
    ''' Database handle shared by every query and insert here: the year and period lookups, the
    ''' highest-period lookup and the report insert.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase

    ''' <summary>
    ''' List of reports. It is refilled and the new row is selected after a report is inserted.
    ''' </summary>
    Friend WithEvents lvwKlanten As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' With chkToonVerzonden, this selects which reports the list shows. A new report is not yet
    ''' sent, so the confirm handler switches to this option before refilling.
    ''' </summary>
    Friend WithEvents chkToonAlle As RadioButton
    Friend WithEvents chkToonVerzonden As RadioButton
    Friend WithEvents grdAlgemeen As Grid
    Friend WithEvents cmbLegalForm As ComboBox
    Friend WithEvents chkAlgemeenBuitenlandsAdres As RadioButton
    Friend WithEvents txtInfoAlgemeen1 As TextBlock
    Friend WithEvents txtStreetNameNL As TextBox
    Friend WithEvents txtStreetNameAbroad As TextBox
    Friend WithEvents txtHouseNumberNL As TextBox
    Friend WithEvents txtHouseNumberAbroad As TextBox
    Friend WithEvents txtHouseNumberAddition As TextBox
    Friend WithEvents txtPostalCodeNL As TextBox
    Friend WithEvents txtPostalCodeAbroad As TextBox
    Friend WithEvents txtPlaceOfResidenceNL As TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As TextBox
    Friend WithEvents txtDescriptionLocationNL As TextBox
    Friend WithEvents txtDescriptionLocationAbroad As TextBox
    Friend WithEvents txtInfoAlgemeen4 As TextBlock
    Friend WithEvents txtPOBoxNumber As TextBox
    Friend WithEvents txtInfoAlgemeen2 As TextBlock
    Friend WithEvents txtNameRegion As TextBox
    Friend WithEvents txtInfoAlgemeen3 As TextBlock
    Friend WithEvents txtCountryCodeISO As TextBox
    Friend WithEvents txtCountryNameISO As TextBox
    Friend WithEvents cmdAlgemeenLandcode As Button
    Friend WithEvents cmbBankName As ComboBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As ComboBox
    Friend WithEvents cmbFinancialStatementType As ComboBox
    Friend WithEvents cmdBalansTerugNaarTallano As Button
    Friend WithEvents cmdBalansTerugNaarPassiva As Button
    ''' <summary>
    ''' When checked, profit-and-loss edits are checked against the previous-period table, and
    ''' tooltips read the current-period table.
    ''' </summary>
    Friend WithEvents chkWenvVorige As RadioButton

#End Region

#Region "Popup Nieuwe Rapportage"
    ''' <summary>
    ''' Confirm handler for the new-report popup. It checks that every chosen year has a period,
    ''' then stores the years and periods in the TordeLix fields. If the client combo is
    ''' disabled, the popup is editing the active report: it only offers a re-import and returns.
    ''' Otherwise it inserts a tblXbrlRapportage row for the chosen client and selects it in the
    ''' list.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)
        ' The combo texts are read as typed or selected. An empty text means no year or period was
        ' chosen.
        Dim iTordeLixJaarTemp As String = cmbPopupNieuwKlantJaarHuidig.Text
        Dim iTordeLixPeriodeTemp As String = cmbPopupNieuwKlantPeriodeHuidig.Text
        Dim iTordeLixJaarVorigTemp As String = cmbPopupNieuwKlantJaarVorig.Text
        Dim iTordeLixPeriodeVorigTemp As String = cmbPopupNieuwKlantPeriodeVorig.Text

        Dim bError As Boolean = False
        ' The previous-year pair is only validated when previous-period data is included, matching
        ' the conversion block further down.
        If iTordeLixJaarVorigTemp <> "" And bVorigePeriodeOpnemen = True Then
            If iTordeLixPeriodeVorigTemp = "" Then
                bError = True
                cmbPopupNieuwKlantPeriodeVorig.Focus()
            End If
        End If
        If iTordeLixJaarTemp <> "" Then
            If iTordeLixPeriodeTemp = "" Then
                bError = True
                cmbPopupNieuwKlantPeriodeHuidig.Focus()
            End If
        End If

        If bError = True Then
            ' Both checks run before the message is shown, so when both pairs are incomplete,
            ' focus ends on the current-period combo because it is set last.
            Dim sMessage As String = ("U heeft wel een jaar gekozen, maar geen bijbehorende periode." & Environment.NewLine & Environment.NewLine & "Maak het jaar leeg of vul een bijbehorende periode in en probeert u het daarna opnieuw.")
            ' StaysOpen is raised while the message box has focus so the popup does not close when
            ' it loses focus. It is lowered again afterwards.
            PopupNieuw.StaysOpen = True
            PMmisc.msgBoxInfo(sMessage, MessageBoxButton.OK, Me)
            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        'Overnemende TordeLix gegevens
        Try
            If iTordeLixJaarTemp = "" Then
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            Else
                iTordeLixJaar = CInt(iTordeLixJaarTemp)
                iTordeLixPeriode = CInt(iTordeLixPeriodeTemp)
            End If
        Catch ex As Exception
            iTordeLixJaar = 0
            iTordeLixPeriode = 0
        End Try

        'Overnemende TordeLix gegevens vorige jaar
        If bVorigePeriodeOpnemen = True Then
            Try
                If iTordeLixJaarVorigTemp = "" Then
                    iTordeLixJaarVorig = 0
                    iTordeLixPeriodeVorig = 0
                Else
                    iTordeLixJaarVorig = CInt(iTordeLixJaarVorigTemp)
                    iTordeLixPeriodeVorig = CInt(iTordeLixPeriodeVorigTemp)
                End If
            Catch ex As Exception
                iTordeLixJaarVorig = 0
                iTordeLixPeriodeVorig = 0
            End Try
        End If

        ' A disabled client combo means edit mode. The popup closes first, and the chosen values
        ' are compared with iJaarTemp/iPeriodeTemp or their previous-period pair.
        If cmbPopupNieuwKlant.IsEnabled = False Then
            PopupNieuw.IsOpen = False
            Dim sTordeLixJaarMessage As String = ""
            ' bVorigePeriode selects which pair is compared. For example, a stored previous period
            ' of 2022/12 edited to 2022/6 differs, so the re-import question is asked.
            If bVorigePeriode = True Then
                If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                    sTordeLixJaarMessage = ("U heeft de periodegegevens van de vorige periode gewijzigd." & Environment.NewLine & Environment.NewLine & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven." & Environment.NewLine & Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?")
                End If
            Else
                If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                    sTordeLixJaarMessage = ("U heeft de periodegegevens van de huidige periode gewijzigd." & Environment.NewLine & Environment.NewLine & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. Daarnaast worden bijbehorende velden in de toelichtingen overschreven." & Environment.NewLine & Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?")
                End If
            End If

            ' An empty message means nothing changed, so no question is asked and no import runs.
            If sTordeLixJaarMessage <> "" Then
                Dim sbDialogResultMessageBase As System.Windows.MessageBoxResult = PMmisc.Question(sTordeLixJaarMessage, MessageBoxButton.YesNo, Me)
                If sbDialogResultMessageBase = Windows.MessageBoxResult.Yes Then
                    ImportRecordEnOfTordeLix(True)
                End If
            End If

            Exit Sub
        End If

        'Opslaan TordeLix gegevens huidige / vorige jaar
        Dim iRelatieID As Integer = 0
        Try
            ' Any failure to read RelatieID from the selected row leaves it at 0, which the check
            ' below treats as no client chosen.
            iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPopupNieuwKlant), "RelatieID")
        Catch ex As Exception
        End Try

        If iRelatieID = 0 Then
            Dim sMessage As String = ("U heeft geen klant gekozen." & Environment.NewLine & Environment.NewLine & "Kies eerst een klant en probeert u het daarna opnieuw.")
            PopupNieuw.StaysOpen = True
            PMmisc.msgBoxInfo(sMessage, MessageBoxButton.OK, Me)
            cmbPopupNieuwKlant.Focus()
            cmbPopupNieuwKlant.IsDropDownOpen = True
            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        ' The wait cursor covers the insert and the list refill. It is cleared only at the end of
        ' the method.
        Mouse.OverrideCursor = Cursors.Wait

        Dim iRapportID As Long = 0
        Try
            Dim hashTable As New Hashtable

            hashTable.Add("RelatieID", iRelatieID)
            ' The report year is iRapportageJaar, not the TordeLix year picked in the popup;
            ' the chosen years and periods are not part of this insert.
            hashTable.Add("Jaar", iRapportageJaar)
            hashTable.Add("BerichtSoort", sBerichtsoort)
            ' New reports are always stored with VorigePeriodeOpnemen set, whatever
            ' bVorigePeriodeOpnemen holds in the popup.
            hashTable.Add("VorigePeriodeOpnemen", True)
            hashTable.Add("Gecontroleerd", False)
            hashTable.Add("Verzonden", False)
            hashTable.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie())

            ' The returned key is used below to select the new row. If the insert throws, the key
            ' stays 0.
            iRapportID = PMdb.InsertRecord("tblXbrlRapportage", hashTable)
            If PMdb.ErrorCount > 0 Then
                PMdb.GetErrorMessages(True)
            End If
        Catch ex As Exception

        End Try

        ' A new report is not yet sent, so the "show sent" filter would hide it.
        If chkToonVerzonden.IsChecked = True Then
            chkToonAlle.IsChecked = True
        End If

        VulKlantenLijst(False, False)

        If lvwKlanten.Items.Count > 0 Then
            Try
                ' Selection is by RapportID text. If no row matches or SelectedIndex is invalid,
                ' the exception is swallowed and the list keeps its default state.
                PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", CStr(iRapportID))
                lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))
            Catch ex As Exception

            End Try
        End If

        PopupNieuw.IsOpen = False

        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' A new client invalidates all year and period choices, so they are cleared before the
    ''' client's years are loaded. Any error leaves the four combos empty.
    ''' </summary>
    Private Sub cmbPopupNieuwKlant_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            LeegmakenTordeLixPerioden()

            Dim iRelatieID As Integer = cmbPopupNieuwKlant.SelectedValue
            VulComboosTordeLixJaren(iRelatieID)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Clears both year combos and both period combos. The year handlers are detached first so that
    ''' clearing a selected year does not reload periods for a year that is being removed.
    ''' </summary>
    Private Sub LeegmakenTordeLixPerioden()
        RemoveHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        ' Both year combos share one handler, which tells them apart by control name.
        RemoveHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()
        cmbPopupNieuwKlantPeriodeHuidig.Items.Clear()
        cmbPopupNieuwKlantPeriodeVorig.Items.Clear()

        cmbPopupNieuwKlantJaarHuidig.Text = ""
        cmbPopupNieuwKlantJaarVorig.Text = ""
        cmbPopupNieuwKlantPeriodeHuidig.Text = ""
        cmbPopupNieuwKlantPeriodeVorig.Text = ""

        ' The handlers are reattached after the texts are blanked, so only later user selections
        ' load periods.
        AddHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        AddHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
    End Sub
    ''' <summary>
    ''' Handles both year combos. The sender's name picks the matching period combo, and that combo
    ''' is emptied before it is refilled.
    ''' </summary>
    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim cmbJaar As ComboBox = CType(sender, ComboBox)
        Dim cmbPeriode As ComboBox = Nothing

        If cmbJaar.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            cmbPeriode = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbPeriode = cmbPopupNieuwKlantPeriodeHuidig
        End If
        cmbPeriode.Items.Clear()

        Dim iRelatieID As Integer = 0
        ' In edit mode the client combo is disabled, so the relation comes from iActieveRelatieID
        ' instead of the combo's selection.
        If cmbPopupNieuwKlant.IsEnabled = True Then
            iRelatieID = cmbPopupNieuwKlant.SelectedValue
        Else
            iRelatieID = iActieveRelatieID
        End If

        Dim iJaar As Integer = 0
        Dim cmbItem As ComboBoxItem = CType(cmbJaar.SelectedItem, ComboBoxItem)
        ' No selected item (for example, after the combo is cleared) leaves the period list empty.
        ' Otherwise the item's text is converted to the Integer year.
        If cmbItem IsNot Nothing Then
            iJaar = cmbItem.Content.ToString
            VulComboTordeLixPeriode(iRelatieID, iJaar, cmbPeriode)
        End If
    End Sub
    ''' <summary>
    ''' Fills the year combos from the client's TordeLix years, relative to iRapportageJaar. With
    ''' 2023, year 2023 goes into both combos and becomes the current text. 2024 is offered only as
    ''' a current year, and 2022 only as a previous year and becomes the previous text. All other
    ''' years are skipped.
    ''' </summary>
    Private Sub VulComboosTordeLixJaren(iRelatieID As Integer)
        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()

        Dim sSQLComboTordeLixJaren As String = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)

        Dim dtCodes As New System.Data.DataTable
        PMdb.GetData(sSQLComboTordeLixJaren, dtCodes)

        ' An empty filter and sort return every row in table order, so the combo items follow the
        ' order of the query result.
        Dim oRows() As DataRow = dtCodes.Select("", "")

        For Each dr As DataRow In oRows
            Dim sJaar As String = (dr("Year").ToString)
            If sJaar = iRapportageJaar.ToString Then
                Dim cmbItemJaarHuidig As New ComboBoxItem
                Dim cmbItemJaarVorig As New ComboBoxItem
                cmbItemJaarHuidig.Content = sJaar
                cmbItemJaarVorig.Content = sJaar
                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbItemJaarHuidig)
                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbItemJaarVorig)
                cmbPopupNieuwKlantJaarHuidig.Text = sJaar
            ElseIf sJaar = (iRapportageJaar + 1).ToString Then
                Dim cmbItemJaarHuidig As New ComboBoxItem
                cmbItemJaarHuidig.Content = sJaar
                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbItemJaarHuidig)
            ElseIf sJaar = (iRapportageJaar - 1).ToString Then
                Dim cmbItemJaarVorig As New ComboBoxItem
                cmbItemJaarVorig.Content = sJaar
                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbItemJaarVorig)
                cmbPopupNieuwKlantJaarVorig.Text = sJaar
            End If
        Next

    End Sub
    ''' <summary>
    ''' Fills one period combo with every Period value the query returns for the relation and year.
    ''' </summary>
    Private Sub VulComboTordeLixPeriode(iRelatieID As Integer, iJaar As Integer, cmb As ComboBox)
        cmb.Items.Clear()

        Dim sSQLComboTordeLixPeriode As String = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)

        Dim dtCodes As New System.Data.DataTable
        PMdb.GetData(sSQLComboTordeLixPeriode, dtCodes)

        Dim oRows() As DataRow = dtCodes.Select("", "")

        For Each dr As DataRow In oRows
            Dim cmbItem As New ComboBoxItem
            cmbItem.Content = dr("Period").ToString
            cmb.Items.Add(cmbItem)
        Next

        ' Only a new report gets a preselected period: the highest Period in bb_balance for that
        ' year and company. A failing lookup leaves the text empty. In edit mode the period is
        ' left to the user.
        If cmbPopupNieuwKlant.IsEnabled = True Then
            Try
                Dim iPeriode As Integer = PMdb.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID)
                cmb.Text = iPeriode.ToString
            Catch oErr As Exception

            End Try
        End If

    End Sub

#End Region

#Region "Form algemeen"

    ''' <summary>
    ''' The sender is kept in the shared currentTextBox field, because the check call itself
    ''' receives only the table and grid, with the last two arguments as Nothing.
    ''' </summary>
    Private Sub txtNamebusiness_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' An empty legal form opens without a question. An existing one triggers a warning, since
    ''' changing it clears fields that do not apply.
    ''' </summary>
    Private Sub cmbLegalForm_DropDownOpened(sender As Object, e As EventArgs)
        If cmbLegalForm.Text = "" Then
            'Do nothing
        Else
            Dim sMessage As String = ("Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine & "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?")
            Dim sbDialogResultMessage As System.Windows.MessageBoxResult = PMmisc.Question(sMessage, MessageBoxButton.YesNo, Me)
            If sbDialogResultMessage = Windows.MessageBoxResult.Yes Then
                Try
                    ' The handler is detached while the drop-down is reopened, so opening it again
                    ' does not ask the question a second time. The catch reattaches it if the
                    ' reopen fails.
                    RemoveHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                    cmbLegalForm.Focus()
                    cmbLegalForm.IsDropDownOpen = True
                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                Catch ex As Exception
                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                End Try
            End If
        End If

    End Sub
    Private Sub cmbLegalForm_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim selectedItem As System.Windows.Controls.ComboBoxItem = CType(cmbLegalForm.SelectedItem, ComboBoxItem)
            If selectedItem IsNot Nothing Then
                ' The chosen text becomes the active legal form, and field visibility is then
                ' recalculated for it. A cleared selection only empties the value.
                sActieveRechtsvorm = selectedItem.Content.ToString
                ZichtbaarheidRechtsvorm()
            Else
                sActieveRechtsvorm = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmbBankName_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim selectedItem As System.Windows.Controls.ComboBoxItem = CType(cmbBankName.SelectedItem, ComboBoxItem)
            If selectedItem IsNot Nothing Then
                ' The message type is the bank name with "_kred" appended: "ING" gives "ING_kred".
                ' No selection or any error gives an empty string.
                sBerichtsoortSBRManager = selectedItem.Content.ToString & "_kred"
            Else
                sBerichtsoortSBRManager = ""
            End If
        Catch ex As Exception
            sBerichtsoortSBRManager = ""
        End Try
    End Sub
    ''' <summary>
    ''' The domestic option's Checked event redraws the address fields. ZichtbaarheidAlgemeen reads
    ''' the foreign option, so only its state matters.
    ''' </summary>
    Private Sub chkAlgemeenBinnenlandsAdres_Checked(sender As Object, e As RoutedEventArgs)
        ZichtbaarheidAlgemeen()
    End Sub
    Private Sub cmdAlgemeenLandcode_Click(sender As Object, e As RoutedEventArgs)
        Dim sCodeAlpha3 As String = txtCountryCodeISO.Text

        ' The picker opens near the cursor: 20 pixels to the right of it and 180 pixels above it,
        ' in screen coordinates.
        Dim p As System.Windows.Point = Me.PointToScreen(Mouse.GetPosition(Me))
        Dim frm As New LandcodePicker(sCodeAlpha3)

        frm.Left = p.X + 20
        frm.Top = p.Y - 180

        ' The row filter is set on the shared country table's default view, so it stays in place
        ' for other users of that view after the picker closes.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
        frm.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes

        ' The window is dimmed while the modal picker is open and restored once ShowDialog
        ' returns.
        Me.Opacity = 0.8
        frm.ShowDialog()
        Me.Opacity = 1

        sCodeAlpha3 = frm.sLandcode

        ' The picker returns "Annuleren" on cancel. The code and name boxes are then left
        ' unchanged.
        If sCodeAlpha3 = "Annuleren" Then
            Exit Sub
        End If

        txtCountryCodeISO.Text = sCodeAlpha3
        Dim sCountry As String = ""

        ' The name is found by matching Alpha3 among Type=1 rows. An empty or unknown code leaves
        ' the name box empty.
        If sCodeAlpha3 <> "" Then
            Dim oRows() As DataRow = PMfuncties.PMdtLandCodes.Select("Type=1", "")
            For Each dr As DataRow In oRows
                Dim sValue As String = dr("Alpha3").ToString
                If sValue = sCodeAlpha3 Then
                    sCountry = dr("Naam").ToString
                    Exit For
                End If
            Next
        End If

        txtCountryNameISO.Text = sCountry

    End Sub
    ''' <summary>
    ''' Shows one address group and hides the other. The names visHidden and visVisible describe the
    ''' domestic case: visVisible drives the domestic fields and visHidden the foreign ones, and
    ''' both values are swapped when the foreign option is checked. Hidden, unlike Collapsed, keeps
    ''' the layout space, so both groups can share grid positions.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeen()
        Dim visHidden As Visibility = Visibility.Hidden
        Dim visVisible As Visibility = Visibility.Visible

        If chkAlgemeenBuitenlandsAdres.IsChecked = True Then
            txtInfoAlgemeen1.Text = "Straat / Huisnr"
            visHidden = Visibility.Visible
            visVisible = Visibility.Hidden
        Else
            ' Only the domestic layout has a house-number addition box, so the label mentions
            ' "Toev." only here.
            txtInfoAlgemeen1.Text = "Straat / Huisnr / Toev."
            visHidden = Visibility.Hidden
            visVisible = Visibility.Visible
        End If

        txtStreetNameNL.Visibility = visVisible
        txtHouseNumberNL.Visibility = visVisible
        txtHouseNumberAddition.Visibility = visVisible
        txtPostalCodeNL.Visibility = visVisible
        txtPlaceOfResidenceNL.Visibility = visVisible
        txtDescriptionLocationNL.Visibility = visVisible

        txtStreetNameAbroad.Visibility = visHidden
        txtHouseNumberAbroad.Visibility = visHidden
        txtHouseNumberAbroad.Visibility = visHidden
        txtPostalCodeAbroad.Visibility = visHidden
        txtPlaceOfResidenceAbroad.Visibility = visHidden
        txtDescriptionLocationAbroad.Visibility = visHidden
        txtNameRegion.Visibility = visHidden
        txtPOBoxNumber.Visibility = visHidden
        txtCountryCodeISO.Visibility = visHidden
        txtCountryNameISO.Visibility = visHidden
        cmdAlgemeenLandcode.Visibility = visHidden
        txtInfoAlgemeen2.Visibility = visHidden
        txtInfoAlgemeen3.Visibility = visHidden
        txtInfoAlgemeen4.Visibility = visHidden

    End Sub
    ''' <summary>
    ''' Adds fixed entries to the combos each time it runs, so calling it twice would duplicate the
    ''' items.
    ''' </summary>
    Private Sub VulComboosAlgemeen()
        Dim cmbItemBalance0 As New ComboBoxItem
        cmbItemBalance0.Content = "Voor"
        Dim cmbItemBalance1 As New ComboBoxItem
        cmbItemBalance1.Content = "Na"
        cmbBalanceSheetBeforeAfterAppropriationResults.Items.Add(cmbItemBalance0)
        cmbBalanceSheetBeforeAfterAppropriationResults.Items.Add(cmbItemBalance1)

        Dim cmbItemFinancial As New ComboBoxItem
        cmbItemFinancial.Content = "Vennootschappelijk"
        cmbFinancialStatementType.Items.Add(cmbItemFinancial)

        ' Split runs once before the loop starts, so reusing sLegalForm as the loop variable does
        ' not change the six legal forms being iterated. The bank list below works the same way
        ' with three names.
        Dim sLegalForm As String = "Besloten vennootschap;Naamloze vennootschap;Eenmanszaak;Maatschap;Commanditaire vennootschap;Vennootschap onder firma"
        For Each sLegalForm In sLegalForm.Split(CChar(";"))
            Dim cmbItemLegalForm As New ComboBoxItem
            cmbItemLegalForm.Content = sLegalForm.ToString
            cmbLegalForm.Items.Add(cmbItemLegalForm)
        Next

        Dim sBankName As String = "ABNAMRO;ING;Rabobank"
        For Each sBankName In sBankName.Split(CChar(";"))
            Dim cmbItemBankName As New ComboBoxItem
            cmbItemBankName.Content = sBankName.ToString
            cmbBankName.Items.Add(cmbItemBankName)
        Next

    End Sub

#End Region

#Region "Form Balans & Winst- en verliesrekening"
    ''' <summary>
    ''' Balance edits are checked against the previous-period table when chkBalansVorige is checked,
    ''' and against the current table otherwise.
    ''' </summary>
    Private Sub txtGoodwillFiscal_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        If chkBalansVorige.IsChecked = True Then
            CheckDataIndividueleTextBox(virtualPMdtBalansVorigePeriode, grdBalans, Nothing, Nothing)
        Else
            CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the balance handler, using chkWenvVorige and the profit-and-loss tables.
    ''' </summary>
    Private Sub txtTurnoverNetFiscal_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        If chkWenvVorige.IsChecked = True Then
            CheckDataIndividueleTextBox(virtualPMdtWenvVorigePeriode, grdWenv, Nothing, Nothing)
        Else
            CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' The column name is the control name minus its three-letter prefix: "txtGoodwillFiscal" gives
    ''' "GoodwillFiscal". The tooltip shows that column from the first row of the period that is not
    ''' on screen, as in the other year windows; an empty table leaves no tooltip.
    ''' </summary>
    Private Sub txtGoodwillFiscal_MouseEnter(sender As Object, e As MouseEventArgs)
        Dim txt As TextBox = CType(sender, TextBox)
        txt.ToolTip = Nothing

        Dim sColumName As String = (txt.Name).Substring(3)
        Dim vDt As DataTable = Nothing
        If chkBalansVorige.IsChecked = True Then
            vDt = virtualPMdtBalans
        Else
            vDt = virtualPMdtBalansVorigePeriode
        End If

        ' An empty table means no tooltip. Indexing by column name throws if the control's name
        ' has no matching column.
        If vDt.Rows.Count > 0 Then
            Dim vDr As DataRow = (vDt.Rows)(0)
            Dim sXbrlCode As String = vDr(sColumName).ToString

            txt.ToolTip = sXbrlCode
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the balance tooltip for the profit-and-loss tables. A checked chkWenvVorige reads
    ''' the current table, and an unchecked one reads the previous-period table.
    ''' </summary>
    Private Sub txtTurnoverNetFiscal_MouseEnter(sender As Object, e As MouseEventArgs)
        Dim txt As TextBox = CType(sender, TextBox)
        txt.ToolTip = Nothing

        Dim sColumName As String = (txt.Name).Substring(3)
        Dim vDt As DataTable = Nothing
        If chkWenvVorige.IsChecked = True Then
            vDt = virtualPMdtWenv
        Else
            vDt = virtualPMdtWenvVorigePeriode
        End If

        If vDt.Rows.Count > 0 Then
            Dim vDr As DataRow = (vDt.Rows)(0)
            Dim sXbrlCode As String = vDr(sColumName).ToString

            txt.ToolTip = sXbrlCode
        End If
    End Sub
    ''' <summary>
    ''' One handler serves four navigation buttons. The to-passiva buttons scroll to offset 1895 and
    ''' the back-to-tallano buttons to 0. Focus moves to the button that scrolls the other way.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As RoutedEventArgs)
        Dim cmdBalans As Button = CType(sender, Button)

        ' Stays 0 for the back-to-tallano buttons and for any other sender, so those scroll to the
        ' top.
        Dim iBalanceOffset As Double = 0

        Dim iOffsetBalansPassiva As Double = 1895

        ' Buttons are matched by name, so each of the four buttons needs its own distinct name.
        If cmdBalans.Name = cmdBalansTallanoNaarPassiva.Name Or cmdBalans.Name = cmdBalansTerugNaarPassiva.Name Then
            iBalanceOffset = iOffsetBalansPassiva
            cmdBalansPassivaTerugNaarTallano.Focus()
        ElseIf cmdBalans.Name = cmdBalansPassivaTerugNaarTallano.Name Or cmdBalans.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If

        ' A scroll failure is ignored. The focus change above has already happened.
        Try
            scrBalans.ScrollToVerticalOffset(iBalanceOffset)
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class

End Namespace
