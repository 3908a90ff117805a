' Keeps the year-end balance-sheet and profit-and-loss figures and their notes in step with what
' the user types into this window. SubTellingBalansWenV reads the shared currentTextBox to decide
' which section to recount. It then runs either the profit-and-loss result recount or the balance
' total recount. The LostFocus handlers first store their sender in currentTextBox and then pass
' CheckDataIndividueleTextBox the data table plus either a grid or a popup. The refresh buttons
' ask a Yes/No/Cancel question before importing notes, and the specification buttons open a popup
' whose totals are written back into a field when it closes.
Imports System.Data.SqlClient
Imports BRANODEX.DataStruct
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

    ''' <summary>
    ''' Chooses a section recount from the name of the last focused text box and then runs one final
    ''' recount. bTelling starts True and is cleared only in the profit-and-loss cases. For example,
    ''' after editing txtGoodwill, IvaTellingBalans runs and then TotaalTellingBalans(False); after
    ''' editing txtNetRevenue, BedrijfsopbrengstenTellingWenV runs and then
    ''' ResultaatTellingWenV(False).
    ''' </summary>
    Private Sub SubTellingBalansWenV()
        '--------------------------------------------------------
        ''-- Handhaving boekhoudkundig geldig Jaarwerk                   
        ''-- Location  : Binnen J:\WINDOWS\TELLING.PRG
        '-- Action    : Sub- tellingen Balans en resultatenrekening bijwerken en verbinding maken  met totaal tellingen
        '-- Doel voor: Toelichtingen op de balans en de winst-en-verliesrekening (LET WEL: Actieve lijn!)
        '--------------------------------------------------------

        '-- Statement for sub tellingen BALANS
        '---------------------------------------

        ''-- Statement for sub tellingen Winst-en-Verliesrekening
        '-- Go to sub calculate the account W&V
        Dim bTelling As Boolean = True 'True là tinh tong cac tt con roi tinh tong len tt cha; False là tinh tt cha con lai la gan gia tri
        ' Starting empty means that when the name cannot be read, no case matches, bTelling stays
        ' True and the balance total is still recalculated.
        Dim txtName As String = ""

        ' Reading Name throws when currentTextBox is Nothing; the empty Catch swallows that and
        ' any other failure, so the recount still goes ahead.
        Try
            txtName = currentTextBox.Name
        Catch ex As Exception

        End Try


        ' Cases compare against each control's Name property rather than literal strings, so a
        ' control renamed in the markup still matches its own case.
        Select Case txtName

            ' Intangible fixed asset fields; like every balance case below, the section routine
            ' runs first and the balance total follows at the end of the method.
            Case txtResearchAndDevelopmentCosts.Name, txtCostsIncorporationShareIssue.Name,
                 txtGoodwill.Name, txtPatentsTrademarksOtherRights.Name, txtPrepaymentsIntangibleAssets.Name,
                 txtIntangibleFixedAssetsOther.Name

                IvaTellingBalans()


            ' Tangible fixed asset fields.
            Case txtBuildings.Name, txtLand.Name, txtLesseesInvestments.Name,
                 txtInvestmentProperties.Name, txtAircraftsBalanceSheetValue.Name, txtShipsBalanceSheetValue.Name,
                 txtMachinery.Name, txtTangibleAssetsOther.Name, txtFixturesAndFittings.Name,
                 txtCarsAndOtherTransportMeans.Name, txtConstructionInProgress.Name,
                 txtPrepaymentsOfPropertyPlantAndEquipment.Name, txtAssetsNotUsedInOperations.Name

                MvaTellingBalans()

            ' Financial fixed asset fields, covering non-current receivables, investments and
            ' securities.
            Case txtReceivablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtReceivablesFromGroupCompaniesNoncurrent.Name, txtReceivablesOtherRelatedPartiesNoncurrent.Name,
                 txtInvestmentsInParticipatingInterestsInGroupCompanies.Name, txtInvestmentsOtherRelatedParties.Name,
                 txtInvestmentsOther.Name, txtSecuritiesListed.Name, txtSecuritiesNonListed.Name,
                 txtFinancialFixedAssetsOther.Name

                FvaTellingBalans()


            ' Inventory fields.
            Case txtWorkInProgress.Name, txtInventoryRawMaterialsConsumables.Name,
                 txtInventoryFinishedTradeGoods.Name, txtPrepaymentsInventories.Name

                VoorradenTellingBalans()


            ' Receivable fields, including the trade receivables aging buckets and the bad-debt
            ' provision.
            Case txtTradeReceivablesThirtyDays.Name, txtTradeReceivablesSixtyDays.Name, txtTradeReceivablesNinetyDays.Name,
                 txtTradeReceivablesAboveNinetyDays.Name, txtTradeReceivablesNominal.Name,
                 txtTradeReceivablesIntercompany.Name, txtTradeReceivablesProvisionBadDebts.Name,
                 txtReceivablesShareholdersParticipatingInterestsCurrent.Name, txtReceivablesGroupCompaniesCurrent.Name,
                 txtReceivablesOtherRelatedPartiesCurrent.Name, txtReceivablesOtherCurrent.Name,
                 txtDeferredTaxAssetsCurrent.Name, txtCalledUpShareCapital.Name, txtPensionReceivables.Name,
                 txtTaxReceivables.Name, txtCurrentAccountManagingSupervisoryDirectors.Name, txtAccruedIncome.Name

                VorderingenTellingBalans()


            ' Cash and bank fields.
            Case txtCashInHand.Name, txtCreditBalancesOnBankAccounts.Name, txtBillsExchangeCheques.Name

                LiquideMiddelenTellingBalans()


            ' Equity fields, which include the result for the year.
            Case txtOrdinaryShares.Name, txtPriorityShares.Name, txtPreferentShares.Name, txtEquityBusinessNaturalPersons.Name,
                 txtSharePremium.Name, txtRevaluationReserve.Name, txtStatutoryReserves.Name, txtLegalReserves.Name, txtReinvestmentReserve.Name,
                 txtReservesOther.Name, txtRetainedEarnings.Name, txtResultForTheYear.Name

                EigenVermogenTellingBalans()


            ' Provision fields.
            Case txtProvisionPensionObligations.Name, txtProvisionTaxLiabilities.Name, txtOperationalProvisionsOther.Name,
                 txtNotOperationalProvisionsOther.Name

                VoorzieningenTellingBalans()


            ' Non-current liability fields.
            Case txtSubordinatedLoansNoncurrent.Name, txtPayablesShareholdersParticipatingInterestsNoncurrent.Name,
                 txtPayablesGroupCompaniesNoncurrent.Name, txtPayablesOtherRelatedPartiesNoncurrent.Name, txtPayablesCreditInstitutionsNoncurrent.Name,
                 txtPensionPayablesNoncurrent.Name, txtTaxesSocialSecurityContributionsPayableNoncurrent.Name,
                 txtPayablesOtherNoncurrent.Name


                LanglopendeSchuldenTellingBalans()


            ' Current liability fields, including the trade payables aging buckets and the
            ' short-term parts of long-term payables.
            Case txtTradePayablesThirtyDays.Name, txtTradePayablesSixtyDays.Name, txtTradePayablesNinetyDays.Name,
                 txtTradePayablesAboveNinetyDays.Name, txtConstructionContractsLiabilities.Name,
                 txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Name,
                 txtCurrentAccountShareholdersParticipatingInterests.Name,
                 txtShortTermPartLongTermPayablesGroupCompanies.Name,
                 txtCurrentAccountGroupCompanies.Name,
                 txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Name,
                 txtCurrentAccountOtherRelatedParties.Name,
                 txtShortTermPartLongTermPayablesCreditInstitutions.Name, txtCurrentAccountCreditInstitutions.Name,
                 txtSubordinatedLoansCurrent.Name,
                 txtPayablesShareholdersParticipatingInterestsCurrent.Name,
                 txtPayablesGroupCompaniesCurrent.Name,
                 txtPayablesOtherRelatedPartiesCurrent.Name,
                 txtPayablesCreditInstitutionsCurrent.Name, txtPensionPayablesCurrent.Name,
                 txtTaxesSocialSecurityContributionsPayableCurrent.Name, txtReceivedAdvancePaymentsWorkInProgress.Name,
                 txtDividendsPayables.Name,
                 txtAccrualsAndDeferredIncomeCurrent.Name, txtPayablesOtherCurrent.Name

                KortlopendeSchuldenTellingBalans()


            ' Operating income fields; clearing bTelling switches the final step from the balance
            ' total to the profit-and-loss result.
            Case txtNetRevenue.Name, txtChangesConstructionContracts.Name, txtChangesInventoriesWorkInProgress.Name, txtCapitalisedProductionCosts.Name, txtRevenuesConstructionContracts.Name, txtRentalRevenues.Name,
                 txtRemainingOperatingIncome.Name, txtPrivateUseOwnBusiness.Name

                bTelling = False
                BedrijfsopbrengstenTellingWenV()


            ' This group and the four groups after it call the same expense routine and differ
            ' only in which fields they list.
            Case txtCostsRawMaterialsConsumables.Name, txtImpairmentCurrentAssets.Name

                bTelling = False
                BedrijfslastenTellingWenV()


            Case txtOutsourcedWork.Name, txtExternalCostOther.Name

                bTelling = False
                BedrijfslastenTellingWenV()


            Case txtWagesSalaries.Name, txtSocialSecurityContributions.Name, txtPensionCosts.Name,
                 txtWagesSalariesSocialSecurityChargesOther.Name, txtSalariesAndBenefitsManagingSupervisoryDirectors.Name,
                 txtWagesAndSalariesEmployees.Name

                bTelling = False
                BedrijfslastenTellingWenV()


            Case txtAmortisationIntangibleAssets.Name, txtDepreciationsExpensesImmovableProperty.Name,
                 txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name,
                 txtDepreciationsExpensesTransportation.Name, txtTangibleAssetsOtherDepreciation.Name

                bTelling = False
                BedrijfslastenTellingWenV()


            Case txtImpairmentIntangibleAssets.Name, txtImpairmentPropertyPlantEquipment.Name,
                 txtImpairmentIntangibleAssetsReversal.Name, txtImpairmentPropertyPlantEquipmentReversal.Name

                bTelling = False
                BedrijfslastenTellingWenV()


            Case txtPersonnelRelatedOtherExpenses.Name, txtAccommodationCosts.Name, txtSalesRelatedExpenses.Name,
                 txtCarAndTransportCosts.Name, txtOperationalLeaseCosts.Name, txtOfficeRelatedExpenses.Name,
                 txtGeneralExpenses.Name, txtOperationalExpenses.Name, txtForeignCurrencyExchangeRateResults.Name,
                 txtExpensesResearchAndDevelopment.Name, txtFranchiseFee.Name, txtManagementFee.Name, txtCostOther.Name

                bTelling = False
                BedrijfslastenTellingWenV()


            ' Financial, tax and participation result fields have no section routine; they only
            ' clear bTelling, so ResultaatTellingWenV is the sole recount.
            Case txtIncomeReceivablesNoncurrentSecurities.Name, txtInvestmentPropertiesRevaluations.Name,
                 txtRevaluationReserveRelease.Name, txtGovernmentGrants.Name, txtInterestIncomeRelatedIncome.Name,
                 txtInterestExpensesRelatedExpenses.Name, txtChangesValueFinancialAssetsSecurities.Name,
                 txtForeignCurrencyExchangeDifferences.Name, txtIncomeTaxExpenseOrdinaryActivities.Name,
                 txtShareInResultsPartners.Name, txtShareInResultsParticipatingInterests.Name,
                 txtResultAttributableNoncontrollingInterest.Name

                bTelling = False

            ' Names that match no case, including the empty name, leave bTelling True and get only
            ' the balance total recount.
            Case Else

        End Select

        ' Both final recounts receive False.
        If bTelling = False Then
            ResultaatTellingWenV(False)

        Else
            TotaalTellingBalans(False)

        End If

    End Sub

    ''' <summary>
    ''' Stores the sender in the shared currentTextBox so that code reading that field, such as
    ''' SubTellingBalansWenV, sees this box. DirectCast throws if the sender is not a TextBox.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)

        ' The single-value accounting policies table is checked against its grid, with no popup.
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub

    Private Sub cmdGrondslagenVervers_Click(sender As Object, e As RoutedEventArgs)
        VerversImportRecordGrondslagen()
    End Sub

    ''' <summary>
    ''' Asks for confirmation before reimporting the accounting policies; the chosen answer decides
    ''' whether policies with an empty figure are also emptied.
    ''' </summary>
    Private Sub VerversImportRecordGrondslagen()

        Dim mbButtons As MessageBoxButton
        Dim msg As String
        Dim keuze As MessageBoxResult

        mbButtons = MessageBoxButton.YesNoCancel

        msg = "U staat op het punt de grondslagen te actualiseren op basis van de huidige cijfermatige waarden op de balans en de winst-en-verliesrekening.{0}{0}" _
            & "Wenst u tevens de grondslagen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?{0}{0}" _
            & "Indien u voor 'Nee' kiest blijven alle reeds aanwezige grondslagen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant.{0}{0}{0}{0}" _
            & "{0}{0}{0}{0}" _
            & "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk grondslagen heeft vastgelegd in BRANODEX-Record."
        ' Every {0} becomes a line break, so each {0}{0} pair leaves a blank line in the dialog.
        msg = String.Format(msg, Environment.NewLine)

        keuze = PMmisc.Question(msg, mbButtons, Me)

        ' No passes False and Yes passes True; Cancel falls through to the empty branch and
        ' imports nothing.
        If keuze = MessageBoxResult.No Then
            ImportRecordGrondslagen(False)

        ElseIf keuze = MessageBoxResult.Yes Then
            ImportRecordGrondslagen(True)

        Else
            'Gewenst om geen actie te ondernemen op "Annuleren"

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the policies handler, but it checks the balance-sheet notes table and its
    ''' grid.
    ''' </summary>
    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The balance button passes (True, False); the profit-and-loss button below passes (False,
    ''' True).
    ''' </summary>
    Private Sub cmdToelichtingBalansVervers_Click(sender As Object, e As RoutedEventArgs)

        VerversImportRecordToelichtingen(True, False)

    End Sub

    Private Sub cmdToelichtingWenvVervers_Click(sender As Object, e As RoutedEventArgs)

        VerversImportRecordToelichtingen(False, True)

    End Sub

    ''' <summary>
    ''' The two flags select which side's notes are imported, and both can be widened to True after
    ''' the first question.
    ''' </summary>
    Private Sub VerversImportRecordToelichtingen(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean)

        Dim sBalansWenv As String
        Dim mbButtons As MessageBoxButton
        Dim msg As String
        Dim keuze As MessageBoxResult

        ' The label defaults to the balance sheet and changes only when the profit-and-loss flag
        ' is set.
        sBalansWenv = "balans"

        If bImportWenvvelden = True Then
            sBalansWenv = "winst-en-verliesrekening"

        End If

        ' The other side is offered only when both note grids are enabled. IIf names the side that
        ' was not clicked, so the balance button asks about the profit-and-loss notes and the
        ' other way round.
        If grdToelichtingBalans.IsEnabled And grdToelichtingWenv.IsEnabled Then

            If PMmisc.Question("Wenst u tevens de tekstuele toelichtingen van de " & IIf(bImportBalansvelden, "winst-en-verliesrekening", "balans") & " te actualiseren?",
                               MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

                ' A Yes widens the import to both sides, and the label changes so the next message
                ' names both.
                bImportBalansvelden = True
                bImportWenvvelden = True

                sBalansWenv = "balans en winst-en-verliesrekening"

            End If

        End If

        mbButtons = MessageBoxButton.YesNoCancel

        msg = "U staat op het punt de tekstuele toelichtingen op de " & sBalansWenv &
            " te actualiseren op basis van de huidige cijfermatige waarden in de " & sBalansWenv & "." &
            "{0}{0}" &
            "Wenst u tevens de toelichtingen leeg te maken, waarvan de corresponderende cijfermatige waarde leeg is?{0}{0}" &
            "Indien u voor 'Nee' kiest blijven alle reeds aanwezige toelichtingen gevuld, ook al zijn ze op basis van de cijfermatige waarde niet (meer) relevant.{0}{0}{0}{0}" &
            "{0}{0}{0}{0}" &
            "Noot: het actualiseren en/of leegmaken werkt alleen als u daadwerkelijk tekstuele toelichtingen heeft vastgelegd in BRANODEX-Record."

        ' Expands the {0} line breaks in the same way as the policies message.
        msg = String.Format(msg, Environment.NewLine)

        keuze = PMmisc.Question(msg, mbButtons, Me)

        ' The third argument mirrors the dialog answer: No is False and Yes is True, while Cancel
        ' imports nothing.
        If keuze = MessageBoxResult.No Then
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, False)

        ElseIf keuze = MessageBoxResult.Yes Then
            ImportRecordToelichtingenBalansWenv(bImportBalansvelden, bImportWenvvelden, True)

        Else
            'Gewenst om geen actie te ondernemen op "Annuleren"

        End If

    End Sub

    ''' <summary>
    ''' Passes the clicked button's own name together with the balance-notes popup to
    ''' ShowJuistePopup.
    ''' </summary>
    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)

        Dim cmdButton As Button = DirectCast(sender, Button)
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalans)
    End Sub

    ''' <summary>
    ''' Multi-row popup fields are checked against the multi-row table and the popup, with the grid
    ''' slot left Nothing.
    ''' </summary>
    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As MouseEventArgs)

        ' Substring(3) drops the first three characters of the button name, so
        ' "cmdEquityBusinessNaturalPersonSpecification" yields
        ' "EquityBusinessNaturalPersonSpecification" for comparison with currentID.
        Dim screeningsIDfilter As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)


        ' The tooltip is only assigned when the IDs match; nothing here resets it for other IDs.
        If currentID = screeningsIDfilter Then
            lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If

    End Sub

    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        Dim screeningsIDfilter As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)

        ' Setting Handled stops WPF from showing the context menu for the partner list, because
        ' partners are maintained on another tab.
        If currentID = screeningsIDfilter Then
            e.Handled = True

        End If

        ' Runs whether or not the menu was suppressed above.
        ContextMenuOpen()

    End Sub

    ''' <summary>
    ''' Writes the popup's totals back into the form each time it closes.
    ''' </summary>
    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As EventArgs)

        ZetTotalenToelichtingBalans()
    End Sub

    Private Sub ZetTotalenToelichtingBalans()

        ' Only the rent contracts specification has a total; for any other ID the form fields are
        ' left unchanged.
        Select Case sToelichtingBalansMeervoudigID
            Case "RentContractsSpecification"
                Dim sTotaal As String = ""
                ' When the count is zero, sTotaal stays empty, so txtRentContracts is cleared
                ' rather than set to 0.
                Dim iAantalRecords As Integer = HaalAantalUitDataTable(Nothing, "", "")

                ' The "0" format rounds the summed yearly rent to a whole number, for example
                ' 1234.6 becomes "1235".
                If iAantalRecords <> 0 Then
                    'Totaal zetten
                    sTotaal = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts").ToString("0")
                End If

                txtRentContracts.Text = sTotaal

        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as the balance-notes button, but for the register-bound goods popup.
    ''' </summary>
    Private Sub cmdLandAndBuildingsSpecification_Click(sender As Object, e As RoutedEventArgs)

        Dim cmdButton As Button = DirectCast(sender, Button)
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub

    ''' <summary>
    ''' Checks the edited field against the register-bound goods multi-row table and its popup.
    ''' </summary>
    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)

    End Sub

    ''' <summary>
    ''' Unlike the balance-notes list, this list has no ID filter, so the context menu always opens.
    ''' </summary>
    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()

    End Sub

    ''' <summary>
    ''' Opens the receivables specification popup using the clicked button's name.
    ''' </summary>
    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)

        Dim cmdButton As Button = DirectCast(sender, Button)
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub

    ''' <summary>
    ''' Checks the edited field against the receivables multi-row table and its popup.
    ''' </summary>
    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub

    ''' <summary>
    ''' No filter here either; ContextMenuOpen always runs.
    ''' </summary>
    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()

    End Sub

    ''' <summary>
    ''' Opens the payables specification popup, passing the clicked button's name.
    ''' </summary>
    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)

        Dim cmdButton As Button = DirectCast(sender, Button)
        ShowJuistePopup(cmdButton.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub

End Class
End Namespace
