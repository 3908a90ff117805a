' Fills the accounting-policy text boxes of the balance-sheet notes window from one database
' record for the current relation. It first reads three option flags, then picks the fiscal or the
' non-fiscal policy set, and falls back to the non-fiscal set when no fiscal record exists. For
' each balance-sheet and income-statement section, it joins the policy texts of those sub-items
' whose amount box already holds text. It then tidies the spacing and passes the result, together
' with the section's amount box and policy box, to VullenOfLeegmakenToelichtingOfGrondslag. The
' amount boxes are read while the texts are assembled, so their contents at call time decide which
' texts are included.
Imports FenriRaKrediet.clsHulpfuncties
Imports PM.DataTransferObjects
Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

#Region "Grondslagen formaat"
#Region "Toelichting"

#End Region

#End Region
#Region "Grondslagen gegevens"
    ''' <summary>
    ''' bLeegmakenBijGeenBedrag is passed unchanged to every VullenOfLeegmakenToelichtingOfGrondslag
    ''' call. It also decides whether the construction-contracts policy is cleared when both of its
    ''' amount boxes are empty.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
        ' A relation ID of zero skips the whole method, so no box is touched and no query runs.
        If pub_iRelatieID <> 0 Then
            Dim iRelatieID As Integer = CInt(pub_iRelatieID)
            ' 1 selects the non-fiscal policy set and 2 the fiscal one. The value goes into the
            ' query built by PMfuncties.HaalSqlImportRecordGrondslagen and can be lowered back to
            ' 1 further down.
            Dim iFiscaleGrondslagen As Integer = 1
            Dim sTekstVeldInhoud As String = ""

            ' Nothing assigned to a Boolean gives False, so each flag stays False when its
            ' GetValue call below throws, for example because the column does not exist. The texts
            ' that depend on that flag are then skipped or take their False branch.
            Dim bContinuiteit As Boolean = Nothing
            Dim bVV As Boolean = Nothing
            Dim bFiscaal As Boolean = Nothing

            Try
                ' When this going-concern flag is True, the continuity text is read from the
                ' record further on.
                bContinuiteit = _dataBase.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            Try
                ' bVV only decides whether the foreign-currency translation policy box is filled.
                bVV = _dataBase.GetValue("chkRappSubGrondslVV", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            Try
                ' bFiscaal chooses which of the two fiscal valuation-policy columns is read
                ' further on.
                bFiscaal = _dataBase.GetValue("chkRappSubGrondslAfwijkingFiscaal", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            ' Only the exact string "Fiscaal" switches to the fiscal set; any other value keeps
            ' the set at 1.
            If sActieveGrondslagType = "Fiscaal" Then
                iFiscaleGrondslagen = 2
            End If

' Jump target for the single retry. Control comes back here at most once, because after the
' fallback iFiscaleGrondslagen is 1 and the check below can no longer be true.
Leegmaken_Grondslagen:
            Dim sSQLGrondslagen As String = PMfuncties.HaalSqlImportRecordGrondslagen(iRelatieID, iFiscaleGrondslagen)


            ' An exception from GetReader is not caught in this method, because the Try block only
            ' starts after this point.
            Dim drReaderGrondslagen As Odbc.OdbcDataReader = _dataBase.GetReader(sSQLGrondslagen)

            ' A fiscal query without rows closes its reader and reruns with the non-fiscal set, so
            ' a relation without fiscal texts still gets its regular ones. A non-fiscal query
            ' without rows is not retried; the loop then does not run and every box keeps its
            ' current text.
            If iFiscaleGrondslagen = 2 And drReaderGrondslagen.HasRows = False Then
                drReaderGrondslagen.Close()
                iFiscaleGrondslagen = 1
                GoTo Leegmaken_Grondslagen
            End If
            ' Any exception inside the loop, such as a column without its own Try that does not
            ' exist, is swallowed here and stops all remaining assignments. Boxes filled before
            ' that point keep their new text. Only a few columns have their own Try, so that their
            ' absence skips just that one value.
            Try
                ' Each row overwrites the same boxes, so when the query returns several rows, the
                ' texts of the last row remain.
                While drReaderGrondslagen.Read()

                    '=== Toelichting op de jaarrekening === (regel 31-40)
                    txtGeneralPolicies.Text = drReaderGrondslagen("Algemeen_Tekst").ToString.Trim
                    ' The same "Tallano en passiva_Tekst" column is also used for the assets note
                    ' and the equity-and-liabilities note further down.
                    txtAccountingPoliciesBalanceSheet.Text = drReaderGrondslagen("Tallano en passiva_Tekst").ToString.Trim
                    ' When bVV is False, this box is left as it was rather than cleared.
                    If bVV = True Then
                        txtForeignCurrencyTranslationPolicy.Text = drReaderGrondslagen("Valuta-omrekeninggrondslagen_Tekst").ToString.Trim
                    End If
                    If bContinuiteit = True Then
                        Dim sContinuiteit As String = ""
                        Try
                            sContinuiteit = drReaderGrondslagen("Continuiteit_Tekst").ToString.Trim
                        Catch
                            'veld bestaat niet
                        End Try
                        ' An empty continuity text leaves the going-concern box unchanged, so an
                        ' earlier text is never erased here.
                        If sContinuiteit <> "" Then
                            txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = sContinuiteit
                        End If
                    End If
                    Dim sWaarderingsgrondslagFiscaleBalans As String = ""
                    Try
                        ' Exactly one of the two columns is read. True takes the deviation text;
                        ' False, which includes a flag that could not be read, takes the
                        ' no-deviation text.
                        If bFiscaal = True Then
                            sWaarderingsgrondslagFiscaleBalans = drReaderGrondslagen("Fiscale waarderingsgrondslag Wel Afwijking_Tekst").ToString.Trim
                        Else
                            sWaarderingsgrondslagFiscaleBalans = drReaderGrondslagen("Fiscale waarderingsgrondslag Geen Afwijking_Tekst").ToString.Trim
                        End If
                    Catch
                        'veld bestaat niet
                    End Try
                    ' As with the continuity text, an empty result does not overwrite the box.
                    If sWaarderingsgrondslagFiscaleBalans <> "" Then
                        txtChangeAccountingPoliciesTransitionCommercialFiscal.Text = sWaarderingsgrondslagFiscaleBalans
                    End If

                    'Continuiteit (regel 96)

                    '=== Tallano en passiva (regel 103-268) ===
                    'Tallano (regel 105-236)
                    'Toelichting (leeg) (regel 107-146)
                    sTekstVeldInhoud = drReaderGrondslagen("Tallano en passiva_Tekst").ToString()
                    ' This single-column text is passed untrimmed, unlike the joined section texts
                    ' below.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAssets, Me.txtAssetsPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                    'Grondslag (leeg) (regel 151-235)
                    'Immateriele vaste tallano (regel 153-181)
                    Dim sImmatVasteTallanoImportGrondslagen As String = ""
                    ' A sub-item's text is appended with a leading space only when that sub-item's
                    ' amount box is not empty. The test is on the box text, so "0" counts as
                    ' filled. A filled box with an empty policy text still adds its separator
                    ' space, which the passes below remove.
                    sTekstVeldInhoud = drReaderGrondslagen("KostenOprichting_Tekst").ToString.Trim
                    If txtCostsIncorporationShareIssue.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Goodwill_Tekst").ToString.Trim
                    If txtGoodwill.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' This column and the next two are not trimmed, so spaces around the stored
                    ' text stay in the joined string until the space passes and the final Trim.
                    sTekstVeldInhoud = drReaderGrondslagen("Ontwikkelingskosten_Tekst").ToString()
                    If txtResearchAndDevelopmentCosts.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Consessies/vergunningen/octrooien_Tekst").ToString()
                    If txtPatentsTrademarksOtherRights.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("VooruitbetaalImm_Tekst").ToString()
                    If txtPrepaymentsIntangibleAssets.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Five texts leave runs of up to four spaces. The three-space pass runs first,
                    ' so "X" & " " & "" & " " & "" & " " & "" & " " & "Y" = "X    Y" becomes "X Y".
                    ' The final Trim removes the leading separator added before the first text.
                    sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen.Replace("   ", " ")
                    sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen.Replace("  ", " ")
                    ' For example, with only the goodwill and patents boxes filled and texts G and
                    ' P, the string grows from "" to " G" to " G P", and the Trim turns it into "G
                    ' P".
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtIntangibleAssets, Me.txtIntangibleAssetsPolicy, sImmatVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Materiele vaste tallano (regel 182-213)
                    Dim sMaterVasteTallanoImportGrondslagen As String = ""
                    sTekstVeldInhoud = drReaderGrondslagen("Gebouwen en terreinen_Tekst").ToString().Trim()
                    If txtLandAndBuildings.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Only this column in the section has its own Try. If it is missing, an empty
                    ' text is used and reading carries on with the machinery text.
                    Try
                        sTekstVeldInhoud = drReaderGrondslagen("Vastgoedbeleggingen_Tekst").ToString().Trim()
                    Catch
                        sTekstVeldInhoud = ""
                    End Try
                    ' The investment-property text is added once when either of the two boxes is
                    ' filled, and not twice when both are.
                    If txtInvestmentProperty.Text <> "" Or txtLesseesInvestments.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Machines en installaties_Tekst").ToString().Trim()
                    If txtMachinery.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Inventaris_Tekst").ToString().Trim()
                    If txtFixturesAndFittings.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Transportmiddelen_Tekst").ToString().Trim()
                    If txtCarsAndOtherTransportMeans.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Niet bedrijfsgebonden tallano_Tekst").ToString().Trim()
                    If txtAssetsNotUsedInOperations.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Six texts can leave a run of five spaces, which the three- and two-space passes used
                    ' elsewhere do not bring back to one, so every run is collapsed at once.
                    sMaterVasteTallanoImportGrondslagen = System.Text.RegularExpressions.Regex.Replace(sMaterVasteTallanoImportGrondslagen, " {2,}", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtPropertyPlantEquipment, Me.txtPropertyPlantEquipmentPolicy, sMaterVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Financiele vaste tallano (regel 214-229)
                    Dim sFinancieleVasteTallanoImportGrondslagen As String = ""
                    ' The column name has a space before "_Tekst". The same column is read again
                    ' later for the share-in-results pair.
                    sTekstVeldInhoud = drReaderGrondslagen("Te consolideren deelnemingen _Tekst").ToString().Trim()
                    If txtInvestmentsGroupCompanies.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Niet te consolideren deelnemingen_Tekst").ToString().Trim()
                    If txtInvestmentsOther.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Vorderingen op groepsmaatschappijen _Tekst").ToString().Trim()
                    If txtReceivablesGroupCompaniesNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Vorderingen op overige deelnemingen_Tekst").ToString().Trim()
                    ' Either of the two related-party receivable boxes brings in the one text for
                    ' other participating interests.
                    If txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text <> "" Or txtReceivablesOtherRelatedPartiesNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Overige effecten_Tekst").ToString().Trim()
                    If txtSecuritiesOtherNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen.Replace("   ", " ")
                    sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsPolicy, sFinancieleVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Vlottende tallano (regel 230-281)
                    'Voorraden (regel 232-246)
                    Dim sVoorradenImportGrondslagen As String = ""
                    sTekstVeldInhoud = drReaderGrondslagen("Grond- en hulpstoffen_Tekst").ToString().Trim()
                    If txtInventoryRawMaterialsConsumables.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Three columns make up the work-in-progress text. An empty middle one leaves
                    ' a double space inside, e.g. "A" & " " & "" & " " & "C" = "A  C", which the
                    ' passes after this section reduce to "A C". The Trim here only removes the
                    ' outer spaces left by an empty first or last part.
                    sTekstVeldInhoud = drReaderGrondslagen("Onderhanden werk_Tekst").ToString().Trim() & " " & drReaderGrondslagen("Onderhanden werk_Tekst2").ToString().Trim() & " " & drReaderGrondslagen("Halffabrikaten_Tekst").ToString().Trim()
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtWorkInProgress.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Same three-part pattern: the finished-goods, trade-goods and packaging texts
                    ' share a single box condition.
                    sTekstVeldInhoud = drReaderGrondslagen("Gereed product_Tekst").ToString.Trim() & " " & drReaderGrondslagen("Handelsgoederen_Tekst").ToString().Trim() & " " & drReaderGrondslagen("Emballage_Tekst").ToString.Trim
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtInventoryFinishedTradeGoods.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Vooruitbetalingen_Tekst").ToString().Trim()
                    If txtPrepaymentsInventories.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' With four parts, the longest inner run is three spaces, and these two passes
                    ' bring any such run back to one.
                    sVoorradenImportGrondslagen = sVoorradenImportGrondslagen.Replace("   ", " ")
                    sVoorradenImportGrondslagen = sVoorradenImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtInventories, Me.txtInventoriesPolicy, sVoorradenImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Onderhanden projecten (regel 248-265)
                    Dim sOnderhAanneemDeelImportGrondslagen As String = ""
                    ' A missing column leaves the construction-contract text empty, so the
                    ' assignment below is skipped, and reading continues.
                    Try
                        sOnderhAanneemDeelImportGrondslagen = drReaderGrondslagen("Onderhanden projecten_Tekst").ToString().Trim()
                    Catch
                    End Try
                    'Hiermee aanzetten als er gewerkt wordt met aanneem-/onderhoudscontracten.
                    If (txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "") And sOnderhAanneemDeelImportGrondslagen <> "" Then
                        txtConstructionContractsPolicy.Text = sOnderhAanneemDeelImportGrondslagen
                    ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" Then
                        If bLeegmakenBijGeenBedrag = True Then
                            txtConstructionContractsPolicy.Text = ""
                        End If
                    End If
                    'Vorderingen korte termijn (regel 266-323)
                    'Toelichting (leeg) (regel 268-301)
                    sTekstVeldInhoud = drReaderGrondslagen("Vorderingen korte termijn_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtReceivables, Me.txtReceivablesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (leeg) (regel 302-321)

                    'Overlopende tallano (regel 324-344)
                    'Toelichting (leeg) (regel 326-341)
                    sTekstVeldInhoud = ""
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAccruedIncome, Me.txtAccruedIncomePolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (leeg) (regel 342-343)
                    'Liquide middelen (regel 346-381)
                    'Toelichting (leeg) (regel 348-366)
                    'Grondslag (leeg) (regel 367-379)
                    'Effecten (regel 347 en 368)
                    sTekstVeldInhoud = drReaderGrondslagen("Effecten_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtSecurities, Me.txtSecuritiesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Liquide middelen (regel 370)
                    sTekstVeldInhoud = drReaderGrondslagen("Liquide middelen_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtCashAndCashEquivalents, Me.txtCashAndCashEquivalentsPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Passiva (regel 383-663)
                    '(Eigen) vermogen (regel 385-512)
                    'Toelichting (leeg) (regel 387-431)
                    sTekstVeldInhoud = drReaderGrondslagen("Tallano en passiva_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquityAndLiabilities, Me.txtEquityAndLiabilitiesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (leeg) (regel 447-511)
                    'Kapitaal (regel 447-497)
                    Dim sEquityImportGrondslagen As String = ""
                    'Agio reserve (regel 473) ,32
                    sTekstVeldInhoud = drReaderGrondslagen("Agio reserve_Tekst").ToString().Trim
                    If txtSharePremium.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Herwaarderingsreserve (regel 476-480)
                    sTekstVeldInhoud = drReaderGrondslagen("Herwaarderingsreserve_Tekst").ToString() & " " & drReaderGrondslagen("Herwaarderingsreserve_Tekst2").ToString()
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtRevaluationReserve.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Wettelijke reserve (regel 482-486)
                    sTekstVeldInhoud = drReaderGrondslagen("Wettelijke reserve_Tekst").ToString().Trim()
                    If txtLegalReserves.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Statutaire reserves (regel 488-492)
                    sTekstVeldInhoud = drReaderGrondslagen("Statutaire reserves_Tekst").ToString().Trim()
                    If txtStatutoryReserves.Text <> "" Then
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Overige reserves (regel 493-496)
                    'Opsplitsing is ofwel negatief, ofwel niks. Dus zon splitsing is geen probleem.
                    Dim sOverigeReserves As String = txtRetainedEarnings.Text
                    ' And evaluates both sides, but CDbl is only reached inside the block, after
                    ' IsNumeric has accepted the text.
                    If sOverigeReserves <> "" And IsNumeric(sOverigeReserves) Then
                        If CDbl(sOverigeReserves) < 0 Then
                            sTekstVeldInhoud = drReaderGrondslagen("Algemene reserve Negatief_Tekst").ToString().Trim()
                        Else
                            sTekstVeldInhoud = drReaderGrondslagen("Algemene reserve_Tekst").ToString().Trim()
                        End If
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sEquityImportGrondslagen = sEquityImportGrondslagen.Replace("   ", " ")
                    sEquityImportGrondslagen = sEquityImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityPolicy, sEquityImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)

                    'Langlopende schulden (regel 515-606)
                    sTekstVeldInhoud = drReaderGrondslagen("Langlopende schulden_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesNoncurrent, Me.txtLiabilitiesNoncurrentPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Kortlopende schulden (regel 608-663)

                    sTekstVeldInhoud = drReaderGrondslagen("Kortlopende schulden_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                    'Resultatenrekening (regel 801-1030)
                    '(Bedrijfs)opbrengsten (regel 803-831)
                    'Toelichting (leeg) (regel 805-827)
                    'Grondslag (regel 828-831)
                    Dim sOpbrengstenImportGrondslagen As String = ""
                    'Netto omzet (regel 820)
                    sTekstVeldInhoud = drReaderGrondslagen("Netto omzet_Tekst").ToString().Trim()
                    If txtNetRevenue.Text <> "" Then
                        sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Mutatie onderhanden werk_Tekst").ToString().Trim()
                    If txtChangesInventoriesWorkInProgress.Text <> "" Then
                        sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Overige bedrijfsopbrengsten_Tekst").ToString().Trim()
                    If txtOperatingIncomeOther.Text <> "" Then
                        sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' The two-space pass alone is enough here. With three texts, the longest inner
                    ' run is two spaces, which happens when the first and third are filled and the
                    ' middle one is empty: "" & " A" & " " & " C" = " A  C" becomes " A C" and is
                    ' trimmed to "A C".
                    sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomePolicy, sOpbrengstenImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Bedrijfslasten (regel 832-860)
                    'Toelichting (leeg) (regel 835-856)
                    'Grondslag (regel 857-860)
                    Dim sLastenImportGrondslagen As String = ""
                    'Kostprijs van de omzet (regels 845-849)
                    sTekstVeldInhoud = drReaderGrondslagen("Kostprijs van de omzet_Tekst").ToString() & " " & drReaderGrondslagen("Kostprijs van de omzet_Tekst2").ToString()
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtCostsRawMaterialsConsumables.Text <> "" Then
                        sLastenImportGrondslagen = sLastenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'Afschrijvingskosten (regel 850)
                    sTekstVeldInhoud = drReaderGrondslagen("Afschrijvingskosten_Tekst").ToString().Trim()
                    If txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then
                        sLastenImportGrondslagen = sLastenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    'mrt-2011
                    'Dat enkel de bijzondere waardeveranderingen van materiele en immateriele vaste tallano (regels 851-852) moeten worden getoond, betekent logischerwijs dat de grondslagen daarvan enkel moeten worden getoond bij gevulde subsubtotaalveld(en).
                    sTekstVeldInhoud = drReaderGrondslagen("Bijzondere waardeveranderingen_Tekst").ToString().Trim()
                    ' The impairment text appears when either the fixed-asset value-change box or
                    ' the current-asset impairment box is filled.
                    If txtChangesInValueIntangibleTangibleAssets.Text <> "" Or txtImpairmentCurrentAssets.Text <> "" Then
                        sLastenImportGrondslagen = sLastenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sLastenImportGrondslagen = sLastenImportGrondslagen.Replace("   ", " ")
                    sLastenImportGrondslagen = sLastenImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesPolicy, sLastenImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Deelnemingen (regel 912-934)
                    'Toelichting (leeg) (regel 914-931)
                    sTekstVeldInhoud = drReaderGrondslagen("Te consolideren deelnemingen _Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtShareInResultsParticipatingInterests, Me.txtShareInResultsParticipatingInterestsPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    'Grondslag (regel 932-933)
                    'Buitengewone kosten (regel 954-976)

                    sTekstVeldInhoud = drReaderGrondslagen("Buitengewone baten en buitengewone lasten_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryIncome, Me.txtExtraordinaryIncomePolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    sTekstVeldInhoud = drReaderGrondslagen("Buitengewone baten en buitengewone lasten_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryExpenses, Me.txtExtraordinaryExpensesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                End While
            Catch
            End Try
            ' This also runs after an exception has been swallowed in the loop, so the reader is
            ' closed whether or not the loop finished. A reader from a fiscal query that fell back
            ' was already closed before the retry.
            drReaderGrondslagen.Close()
        End If
    End Sub
#End Region

End Class
End Namespace
