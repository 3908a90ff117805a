' Fills the accounting-policy text boxes of the balance sheet notes window for the current
' relation, using the relation's report specifications. Each specification that has a policy
' supplies one text. The text is fiscal or commercial depending on the active policy type, and
' comes from the item itself or from its template. The text is routed by TenBehoeveVanID and
' SubID. Some texts are written straight into a policy box or passed to
' VullenOfLeegmakenToelichtingOfGrondslag; others are collected into per-section strings, usually
' only when the related box on the window has text. After the database context is closed, each
' section string is tidied and written out, and the sort order fixes the order of texts within
' each section.
Imports System.Data.Entity
Imports System.Windows
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' bLeegmakenBijGeenBedrag is passed to every VullenOfLeegmakenToelichtingOfGrondslag call. It
    ''' also decides whether the construction-contracts policy box is cleared when both of its boxes
    ''' are empty.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional ByVal bLeegmakenBijGeenBedrag As Boolean = False)
        ' With no relation selected, the method returns before any query runs or any box is
        ' touched.
        If pub_iRelatieID = 0 Then Exit Sub

        Dim lngRelatieID As Integer = CInt(pub_iRelatieID)
        ' Each of the following strings collects the texts for one section. Every append adds a
        ' leading space, which the tidy-up after the loop removes.
        Dim strAlgemeneGrondslagen As String = ""
        Dim strTallano As String = ""
        Dim strImmaterieleVasteTallano As String = ""
        Dim strMateriëleVasteTallano As String = ""
        Dim strFinancieleVasteTallano As String = ""
        Dim strVoorraden As String = ""
        Dim strEigenVermogen As String = ""
        Dim strReserves As String = ""
        Dim strVoorzieningen As String = ""
        Dim strBijzondereResultaatBepalingsposten As String = ""
        Dim strOverigeGrondslagen As String = ""
        Dim strResultaat As String = ""

        ' The context is only needed for the loop. Writing the collected strings to the window
        ' happens after it is disposed.
        Using db As Entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString)
            ' Load pulls all of the relation's specifications into the context. The filter and
            ' sort on the next line then run in memory over db.PmReportSpecificaties.Local.
            db.PmReportSpecificaties.Where(Function(p) p.RelatieID = lngRelatieID).Load()
            ' The order is descending TenBehoeveVanID, then ascending SubID, so texts join in that
            ' order. For example, an equity text from group 14 comes before one from group 9, and
            ' a group 14 general text comes before a group 11 one.
            Dim listSpecificatiesCompleet As List(Of PmReportSpecificatie) = db.PmReportSpecificaties.Local.Where(Function(p) p.HasGrondslag).OrderByDescending(Function(p) p.TenBehoeveVanID).ThenBy(Function(p) p.SubID).ToList

            ' The service works on the same context and relation, and its metadata is loaded for
            ' the exact list the loop then walks.
            Dim pmReportService As New PmReportService(db, lngRelatieID, True)
            pmReportService.LoadMetadata(listSpecificatiesCompleet)

            Dim strSpecificatieToelichting As String = ""
            Dim txtToelichting As System.Windows.Controls.TextBox = Nothing
            Dim txtToelichting2 As System.Windows.Controls.TextBox = Nothing
            Dim bGrondslag As Boolean = False
            Dim bResultaat As Boolean = False
            ' Anything other than "Fiscaal" leaves bResultaat False, so the commercial texts are
            ' used.
            If sActieveGrondslagType = "Fiscaal" Then bResultaat = True

            For Each pmReportSpecificatie In listSpecificatiesCompleet
                ' A choice-type policy counts only when it is selected (IsGrondslag). Unselected
                ' choices are skipped before any text is read.
                If pmReportSpecificatie.IsKeuzeGrondslag And Not pmReportSpecificatie.IsGrondslag Then Continue For

                strSpecificatieToelichting = ""
                txtToelichting = Nothing
                txtToelichting2 = Nothing
                ' A deviating item uses its own policy text; otherwise its template text is used.
                ' IIf returns Object, hence the CStr.
                If pmReportSpecificatie.IsGrondslagAfwijkend Then
                    'Grondslag(en) uit specificatie/vermelding overnemen
                    strSpecificatieToelichting = CStr(IIf(bResultaat, pmReportSpecificatie.GrondslagFiscaal, pmReportSpecificatie.GrondslagCommercieel))
                Else
                    'Grondslag(en) uit sjabloon overnemen
                    strSpecificatieToelichting = CStr(IIf(bResultaat, pmReportSpecificatie.GrondslagFiscaalSjabloon, pmReportSpecificatie.GrondslagCommercieelSjabloon))
                End If

                ' An item without text changes nothing. Boxes that are assigned directly keep
                ' their current content for that item.
                If strSpecificatieToelichting = "" Then Continue For

                ' Kept per item for the checkbox-driven cases in groups 11 and 14, which only use
                ' the text when the item is selected.
                bGrondslag = pmReportSpecificatie.IsGrondslag

                Select Case pmReportSpecificatie.TenBehoeveVanID
                    Case 4
                        If pmReportSpecificatie.SubID = 1 Then
                            ' Group 4 maps each SubID to one box. An unknown SubID leaves
                            ' txtToelichting as Nothing, and the item is skipped.
                            txtToelichting = txtGoodwill
                        ElseIf pmReportSpecificatie.SubID = 2 Then
                            txtToelichting = txtResearchAndDevelopmentCosts
                        ElseIf pmReportSpecificatie.SubID = 3 Then
                            txtToelichting = txtPatentsTrademarksOtherRights
                        ElseIf pmReportSpecificatie.SubID = 4 Then
                            txtToelichting = txtPrepaymentsIntangibleAssets
                        ElseIf pmReportSpecificatie.SubID = 5 Then
                            txtToelichting = txtCostsIncorporationShareIssue
                        End If
                        ' The text is appended to the intangible-assets section only when that
                        ' item's box has text.
                        If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                            Continue For
                        Else
                            strImmaterieleVasteTallano = strImmaterieleVasteTallano & " " & strSpecificatieToelichting
                        End If
                    Case 5
                        'Dit geldt alleen voor alle balansposten die tot nu toe nog geen specificaties hadden
                        If pmReportSpecificatie.SubID = 1 Then
                            ' Group 5 works like group 4, but SubID 6 watches two boxes.
                            txtToelichting = txtFixturesAndFittings
                        ElseIf pmReportSpecificatie.SubID = 2 Then
                            txtToelichting = txtCarsAndOtherTransportMeans
                        ElseIf pmReportSpecificatie.SubID = 3 Then
                            txtToelichting = txtLandAndBuildings
                        ElseIf pmReportSpecificatie.SubID = 4 Then
                            txtToelichting = txtMachinery
                        ElseIf pmReportSpecificatie.SubID = 5 Then
                            txtToelichting = txtAssetsNotUsedInOperations
                        ElseIf pmReportSpecificatie.SubID = 6 Then
                            txtToelichting = txtInvestmentProperties
                            txtToelichting2 = txtLesseesInvestments
                        End If
                        ' With a second box, the item is skipped only when both boxes are empty.
                        ' For example, an empty txtInvestmentProperties and a filled
                        ' txtLesseesInvestments still append the text.
                        If txtToelichting Is Nothing Then
                            Continue For
                        ElseIf Not (txtToelichting2 Is Nothing) Then
                            If Not (txtToelichting.Text <> "" Or txtToelichting2.Text <> "") Then
                                Continue For
                            Else
                                strMateriëleVasteTallano = strMateriëleVasteTallano & " " & strSpecificatieToelichting
                            End If
                        Else
                            ' With one box, an empty box skips the item.
                            If txtToelichting.Text = "" Then
                                Continue For
                            Else
                                strMateriëleVasteTallano = strMateriëleVasteTallano & " " & strSpecificatieToelichting
                            End If
                        End If
                    Case 8
                        Select Case pmReportSpecificatie.SubID
                            ' SubIDs 4 and 11–15 feed the financial fixed-assets section using the
                            ' same one-box or two-box check as group 5.
                            Case 4, 11, 12, 13, 14, 15
                                If pmReportSpecificatie.SubID = 4 Then
                                    txtToelichting = txtSecuritiesOtherNoncurrent
                                ElseIf pmReportSpecificatie.SubID = 11 Then
                                    txtToelichting = txtInvestmentsInParticipatingInterestsInGroupCompanies
                                    ' SubID 11 also hands its text to the share-in-results pair at
                                    ' once. This runs before, and regardless of, the check on the
                                    ' investments box below.
                                    VullenOfLeegmakenToelichtingOfGrondslag(txtShareInResultsParticipatingInterests, txtShareInResultsParticipatingInterestsPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                                ElseIf pmReportSpecificatie.SubID = 12 Then
                                    txtToelichting = txtReceivablesFromGroupCompaniesNoncurrent
                                ElseIf pmReportSpecificatie.SubID = 13 Then
                                    txtToelichting = txtInvestmentsOther
                                ElseIf pmReportSpecificatie.SubID = 14 Then
                                    txtToelichting = txtReceivablesShareholdersParticipatingInterestsNoncurrent
                                    txtToelichting2 = txtReceivablesOtherRelatedPartiesNoncurrent
                                ElseIf pmReportSpecificatie.SubID = 15 Then
                                    txtToelichting = txtFinancialFixedAssetsOther
                                End If
                                ' The Nothing check only catches an unmapped SubID, since every
                                ' listed SubID in this branch assigns a box.
                                If txtToelichting Is Nothing Then
                                    Continue For
                                ElseIf Not (txtToelichting2 Is Nothing) Then
                                    If Not (txtToelichting.Text <> "" Or txtToelichting2.Text <> "") Then
                                        Continue For
                                    Else
                                        strFinancieleVasteTallano = strFinancieleVasteTallano & " " & strSpecificatieToelichting
                                    End If
                                Else
                                    If txtToelichting.Text = "" Then
                                        Continue For
                                    Else
                                        strFinancieleVasteTallano = strFinancieleVasteTallano & " " & strSpecificatieToelichting
                                    End If
                                End If
                            Case 16, 17, 18, 19, 20, 21, 22
                                If pmReportSpecificatie.SubID = 16 Then
                                    txtToelichting = txtInventoryRawMaterialsConsumables
                                ElseIf pmReportSpecificatie.SubID = 17 Or pmReportSpecificatie.SubID = 18 Then
                                    txtToelichting = txtWorkInProgress
                                ElseIf pmReportSpecificatie.SubID = 19 Or pmReportSpecificatie.SubID = 20 Or pmReportSpecificatie.SubID = 21 Then
                                    txtToelichting = txtInventoryFinishedTradeGoods
                                ElseIf pmReportSpecificatie.SubID = 22 Then
                                    txtToelichting = txtPrepaymentsInventories
                                End If
                                ' The inventory texts join the inventories section only when their
                                ' box has text.
                                If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                                    Continue For
                                Else
                                    strVoorraden = strVoorraden & " " & strSpecificatieToelichting
                                End If
                            Case 6
                                ' The construction-contracts text is written when either box has
                                ' text. When both are empty, the box is cleared only if
                                ' bLeegmakenBijGeenBedrag is set; otherwise it is left as it was.
                                If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" Then
                                    txtConstructionContractsPolicy.Text = strSpecificatieToelichting
                                ElseIf bLeegmakenBijGeenBedrag Then
                                    txtConstructionContractsPolicy.Text = ""
                                End If
                            Case 7
                                ' SubIDs 7, 9 and 10 skip the section strings and go straight to
                                ' their box pair with this item's text.
                                VullenOfLeegmakenToelichtingOfGrondslag(txtReceivables, txtReceivablesPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 9
                                VullenOfLeegmakenToelichtingOfGrondslag(txtSecurities, txtSecuritiesPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 10
                                VullenOfLeegmakenToelichtingOfGrondslag(txtCashAndCashEquivalents, txtCashAndCashEquivalentsPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                        End Select

                    Case 9
                        Select Case pmReportSpecificatie.SubID
                            ' SubIDs 4–7 append to the equity section when their reserve box has
                            ' text. SubID 8 depends on the sign of retained earnings.
                            Case 4, 5, 6, 7, 8
                                If pmReportSpecificatie.SubID = 4 Then
                                    txtToelichting = txtSharePremium
                                ElseIf pmReportSpecificatie.SubID = 5 Then
                                    txtToelichting = txtRevaluationReserve
                                ElseIf pmReportSpecificatie.SubID = 6 Then
                                    txtToelichting = txtLegalReserves
                                ElseIf pmReportSpecificatie.SubID = 7 Then
                                    txtToelichting = txtStatutoryReserves
                                ElseIf pmReportSpecificatie.SubID = 8 Then
                                    Dim strBedrag As String
                                    strBedrag = txtRetainedEarnings.Text
                                    ' Only a numeric retained-earnings value counts, and zero or
                                    ' more selects this text. For example, "-500" is numeric but
                                    ' negative, so this text is skipped and the group 14 SubID 18
                                    ' text applies instead.
                                    If strBedrag <> "" And IsNumeric(strBedrag) Then
                                        If CDbl(strBedrag) >= 0 Then strEigenVermogen = strEigenVermogen & " " & strSpecificatieToelichting
                                    End If
                                End If
                                ' For SubID 8, txtToelichting stays Nothing, so this check cannot
                                ' append its text a second time.
                                If Not (txtToelichting Is Nothing) Then
                                    If txtToelichting.Text <> "" Then strEigenVermogen = strEigenVermogen & " " & strSpecificatieToelichting
                                End If
                            Case 12
                                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesNoncurrent, txtLiabilitiesNoncurrentPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 13
                                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentPolicy, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 32
                                VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionPensionObligations, txtProvisionPensionObligationsValuationMethods, strSpecificatieToelichting, bLeegmakenBijGeenBedrag)
                            Case 33
                                ' SubID 33 goes to the provisions section only when the
                                ' tax-liabilities box has text. It is kept out of the range check
                                ' below.
                                If txtProvisionTaxLiabilities.Text <> "" Then strVoorzieningen = strVoorzieningen & " " & strSpecificatieToelichting
                        End Select
                        ' This runs after the inner Select for every group 9 item. SubIDs 15–29
                        ' feed the reserves string, which later joins equity. SubIDs 30–54 feed
                        ' provisions. Both need the box filled and HasGrootboekrekeningen set.
                        If pmReportSpecificatie.SubID >= 15 And pmReportSpecificatie.SubID <= 29 Then
                            If txtReservesOther.Text <> "" And pmReportSpecificatie.HasGrootboekrekeningen Then strReserves = strReserves & " " & strSpecificatieToelichting
                        ElseIf pmReportSpecificatie.SubID >= 30 And pmReportSpecificatie.SubID <= 54 And pmReportSpecificatie.SubID <> 32 And pmReportSpecificatie.SubID <> 33 Then
                            If txtProvisionsOther.Text <> "" And pmReportSpecificatie.HasGrootboekrekeningen Then strVoorzieningen = strVoorzieningen & " " & strSpecificatieToelichting
                        End If

                    Case 10
                        Select Case pmReportSpecificatie.SubID
                            ' These SubIDs are matched and deliberately do nothing. Any other
                            ' unlisted SubID in group 10 also falls through without effect.
                            Case 5, 6, 7, 15, 16
                            Case 1, 2, 4
                                If pmReportSpecificatie.SubID = 1 Then
                                    txtToelichting = txtNetRevenue
                                ElseIf pmReportSpecificatie.SubID = 2 Then
                                    txtToelichting = txtChangesInventoriesWorkInProgress
                                ElseIf pmReportSpecificatie.SubID = 4 Then
                                    txtToelichting = txtOperatingIncomeOther
                                End If
                                ' Revenue-type items feed strOverigeGrondslagen, which is written
                                ' to the operating-income pair after the loop.
                                If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                                    Continue For
                                Else
                                    strOverigeGrondslagen = strOverigeGrondslagen & " " & strSpecificatieToelichting
                                End If
                            Case 3, 8, 9, 10, 65
                                If pmReportSpecificatie.SubID = 3 Then
                                    txtToelichting = txtCostsRawMaterialsConsumables
                                ElseIf pmReportSpecificatie.SubID = 8 Then
                                    txtToelichting = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets
                                ElseIf pmReportSpecificatie.SubID = 9 Then
                                    txtToelichting = txtChangesInValueIntangibleAssetsPropertyPlantEquipment
                                    txtToelichting2 = txtImpairmentCurrentAssets
                                ElseIf pmReportSpecificatie.SubID = 10 Then
                                    txtToelichting = txtOperatingExpensesOther
                                ElseIf pmReportSpecificatie.SubID = 65 Then
                                    txtToelichting = txtWagesSalariesSocialSecurityCharges
                                End If
                                ' SubID 9 watches two boxes: impairment text applies when either
                                ' the fixed-asset or the current-asset box has text.
                                If txtToelichting Is Nothing Then
                                    Continue For
                                ElseIf Not (txtToelichting2 Is Nothing) Then
                                    If Not (txtToelichting.Text <> "" Or txtToelichting2.Text <> "") Then
                                        Continue For
                                    Else
                                        strResultaat = strResultaat & " " & strSpecificatieToelichting
                                    End If
                                Else
                                    If txtToelichting.Text = "" Then
                                        Continue For
                                    Else
                                        ' Expense texts collect in strResultaat for the
                                        ' operating-expenses pair.
                                        strResultaat = strResultaat & " " & strSpecificatieToelichting
                                    End If
                                End If

                            Case 11, 12, 13, 14, 17
                                If pmReportSpecificatie.SubID = 11 Then
                                    txtToelichting = txtInterestIncomeRelatedIncome
                                ElseIf pmReportSpecificatie.SubID = 12 Then
                                    txtToelichting = txtInterestExpensesRelatedExpenses
                                ElseIf pmReportSpecificatie.SubID = 13 Then
                                    txtToelichting = txtIncomeReceivablesNoncurrentSecurities
                                ElseIf pmReportSpecificatie.SubID = 14 Then
                                    txtToelichting = txtChangesValueFinancialAssetsSecurities
                                ElseIf pmReportSpecificatie.SubID = 17 Then
                                    txtToelichting = txtIncomeTaxExpenseOrdinaryActivities
                                End If
                                ' Financial-result and tax texts share a string with group 14
                                ' SubIDs 19 and 20. Because of the sort order, those group 14
                                ' texts come first.
                                If txtToelichting Is Nothing OrElse txtToelichting.Text = "" Then
                                    Continue For
                                Else
                                    strBijzondereResultaatBepalingsposten = strBijzondereResultaatBepalingsposten & " " & strSpecificatieToelichting
                                End If
                        End Select

                    Case 11
                        Select Case pmReportSpecificatie.SubID
                            Case 1
                                Dim bOnzekerheidContinuiteit As Boolean = False
                                ' The uncertainty flag is read per relation from tblPMReport. Any
                                ' exception leaves it False, so the going-concern box is simply
                                ' not written.
                                Try
                                    bOnzekerheidContinuiteit = CBool(PMdb.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & lngRelatieID, False))
                                Catch ex As Exception
                                End Try
                                ' The going-concern text is written only when the flag is set.
                                ' Otherwise the box keeps its current content.
                                If bOnzekerheidContinuiteit Then txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = strSpecificatieToelichting
                            Case 8
                                ' This text joins the general policies unless the active statement
                                ' type is "Enkelvouding" as spelled here.
                                If sActieveJaarrekeningType <> "Enkelvouding" Then strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                            Case 15
                                If bGrondslag Then strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                        End Select

                    Case 14
                        Select Case pmReportSpecificatie.SubID
                            Case 1
                                ' SubID 1 is added unconditionally. SubIDs 2, 7, 9, 10 and 11 need
                                ' the item to be selected.
                                strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                            Case 2, 7, 9, 10, 11 'Checkboxes Grondslag aangevinkt
                                If bGrondslag Then
                                    strAlgemeneGrondslagen = strAlgemeneGrondslagen & " " & strSpecificatieToelichting
                                End If
                            Case 5
                                ' These SubIDs write straight into their own box and replace its
                                ' content. Each is written only when the item is selected.
                                If bGrondslag Then txtChangeAccountingPolicies.Text = strSpecificatieToelichting
                            Case 6
                                If bGrondslag Then txtChangeAccountingEstimates.Text = strSpecificatieToelichting
                            Case 8
                                If bGrondslag Then txtForeignCurrencyTranslationPolicy.Text = strSpecificatieToelichting
                            Case 12
                                ' SubID 12 is written whether or not the item is selected.
                                txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities.Text = strSpecificatieToelichting
                            Case 13
                                If bGrondslag Then txtAssetsPolicy.Text = strSpecificatieToelichting
                            Case 14, 15
                                ' SubIDs 14 and 15 collect into strTallano, which goes to the
                                ' noncurrent-assets policy box after the loop.
                                If bGrondslag Then strTallano = strTallano & " " & strSpecificatieToelichting
                            Case 16
                                If bGrondslag Then txtAssetsCurrentPolicy.Text = strSpecificatieToelichting
                            Case 17
                                If bGrondslag Then txtEquityAndLiabilitiesPolicy.Text = strSpecificatieToelichting
                            Case 18
                                Dim strBedrag As String
                                strBedrag = txtRetainedEarnings.Text
                                ' This is the negative counterpart of group 9 SubID 8. A value
                                ' below zero appends this text, so at most one of the two texts
                                ' applies.
                                If strBedrag <> "" And IsNumeric(strBedrag) Then
                                    If CDbl(strBedrag) < 0 Then
                                        strEigenVermogen = strEigenVermogen & " " & strSpecificatieToelichting
                                    End If
                                End If
                            Case 19, 20 'Resultaat
                                If bGrondslag Then strBijzondereResultaatBepalingsposten = strBijzondereResultaatBepalingsposten & " " & strSpecificatieToelichting
                            ' Unlisted SubIDs in group 14 are skipped.
                            Case Else
                                Continue For
                        End Select
                    Case Else
                        ' Groups other than 4, 5, 8, 9, 10, 11 and 14 contribute nothing.
                        Continue For
                End Select
            Next
        End Using

        ' Replace turns each pair of spaces into one, and Trim drops the leading space from the
        ' first append. For example, " A B" becomes "A B".
        strAlgemeneGrondslagen = strAlgemeneGrondslagen.Replace("  ", " ").Trim
        ' The general, noncurrent-assets and result-determination boxes are only overwritten when
        ' their text is non-empty. An empty string leaves the box unchanged and ignores
        ' bLeegmakenBijGeenBedrag.
        If strAlgemeneGrondslagen <> "" Then txtGeneralPolicies.Text = strAlgemeneGrondslagen

        strTallano = strTallano.Replace("  ", " ").Trim
        If strTallano <> "" Then txtAssetsNoncurrentPolicy.Text = strTallano

        strImmaterieleVasteTallano = strImmaterieleVasteTallano.Replace("  ", " ")
        ' The section strings below are always passed, even when empty, together with the flag.
        ' What happens to an empty section is left to VullenOfLeegmakenToelichtingOfGrondslag.
        VullenOfLeegmakenToelichtingOfGrondslag(txtIntangibleAssets, txtIntangibleAssetsPolicy, strImmaterieleVasteTallano.Trim, bLeegmakenBijGeenBedrag)

        strMateriëleVasteTallano = strMateriëleVasteTallano.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtPropertyPlantEquipment, txtPropertyPlantEquipmentPolicy, strMateriëleVasteTallano.Trim, bLeegmakenBijGeenBedrag)

        strFinancieleVasteTallano = strFinancieleVasteTallano.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtFinancialAssets, txtFinancialAssetsPolicy, strFinancieleVasteTallano.Trim, bLeegmakenBijGeenBedrag)

        strVoorraden = strVoorraden.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtInventories, txtInventoriesPolicy, strVoorraden.Trim, bLeegmakenBijGeenBedrag)

        strEigenVermogen = strEigenVermogen.Replace("  ", " ")
        strReserves = strReserves.Replace("  ", " ").Trim
        ' The reserves texts follow the equity texts in one string, separated by one space, so
        ' both end up in the equity policy box.
        If strReserves <> "" Then strEigenVermogen = strEigenVermogen & " " & strReserves
        VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityPolicy, strEigenVermogen.Trim, bLeegmakenBijGeenBedrag)

        strVoorzieningen = strVoorzieningen.Replace("  ", " ")
        ' The provisions text is checked against txtProvisionsOther, the same box that gated the
        ' group 9 SubID 30–54 texts.
        VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionsOther, txtProvisionsPolicy, strVoorzieningen.Trim, bLeegmakenBijGeenBedrag)

        strBijzondereResultaatBepalingsposten = strBijzondereResultaatBepalingsposten.Replace("  ", " ").Trim
        If strBijzondereResultaatBepalingsposten <> "" Then txtAccountingPrinciplesForDeterminingTheResult.Text = strBijzondereResultaatBepalingsposten

        strOverigeGrondslagen = strOverigeGrondslagen.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomePolicy, strOverigeGrondslagen.Trim, bLeegmakenBijGeenBedrag)

        strResultaat = strResultaat.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesPolicy, strResultaat.Trim, bLeegmakenBijGeenBedrag)

        ' The accrued-income pair always gets an empty text, so only the flag and the box state
        ' decide its outcome.
        VullenOfLeegmakenToelichtingOfGrondslag(txtAccruedIncome, txtAccruedIncomePolicy, "", bLeegmakenBijGeenBedrag)
    End Sub

End Class
End Namespace
