' Imports the active relation's data into this window's text boxes and into shared specification
' tables. ImportRecordToelichtingen reads disclosure rows keyed by a group number (iTBV) and a sub
' ID. It writes some rows straight to a disclosure box and collects others into combined texts,
' which it writes after the read ends. VullenOfLeegmakenToelichtingOfGrondslag decides, for each
' amount box and disclosure box pair, whether to write, clear or keep the disclosure.
' ImportRecordToelichtingBalans, ImportRecordOverigeToelichtingen and ImportRecordOverigeGegevens
' fill participation, staff, director, partner and other texts, and ImportTordeLixBalansWenV fills
' every text box in eighteen grids from balances.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

#Region "Import record Toelichting toelichtingen op balans- en resultatenrekening"

    ''' <summary>
    ''' Writes disclosure texts next to the balance and result amounts that are filled in. The two
    ''' flags choose which groups are imported: iTBV 8 and 9 need bImportBalansvelden, and iTBV 10
    ''' needs bImportWenvvelden. With bLeegmakenBijGeenBedrag set, a disclosure whose amount box is
    ''' empty is cleared instead of left alone.
    ''' </summary>
    Private Sub ImportRecordToelichtingen(bImportBalansvelden As Boolean, bImportWenvvelden As Boolean,
                                          Optional bLeegmakenBijGeenBedrag As Boolean = False)

        ' With no active relation (ID 0), nothing is read and every box keeps its current text.
        If iActieveRelatieID = 0 Then
            Exit Sub
        End If

        Dim sSql As String = PMfuncties.HaalSqlImportRecordToelichtingenBalansWenv(iActieveRelatieID)
        Dim myReader As OdbcDataReader = _database.GetReader(sSql)
        Dim myTextBoxBalans As TextBox = Nothing
        Dim myTextBoxToelichting As TextBox = Nothing
        Dim sOmschrijving As String = ""

        ' These six strings collect descriptions from several sub IDs whose shared disclosure box
        ' is only written after the loop. Each append puts a space in front, so " A B" becomes "A
        ' B" through the later Trim.
        Dim sEquityBalance As String = ""
        Dim sOperatingIncome As String = ""
        Dim sOperatingExpenses As String = ""
        Dim sResultBeforeTax As String = ""
        Dim sResultAfterTax As String = ""
        Dim sResultExtraordinaryItems As String = ""

        Try
            Do While myReader.Read
                ' Reset for each row, so that a sub ID with no box pair does not reuse the
                ' previous row's pair at the final write step.
                myTextBoxBalans = Nothing
                myTextBoxToelichting = Nothing
                sOmschrijving = ""
                ' The implicit Integer conversion throws on a value that is not numeric. That
                ' jumps to the Catch, which stops the whole import.
                Dim iTBV As Integer = myReader.Item("iTBV")
                Dim iSubID As Integer = myReader.Item("SubID")
                sOmschrijving = myReader.Item("txtTekstvak").ToString.Trim

                ' Empty descriptions only matter in clearing mode, where they still reach the
                ' helper and can empty a disclosure whose amount box is blank.
                If sOmschrijving = "" And bLeegmakenBijGeenBedrag = False Then
                    Continue Do
                End If

                If iTBV = 8 And bImportBalansvelden Then
                    If iSubID = 1 Then
                        myTextBoxBalans = txtIntangibleAssets
                        myTextBoxToelichting = txtIntangibleAssetsDisclosure
                    ElseIf iSubID = 2 Then
                        myTextBoxBalans = txtPropertyPlantEquipment
                        myTextBoxToelichting = txtPropertyPlantEquipmentDisclosure
                    ElseIf iSubID = 3 Then
                        myTextBoxBalans = txtFinancialAssets
                        myTextBoxToelichting = txtFinancialAssetsDisclosure
                    ElseIf iSubID = 4 Then

                    ElseIf iSubID = 5 Then
                        myTextBoxBalans = txtInventories
                        myTextBoxToelichting = txtInventoriesDisclosure
                    ElseIf iSubID = 6 Then
                        ' Two amount boxes share one disclosure here, so the helper's single-box
                        ' check cannot be used. The disclosure is written when either amount is
                        ' present and the text is not empty. It is cleared only when both amounts
                        ' are empty and clearing mode is on.
                        If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" Then
                            If sOmschrijving <> "" Then
                                txtConstructionContractsDisclosure.Text = sOmschrijving
                            End If
                        ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" Then
                            If bLeegmakenBijGeenBedrag Then
                                txtConstructionContractsDisclosure.Text = ""
                            End If
                        End If
                    ElseIf iSubID = 7 Then
                        myTextBoxBalans = txtReceivables
                        myTextBoxToelichting = txtReceivablesDisclosure
                    ElseIf iSubID = 8 Then
                        myTextBoxBalans = txtAccruedIncome
                        myTextBoxToelichting = txtAccruedIncomeDisclosure
                    ElseIf iSubID = 9 Then
                        myTextBoxBalans = txtSecurities
                        myTextBoxToelichting = txtSecuritiesDisclosure
                    ElseIf iSubID = 10 Then
                        myTextBoxBalans = txtCashAndCashEquivalents
                        myTextBoxToelichting = txtCashAndCashEquivalentsDisclosure
                    End If
                ElseIf iTBV = 9 And bImportBalansvelden Then 'Passiva
                    If iSubID = 1 Then
                        ' Every equity-related sub ID (1 to 10) adds its text to one combined
                        ' equity disclosure, but only when its own amount box has a value. For
                        ' example, texts for share capital and retained earnings with both amounts
                        ' filled give "capital-text retained-text".
                        If txtEquity.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 2 Then
                        If txtShareCapital.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 3 Then
                        If txtEquityBusinessNaturalPersons.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 4 Then
                        If txtSharePremium.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 5 Then
                        If txtRevaluationReserve.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 6 Then
                        If txtLegalReserves.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 7 Then
                        If txtStatutoryReserves.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 8 Then
                        If txtRetainedEarnings.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 9 Then
                        If txtResultForTheYear.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 10 Then
                        If txtReservesOther.Text <> "" Then
                            sEquityBalance = sEquityBalance & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 11 Then
                        myTextBoxBalans = txtProvisions
                        myTextBoxToelichting = txtProvisionsDisclosure
                    ElseIf iSubID = 12 Then
                        myTextBoxBalans = txtLiabilitiesNonCurrent
                        myTextBoxToelichting = txtLiabilitiesNonCurrentDisclosure
                    ElseIf iSubID = 13 Then
                        myTextBoxBalans = txtLiabilitiesCurrent
                        myTextBoxToelichting = txtLiabilitiesCurrentDisclosure
                    ElseIf iSubID = 14 Then
                        myTextBoxBalans = txtAccrualsCurrent
                        myTextBoxToelichting = txtAccrualsCurrentDisclosure
                    End If
                ElseIf iTBV = 10 And bImportWenvvelden Then 'WenV
                    If iSubID = 1 Then
                        ' Sub IDs 1, 2 and 4 feed the operating income text. Sub IDs 3 and 5 to 10
                        ' feed the operating expenses text, so the order of the branches does not
                        ' follow the numbers.
                        If txtNetRevenue.Text <> "" Then
                            sOperatingIncome = sOperatingIncome & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 2 Then
                        If txtChangesInventoriesFinishedGoodsWorkProgress.Text <> "" Then
                            sOperatingIncome = sOperatingIncome & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 4 Then
                        If txtOtherOperatingIncome.Text <> "" Then
                            sOperatingIncome = sOperatingIncome & " " & sOmschrijving
                        End If

                    ElseIf iSubID = 3 Then
                        If txtCostsRawMaterialsConsumables.Text <> "" Then
                            sOperatingExpenses = sOperatingExpenses & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 5 Then
                        If txtWagesSalaries.Text <> "" Then
                            sOperatingExpenses = sOperatingExpenses & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 6 Then
                        If txtSocialSecurityContributions.Text <> "" Then
                            sOperatingExpenses = sOperatingExpenses & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 7 Then
                        If txtPensionCosts.Text <> "" Then
                            sOperatingExpenses = sOperatingExpenses & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 8 Then
                        If txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then
                            sOperatingExpenses = sOperatingExpenses & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 9 Then
                        If txtImpairmentIntangibleAssetsTangibleAssets.Text <> "" Then
                            sOperatingExpenses = sOperatingExpenses & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 10 Then
                        If txtOperatingExpensesOther.Text <> "" Then
                            sOperatingExpenses = sOperatingExpenses & " " & sOmschrijving
                        End If

                    ElseIf iSubID = 11 Then
                        myTextBoxBalans = txtInterestIncomeRelatedIncome
                        myTextBoxToelichting = txtInterestIncomeRelatedIncomeDisclosure
                    ElseIf iSubID = 12 Then
                        ' Sub IDs 12 to 16 form one text. After the loop, that text is written to
                        ' both the before-tax and the ordinary-result disclosures.
                        If txtInterestExpensesRelatedExpenses.Text <> "" Then
                            sResultBeforeTax = sResultBeforeTax & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 13 Then
                        If txtIncomeReceivablesNonCurrentSecurities.Text <> "" Then
                            sResultBeforeTax = sResultBeforeTax & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 14 Then
                        If txtRevaluationFinancialAssetsSecurities.Text <> "" Then
                            sResultBeforeTax = sResultBeforeTax & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 15 Then
                        If txtShareInResultsParticipatingInterests.Text <> "" Then
                            sResultBeforeTax = sResultBeforeTax & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 16 Then
                        ' This sub ID is kept when either of the two result boxes has a value,
                        ' because the collected text goes to both of them.
                        If txtResultBeforeTaxOrdinaryActivities.Text <> "" Or txtResultOrdinaryActivities.Text <> "" Then
                            sResultBeforeTax = sResultBeforeTax & " " & sOmschrijving
                        End If

                    ElseIf iSubID = 17 Then
                        If txtIncomeTaxExpenseOrdinaryActivities.Text <> "" Then
                            sResultAfterTax = sResultAfterTax & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 18 Then
                        If txtResultAfterTaxOrdinaryActivities.Text <> "" Then
                            sResultAfterTax = sResultAfterTax & " " & sOmschrijving
                        End If

                    ElseIf iSubID = 19 Then
                        If txtExtraordinaryIncome.Text <> "" Then
                            sResultExtraordinaryItems = sResultExtraordinaryItems & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 20 Then
                        If txtExtraordinaryExpenses.Text <> "" Then
                            sResultExtraordinaryItems = sResultExtraordinaryItems & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 21 Then
                        If txtIncomeTaxExpenseExtraordinaryItems.Text <> "" Then
                            sResultExtraordinaryItems = sResultExtraordinaryItems & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 22 Then
                        If txtResultAfterTaxExtraordinaryItems.Text <> "" Then
                            sResultExtraordinaryItems = sResultExtraordinaryItems & " " & sOmschrijving
                        End If
                    ElseIf iSubID = 23 Then
                        myTextBoxBalans = txtNetResultAfterTax
                        myTextBoxToelichting = txtNetResultAfterTaxDisclosure
                        ' Sub ID 23 fills two pairs: the total result pair here, and the net
                        ' result pair through the common write below.
                        VullenOfLeegmakenToelichtingOfGrondslag(txtTotalResult, txtTotalResultDisclosure, sOmschrijving, bLeegmakenBijGeenBedrag)
                    End If
                End If

                ' Reached by every row. Only rows that set both boxes get written here; the
                ' accumulating and direct branches have already done their work.
                If myTextBoxBalans IsNot Nothing And myTextBoxToelichting IsNot Nothing Then
                    VullenOfLeegmakenToelichtingOfGrondslag(myTextBoxBalans, myTextBoxToelichting, sOmschrijving, bLeegmakenBijGeenBedrag)
                End If
            Loop
        Catch ex As Exception
            ' The reader is closed before the message is shown, so the connection is released even
            ' when a row fails partway through the import.
            myReader.Close()
            PMmisc.Information(ex.Message, Me)
            ' Returning here also skips the combined equity and result writes that follow the
            ' loop.
            Exit Sub
        End Try

        ' This point is reached only after a full read. Boxes
        ' already written in the loop keep their new text.
        myReader.Close()

        If bImportBalansvelden Then
            ' An equity text that is still empty leaves the equity disclosure unchanged, unless
            ' clearing mode is on and the equity amount is blank.
            VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityDisclosure, sEquityBalance.Trim, bLeegmakenBijGeenBedrag)
        End If

        If bImportWenvvelden Then
            VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomeDisclosure, sOperatingIncome.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesDisclosure, sOperatingExpenses.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtResultBeforeTaxOrdinaryActivities, txtResultBeforeTaxOrdinaryActivitiesDisclosure, sResultBeforeTax.Trim, bLeegmakenBijGeenBedrag)
            ' Uses the same combined text as the line above, so both result disclosures receive
            ' identical wording.
            VullenOfLeegmakenToelichtingOfGrondslag(txtResultOrdinaryActivities, txtResultOrdinaryActivitiesDisclosure, sResultBeforeTax.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtResultAfterTaxOrdinaryActivities, txtResultAfterTaxOrdinaryActivitiesDisclosure, sResultAfterTax.Trim, bLeegmakenBijGeenBedrag)
            VullenOfLeegmakenToelichtingOfGrondslag(txtResultAfterTaxExtraordinaryItems, txtResultAfterTaxExtraordinaryItemsDisclosure, sResultExtraordinaryItems.Trim, bLeegmakenBijGeenBedrag)

        End If

    End Sub

    ''' <summary>
    ''' Writes sTekst when the amount box has text and sTekst is not empty after trimming. It clears
    ''' the disclosure when the amount box is empty and bLeegmakenBijGeenBedrag is set. In every
    ''' other case the disclosure keeps its text. For example, amount "1200" with text "" leaves the
    ''' disclosure unchanged, even in clearing mode.
    ''' </summary>
    Private Sub VullenOfLeegmakenToelichtingOfGrondslag(myTextBoxBalansOfWenv As TextBox, myTextBoxToelichtingOfGrondslag As TextBox,
                                                        ByVal sTekst As String, bLeegmakenBijGeenBedrag As Boolean)
        ' A missing box on either side turns the call into a no-op.
        If myTextBoxBalansOfWenv IsNot Nothing And myTextBoxToelichtingOfGrondslag IsNot Nothing Then
            sTekst = sTekst.Trim

            If myTextBoxBalansOfWenv.Text <> "" And sTekst <> "" Then
                myTextBoxToelichtingOfGrondslag.Text = sTekst
            ElseIf (myTextBoxBalansOfWenv.Text = "" And bLeegmakenBijGeenBedrag) Then
                myTextBoxToelichtingOfGrondslag.Text = ""
            End If
        End If
    End Sub

    Private Sub ImportRecordToelichtingBalans()
        If iActieveRelatieID = 0 Then
            Exit Sub
        End If

        ' The same helper, called with True in ImportRecordOverigeGegevens, fills the profit
        ' appropriation box instead.
        txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_database, iActieveRelatieID, False)

        ' Participation rows are added only after the contingent liabilities text is set. Both
        ' steps depend on the same active relation.
        ImportDeelnemingen()

    End Sub

    ''' <summary>
    ''' Appends one specification row per participation of at least 20 percent that has a name. Rows
    ''' already in virtualPMdtToelichtingBalansMeervoudig are not removed, so each call adds new
    ''' rows with fresh GUIDs.
    ''' </summary>
    Private Sub ImportDeelnemingen()
        If iActieveRelatieID = 0 Then
            Exit Sub
        End If

        Dim sSql As String = PMfuncties.HaalSqlImportDeelnemingen(iActieveRelatieID)
        Dim dt As New DataTable
        _database.GetData(sSql, dt)
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' An empty filter returns every row of the table.
        For Each Row As DataRow In dt.Select("")
            Dim dParticipationPercentage As Double = 0.0

            Dim dtRow As DataRow
            Dim sDeelnemingNaam As String
            Dim sDeelnemingVestPlaats As String
            Dim sDeelnemingKvK As String
            Dim bTeCons As Boolean
            Dim sDeelnemingOverigVermogen As String
            Dim sDeelnemingResultaat As String
            Dim sIDMeervoudigWaarde As String

            Try
                ' A missing or non-numeric percentage leaves 0, which the next check then skips.
                dParticipationPercentage = Row.Item("Percentage")
            Catch ex As Exception

            End Try

            If dParticipationPercentage < 20.0 Then
                Continue For
            End If

            sDeelnemingNaam = ""
            sDeelnemingVestPlaats = ""
            sDeelnemingKvK = ""

            ' When the flag is set, the name, registration number and location are looked up
            ' through the daughter relation. Otherwise they come from the row's own text columns.
            ' A failed lookup leaves the values gathered so far, and an empty name drops the row.
            If Row.Item("chkDeelnemingRecord") Then
                Try
                    Dim iDochterRelatieID As Long = Row.Item("Dochter")
                    sDeelnemingNaam = _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iDochterRelatieID, "")
                    sDeelnemingKvK = _database.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & iDochterRelatieID, "")
                    ' The address type 1 row supplies the AdresID, and that AdresID then selects
                    ' the place. With no match, the default 0 gives the place lookup ID=0.
                    Dim iDochterAdresID As Integer = _database.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & iDochterRelatieID & " AND AdresTypeID=1", 0)
                    sDeelnemingVestPlaats = _database.GetValue("Plaats", "tblAdressen", "ID=" & iDochterAdresID, "")
                Catch ex As Exception

                End Try
            Else
                sDeelnemingNaam = Row.Item("txtDeelnemingNaam").ToString
                sDeelnemingVestPlaats = Row.Item("txtDeelnemingVestPlaats").ToString
            End If

            If sDeelnemingNaam = "" Then
                Continue For
            End If

            bTeCons = Row.Item("TeCons")
            sDeelnemingOverigVermogen = "0"
            sDeelnemingResultaat = "0"

            ' Balances are only looked up when a tordelix year and period are set. Otherwise
            ' equity and result stay "0".
            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                ' The result is looked up under iTBV 2 when TeCons is set and under iTBV 3
                ' otherwise.
                Dim iSubID As Integer = 0
                Try

                    iSubID = Row.Item("iSubID")

                    Dim iTBV As Integer = 2 'Actief
                    If bTeCons = False Then
                        iTBV = 3 'Passief
                    End If

                    ' A missing subcode returns the default "0", which skips both balance lookups
                    ' and leaves equity and result at "0".
                    Dim iSubcode0 As Integer = _database.GetValue("Subcode", "tblLeningenSubcode",
                                                             "iTBV=" & iTBV &
                                                             " AND SubID=" & iSubID, "0")

                    If iSubcode0 <> 0 Then
                        Dim sSubCodes As String = ""
                        ' The equity balance spans four consecutive subcodes, and the result uses
                        ' only the last one. For example, subcode 4100 gives "4100;4101;4102;4103"
                        ' for equity and "4103" for the result.
                        sSubCodes = iSubcode0.ToString & ";" &
                                    (iSubcode0 + 1).ToString & ";" &
                                    (iSubcode0 + 2).ToString & ";" &
                                    (iSubcode0 + 3).ToString

                        sDeelnemingOverigVermogen = HaalSaldoUitTordeLixSubcodes(sSubCodes)
                        ' An empty balance becomes "0", so the specification row never holds an
                        ' empty amount.
                        If sDeelnemingOverigVermogen = "" Then
                            sDeelnemingOverigVermogen = "0"
                        End If

                        sSubCodes = (iSubcode0 + 3).ToString
                        sDeelnemingResultaat = HaalSaldoUitTordeLixSubcodes(sSubCodes)
                        If sDeelnemingResultaat = "" Then
                            sDeelnemingResultaat = "0"
                        End If

                    End If


                Catch ex As Exception

                End Try

            End If

            dtRow = virtualPMdtToelichtingBalansMeervoudig.NewRow

            sIDMeervoudigWaarde = Guid.NewGuid.ToString

            dtRow.Item("GUID") = sIDMeervoudigWaarde
            ' Stores the button name without its first three characters,
            ' "ParticipatingInterestsDisclosureSpecification", which links the row to that
            ' specification.
            dtRow.Item("ID") = cmdParticipatingInterestsDisclosureSpecification.Name.Substring(3)
            dtRow.Item("EntityName") = sDeelnemingNaam
            dtRow.Item("EntityLocation") = sDeelnemingVestPlaats
            dtRow.Item("RegistrationChamberOfCommerce") = sDeelnemingKvK
            ' Stored as a fraction with two decimals. For example, 35 percent becomes "0.35".
            dtRow.Item("EntityInterestInShareCapital") = Format(dParticipationPercentage / 100.0, "0.00")
            dtRow.Item("EntityEquityLastFinancialStatements") = sDeelnemingOverigVermogen
            dtRow.Item("EntityResultsLastFinancialStatements") = sDeelnemingResultaat

            ' Only participations outside the consolidation get a reason. An empty stored reason
            ' is replaced by a fixed default sentence.
            If bTeCons = False Then
                Dim sReasonNonConsolidation As String = Row.Item("RedenNietConsolideren").ToString.Trim
                If sReasonNonConsolidation = "" Then
                    sReasonNonConsolidation = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"
                End If
                dtRow.Item("EntityReasonNonConsolidation") = sReasonNonConsolidation
            End If
            dtRow.Item("EntityLiabilityDisclosure") = Row.Item("VermeldingAansprakelijkheidsstelling").ToString.Trim
            dtRow.Item("EntityReasonDeviationNetAssetValue") = Row.Item("RedenAfwijkingVermogensmutatiemethode").ToString.Trim
            dtRow.Item("EntityDisclosureOther") = Row.Item("Toelichting").ToString.Trim

            ' These columns are set to empty strings rather than left unset in the new row.
            dtRow.Item("EntityAccumulatedLosses") = ""
            dtRow.Item("EntityInterestInVotingRights") = ""
            dtRow.Item("EntityDateLastFinancialStatements") = ""

            virtualPMdtToelichtingBalansMeervoudig.Rows.Add(dtRow)

        Next

    End Sub

#End Region
#Region "Import record Overige toelichtingen"
    Private Sub ImportRecordOverigeToelichtingen()
        'Importeerscherm toelichtingen

        If iActieveRelatieID = 0 Then
            Exit Sub
        End If

        ' Copied once so that every query in this method uses the same relation ID.
        Dim iRelatieID As Integer = iActieveRelatieID

        Dim iAantalMedewJaar1 As Integer = 0
        ' A failed lookup leaves 0, shown as "0.00".
        Try
            iAantalMedewJaar1 = _database.GetValue("AantalMedewJaar1", "tblPMReport",
                           "RelatieID=" & iRelatieID, 0)
        Catch ex As Exception

        End Try
        txtAverageNumberEmployees.Text = Format(iAantalMedewJaar1, "0.00").ToString

        ' Exactly one of the two legal-form blocks runs, because the second condition is the
        ' negation of this one. Private and public limited companies get directors and
        ' supervisors; every other form gets partners.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            Dim sSql = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 5, eContactPersonFunctieID.Commissaris)
            'Directeur-grootaandeelhouder (5) en commissaris (3)

            'Bestuurder
            Dim dt As New DataTable
            _database.GetData(sSql, dt)

            For Each Row As DataRow In dt.Select("")
                ' Infix and surname are joined and trimmed. A person with both empty is skipped,
                ' so no row is written without a name.
                Dim sAchternaam As String = (Row.Item("Tussenvoegsels") & " " & Row.Item("Achternaam")).ToString.Trim
                If sAchternaam = "" Then
                    Continue For
                End If
                Dim sVoorletters As String = Row.Item("Voorletters").ToString

                Dim dtRow As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                Dim sIDMeervoudigWaarde As String = Guid.NewGuid.ToString

                dtRow.Item("ID") = "DirectorsSupervisoryDirectorsSpecification"
                dtRow.Item("GUID") = sIDMeervoudigWaarde
                dtRow.Item("FirstName") = sVoorletters
                dtRow.Item("FamilyName") = sAchternaam

                ' Only a value that parses as a date is written, in the form "03-03-1970".
                ' Otherwise DateOfBirth stays unset.
                If IsDate(Row.Item("Geboortedatum")) Then
                    dtRow.Item("DateOfBirth") = Format(Row.Item("Geboortedatum"), "dd-MM-yyyy")
                End If

                ' Function 3 marks the person as supervisory. That flag keeps the person out of
                ' the director count below.
                If Row.Item("FunctieID") = 3 Then
                    'Commissaris
                    dtRow.Item("DirectorType") = "Commissaris (huidig)"
                    dtRow.Item("IsCommissaris") = True
                Else
                    dtRow.Item("DirectorType") = "Bestuurder (huidig)"
                End If

                virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(dtRow)

            Next

            ' The count excludes supervisory rows and rows marked as former. The result is shown
            ' with two decimals, so 2 becomes "2.00".
            Dim iAantalDirectors As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                     "DirectorsSupervisoryDirectorsSpecification",
                                                                     " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0")
            'Geen voormaligen meenemen

            txtNumberOfDirectorsInFTEs.Text = Format(iAantalDirectors, "0.00").ToString
        End If

        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            ' This query uses function "Geen", so the contact persons it returns are added as
            ' partner rows.
            Dim sSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 8, eContactPersonFunctieID.Geen)
            'Geen; Alle contactpersonen zonder functie zoals vennoot, beheerder, bestuurder
            'worden zowel bij toelichting balans als modellen (zie verw.model) vermeld!

            Dim dt2 As New DataTable
            _database.GetData(sSql, dt2)
            For Each Row As DataRow In dt2.Select("")
                Dim sAchternaam As String = (Row.Item("Tussenvoegsels") & " " & Row.Item("Achternaam")).ToString.Trim
                If sAchternaam = "" Then
                    Continue For
                End If

                Dim sVoorletters As String = Row.Item("Voorletters").ToString

                Dim dtRow As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                Dim sIDMeervoudigWaarde As String = Guid.NewGuid.ToString
                dtRow.Item("ID") = "PartnersSpecification"
                dtRow.Item("GUID") = sIDMeervoudigWaarde
                dtRow.Item("FirstName") = sVoorletters
                dtRow.Item("FamilyName") = sAchternaam

                If IsDate(Row.Item("Geboortedatum")) Then
                    dtRow.Item("DateOfBirth") = Format(Row.Item("Geboortedatum"), "dd-MM-yyyy")
                End If

                virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(dtRow)

            Next

            ' The partner count has no extra filter beyond the PartnersSpecification ID.
            Dim iAantalPartners As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                    "PartnersSpecification", "")
            txtNumberOfPartnersInFTEs.Text = Format(iAantalPartners, "0.00").ToString

            ' Runs only after the partner rows are added and counted.
            GelijkTrekkenVennotenToelichtingBalans()

        End If

    End Sub

    ''' <summary>
    ''' Fills the profit appropriation provisions, the results appropriation proposal and the
    ''' subsequent events texts. Each reader row overwrites the same boxes, so the last row read
    ''' wins.
    ''' </summary>
    Private Sub ImportRecordOverigeGegevens()
        'Importscherm Toelichtingen

        If iActieveRelatieID = 0 Then
            Exit Sub
        End If

        txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_database, iActieveRelatieID, True)
        'Statutaire bepalingen inzake de resultaatbestemming

        Dim sSql As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(iActieveRelatieID)
        Dim myReader As OdbcDataReader = _database.GetReader(sSql)

        Try
            Do While myReader.Read
                ' The appropriation proposal is taken from the record only for legal forms other
                ' than private and public limited companies. For those two forms the box keeps its
                ' text.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    txtResultsAppropriationProposal.Text = myReader.Item("OverigBestEenmanVof").ToString
                End If
                txtSubsequentEvents.Text = myReader.Item("OverigGebeurtNB").ToString
            Loop
        Catch ex As Exception
        End Try

        myReader.Close()
    End Sub

#End Region

#Region "Import TordeLix"

    ''' <summary>
    ''' Unlike the other imports, this has no relation guard and runs on every call. Every TextBox
    ''' directly inside each grid gets the balance for its own name without the first three
    ''' characters. For example, a box named "txtInventories" is filled with the value returned for
    ''' "Inventories".
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()

        Dim myGrid As Grid = Nothing

        ' Each of the 18 steps picks one grid: step 1 is the balance grid, step 2 the result grid,
        ' and steps 3 to 18 are popup grids.
        For iCnt = 1 To 18
            If iCnt = 1 Then
                myGrid = grdBalans 'Balans actief
            ElseIf iCnt = 2 Then
                myGrid = grdWenv
            ElseIf iCnt = 3 Then
                myGrid = grdPopupToelichtingBalansVasteBedrijfsmiddelen
            ElseIf iCnt = 4 Then
                myGrid = grdPopupToelichtingBalansParticipantenEnMaatschappijen
            ElseIf iCnt = 5 Then
                myGrid = grdPopupToelichtingBalansOverigeEffecten
            ElseIf iCnt = 6 Then
                myGrid = grdPopupToelichtingBalansHandelsvorderingen
            ElseIf iCnt = 7 Then
                myGrid = grdPopupToelichtingBalansAandelenkapitaal
            ElseIf iCnt = 8 Then
                myGrid = grdPopupToelichtingBalansOverigeVoorzieningen
            ElseIf iCnt = 9 Then
                myGrid = grdPopupToelichtingBalansHandelscrediteuren
            ElseIf iCnt = 10 Then
                myGrid = grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
            ElseIf iCnt = 11 Then
                myGrid = grdPopupToelichtingWenVKostenUitbesteedWerk
            ElseIf iCnt = 12 Then
                myGrid = grdPopupToelichtingWenVLonenEnSalarissen
            ElseIf iCnt = 13 Then
                myGrid = grdPopupToelichtingWenVAfschrijvingenIvaMva
            ElseIf iCnt = 14 Then
                myGrid = grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
            ElseIf iCnt = 15 Then
                myGrid = grdPopupToelichtingWenVOverigeBedrijfskosten
            ElseIf iCnt = 16 Then
                myGrid = grdPopupToelichtingWenVRentebaten
            ElseIf iCnt = 17 Then
                myGrid = grdPopupToelichtingWenVRentelasten
            ElseIf iCnt = 18 Then
                myGrid = grdPopupToelichtingWenVAandeelResultaatDeelnemingen
            End If


            ' Only the grid's direct children are visited, so a TextBox nested inside another
            ' panel is not filled. Children that are not text boxes are skipped.
            For Each uiChild As Object In myGrid.Children
                If TypeOf uiChild Is TextBox Then
                    Dim myTextBox As TextBox = uiChild
                    myTextBox.Text = HaalSaldoUitTordeLixElement(myTextBox.Name.Substring(3))
                End If
            Next
        Next

    End Sub

#End Region

End Class
End Namespace
