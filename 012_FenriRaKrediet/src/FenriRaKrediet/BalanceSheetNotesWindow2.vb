' Fills the accounting-policy text boxes of the notes window for the current relation from its
' report-specification records. The routine loads the relation's records in one short-lived
' database context and keeps those with HasGrondslag set. It then walks them grouped by
' TenBehoeveVanID and SubID. Each record's fiscal or commercial text is either written straight
' into one policy box, passed to VullenOfLeegmakenToelichtingOfGrondslag with an amount box and a
' policy box, or appended to a per-section accumulator, in most cases only when the matching
' amount box has text. After the loop the accumulators are tidied and written to their section
' policy boxes, so the amount boxes must already hold their values before this runs.
Imports System.ComponentModel
Imports System.Data.Entity
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports BRANODEX.Configuration

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged
    Implements IComponentConnector
    Implements IStyleConnector

    ''' <summary>
    ''' bLeegmakenBijGeenBedrag defaults to False. It is forwarded unchanged to every
    ''' VullenOfLeegmakenToelichtingOfGrondslag call and to the inline construction-contracts
    ''' branch, where True lets the policy box be emptied when both amount boxes are empty.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
        Dim iRelatieID As Integer
        ' When pub_iRelatieID equals Nothing (0 for a numeric type), the whole routine is skipped
        ' and no box is touched.
        If pub_iRelatieID <> Nothing Then
            iRelatieID = pub_iRelatieID

            ' These are the accumulators, one per section policy. Each append adds a space and
            ' then a text, so a non-empty value always starts with a space. For example, texts A
            ' and B give " A B", which the tidy-up after the loop trims to "A B".
            Dim sGrondslag_OmschrijvingBoekjaar As String = ""
            Dim sGrondslag_OmschrijvingBoekjaarAfwijkend As String = ""
            Dim sGrondslag_Afschrijvingen As String = ""
            Dim sGrondslag_VastgoedBeleggingen As String = ""
            Dim sGrondslag_Vorderingen As String = ""
            Dim sGrondslag_Voorraden As String = ""
            Dim sGrondslag_Resultaat As String = ""
            Dim sGrondslag_GeringeWaardevermeerdering As String = ""
            Dim sGrondslag_Garantstellingen As String = ""
            Dim sGrondslag_Kortlopend As String = ""
            Dim sGrondslag_Gebruiksvergoeding As String = ""
            Dim sGrondslag_Waardevermindering As String = ""

            ' The context lives only for the loading and the loop. Everything written after End
            ' Using comes from the local strings, not from tracked entities.
            Using db As Entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString)

                Dim qPmReportSpecificatie As DbSet(Of PmReportSpecificatie) = db.PmReportSpecificaties
                ' Load pulls every specification row of this relation into the context, so the
                ' next line can filter and sort the in-memory Local collection without another
                ' query.
                qPmReportSpecificatie.Where(Function(p) p.RelatieID = iRelatieID).Load()
                ' Order matters because texts are appended in loop order. Higher TenBehoeveVanID
                ' groups come first (14, then 11, 10, 9, 8, 5, 4), and within a group lower SubIDs
                ' come first. So a group-14 SubID 1 text lands before a group-11 SubID 8 text in
                ' the general-policies text.
                Dim lst As List(Of PmReportSpecificatie) = db.PmReportSpecificaties.Local.Where(Function(p) p.HasGrondslag = True).OrderByDescending(Function(p) p.TenBehoeveVanID).ThenBy(Function(p) p.SubID).ToList()

                ' The service gets the same context, relation and list before the loop. After
                ' that, the loop only reads properties of these objects and makes no further
                ' queries through db.
                Dim pmSpecService As New PmReportService(db, iRelatieID, True)
                pmSpecService.LoadMetadata(lst)

                ' These are per-record working values; the box references and the text are reset
                ' at the top of every iteration.
                Dim strGrondslagFlag As String = ""
                Dim objGrondslagFlagTextBox1 As TextBox = Nothing
                Dim objGrondslagFlagTextBox2 As TextBox = Nothing
                Dim bIsGrondslag As Boolean = False
                Dim bIsFiscaal As Boolean = False
                ' Any value other than exactly "Fiscaal" selects the commercial texts.
                If sActieveGrondslagType = "Fiscaal" Then bIsFiscaal = True
                For Each o As PmReportSpecificatie In lst
                    ' Records with IsKeuzeGrondslag True and IsGrondslag False are skipped.
                    ' Records with IsKeuzeGrondslag False go on even when IsGrondslag is False,
                    ' which several group-11 and group-14 cases test later through bIsGrondslag.
                    If o.IsKeuzeGrondslag = True And o.IsGrondslag = False Then Continue For
                    ' The reset is required. Without it, a second box left from the previous
                    ' record (for example from group 5 SubID 6) would push the next record into
                    ' the two-box branch, and a stale first box could stand in for an unmapped
                    ' SubID.
                    strGrondslagFlag = ""
                    objGrondslagFlagTextBox1 = Nothing
                    objGrondslagFlagTextBox2 = Nothing

                    ' A record flagged IsGrondslagAfwijkend uses its own text, and other records
                    ' use the template text; in both cases bIsFiscaal picks fiscal or commercial.
                    ' IIf evaluates both branches and returns Object, which is converted to String
                    ' on assignment.
                    If o.IsGrondslagAfwijkend = True Then
                        strGrondslagFlag = IIf(bIsFiscaal, o.GrondslagFiscaal, o.GrondslagCommercieel)
                    Else
                        strGrondslagFlag = IIf(bIsFiscaal, o.GrondslagFiscaalSjabloon, o.GrondslagCommercieelSjabloon)
                    End If

                    ' Records without text for the chosen variant are ignored entirely, so they
                    ' reach none of the direct writes, helper calls or accumulators below.
                    If strGrondslagFlag = "" Then Continue For
                    ' This value is kept for the group-11 and group-14 cases, which skip records
                    ' whose IsGrondslag is False.
                    bIsGrondslag = o.IsGrondslag

                    ' Each group maps SubIDs to amount boxes. A SubID without a mapping leaves
                    ' objGrondslagFlagTextBox1 as Nothing, and the record is skipped wherever that
                    ' is checked.
                    Select Case o.TenBehoeveVanID
                        Case 4  'immateriele vaste tallano
                            Select Case o.SubID
                                Case 1
                                    objGrondslagFlagTextBox1 = txtGoodwill
                                Case 2
                                    objGrondslagFlagTextBox1 = txtResearchAndDevelopmentCosts
                                Case 3
                                    objGrondslagFlagTextBox1 = txtPatentsTrademarksOtherRights
                                Case 4
                                    objGrondslagFlagTextBox1 = txtPrepaymentsIntangibleAssets
                                Case 5
                                    objGrondslagFlagTextBox1 = txtCostsIncorporationShareIssue
                            End Select
                            ' The text is appended only when the mapped amount box has text. The
                            ' collected text reaches the intangible-assets policy after the loop.
                            If objGrondslagFlagTextBox1 Is Nothing OrElse objGrondslagFlagTextBox1.Text = "" Then
                                Continue For
                            Else
                                sGrondslag_Afschrijvingen = sGrondslag_Afschrijvingen & " " & strGrondslagFlag
                            End If
                        Case 5  'materiele vaste tallano
                            Select Case o.SubID
                                Case 1
                                    objGrondslagFlagTextBox1 = txtFixturesAndFittings
                                Case 2
                                    objGrondslagFlagTextBox1 = txtCarsAndOtherTransportMeans
                                Case 3
                                    objGrondslagFlagTextBox1 = txtLandAndBuildings
                                Case 4
                                    objGrondslagFlagTextBox1 = txtMachinery
                                Case 5
                                    objGrondslagFlagTextBox1 = txtAssetsNotUsedInOperations
                                Case 6
                                    objGrondslagFlagTextBox1 = txtInvestmentProperties
                                    ' SubID 6 checks two amount boxes, so a filled lessee box
                                    ' alone is enough to bring in the text.
                                    objGrondslagFlagTextBox2 = txtLesseesInvestments
                            End Select
                            ' This is the two-box rule, which groups 8 and 10 repeat. With a
                            ' second box, either box having text is enough; with one box, that box
                            ' must have text. Here the result feeds the property-plant-equipment
                            ' policy after the loop.
                            If objGrondslagFlagTextBox1 Is Nothing Then
                                Continue For
                            ElseIf objGrondslagFlagTextBox2 IsNot Nothing Then
                                If objGrondslagFlagTextBox1.Text <> "" Or objGrondslagFlagTextBox2.Text <> "" Then
                                    sGrondslag_VastgoedBeleggingen = sGrondslag_VastgoedBeleggingen & " " & strGrondslagFlag
                                Else
                                    Continue For
                                End If
                            ElseIf objGrondslagFlagTextBox1.Text = "" Then
                                Continue For
                            Else
                                sGrondslag_VastgoedBeleggingen = sGrondslag_VastgoedBeleggingen & " " & strGrondslagFlag
                            End If
                        Case 8  'financiele vaste tallano en vlottende tallano
                            Select Case o.SubID
                                Case 4, 11, 12, 13, 14, 15
                                    ' The inner Select only picks the box; the outer Case list
                                    ' groups these SubIDs so they share the check below.
                                    Select Case o.SubID
                                        Case 4
                                            objGrondslagFlagTextBox1 = txtSecuritiesOtherNoncurrent
                                        Case 11
                                            objGrondslagFlagTextBox1 = txtInvestmentsInParticipatingInterestsInGroupCompanies
                                            ' SubID 11 also handles the share-in-results policy
                                            ' directly. This call runs before the box check, so it
                                            ' happens even when the record is then skipped because
                                            ' the investments box is empty.
                                            VullenOfLeegmakenToelichtingOfGrondslag(txtShareInResultsParticipatingInterests, txtShareInResultsParticipatingInterestsPolicy, strGrondslagFlag, bLeegmakenBijGeenBedrag)
                                        Case 12
                                            objGrondslagFlagTextBox1 = txtReceivablesFromGroupCompaniesNoncurrent
                                        Case 13
                                            objGrondslagFlagTextBox1 = txtInvestmentsOther
                                        Case 14
                                            objGrondslagFlagTextBox1 = txtReceivablesShareholdersParticipatingInterestsNoncurrent
                                            objGrondslagFlagTextBox2 = txtReceivablesOtherRelatedPartiesNoncurrent
                                        Case 15
                                            objGrondslagFlagTextBox1 = txtFinancialFixedAssetsOther
                                    End Select
                                    ' Texts that pass this check end up in the financial-assets
                                    ' policy after the loop.
                                    If objGrondslagFlagTextBox1 Is Nothing Then
                                        Continue For
                                    ElseIf objGrondslagFlagTextBox2 IsNot Nothing Then
                                        If objGrondslagFlagTextBox1.Text <> "" Or objGrondslagFlagTextBox2.Text <> "" Then
                                            sGrondslag_Vorderingen = sGrondslag_Vorderingen & " " & strGrondslagFlag
                                        Else
                                            Continue For
                                        End If
                                    ElseIf objGrondslagFlagTextBox1.Text = "" Then
                                        Continue For
                                    Else
                                        sGrondslag_Vorderingen = sGrondslag_Vorderingen & " " & strGrondslagFlag
                                    End If
                                ' Several SubIDs share a box. SubIDs 19, 20 and 21 all test the
                                ' finished-goods box, so with that box filled and texts A and B
                                ' for SubIDs 19 and 20, sGrondslag_Voorraden becomes " A B" and
                                ' the inventories policy receives "A B".
                                Case 16, 17, 18, 19, 20, 21, 22  'voorraden
                                    Select Case o.SubID
                                        Case 16
                                            objGrondslagFlagTextBox1 = txtInventoryRawMaterialsConsumables
                                        Case 17, 18
                                            objGrondslagFlagTextBox1 = txtWorkInProgress
                                        Case 19, 20, 21
                                            objGrondslagFlagTextBox1 = txtInventoryFinishedTradeGoods
                                        Case 22
                                            objGrondslagFlagTextBox1 = txtPrepaymentsInventories
                                    End Select
                                    If objGrondslagFlagTextBox1 Is Nothing OrElse objGrondslagFlagTextBox1.Text = "" Then
                                        Continue For
                                    Else
                                        sGrondslag_Voorraden = sGrondslag_Voorraden & " " & strGrondslagFlag
                                    End If
                                Case 6  'lopende onderhanden projecten
                                    ' The fill-or-clear logic is written out inline here. The
                                    ' policy is set when either construction-contract box has
                                    ' text, emptied only when bLeegmakenBijGeenBedrag is True, and
                                    ' otherwise left as it was.
                                    If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" Then
                                        txtConstructionContractsPolicy.Text = strGrondslagFlag
                                    ElseIf bLeegmakenBijGeenBedrag Then
                                        txtConstructionContractsPolicy.Text = ""
                                    End If
                                Case 7
                                    ' SubIDs 7, 9 and 10 go straight to the helper with their own
                                    ' amount and policy boxes instead of into an accumulator.
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtReceivables, txtReceivablesPolicy, strGrondslagFlag, bLeegmakenBijGeenBedrag)
                                Case 9
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtSecurities, txtSecuritiesPolicy, strGrondslagFlag, bLeegmakenBijGeenBedrag)
                                Case 10
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtCashAndCashEquivalents, txtCashAndCashEquivalentsPolicy, strGrondslagFlag, bLeegmakenBijGeenBedrag)
                            End Select
                        Case 9  'eigen vermogen, schulden en voorzieningen
                            Select Case o.SubID
                                Case 4, 5, 6, 7, 8
                                    Select Case o.SubID
                                        Case 4
                                            objGrondslagFlagTextBox1 = txtSharePremium
                                        Case 5
                                            objGrondslagFlagTextBox1 = txtRevaluationReserve
                                        Case 6
                                            objGrondslagFlagTextBox1 = txtLegalReserves
                                        Case 7
                                            objGrondslagFlagTextBox1 = txtStatutoryReserves
                                        Case 8
                                            ' Retained earnings tests the sign of the value rather
                                            ' than whether the box is empty. Its text is added
                                            ' only for a numeric value of zero or more, while
                                            ' group 14 SubID 18 adds its text only for a negative
                                            ' value. So for "-1500" only the group-14 text enters
                                            ' the equity text, and for "0" only this one; empty or
                                            ' non-numeric text adds neither.
                                            Dim sRetainedEarnings As String = txtRetainedEarnings.Text
                                            If sRetainedEarnings <> "" And IsNumeric(sRetainedEarnings) Then
                                                If CDbl(sRetainedEarnings) >= 0 Then
                                                    sGrondslag_Resultaat = sGrondslag_Resultaat & " " & strGrondslagFlag
                                                End If
                                            End If
                                    End Select
                                    ' objGrondslagFlagTextBox1 stays Nothing for SubID 8, so that
                                    ' text is not added a second time here.
                                    If objGrondslagFlagTextBox1 IsNot Nothing Then
                                        If objGrondslagFlagTextBox1.Text <> "" Then sGrondslag_Resultaat = sGrondslag_Resultaat & " " & strGrondslagFlag
                                    End If
                                Case 12
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesNoncurrent, txtLiabilitiesNoncurrentPolicy, strGrondslagFlag, bLeegmakenBijGeenBedrag)
                                Case 13
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentPolicy, strGrondslagFlag, bLeegmakenBijGeenBedrag)
                                Case 32
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionPensionObligations, txtProvisionPensionObligationsValuationMethods, strGrondslagFlag, bLeegmakenBijGeenBedrag)
                                Case 33
                                    If txtProvisionTaxLiabilities.Text <> "" Then
                                        sGrondslag_Garantstellingen = sGrondslag_Garantstellingen & " " & strGrondslagFlag
                                    End If
                            End Select
                            ' SubIDs 15 to 29 need both a filled other-reserves box and
                            ' HasGrootboekrekeningen. Their texts are collected separately and
                            ' appended after everything gathered in sGrondslag_Resultaat.
                            If o.SubID >= 15 And o.SubID <= 29 Then
                                If txtReservesOther.Text <> "" And o.HasGrootboekrekeningen = True Then
                                    sGrondslag_GeringeWaardevermeerdering = sGrondslag_GeringeWaardevermeerdering & " " & strGrondslagFlag
                                End If
                            End If
                            ' SubIDs 30 to 54 feed the provisions text in the same way, except 32
                            ' and 33. SubID 32 has its own pension boxes above, and SubID 33 tests
                            ' the tax-liabilities box instead of the other-provisions box.
                            If o.SubID >= 30 And o.SubID <= 54 Then
                                If o.SubID <> 32 And o.SubID <> 33 Then
                                    If txtProvisionsOther.Text <> "" And o.HasGrootboekrekeningen = True Then
                                        sGrondslag_Garantstellingen = sGrondslag_Garantstellingen & " " & strGrondslagFlag
                                    End If
                                End If
                            End If
                        Case 10 'resultaatitems
                            Select Case o.SubID
                                ' Texts for these SubIDs feed the operating-income policy after
                                ' the loop.
                                Case 1, 2, 4
                                    Select Case o.SubID
                                        Case 1
                                            objGrondslagFlagTextBox1 = txtNetRevenue
                                        Case 2
                                            objGrondslagFlagTextBox1 = txtChangesInventoriesWorkInProgress
                                        Case 4
                                            objGrondslagFlagTextBox1 = txtOperatingIncomeOther
                                    End Select
                                    If objGrondslagFlagTextBox1 Is Nothing OrElse objGrondslagFlagTextBox1.Text = "" Then
                                        Continue For
                                    Else
                                        sGrondslag_Gebruiksvergoeding = sGrondslag_Gebruiksvergoeding & " " & strGrondslagFlag
                                    End If
                                ' Texts for these SubIDs feed the operating-expenses policy after
                                ' the loop. SubID 9 applies the two-box rule together with the
                                ' current-assets impairment box.
                                Case 3, 8, 9, 10, 65
                                    Select Case o.SubID
                                        Case 3
                                            objGrondslagFlagTextBox1 = txtCostsRawMaterialsConsumables
                                        Case 8
                                            objGrondslagFlagTextBox1 = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets
                                        Case 9
                                            objGrondslagFlagTextBox1 = txtChangesInValueIntangibleAssetsPropertyPlantEquipment
                                            objGrondslagFlagTextBox2 = txtImpairmentCurrentAssets
                                        Case 10
                                            objGrondslagFlagTextBox1 = txtOperatingExpensesOther
                                        Case 65
                                            objGrondslagFlagTextBox1 = txtWagesSalariesSocialSecurityCharges
                                    End Select
                                    If objGrondslagFlagTextBox1 Is Nothing Then
                                        Continue For
                                    ElseIf objGrondslagFlagTextBox2 IsNot Nothing Then
                                        If objGrondslagFlagTextBox1.Text <> "" Or objGrondslagFlagTextBox2.Text <> "" Then
                                            sGrondslag_Waardevermindering = sGrondslag_Waardevermindering & " " & strGrondslagFlag
                                        Else
                                            Continue For
                                        End If
                                    ElseIf objGrondslagFlagTextBox1.Text = "" Then
                                        Continue For
                                    Else
                                        sGrondslag_Waardevermindering = sGrondslag_Waardevermindering & " " & strGrondslagFlag
                                    End If
                                ' These texts become the result-determination principles text
                                ' after the loop. Any group-14 SubID 19 or 20 texts sort earlier,
                                ' so they come before these.
                                Case 11, 12, 13, 14, 17 'financiele baten en lasten en belastingen op het resultaat
                                    Select Case o.SubID
                                        Case 11
                                            objGrondslagFlagTextBox1 = txtInterestIncomeRelatedIncome
                                        Case 12
                                            objGrondslagFlagTextBox1 = txtInterestExpensesRelatedExpenses
                                        Case 13
                                            objGrondslagFlagTextBox1 = txtIncomeReceivablesNoncurrentSecurities
                                        Case 14
                                            objGrondslagFlagTextBox1 = txtChangesValueFinancialAssetsSecurities
                                        Case 17
                                            objGrondslagFlagTextBox1 = txtIncomeTaxExpenseOrdinaryActivities
                                    End Select
                                    If objGrondslagFlagTextBox1 Is Nothing OrElse objGrondslagFlagTextBox1.Text = "" Then
                                        Continue For
                                    Else
                                        sGrondslag_Kortlopend = sGrondslag_Kortlopend & " " & strGrondslagFlag
                                    End If
                            End Select
                        Case 11
                            Select Case o.SubID
                                Case 1
                                    Dim bOnzekerheidContinuiteit As Boolean = False
                                    ' The flag is read from tblPMReport for this relation, with
                                    ' False as the last argument. Any exception is swallowed and
                                    ' leaves the flag False, so a failed read skips the record
                                    ' just as a stored False does.
                                    Try
                                        bOnzekerheidContinuiteit = _database.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iRelatieID, False)
                                    Catch ex As Exception

                                    End Try
                                    If Not bOnzekerheidContinuiteit Then Continue For
                                    ' This overwrites the going-concern box rather than appending,
                                    ' so if several records match, the last one processed wins.
                                    txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = strGrondslagFlag
                                Case 8
                                    ' The record is skipped only when sActieveJaarrekeningType is
                                    ' exactly "Enkelvouding"; any other value lets the text into
                                    ' the general-policies text.
                                    If sActieveJaarrekeningType = "Enkelvouding" Then Continue For
                                    sGrondslag_OmschrijvingBoekjaar = sGrondslag_OmschrijvingBoekjaar & " " & strGrondslagFlag
                                Case 15
                                    If bIsGrondslag = False Then Continue For
                                    sGrondslag_OmschrijvingBoekjaar = sGrondslag_OmschrijvingBoekjaar & " " & strGrondslagFlag
                            End Select
                        Case 14
                            Select Case o.SubID
                                ' SubID 1 is added without the bIsGrondslag test that the
                                ' neighbouring cases apply. SubID 12 below is also written without
                                ' that test.
                                Case 1
                                    sGrondslag_OmschrijvingBoekjaar = sGrondslag_OmschrijvingBoekjaar & " " & strGrondslagFlag
                                Case 2, 7, 9, 10, 11
                                    If bIsGrondslag = False Then Continue For
                                    sGrondslag_OmschrijvingBoekjaar = sGrondslag_OmschrijvingBoekjaar & " " & strGrondslagFlag
                                Case 5
                                    If bIsGrondslag = False Then Continue For
                                    ' The direct writes in this group replace the box contents, so
                                    ' when records repeat a SubID, the last one processed wins.
                                    txtChangeAccountingPolicies.Text = strGrondslagFlag
                                Case 6
                                    If bIsGrondslag = False Then Continue For
                                    txtChangeAccountingEstimates.Text = strGrondslagFlag
                                Case 8
                                    If bIsGrondslag = False Then Continue For
                                    txtForeignCurrencyTranslationPolicy.Text = strGrondslagFlag
                                Case 12
                                    txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities.Text = strGrondslagFlag
                                Case 13
                                    If bIsGrondslag = False Then Continue For
                                    txtAssetsPolicy.Text = strGrondslagFlag
                                Case 14, 15
                                    If bIsGrondslag = False Then Continue For
                                    ' SubIDs 14 and 15 go to a separate accumulator that ends up
                                    ' in the non-current-assets policy.
                                    sGrondslag_OmschrijvingBoekjaarAfwijkend = sGrondslag_OmschrijvingBoekjaarAfwijkend & " " & strGrondslagFlag
                                Case 16
                                    If bIsGrondslag = False Then Continue For
                                    txtAssetsCurrentPolicy.Text = strGrondslagFlag
                                Case 17
                                    If bIsGrondslag = False Then Continue For
                                    txtEquityAndLiabilitiesPolicy.Text = strGrondslagFlag
                                Case 18
                                    ' This is the counterpart of group 9 SubID 8: the text is
                                    ' appended only for a negative numeric value. Because group 14
                                    ' is processed first, this text comes before any group-9
                                    ' equity texts.
                                    Dim sRetainedEarnings As String = txtRetainedEarnings.Text
                                    If sRetainedEarnings <> "" And IsNumeric(sRetainedEarnings) Then
                                        If CDbl(sRetainedEarnings) < 0 Then
                                            sGrondslag_Resultaat = sGrondslag_Resultaat & " " & strGrondslagFlag
                                        End If
                                    End If
                                Case 19, 20
                                    If bIsGrondslag = True Then
                                        sGrondslag_Kortlopend = sGrondslag_Kortlopend & " " & strGrondslagFlag
                                    End If
                            End Select
                    End Select
                Next

            End Using

            ' Replace collapses the double space left where a text already starts or ends with a
            ' space, but only in one pass, so three spaces become two. Trim removes the leading
            ' space that every append adds. The box is written only when text remains, so an empty
            ' result never clears it, whatever bLeegmakenBijGeenBedrag says.
            sGrondslag_OmschrijvingBoekjaar = sGrondslag_OmschrijvingBoekjaar.Replace("  ", " ").Trim
            If sGrondslag_OmschrijvingBoekjaar <> "" Then
                txtGeneralPolicies.Text = sGrondslag_OmschrijvingBoekjaar
            End If
            ' The deviating texts follow the same rule: txtAssetsNoncurrentPolicy is only ever
            ' written here, and never cleared.
            sGrondslag_OmschrijvingBoekjaarAfwijkend = sGrondslag_OmschrijvingBoekjaarAfwijkend.Replace("  ", " ").Trim
            If sGrondslag_OmschrijvingBoekjaarAfwijkend <> "" Then
                txtAssetsNoncurrentPolicy.Text = sGrondslag_OmschrijvingBoekjaarAfwijkend
            End If
            ' From here on, section texts are passed to the helper even when empty, together with
            ' the flag, so the helper decides what an empty text does to each policy box.
            sGrondslag_Afschrijvingen = sGrondslag_Afschrijvingen.Replace("  ", " ")
            VullenOfLeegmakenToelichtingOfGrondslag(txtIntangibleAssets, txtIntangibleAssetsPolicy, sGrondslag_Afschrijvingen.Trim, bLeegmakenBijGeenBedrag)
            sGrondslag_VastgoedBeleggingen = sGrondslag_VastgoedBeleggingen.Replace("  ", " ")
            VullenOfLeegmakenToelichtingOfGrondslag(txtPropertyPlantEquipment, txtPropertyPlantEquipmentPolicy, sGrondslag_VastgoedBeleggingen.Trim, bLeegmakenBijGeenBedrag)
            sGrondslag_Vorderingen = sGrondslag_Vorderingen.Replace("  ", " ")
            VullenOfLeegmakenToelichtingOfGrondslag(txtFinancialAssets, txtFinancialAssetsPolicy, sGrondslag_Vorderingen.Trim, bLeegmakenBijGeenBedrag)
            sGrondslag_Voorraden = sGrondslag_Voorraden.Replace("  ", " ")
            VullenOfLeegmakenToelichtingOfGrondslag(txtInventories, txtInventoriesPolicy, sGrondslag_Voorraden.Trim, bLeegmakenBijGeenBedrag)
            ' The equity text holds group 14 SubID 18 and group 9 SubIDs 4 to 8 texts, with the
            ' SubID 15-29 texts appended last. For example, " R" plus "G" gives " R G", which the
            ' Trim at the call turns into "R G"; with an empty sGrondslag_Resultaat the result is
            ' just "G".
            sGrondslag_Resultaat = sGrondslag_Resultaat.Replace("  ", " ")
            sGrondslag_GeringeWaardevermeerdering = sGrondslag_GeringeWaardevermeerdering.Replace("  ", " ").Trim
            If sGrondslag_GeringeWaardevermeerdering <> "" Then
                sGrondslag_Resultaat = sGrondslag_Resultaat & " " & sGrondslag_GeringeWaardevermeerdering
            End If
            VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityPolicy, sGrondslag_Resultaat.Trim, bLeegmakenBijGeenBedrag)
            ' This text collects group 9 SubID 33 and SubIDs 30-54 texts. txtProvisionsOther is
            ' both the amount box tested in the loop and the amount box passed here.
            sGrondslag_Garantstellingen = sGrondslag_Garantstellingen.Replace("  ", " ")
            VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionsOther, txtProvisionsPolicy, sGrondslag_Garantstellingen.Trim, bLeegmakenBijGeenBedrag)
            ' The result-determination text is written only when non-empty and is never cleared,
            ' like the general-policies text.
            sGrondslag_Kortlopend = sGrondslag_Kortlopend.Replace("  ", " ").Trim
            If sGrondslag_Kortlopend <> "" Then
                txtAccountingPrinciplesForDeterminingTheResult.Text = sGrondslag_Kortlopend
            End If
            sGrondslag_Gebruiksvergoeding = sGrondslag_Gebruiksvergoeding.Replace("  ", " ")
            VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomePolicy, sGrondslag_Gebruiksvergoeding.Trim, bLeegmakenBijGeenBedrag)
            sGrondslag_Waardevermindering = sGrondslag_Waardevermindering.Replace("  ", " ")
            VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesPolicy, sGrondslag_Waardevermindering.Trim, bLeegmakenBijGeenBedrag)
            ' The accrued-income pair always receives an empty text, because no record in the loop
            ' contributes to it.
            VullenOfLeegmakenToelichtingOfGrondslag(txtAccruedIncome, txtAccruedIncomePolicy, "", bLeegmakenBijGeenBedrag)
        End If
    End Sub

End Class
End Namespace
