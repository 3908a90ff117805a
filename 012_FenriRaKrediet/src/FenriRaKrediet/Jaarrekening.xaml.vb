' Fills the accounting-policy text boxes of the credit report window from the policy rows stored
' for the current relation. One routine loads the relation's specification rows and keeps those
' that carry a policy. For each row it picks the fiscal or the commercial text, in either its
' customised or its template form. It then routes the row by TenBehoeveVanID and SubID to a policy
' box. Some boxes are set directly, while others gather the texts of several rows in local strings
' that are written once after the loop. Many routes take a policy only when the matching amount
' box on the window already holds text, so the amounts must be on the window before this runs.
Imports NLCatalogBE
Imports NLCatalogMF
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Domain
Imports System.Data.Entity
Imports System.Security.Cryptography.X509Certificates
Imports BRANODEX.Configuration
Imports System.Security.Claims
Imports System.Security.Principal
Imports System.ServiceModel.Channels
Imports BRANODEX.Domain.Extensions
Imports BRANODEX.Services


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window
    Implements INotifyPropertyChanged


#Region "Grondslagen"

    ''' <summary>
    ''' The flag is passed to every VullenOfLeegmakenToelichtingOfGrondslag call. In the
    ''' construction contracts branch it clears the policy box when neither amount box has text.
    ''' Boxes set by direct assignment, such as txtGeneralPolicies or txtChangeAccountingPolicies,
    ''' are only written when a policy is found, so otherwise they keep their earlier text whatever
    ''' the flag is.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
        ' The relation id is copied into a local so the query lambdas and the filter string in the
        ' continuity check all use one value for the whole run; with id zero nothing is loaded and
        ' no box is touched.
        Dim iTrgt As Integer = 0
        '-- Onderstaande check is noodzakelijk bij het aanspreken van deze sub vanuit Jaarrekeningenoverzicht
        If pub_iRelatieID = 0 Then Exit Sub
        iTrgt = pub_iRelatieID
        ' Accumulators: each starts empty and gets a space plus a policy for every matching row.
        ' After the loop it is cleaned and written to its box, and the leading space from the
        ' first append is removed by Trim there.
        Dim sOpmerkingen As String = ""
        Dim sGrondslagenBalans As String = ""
        Dim sGrondslagenBalansTallanoImmateriele As String = ""
        Dim sGrondslagenBalansTallanoMateriele As String = ""
        '-------
        Dim sGrondslagenBalansTallanoFinancieel As String = ""  ' - 3.3.13.4.5
        Dim sGrondslagenBalansTallanoVoorraden As String = ""   ' - 3.3.13.4.6
        Dim sGrondslagenBalansPassivaResultaat As String = ""
        Dim sGrondslagenBalansPassivaVoorzieningen As String = ""
        '-------
        Dim sGrondslagenVaststellingResultaat As String = ""
        Dim sGrondslagenBogResultaat As String = ""
        Dim sGrondslagenBogResultaatOmzet As String = ""
        Dim sGrondslagenBogResultaatKosten As String = ""


        ' The context lives only inside this block, so every read of row properties happens in the
        ' loop; the writes after End Using use only the local strings.
        Using db As Entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString)
            ' Load brings every specification row of the relation into the context. The filter and
            ' sort below run in memory over Local, so HasGrondslag is evaluated on the loaded
            ' entities rather than in SQL.
            db.PmReportSpecificaties.Where(Function(p) p.RelatieID = iTrgt).Load()
            Dim lstGrondslagen As List(Of PmReportSpecificatie) = db.PmReportSpecificaties.Local.Where(Function(p)
                                                                                                            Return p.HasGrondslag
                                                                                                        End Function).OrderByDescending(Function(p)
                                                                                                                                                ' Rows come in TenBehoeveVanID descending, then
                                                                                                                                                ' SubID ascending. This fixes the order of texts in
                                                                                                                                                ' each accumulator: sOpmerkingen gets the section 14
                                                                                                                                                ' rows (SubID 1, 2, 7, ...) before the section 11
                                                                                                                                                ' rows (SubID 8, 15). For boxes assigned directly,
                                                                                                                                                ' the last matching row in this order wins.
                                                                                                                                                Return p.TenBehoeveVanID
                                                                                                                                            End Function).ThenBy(Function(p)
                                                                                                                                                                     Return p.SubID
                                                                                                                                                                 End Function).ToList
            ' The service works on the same context and relation, and LoadMetadata receives this
            ' exact list before the loop reads any of its rows.
            Dim oReportService As New BRANODEX.Services.PmReportService(db, iTrgt, True)
            oReportService.LoadMetadata(lstGrondslagen)

            Dim sPolicy As String = ""
            Dim txt As TextBox
            Dim txt2 As TextBox
            Dim bHoofdgrondslag As Boolean = False
            Dim bIsActieveGrondslag As Boolean = False

            ' Any other value of sActieveGrondslagType, including an empty one, selects the
            ' commercial texts.
            If sActieveGrondslagType = "Fiscaal" Then
                bIsActieveGrondslag = True
            End If

            For Each oItem As PmReportSpecificatie In lstGrondslagen

                '-- Skip dat hele suffert voor rubrieken die een keuze Grondslag zijn EN geen Grondslag bevatten.
                '-- Voor een dergelijke rubriek kunnen geen toelichtingen max grondslagen meer worden ingevoerd.
                If oItem.IsKeuzeGrondslag = True And oItem.IsGrondslag = False Then Continue For
                '--

                sPolicy = ""
                ' txt and txt2 must be reset for every row. The two-box branches test txt2 IsNot
                ' Nothing, so a txt2 left from an earlier row, such as tangible SubID 6, would
                ' otherwise bring that row's second box into this row's check.
                txt = Nothing
                txt2 = Nothing
                ' IsGrondslagAfwijkend selects the row's own policy text; otherwise the template
                ' text is used. In both cases bIsActieveGrondslag decides between the fiscal and
                ' the commercial variant.
                If oItem.IsGrondslagAfwijkend Then

                    ' IIf evaluates both property reads every time and returns Object, which CType
                    ' turns back into a String.
                    sPolicy = CType(IIf(bIsActieveGrondslag, oItem.GrondslagFiscaal, oItem.GrondslagCommercieel), String)

                Else
                    sPolicy = CType(IIf(bIsActieveGrondslag, oItem.GrondslagFiscaalSjabloon, oItem.GrondslagCommercieelSjabloon), String)

                End If


                ' In Visual Basic a Nothing string also equals "", so rows whose chosen text is
                ' missing or empty skip all routing. The label Volgt sits just before Next, so
                ' this jump acts as a continue.
                If sPolicy = "" Then GoTo Volgt

                ' Set per row from IsGrondslag; many section 11 and 14 items below use the policy
                ' only when it is True.
                bHoofdgrondslag = oItem.IsGrondslag


                ' The outer Select picks the report section by TenBehoeveVanID and the inner one
                ' picks the item by SubID; unmatched ids fall through with no effect.
                Select Case oItem.TenBehoeveVanID

                    Case 4 '-- Immaterieele vaste tallano
                        Select Case oItem.SubID
                            Case 1  '-- Goodwill
                                txt = txtGoodwill
                            Case 2  '-- Onderzoekskosten
                                txt = txtResearchAndDevelopmentCosts
                            Case 3  '-- Octrooien, handelsmerken en andere rechten
                                txt = txtPatentsTrademarksOtherRights
                            Case 4  '-- Vooruitbetalingen op immateriele tallano
                                txt = txtPrepaymentsIntangibleAssets
                            Case 5
                                txt = txtCostsIncorporationShareIssue

                        End Select
                        ' An intangible item adds its policy to the combined intangible text only
                        ' when its own amount box holds any text; the text is not checked to be
                        ' numeric.
                        If txt IsNot Nothing Then
                            If txt.Text <> "" Then
                                sGrondslagenBalansTallanoImmateriele = sGrondslagenBalansTallanoImmateriele & " " & sPolicy
                            End If
                        End If

                    Case 5 '--Materiele vaste tallano
                        Select Case oItem.SubID
                            Case 1 '-- Inventaris en andere bedrijfsmiddelen
                                txt = txtFixturesAndFittings
                            Case 2 '-- Auto's en andere vervoermiddelen
                                txt = txtCarsAndOtherTransportMeans
                            Case 3
                                txt = txtLandAndBuildings
                            Case 4 '-- Machine en installaties
                                txt = txtMachinery
                            Case 5 '-- Tallano niet in exploitatie
                                txt = txtAssetsNotUsedInOperations
                            Case 6 '-- Grein gehouden voor beleggingsdoeleinde
                                txt = txtInvestmentProperties
                                txt2 = txtLesseesInvestments
                        End Select
                        ' SubID 6 covers two amount boxes, and text in either one is enough.
                        ' Example: investment properties empty and lessee investments '1000' still
                        ' add the policy.
                        If txt IsNot Nothing Then
                            If txt2 IsNot Nothing Then
                                If CBool(IIf(txt.Text <> "" Or txt2.Text <> "", True, False)) Then
                                    sGrondslagenBalansTallanoMateriele = sGrondslagenBalansTallanoMateriele & " " & sPolicy

                                End If
                            Else
                                If txt.Text <> "" Then
                                    sGrondslagenBalansTallanoMateriele = sGrondslagenBalansTallanoMateriele & " " & sPolicy
                                End If
                            End If
                        End If

                    Case 8 '-- Financiele vaste tallano
                        Select Case oItem.SubID
                            ' This section mixes non-current financial assets, inventories and
                            ' other current items. The grouped SubIDs go to the financial or the
                            ' inventories accumulator, while SubIDs 6, 7, 9 and 10 write their own
                            ' policy boxes directly.
                            Case 4, 11, 12, 13, 14, 15
                                Select Case oItem.SubID
                                    Case 4 '-- Andere verstrekte leningen
                                        txt = txtSecuritiesOtherNoncurrent
                                    Case 11 '-- Belegging in deelnemingen in groepsmaatschappijen
                                        txt = txtInvestmentsInParticipatingInterestsInGroupCompanies
                                        ' SubID 11 feeds two places: the financial assets
                                        ' accumulator through txt, and the share-in-results policy
                                        ' pair at once, with this row's policy and the same flag.
                                        VullenOfLeegmakenToelichtingOfGrondslag(txtShareInResultsParticipatingInterests, txtShareInResultsParticipatingInterestsPolicy, sPolicy, bLeegmakenBijGeenBedrag)
                                    Case 12 '-- Vorderingen op groepsmaatschappijen
                                        txt = txtReceivablesFromGroupCompaniesNoncurrent
                                    Case 13 '-- Overige beleggingen
                                        txt = txtInvestmentsOther
                                    Case 14 '-- Vorderingen op deelnemingen - en op overige verbonden partijen
                                        txt = txtReceivablesShareholdersParticipatingInterestsNoncurrent
                                        txt2 = txtReceivablesOtherRelatedPartiesNoncurrent
                                    Case 15 '-- Overige financiele vaste tallano
                                        txt = txtFinancialFixedAssetsOther

                                End Select
                                If txt IsNot Nothing Then
                                    If txt2 IsNot Nothing Then
                                        If CBool(IIf(txt.Text <> "" Or txt2.Text <> "", True, False)) Then
                                            sGrondslagenBalansTallanoFinancieel = sGrondslagenBalansTallanoFinancieel & " " & sPolicy

                                        End If
                                    Else
                                        If txt.Text <> "" Then
                                            sGrondslagenBalansTallanoFinancieel = sGrondslagenBalansTallanoFinancieel & " " & sPolicy
                                        End If
                                    End If

                                End If

                            Case 16, 17, 18, 19, 20, 21, 22 '-- Vlottende tallano
                                Select Case oItem.SubID

                                    Case 16 '-- Voorraden en andere voorraden
                                        txt = txtInventoryRawMaterialsConsumables
                                    ' 17 and 18 both depend on the work in progress box, and 19 to
                                    ' 21 on the finished goods box, so several rows may add their
                                    ' policies for a single amount.
                                    Case 17, 18 '-- 17 work in progress - 18 prepayments on work in progress
                                        txt = txtWorkInProgress
                                    Case 19, 20, 21
                                        txt = txtInventoryFinishedTradeGoods
                                    Case 22
                                        txt = txtPrepaymentsInventories
                                End Select
                                If txt IsNot Nothing Then
                                    If txt.Text <> "" Then
                                        sGrondslagenBalansTallanoVoorraden = sGrondslagenBalansTallanoVoorraden & " " & sPolicy
                                    End If
                                End If


                            Case 6 '-- Onderhanden projecten
                                ' Text in either construction contracts amount box sets the policy
                                ' and replaces any earlier text. With both boxes empty, the box is
                                ' cleared only when bLeegmakenBijGeenBedrag is True; otherwise it
                                ' keeps what it held.
                                If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" Then
                                    txtConstructionContractsPolicy.Text = sPolicy
                                Else
                                    If bLeegmakenBijGeenBedrag Then
                                        txtConstructionContractsPolicy.Text = ""
                                    End If

                                End If

                            Case 7 '-- Vorderingen
                                VullenOfLeegmakenToelichtingOfGrondslag(txtReceivables, txtReceivablesPolicy, sPolicy, bLeegmakenBijGeenBedrag)

                            Case 9 '-- Effecten
                                VullenOfLeegmakenToelichtingOfGrondslag(txtSecurities, txtSecuritiesPolicy, sPolicy, bLeegmakenBijGeenBedrag)
                            Case 10
                                VullenOfLeegmakenToelichtingOfGrondslag(txtCashAndCashEquivalents, txtCashAndCashEquivalentsPolicy, sPolicy, bLeegmakenBijGeenBedrag)
                        End Select

                    Case 9 '-- Eigen vermogen en schulden
                        Select Case oItem.SubID
                            Case 4, 5, 6, 7, 8
                                ' SubIDs 4 to 8 all feed the equity accumulator. SubID 8 adds
                                ' directly instead of through txt, leaving txt Nothing, and only
                                ' when retained earnings is numeric and at least zero. Example:
                                ' '0' adds here, while '-500' is skipped here and handled by
                                ' section 14 SubID 18.
                                If oItem.SubID = 4 Then
                                    txt = txtSharePremium
                                ElseIf oItem.SubID = 5 Then
                                    txt = txtRevaluationReserve
                                ElseIf oItem.SubID = 6 Then
                                    txt = txtLegalReserves
                                ElseIf oItem.SubID = 7 Then
                                    txt = txtStatutoryReserves
                                ElseIf oItem.SubID = 8 Then
                                    If txtRetainedEarnings.Text <> "" And IsNumeric(txtRetainedEarnings.Text) Then
                                        If CType(txtRetainedEarnings.Text, Double) >= 0 Then
                                            sGrondslagenBalansPassivaResultaat = sGrondslagenBalansPassivaResultaat & " " & sPolicy
                                        End If
                                    End If
                                End If

                                If txt IsNot Nothing Then
                                    If txt.Text <> "" Then
                                        sGrondslagenBalansPassivaResultaat = sGrondslagenBalansPassivaResultaat & " " & sPolicy
                                    End If
                                End If

                            Case 12 '-- Langlopende schulden
                                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesNoncurrent, txtLiabilitiesNoncurrentPolicy, sPolicy, bLeegmakenBijGeenBedrag)

                            Case 13 '-- Kortlopende schulden
                                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentPolicy, sPolicy, bLeegmakenBijGeenBedrag)

                            Case 32
                                VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionPensionObligations, txtProvisionPensionObligationsValuationMethods, sPolicy, bLeegmakenBijGeenBedrag)

                            ' Tax liability provisions add to the provisions text when their own
                            ' amount box has text; the other provision items join through the
                            ' range check below.
                            Case 33
                                If txtProvisionTaxLiabilities.Text <> "" Then
                                    sGrondslagenBalansPassivaVoorzieningen = sGrondslagenBalansPassivaVoorzieningen & " " & sPolicy
                                End If

                        End Select

                        ' This range test runs after the Select for every row of the section, so
                        ' SubIDs 15 to 29 and 30 to 54 match here without a Case of their own; 32
                        ' and 33 are excluded because they are handled above. Both paths need
                        ' HasGrootboekrekeningen and text in the shared reserves or provisions
                        ' box. Example: SubID 40 with ledger accounts and txtProvisionsOther
                        ' '2500' adds its policy to the provisions text.
                        If oItem.SubID >= 15 And oItem.SubID <= 29 Then
                            If txtReservesOther.Text <> "" And oItem.HasGrootboekrekeningen Then
                                sGrondslagenVaststellingResultaat = sGrondslagenVaststellingResultaat & " " & sPolicy
                            End If
                        ElseIf (oItem.SubID >= 30 And oItem.SubID <= 54 _
                               And oItem.SubID <> 32 And oItem.SubID <> 33) Then
                            If txtProvisionsOther.Text <> "" And oItem.HasGrootboekrekeningen Then
                                sGrondslagenBalansPassivaVoorzieningen = sGrondslagenBalansPassivaVoorzieningen & " " & sPolicy
                            End If
                        End If

                    Case 10

                        Select Case oItem.SubID

                            ' Income items 1, 2 and 4 feed the operating income text. Cost items
                            ' 3, 8, 9, 10 and 65 feed the operating expenses text, and 11 to 14
                            ' and 17 feed the general result-determination text.
                            Case 1, 2, 4
                                Select Case oItem.SubID
                                    Case 1
                                        txt = txtNetRevenue
                                    Case 2
                                        txt = txtChangesInventoriesWorkInProgress
                                    Case 4
                                        txt = txtOperatingIncomeOther
                                End Select
                                If txt IsNot Nothing Then
                                    If txt.Text <> "" Then
                                        sGrondslagenBogResultaatOmzet = sGrondslagenBogResultaatOmzet & " " & sPolicy
                                    End If
                                End If

                            Case 3, 8, 9, 10, 65
                                Select Case oItem.SubID
                                    Case 3
                                        txt = txtCostsRawMaterialsConsumables
                                    Case 8
                                        txt = txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets
                                    Case 9
                                        txt = txtChangesInValueIntangibleAssetsPropertyPlantEquipment
                                        ' Changes in value use the same two-box rule as tangible
                                        ' SubID 6: text in either box adds the policy.
                                        txt2 = txtImpairmentCurrentAssets
                                    Case 10
                                        txt = txtOperatingExpensesOther
                                    Case 65
                                        txt = txtWagesSalariesSocialSecurityCharges
                                End Select
                                If txt IsNot Nothing Then
                                    If txt2 IsNot Nothing Then
                                        If CBool(IIf(txt.Text <> "" Or txt2.Text <> "", True, False)) Then
                                            sGrondslagenBogResultaatKosten = sGrondslagenBogResultaatKosten & " " & sPolicy
                                        End If
                                    Else
                                        If txt.Text <> "" Then
                                            sGrondslagenBogResultaatKosten = sGrondslagenBogResultaatKosten & " " & sPolicy
                                        End If
                                    End If
                                End If

                            Case 11, 12, 13, 14, 17
                                Select Case oItem.SubID
                                    Case 11
                                        txt = txtInterestIncomeRelatedIncome
                                    Case 12
                                        txt = txtInterestExpensesRelatedExpenses
                                    Case 13
                                        txt = txtIncomeReceivablesNoncurrentSecurities
                                    Case 14
                                        txt = txtChangesValueFinancialAssetsSecurities
                                    Case 17
                                        txt = txtIncomeTaxExpenseOrdinaryActivities
                                End Select
                                If txt IsNot Nothing Then
                                    If txt.Text <> "" Then
                                        sGrondslagenBogResultaat = sGrondslagenBogResultaat & " " & sPolicy
                                    End If
                                End If

                        End Select

                    Case 11 ' -- Vaststellingspolicy
                        Select Case oItem.SubID

                            Case 1 '-- Bij onzekerheid omtrent continuiteit
                                Dim chk As Boolean = False
                                Try
                                    ' The continuity flag is read from tblPMReport for this
                                    ' relation. Any exception from the read or the Boolean
                                    ' conversion is swallowed and leaves chk False, so the
                                    ' going-concern box then keeps its earlier text.
                                    chk = CType(PMdb.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iTrgt, False), Boolean)
                                Catch ex As Exception

                                End Try

                                If chk Then
                                    txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = sPolicy
                                End If

                            Case 8
                                ' When sActieveJaarrekeningType is 'Enkelvouding' this row is
                                ' ignored. For any other value its policy joins the general
                                ' remarks, without the IsGrondslag check that SubID 15 applies.
                                If sActieveJaarrekeningType = "Enkelvouding" Then
                                Else
                                    sOpmerkingen = sOpmerkingen & " " & sPolicy
                                End If

                            Case 15 '-- Opmerkingen
                                If bHoofdgrondslag Then
                                    sOpmerkingen = sOpmerkingen & " " & sPolicy
                                End If

                        End Select

                    Case 14

                        Select Case oItem.SubID

                            Case 1 '-- Leering
                                ' SubID 1 joins the remarks whatever bHoofdgrondslag is, unlike
                                ' the other remark items in this section.
                                sOpmerkingen = sOpmerkingen & " " & sPolicy

                            Case 2, 7, 9, 10, 11 '-- Algemene toelichtingen
                                If bHoofdgrondslag Then
                                    sOpmerkingen = sOpmerkingen & " " & sPolicy
                                End If

                            Case 5 '-- Statement change in accounting policies
                                If bHoofdgrondslag Then
                                    txtChangeAccountingPolicies.Text = sPolicy
                                End If

                            Case 6 '-- Statement change in accounting estimates
                                If bHoofdgrondslag Then
                                    txtChangeAccountingEstimates.Text = sPolicy
                                End If

                            Case 8
                                If bHoofdgrondslag Then
                                    txtForeignCurrencyTranslationPolicy.Text = sPolicy
                                End If

                            Case 12 '-- Algemene toelichting op de balans
                                ' SubID 12 is written without the IsGrondslag check, so each row
                                ' with a policy for it overwrites the box.
                                txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities.Text = sPolicy

                            Case 13
                                If bHoofdgrondslag Then
                                    txtAssetsPolicy.Text = sPolicy
                                End If

                            Case 14, 15
                                ' SubIDs 14 and 15 gather into sGrondslagenBalans, which goes to
                                ' the non-current assets policy box after the loop.
                                If bHoofdgrondslag Then
                                    sGrondslagenBalans = sGrondslagenBalans & " " & sPolicy
                                End If
                            Case 16
                                If bHoofdgrondslag Then
                                    txtAssetsCurrentPolicy.Text = sPolicy
                                End If


                            Case 17
                                If bHoofdgrondslag Then
                                    txtEquityAndLiabilitiesPolicy.Text = sPolicy
                                End If


                            Case 18
                                ' This is the counterpart of section 9 SubID 8: a negative numeric
                                ' retained earnings adds this policy to the equity text instead.
                                ' Because section 14 is processed first, this text comes before
                                ' the section 9 texts in that accumulator.
                                If txtRetainedEarnings.Text <> "" And IsNumeric(txtRetainedEarnings.Text) Then
                                    If CType(txtRetainedEarnings.Text, Double) < 0 Then
                                        sGrondslagenBalansPassivaResultaat = sGrondslagenBalansPassivaResultaat & " " & sPolicy
                                    End If
                                End If

                            Case 19, 20
                                ' SubIDs 19 and 20 come before the section 10 result items in the
                                ' result-determination text, since section 14 is processed first.
                                If bHoofdgrondslag Then
                                    sGrondslagenBogResultaat = sGrondslagenBogResultaat & " " & sPolicy
                                End If

                        End Select
                End Select

Volgt:

            Next
        End Using


        ' Every accumulator is cleaned the same way. Replace turns each pair of spaces into one,
        ' closing gaps left when a policy itself begins or ends with a space, and Trim drops the
        ' first separator. Example: ' A' plus ' ' plus ' B' gives ' A  B', then ' A B', then 'A
        ' B'.
        sOpmerkingen = sOpmerkingen.Replace("  ", " ")
        sOpmerkingen = sOpmerkingen.Trim
        ' Only a non-empty result is written, so with no matching rows the general policies box
        ' keeps its earlier text even when bLeegmakenBijGeenBedrag is True.
        If sOpmerkingen <> "" Then txtGeneralPolicies.Text = sOpmerkingen

        sGrondslagenBalans = sGrondslagenBalans.Replace("  ", " ")
        sGrondslagenBalans = sGrondslagenBalans.Trim
        If sGrondslagenBalans <> "" Then txtAssetsNoncurrentPolicy.Text = sGrondslagenBalans

        sGrondslagenBalansTallanoImmateriele = sGrondslagenBalansTallanoImmateriele.Replace("  ", " ")
        ' The intangible, tangible, financial and inventory texts are passed trimmed to the
        ' helper, together with the matching total amount box and the flag; an empty accumulator
        ' is passed as empty text.
        VullenOfLeegmakenToelichtingOfGrondslag(txtIntangibleAssets, txtIntangibleAssetsPolicy, sGrondslagenBalansTallanoImmateriele.Trim, bLeegmakenBijGeenBedrag)

        sGrondslagenBalansTallanoMateriele = sGrondslagenBalansTallanoMateriele.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtPropertyPlantEquipment, txtPropertyPlantEquipmentPolicy, sGrondslagenBalansTallanoMateriele.Trim, bLeegmakenBijGeenBedrag)
        sGrondslagenBalansTallanoFinancieel = sGrondslagenBalansTallanoFinancieel.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtFinancialAssets, txtFinancialAssetsPolicy, sGrondslagenBalansTallanoFinancieel.Trim, bLeegmakenBijGeenBedrag)
        'inventories
        sGrondslagenBalansTallanoVoorraden = sGrondslagenBalansTallanoVoorraden.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtInventories, txtInventoriesPolicy, sGrondslagenBalansTallanoVoorraden.Trim, bLeegmakenBijGeenBedrag)

        sGrondslagenBalansPassivaResultaat = sGrondslagenBalansPassivaResultaat.Replace("  ", " ")
        sGrondslagenVaststellingResultaat = sGrondslagenVaststellingResultaat.Replace("  ", " ")
        sGrondslagenVaststellingResultaat = sGrondslagenVaststellingResultaat.Trim
        ' Texts from the SubID 15 to 29 rows are appended after those from the individual equity
        ' items and the retained earnings rows, so they always come last in the equity policy.
        If sGrondslagenVaststellingResultaat <> "" Then
            sGrondslagenBalansPassivaResultaat = sGrondslagenBalansPassivaResultaat & " " & sGrondslagenVaststellingResultaat
        End If

        ' The equity policy is paired with txtEquity as its amount box, not with any of the
        ' individual reserve boxes checked in the loop.
        VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityPolicy, sGrondslagenBalansPassivaResultaat.Trim, bLeegmakenBijGeenBedrag)

        sGrondslagenBalansPassivaVoorzieningen = sGrondslagenBalansPassivaVoorzieningen.Replace("  ", " ")
        ' Provisions use txtProvisionsOther as their amount box, the same box that gates the SubID
        ' 30 to 54 rows in the loop.
        VullenOfLeegmakenToelichtingOfGrondslag(txtProvisionsOther, txtProvisionsPolicy, sGrondslagenBalansPassivaVoorzieningen.Trim, bLeegmakenBijGeenBedrag)

        sGrondslagenBogResultaat = sGrondslagenBogResultaat.Replace("  ", " ")
        sGrondslagenBogResultaat = sGrondslagenBogResultaat.Trim
        ' As with the general policies, this box is written only when some row contributed text,
        ' and it is never cleared here.
        If sGrondslagenBogResultaat <> "" Then txtAccountingPrinciplesForDeterminingTheResult.Text = sGrondslagenBogResultaat

        sGrondslagenBogResultaatOmzet = sGrondslagenBogResultaatOmzet.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomePolicy, sGrondslagenBogResultaatOmzet.Trim, bLeegmakenBijGeenBedrag)

        sGrondslagenBogResultaatKosten = sGrondslagenBogResultaatKosten.Replace("  ", " ")
        VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesPolicy, sGrondslagenBogResultaatKosten.Trim, bLeegmakenBijGeenBedrag)

        ' No row in the loop targets accrued income, so this pair is only ever passed an empty
        ' policy together with the flag.
        VullenOfLeegmakenToelichtingOfGrondslag(txtAccruedIncome, txtAccruedIncomePolicy, "", bLeegmakenBijGeenBedrag)

    End Sub

#End Region


End Class
End Namespace
