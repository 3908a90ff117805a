' Recalculates the balance sheet and profit-and-loss totals after an amount field is edited, and
' handles the fields, popups and list views of the accounting-policy and balance-disclosure
' sections. Edit handlers first store the control that fired, and sometimes the record ID, in
' shared state such as currentTextBox and currentID. They then pass the matching data table and
' its container (grid, popup or list view) to CheckDataIndividueleTextBox. Specification buttons
' pass their own name to ShowJuistePopup so the right popup content appears. Context-menu handlers
' set the current list state before calling ContextMenuOpen, because that helper reads it. Date
' fields are rewritten in sFormaatDatum before they are validated.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports FenriRaKrediet.vb_App.mdlPublic
Imports FenriRaKrediet.vb_App.mdlGrootboek

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

    ''' <summary>
    ''' Chooses which section subtotal to recalculate from the name of currentTextBox, so
    ''' currentTextBox must be set before this runs. Balance sections recalculate their subtotal and
    ''' then the balance total. Profit-and-loss sections recalculate their group and then the
    ''' result.
    ''' </summary>
    Private Sub SubTellingBalansWenV()

        ' True sends the final step to the balance total; every profit-and-loss case sets it to
        ' False so the result calculation runs instead.
        Dim ControleResultaatTelling As Boolean = True
        Dim huidigeNaam As String = ""

        ' If currentTextBox is Nothing, reading Name throws and the error is swallowed. The Select
        ' then runs with the initial value, and when no Case matches, only TotaalTellingBalans
        ' runs.
        Try
            huidigeNaam = currentTextBox.Name
        Catch ex As Exception

        End Try

        ' Cases compare against each control's Name property rather than literal strings. Select
        ' Case stops at the first match, so a field must appear in only one list to reach its
        ' intended section.
        Select Case huidigeNaam

            'Immateriele Vaste Tallano
            Case txtActivatedCostsResearchAndDevelopment.Name _
            , txtFundingCostsAndSharesIssueCosts.Name _
            , txtGoodwill.Name _
            , txtConcessionsAndLicensesAndIntellectualProperty.Name _
            , txtIntangibleFixedAssetsPaidInAdvance.Name _
            , txtProductionRights.Name _
            , txtOtherIntangibleFixedAssets.Name
                ' Every balance case calls only its own section subtotal. The flag stays True, so
                ' TotaalTellingBalans(False) follows after the Select.
                IvaTellingBalans()

            'Materiele Vaste Tallano
            Case txtBusinessPremises.Name _
            , txtLand.Name _
            , txtLesseesInvestments.Name _
            , txtAircraftsBalanceSheetValue.Name _
            , txtShipsBalanceSheetValue.Name _
            , txtMachinery.Name _
            , txtFixturesAndFittings.Name _
            , txtCarsAndOtherTransportMeans.Name _
            , txtConstructionInProgressFairValueWhenCostPrice.Name _
            , txtPrepaymentsTangibleFixedAssets.Name _
            , txtPropertyPlantEquipmentNotUsedOperations.Name _
            , txtOtherTangibleFixedAssets.Name
                MvaTellingBalans()

            'Financiele Vaste Tallano
            Case txtReceivablesShareholdersParticipatingInterestsNonCurrent.Name _
            , txtReceivablesGroupCompaniesNonCurrent.Name _
            , txtParticipatingInterests.Name _
            , txtOtherSecuritiesNotListedOnStockMarket.Name _
            , txtOtherSecuritiesListedOnStockMarket.Name _
            , txtOtherFinancialFixedAssets.Name
                FvaTellingBalans()

            'Voorraden 
            Case txtWorkInProgress.Name _
            , txtRawMaterials.Name _
            , txtFinishedGoods.Name _
            , txtOtherInventories.Name
                VoorradenTellingBalans()

            'Vorderingen korte termijn 
            Case txtTradeReceivablesThirtyDays.Name _
            , txtTradeReceivablesSixtyDays.Name _
            , txtTradeReceivablesNinetyDays.Name _
            , txtTradeReceivablesAboveNinetyDays.Name _
            , txtIntercompanyTradeReceivables.Name _
            , txtProvisionsTradeReceivables.Name _
            , txtReceivablesShareholdersParticipatingInterestsCurrent.Name _
            , txtReceivablesGroupCompaniesCurrent.Name _
            , txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent.Name _
            , txtShortTermPartLongTermReceivablesGroupCompanies.Name _
            , txtTaxesReceivable.Name _
            , txtAccruedIncome.Name _
            , txtOtherReceivables.Name
                VorderingenTellingBalans()

            'Liquide Middelen
            Case txtBankCredits.Name _
            , txtBalanceGBankAccounts.Name _
            , txtOtherLiquidAssets.Name
                LiquideMiddelenTellingBalans()

            'Eigen Vermogen 
            Case txtOrdinaryShares.Name _
            , txtPriorityShares.Name _
            , txtPreferentShares.Name _
            , txtEquityBusinessNaturalPersons.Name _
            , txtSharePremium.Name _
            , txtRevaluationReserve.Name _
            , txtStatutoryReserves.Name _
            , txtOtherLegalReserves.Name _
            , txtReinvestmentReserve.Name _
            , txtOtherFiscalReserves.Name _
            , txtOtherReserves.Name _
            , txtResultForTheYear.Name
                EigenVermogenTellingBalans()

            'Voorzieningen
            Case txtAnnuityReservePensionProvision.Name _
            , txtOtherOperationalProvisions.Name _
            , txtOtherNotOperationalProvisions.Name _
            , txtStandingRightProvision.Name
                VoorzieningenTellingBalans()

            'Langlopende Schulden 
            Case txtSubordinatedLoansNonCurrent.Name _
            , txtPayablesShareholdersParticipatingInterestsNonCurrent.Name _
            , txtPayablesGroupCompaniesNonCurrent.Name _
            , txtOtherLongTermPayables.Name _
            , txtBankOverdraftsNonCurrent.Name _
            , txtTaxPayablesNonCurrent.Name
                LanglopendeSchuldenTellingBalans()

            'Kortlopende Schulden 
            Case txtTradePayablesThirtyDays.Name _
            , txtTradePayablesSixtyDays.Name _
            , txtTradePayablesNinetyDays.Name _
            , txtTradePayablesAboveNinetyDays.Name _
            , txtSubordinatedLoansCurrent.Name _
            , txtPayablesShareholdersParticipatingInterestsCurrent.Name _
            , txtPayablesGroupCompaniesCurrent.Name _
            , txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Name _
            , txtBankOverdraftsCurrent.Name _
            , txtShortTermPartLongTermPayablesCreditInstitutions.Name _
            , txtShortTermPartLongTermPayablesGroupCompanies.Name _
            , txtTaxPayablesCurrent.Name _
            , txtReceivedAdvancePaymentsWorkInProgress.Name _
            , txtDividendsPayables.Name _
            , txtAccrualsCurrent.Name _
            , txtOtherPayablesCurrent.Name
                KortlopendeSchuldenTellingBalans()

            'WenV Bedrijfsprestaties
            Case txtNetRevenue.Name _
            , txtChangesInventoriesFinishedGoodsWorkProgress.Name _
            , txtCapitalisedProductionCosts.Name _
            , txtRevenuesConstructionContracts.Name _
            , txtRentalRevenues.Name _
            , txtRemainingOperatingIncome.Name _
            , txtPrivateUseOwnBusiness.Name
                ' The flag is cleared before the group subtotal is called, so a revenue edit ends
                ' in ResultaatTellingWenV instead of the balance total.
                ControleResultaatTelling = False
                BedrijfsopbrengstenTellingWenV()

            'WenV Bedrijfskosten
            Case txtCostsRawMaterials.Name _
            , txtSocialSecurityContributions.Name _
            , txtPensionCosts.Name _
            , txtImpairmentCurrentAssets.Name
                'Bedrijfskosten lopende bedragen
                ControleResultaatTelling = False
                BedrijfslastenTellingWenV()

            ' This group, and each of the other cost groups below, calls the same
            ' BedrijfslastenTellingWenV. Splitting the cost fields into separate Cases does not
            ' change the result.
            Case txtOutsourcedWork.Name _
            , txtOtherExternalCosts.Name
                'Bedrijfskosten lopende bedragen
                ControleResultaatTelling = False
                BedrijfslastenTellingWenV()

            Case txtSalariesAndBenefitsDirectors.Name _
            , txtSalariesAndBenefitsPartners.Name _
            , txtWagesAndSalariesEmployees.Name
                'Bedrijfskosten lopende bedragen
                ControleResultaatTelling = False
                BedrijfslastenTellingWenV()

            Case txtAmortisationIntangibleAssets.Name _
            , txtDepreciationsExpensesImmovableProperty.Name _
            , txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name _
            , txtDepreciationsExpensesTransportation.Name _
            , txtOtherDepreciationsTangibleAssets.Name
                'Bedrijfskosten lopende bedragen
                ControleResultaatTelling = False
                BedrijfslastenTellingWenV()

            Case txtImpairmentIntangibleAssets.Name _
            , txtImpairmentTangibleAssets.Name _
            , txtImpairmentIntangibleAssetsReversal.Name _
            , txtImpairmentTangibleAssetsReversal.Name
                'Bedrijfskosten lopende bedragen
                ControleResultaatTelling = False
                BedrijfslastenTellingWenV()

            Case txtOperationalExpenses.Name _
            , txtResearchAndDevelopmentCosts.Name _
            , txtCarAndTransportCosts.Name _
            , txtOperationalLeaseCosts.Name _
            , txtAdministrationCosts.Name _
            , txtRentalCosts.Name _
            , txtOtherAccommodationCosts.Name _
            , txtSalesRelatedExpenses.Name _
            , txtFranchiseFee.Name _
            , txtManagementFee.Name _
            , txtOtherEmployeeBenefits.Name _
            , txtOtherCosts.Name
                'Bedrijfskosten lopende bedragen
                ControleResultaatTelling = False
                BedrijfslastenTellingWenV()

                'WenV Financiele Baten En Lasten
            Case txtIncomeSecuritiesReceivablesNonCurrent.Name _
            , txtInvestmentPropertyRevaluations.Name _
            , txtRevaluationReserveRelease.Name _
            , txtGovernmentGrants.Name _
            , txtInterestIncomeRelatedIncomeGroupCompanies.Name _
            , txtOtherInterestSimilarIncome.Name _
            , txtInterestExpensesRelatedExpensesGroupCompanies.Name _
            , txtInterestExpensesRelatedExpensesShareholdersParticipatingInterests.Name _
            , txtOtherInterestExpensesRelatedExpenses.Name _
            , txtRevaluationFinancialAssetsSecurities.Name _
            , txtIncomeTaxExpenseOrdinaryActivities.Name _
            , txtShareInResultsGroupCompanies.Name _
            , txtShareInResultsOtherParticipatingInterests.Name _
            , txtShareInResultsOtherRelatedParties.Name
                ' Financial income and expense fields have no group subtotal call here. Only the
                ' flag is cleared, so editing one of them runs just ResultaatTellingWenV(False).
                ControleResultaatTelling = False

                'WenV Buitengewoon Resultaat
            Case txtExtraordinaryItemsIncome.Name _
            , txtExtraordinaryItemsExpenses.Name _
            , txtIncomeTaxExpenseExtraordinaryItems.Name
                'Buitengewoon 
                ControleResultaatTelling = False
                BuitengewoonResultaatTellingWenV()


        End Select

        ' Exactly one of the two total calculations runs on every call, after any section subtotal
        ' has been updated.
        If ControleResultaatTelling = False Then
            ResultaatTellingWenV(False)
        Else
            TotaalTellingBalans(False)
        End If

    End Sub

    ''' <summary>
    ''' The general-policies field is validated against the single-value policies table, with the
    ''' policies grid as its container.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The ID, table and list view must be set before ContextMenuOpen, because that shared helper
    ''' acts on the current* state.
    ''' </summary>
    Private Sub lvwGrondslagen_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        currentID = sGrondslagenMeervoudigID
        currentDataTable = virtualPMdtGrondslagenMeervoudig
        currentListView = sender
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' currentID is set to the multi-value policies ID before validation, so the value is checked
    ''' in that record's context. The list view is passed as the container instead of a grid or
    ''' popup.
    ''' </summary>
    Private Sub txtGrondslagenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentID = sGrondslagenMeervoudigID
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtGrondslagenMeervoudig, Nothing, Nothing, lvwGrondslagen)
    End Sub

    ''' <summary>
    ''' ZichtbaarheidGrondslagen recalculates both info/input pairs from both checkboxes, not just
    ''' the one that fired.
    ''' </summary>
    Private Sub chkGrondslagenGoodwillMeerDan5Jaar_Checked(sender As Object, e As RoutedEventArgs)
        ZichtbaarheidGrondslagen()
    End Sub

    ''' <summary>
    ''' Each checkbox drives one pair made of an info text and its input field. Hidden keeps their
    ''' layout space reserved. For example, goodwill checked and arbitrary depreciation unchecked
    ''' makes the first pair Visible and the second Hidden.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagen()
        Dim Huidige_Zichtbaarheid As Visibility = Windows.Visibility.Hidden
        Dim Huidige_Zichtbaarheid2 As Visibility = Windows.Visibility.Hidden

        ' GetValueOrDefault turns an indeterminate (Nothing) check state into False, so that state
        ' also hides the pair.
        If chkGrondslagenGoodwillMeerDan5Jaar.IsChecked.GetValueOrDefault = True Then Huidige_Zichtbaarheid = Windows.Visibility.Visible
        If chkGrondslagenMvaWilleKeurigeAfschrijving.IsChecked.GetValueOrDefault = True Then Huidige_Zichtbaarheid2 = Windows.Visibility.Visible

        txtInfoGrondslagen1.Visibility = Huidige_Zichtbaarheid
        txtGoodwillAmortisationPeriodExceedingRebuttableAssumption.Visibility = Huidige_Zichtbaarheid
        txtInfoGrondslagen2.Visibility = Huidige_Zichtbaarheid2
        txtDepreciationTangibleAssetsAmortisationIntangibleAssetsRandomDisclosure.Visibility = Huidige_Zichtbaarheid2
    End Sub

    ''' <summary>
    ''' Balance disclosures use the single-value balance-disclosure table, with the
    ''' balance-disclosure grid as container.
    ''' </summary>
    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The button's Name is the key ShowJuistePopup uses to decide which specification the
    ''' balance-disclosure popup shows.
    ''' </summary>
    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        Dim huidigObject As Button = sender
        ShowJuistePopup(huidigObject.Name, PopupToelichtingBalans)
    End Sub

    ''' <summary>
    ''' Values typed in the balance-disclosure popup are validated against the multi-value table,
    ''' with the popup as container.
    ''' </summary>
    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    ''' <summary>
    ''' Normalises the typed date before validation.
    ''' </summary>
    Private Sub txtClosingDateRentContracts_LostFocus(sender As Object, e As RoutedEventArgs)

        Try
            Dim huidigeTextBox As TextBox = sender
            ' Convert.ToDateTime parses with the current culture and, on success, rewrites the
            ' text in sFormaatDatum. Empty or unparseable text throws, the error is swallowed, the
            ' text stays as typed, and validation still runs on it.
            huidigeTextBox.Text = Convert.ToDateTime(huidigeTextBox.Text).ToString(sFormaatDatum)
        Catch ex As Exception

        End Try

        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    ''' <summary>
    ''' Substring(3) removes the first three characters of the button name, the "cmd" prefix, to get
    ''' the specification ID stored in currentID. The tooltip is only ever set here and never
    ''' cleared.
    ''' </summary>
    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As MouseEventArgs)

        Dim sID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = sID Then
            CType(lvwToelichtingBalans, FrameworkElement).ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."
        End If
    End Sub

    ''' <summary>
    ''' Shows the matching partner's date of birth as a tooltip on the partner-name field.
    ''' </summary>
    Private Sub txtbank_PartnerName_MouseEnter(sender As Object, e As MouseEventArgs)
        Dim huidigeTekstVeld As TextBox = sender
        Dim OrinegleNaam As String = huidigeTekstVeld.Text
        ' The tooltip is cleared first so a date from an earlier lookup does not stay when no row
        ' matches the current text.
        huidigeTekstVeld.ToolTip = Nothing

        Dim sID = cmdPartnersSpecification.Name.Substring(3)

        ' The filter is built by string concatenation from the ID taken from
        ' cmdPartnersSpecification's name. It selects that specification's rows in the
        ' other-disclosures multi-value table.
        Dim DataRows() As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sID & "'")
        For Each huidigeDataRow In DataRows
            Dim sPartnerNaam = huidigeDataRow.Item("PartnerName").ToString

            ' Names are compared exactly, case included. The first matching row sets the tooltip
            ' and ends the search, so later partners with the same name are never shown.
            If sPartnerNaam = OrinegleNaam Then
                Dim sPartnerGeboortedatum = huidigeDataRow.Item("PartnerDateOfBirth").ToString.Trim
                ' A blank date of birth, after trimming, shows the fallback text instead of an
                ' empty tooltip.
                huidigeTekstVeld.ToolTip = IIf(sPartnerGeboortedatum <> "", sPartnerGeboortedatum, "Geboortedatum onbekend!")
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' For the equity natural-persons specification the menu is suppressed by marking the event
    ''' handled. ContextMenuOpen is still called in every case.
    ''' </summary>
    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim sID = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = sID Then
            e.Handled = True
        End If
        ContextMenuOpen()
    End Sub

    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As EventArgs)
        ZetTotalenToelichtingBalans()
    End Sub

    ''' <summary>
    ''' Copies the yearly rent total from the rent-contract specification into txtRentContracts when
    ''' the popup closes. It only acts when the current multi-value ID is the rent-contract
    ''' specification.
    ''' </summary>
    Private Sub ZetTotalenToelichtingBalans()
        Dim Huididge_ID As String
        Huididge_ID = sToelichtingBalansMeervoudigID
        If Huididge_ID = "RentContractsSpecification" Then
            Dim toelichtingHuurovereenkomsten As String = ""
            ' With zero rows the field is cleared rather than set to 0.
            If HaalAantalUitDataTable(Nothing, "") <> 0 Then
                ' Format "0" rounds to a whole number with no decimals, so a sum of 1200.6 becomes
                ' "1201".
                toelichtingHuurovereenkomsten = HaalTotaalBedragUitDataTable("RentCostsYearlyRentContracts").ToString("0")
            End If
            txtRentContracts.Text = toelichtingHuurovereenkomsten
        End If
    End Sub

    ''' <summary>
    ''' Opens the specification for register-bound goods, such as premises with land, in its own
    ''' popup.
    ''' </summary>
    Private Sub cmdBusinessPremisesWithSoilSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim huidigObject As Button = sender
        ShowJuistePopup(huidigObject.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub

    ''' <summary>
    ''' Registry numbers are validated against the register-goods multi-value table, with the
    ''' register-goods popup as container.
    ''' </summary>
    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub

    ''' <summary>
    ''' Same date normalisation as the rent-contract date: a parsed value is rewritten in
    ''' sFormaatDatum, and unparseable text is left as typed and still validated.
    ''' </summary>
    Private Sub txtDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim huidigeTextBox As TextBox = sender
            huidigeTextBox.Text = Convert.ToDateTime(huidigeTextBox.Text).ToString(sFormaatDatum)
        Catch ex As Exception

        End Try
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Long-term receivables from shareholders and participants are specified in their own popup.
    ''' </summary>
    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim huidigObject As Button = sender
        ShowJuistePopup(huidigObject.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub

    ''' <summary>
    ''' Identification numbers are checked against the receivables multi-value table, with that
    ''' popup as container.
    ''' </summary>
    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' Long-term payables to shareholders and participants are specified in their own popup.
    ''' </summary>
    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim huidigObject As Button = sender
        ShowJuistePopup(huidigObject.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub

    ''' <summary>
    ''' Identification numbers are checked against the payables multi-value table, with that popup
    ''' as container.
    ''' </summary>
    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)
    End Sub

    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub

    ''' <summary>
    ''' The balance amount for other securities is copied into the popup's total field before it
    ''' opens, so the disclosure shows the current figure. Any error in the copy is ignored.
    ''' </summary>
    Private Sub cmdToelichtingBalansOverigeEffecten_Click(sender As Object, e As RoutedEventArgs)
        Try
            txtToelichtingBalansOverigeEffectenTotaal.Text = txtOtherSecurities.Text
        Catch ex As Exception
        End Try

        ' The popup opens at the mouse pointer and, with StaysOpen False, closes when the user
        ' clicks outside it.
        PopupToelichtingBalansOverigeEffecten.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansOverigeEffecten.StaysOpen = False
        PopupToelichtingBalansOverigeEffecten.IsOpen = True
    End Sub

    ''' <summary>
    ''' Unlike the other popup fields, this disclosure is stored in the single-value
    ''' balance-disclosure table, with the other-securities popup as container.
    ''' </summary>
    Private Sub txtOtherSecuritiesDisclosure_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, PopupToelichtingBalansOverigeEffecten, Nothing)
    End Sub

    ''' <summary>
    ''' A double-click opens a larger edit window for the disclosure text, linked to the
    ''' other-securities popup.
    ''' </summary>
    Private Sub txtOtherSecuritiesDisclosure_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(sender, PopupToelichtingBalansOverigeEffecten)
    End Sub

End Class
End Namespace
