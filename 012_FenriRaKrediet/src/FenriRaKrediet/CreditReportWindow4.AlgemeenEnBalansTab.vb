' Runs the general, balance and Wenv tabs of the credit report window. Combo and checkbox handlers
' write the chosen text into class-level strings and show or hide groups of input fields.
' LostFocus handlers check a single textbox against either the current-period or the
' previous-period table. Navigation buttons scroll the balance and open the matching section on
' the Grondslagen or Toelichting tab. The legal-form handler can reset the statement-type combo,
' which runs that combo's own handler, and VulComboosAlgemeen must fill the combos before any
' selection handler has items to read.
Option Strict Off
Option Explicit On 
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window
#Region "Combos vullen en testen"
    ''' <summary>
    ''' Stores the chosen legal form in sActieveRechtsvorm, refreshes the visibility that depends on
    ''' it, and may force the statement type back to its first entry; a null selection clears the
    ''' field, and any exception is swallowed, leaving the fields as they were.
    ''' </summary>
    Private Sub cmbLegalForm_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Try
            Dim Item As ComboBoxItem = CType(cmbLegalForm.SelectedItem, ComboBoxItem)
            If Item IsNot Nothing Then
                sActieveRechtsvorm = Item.Content.ToString
                ZichtbaarheidRechtsvorm()
                ' And does not short-circuit, so all three tests run; the reset happens only when
                ' the type is not "Vennootschappelijk" and the form is neither named form.
                ' Example: form "Eenmanszaak" with type "Geconsolideerd" sets index 0, which
                ' VulComboosAlgemeen fills with "Vennootschappelijk", while form "Naamloze
                ' vennootschap" keeps "Geconsolideerd".
                If Not sActieveJaarrekeningType = "Vennootschappelijk" And
                    Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then
                    ' Changing the index raises cmbFinancialStatementType_SelectionChanged, which
                    ' updates sActieveJaarrekeningType and its visibility, so both fields stay in
                    ' step.
                    cmbFinancialStatementType.SelectedIndex = 0
                End If
            Else
                sActieveRechtsvorm = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The item text is stored before ZichtbaarheidJaarrekeningType runs, so that helper sees the
    ''' new statement type; a null selection clears it.
    ''' </summary>
    Private Sub cmbFinancialStatementType_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Try
            Dim Item As ComboBoxItem = CType(cmbFinancialStatementType.SelectedItem, ComboBoxItem)
            If Item IsNot Nothing Then
                sActieveJaarrekeningType = Item.Content.ToString
                ZichtbaarheidJaarrekeningType()
            Else
                sActieveJaarrekeningType = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds sBerichtsoortSBRManager from the item text plus "_kred", so an item X gives "X_kred";
    ''' unlike the two handlers above, an exception here also clears the field.
    ''' </summary>
    Private Sub cmbBankName_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim Item As ComboBoxItem = CType(cmbBankName.SelectedItem, ComboBoxItem)
            If Item IsNot Nothing Then
                sBerichtsoortSBRManager = Item.Content.ToString & "_kred"
            Else
                sBerichtsoortSBRManager = ""
            End If
        Catch ex As Exception
            sBerichtsoortSBRManager = ""
        End Try
    End Sub
#End Region
#Region "Interaktie algemeen"
    ''' <summary>
    ''' Address visibility is recomputed from both address checkboxes rather than toggled, so this
    ''' handler needs no state of its own.
    ''' </summary>
    Private Sub chkAlgemeenStatutairAdres_Checked(sender As Object, e As RoutedEventArgs)
        ZichtbaarheidAlgemeenAdres()
    End Sub
    ''' <summary>
    ''' Checking the interim box also checks the differing-period box; unchecking it leaves that box
    ''' alone.
    ''' </summary>
    Private Sub chkInterimReport_Click(sender As Object, e As RoutedEventArgs)
        If chkInterimReport.IsChecked Then
            chkFinancialPeriodDifferentThanAnnualStatus.IsChecked = True
        End If
    End Sub
    Private Sub chkFinancialPeriodDifferentThanAnnualStatus_Checked(sender As Object, e As RoutedEventArgs)
        ' While the interim box is checked the differing-period box is held checked, and an
        ' attempt to clear it is undone here without a visibility refresh; every other state
        ' refreshes the adoption-date and period-button visibility. An indeterminate IsChecked
        ' counts as unchecked in these tests.
        If chkInterimReport.IsChecked AndAlso Not chkFinancialPeriodDifferentThanAnnualStatus.IsChecked Then
            chkFinancialPeriodDifferentThanAnnualStatus.IsChecked = True
        Else
            ZichtbaarheidAlgemeenVastgesteldEnAfwijkendePeriode()
        End If
    End Sub
    Private Sub chkDocumentAdoptionStatus_Checked(sender As Object, e As RoutedEventArgs)
        ZichtbaarheidAlgemeenVastgesteldEnAfwijkendePeriode()
    End Sub
    ''' <summary>
    ''' Three address groups compete for display, and the statutory checkbox takes precedence.
    ''' Statutory checked: only the _Stat fields show. Statutory unchecked with abroad checked: the
    ''' abroad fields plus the info text and abroad checkbox. Both unchecked: the NL fields plus the
    ''' info text and abroad checkbox.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenAdres()
        ' Hidden, unlike Collapsed, keeps a control's layout space reserved, so showing or hiding
        ' a group does not move the surrounding controls.
        Dim VisibleNL_Stat As System.Windows.Visibility = Visibility.Hidden
        Dim VisibleAbroad As System.Windows.Visibility = Visibility.Hidden
        Dim VisibleNL As System.Windows.Visibility = Visibility.Hidden
        Dim VisibleInfo As System.Windows.Visibility = Visibility.Hidden
        If chkAlgemeenStatutairAdres.IsChecked Then
            VisibleAbroad = Visibility.Hidden
            VisibleNL = Visibility.Hidden
            VisibleInfo = Visibility.Hidden
            VisibleNL_Stat = Visibility.Visible
        Else
            VisibleNL_Stat = Visibility.Hidden
            VisibleInfo = Visibility.Visible
            If chkAlgemeenBuitenlandsAdres.IsChecked Then
                VisibleAbroad = Visibility.Visible
                VisibleNL = Visibility.Hidden
            Else
                VisibleAbroad = Visibility.Hidden
                VisibleNL = Visibility.Visible
            End If
        End If
        ' The abroad checkbox is hidden while the statutory address is active, so it cannot be
        ' toggled then.
        txtInfoAlgemeenBuitenlandsAdres.Visibility = VisibleInfo
        chkAlgemeenBuitenlandsAdres.Visibility = VisibleInfo
        txtDescriptionLocationNL_Stat.Visibility = VisibleNL_Stat
        txtStreetNameNL_Stat.Visibility = VisibleNL_Stat
        txtHouseNumberNL_Stat.Visibility = VisibleNL_Stat
        txtHouseNumberAdditionNL_Stat.Visibility = VisibleNL_Stat
        txtPostalCodeNL_Stat.Visibility = VisibleNL_Stat
        txtPlaceOfResidenceNL_Stat.Visibility = VisibleNL_Stat
        txtPOBoxNumberNL_Stat.Visibility = VisibleNL_Stat
        txtNameRegionNL_Stat.Visibility = VisibleNL_Stat
        txtCountryNameISO_NL_Stat.Visibility = VisibleNL_Stat
        txtDescriptionLocationNL.Visibility = VisibleNL
        txtStreetNameNL.Visibility = VisibleNL
        txtHouseNumberNL.Visibility = VisibleNL
        txtHouseNumberAdditionNL.Visibility = VisibleNL
        txtPostalCodeNL.Visibility = VisibleNL
        txtPlaceOfResidenceNL.Visibility = VisibleNL
        txtPOBoxNumberNL.Visibility = VisibleNL
        txtNameRegionNL.Visibility = VisibleNL
        txtCountryNameISO_NL.Visibility = VisibleNL
        txtDescriptionLocationAbroad.Visibility = VisibleAbroad
        txtStreetNameAbroad.Visibility = VisibleAbroad
        txtHouseNumberAbroad.Visibility = VisibleAbroad
        txtHouseNumberAdditionAbroad.Visibility = VisibleAbroad
        txtPostalCodeAbroad.Visibility = VisibleAbroad
        txtPlaceOfResidenceAbroad.Visibility = VisibleAbroad
        txtPOBoxNumberAbroad.Visibility = VisibleAbroad
        txtNameRegionAbroad.Visibility = VisibleAbroad
        txtCountryNameISO_Abroad.Visibility = VisibleAbroad
    End Sub
    ''' <summary>
    ''' Both visibilities are derived from the checkboxes on every call, so the result is the same
    ''' however often or in whatever order the handlers call it.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenVastgesteldEnAfwijkendePeriode()
        Dim lVisibility As Visibility = Visibility.Hidden
        If chkDocumentAdoptionStatus.IsChecked Then
            lVisibility = Visibility.Visible
        End If
        txtDocumentAdoptionDate.Visibility = lVisibility
        Dim VisibleAfwijkendePeriode As System.Windows.Visibility = Visibility.Hidden
        If chkFinancialPeriodDifferentThanAnnualStatus.IsChecked Then
            VisibleAfwijkendePeriode = Visibility.Visible
        End If
        ' The button that opens PopupAlgemeenRapportageperiodeAfwijkend only shows while the
        ' differing-period box is checked.
        cmdAlgemeenRapportageperiodeAfwijkend.Visibility = VisibleAfwijkendePeriode
    End Sub
    ''' <summary>
    ''' Picks the country textbox with the same precedence as ZichtbaarheidAlgemeenAdres, so it
    ''' edits the group on screen. The textbox holds a value from the Naam column; despite their
    ''' names, CountryAlpha3 carries that Naam and CountryName the Alpha3 code.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(sender As Object, e As RoutedEventArgs)
        Dim myTextbox As TextBox = Nothing
        If chkAlgemeenStatutairAdres.IsChecked Then
            myTextbox = txtCountryNameISO_NL_Stat
        ElseIf chkAlgemeenBuitenlandsAdres.IsChecked Then
            myTextbox = txtCountryNameISO_Abroad
        Else
            myTextbox = txtCountryNameISO_NL
        End If

        Dim CountryAlpha3 As String = myTextbox.Text
        Dim CountryName As String = ""
        If CountryAlpha3 <> "" Then
            ' Single quotes are doubled so the text forms a valid string literal in the Select
            ' filter expression.
            For Each myRow In PMfuncties.PMdtLandCodes.Select("Naam='" & CountryAlpha3.Replace("'", "''") & "'")
                ' DataTable.Select compares strings case-insensitively unless the table's
                ' CaseSensitive is set, so this exact check keeps only a row with identical case;
                ' without one, CountryName stays empty and the picker opens with nothing
                ' preselected.
                If myRow.Item("Naam").ToString = CountryAlpha3 Then
                    CountryName = myRow.Item("Alpha3").ToString
                    Exit For
                End If
            Next
        End If
        ' Places the picker 20 pixels right of and 180 pixels above the mouse pointer, in screen
        ' coordinates.
        Dim myAbsolutePosition = Me.PointToScreen(Mouse.GetPosition(Me))
        Dim vensterLandenlijst As New LandcodePicker(CountryName) With {.Left = myAbsolutePosition.X + 20, .Top = myAbsolutePosition.Y - 180}
        ' A WPF list bound to a DataTable shows its DefaultView, so this filter limits the picker
        ' to rows with Type 1; the filter remains on the shared table's default view after the
        ' dialog closes.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
        vensterLandenlijst.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes
        ' The window is dimmed while the modal dialog runs and restored once ShowDialog returns.
        Me.Opacity = 0.8
        vensterLandenlijst.ShowDialog()
        Me.Opacity = 1
        CountryName = vensterLandenlijst.sLandcode
        CountryAlpha3 = ""
        ' "Annuleren" leaves the textbox untouched; an empty result clears it; a code is mapped
        ' back to its Naam among Type 1 rows and written. Example: a returned code with no Type 1
        ' row writes an empty string.
        If CountryName <> "Annuleren" Then
            If CountryName <> "" Then
                For Each myRow In PMfuncties.PMdtLandCodes.Select("Type=1")
                    If myRow.Item("Alpha3").ToString = CountryName Then
                        CountryAlpha3 = myRow.Item("Naam").ToString
                        Exit For
                    End If
                Next
            End If
            myTextbox.Text = CountryAlpha3
        End If
    End Sub
    ''' <summary>
    ''' Fills the four combos from semicolon lists, one ComboBoxItem per entry in list order. Items
    ''' are appended, so a second call duplicates every entry. Index 0 of the statement-type combo
    ''' must stay "Vennootschappelijk", since cmbLegalForm_SelectionChanged resets to that index.
    ''' </summary>
    Private Sub VulComboosAlgemeen()
        Dim sBalanceSheetBeforeAfterAppropriationResults As String = "Voor;Na"
        ' "Voor;Na" splits into two entries; none of the lists ends in a separator, so no empty
        ' item is added.
        Dim cit As String() = sBalanceSheetBeforeAfterAppropriationResults.Split(CType(";", Char))
        For i As Integer = 0 To cit.Length - 1
            Dim Item As New ComboBoxItem()
            Item.Content = cit(i).ToString
            cmbBalanceSheetBeforeAfterAppropriationResults.Items.Add(Item)
        Next
        Dim sFinancialStatementType As String = "Vennootschappelijk;Geconsolideerd;Partieel geconsolideerd"
        Dim cjt As String() = sFinancialStatementType.Split(CType(";", Char))
        For i As Integer = 0 To cjt.Length - 1
            Dim Item As New ComboBoxItem()
            Item.Content = cjt(i).ToString
            cmbFinancialStatementType.Items.Add(Item)
        Next
        Dim sLegalForm As String = "Besloten vennootschap;Naamloze vennootschap;Eenmanszaak;Maatschap;Commanditaire vennootschap;Vennootschap onder firma"
        Dim ckt As String() = sLegalForm.Split(CType(";", Char))
        For i As Integer = 0 To ckt.Length - 1
            Dim Item As New ComboBoxItem()
            Item.Content = ckt(i).ToString
            cmbLegalForm.Items.Add(Item)
        Next
        Dim sBankName As String = "ABNAMRO;ING;Rabobank"
        Dim clt As String() = sBankName.Split(CType(";", Char))
        For i As Integer = 0 To clt.Length - 1
            Dim Item As New ComboBoxItem()
            Item.Content = clt(i).ToString
            cmbBankName.Items.Add(Item)
        Next
    End Sub
    Private Sub cmdAlgemeenRapportageperiodeAfwijkend_Click(sender As Object, e As RoutedEventArgs)
        ' The popup opens at the mouse pointer and, with StaysOpen False, closes when the user
        ' clicks outside it.
        PopupAlgemeenRapportageperiodeAfwijkend.Placement = Primitives.PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True
    End Sub
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_LostFocus(sender As Object, e As RoutedEventArgs)
        ' The shared currentTextBox field is set to the box that just lost focus before
        ' CheckDataIndividueleTextBox runs; every LostFocus handler here keeps that order.
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenRapportageperiodeAfwijkend, Nothing)
    End Sub
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupAlgemeenRapportageperiodeAfwijkend)
    End Sub
#End Region
#Region "Interactie balans"
    ''' <summary>
    ''' The previous-period checkbox decides which table the value is checked against:
    ''' virtualPMdtBalansVorigePeriode when checked, otherwise virtualPMdtBalans, with grdBalans
    ''' passed in both cases.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        If chkBalansVorige.IsChecked Then
            CheckDataIndividueleTextBox(virtualPMdtBalansVorigePeriode, grdBalans, Nothing, Nothing)
        Else
            CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)
        End If
    End Sub
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As MouseEventArgs)
        ZetToolTipTextBoxHuidigeOfVorigePeriode(CType(sender, TextBox))
    End Sub
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomTordeLixVenster(CType(sender, TextBox))
    End Sub
#End Region
#Region "Interactie WENV"
    ''' <summary>
    ''' Same choice for the Wenv grid: chkWenvVorige selects virtualPMdtWenvVorigePeriode over
    ''' virtualPMdtWenv.
    ''' </summary>
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        If chkWenvVorige.IsChecked Then
            CheckDataIndividueleTextBox(virtualPMdtWenvVorigePeriode, grdWenv, Nothing, Nothing)
        Else
            CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)
        End If
    End Sub
#End Region
#Region "Navigatie"
    ''' <summary>
    ''' One handler serves four buttons, told apart by Name. Both buttons that go to passiva scroll
    ''' to the passiva offset and focus the button that leads back; both back buttons scroll to 0
    ''' and focus the forward button, so the next key press jumps straight back. Any other sender
    ''' scrolls to the top without moving focus.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton As Button = CType(sender, Button)
        Dim dScrollPosition As Double = 0
        ' 0 is the top of the balance, where the tallano start. The passiva offset is a fixed
        ' scroll distance that holds only while the content above passiva keeps its current
        ' height.
        Dim dScrollPositionBalansPassiva As Double = 1815
        If myButton.Name = cmdBalansTallanoNaarPassiva.Name Or
            myButton.Name = cmdBalansTerugNaarPassiva.Name Then
            dScrollPosition = dScrollPositionBalansPassiva
            cmdBalansPassivaTerugNaarTallano.Focus()
        ElseIf myButton.Name = cmdBalansPassivaTerugNaarTallano.Name Or
               myButton.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If
        Try
            ' Any exception from scrolling is swallowed, leaving the view where it was.
            scrBalans.ScrollToVerticalOffset(dScrollPosition)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' One handler serves every button that jumps to the Grondslagen tab, matched by Name to the
    ''' expander to open, the textbox to focus and a scroll offset. An offset left at -1 means
    ''' scroll to the end. Example: the Fva button opens expGrondslagenTallano and scrolls to 325,
    ''' while the Vorderingen button keeps -1 and scrolls to the end.
    ''' </summary>
    Private Sub cmdBalansNaarGrondslagenIva_Click(sender As Object, e As RoutedEventArgs)
        ' Focusing the tab item brings that tab forward before its expanders and scroll position
        ' are changed.
        tabGrondslagen.Focus()
        Dim myButton As Button = CType(sender, Button)
        Dim myTextBox As TextBox = Nothing
        Dim myExpander As Expander = Nothing
        Dim myScrollOffset As Double = -1
        If myButton.Name = cmdBalansNaarGrondslagenIva.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtIntangibleAssetsPolicy
            myScrollOffset = 160
        ElseIf myButton.Name = cmdBalansNaarGrondslagenMva.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtPropertyPlantEquipmentPolicy
            myScrollOffset = 250
        ElseIf myButton.Name = cmdBalansNaarGrondslagenFva.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtFinancialAssetsPolicy
            myScrollOffset = 325
        ElseIf myButton.Name = cmdBalansNaarGrondslagenVoorraden.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtInventoriesPolicy
            myScrollOffset = 400
        ElseIf myButton.Name = cmdBalansNaarGrondslagenOnderhandenProjecten.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtConstructionContractsPolicy
            myScrollOffset = 475
        ElseIf myButton.Name = cmdBalansNaarGrondslagenVorderingen.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtReceivablesPolicy
        ElseIf myButton.Name = cmdBalansNaarGrondslagenOverlopendeTallano.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtAccruedIncomePolicy
        ElseIf myButton.Name = cmdBalansNaarGrondslagenEffecten.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtSecuritiesPolicy
        ElseIf myButton.Name = cmdBalansNaarGrondslagenLiquideMiddelen.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtCashAndCashEquivalentsPolicy
        ElseIf myButton.Name = cmdBalansNaarGrondslagenTallano.Name Then
            myExpander = expGrondslagenTallano
            myTextBox = txtAssetsPolicy
            myScrollOffset = 0
        ElseIf myButton.Name = cmdBalansNaarGrondslagenPassiva.Name Then
            myExpander = expGrondslagenPassiva
            myTextBox = txtEquityAndLiabilitiesPolicy
            myScrollOffset = 80
        ElseIf myButton.Name = cmdBalansNaarGrondslagenEigenVermogen.Name Then
            myExpander = expGrondslagenPassiva
            myTextBox = txtEquityPolicy
            myScrollOffset = 80
        ElseIf myButton.Name = cmdBalansNaarGrondslagenVoorzieningen.Name Then
            myExpander = expGrondslagenPassiva
            myTextBox = txtProvisionsPolicy
        ElseIf myButton.Name = cmdBalansNaarGrondslagenLanglopendeSchulden.Name Then
            myExpander = expGrondslagenPassiva
            myTextBox = txtLiabilitiesNonCurrentPolicy
        ElseIf myButton.Name = cmdBalansNaarGrondslagenKortlopendeSchulden.Name Then
            myExpander = expGrondslagenPassiva
            myTextBox = txtLiabilitiesCurrentPolicy
        ElseIf myButton.Name = cmdBalansNaarGrondslagenOverlopendePassiva.Name Then
            myExpander = expGrondslagenPassiva
            myTextBox = txtAccrualsCurrentPolicy

        ElseIf myButton.Name = cmdWenvNaarGrondslagenResultaat.Name Then
            myExpander = expGrondslagenResultaat
            myTextBox = txtAccountingPoliciesIncomeStatement
            myScrollOffset = 150

        ElseIf myButton.Name = cmdWenvNaarGrondslagenBedrijfsopbrengsten.Name Then
            myExpander = expGrondslagenResultaat
            myTextBox = txtOperatingIncomePolicy
            myScrollOffset = 150

        ElseIf myButton.Name = cmdWenvNaarGrondslagenBedrijfskosten.Name Then
            myExpander = expGrondslagenResultaat
            myTextBox = txtOperatingExpensesPolicy
            myScrollOffset = 150

        ElseIf myButton.Name = cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen.Name Then
            myExpander = expGrondslagenResultaat
            myTextBox = txtShareInResultsParticipatingInterestsPolicy

        ElseIf myButton.Name = cmdWenvNaarGrondslagenBuitengewoneBaten.Name Then
            myExpander = expGrondslagenResultaat
            myTextBox = txtExtraordinaryIncomePolicy

        ElseIf myButton.Name = cmdWenvNaarGrondslagenBuitengewoneLasten.Name Then
            myExpander = expGrondslagenResultaat
            myTextBox = txtExtraordinaryExpensesPolicy

        End If
        ' Every expander in stpGrondslagen is collapsed first so only the target is open; the
        ' fixed offsets are distances within that layout.
        For Each rubriek In stpGrondslagen.Children
            If TypeOf (rubriek) Is Expander Then
                CType(rubriek, Expander).IsExpanded = False
            End If
        Next
        If Not (myExpander Is Nothing) Then
            myExpander.IsExpanded = True
        End If
        If myScrollOffset <> -1 Then
            scrGrondslagen.ScrollToVerticalOffset(myScrollOffset)
        Else
            scrGrondslagen.ScrollToEnd()
        End If
        ' DoEvents lets the pending expand and scroll be processed before focus is set, so the
        ' textbox is laid out when it receives focus.
        PMmisc.DoEvents()
        If Not (myTextBox Is Nothing) Then
            Try
                myTextBox.Focus()
                ' Select(0, 0) puts the caret at the start of the text without selecting anything.
                myTextBox.Select(0, 0)
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Works like the Grondslagen jump but two levels deep, opening a top-level expander and a
    ''' minor one inside it. Several buttons share a minor expander: OverlopendeTallano opens
    ''' expToelichtingBalansVorderingen and OverlopendePassiva opens
    ''' expToelichtingBalansKortlopendeSchulden, both at offset 185.
    ''' </summary>
    Private Sub cmdBalansNaarToelichtingIva_Click(sender As Object, e As RoutedEventArgs)
        tabToelichtingBalans.Focus()
        Dim myButton As Button = CType(sender, Button)
        Dim myTextBox As TextBox = Nothing
        Dim myExpander As Expander = Nothing
        Dim myExpanderMinor As Expander = Nothing
        Dim myScrollOffset As Double = -1
        If myButton.Name = cmdBalansNaarToelichtingIva.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansIva
            myTextBox = txtIntangibleAssetsDisclosure
            myScrollOffset = 0
        ElseIf myButton.Name = cmdBalansNaarToelichtingMva.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansMva
            myTextBox = txtPropertyPlantEquipmentDisclosure
            myScrollOffset = 0
        ElseIf myButton.Name = cmdBalansNaarToelichtingFva.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansFva
            myTextBox = txtFinancialAssetsDisclosure
            myScrollOffset = 112
        ElseIf myButton.Name = cmdBalansNaarToelichtingVoorraden.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansVoorraden
            myTextBox = txtInventoriesDisclosure
            myScrollOffset = 150
        ElseIf myButton.Name = cmdBalansNaarToelichtingOnderhandenProjecten.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansOnderhandenProjecten
            myTextBox = txtConstructionContractsDisclosure
        ElseIf myButton.Name = cmdBalansNaarToelichtingVorderingen.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansVorderingen
            myTextBox = txtReceivablesDisclosure
            myScrollOffset = 185
        ElseIf myButton.Name = cmdBalansNaarToelichtingOverlopendeTallano.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansVorderingen
            myTextBox = txtAccruedIncomeDisclosure
            myScrollOffset = 185
        ElseIf myButton.Name = cmdBalansNaarToelichtingEffecten.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansEffecten
            myTextBox = txtSecuritiesDisclosure
        ElseIf myButton.Name = cmdBalansNaarToelichtingLiquideMiddelen.Name Then
            myExpander = expToelichtingBalansTallano
            myExpanderMinor = expToelichtingBalansLiquideMiddelen
            myTextBox = txtCashAndCashEquivalentsDisclosure
        ElseIf myButton.Name = cmdBalansNaarToelichtingEigenVermogen.Name Then
            myExpander = expToelichtingBalansPassiva
            myExpanderMinor = expToelichtingBalansEigenVermogen
            myTextBox = txtEquityDisclosure
            myScrollOffset = 40
        ElseIf myButton.Name = cmdBalansNaarToelichtingGroepsvermogen.Name Then
            myExpander = expToelichtingBalansPassiva
            myExpanderMinor = expToelichtingBalansEigenVermogen
            myTextBox = txtEquityGroupDisclosure
        ElseIf myButton.Name = cmdBalansNaarToelichtingAandeelDerden.Name Then
            myExpander = expToelichtingBalansPassiva
            myExpanderMinor = expToelichtingBalansEigenVermogen
            myTextBox = txtNonControllingInterestDisclosure
        ElseIf myButton.Name = cmdBalansNaarToelichtingVoorzieningen.Name Then
            myExpander = expToelichtingBalansPassiva
            myExpanderMinor = expToelichtingBalansVoorzieningen
            myTextBox = txtProvisionsDisclosure
        ElseIf myButton.Name = cmdBalansNaarToelichtingLanglopendeSchulden.Name Then
            myExpander = expToelichtingBalansPassiva
            myExpanderMinor = expToelichtingBalansLanglopendeSchulden
            myTextBox = txtLiabilitiesNonCurrentDisclosure
            myScrollOffset = 151
        ElseIf myButton.Name = cmdBalansNaarToelichtingKortlopendeSchulden.Name Then
            myExpander = expToelichtingBalansPassiva
            myExpanderMinor = expToelichtingBalansKortlopendeSchulden
            myTextBox = txtLiabilitiesCurrentDisclosure
            myScrollOffset = 185
        ElseIf myButton.Name = cmdBalansNaarToelichtingOverlopendePassiva.Name Then
            myExpander = expToelichtingBalansPassiva
            myExpanderMinor = expToelichtingBalansKortlopendeSchulden
            myTextBox = txtAccrualsCurrentDisclosure
            myScrollOffset = 185
        End If
        For Each rubriek In stpToelichtingBalans.Children
            If TypeOf (rubriek) Is Expander Then
                CType(rubriek, Expander).IsExpanded = False
            End If
        Next
        If Not (myExpander Is Nothing) Then
            myExpander.IsExpanded = True
            ' Only minor expanders sitting directly in a StackPanel among the major expander's
            ' logical children are collapsed, resetting sibling sections before the target opens.
            For Each rubriek As Object In LogicalTreeHelper.GetChildren(myExpander)
                If TypeOf (rubriek) Is StackPanel Then
                    For Each subrubriek In CType(rubriek, StackPanel).Children
                        If TypeOf (subrubriek) Is Expander Then
                            CType(subrubriek, Expander).IsExpanded = False
                        End If
                    Next
                End If
            Next
            ' The minor expander is opened only when a major one was chosen, so an unmatched
            ' sender leaves every section collapsed and then scrolls to the end.
            If Not (myExpanderMinor Is Nothing) Then
                myExpanderMinor.IsExpanded = True
            End If
        End If
        If myScrollOffset <> -1 Then
            scrToelichtingBalans.ScrollToVerticalOffset(myScrollOffset)
        Else
            scrToelichtingBalans.ScrollToEnd()
        End If
        PMmisc.DoEvents()
        If Not (myTextBox Is Nothing) Then
            Try
                myTextBox.Focus()
                myTextBox.Select(0, 0)
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region
End Class
End Namespace
