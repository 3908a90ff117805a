' Handles the balance sheet and notes screen: recounting subtotals when an amount box changes,
' checking note and specification fields when they lose focus, refreshing notes from imported
' records, and opening and closing specification popups. The recount routes by the name of the box
' in the shared currentTextBox field. It first runs the subtotal for the group that box belongs
' to, then either the balance total or the result recount. Lost-focus handlers set currentTextBox
' before checking the field, so the check and any recount see the box that just lost focus.
' Refresh buttons ask the user through Yes/No/Cancel dialogs and pass the answers as flags to the
' import routines. Closing a specification popup recomputes any total that depends on it, keyed by
' the shared sToelichtingBalansMeervoudigID.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports BRANODEX
Imports BRANODEX.CompositeControls
Imports BRANODEX.Domain

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Recounts after an amount changes, using only the name of currentTextBox to decide which
    ''' subtotal to run. The bWenV flag picks the final step: it stays True for balance groups and
    ''' for names that match no case, which ends in TotaalTellingBalans. Profit-and-loss groups set
    ''' it to False, which ends in ResultaatTellingWenV.
    ''' </summary>
    Private Sub SubTellingBalansWenV()
        'Vanwege het feit dat we al vanuit de individuele tekstboxen de balansrekening en/of WenV-rekening hebben geteld
        'gaat men nu kijken naar de BRANODEX-rekeningnummer en WenV-rekeningnummer om zodoende de te tellen regel (dus subbalans
        ',subberegening of subresultaat) te herkennen.
        'In verband met de herkenbaarheid en issues met zeer oude records is gekozen om e.e.a. via de naam van de textbox
        'van het uitgekeken balansbedrag te doen.
        Dim bWenV As Boolean = True 'standaard gaan we ervanuit dat het een WenV-veld betreft

        ' Starts empty so that a failed read below still leaves a defined value to switch on.
        Dim strTextBoxName As String = ""
        ' If currentTextBox is Nothing, reading Name throws and is swallowed. The method then
        ' still goes on to the final recount instead of returning early.
        Try
            strTextBoxName = currentTextBox.Name
        Catch ex As Exception
            'De focus kan tijdens het laden buiten de textbox komen te liggen
            'Doe in dat geval niets
        End Try

        ' Cases are matched against the controls' own Name values rather than fixed strings, so
        ' renaming a control in the XAML keeps the match. VB takes the first matching Case, so a
        ' name listed in two groups would only reach the first. Example: txtGoodwill runs
        ' IvaTellingBalans, leaves bWenV True, and ends in TotaalTellingBalans(False).
        Select Case strTextBoxName
            ' Intangible fixed asset fields: subtotal first, then the balance total at the end.
            Case txtResearchAndDevelopmentCosts.Name,
                 txtCostsIncorporationShareIssue.Name,
                 txtGoodwill.Name,
                 txtPatentsTrademarksOtherRights.Name,
                 txtPrepaymentsIntangibleAssets.Name,
                 txtIntangibleFixedAssetsOther.Name
                IvaTellingBalans()
            ' Tangible fixed asset fields, recounted through MvaTellingBalans before the balance
            ' total.
            Case txtBuildings.Name,
                 txtLand.Name,
                 txtLesseesInvestments.Name,
                 txtInvestmentProperties.Name,
                 txtAircraftsBalanceSheetValue.Name,
                 txtShipsBalanceSheetValue.Name,
                 txtMachinery.Name,
                 txtTangibleAssetsOther.Name,
                 txtFixturesAndFittings.Name,
                 txtCarsAndOtherTransportMeans.Name,
                 txtConstructionInProgress.Name,
                 txtPrepaymentsOfPropertyPlantAndEquipment.Name,
                 txtAssetsNotUsedInOperations.Name
                MvaTellingBalans()
            ' Financial fixed asset fields, including non-current receivables and securities.
            Case txtReceivablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtReceivablesFromGroupCompaniesNoncurrent.Name,
                 txtReceivablesOtherRelatedPartiesNoncurrent.Name,
                 txtInvestmentsInParticipatingInterestsInGroupCompanies.Name,
                 txtInvestmentsOtherRelatedParties.Name,
                 txtInvestmentsOther.Name,
                 txtSecuritiesListed.Name,
                 txtSecuritiesNonListed.Name,
                 txtFinancialFixedAssetsOther.Name
                FvaTellingBalans()
            ' Inventory fields.
            Case txtWorkInProgress.Name,
                 txtInventoryRawMaterialsConsumables.Name,
                 txtInventoryFinishedTradeGoods.Name,
                 txtPrepaymentsInventories.Name
                VoorradenTellingBalans()
            ' Current receivables fields. The trade receivables ageing buckets, the bad-debt
            ' provision and accrued income all feed the same subtotal.
            Case txtTradeReceivablesThirtyDays.Name,
                 txtTradeReceivablesSixtyDays.Name,
                 txtTradeReceivablesNinetyDays.Name,
                 txtTradeReceivablesAboveNinetyDays.Name,
                 txtTradeReceivablesNominal.Name,
                 txtTradeReceivablesIntercompany.Name,
                 txtTradeReceivablesProvisionBadDebts.Name,
                 txtReceivablesShareholdersParticipatingInterestsCurrent.Name,
                 txtReceivablesGroupCompaniesCurrent.Name,
                 txtReceivablesOtherRelatedPartiesCurrent.Name,
                 txtReceivablesOtherCurrent.Name,
                 txtDeferredTaxAssetsCurrent.Name,
                 txtCalledUpShareCapital.Name,
                 txtPensionReceivables.Name,
                 txtTaxReceivables.Name,
                 txtCurrentAccountManagingSupervisoryDirectors.Name,
                 txtAccruedIncome.Name
                VorderingenTellingBalans()
            ' Cash fields.
            Case txtCashInHand.Name,
                 txtCreditBalancesOnBankAccounts.Name,
                 txtBillsExchangeCheques.Name
                LiquideMiddelenTellingBalans()
            ' Equity fields do not change bWenV, so they finish in the balance total like the
            ' other balance groups.
            Case txtOrdinaryShares.Name,
                 txtPriorityShares.Name,
                 txtPreferentShares.Name,
                 txtEquityBusinessNaturalPersons.Name,
                 txtSharePremium.Name,
                 txtRevaluationReserve.Name,
                 txtStatutoryReserves.Name,
                 txtLegalReserves.Name,
                 txtReinvestmentReserve.Name,
                 txtReservesOther.Name,
                 txtRetainedEarnings.Name,
                 txtResultForTheYear.Name
                'Op grond van BO-2015-2432 van de Belastingdienst gaat met vanaf 2015/2016 geen
                'WenV-verloopstaatje meer gebruiken. Dientengevolge gaan we ervanuit dat ook de
                'vermogensrekeningen geen WenV-rekeningen meer zijn
                EigenVermogenTellingBalans()
            ' Provision fields.
            Case txtProvisionPensionObligations.Name,
                 txtProvisionTaxLiabilities.Name,
                 txtOperationalProvisionsOther.Name,
                 txtNotOperationalProvisionsOther.Name
                VoorzieningenTellingBalans()
            ' Non-current liability fields.
            Case txtSubordinatedLoansNoncurrent.Name,
                 txtPayablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtPayablesGroupCompaniesNoncurrent.Name,
                 txtPayablesOtherRelatedPartiesNoncurrent.Name,
                 txtPayablesCreditInstitutionsNoncurrent.Name,
                 txtPensionPayablesNoncurrent.Name,
                 txtTaxesSocialSecurityContributionsPayableNoncurrent.Name,
                 txtPayablesOtherNoncurrent.Name
                LanglopendeSchuldenTellingBalans()
            ' Current liability fields, including the short-term parts of long-term payables and
            ' the current accounts.
            Case txtTradePayablesThirtyDays.Name,
                 txtTradePayablesSixtyDays.Name,
                 txtTradePayablesNinetyDays.Name,
                 txtTradePayablesAboveNinetyDays.Name,
                 txtConstructionContractsLiabilities.Name,
                 txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Name,
                 txtCurrentAccountShareholdersParticipatingInterests.Name,
                 txtShortTermPartLongTermPayablesGroupCompanies.Name,
                 txtCurrentAccountGroupCompanies.Name,
                 txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Name,
                 txtCurrentAccountOtherRelatedParties.Name,
                 txtShortTermPartLongTermPayablesCreditInstitutions.Name,
                 txtCurrentAccountCreditInstitutions.Name,
                 txtSubordinatedLoansCurrent.Name,
                 txtPayablesShareholdersParticipatingInterestsCurrent.Name,
                 txtPayablesGroupCompaniesCurrent.Name,
                 txtPayablesOtherRelatedPartiesCurrent.Name,
                 txtPayablesCreditInstitutionsCurrent.Name,
                 txtPensionPayablesCurrent.Name,
                 txtTaxesSocialSecurityContributionsPayableCurrent.Name,
                 txtReceivedAdvancePaymentsWorkInProgress.Name,
                 txtDividendsPayables.Name,
                 txtAccrualsAndDeferredIncomeCurrent.Name,
                 txtPayablesOtherCurrent.Name
                KortlopendeSchuldenTellingBalans()
            ' Operating revenue fields. Setting bWenV to False sends the final step to the result
            ' recount instead of the balance total.
            Case txtNetRevenue.Name,
                 txtChangesConstructionContracts.Name,
                 txtChangesInventoriesWorkInProgress.Name,
                 txtCapitalisedProductionCosts.Name,
                 txtRevenuesConstructionContracts.Name,
                 txtRentalRevenues.Name,
                 txtRemainingOperatingIncome.Name,
                 txtPrivateUseOwnBusiness.Name
                bWenV = False
                BedrijfsopbrengstenTellingWenV()
            ' This and the next several Case blocks all do the same thing: bWenV becomes False and
            ' BedrijfslastenTellingWenV runs. Example: txtWagesSalaries gives
            ' BedrijfslastenTellingWenV followed by ResultaatTellingWenV(False).
            Case txtCostsRawMaterialsConsumables.Name,
                 txtImpairmentCurrentAssets.Name
                bWenV = False
                BedrijfslastenTellingWenV()
            Case txtOutsourcedWork.Name,
                 txtExternalCostOther.Name
                bWenV = False
                BedrijfslastenTellingWenV()
            Case txtWagesSalaries.Name,
                 txtSocialSecurityContributions.Name,
                 txtPensionCosts.Name,
                 txtWagesSalariesSocialSecurityChargesOther.Name,
                 txtSalariesAndBenefitsManagingSupervisoryDirectors.Name,
                 txtWagesAndSalariesEmployees.Name
                bWenV = False
                BedrijfslastenTellingWenV()
            Case txtAmortisationIntangibleAssets.Name,
                 txtDepreciationsExpensesImmovableProperty.Name,
                 txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name,
                 txtDepreciationsExpensesTransportation.Name,
                 txtTangibleAssetsOtherDepreciation.Name
                bWenV = False
                BedrijfslastenTellingWenV()
            Case txtImpairmentIntangibleAssets.Name,
                 txtImpairmentPropertyPlantEquipment.Name,
                 txtImpairmentIntangibleAssetsReversal.Name,
                 txtImpairmentPropertyPlantEquipmentReversal.Name
                bWenV = False
                BedrijfslastenTellingWenV()
            Case txtPersonnelRelatedOtherExpenses.Name,
                 txtAccommodationCosts.Name,
                 txtSalesRelatedExpenses.Name,
                 txtCarAndTransportCosts.Name,
                 txtOperationalLeaseCosts.Name,
                 txtOfficeRelatedExpenses.Name,
                 txtGeneralExpenses.Name,
                 txtOperationalExpenses.Name,
                 txtForeignCurrencyExchangeRateResults.Name,
                 txtExpensesResearchAndDevelopment.Name,
                 txtFranchiseFee.Name,
                 txtManagementFee.Name,
                 txtCostOther.Name
                bWenV = False
                BedrijfslastenTellingWenV()
            ' Financial, tax and share-in-result fields run no group subtotal. They only set bWenV
            ' to False, so the result recount is the only step that runs for them.
            Case txtIncomeReceivablesNoncurrentSecurities.Name,
                 txtInvestmentPropertiesRevaluations.Name,
                 txtRevaluationReserveRelease.Name,
                 txtGovernmentGrants.Name,
                 txtInterestIncomeRelatedIncome.Name,
                 txtInterestExpensesRelatedExpenses.Name,
                 txtChangesValueFinancialAssetsSecurities.Name,
                 txtForeignCurrencyExchangeDifferences.Name,
                 txtIncomeTaxExpenseOrdinaryActivities.Name,
                 txtShareInResultsPartners.Name,
                 txtShareInResultsParticipatingInterests.Name,
                 txtResultAttributableNoncontrollingInterest.Name
                bWenV = False
        End Select

        ' Exactly one of the two recounts runs on every call, whether or not a Case matched.
        If Not bWenV Then
            ResultaatTellingWenV(False)
        Else
            TotaalTellingBalans(False)
        End If

    End Sub
    ''' <summary>
    ''' Stores the sender first because CheckDataIndividueleTextBox takes no text box argument. The
    ''' general policies check is given the policies grid and no popup.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Only delegates, so the confirmation logic lives in one place.
    ''' </summary>
    Private Sub cmdGrondslagenVervers_Click(sender As Object, e As RoutedEventArgs)
        VerversImportRecordGrondslagen()
    End Sub
    ''' <summary>
    ''' Asks whether to refresh the policy texts from the current amounts and whether to also clear
    ''' texts whose amount is empty.
    ''' </summary>
    Private Sub VerversImportRecordGrondslagen()
        Dim strBoxMessage =
                "U staat op het punt de grondslagen te actualiseren op basis van de huidige cijfermatige waarden op de balans en de winst-en-verliesrekening." &
                Environment.NewLine &
                Environment.NewLine &
                "Wenst u tevens de grondslagen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" &
                Environment.NewLine &
                Environment.NewLine &
                "Indien u voor 'Nee' kiest blijven alle reeds aanwezige grondslagen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk grondslagen heeft vastgelegd in BRANODEX-Record."

        ' The three answers map as follows: No refreshes and keeps existing texts (False), Yes
        ' refreshes and clears texts with empty amounts (True), and Cancel or closing the dialog
        ' does nothing.
        Dim result = PMmisc.Question(strBoxMessage, MessageBoxButton.YesNoCancel, Me)
        If result = MessageBoxResult.No Then
            ImportRecordGrondslagen(False)
        ElseIf result = MessageBoxResult.Yes Then
            ImportRecordGrondslagen(True)
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same store-then-check pattern as the policies field, this time against the balance notes
    ''' table and grid.
    ''' </summary>
    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The balance refresh button passes (True, False). The profit-and-loss button below passes
    ''' (False, True), so exactly one side is selected before the optional question in
    ''' VerversImportRecordToelichtingen.
    ''' </summary>
    Private Sub cmdToelichtingBalansVervers_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        VerversImportRecordToelichtingen(True, False)
    End Sub
    Private Sub cmdToelichtingWenvVervers_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        VerversImportRecordToelichtingen(False, True)
    End Sub
    ''' <summary>
    ''' Refreshes textual notes for the balance, the profit-and-loss account, or both, after up to
    ''' two questions. The first question may widen the selection. The second decides whether notes
    ''' with an empty amount are cleared.
    ''' </summary>
    Private Sub VerversImportRecordToelichtingen(bImportBalansvelden As Boolean, bImportWenvvelden As Boolean)
        ' The label used in the dialog follows the flags. It stays on the balance unless the
        ' profit-and-loss flag is set.
        Dim strType = "balans"
        If bImportWenvvelden Then
            strType = "winst-en-verliesrekening"
        End If

        ' The offer to include the other statement only appears when both notes grids are enabled.
        ' If either is disabled, only the side that was clicked is refreshed.
        If (grdToelichtingBalans.IsEnabled And grdToelichtingWenv.IsEnabled) Then
            ' IIf names the statement that was not clicked: a call from the balance button asks
            ' about the profit-and-loss account, and the reverse. Example: (True, False) with both
            ' grids enabled and answer Yes becomes (True, True) with the label covering both
            ' statements.
            Dim result = PMmisc.Question("Wenst u tevens de tekstuele toelichtingen van de " & IIf(bImportBalansvelden, "winst-en-verliesrekening", "balans") & " te actualiseren?", MessageBoxButton.YesNo, Me)
            If result = MessageBoxResult.Yes Then
                bImportBalansvelden = True
                bImportWenvvelden = True
                strType = "balans en winst-en-verliesrekening"
            End If
        End If
        Dim strBoxMessage =
                "U staat op het punt de tekstuele toelichtingen op de " & strType & " te actualiseren op basis van de huidige cijfermatige waarden in de " & strType & "." &
                Environment.NewLine &
                Environment.NewLine &
                "Wenst u tevens de toelichtingen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" &
                Environment.NewLine &
                Environment.NewLine &
                "Indien u voor 'Nee' kiest blijven alle reeds aanwezige toelichtingen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                Environment.NewLine &
                "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk tekstuele toelichtingen heeft vastgelegd in BRANODEX-Record."

        ' As in the policies refresh, No keeps existing notes, Yes also clears notes whose amount
        ' is empty, and Cancel leaves everything unchanged, even if the first question widened the
        ' selection.
        Dim result1 = PMmisc.Question(strBoxMessage, MessageBoxButton.YesNoCancel, Me)
        If result1 = MessageBoxResult.No Then
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, False)
        ElseIf result1 = MessageBoxResult.Yes Then
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, True)
        Else
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' The button's own name is passed along so ShowJuistePopup can tell which specification to
    ''' show in the balance notes popup. The other specification buttons below follow the same
    ''' pattern with their own popups.
    ''' </summary>
    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        Dim oButton = CType(sender, Button)
        ShowJuistePopup(oButton.Name, PopupToelichtingBalans)
    End Sub
    ''' <summary>
    ''' Fields inside the multi-row balance notes popup are checked against the multi-row table. The
    ''' popup is passed in place of a grid.
    ''' </summary>
    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub
    ''' <summary>
    ''' The ID of the partners specification is its button name without the first three characters.
    ''' When that specification is current, the tooltip tells the user that partners are managed on
    ''' another tab.
    ''' </summary>
    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As MouseEventArgs)
        Dim strID = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)  'Strip "cmd"
        If currentID = strID Then
            lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If
    End Sub
    ''' <summary>
    ''' For the partners specification, marking the event handled stops the context menu from
    ''' opening, so rows cannot be added or deleted here. ContextMenuOpen is still called in every
    ''' case.
    ''' </summary>
    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim strID = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)  'Strip "cmd"
        If currentID = strID Then
            e.Handled = True   'Voorkom Add & Delete omdat dit via een ander tabblad gaat
        End If
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Totals are recomputed only when the popup closes, not while rows are being edited.
    ''' </summary>
    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As EventArgs)
        ZetTotalenToelichtingBalans()
    End Sub
    ''' <summary>
    ''' Only the rent contracts specification has follow-up work. Any other ID closes without
    ''' changing a field.
    ''' </summary>
    Private Sub ZetTotalenToelichtingBalans()
        ' Deze sub wordt uitgevoerd als de toelichting is afgesloten. 
        ' Op grond van het 'ID' wordt bepaald wat nog meer moet gebeuren.

        Select Case sToelichtingBalansMeervoudigID

            Case "RentContractsSpecification"
                ' We moeten het totaal van de huurkosten cf. opgegeven contracten tonen.
                Dim strTotaalBedrag As String = ""
                ' With no rows, the total is skipped and the rent contracts field is cleared to an
                ' empty text instead of showing zero.
                If HaalAantalUitDataTable(Nothing, "", "") <> 0 Then   ' Als er een of meer contracten zijn ingevuld, halen we het totaal er uit.
                    ' The format "0" drops decimals and thousand separators and rounds to a whole
                    ' number. Example: a total of 1234.6 shows as 1235.
                    strTotaalBedrag = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts").ToString("0")
                End If
                txtRentContracts.Text = strTotaalBedrag
        End Select
    End Sub
    ''' <summary>
    ''' Land and buildings details open in the register goods popup, with the button name
    ''' identifying the specification.
    ''' </summary>
    Private Sub cmdLandAndBuildingsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim oButton = CType(sender, Button)
        ShowJuistePopup(oButton.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub
    ''' <summary>
    ''' Register goods fields are checked against their own multi-row table, with that popup in
    ''' place of a grid.
    ''' </summary>
    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub
    ''' <summary>
    ''' Unlike the balance notes list, this list never suppresses its context menu.
    ''' </summary>
    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Long-term receivables details open in the receivables popup.
    ''' </summary>
    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim oButton = CType(sender, Button)
        ShowJuistePopup(oButton.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub
    ''' <summary>
    ''' Store-then-check for receivables fields, against the receivables multi-row table and popup.
    ''' </summary>
    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub
    ''' <summary>
    ''' Context menu for the receivables list with no suppression.
    ''' </summary>
    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' Long-term payables details open in the obligations popup, following the same name-based
    ''' pattern as the other specification buttons.
    ''' </summary>
    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim oButton = CType(sender, Button)
        ShowJuistePopup(oButton.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub


End Class
End Namespace
