' Holds the period switch and the totalling logic of a WPF window that shows balance sheet and
' profit-and-loss figures, together with popup grids that break some lines down in notes. The
' radio-button handler keeps the balance sheet and profit-and-loss period choices in step. It then
' passes every grid and its data table through DataAfhandelingEnkelvoudigeTabBladen and refreshes
' which tabs and fields are visible. The totalling routines read amounts straight from text boxes,
' write subtotals back into text boxes, and read those boxes again for higher totals, so the
' calling order matters. The profit-and-loss result is pushed into balance-sheet equity and then
' into the balance-sheet totals, depending on the shared legal-form and statement-type strings.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

    ''' <summary>
    ''' Handles all four period radio buttons. The button that was clicked, compared by Name,
    ''' decides which button in the other pair is checked, so the balance sheet and the
    ''' profit-and-loss statement always show the same period. The grids are reloaded only when the
    ''' chosen period differs from bVorigePeriode.
    ''' </summary>
    Private Sub chkBalansHuidige_Click(sender As Object, e As RoutedEventArgs)
        Dim radioBtn As RadioButton = CType(sender, RadioButton)

        ' Mirroring is one-way per click: clicking the balance "current" button checks the
        ' profit-and-loss "current" button, and the reverse. The RadioButton group then clears the
        ' other button in each pair.
        If radioBtn.Name = chkBalansHuidige.Name Then
            chkWenvHuidige.IsChecked = True
        ElseIf radioBtn.Name = chkBalansVorige.Name Then
            chkWenvVorige.IsChecked = True
        ElseIf radioBtn.Name = chkWenvHuidige.Name Then
            chkBalansHuidige.IsChecked = True
        ElseIf radioBtn.Name = chkWenvVorige.Name Then
            chkBalansVorige.IsChecked = True
        End If

        ' VB evaluates And before Or, so this reads (current checked And not previous mode) Or
        ' (previous checked And previous mode). For example, clicking "current" while
        ' bVorigePeriode is already False returns here and no grid is reloaded.
        If chkBalansHuidige.IsChecked = True And Not bVorigePeriode = True Or chkBalansVorige.IsChecked = True And bVorigePeriode = True Then
            Exit Sub
        End If

        ' If neither balance button is checked, both flags stay False and bVorigePeriode keeps its
        ' old value. Every call below then receives False as its layer flag.
        Dim bActiveLayer, bPassiveLayer As Boolean
        bActiveLayer = False
        bPassiveLayer = False
        ' The two layer flags are always opposite: switching to current gives
        ' active=True/passive=False, and switching to previous gives active=False/passive=True.
        If chkBalansHuidige.IsChecked = True Then
            'chkBalansHuidige
            bVorigePeriode = False
            bActiveLayer = True
            bPassiveLayer = False
        ElseIf chkBalansVorige.IsChecked = True Then
            'chkBalansVorige
            bVorigePeriode = True
            bActiveLayer = False
            bPassiveLayer = True
        End If

        ' The wait cursor covers all the grid calls below and is cleared at the end of the method.
        Mouse.OverrideCursor = Cursors.Wait

        ' The first pass calls every grid with True as the first argument and with bActiveLayer as
        ' the flag. The main balance sheet and profit-and-loss grids come first.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, bActiveLayer, False, False)

        ' The eight balance-sheet note popups share one data table, virtualPMdtToelichtingBalans,
        ' and each popup grid is passed with it in turn. The six profit-and-loss note popups below
        ' share virtualPMdtToelichtingWenv in the same way.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bActiveLayer, False, False)

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bActiveLayer, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bActiveLayer, False, False)

        ' The second pass repeats the same grid and table pairs with False as the first argument,
        ' bPassiveLayer as the flag and the new bVorigePeriode value as the last argument. In this
        ' pass the note popups are handled before the two main grids.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bPassiveLayer, False, bVorigePeriode)

        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bPassiveLayer, False, bVorigePeriode)

        ' The main balance sheet and profit-and-loss grids are handled last in the second pass,
        ' after all their note popups.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, bPassiveLayer, False, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, bPassiveLayer, False, bVorigePeriode)

        ' Runs after both passes, so tab visibility is decided once the grids hold the data for
        ' the new period.
        ZichtbaarheidTabbladenVorigePeriode()

        ' The legal-form, statement-type and basis visibility refresh runs only when switching to
        ' the previous period while the flag says choices changed. Clearing the flag afterwards
        ' means later switches skip the refresh until the flag is set again.
        If bVorigePeriode And bKeuzesGewijzigdMaarVorigePeriodeNogNiet Then
            ZichtbaarheidRechtsvorm()
            ZichtbaarheidJaarrekeningType()
            ZichtbaarheidGrondslagType()

            bKeuzesGewijzigdMaarVorigePeriodeNogNiet = False
        End If

        ' Restores the default cursor.
        Mouse.OverrideCursor = Nothing
    End Sub

#Region "Tellingen"

    ''' <summary>
    ''' Converts one text-box amount to Double. An empty string counts as 0. Any other text goes
    ''' through VB's implicit String-to-Double conversion, which uses the current culture and raises
    ''' InvalidCastException for text it cannot parse.
    ''' </summary>
    Private Function HaalWaarde(sWaarde As String) As Double
        If sWaarde = "" Then
            Return 0
        End If
        ' The String is converted implicitly to the Double return type here.
        Return sWaarde
    End Function
    ''' <summary>
    ''' Adds up to 17 amounts given as strings and returns the sum as a string. Omitted optional
    ''' arguments default to "" and add nothing. When every input is empty it returns "", so a total
    ''' stays blank instead of showing 0. For example, ("100", "", "-20") gives "80".
    ''' </summary>
    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "", Optional ByVal sWaarde6 As String = "", Optional ByVal sWaarde7 As String = "", Optional ByVal sWaarde8 As String = "", Optional ByVal sWaarde9 As String = "", Optional ByVal sWaarde10 As String = "", Optional ByVal sWaarde11 As String = "", Optional ByVal sWaarde12 As String = "", Optional ByVal sWaarde13 As String = "", Optional ByVal sWaarde14 As String = "", Optional ByVal sWaarde15 As String = "", Optional ByVal sWaarde16 As String = "", Optional ByVal sWaarde17 As String = "") As String
        Dim sWaardenSplit As String
        ' Joins all 17 values with "|" so one split and one loop can handle a variable number of
        ' inputs. A value that itself contained "|" would be split into separate pieces.
        sWaardenSplit = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15 & "|" & sWaarde16 & "|" & sWaarde17
        ' Removing the separators leaves "" only when every input was empty. This is what returns
        ' a blank total instead of "0".
        If sWaardenSplit.Replace("|", "") = "" Then
            Return ""
        Else
            Dim sSplitsen As String() = sWaardenSplit.Split("|")
            Dim dWaarde As Double = 0
            For i = 0 To sSplitsen.Length - 1 Step 1
                Dim sSplitValue As String
                sSplitValue = sSplitsen(i).ToString
                ' Empty pieces are skipped; HaalWaarde would return 0 for them anyway.
                If sSplitValue <> "" Then
                    dWaarde = dWaarde + HaalWaarde(sSplitValue)
                End If
            Next
            ' Double.ToString formats with the current culture, and the result is read back by
            ' later totals through HaalWaarde.
            Return dWaarde.ToString
        End If
    End Function

    ''' <summary>
    ''' Subtracts the second to fifth amounts from the first and returns the result as a string, or
    ''' "" when all five are empty. An empty first value counts as 0, so ("", "40") gives "-40".
    ''' ("500", "120", "30") gives "350".
    ''' </summary>
    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, ByVal sWaarde2 As String, Optional ByVal sWaarde3 As String = "", Optional ByVal sWaarde4 As String = "", Optional ByVal sWaarde5 As String = "") As String
        Dim sWaardenSplit As String
        sWaardenSplit = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5
        If sWaardenSplit.Replace("|", "") = "" Then
            Return ""
        Else
            Dim sSplitsen As String() = sWaardenSplit.Split("|")
            ' The first piece is the starting value. The loop below subtracts only the later
            ' pieces.
            Dim dWaarde As Double = HaalWaarde(sSplitsen(0).ToString)
            ' Starts at index 1 so the first value is not subtracted from itself.
            For i = 1 To sSplitsen.Length - 1 Step 1
                Dim sSplitValue As String
                sSplitValue = sSplitsen(i).ToString
                If sSplitValue <> "" Then
                    dWaarde = dWaarde - HaalWaarde(sSplitValue)
                End If
            Next
            Return dWaarde.ToString
        End If
    End Function

    ''' <summary>
    ''' Fills the intangible-assets total from its six component boxes. TotaalTellingBalans reads
    ''' this total later for the non-current assets.
    ''' </summary>
    Private Sub IvaTellingBalans()
        Dim sResearchAndDevelopmentCosts As String = txtResearchAndDevelopmentCosts.Text
        Dim sCostsIncorporationShareIssue As String = txtCostsIncorporationShareIssue.Text
        Dim sGoodwill As String = txtGoodwill.Text
        Dim sPatentsTrademarksOtherRights As String = txtPatentsTrademarksOtherRights.Text
        Dim sPrepaymentsIntangibleAssets As String = txtPrepaymentsIntangibleAssets.Text
        Dim sIntangibleFixedAssetsOther As String = txtIntangibleFixedAssetsOther.Text

        'Intangible assets
        txtIntangibleAssets.Text = AlgemeneOpTelling(sResearchAndDevelopmentCosts, sCostsIncorporationShareIssue, sGoodwill, sPatentsTrademarksOtherRights, sPrepaymentsIntangibleAssets, sIntangibleFixedAssetsOther, , , , )
    End Sub

    ''' <summary>
    ''' Builds the tangible fixed-asset figures in order. The construction-in-progress plus
    ''' prepayments subtotal is written first, because the property, plant and equipment total reads
    ''' that box as one of its twelve inputs. Land-and-buildings is a separate display sum of two
    ''' inputs that are also counted directly in the larger total.
    ''' </summary>
    Private Sub MvaTellingBalans()
        Dim sBuildings As String = txtBuildings.Text
        Dim sLand As String = txtLand.Text
        Dim sLesseesInvestments As String = txtLesseesInvestments.Text
        Dim sInvestmentProperties As String = txtInvestmentProperties.Text
        Dim sAircraftsBalanceSheetValue As String = txtAircraftsBalanceSheetValue.Text
        Dim sShipsBalanceSheetValue As String = txtShipsBalanceSheetValue.Text
        Dim sMachinery As String = txtMachinery.Text
        Dim sTangibleAssetsOther As String = txtTangibleAssetsOther.Text
        Dim sFixturesAndFittings As String = txtFixturesAndFittings.Text
        Dim sCarsAndOtherTransportMeans As String = txtCarsAndOtherTransportMeans.Text
        Dim sConstructionInProgress As String = txtConstructionInProgress.Text
        Dim sPrepaymentsOfPropertyPlantAndEquipment As String = txtPrepaymentsOfPropertyPlantAndEquipment.Text
        Dim sAssetsNotUsedInOperations As String = txtAssetsNotUsedInOperations.Text

        'PropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment
        txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text = AlgemeneOpTelling(sConstructionInProgress, sPrepaymentsOfPropertyPlantAndEquipment, , , , , , , , )
        ' Mirrors the construction and prepayments subtotal into the matching note popup's total
        ' box so both show the same figure.
        txtToelichtingBalansVasteBedrijfsmiddelenTotaal.Text = txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text

        'PropertyPlantEquipment
        txtPropertyPlantEquipment.Text = AlgemeneOpTelling(sBuildings, sLand, sLesseesInvestments, sInvestmentProperties, sAircraftsBalanceSheetValue, sShipsBalanceSheetValue, sMachinery, sTangibleAssetsOther, sFixturesAndFittings, sCarsAndOtherTransportMeans, txtPropertyPlantEquipmentUnderConstructionPrepaymentsPropertyPlantEquipment.Text, sAssetsNotUsedInOperations, , , )

        'LandAndBuildings
        txtLandAndBuildings.Text = AlgemeneOpTelling(sBuildings, sLand, , , , , , , , )
    End Sub

    Private Sub FvaTellingBalans()
        'FinancialAssets
        txtSecuritiesOtherNoncurrent.Text = AlgemeneOpTelling(txtSecuritiesListed.Text, txtSecuritiesNonListed.Text, , , , , , , , )
        ' Mirrors the securities subtotal into the note popup total just after it is computed.
        txtToelichtingBalansOverigeEffectenTotaal.Text = txtSecuritiesOtherNoncurrent.Text
        Dim sReceivablesShareholdersParticipatingInterestsNoncurrent As String = txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text
        Dim sReceivablesGroupCompaniesNoncurrent As String = txtReceivablesFromGroupCompaniesNoncurrent.Text
        Dim sReceivablesOtherRelatedPartiesNoncurrent As String = txtReceivablesOtherRelatedPartiesNoncurrent.Text
        Dim sReceivablesOtherNoncurrent As String = txtFinancialFixedAssetsOther.Text
        Dim sInvestmentsInParticipatingInterestsGroupCompanies As String = txtInvestmentsInParticipatingInterestsInGroupCompanies.Text
        Dim sInvestmentsOtherRelatedParties As String = txtInvestmentsOtherRelatedParties.Text
        Dim sInvestmentsOther As String = txtInvestmentsOther.Text
        ' Read after the securities subtotal has been written above, so the financial-assets total
        ' includes the fresh value.
        Dim sSecuritiesOtherNoncurrent As String = txtSecuritiesOtherNoncurrent.Text

        ' Financial assets is the sum of eight values: four receivables figures (one of them read
        ' from txtFinancialFixedAssetsOther), three investment figures and the securities
        ' subtotal.
        txtFinancialAssets.Text = AlgemeneOpTelling(sReceivablesShareholdersParticipatingInterestsNoncurrent, sReceivablesGroupCompaniesNoncurrent, sReceivablesOtherRelatedPartiesNoncurrent, sInvestmentsInParticipatingInterestsGroupCompanies, sInvestmentsOtherRelatedParties, sInvestmentsOther, sSecuritiesOtherNoncurrent, sReceivablesOtherNoncurrent, , )
    End Sub

    ''' <summary>
    ''' Fills the inventories total from four component boxes. The inventories total feeds current
    ''' assets in TotaalTellingBalans.
    ''' </summary>
    Private Sub VoorradenTellingBalans()
        Dim sInventoryRawMaterialsConsumables As String = txtInventoryRawMaterialsConsumables.Text
        Dim sWorkInProgress As String = txtWorkInProgress.Text
        Dim sInventoryFinishedTradeGoods As String = txtInventoryFinishedTradeGoods.Text
        Dim sPrepaymentsInventories As String = txtPrepaymentsInventories.Text

        'Inventories 
        txtInventories.Text = AlgemeneOpTelling(sWorkInProgress, sInventoryRawMaterialsConsumables, sInventoryFinishedTradeGoods, sPrepaymentsInventories, , , , , )
    End Sub

    ''' <summary>
    ''' Computes trade receivables and their note totals first, then the total receivables, which
    ''' reads the trade receivables box. Changing this order would put a stale trade receivables
    ''' value into the receivables total.
    ''' </summary>
    Private Sub VorderingenTellingBalans()
        'TradeReceivables
        txtTradeReceivables.Text = AlgemeneOpTelling(txtTradeReceivablesNominal.Text, txtTradeReceivablesIntercompany.Text, txtTradeReceivablesProvisionBadDebts.Text, , , , , , , )
        ' Note total 1 mirrors trade receivables as computed from nominal, intercompany and
        ' bad-debt provision.
        txtToelichtingBalansHandelsvorderingenTotaal1.Text = txtTradeReceivables.Text
        ' Note total 3 takes the bad-debt provision back out of the trade receivables total. For
        ' example, nominal 1000, intercompany 200 and provision 50 give trade receivables 1250,
        ' and this box shows 1200.
        txtToelichtingBalansHandelsvorderingenTotaal3.Text = AlgemeneAfTrekking(txtTradeReceivables.Text, txtTradeReceivablesProvisionBadDebts.Text, , , )
        ' Note total 2 is the sum of the four ageing buckets. It is computed independently and not
        ' compared with the other totals.
        txtToelichtingBalansHandelsvorderingenTotaal2.Text = AlgemeneOpTelling(txtTradeReceivablesThirtyDays.Text, txtTradeReceivablesSixtyDays.Text, txtTradeReceivablesNinetyDays.Text, txtTradeReceivablesAboveNinetyDays.Text, , , , , , )

        'Receivables
        Dim sReceivablesShareholdersParticipatingInterestsCurrent As String = txtReceivablesShareholdersParticipatingInterestsCurrent.Text
        Dim sReceivablesGroupCompaniesCurrent As String = txtReceivablesGroupCompaniesCurrent.Text
        Dim sReceivablesOtherRelatedPartiesCurrent As String = txtReceivablesOtherRelatedPartiesCurrent.Text
        Dim sReceivablesOtherCurrent As String = txtReceivablesOtherCurrent.Text
        Dim sDeferredTaxAssetsCurrent As String = txtDeferredTaxAssetsCurrent.Text
        Dim sCalledUpShareCapital As String = txtCalledUpShareCapital.Text
        Dim sPensionReceivables As String = txtPensionReceivables.Text
        Dim sTaxReceivables As String = txtTaxReceivables.Text
        Dim sCurrentAccountManagingSupervisoryDirectors As String = txtCurrentAccountManagingSupervisoryDirectors.Text
        Dim sAccruedIncome As String = txtAccruedIncome.Text
        ' Read after trade receivables was written above, so the receivables total below includes
        ' the fresh value.
        Dim sTradeReceivables As String = txtTradeReceivables.Text

        ' Receivables is the sum of eleven values, with trade receivables first.
        txtReceivables.Text = AlgemeneOpTelling(sTradeReceivables, sReceivablesShareholdersParticipatingInterestsCurrent, sReceivablesGroupCompaniesCurrent, sReceivablesOtherRelatedPartiesCurrent, sReceivablesOtherCurrent, sDeferredTaxAssetsCurrent, sCalledUpShareCapital, sPensionReceivables, sTaxReceivables, sCurrentAccountManagingSupervisoryDirectors, sAccruedIncome, , , )
    End Sub

    ''' <summary>
    ''' Fills cash and cash equivalents from cash in hand, bank balances, and bills and cheques.
    ''' </summary>
    Private Sub LiquideMiddelenTellingBalans()
        Dim sCashInHand As String = txtCashInHand.Text
        Dim sCreditBalancesOnBankAccounts As String = txtCreditBalancesOnBankAccounts.Text
        Dim sBillsExchangeCheques As String = txtBillsExchangeCheques.Text

        'CashAndCashEquivalents
        txtCashAndCashEquivalents.Text = AlgemeneOpTelling(sCashInHand, sCreditBalancesOnBankAccounts, sBillsExchangeCheques, , , , , , , )
    End Sub

    ''' <summary>
    ''' Computes share capital from the three share classes and then equity from ten values,
    ''' including that share capital and the result for the year. ResultaatTellingWenV writes
    ''' txtResultForTheYear and calls this method again so that equity follows the profit-and-loss
    ''' result.
    ''' </summary>
    Private Sub EigenVermogenTellingBalans()
        'ShareCapital
        Dim sOrdinaryShares As String = txtOrdinaryShares.Text
        Dim sPriorityShares As String = txtPriorityShares.Text
        Dim sPreferentShares As String = txtPreferentShares.Text

        txtShareCapital.Text = AlgemeneOpTelling(sOrdinaryShares, sPriorityShares, sPreferentShares, , , , , , , )
        ' Mirrors share capital into the share-capital note popup total.
        txtToelichtingBalansAandelenkapitaalTotaal.Text = txtShareCapital.Text

        'Equity
        Dim sShareCapital As String = txtShareCapital.Text
        ' sShareCapital, read just above, holds the share capital computed a moment earlier rather
        ' than an older value.
        Dim sEquityBusinessNaturalPersons As String = txtEquityBusinessNaturalPersons.Text
        Dim sSharePremium As String = txtSharePremium.Text
        Dim sRevaluationReserve As String = txtRevaluationReserve.Text
        Dim sStatutoryReserves As String = txtStatutoryReserves.Text
        Dim sLegalReserves As String = txtLegalReserves.Text
        Dim sReinvestmentReserve As String = txtReinvestmentReserve.Text
        Dim sReservesOther As String = txtReservesOther.Text
        Dim sRetainedEarnings As String = txtRetainedEarnings.Text
        ' The result for the year comes from the box that ResultaatTellingWenV fills, so equity is
        ' only current after that method has run.
        Dim sResultForTheYear As String = txtResultForTheYear.Text

        ' Equity adds all ten values. Leaving all of them empty leaves the equity box blank.
        txtEquity.Text = AlgemeneOpTelling(sShareCapital, sEquityBusinessNaturalPersons, sSharePremium, sRevaluationReserve, sStatutoryReserves, sLegalReserves, sReinvestmentReserve, sReservesOther, sRetainedEarnings, sResultForTheYear)
    End Sub

    ''' <summary>
    ''' Computes the other-provisions subtotal from operational and non-operational provisions
    ''' first, then the provisions total from pension, tax and that subtotal.
    ''' </summary>
    Private Sub VoorzieningenTellingBalans()
        'Provisions
        Dim sProvisionPensionObligations As String = txtProvisionPensionObligations.Text
        Dim sProvisionTaxLiabilities As String = txtProvisionTaxLiabilities.Text
        Dim sOperationalProvisionsOther As String = txtOperationalProvisionsOther.Text
        Dim sNotOperationalProvisionsOther As String = txtNotOperationalProvisionsOther.Text

        'Provisions
        txtProvisionsOther.Text = AlgemeneOpTelling(sOperationalProvisionsOther, sNotOperationalProvisionsOther, , , , , , , )
        ' Mirrors the other-provisions subtotal into its note popup total.
        txtToelichtingBalansOverigeVoorzieningenTotaal.Text = txtProvisionsOther.Text
        ' Reads the subtotal box written two lines above, so this must stay after it.
        txtProvisions.Text = AlgemeneOpTelling(sProvisionPensionObligations, sProvisionTaxLiabilities, txtProvisionsOther.Text, , , , , , , )
    End Sub

    ''' <summary>
    ''' Fills non-current liabilities from eight component boxes. The result feeds equity and
    ''' liabilities in TotaalTellingBalans.
    ''' </summary>
    Private Sub LanglopendeSchuldenTellingBalans()
        Dim sSubordinatedLoansNoncurrent As String = txtSubordinatedLoansNoncurrent.Text
        Dim sPayablesShareholdersParticipatingInterestsNoncurrent As String = txtPayablesShareholdersParticipatingInterestsNoncurrent.Text
        Dim sPayablesGroupCompaniesNoncurrent As String = txtPayablesGroupCompaniesNoncurrent.Text
        Dim sPayablesOtherRelatedPartiesNoncurrent As String = txtPayablesOtherRelatedPartiesNoncurrent.Text
        Dim sPayablesCreditInstitutionsNoncurrent As String = txtPayablesCreditInstitutionsNoncurrent.Text
        Dim sPayablesOtherNoncurrent As String = txtPayablesOtherNoncurrent.Text
        Dim sPensionPayablesNoncurrent As String = txtPensionPayablesNoncurrent.Text
        Dim sTaxesSocialSecurityContributionsPayableNoncurrent As String = txtTaxesSocialSecurityContributionsPayableNoncurrent.Text

        'LiabilitiesNoncurrent
        txtLiabilitiesNoncurrent.Text = AlgemeneOpTelling(sSubordinatedLoansNoncurrent, sPayablesShareholdersParticipatingInterestsNoncurrent, sPayablesGroupCompaniesNoncurrent, sPayablesOtherRelatedPartiesNoncurrent, sPayablesCreditInstitutionsNoncurrent, sPensionPayablesNoncurrent, sTaxesSocialSecurityContributionsPayableNoncurrent, sPayablesOtherNoncurrent, , )

    End Sub


    ''' <summary>
    ''' Builds current liabilities in stages. Trade payables come from four ageing buckets. Four
    ''' payable groups are each summed from the short-term part of long-term debt plus a current
    ''' account. Each stage is mirrored into a note total and read back before the final sum of
    ''' thirteen values.
    ''' </summary>
    Private Sub KortlopendeSchuldenTellingBalans()
        Dim sTradePayablesThirtyDays As String = txtTradePayablesThirtyDays.Text
        Dim sTradePayablesSixtyDays As String = txtTradePayablesSixtyDays.Text
        Dim sTradePayablesNinetyDays As String = txtTradePayablesNinetyDays.Text
        Dim sTradePayablesAboveNinetyDays As String = txtTradePayablesAboveNinetyDays.Text

        'TradePayablesCurrent
        txtTradePayablesCurrent.Text = AlgemeneOpTelling(sTradePayablesThirtyDays, sTradePayablesSixtyDays, sTradePayablesNinetyDays, sTradePayablesAboveNinetyDays, , , , , , )
        ' Mirrors trade payables into the trade-creditors note total.
        txtToelichtingBalansHandelscrediteurenTotaal.Text = txtTradePayablesCurrent.Text
        ' Read only after the box was written above, so the final total gets the fresh trade
        ' payables.
        Dim sTradePayablesCurrent As String = txtTradePayablesCurrent.Text
        Dim sConstructionContractsLiabilities As String = txtConstructionContractsLiabilities.Text
        Dim sSubordinatedLoansCurrent As String = txtSubordinatedLoansCurrent.Text

        'PayablesShareholdersParticipatingInterestsCurrent
        Dim sShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As String = txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Text
        Dim sCurrentAccountShareholdersParticipatingInterests As String = txtCurrentAccountShareholdersParticipatingInterests.Text

        ' Shareholder and participating-interest payables equal the short-term part of long-term
        ' debt plus the current account. The result goes to note total 1.
        txtPayablesShareholdersParticipatingInterestsCurrent.Text = AlgemeneOpTelling(sShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent, sCurrentAccountShareholdersParticipatingInterests, , , , , , , , )
        txtToelichtingBalansKortlopendeSchuldenTotaal1.Text = txtPayablesShareholdersParticipatingInterestsCurrent.Text
        Dim sPayablesShareholdersParticipatingInterestsCurrent As String = txtPayablesShareholdersParticipatingInterestsCurrent.Text

        'PayablesGroupCompaniesCurrent
        Dim sShortTermPartLongTermPayablesGroupCompanies As String = txtShortTermPartLongTermPayablesGroupCompanies.Text
        Dim sCurrentAccountGroupCompanies As String = txtCurrentAccountGroupCompanies.Text

        ' The group-company payables are summed the same way and feed note total 2. The
        ' other-related-party payables that follow feed note total 3.
        txtPayablesGroupCompaniesCurrent.Text = AlgemeneOpTelling(sShortTermPartLongTermPayablesGroupCompanies, sCurrentAccountGroupCompanies, , , , , , , , )
        txtToelichtingBalansKortlopendeSchuldenTotaal2.Text = txtPayablesGroupCompaniesCurrent.Text
        Dim sPayablesGroupCompaniesCurrent As String = txtPayablesGroupCompaniesCurrent.Text

        'PayablesOtherRelatedPartiesCurrent
        Dim sShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As String = txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Text
        Dim sCurrentAccountOtherRelatedParties As String = txtCurrentAccountOtherRelatedParties.Text

        txtPayablesOtherRelatedPartiesCurrent.Text = AlgemeneOpTelling(sShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent, sCurrentAccountOtherRelatedParties, , , , , , , , )
        txtToelichtingBalansKortlopendeSchuldenTotaal3.Text = txtPayablesOtherRelatedPartiesCurrent.Text
        Dim sPayablesOtherRelatedPartiesCurrent As String = txtPayablesOtherRelatedPartiesCurrent.Text

        'PayablesCreditInstitutionsCurrent
        Dim sShortTermPartLongTermPayablesCreditInstitutions As String = txtShortTermPartLongTermPayablesCreditInstitutions.Text
        Dim sCurrentAccountCreditInstitutions As String = txtCurrentAccountCreditInstitutions.Text

        ' Credit-institution payables are summed the same way and feed note total 4, the last of
        ' the four groups.
        txtPayablesCreditInstitutionsCurrent.Text = AlgemeneOpTelling(sShortTermPartLongTermPayablesCreditInstitutions, sCurrentAccountCreditInstitutions, , , , , , , , )
        txtToelichtingBalansKortlopendeSchuldenTotaal4.Text = txtPayablesCreditInstitutionsCurrent.Text
        Dim sPayablesCreditInstitutionsCurrent As String = txtPayablesCreditInstitutionsCurrent.Text

        Dim sReceivedAdvancePaymentsWorkInProgress As String = txtReceivedAdvancePaymentsWorkInProgress.Text
        Dim sDividendsPayables As String = txtDividendsPayables.Text
        Dim sPayablesOtherCurrent As String = txtPayablesOtherCurrent.Text
        Dim sTaxesSocialSecurityContributionsPayableCurrent As String = txtTaxesSocialSecurityContributionsPayableCurrent.Text
        Dim sAccrualsAndDeferredIncomeCurrent As String = txtAccrualsAndDeferredIncomeCurrent.Text
        ' The current-liabilities total adds these remaining component boxes to the five stage
        ' results read above.
        Dim sPensionPayablesCurrent As String = txtPensionPayablesCurrent.Text

        'LiabilitiesCurrent
        txtLiabilitiesCurrent.Text = AlgemeneOpTelling(sTradePayablesCurrent, sConstructionContractsLiabilities, sSubordinatedLoansCurrent, sPayablesShareholdersParticipatingInterestsCurrent, sPayablesGroupCompaniesCurrent, sPayablesOtherRelatedPartiesCurrent, sPayablesCreditInstitutionsCurrent, sPensionPayablesCurrent, sTaxesSocialSecurityContributionsPayableCurrent, sReceivedAdvancePaymentsWorkInProgress, sDividendsPayables, sAccrualsAndDeferredIncomeCurrent, sPayablesOtherCurrent, , )
    End Sub

    ''' <summary>
    ''' Computes the balance-sheet grand totals. With True it first reruns every section subtotal.
    ''' With the default False it trusts the subtotal boxes as they stand, which is enough when only
    ''' one section has just been refreshed.
    ''' </summary>
    Private Sub TotaalTellingBalans(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        ' The section subtotals do not depend on each other, so their order here does not matter.
        ' Within each section the internal order does matter.
        If bTelOokAlleSubTellingen = True Then
            IvaTellingBalans()
            MvaTellingBalans()
            FvaTellingBalans()
            VorderingenTellingBalans()
            VoorradenTellingBalans()
            LiquideMiddelenTellingBalans()
            EigenVermogenTellingBalans()
            VoorzieningenTellingBalans()
            LanglopendeSchuldenTellingBalans()
            KortlopendeSchuldenTellingBalans()
        End If

        'Major TOTAL Assets, Noncurrent & Assets, Current
        Dim sPropertyPlantEquipment As String = txtPropertyPlantEquipment.Text
        ' Everything below reads the subtotal boxes. It gives correct totals only if those boxes
        ' were refreshed, either by the block above or by the caller.
        Dim sFinancialAssets As String = txtFinancialAssets.Text
        Dim sIntangibleAssets As String = txtIntangibleAssets.Text
        Dim sInventories As String = txtInventories.Text
        Dim sReceivables As String = txtReceivables.Text
        Dim sCashAndCashEquivalents As String = txtCashAndCashEquivalents.Text
        Dim sConstructionContractsAssets As String = txtConstructionContractsAssets.Text
        Dim sSecurities As String = txtSecurities.Text

        ' Non-current assets are the sum of intangible assets, property plant and equipment, and
        ' financial assets.
        txtAssetsNoncurrent.Text = AlgemeneOpTelling(sIntangibleAssets, sPropertyPlantEquipment, sFinancialAssets, , , , , , , )
        ' Current assets add construction-contract assets and securities, read directly from their
        ' boxes, to the computed inventories, receivables and cash.
        txtAssetsCurrent.Text = AlgemeneOpTelling(sInventories, sConstructionContractsAssets, sReceivables, sSecurities, sCashAndCashEquivalents, , , , , )
        ' Total assets are the non-current and current subtotals just written. An empty result
        ' only happens when both are blank.
        txtAssets.Text = AlgemeneOpTelling(txtAssetsNoncurrent.Text, txtAssetsCurrent.Text, , , , , , , , )

        ' And is evaluated before Or. The group-equity branch runs for any statement type other
        ' than "Enkelvoudig", or for any legal form other than the two named. With type
        ' "Enkelvoudig" and form "Besloten vennootschap", the else branch runs.
        If sActieveJaarrekeningType <> "Enkelvoudig" Or sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            'EquityAndLiabilities
            Dim sEquity As String = txtEquity.Text
            Dim sNonControllingInterest As String = txtNoncontrollingInterest.Text
            Dim sProvisions As String = txtProvisions.Text
            Dim sLiabilitiesNonCurrent As String = txtLiabilitiesNoncurrent.Text
            Dim sLiabilitiesCurrent As String = txtLiabilitiesCurrent.Text

            ' Group equity adds the non-controlling interest to equity. Equity and liabilities
            ' then uses group equity in place of equity.
            txtEquityGroup.Text = AlgemeneOpTelling(sEquity, sNonControllingInterest, , , , , , , , )
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(txtEquityGroup.Text, sProvisions, sLiabilitiesNonCurrent, sLiabilitiesCurrent, , , , , , )

        Else
            'EquityAndLiabilities
            Dim sEquity As String = txtEquity.Text
            Dim sProvisions As String = txtProvisions.Text
            Dim sLiabilitiesNonCurrent As String = txtLiabilitiesNoncurrent.Text
            Dim sLiabilitiesCurrent As String = txtLiabilitiesCurrent.Text
            ' Here the non-controlling interest box is ignored and txtEquityGroup is left as it
            ' was.
            txtEquityAndLiabilities.Text = AlgemeneOpTelling(sEquity, sProvisions, sLiabilitiesNonCurrent, sLiabilitiesCurrent, , , , , , )
        End If

    End Sub

    ''' <summary>
    ''' Computes other operating income from three items, mirrors it into its note total, and then
    ''' computes operating income from six values including that subtotal. ResultaatTellingWenV
    ''' reads operating income.
    ''' </summary>
    Private Sub BedrijfsopbrengstenTellingWenV()
        'OperatingIncomeOther
        Dim sRevenuesConstructionContracts As String = txtRevenuesConstructionContracts.Text
        Dim sRentalRevenues As String = txtRentalRevenues.Text
        Dim sRemainingOperatingIncome As String = txtRemainingOperatingIncome.Text

        ' Written before it is read back below as sOperatingIncomeOther, so the operating income
        ' total includes it.
        txtOperatingIncomeOther.Text = AlgemeneOpTelling(sRevenuesConstructionContracts, sRentalRevenues, sRemainingOperatingIncome, , , , , , , )
        txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.Text = txtOperatingIncomeOther.Text

        'OperatingIncome
        Dim sNetRevenue As String = txtNetRevenue.Text
        Dim sChangesConstructionContracts As String = txtChangesConstructionContracts.Text
        Dim sChangesInventoriesWorkInProgress As String = txtChangesInventoriesWorkInProgress.Text
        Dim sCapitalisedProductionCosts As String = txtCapitalisedProductionCosts.Text
        Dim sOperatingIncomeOther As String = txtOperatingIncomeOther.Text
        Dim sPrivateUseOwnBusiness As String = txtPrivateUseOwnBusiness.Text


        ' AlgemeneOpTelling already returns a String, so the trailing ToString leaves the value
        ' unchanged.
        txtOperatingIncome.Text = AlgemeneOpTelling(sNetRevenue, sChangesConstructionContracts, sChangesInventoriesWorkInProgress, sCapitalisedProductionCosts, sOperatingIncomeOther, sPrivateUseOwnBusiness, , , , ).ToString
    End Sub

    ''' <summary>
    ''' Computes the operating-expense subtotals in dependency order, mirrors each into its note
    ''' popup total, and finally adds seven values into the operating expenses total. Several
    ''' subtotals are read back from the boxes just written, so the steps must stay in this order.
    ''' </summary>
    Private Sub BedrijfslastenTellingWenV()
        'CostsOutsourcedWorkOtherExternalExpenses
        Dim sOutsourcedWork As String = txtOutsourcedWork.Text
        Dim sExternalCostOther As String = txtExternalCostOther.Text

        ' Outsourced work plus other external costs; also mirrored into its note total.
        txtCostsOutsourcedWorkOtherExternalExpenses.Text = AlgemeneOpTelling(sOutsourcedWork, sExternalCostOther, , , , , , , , )
        txtToelichtingWenvKostenUitbesteedWerkTotaal.Text = txtCostsOutsourcedWorkOtherExternalExpenses.Text

        'WagesSalariesSocialSecurityCharges
        Dim sWagesSalaries As String = txtWagesSalaries.Text
        Dim sSocialSecurityContributions As String = txtSocialSecurityContributions.Text
        Dim sPensionCosts As String = txtPensionCosts.Text
        Dim sWagesSalariesSocialSecurityChargesOther As String = txtWagesSalariesSocialSecurityChargesOther.Text

        ' Wages, social security, pensions and other staff costs. This feeds the personnel note
        ' total 1 and later the operating expenses total.
        txtWagesSalariesSocialSecurityCharges.Text = AlgemeneOpTelling(sWagesSalaries, sSocialSecurityContributions, sPensionCosts, sWagesSalariesSocialSecurityChargesOther, , , , , , )
        txtToelichtingWenvPersoneelskostenTotaal1.Text = txtWagesSalariesSocialSecurityCharges.Text

        'DepreciationPropertyPlantEquipment
        Dim sDepreciationsExpensesImmovableProperty As String = txtDepreciationsExpensesImmovableProperty.Text
        Dim sDepreciationsExpensesMachineriesAndFixturesAndFittings As String = txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Text
        Dim sDepreciationsExpensesTransportation As String = txtDepreciationsExpensesTransportation.Text
        Dim sTangibleAssetsOtherDepreciation As String = txtTangibleAssetsOtherDepreciation.Text

        ' Personnel note total 2 is a separate split between directors' pay and employees' wages.
        ' It feeds no other total in this file.
        txtToelichtingWenvPersoneelskostenTotaal2.Text = AlgemeneOpTelling(txtSalariesAndBenefitsManagingSupervisoryDirectors.Text, txtWagesAndSalariesEmployees.Text, , , , , , , , )

        ' Depreciation of tangible assets from four categories. The combined total on the next
        ' step reads this box.
        txtDepreciationPropertyPlantEquipment.Text = AlgemeneOpTelling(sDepreciationsExpensesImmovableProperty, sDepreciationsExpensesMachineriesAndFixturesAndFittings, sDepreciationsExpensesTransportation, sTangibleAssetsOtherDepreciation, , , , , , )


        Dim sAmortisationIntangibleAssets As String = txtAmortisationIntangibleAssets.Text

        ' Amortisation plus the tangible depreciation box just written gives the combined
        ' depreciation figure. That figure is mirrored to its note total and used in operating
        ' expenses.
        txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text = AlgemeneOpTelling(sAmortisationIntangibleAssets, txtDepreciationPropertyPlantEquipment.Text, , , , , , , , )
        txtToelichtingWenvAfschrijvingenIvaMvaTotaal.Text = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text

        'changesinvalueintangibleassetspropertyplantequipment
        Dim sImpairmentIntangibleAssets As String = txtImpairmentIntangibleAssets.Text
        Dim sImpairmentPropertyPlantEquipment As String = txtImpairmentPropertyPlantEquipment.Text
        Dim sImpairmentIntangibleAssetsReversal As String = txtImpairmentIntangibleAssetsReversal.Text
        Dim sImpairmentPropertyPlantEquipmentReversal As String = txtImpairmentPropertyPlantEquipmentReversal.Text

        ' Impairments and reversals are summed separately so that the reversals can be subtracted
        ' as one amount.
        Dim sTempImpairment As String = AlgemeneOpTelling(sImpairmentIntangibleAssets, sImpairmentPropertyPlantEquipment, , , , , , , , )
        Dim sTempImpairmentReversal As String = AlgemeneOpTelling(sImpairmentIntangibleAssetsReversal, sImpairmentPropertyPlantEquipmentReversal, , , , , , , , )
        ' Net value change is impairments minus reversals. For example, 300 + 200 impairments and
        ' 50 reversals give 450. If both interim sums are blank, the result stays blank.
        txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text = AlgemeneAfTrekking(sTempImpairment, sTempImpairmentReversal, , , )
        txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text

        'OperatingExpensesOther
        Dim sPersonnelRelatedOtherExpenses As String = txtPersonnelRelatedOtherExpenses.Text
        Dim sAccommodationCosts As String = txtAccommodationCosts.Text
        Dim sSalesRelatedExpenses As String = txtSalesRelatedExpenses.Text
        Dim sCarAndTransportCosts As String = txtCarAndTransportCosts.Text
        Dim sOperationalLeaseCosts As String = txtOperationalLeaseCosts.Text
        Dim sOfficeRelatedExpenses As String = txtOfficeRelatedExpenses.Text
        Dim sGeneralExpenses As String = txtGeneralExpenses.Text
        Dim sOperationalExpenses As String = txtOperationalExpenses.Text
        Dim sForeignCurrencyExchangeRateResults As String = txtForeignCurrencyExchangeRateResults.Text
        Dim sExpensesResearchAndDevelopment As String = txtExpensesResearchAndDevelopment.Text
        Dim sFranchiseFee As String = txtFranchiseFee.Text
        Dim sManagementFee As String = txtManagementFee.Text
        Dim sCostOther As String = txtCostOther.Text

        ' Other operating expenses add thirteen cost categories and are mirrored into their note
        ' total.
        txtOperatingExpensesOther.Text = AlgemeneOpTelling(sPersonnelRelatedOtherExpenses, sAccommodationCosts, sSalesRelatedExpenses, sCarAndTransportCosts, sOperationalLeaseCosts, sOfficeRelatedExpenses, sGeneralExpenses, sOperationalExpenses, sForeignCurrencyExchangeRateResults, sExpensesResearchAndDevelopment, sFranchiseFee, sManagementFee, sCostOther, , )
        txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text

        'OperatingExpenses
        Dim sCostsRawMaterialsConsumables As String = txtCostsRawMaterialsConsumables.Text
        Dim sImpairmentCurrentAssets As String = txtImpairmentCurrentAssets.Text

        ' Operating expenses read back the four subtotal boxes written earlier in this method,
        ' plus raw materials, current-asset impairments and other operating expenses.
        txtOperatingExpenses.Text = AlgemeneOpTelling(sCostsRawMaterialsConsumables, txtWagesSalariesSocialSecurityCharges.Text, txtCostsOutsourcedWorkOtherExternalExpenses.Text, txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text, txtChangesInValueIntangibleAssetsPropertyPlantEquipment.Text, sImpairmentCurrentAssets, txtOperatingExpensesOther.Text, , , )
    End Sub

    ''' <summary>
    ''' Computes the operating result and then the final result for the active legal form. With True
    ''' it first recomputes income and expenses. When the final result text changes, the method
    ''' copies it into the balance sheet's result for the year and refreshes equity and the
    ''' balance-sheet totals.
    ''' </summary>
    Private Sub ResultaatTellingWenV(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        ' These two strings hold the result box's text from before and after this run. Comparing
        ' them decides whether the balance sheet is updated.
        Dim sTotaalResultaat As String = ""
        Dim sNettoResultaat As String = ""

        ' Income is computed before expenses. The two methods are independent, and both must
        ' finish before the operating result below reads their boxes.
        If bTelOokAlleSubTellingen = True Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
        End If

        Dim sOperatingIncome As String = txtOperatingIncome.Text
        Dim sOperatingExpenses As String = txtOperatingExpenses.Text

        'OperatingResult
        txtOperatingResult.Text = AlgemeneAfTrekking(sOperatingIncome, sOperatingExpenses, , , )

        'ResultBeforeTaxOrdinaryActivities
        'ResultAfterTax
        'NetResultAfterTax
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            ' Saves the net result as it was before recomputing so the change can be detected at
            ' the end.
            sTotaalResultaat = txtNetResultAfterTax.Text

            Dim sOperatingResult As String = txtOperatingResult.Text
            Dim sIncomeReceivablesNoncurrentSecurities As String = txtIncomeReceivablesNoncurrentSecurities.Text
            Dim sInvestmentPropertiesRevaluations As String = txtInvestmentPropertiesRevaluations.Text
            Dim sRevaluationReserveRelease As String = txtRevaluationReserveRelease.Text
            Dim sGovernmentGrants As String = txtGovernmentGrants.Text
            Dim sInterestIncomeRelatedIncome As String = txtInterestIncomeRelatedIncome.Text
            Dim sInterestExpensesRelatedExpenses As String = txtInterestExpensesRelatedExpenses.Text
            Dim sChangesValueFinancialAssetsSecurities As String = txtChangesValueFinancialAssetsSecurities.Text
            Dim sForeignCurrencyExchangeDifferences As String = txtForeignCurrencyExchangeDifferences.Text
            Dim sIncomeTaxExpenseOrdinaryActivities As String = txtIncomeTaxExpenseOrdinaryActivities.Text

            ' Unlike AlgemeneOpTelling, this direct arithmetic always produces a number and gives
            ' "0" when every input is blank. Revaluations, interest expenses, value changes of
            ' financial assets and exchange differences are subtracted, and the other items are
            ' added.
            txtResultBeforeTaxOrdinaryActivities.Text = (HaalWaarde(sOperatingResult) + HaalWaarde(sIncomeReceivablesNoncurrentSecurities) - HaalWaarde(sInvestmentPropertiesRevaluations) + HaalWaarde(sRevaluationReserveRelease) + HaalWaarde(sGovernmentGrants) + HaalWaarde(sInterestIncomeRelatedIncome) - HaalWaarde(sInterestExpensesRelatedExpenses) - HaalWaarde(sChangesValueFinancialAssetsSecurities) - HaalWaarde(sForeignCurrencyExchangeDifferences)).ToString
            ' The result after tax subtracts income tax from the result just written above and
            ' adds the share in the results of participating interests.
            txtResultAfterTax.Text = (HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) - HaalWaarde(sIncomeTaxExpenseOrdinaryActivities) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString


            Dim sResultAfterTax As String = txtResultAfterTax.Text
            Dim sResultAttributableNoncontrollingInterest As String = txtResultAttributableNoncontrollingInterest.Text

            ' The net result adds the non-controlling-interest share to the result after tax. Its
            ' text becomes the new value compared at the end.
            txtNetResultAfterTax.Text = AlgemeneOpTelling(sResultAfterTax, sResultAttributableNoncontrollingInterest, , , , , , , , )
            sNettoResultaat = txtNetResultAfterTax.Text
        Else
            ' For other legal forms the previous total result is saved so a change can be
            ' detected.
            sTotaalResultaat = txtTotalResult.Text

            Dim sOperatingResult As String = txtOperatingResult.Text
            Dim sIncomeReceivablesNoncurrentSecurities As String = txtIncomeReceivablesNoncurrentSecurities.Text
            Dim sInvestmentPropertiesRevaluations As String = txtInvestmentPropertiesRevaluations.Text
            Dim sRevaluationReserveRelease As String = txtRevaluationReserveRelease.Text
            Dim sGovernmentGrants As String = txtGovernmentGrants.Text
            Dim sInterestIncomeRelatedIncome As String = txtInterestIncomeRelatedIncome.Text
            Dim sInterestExpensesRelatedExpenses As String = txtInterestExpensesRelatedExpenses.Text
            Dim sChangesValueFinancialAssetsSecurities As String = txtChangesValueFinancialAssetsSecurities.Text
            Dim sForeignCurrencyExchangeDifferences As String = txtForeignCurrencyExchangeDifferences.Text
            Dim sShareInResultsPartners As String = txtShareInResultsPartners.Text
            Dim sShareInResultsParticipatingInterests As String = txtShareInResultsParticipatingInterests.Text

            ' Uses the same signed terms as the result before tax above, plus the partners' share
            ' and the participating-interests share, and has no tax step. All-blank inputs give
            ' "0".
            txtTotalResult.Text = (HaalWaarde(sOperatingResult) + HaalWaarde(sIncomeReceivablesNoncurrentSecurities) - HaalWaarde(sInvestmentPropertiesRevaluations) + HaalWaarde(sRevaluationReserveRelease) + HaalWaarde(sGovernmentGrants) + HaalWaarde(sInterestIncomeRelatedIncome) - HaalWaarde(sInterestExpensesRelatedExpenses) - HaalWaarde(sChangesValueFinancialAssetsSecurities) - HaalWaarde(sForeignCurrencyExchangeDifferences) + HaalWaarde(sShareInResultsPartners) + HaalWaarde(sShareInResultsParticipatingInterests)).ToString
            sNettoResultaat = txtTotalResult.Text
        End If

        ' This is a plain string comparison, so "" followed by "0" counts as a change. If the text
        ' is unchanged, txtResultForTheYear and the balance-sheet totals are not touched.
        If Not sNettoResultaat = sTotaalResultaat Then
            'Result For The Year
            txtResultForTheYear.Text = sNettoResultaat

            ' Equity is refreshed first because it reads txtResultForTheYear, which was written
            ' just above.
            EigenVermogenTellingBalans()

            ' False is enough here because only equity changed. The grand totals are recomputed
            ' from the existing subtotal boxes plus the new equity.
            TotaalTellingBalans(False)
        End If
    End Sub

#End Region

End Class
End Namespace
