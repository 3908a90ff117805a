' Event handlers for a WPF window (partial class) that connect buttons, text boxes, list views and
' checkboxes to a set of popups and to shared validation routines. A button click either passes
' its own Name to ShowJuistePopup, or copies amounts from main-form text boxes into the popup's
' total fields and then opens the popup at the mouse pointer. Each LostFocus handler first stores
' its sender in currentTextBox, sometimes also currentID. It then calls
' CheckDataIndividueleTextBox with a data table and exactly one non-Nothing container (grid, popup
' or list view), so the shared fields must be set before that call. Closing
' PopupOverigeToelichtingen recounts entries and can trigger a further sync.
Imports BRANODEX.Domain.CalculationOfTotalForSpecifiedPeriods
Imports BRANODEX.Domain.CalculationOfTotalOfList
Imports BRANODEX.Domain.CheckSpecifiedValue
Imports BRANODEX.Domain.CheckComboboxData
Imports BRANODEX.Domain.CheckValueInListview
Imports BRANODEX.Domain
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Only acts when sToelichtingBalansMeervoudigID equals "RentContractsSpecification"; for any
    ''' other value txtRentContracts is left untouched.
    ''' </summary>
    Private Sub ZetTotalenToelichtingBalans()
        Dim sToelichtingType As String = sToelichtingBalansMeervoudigID
        If sToelichtingType = "RentContractsSpecification" Then
            ' Starts empty so that a zero count clears the text box instead of showing an amount.
            Dim strRentContracts As String = ""
            Dim iAantal = HaalAantalUitDataTable(Nothing, "", "")
            ' The "0" format drops decimals and group separators, so a total of 1234.6 is shown as
            ' "1235"; the amount is only fetched when the count is non-zero.
            If iAantal <> 0 Then strRentContracts = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts").ToString("0")
            txtRentContracts.Text = strRentContracts
        End If
    End Sub
#Region "TOELICHTING BALANS BANCAIR - REGISTERGOEDEREN"
    Private Sub cmdLandAndBuildingsSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' juiste PopupToelichtingBalansBancairRegistergoederen plaatsen:
        Dim Uitgeklapt As Button = CType(sender, Button)
        ' The clicked button's Name is passed along with the popup so the shared routine can tell
        ' which specification button opened it; CType throws if the sender is not a Button.
        Call ShowJuistePopup(Uitgeklapt.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub
    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' currentTextBox must be assigned first, because the check routine is handed no text box
        ' argument; only the popup is supplied as the container, grid and list view are Nothing.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub
    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ' No shared fields are set here, so the menu works with whatever currentID,
        ' currentDataTable and currentListView already hold.
        Call ContextMenuOpen()
    End Sub
#End Region
#Region "TOELICHTING BALANS BANCAIR - VORDERINGEN"
    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' juiste PopupToelichtingBalansBancairVorderingen plaatsen:
        Dim Uitgeklapt As Button = CType(sender, Button)
        ' Same pattern as the land-and-buildings button: the sender's Name selects how the shared
        ' routine prepares this popup.
        Call ShowJuistePopup(Uitgeklapt.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub
    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Validates against the multi-row receivables table, with this popup as the only container
        ' passed.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub
    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ' Relies on state set elsewhere, as with the other list views that do not assign
        ' currentListView.
        Call ContextMenuOpen()
    End Sub
#End Region
#Region "TOELICHTING BALANS BANCAIR - VERPLICHTINGEN"
    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' juiste PopupToelichtingBalansBancairVerplichtingen plaatsen:
        Dim Uitgeklapt As Button = CType(sender, Button)
        ' Button Name plus target popup are handed to the shared routine, matching the other
        ' specification buttons.
        Call ShowJuistePopup(Uitgeklapt.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub
    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' currentTextBox is set first; the popup is the container for the check.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)
    End Sub
    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ' Delegates straight to the shared context-menu routine without updating current* fields.
        Call ContextMenuOpen()
    End Sub
#End Region
#Region "TOELICHTING BALANS - VASTE BEDRIJFSMIDDELEN"
    Private Sub cmdToelichtingBalansVasteBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)
        ' The copy is wrapped so any exception while reading or writing Text is discarded and the
        ' popup below still opens.
        Try
            txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtConstructionInProgressPrepaymentsPropertyPlantEquipment.Text
        Catch ex As Exception
        End Try
        ' MousePoint anchors the popup at the mouse cursor position rather than at a fixed
        ' element.
        PopupToelichtingBalansVasteBedrijfsmiddelen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        ' With StaysOpen False, WPF closes the popup as soon as the user clicks outside it.
        PopupToelichtingBalansVasteBedrijfsmiddelen.StaysOpen = False
        PopupToelichtingBalansVasteBedrijfsmiddelen.IsOpen = True
    End Sub
    Private Sub txtConstructionInProgress_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Uses the single-row table virtualPMdtToelichtingBalans, unlike the bancair sections that
        ' use the multi-row tables.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansVasteBedrijfsmiddelen, Nothing)
    End Sub
#End Region
#Region "TOELICHTING BALANS - OVERIGE EFFECTEN"
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' The total field mirrors the main-form value at the moment the button is clicked;
            ' later edits to the main field are not reflected until the next click.
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansOverigeEffecten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False
        PopupToelichtingBalansOverigeEffecten.IsOpen = True
    End Sub
    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeEffecten, Nothing)
    End Sub
    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Opens the zoom view for this text box, passing the owning popup along with it.
        Call ToonZoomVenster(CType(sender, TextBox), PopupToelichtingBalansOverigeEffecten)
    End Sub
#End Region
#Region "TOELICHTING BALANS - HANDELSVORDERINGEN"
    Private Sub cmdToelichtingBalansHandelsvorderingen_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Totaal1 receives the main-form trade receivables amount unchanged.
            txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
            ' Totaal2 receives the AlgemeneOpTelling result over the four aging text boxes (30,
            ' 60, 90 and above 90 days); the routine takes seventeen positional strings, so the
            ' thirteen unused slots are filled with empty strings.
            txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text, "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception
        End Try
        ' Totals are filled before the popup opens, so it shows them immediately.
        PopupToelichtingBalansHandelsvorderingen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelsvorderingen.StaysOpen = False
        PopupToelichtingBalansHandelsvorderingen.IsOpen = True
    End Sub
    Private Sub txtTradeReceivablesNominal_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' The popup is the container passed for this check, and currentTextBox is set beforehand.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelsvorderingen, Nothing)
    End Sub
#End Region
#Region "TOELICHTING BALANS - AANDELENKAPITAAL"
    Private Sub cmdToelichtingBalansAandelenkapitaal_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Copied inside the Try so a failure here does not stop the tooltip update or the
            ' popup opening.
            txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text
        Catch ex As Exception
        End Try
        ' Refreshes the grid tooltip before opening, so the popup shows data for the current
        ' bVorigePeriode setting.
        ZetToolTipAandelenkapitaal()
        PopupToelichtingBalansAandelenkapitaal.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAandelenkapitaal.StaysOpen = False
        PopupToelichtingBalansAandelenkapitaal.IsOpen = True
    End Sub
    Private Sub txtShareCapitalDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Same check call as the other balans fields, scoped to the Aandelenkapitaal popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansAandelenkapitaal, Nothing)
    End Sub
    Private Sub txtShareCapitalDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' The double-click handler and the popup share the same zoom routine used by the other
        ' disclosure fields.
        Call ToonZoomVenster(CType(sender, TextBox), PopupToelichtingBalansAandelenkapitaal)
    End Sub
    ''' <summary>
    ''' Skips all work when pub_iRelatieID is 0, so in that case the tooltip keeps whatever value an
    ''' earlier call left on the grid.
    ''' </summary>
    Private Sub ZetToolTipAandelenkapitaal()
        If pub_iRelatieID <> 0 Then
            ' Looks up the text for the current relation ID and period flag, using the window's
            ' _pmDatabase.
            Dim sTekst As String = PMfuncties.HaalToopTipAandelenkapitaal(_pmDatabase, CInt(pub_iRelatieID), bVorigePeriode)
            If sTekst <> "" Then
                ' Prefixes the fetched text with a label whose period wording follows
                ' bVorigePeriode: "vorige periode" when True, otherwise "huidige periode".
                sTekst = "Aandelenkapitaal (" & IIf(bVorigePeriode = True, "vorige periode", "huidige periode") & ") in PM-Record:" & sTekst
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = sTekst
            Else
                ' An empty lookup result removes the tooltip entirely instead of showing a label
                ' with no content.
                grdPopupToelichtingBalansAandelenkapitaal.ToolTip = Nothing
            End If
        End If
    End Sub
#End Region
#Region "TOELICHTING BALANS - OVERIGE VOORZIENINGEN"
    Private Sub cmdToelichtingBalansOverigeVoorzieningen_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Mirrors the main-form provisions value into the popup total; any exception is
            ' swallowed.
            txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansOverigeVoorzieningen.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeVoorzieningen.StaysOpen = False
        PopupToelichtingBalansOverigeVoorzieningen.IsOpen = True
    End Sub
    Private Sub txtOtherOperationalProvisions_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Sets currentTextBox, then checks against the balans table with this popup as container.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeVoorzieningen, Nothing)
    End Sub
#End Region
#Region "TOELICHTING BALANS - HANDELSCREDITEUREN"
    ' handelscrediteuren
    Private Sub cmdToelichtingBalansHandelscrediteuren_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Copies the current trade payables amount into the popup's total field.
            txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansHandelscrediteuren.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansHandelscrediteuren.StaysOpen = False
        PopupToelichtingBalansHandelscrediteuren.IsOpen = True
    End Sub
    Private Sub txtTradePayablesThirtyDays_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Same order as the other handlers: record the sender, then run the check.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansHandelscrediteuren, Nothing)
    End Sub
#End Region
#Region "TOELICHTING BALANS - KORTLOPENDE SCHULDEN"
    Private Sub cmdToelichtingBalansKortlopendeSchulden_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Four separate totals are copied one after another inside one Try; if one assignment
            ' throws, the later ones are skipped but the popup still opens.
            txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text
            txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text
        Catch ex As Exception
        End Try
        PopupToelichtingBalansKortlopendeSchulden.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansKortlopendeSchulden.StaysOpen = False
        PopupToelichtingBalansKortlopendeSchulden.IsOpen = True
    End Sub
    Private Sub txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Validation for this field targets the Kortlopende Schulden popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansKortlopendeSchulden, Nothing)
    End Sub
#End Region
#Region "TOELICHTING WENV - MARGE"
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Here the container is the grid grdToelichtingWenv instead of a popup, because the field
        ' lives directly on the form section.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)
    End Sub
#End Region
#Region "TOELICHTING WENV - WAARDE"
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        ' currentID is set before currentTextBox and before the check, so the shared routine sees
        ' the multi-row ID together with the sender.
        Me.currentID = sToelichtingWenvMeervoudigID
        Me.currentTextBox = CType(sender, TextBox)
        ' The list view is the container here, so the check works against the activities list
        ' rather than a popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)
    End Sub
#End Region
#Region "TOELICHTING WENV - WAARDE - VORIGE PERIODE"
    Private Sub txtTurnoverOperationVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        ' Same ID setup as the current-period handler, but the check targets PopupVorigePeriode.
        Me.currentID = sToelichtingWenvMeervoudigID
        Me.currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, PopupVorigePeriode, Nothing)
    End Sub
#End Region
#Region "TOELICHTING WENV - CONTEXTMENU"
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ' Unlike the other list views, this handler sets currentID, currentDataTable and
        ' currentListView first, so ContextMenuOpen operates on this list and its table.
        Me.currentID = sToelichtingWenvMeervoudigID
        Me.currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        ' The sender is cast to ListView; CType throws if the event comes from another control
        ' type.
        Me.currentListView = CType(sender, ListView)
        Call ContextMenuOpen()
    End Sub
#End Region
#Region "TOELICHTING WENV - OVERIGE BEDRIJFSOPBRENGSTEN (TOT)"
    Private Sub cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Copies the main-form value into the popup total before opening it.
            txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfsopbrengsten.IsOpen = True
    End Sub
    Private Sub txtOtherOperatingIncomeDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Validated against the WenV table with this popup as container.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfsopbrengsten, Nothing)
    End Sub
    Private Sub txtOtherOperatingIncomeDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Zoom view for the disclosure text, tied to its popup.
        Call ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeBedrijfsopbrengsten)
    End Sub
#End Region
#Region "TOELICHTING WENV - KOSTEN UITBESTEED WERK (AFZ.) (TOT)"
    Private Sub cmdToelichtingWenvKostenUitbesteedWerk_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Mirrors the outsourced-work total from the main form into the popup.
            txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVKostenUitbesteedWerk.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVKostenUitbesteedWerk.StaysOpen = False
        PopupToelichtingWenVKostenUitbesteedWerk.IsOpen = True
    End Sub
    Private Sub txtOutsourcedWork_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Records the sender, then runs the check scoped to this popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVKostenUitbesteedWerk, Nothing)
    End Sub
#End Region
#Region "TOELICHTING WENV - LONEN EN SALARISSEN (TOT)"
    Private Sub cmdToelichtingWenvLonenEnSalarissen_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Totaal1 shows the main-form employee benefits total unchanged.
            txtToelichtingWenvPersoneelskostenTotaal1.Text = txtEmployeeBenefitsExpenses.Text
            ' Totaal2 is AlgemeneOpTelling over the directors' and employees' salary fields, with
            ' fifteen empty strings filling the remaining positional slots.
            txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        Catch ex As Exception
        End Try
        PopupToelichtingWenVPersoneelskosten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVPersoneelskosten.StaysOpen = False
        PopupToelichtingWenVPersoneelskosten.IsOpen = True
    End Sub
    Private Sub txtWagesSalariesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' The check is scoped to the Personeelskosten popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVPersoneelskosten, Nothing)
    End Sub
    Private Sub txtWagesSalariesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVPersoneelskosten)
    End Sub
#End Region
#Region "TOELICHTING WENV - AFSCHRIJVINGEN OP IVA EN MVA - TOTAAL"
    Private Sub cmdToelichtingWenvAfschrijvingenIvaMva_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Mirrors the depreciation total from the main form into the popup before it opens.
            txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVAfschrijvingenIvaMva.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVAfschrijvingenIvaMva.StaysOpen = False
        PopupToelichtingWenVAfschrijvingenIvaMva.IsOpen = True
    End Sub
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Same check pattern, scoped to the depreciation popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAfschrijvingenIvaMva, Nothing)
    End Sub
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVAfschrijvingenIvaMva)
    End Sub
#End Region
#Region "TOELICHTING WENV - OVERIGE WAARDEVERANDERING IVA EN MVA - TOTAAL"
    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Copies the main-form changes-in-value amount into the popup's total field.
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleTangibleAssets.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True
    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Validated with this popup as container after currentTextBox is set.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeWaardeveranderingIvaMva, Nothing)
    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeWaardeveranderingIvaMva)
    End Sub
#End Region
#Region "TOELICHTING WENV - OVERIGE BEDRIJFSKOSTEN - TOTAAL"
    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' Copies the other operating expenses total into the popup.
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text
        Catch ex As Exception
        End Try
        PopupToelichtingWenVOverigeBedrijfskosten.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True
    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Runs the shared check for this popup's disclosure field.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfskosten, Nothing)
    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Call ToonZoomVenster(CType(sender, TextBox), PopupToelichtingWenVOverigeBedrijfskosten)
    End Sub
#End Region
#Region "TOELICHTING OVERIGEN - LENINGEN ("
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Uses the grid grdOverigeToelichtingen as container, not a popup.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)
    End Sub
    Private Sub cmdManagingSupervisoryDirectorsSpecification_Click(sender As Object, e As RoutedEventArgs)
        ' juiste PopupOverigeToelichtingen plaatsen:
        Dim Uitgeklapt As Button = CType(sender, Button)
        ' The button Name tells ShowJuistePopup which section of PopupOverigeToelichtingen to
        ' prepare; PopupOverigeToelichtingen_Closed later compares currentID with a button name,
        ' so the two must stay consistent.
        Call ShowJuistePopup(Uitgeklapt.Name, PopupOverigeToelichtingen)
    End Sub
    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        Me.currentTextBox = CType(sender, TextBox)
        ' Validates against the multi-row Overige Toelichtingen table, with the popup as
        ' container.
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub
    Private Sub chkIsCommissaris_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Checked fires only when the box becomes checked, so unchecking does not run this update.
        ZetTypeBestuurderOfCommissaris()
    End Sub
    Private Sub chkIsLening_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim chkWatGeklikt As CheckBox = CType(sender, CheckBox)
        ' IsChecked is a nullable Boolean; Not of Nothing is Nothing, which the If treats as
        ' False, so an indeterminate state falls through to the Else branch.
        If Not chkWatGeklikt.IsChecked Then
            ' A click that leaves the box unchecked is reverted at once, so the user cannot clear
            ' it by clicking it again.
            chkWatGeklikt.IsChecked = True
        Else
            ' Only runs when the click leaves the box checked, passing the clicked checkbox so the
            ' routine knows which option was chosen.
            ZetSoortLeningVoorschotGarantie(chkWatGeklikt)
        End If
    End Sub
    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ' Uses the shared context-menu routine with whatever current* state is already set.
        Call ContextMenuOpen()
    End Sub
    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)
        ' Recounts on every close, whichever specification the popup was showing.
        Call ZetTotaalAantalOverigeToelichtingen()
        ' Substring(3) drops the first three characters of the button Name, so
        ' "cmdBusinessPartnersSpecification" becomes "BusinessPartnersSpecification"; currentID
        ' must hold the name without that prefix for the sync to run.
        If Me.currentID = cmdBusinessPartnersSpecification.Name.Substring(3) Then
            Call GelijkTrekkenVennotenToelichtingBalans()
        End If
    End Sub
#End Region
End Class
End Namespace
