' Event handlers for a WPF window holding balance sheet and profit-and-loss notes, plus a
' dispatcher that recalculates totals after an amount field changes. The handlers mostly share one
' pattern: they store the sender in the shared field currentTextBox (and sometimes currentID,
' currentDataTable or currentListView), then call a shared routine such as
' CheckDataIndividueleTextBox or ContextMenuOpen. Those fields must be assigned before that call
' so that the routine works on the right control and table. Popups open at the mouse pointer and
' close when the user clicks outside them. The other legal reserves popup compares its computed
' total with the balance sheet figure when it closes.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

#Region "telling balans"

    ''' <summary>
    ''' Recalculates after an edit by matching the Name of currentTextBox against groups of field
    ''' names. It then calls the subtotal routine for that group and ends with one final total.
    ''' Balance sheet fields, and any name no case matches, end in TotaalTellingBalans(False);
    ''' profit-and-loss fields clear bError and end in ResultaatTellingWenV(False). For example,
    ''' txtSoil runs MvaTellingBalans and then TotaalTellingBalans(False), while txtRentalRevenues
    ''' runs OpbrengstenTellingWenV and then ResultaatTellingWenV(False).
    ''' </summary>
    Private Sub SubTellingBalansWenV()

        ' Starts True, so only the profit-and-loss cases below switch the final step to the result
        ' calculation.
        Dim bError As Boolean = True
        Dim sName As String = ""
        ' If currentTextBox is not set, reading Name throws; the exception is ignored and sName
        ' keeps its initial value for the Select below.
        Try
            sName = currentTextBox.Name
        Catch ex As Exception

        End Try
        ' Cases compare name strings, not control references, and Select Case runs only the first
        ' case whose list contains the name.
        Select Case sName

#Region "Vastgelegd vermogen"
            Case txtGoodwillFiscal.Name, txtCostsResearchAndDevelopment.Name, _
         txtConcessionsAndLicensesAndIntellectualPropertyFiscal.Name, _
         txtIntangibleFixedAssetsPaidInAdvanceFiscal.Name, txtProductionRightsFiscal.Name, _
         txtOtherIntangibleFixedAssets.Name
                IvaTellingBalans()
            Case txtBusinessPremises.Name, txtSoil.Name, txtLesseesInvestments.Name, _
             txtAircraftsBalanceSheetValue.Name, txtShipsBalanceSheetValue.Name, txtMachineryFiscal.Name, _
             txtFixturesAndFittingsFiscal.Name, txtCarsAndOtherTransportMeansFiscal.Name, _
             txtFixedBusinessAssetsInDevelopmentFiscal.Name, txtPrepaymentsTangibleFixedAssets.Name, _
             txtOtherTangibleFixedAssets.Name
                MvaTellingBalans()

            Case txtLongTermReceivablesFromShareholdersParticipants.Name, txtLongTermReceivablesParticipatingInterestsAffiliatedCompanies.Name, _
             txtLongTermReceivablesPrivateLoans.Name, txtParticipatingInterests.Name, _
            txtInvestmentsListedOnStockMarket.Name, txtInvestmentsNotListedOnStockMarket.Name, _
             txtOtherFinancialFixedAssets.Name
                FvaTellingBalans()

                ' Vlottende tallano
#Region "Vorderingen"

            Case txtShortTermReceivablesShareholdersParticipants.Name, txtTradeReceivablesNominal.Name, txtIntercompanyTradeReceivables.Name, _
         txtProvisionsTradeReceivables.Name, txtShortTermReceivablesParticipatingInterestsAffiliatedCompanies.Name, txtShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies.Name, _
                txtShortTermPartLongTermReceivablesShareholdersParticipants.Name, txtShortTermReceivablesPrivateLoans.Name, txtAccruedIncomeFiscal.Name, _
             txtOtherReceivables.Name
                VorderingenTellingBalans()
#End Region

            Case txtWorkInProgressFiscal.Name, txtDepositWorkInProgress.Name, txtRawAndAncillaryMaterialsFiscal.Name, _
                txtFinishedProductsAndCommercialGoodsFiscal.Name, txtOtherInventories.Name
                VoorradenTellingBalans()
            Case txtBankCreditsFiscal.Name, txtBalanceGBankAccounts.Name, txtOtherLiquidAssets.Name
                LiquideMiddelenTellingBalans()

                '0 Eigen vermogen
            Case txtPaidCalledUpCapitalFiscal.Name, txtEquityBusinessNaturalPersons.Name, txtSharePremiumFiscal.Name, txtRevaluationReserve.Name, _
                txtStatutoryReserves.Name, txtOtherLegalReserves.Name, txtReinvestmentReserveFiscal.Name, txtOtherFiscalReserves.Name, txtOtherReserves.Name, _
                 txtResultForTheYear.Name
                EigenVermogenTellingBalans()
                ' 1 Voorzieningen
            Case txtAnnuityReserveFiscal.Name, txtPensionProvisionFiscal.Name, txtOtherOperationalProvisons.Name, _
                txtOtherNotOperationalProvisions.Name, txtStandingRightProvision.Name
                VoorzieningenTellingBalans()
                ' langlopende schulden
            Case txtLongTermPayablesShareholdersParticipants.Name, txtLongTermPayablesParticipatingInterestsAffiliatedCompanies.Name, _
                         txtLongTermPayablesCreditInstitution.Name, txtLongTermPayablesPrivateLoans.Name
                LanglopendeSchuldenTellingBalans()

                ' Kortlopende schulden
            Case txtTradePayablesFiscal.Name, txtShortTermPayablesShareholdersParticipants.Name, _
                        txtShortTermPayablesParticipatingInterestsAffiliatedCompanies.Name, txtShortTermPartLongTermPayablesShareholdersParticipants.Name, _
                        txtShortTermPayablesCreditInstitutions.Name, txtShortTermPartLongTermPayablesCreditInstitutions.Name, _
                         txtShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies.Name, txtShortTermPayablesPrivateLoans.Name, _
                          txtPayablesValueAddedTax.Name, _
                 txtWageTaxAndSocialSecurityCosts.Name, txtTotalCorporationTaxThisYear.Name, txtEmployeeInsuranceContributions.Name, txtReceivedAdvancePaymentsWorkInProgress.Name, _
                         txtDividendsPayables.Name, txtOtherPayables.Name
                KortlopendeSchuldenTellingBalans()

#End Region

#Region "Winst &V"

                ' Winst- & Verliesrekening

                ' opbrengsten
            Case txtTurnoverNetFiscal.Name, txtStockAndWorkInProgressChangeFiscal.Name, _
             txtCapitalizedProductionOwnBusinessFiscal.Name, txtOtherOperatingIncome.Name, txtPrivateUseOwnBusiness.Name, txtPurchaseDiscountAndBonuses.Name, _
             txtCompensationWorkPerformed.Name, txtSubsidiesAndContributions.Name, _
             txtRentalRevenues.Name
                ' Clearing the flag sends these income fields to the profit-and-loss result
                ' calculation instead of the balance sheet total.
                bError = False
                OpbrengstenTellingWenV()
                ' directe Kosten
            Case txtOutsourcedWorkCosts.Name, txtOtherExternalCosts.Name
                bError = False 'uitzetten zodat recuring wordt geroepen
                UitbesteedWerkTellingWenV()
            Case txtRawAncillaryMaterialsPurchasePriceSalesFiscal.Name
                bError = False 'uitzetten zodat recuring wordt geroepen
                BrutomargeTellingWenV()

                ' bedrijfskosten
            Case txtSalariesAndBenefitsDirectors.Name, _
                    txtWagesAndSalariesEmployees.Name
                bError = False
                LonenTellingWenV()
            Case txtDepreciationsExpensesIntangibleAssets.Name, _
                     txtDepreciationsExpensesImmovableProperty.Name, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name, _
                     txtDepreciationsExpensesTransportation.Name, txtOtherDepreciationsTangibleAssets.Name
                bError = False
                AfschrijvingskostenTellingWenV()
            Case txtOperatingExpenses.Name, txtCarAndTransportCostsFiscal.Name, txtAdministrationCosts.Name, _
                txtRentalCosts.Name, txtOperationalLeaseCosts.Name, txtOtherAccommodationCosts.Name, txtOtherEmployeeExpenses.Name, _
                txtSalesCostsFiscal.Name, txtManagementFee.Name, txtFranchiseFee.Name, txtOtherCostPrice.Name, _
                txtOtherCosts.Name
                bError = False
                OverigeBedrijskostenTellingWenV()
            Case txtSocialSecurityContributionsByNature.Name, txtValuationChangeTangibleAndIntangibleFixedAssets.Name, txtImpairmentNonCurrentAssets.Name
                bError = False
                SomDerKostenTellingWenV()
                ' Waardeveranderingen
            Case txtReceivablesValuationDecreaseFiscal.Name, _
                  txtValuationIncreaseReceivablesFiscal.Name, _
                 txtSecuritiesValuationIncreaseFiscal.Name, txtSecuritiesValuationDecreaseFiscal.Name
                bError = False
                WaardeveranderingenTellingWenV()
                ' overigen
            Case txtInterestSimilarExpenses.Name, txtInterestSimilarIncome.Name, txtRevenuesReveivablesTotal.Name, _
                  txtIncomeTaxExpenseIncomeOrdinaryActivities.Name, txtShareResultsSubsidiariesTotal.Name
                ' This case calls no subtotal routine; it only clears the flag, so these fields go
                ' straight to ResultaatTellingWenV(False).
                bError = False

                ' buitengewoon resultaat
            Case txtExtraordinaryIncomeBusinessTotalFiscal.Name, txtExtraordinaryExpenditureBusinessTotalFiscal.Name, txtTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense.Name
                bError = False 'uitzetten zodat recuring wordt geroepen
                BuitengewoonResultaatTellingWenV()
#End Region

        End Select

        ' Exactly one final total runs: the result calculation for profit-and-loss fields,
        ' otherwise the balance sheet total.
        If bError = False Then
            ResultaatTellingWenV(False)
            Exit Sub
        Else
            TotaalTellingBalans(False)
        End If
    End Sub

#End Region

#Region "Grondslagen"

    ''' <summary>
    ''' Assigns currentTextBox before the check. The principles grid is passed as the container, and
    ''' the popup and list view arguments are Nothing.
    ''' </summary>
    Private Sub txtGeneralPolicies_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtGrondslagen, grdGrondslagen, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Sets the ID, table and list view for the multi-value principles list before ContextMenuOpen,
    ''' so the menu acts on that list.
    ''' </summary>
    Private Sub lvwGrondslagen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        currentID = sGrondslagenMeervoudigID
        currentDataTable = virtualPMdtGrondslagenMeervoudig
        currentListView = DirectCast(sender, ListView)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' Also sets currentID, which the single-field handlers leave untouched, and passes
    ''' lvwGrondslagen in the fourth argument position.
    ''' </summary>
    Private Sub txtGrondslagenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentID = sGrondslagenMeervoudigID
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtGrondslagenMeervoudig, Nothing, Nothing, lvwGrondslagen)
    End Sub

    ''' <summary>
    ''' Visibility is recomputed from both checkboxes together, so the depreciation pair is
    ''' refreshed too.
    ''' </summary>
    Private Sub chkGrondslagenGoodwillMeerDan5Jaar_Checked(sender As Object, e As RoutedEventArgs)
        ZichtbaarheidGrondslagen()
    End Sub
    ''' <summary>
    ''' Each checkbox controls one info label and one text box. Hidden is used rather than
    ''' Collapsed, so WPF keeps the layout space reserved while the pair is invisible.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagen()
        Dim vis1 As Visibility = Visibility.Hidden
        Dim vis2 As Visibility = Visibility.Hidden
        ' IsChecked is a nullable Boolean; GetValueOrDefault maps an indeterminate (Nothing) state
        ' to False, which keeps the pair hidden.
        If chkGrondslagenGoodwillMeerDan5Jaar.IsChecked.GetValueOrDefault = True Then
            vis1 = Visibility.Visible
        End If
        If chkGrondslagenMvaWilleKeurigeAfschrijving.IsChecked.GetValueOrDefault = True Then
            vis2 = Visibility.Visible
        End If
        txtInfoGrondslagen1.Visibility = vis1
        txtGoodwillAmortisizedMoreThanFiveYears.Visibility = vis1
        txtInfoGrondslagen2.Visibility = vis2
        txtRandomDepreciationInFinancialYearDisclosures.Visibility = vis2
    End Sub

#End Region

#Region "toelichting balans"

    ''' <summary>
    ''' Same single-field pattern as the principles, using the balance notes table and its grid.
    ''' </summary>
    Private Sub txtIntangibleAssetsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, grdToelichtingBalans, Nothing, Nothing)
    End Sub

#Region "participating interest parentcompany en fully liable"

    ''' <summary>
    ''' The button's name is passed so ShowJuistePopup can pick the content to show inside
    ''' PopupToelichtingBalans.
    ''' </summary>
    Private Sub cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click(sender As Object, e As RoutedEventArgs)
        Dim cmd As Button = DirectCast(sender, Button)
        ShowJuistePopup(cmd.Name, PopupToelichtingBalans)
    End Sub

#End Region

#End Region

#Region "Lijsten"

    ''' <summary>
    ''' Multi-value balance note entries live in PopupToelichtingBalans, so the popup goes in the
    ''' third argument position instead of a grid.
    ''' </summary>
    Private Sub txtToelichtingBalansWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

#Region "meerdere sets"
    ''' <summary>
    ''' Tries to reformat the entered text as a date in sFormaatDatum, parsing with
    ''' Convert.ToDateTime under the current culture. If parsing fails, the text stays as typed and
    ''' the exception is ignored; the data check runs in both cases.
    ''' </summary>
    Private Sub txtClosingDateRentContracts_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim txt As TextBox = DirectCast(sender, TextBox)
            txt.Text = Convert.ToDateTime(txt.Text).ToString(sFormaatDatum)
        Catch ex As Exception

        End Try
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansMeervoudig, Nothing, PopupToelichtingBalans, Nothing)
    End Sub

    ''' <summary>
    ''' The ID is the button name minus its three-character prefix, for example
    ''' cmdEquityBusinessNaturalPersonSpecification gives EquityBusinessNaturalPersonSpecification.
    ''' The tooltip is set only while that list is current and is not cleared otherwise.
    ''' </summary>
    Private Sub lvwToelichtingBalans_MouseEnter(sender As Object, e As Input.MouseEventArgs)
        Dim sID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)

        If currentID = sID Then

            lvwToelichtingBalans.ToolTip = "U kunt vennoten toevoegen of verwijderen via het tabblad 'Overige toelichtingen'."

        End If
    End Sub

    ''' <summary>
    ''' Shows partner details as a tooltip by looking up the identification number typed in the box.
    ''' </summary>
    Private Sub txtbank_IdentificationNumberPartner_MouseEnter(sender As Object, e As Input.MouseEventArgs)

        Dim txt As TextBox = DirectCast(sender, TextBox)

        Dim sKeyValue As String = txt.Text

        ' Clearing the tooltip first means a number with no matching partner ends with no tooltip
        ' at all.
        txt.ToolTip = Nothing
        Dim sID = cmdPartners.Name.Substring(3)

        ' Rows for the partners list are filtered by ID, which is taken from the cmdPartners
        ' button name minus its prefix, for example Partners.
        Dim dtr As DataRow() = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sID & "'")
        For Each rij In dtr
            ' The comparison is an exact string match against the untrimmed box text; the first
            ' matching row wins.
            If rij("IdentificationNumberPartner").ToString = sKeyValue Then
                Dim sName As String = rij("NamePartner").ToString.Trim
                Dim sDate As String = rij("DateOfBirthPartner").ToString.Trim
                ' Blank fields fall back to fixed texts, so a partner without a birth date shows
                ' as the name followed by " - Geboortedatum onbekend!".
                txt.ToolTip = IIf(sName <> "", sName, "Naam onbekend!") & " - " & IIf(sDate <> "", sDate, "Geboortedatum onbekend!")
                Exit Sub
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' For the equity partner specification, setting e.Handled on ContextMenuOpening stops WPF from
    ''' showing the menu, which matches the tooltip telling users to manage partners on another tab.
    ''' ContextMenuOpen is still called in both cases.
    ''' </summary>
    Private Sub lvwToelichtingBalans_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim sID As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
        If currentID = sID Then
            e.Handled = True
        End If
        ContextMenuOpen()
    End Sub

#End Region

#Region "toelichting balans"
    Private Sub PopupToelichtingBalans_Closed(sender As Object, e As EventArgs)

    End Sub


#Region "gestort en opgevraagd kapitaal"

    ''' <summary>
    ''' With StaysOpen False, the popup closes as soon as the user clicks outside it.
    ''' </summary>
    Private Sub cmdToelichtingBalansGestortEnOpgevraagdKapitaal_Click(sender As Object, e As RoutedEventArgs)
        PopupToelichtingBalansGestortEnOpgevraagdKapitaal.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansGestortEnOpgevraagdKapitaal.StaysOpen = False
        PopupToelichtingBalansGestortEnOpgevraagdKapitaal.IsOpen = True
    End Sub
    ''' <summary>
    ''' The capital notes are single values, so the single-row table is used with this popup as the
    ''' container.
    ''' </summary>
    Private Sub txtIssuedCapitalDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, _
                                    PopupToelichtingBalansGestortEnOpgevraagdKapitaal, Nothing)
    End Sub

    ''' <summary>
    ''' Double-click opens a zoom view of the text box in the context of its popup.
    ''' </summary>
    Private Sub txtIssuedCapitalDisclosures_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingBalansGestortEnOpgevraagdKapitaal)
    End Sub

#End Region


#Region "Reserves"

#Region "Andere wettelijke Reserves"

    Private Sub txtOtherLegalStatutoryDisclosures_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, TextBox), PopupToelichtingBalansAndereWettelijkeReserves)
    End Sub

    ''' <summary>
    ''' The total is recalculated before the popup opens. Any exception during the sum is ignored so
    ''' that the popup still appears.
    ''' </summary>
    Private Sub cmdToelichtingBalansAndereWettelijkeReserves_Click(sender As Object, e As RoutedEventArgs)
        Try
            TellingAndereWettelijkeReserves()
        Catch ex As Exception
        End Try

        ' Copies the balance sheet figure into the popup. This lets the Closed handler compare it
        ' with the computed total.
        txtToelichtingBalansAndereWettelijkeReservesTotaalBalans.Text = txtOtherLegalReserves.Text

        PopupToelichtingBalansAndereWettelijkeReserves.Placement = Primitives.PlacementMode.MousePoint
        PopupToelichtingBalansAndereWettelijkeReserves.StaysOpen = False
        PopupToelichtingBalansAndereWettelijkeReserves.IsOpen = True
    End Sub

    Private Sub txtOtherLegalStatutoryDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalans, Nothing, _
                                    PopupToelichtingBalansAndereWettelijkeReserves, Nothing)
    End Sub

    ''' <summary>
    ''' Sums the ten component fields of other legal reserves through AlgemeneOpTelling and passes
    ''' empty strings for the five remaining argument positions.
    ''' </summary>
    Private Sub TellingAndereWettelijkeReserves()
        txtToelichtingBalansAndereWettelijkeReservesTotaal.Text = AlgemeneOpTelling( _
            txtTransactionCostsIssuanceSharesOtherLegalReserves.Text, _
            txtContributionKindOtherLegalReserves.Text, _
            txtNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves.Text, _
            txtResearchDevelopmentOtherLegalReserves.Text, _
            txtDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves.Text, _
            txtExchangeDifferenceEquityEuroOtherLegalReserves.Text, _
            txtNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves.Text, _
            txtTranslationDifferenceForeignSubsidiariesOtherLegalReserves.Text, _
            txtLoansPurchasesTreasurySharesOtherLegalReserves.Text, _
            txtbank_OtherLegalReserves.Text, _
             "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' The check compares text, not numbers, so the two boxes must be formatted identically to
    ''' count as equal. A mismatch only shows a message; nothing is corrected.
    ''' </summary>
    Private Sub PopupToelichtingBalansAndereWettelijkeReserves_Closed(sender As Object, e As EventArgs)
        Dim sWv1 As String = txtToelichtingBalansAndereWettelijkeReservesTotaal.Text
        Dim sWv2 As String = txtToelichtingBalansAndereWettelijkeReservesTotaalBalans.Text
        If sWv1 <> sWv2 Then PMmisc.Information("Het bedrag van de wettelijke reserves op de balans is niet gelijk aan het totaal van de samenstellende onderdelen in de toelichting.", Me)
    End Sub
#End Region

#End Region


    ''' <summary>
    ''' Rows(0) is read outside the Try, so an empty table throws to the caller. The column name is
    ''' the box name minus its three-character prefix, for example txtIssuedCapitalDisclosures maps
    ''' to IssuedCapitalDisclosures.
    ''' </summary>
    Private Sub DataAfhandelingPopupsToelichtingBalansEnkelvoudig(ByVal bSave As Boolean, ByVal grd As System.Windows.Controls.Grid)
        '/// <summary>
        '/// de enkelvoudige waarden van de datatabel ToelichtingBalans worden in deze sub afgehandeld
        '/// </summary>
        '/// <param name="bSave">boolean true=opslaan false=laden</param>
        '/// <param name="grd">Grid het grid waarvan de kinderen moeten worden afgehandeld</param>
        Dim dtr As DataRow = virtualPMdtToelichtingBalans.Rows(0)

        Dim sKey As String = ""
        ' Only direct TextBox children of the grid are handled; boxes nested inside other panels
        ' are not visited.
        For Each child As Object In grd.Children
            If TypeOf child Is TextBox Then
                Dim tb As TextBox = DirectCast(child, TextBox)
                sKey = tb.Name.Substring(3)
                ' A missing column or a rejected value throws here. That one box is skipped and
                ' the loop continues.
                Try
                    If bSave = True Then
                        ' Saving stores the trimmed text; loading writes the ToString form of the
                        ' stored value back into the box.
                        dtr(sKey) = tb.Text.Trim
                    Else
                        tb.Text = dtr(sKey).ToString
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

#End Region


#Region "registergoederen"

    ''' <summary>
    ''' Opens the register goods popup with content chosen by the button's name, following the same
    ''' pattern as the other specification buttons.
    ''' </summary>
    Private Sub cmdBusinessPremisesWithSoilSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim cmd As Button = DirectCast(sender, Button)
        ShowJuistePopup(cmd.Name, PopupToelichtingBalansBancairRegistergoederen)
    End Sub
    ''' <summary>
    ''' Register goods entries are multi-value, so the multi-row register goods table and its popup
    ''' are passed to the check.
    ''' </summary>
    Private Sub txtRegistryNumberRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub

#End Region

End Class
End Namespace
