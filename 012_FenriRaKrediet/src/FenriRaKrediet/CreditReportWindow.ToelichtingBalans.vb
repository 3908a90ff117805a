' Event handlers and helpers of the credit report window for the balance sheet, the
' profit-and-loss account and their textual notes and specification popups. SubTellingBalansWenV
' reads the shared currentTextBox, picks the subtotal routine for that field's section, then
' recomputes either the result total or the balance total. The LostFocus handlers first store
' their sender in currentTextBox and then pass the matching data table, plus a grid or a popup, to
' CheckDataIndividueleTextBox. The refresh buttons confirm through dialogs before re-importing
' policies or notes, with or without clearing. Specification buttons open a popup chosen by the
' button's name, and closing the general notes popup writes a rent total back into
' txtRentContracts.
Imports System
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Recomputes totals after an amount field changes, routing on the name of currentTextBox: a
    ''' balance sheet field gets its section subtotal and then the balance total; a profit-and-loss
    ''' field gets its revenue or expense subtotal, or none, and then the result total.
    ''' </summary>
    Private Sub SubTellingBalansWenV()
        ' Starts True so any field not claimed by a profit-and-loss branch, including an unmatched
        ' name, ends with the balance total being recomputed.
        Dim bBalans As Boolean = True
        Dim naam As String = ""
        ' Any exception while reading the name, such as currentTextBox being Nothing, is swallowed
        ' and naam keeps its initial value, so routing falls through to the default balance path.
        Try
            naam = currentTextBox.Name
        Catch ex As Exception
        End Try

        ' Only the first matching Case runs, and each name sits in one group, so a field triggers
        ' exactly one section subtotal; a name missing from every list just skips the subtotal
        ' step.
        Select Case naam
            Case txtResearchAndDevelopmentCosts.Name, txtCostsIncorporationShareIssue.Name, txtGoodwill.Name,
                 txtPatentsTrademarksOtherRights.Name, txtPrepaymentsIntangibleAssets.Name, txtIntangibleFixedAssetsOther.Name
                ' Intangible fixed assets: research and development, incorporation costs,
                ' goodwill, patents and similar rights.
                IvaTellingBalans()

            Case txtBuildings.Name, txtLand.Name, txtLesseesInvestments.Name, txtInvestmentProperties.Name,
                 txtAircraftsBalanceSheetValue.Name, txtShipsBalanceSheetValue.Name, txtMachinery.Name,
                 txtTangibleAssetsOther.Name, txtFixturesAndFittings.Name, txtCarsAndOtherTransportMeans.Name,
                 txtConstructionInProgress.Name, txtPrepaymentsOfPropertyPlantAndEquipment.Name, txtAssetsNotUsedInOperations.Name
                ' Tangible fixed assets, including buildings, land, machinery, transport and
                ' assets under construction.
                MvaTellingBalans()

            Case txtReceivablesShareholdersParticipatingInterestsNoncurrent.Name, txtReceivablesFromGroupCompaniesNoncurrent.Name,
                 txtReceivablesOtherRelatedPartiesNoncurrent.Name, txtInvestmentsInParticipatingInterestsInGroupCompanies.Name,
                 txtInvestmentsOtherRelatedParties.Name, txtInvestmentsOther.Name, txtSecuritiesListed.Name,
                 txtSecuritiesNonListed.Name, txtFinancialFixedAssetsOther.Name
                ' Financial fixed assets: noncurrent receivables from related parties,
                ' participating interests and securities.
                FvaTellingBalans()

            Case txtWorkInProgress.Name, txtInventoryRawMaterialsConsumables.Name, txtInventoryFinishedTradeGoods.Name,
                 txtPrepaymentsInventories.Name
                VoorradenTellingBalans()

            Case txtTradeReceivablesThirtyDays.Name, txtTradeReceivablesSixtyDays.Name, txtTradeReceivablesNinetyDays.Name,
                 txtTradeReceivablesAboveNinetyDays.Name, txtTradeReceivablesNominal.Name, txtTradeReceivablesIntercompany.Name,
                 txtTradeReceivablesProvisionBadDebts.Name, txtReceivablesShareholdersParticipatingInterestsCurrent.Name,
                 txtReceivablesGroupCompaniesCurrent.Name, txtReceivablesOtherRelatedPartiesCurrent.Name,
                 txtReceivablesOtherCurrent.Name, txtDeferredTaxAssetsCurrent.Name, txtCalledUpShareCapital.Name,
                 txtPensionReceivables.Name, txtTaxReceivables.Name, txtCurrentAccountManagingSupervisoryDirectors.Name,
                 txtAccruedIncome.Name
                ' Receivables, including trade receivables split into 30, 60, 90 and over 90 day
                ' buckets, the bad debt provision, tax and pension receivables and accrued income.
                VorderingenTellingBalans()

            Case txtCashInHand.Name, txtCreditBalancesOnBankAccounts.Name, txtBillsExchangeCheques.Name
                LiquideMiddelenTellingBalans()

            Case txtOrdinaryShares.Name, txtPriorityShares.Name, txtPreferentShares.Name, txtEquityBusinessNaturalPersons.Name,
                 txtSharePremium.Name, txtRevaluationReserve.Name, txtStatutoryReserves.Name, txtLegalReserves.Name,
                 txtReinvestmentReserve.Name, txtReservesOther.Name, txtRetainedEarnings.Name, txtResultForTheYear.Name
                ' Equity: the share classes, share premium, each reserve type, retained earnings
                ' and the result for the year.
                EigenVermogenTellingBalans()

            Case txtProvisionPensionObligations.Name, txtProvisionTaxLiabilities.Name, txtOperationalProvisionsOther.Name,
                 txtNotOperationalProvisionsOther.Name
                VoorzieningenTellingBalans()

            Case txtSubordinatedLoansNoncurrent.Name, txtPayablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtPayablesGroupCompaniesNoncurrent.Name, txtPayablesOtherRelatedPartiesNoncurrent.Name,
                 txtPayablesCreditInstitutionsNoncurrent.Name, txtPensionPayablesNoncurrent.Name,
                 txtTaxesSocialSecurityContributionsPayableNoncurrent.Name, txtPayablesOtherNoncurrent.Name
                ' Long-term liabilities: subordinated loans and noncurrent payables to
                ' shareholders, group companies, credit institutions, pension and tax.
                LanglopendeSchuldenTellingBalans()

            Case txtTradePayablesThirtyDays.Name, txtTradePayablesSixtyDays.Name, txtTradePayablesNinetyDays.Name,
                 txtTradePayablesAboveNinetyDays.Name, txtConstructionContractsLiabilities.Name,
                 txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Name,
                 txtCurrentAccountShareholdersParticipatingInterests.Name, txtShortTermPartLongTermPayablesGroupCompanies.Name,
                 txtCurrentAccountGroupCompanies.Name, txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Name,
                 txtCurrentAccountOtherRelatedParties.Name, txtShortTermPartLongTermPayablesCreditInstitutions.Name,
                 txtCurrentAccountCreditInstitutions.Name, txtSubordinatedLoansCurrent.Name,
                 txtPayablesShareholdersParticipatingInterestsCurrent.Name, txtPayablesGroupCompaniesCurrent.Name,
                 txtPayablesOtherRelatedPartiesCurrent.Name, txtPayablesCreditInstitutionsCurrent.Name,
                 txtPensionPayablesCurrent.Name, txtTaxesSocialSecurityContributionsPayableCurrent.Name,
                 txtReceivedAdvancePaymentsWorkInProgress.Name, txtDividendsPayables.Name,
                 txtAccrualsAndDeferredIncomeCurrent.Name, txtPayablesOtherCurrent.Name
                ' Current liabilities, including aged trade payables, short-term parts of
                ' long-term debt and current accounts.
                KortlopendeSchuldenTellingBalans()

            ' Revenue fields belong to the profit-and-loss account, so the flag is cleared before
            ' the revenue subtotal runs.
            Case txtNetRevenue.Name, txtChangesConstructionContracts.Name, txtChangesInventoriesWorkInProgress.Name,
                 txtCapitalisedProductionCosts.Name, txtRevenuesConstructionContracts.Name, txtRentalRevenues.Name,
                 txtRemainingOperatingIncome.Name, txtPrivateUseOwnBusiness.Name
                bBalans = False
                BedrijfsopbrengstenTellingWenV()

            ' These cost groups are split into several Case blocks, yet every one clears the flag
            ' and calls the same expense subtotal.
            Case txtCostsRawMaterialsConsumables.Name, txtImpairmentCurrentAssets.Name
                bBalans = False
                BedrijfslastenTellingWenV()

            Case txtOutsourcedWork.Name, txtExternalCostOther.Name
                bBalans = False
                BedrijfslastenTellingWenV()

            Case txtWagesSalaries.Name, txtSocialSecurityContributions.Name, txtPensionCosts.Name,
                 txtWagesSalariesSocialSecurityChargesOther.Name, txtSalariesAndBenefitsManagingSupervisoryDirectors.Name,
                 txtWagesAndSalariesEmployees.Name
                bBalans = False
                BedrijfslastenTellingWenV()

            Case txtAmortisationIntangibleAssets.Name, txtDepreciationsExpensesImmovableProperty.Name,
                 txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name, txtDepreciationsExpensesTransportation.Name,
                 txtTangibleAssetsOtherDepreciation.Name
                bBalans = False
                BedrijfslastenTellingWenV()

            Case txtImpairmentIntangibleAssets.Name, txtImpairmentPropertyPlantEquipment.Name,
                 txtImpairmentIntangibleAssetsReversal.Name, txtImpairmentPropertyPlantEquipmentReversal.Name
                bBalans = False
                BedrijfslastenTellingWenV()

            Case txtPersonnelRelatedOtherExpenses.Name, txtAccommodationCosts.Name, txtSalesRelatedExpenses.Name,
                 txtCarAndTransportCosts.Name, txtOperationalLeaseCosts.Name, txtOfficeRelatedExpenses.Name,
                 txtGeneralExpenses.Name, txtOperationalExpenses.Name, txtForeignCurrencyExchangeRateResults.Name,
                 txtExpensesResearchAndDevelopment.Name, txtFranchiseFee.Name, txtManagementFee.Name, txtCostOther.Name
                bBalans = False
                BedrijfslastenTellingWenV()

            ' Financial income and expense, tax and share-of-results fields have no subtotal
            ' routine here; clearing the flag only makes the result total be recomputed.
            Case txtIncomeReceivablesNoncurrentSecurities.Name, txtInvestmentPropertiesRevaluations.Name,
                 txtRevaluationReserveRelease.Name, txtGovernmentGrants.Name, txtInterestIncomeRelatedIncome.Name,
                 txtInterestExpensesRelatedExpenses.Name, txtChangesValueFinancialAssetsSecurities.Name,
                 txtForeignCurrencyExchangeDifferences.Name, txtIncomeTaxExpenseOrdinaryActivities.Name,
                 txtShareInResultsPartners.Name, txtShareInResultsParticipatingInterests.Name,
                 txtResultAttributableNoncontrollingInterest.Name
                bBalans = False

        End Select

        ' The profit-and-loss path exits right after the result total, so TotaalTellingBalans runs
        ' only when no profit-and-loss branch matched.
        If bBalans = False Then
            ResultaatTellingWenV(False)
            Exit Sub
        End If
        TotaalTellingBalans(False)
    End Sub

#Region "Event handlers"

    ''' <summary>
    ''' Stores the sender in currentTextBox before the check call and targets the policies table and
    ''' grid.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        'nu grondslagen opslaan
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The refresh itself waits for the user's answer in VerversImportRecordGrondslagen.
    ''' </summary>
    Private Sub cmdGrondslagenVervers_Click(sender As Object, e As RoutedEventArgs)
        VerversImportRecordGrondslagen()
    End Sub
    ''' <summary>
    ''' Asks whether policies whose matching amount is empty should also be cleared, then re-imports
    ''' them.
    ''' </summary>
    Private Sub VerversImportRecordGrondslagen()

        Dim buttons = MessageBoxButton.YesNoCancel
        Dim messageBoxText As String = "U staat op het punt de grondslagen te actualiseren op basis van de huidige cijfermatige waarden op de balans en de winst-en-verliesrekening." & Environment.NewLine & Environment.NewLine &
            "Wenst u tevens de grondslagen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & Environment.NewLine & Environment.NewLine &
            "Indien u voor 'Nee' kiest blijven alle reeds aanwezige grondslagen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & Environment.NewLine & Environment.NewLine &
            Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine &
            "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk grondslagen heeft vastgelegd in PM-Record."

        ' Yes imports with clearing, No imports while keeping filled policies, and Cancel or
        ' closing the dialog imports nothing.
        Dim leegmaken As MessageBoxResult = PMmisc.Question(messageBoxText, buttons, Me)
        If leegmaken = MessageBoxResult.No Then
            ImportRecordGrondslagen(False)

        ElseIf leegmaken = MessageBoxResult.Yes Then
            'alles actualiseren incl. leegmaken
            ImportRecordGrondslagen(True)

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the policies handler, but for the balance notes table and grid.
    ''' </summary>
    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        'nu toelichting in de balans opslaan
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Passes (True, False); VerversImportRecordToelichtingen may still widen this to both
    ''' statements.
    ''' </summary>
    Private Sub cmdToelichtingBalansVervers_Click(sender As Object, e As RoutedEventArgs)
        'alleen balansvelden
        VerversImportRecordToelichtingen(True, False)
    End Sub

    Private Sub cmdToelichtingWenvVervers_Click(sender As Object, e As RoutedEventArgs)
        'alleen wenv
        VerversImportRecordToelichtingen(False, True)
    End Sub
    ''' <summary>
    ''' The two flags pick the statements to refresh; balansViewName only feeds the dialog texts.
    ''' Example: (True, False) keeps "balans", asks about "winst-en-verliesrekening", and a Yes
    ''' turns on both flags.
    ''' </summary>
    Private Sub VerversImportRecordToelichtingen(bImportBalansvelden As Boolean, bImportWenvvelden As Boolean)

        ' Defaults to the balance sheet wording and is overwritten when the profit-and-loss flag
        ' is set.
        Dim balansViewName As String = "balans"
        If bImportWenvvelden = True Then
            balansViewName = "winst-en-verliesrekening"
        End If

        'vraag of de andere ook aangepast moeten worden
        If grdToelichtingBalans.IsEnabled = True And grdToelichtingWenv.IsEnabled = True Then
            ' IIf names the statement not yet selected, so the question always offers the other
            ' one.
            Dim vraag As String = "Wenst u tevens de tekstuele toelichtingen van de " & IIf(bImportBalansvelden, "winst-en-verliesrekening", "balans") & " te actualiseren?"
            ' The widening question is asked only when both note grids are enabled; otherwise only
            ' the requested statement is refreshed.
            If PMmisc.Question(vraag, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                bImportBalansvelden = True
                bImportWenvvelden = True
                balansViewName = "balans en winst-en-verliesrekening"
            End If
        End If

        Dim buttons = MessageBoxButton.YesNoCancel
        Dim messageBoxText As String = "U staat op het punt de tekstuele toelichtingen op de " & balansViewName & " te actualiseren op basis van de huidige cijfermatige waarden in de " & balansViewName & "." & Environment.NewLine & Environment.NewLine &
            "Wenst u tevens de toelichtingen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?" & Environment.NewLine & Environment.NewLine &
            "Indien u voor 'Nee' kiest blijven alle reeds aanwezige toelichtingen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant." & Environment.NewLine & Environment.NewLine &
            Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine &
            "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk tekstuele toelichtingen heeft vastgelegd in PM-Record."

        ' As with the policies, No keeps existing notes, Yes also clears notes whose amount is
        ' empty, and Cancel skips the import.
        Dim leegmaken As MessageBoxResult = PMmisc.Question(messageBoxText, buttons, Me)
        If leegmaken = MessageBoxResult.No Then
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, False)

        ElseIf leegmaken = MessageBoxResult.Yes Then
            'alles actualiseren incl. leegmaken
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, True)

        End If

    End Sub

    ''' <summary>
    ''' The clicked button's name selects which content ShowJuistePopup shows in the general notes
    ''' popup.
    ''' </summary>
    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        ' Assigning sender to a Button variable relies on this handler being wired only to
        ' buttons.
        Dim currentButton As Button = sender
        ShowJuistePopup(currentButton.Name, PopupToelichtingBalans)

    End Sub

    ''' <summary>
    ''' Targets the multi-row notes table and its popup rather than a grid.
    ''' </summary>
    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        'algemene toelichtingen expliciet opslaan (niet ervan uitgegaan dat losfocus al voldoende is).
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    ''' <summary>
    ''' For the partners specification the tooltip points the user to the other notes tab, where
    ''' partners are added or removed.
    ''' </summary>
    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As MouseEventArgs)
        ' Substring(3) strips the first three characters of the button name, so
        ' "cmdEquityBusinessNaturalPersonSpecification" becomes
        ' "EquityBusinessNaturalPersonSpecification", which is compared with currentID.
        Dim vennoottoe As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = vennoottoe Then
            Me.lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If
    End Sub
    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        'menu invoegen niet meer toelaten
        Dim vennoottoe As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = vennoottoe Then
            ' Marking the event handled stops WPF from opening the list's context menu for this
            ' specification.
            e.Handled = True
        End If
        ' Runs for every specification, also when the menu itself was suppressed above.
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Totals are rewritten each time the popup closes, so edits made in it reach the main form.
    ''' </summary>
    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As EventArgs)
        ZetTotalenToelichtingBalans()
    End Sub

    ''' <summary>
    ''' Only the rent contracts specification has a total; for any other
    ''' sToelichtingBalansMeervoudigID nothing changes.
    ''' </summary>
    Private Sub ZetTotalenToelichtingBalans()
        Select Case sToelichtingBalansMeervoudigID
            Case "RentContractsSpecification"
                Dim totaal As String = ""
                ' With zero rows the total stays empty, so txtRentContracts is cleared instead of
                ' showing 0.
                Dim aantal As Integer = HaalAantalUitDataTable(Nothing, "", "")
                If aantal <> 0 Then
                    Dim res As Decimal = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts")
                    ' The "0" format drops decimals by rounding, e.g. a yearly rent sum of 1234.4
                    ' is shown as 1234.
                    totaal = res.ToString("0")
                End If
                txtRentContracts.Text = totaal

        End Select
    End Sub

#Region "Bancaire bijlagen popup"
    ''' <summary>
    ''' Opens the registered property popup, again chosen by the clicked button's name.
    ''' </summary>
    Private Sub cmdLandAndBuildingsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim currentButton As Button = sender
        ShowJuistePopup(currentButton.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub

    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        'hier ook gewoon datatarget opslaan
        currentTextBox = sender
        ' Saves into the registered property table, with that popup as the container.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub
    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub


    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim currentButton As Button = sender
        ' Opens the receivables popup for long-term receivables from shareholders and
        ' participants.
        ShowJuistePopup(currentButton.Name, PopupToelichtingBalansBancairVorderingen)

    End Sub

    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        'hier ook gewoon datatarget opslaan
        currentTextBox = sender
        ' Saves into the receivables table of the bank appendix popup.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub
    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub


    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim currentButton As Button = sender
        ' Opens the payables popup for long-term payables to shareholders and participants, using
        ' the same name-based selection.
        ShowJuistePopup(currentButton.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub

#End Region


#End Region

End Class
End Namespace
