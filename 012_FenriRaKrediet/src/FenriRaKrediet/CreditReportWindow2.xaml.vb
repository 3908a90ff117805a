Imports System.Windows
Imports System.Windows.Controls

Imports System.Data.SqlClient
Imports System.Data.Odbc

Imports PMText
Imports PM.WPFcommon
Imports FenriRaKrediet.FenriRaCommon

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window


    ''' <summary>
    ''' This fills the balance and profit-and-loss disclosures from the stored records of the
    ''' relation. iTBV 8 is assets and iTBV 9 is liabilities, both gated by bImportBalansvelden.
    ''' iTBV 10 is the profit-and-loss account, gated by bImportWenvvelden. The same SubID means a
    ''' different item in each iTBV group.
    ''' </summary>
    Private Sub ImportRecordToelichtingenBalansWenv(ByVal bImportBalansvelden As Boolean, ByVal bImportWenvvelden As Boolean, Optional ByVal bLeegmakenBijGeenBedrag As Boolean = False)

        ' With no relation selected, nothing is imported and every field keeps its current
        ' content.
        If pub_iRelatieID = 0 Then
            Exit Sub
        Else

            Dim sSqlToelichtingen As String = PMfuncties.HaalSqlImportRecordToelichtingenBalansWenv(CType(pub_iRelatieID, Integer))
            Dim dataReaderToelichtingen As OdbcDataReader = _database.GetReader(sSqlToelichtingen)

            ' The accumulator strings are declared outside the loop, so they collect text across
            ' all rows.
            Dim myTextBoxBalansOfWenv As System.Windows.Controls.TextBox = Nothing
            Dim myTextBoxToelichtingOfGrondslag As System.Windows.Controls.TextBox = Nothing

            Dim sTekst As String = ""
            Dim sTekstDeelnemingen As String = ""
            Dim sTekstVermogen As String = ""
            Dim sTekstSchulden As String = ""
            Dim sTekstBedrijfsopbrengsten As String = ""
            Dim sTekstBedrijfskosten As String = ""
            Dim sTekstRest As String = ""
            Dim sTekstRestBuitengewoon As String = ""
            Dim sTekstRestNaBelasting As String = ""

            Try
                While dataReaderToelichtingen.Read()
                    myTextBoxBalansOfWenv = Nothing
                    myTextBoxToelichtingOfGrondslag = Nothing
                    sTekst = ""
                    ' A row whose iTBV or SubID cannot be converted throws. That ends the loop,
                    ' and the texts collected so far are still written below.
                    Dim iTBV As Integer = CType(dataReaderToelichtingen("iTBV"), Integer)
                    Dim iSubID As Integer = CType(dataReaderToelichtingen("SubID"), Integer)
                    sTekst = dataReaderToelichtingen("txtTekstvak").ToString.Trim
                    ' An empty stored text is skipped unless clearing was requested. With clearing
                    ' on, an empty row still goes through the mapping, so its disclosure can be
                    ' cleared when the matching amount box is empty.
                    If sTekst = "" And bLeegmakenBijGeenBedrag = False Then
                        'Geen actie als er niets in de database is opgeslagen en niemand wil leegmaken
                    Else
                        ' Assets SubID 4 has no branch, and SubID 12 does not exist. Rows with
                        ' those SubIDs are skipped.
                        If iTBV = 8 And bImportBalansvelden = True Then
                            'Actief
                            If iSubID = 1 Then
                                myTextBoxBalansOfWenv = txtIntangibleAssets
                                myTextBoxToelichtingOfGrondslag = txtIntangibleAssetsDisclosure
                            ElseIf iSubID = 2 Then
                                myTextBoxBalansOfWenv = txtPropertyPlantEquipment
                                myTextBoxToelichtingOfGrondslag = txtPropertyPlantEquipmentDisclosure
                            ElseIf iSubID = 3 Then
                                myTextBoxBalansOfWenv = txtFinancialAssets
                                myTextBoxToelichtingOfGrondslag = txtFinancialAssetsDisclosure
                            ElseIf iSubID = 4 Then
                                'Beleggingen; heeft eigen code
                            ElseIf iSubID = 5 Then
                                myTextBoxBalansOfWenv = txtInventories
                                myTextBoxToelichtingOfGrondslag = txtInventoriesDisclosure
                            ElseIf iSubID = 6 Then
                                'Contracten bouwcontracten
                                If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" Then
                                    If sTekst <> "" Then
                                        ' Construction contracts are handled here instead of
                                        ' through the common call, because either of two amount
                                        ' boxes is enough to write the text. Both boxes must be
                                        ' empty before the text is cleared, and only when clearing
                                        ' is requested.
                                        txtConstructionContractsDisclosure.Text = sTekst
                                    End If
                                ElseIf txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" Then
                                    If bLeegmakenBijGeenBedrag = True Then
                                        txtConstructionContractsDisclosure.Text = ""
                                    End If
                                End If
                            ElseIf iSubID = 7 Then
                                myTextBoxBalansOfWenv = txtReceivables
                                myTextBoxToelichtingOfGrondslag = txtReceivablesDisclosure
                            ElseIf iSubID = 8 Then
                                myTextBoxBalansOfWenv = txtAccruedIncome
                                myTextBoxToelichtingOfGrondslag = txtAccruedIncomeDisclosure
                            ElseIf iSubID = 9 Then
                                myTextBoxBalansOfWenv = txtSecurities
                                myTextBoxToelichtingOfGrondslag = txtSecuritiesDisclosure
                            ElseIf iSubID = 10 Then
                                myTextBoxBalansOfWenv = txtCashAndCashEquivalents
                                myTextBoxToelichtingOfGrondslag = txtCashAndCashEquivalentsDisclosure
                            ElseIf iSubID = 11 Then
                                'Beleggingen; wordt samengevoegd tot één toelichtingvenster bij investments; aanname
                                'Deelnemingen bedrijfsgenoten; heeft eigen code en venster; voegen toe in toelichting
                                'beleggingen; eerst de tekst van de deelnemingen verzamelen; wordt met de volgende SubID
                                'toegevoegd
                                If txtInvestmentsGroupCompanies.Text <> "" Then
                                    ' Texts are collected with a leading space and trimmed before
                                    ' they are written. For example, rows "A" and "B" give " A B",
                                    ' which is written as "A B". The parts appear in the order the
                                    ' reader returns the rows. A part is added only when its own
                                    ' amount box has text.
                                    sTekstDeelnemingen = sTekstDeelnemingen & " " & sTekst
                                End If
                            ElseIf iSubID = 13 Then
                                'Overige beleggingen; heeft eigen code en venster; voegen toe in toelichting
                                'beleggingen; eerst de tekst van de deelnemingen verzamelen; wordt met de volgende SubID
                                'toegevoegd
                                If txtInvestmentsOther.Text <> "" Then
                                    sTekstDeelnemingen = sTekstDeelnemingen & " " & sTekst
                                End If
                                'Er is geen SubID 12; dit werd niet nodig geacht
                            End If

                        ElseIf iTBV = 9 And bImportBalansvelden = True Then
                            'Passief
                            If iSubID = 1 Then
                                'Aandelenkapitaal eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtEquity.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 2 Then
                                'Geplaatst kapitaal eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtShareCapital.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 3 Then
                                'Kapitaal onderneming persoon eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtEquityBusinessNaturalPersons.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 4 Then
                                'Agioreserve eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtSharePremium.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 5 Then
                                'Herwaarderingsreserve eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtRevaluationReserve.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 6 Then
                                'Wettelijke reserve eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtLegalReserves.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 7 Then
                                'Statutaire reserve eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtStatutoryReserves.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 8 Then
                                'Overige reserve eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtRetainedEarnings.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 9 Then
                                'Onverdeeld resultaat eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtResultForTheYear.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 10 Then
                                'Overige reserves eigen code en eigen toelichtingvenster; verzamelen in string
                                'die wordt toegevoegd aan veld Toelichting - Vermogen
                                If txtReservesOther.Text <> "" Then
                                    sTekstVermogen = sTekstVermogen & " " & sTekst
                                End If
                            ElseIf iSubID = 11 Then
                                myTextBoxBalansOfWenv = txtProvisions
                                myTextBoxToelichtingOfGrondslag = txtProvisionsDisclosure
                            ElseIf iSubID = 12 Then
                                myTextBoxBalansOfWenv = txtLiabilitiesNoncurrent
                                myTextBoxToelichtingOfGrondslag = txtLiabilitiesNoncurrentDisclosure
                            ElseIf iSubID = 13 Then
                                'Kort; heeft eigen code en venster; voegen toe in toelichting
                                'Schulden aan banken e.d.; wordt samengevoegd tot één toelichtingvenster bij
                                'Schulden (tot 1 jaar); aanname; eerst de tekst verzamelen; wordt met de volgende SubID
                                'toegevoegd
                                If txtLiabilitiesCurrent.Text <> "" Then
                                    sTekstSchulden = sTekstSchulden & " " & sTekst
                                End If
                            ElseIf iSubID = 14 Then
                                'Overige schulden; heeft eigen code en venster; voegen toe in toelichting
                                'Schulden (tot 1 jaar); eerst de tekst verzamelen; wordt met de volgende SubID
                                'toegevoegd
                                If txtAccrualsCurrent.Text <> "" Then
                                    sTekstSchulden = sTekstSchulden & " " & sTekst
                                End If
                            ElseIf iSubID = 81 Then
                                'Zit niet op het Wenv; alleen Bilanzen Base
                                'Resultaat onverdeeld, alleen voor VOF en maatschap; heeft geen eigen code en geen eigen
                                'toelichtingvenster; voegen toe in toelichting Balansverdeelstaat bij VOF en Maatschap
                                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                                    ' SubID 81 is used only for legal forms other than "Besloten
                                    ' vennootschap" and "Naamloze vennootschap". Its text goes
                                    ' into the results appropriation proposal, gated by the equity
                                    ' amount.
                                    myTextBoxBalansOfWenv = txtEquity
                                    myTextBoxToelichtingOfGrondslag = txtResultsAppropriationProposal
                                End If
                            ElseIf iSubID = 69 Then
                                'Belang derden; heeft eigen code en eigen toelichtingvenster
                                myTextBoxBalansOfWenv = txtNoncontrollingInterest
                                myTextBoxToelichtingOfGrondslag = txtNoncontrollingInterestDisclosure
                            ElseIf iSubID = 70 Then
                                'Groepsvermogen; heeft eigen code en eigen toelichtingvenster
                                myTextBoxBalansOfWenv = txtEquityGroup
                                myTextBoxToelichtingOfGrondslag = txtEquityGroupDisclosure
                            End If
                        ElseIf iTBV = 10 And bImportWenvvelden = True Then
                            'Wenv
                            'Bedrijfsopbrengsten/Bedrijfskosten
                            If iSubID = 1 Then
                                'Netto-omzetten; heeft eigen code en venster; voegen toe in toelichting
                                'Bedrijfsopbrengsten; eerst de tekst verzamelen; wordt met de volgende SubID
                                'toegevoegd
                                If txtNetRevenue.Text <> "" Then
                                    sTekstBedrijfsopbrengsten = sTekstBedrijfsopbrengsten & " " & sTekst
                                End If
                            ElseIf iSubID = 2 Then
                                'Mutatie voorraden gereed product & onderhanden werk; heeft eigen code en venster; voegen
                                'toe in toelichting Bedrijfsopbrengsten; eerst de tekst verzamelen; wordt met de
                                'volgende SubID toegevoegd
                                If txtChangesInventoriesWorkInProgress.Text <> "" Then
                                    sTekstBedrijfsopbrengsten = sTekstBedrijfsopbrengsten & " " & sTekst
                                End If
                            ElseIf iSubID = 4 Then
                                'Overige bedrijfsopbrengsten; heeft eigen code en venster; voegen toe in toelichting
                                'Bedrijfsopbrengsten; eerst de tekst verzamelen; wordt met de volgende SubID
                                'toegevoegd
                                If txtOperatingIncomeOther.Text <> "" Then
                                    sTekstBedrijfsopbrengsten = sTekstBedrijfsopbrengsten & " " & sTekst
                                End If
                            ElseIf iSubID = 3 Then
                                'Kosten grond- en hulpstoffen en van besteed werk; heeft eigen code en venster; voegen
                                'toe in toelichting Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtCostsRawMaterialsConsumables.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                            ElseIf iSubID = 5 Then
                                'Lonen en salarissen; heeft eigen code en venster; voegen toe in toelichting
                                'Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtWagesSalaries.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                            ElseIf iSubID = 6 Then
                                'Sociale lasten; heeft eigen code en venster; voegen toe in toelichting
                                'Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtSocialSecurityContributions.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                            ElseIf iSubID = 7 Then
                                'Pensioenlasten; heeft eigen code en venster; voegen toe in toelichting
                                'Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtPensionCosts.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                            ElseIf iSubID = 8 Then
                                'Afschrijvingen immateriële en materiële vaste tallano; heeft eigen code en venster; 
                                'voegen toe in toelichting Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                            ElseIf iSubID = 9 Then
                                'Mutatie voorz. immateriële & materiële vaste tallano; heeft eigen code en venster; 
                                'voegen toe in toelichting Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtChangesInValueIntangibleTangibleAssets.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                            ElseIf iSubID = 10 Then
                                'Overige bedrijfskosten; heeft eigen code en venster; voegen toe in toelichting
                                'Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtOperatingExpensesOther.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                            ElseIf iSubID = 65 Then
                                'Personeelsbeloningen in geld en andere vorm; heeft eigen code en venster; voegen toe 
                                'in toelichting Bedrijfskosten; eerst de tekst verzamelen; wordt met de volgende 
                                'SubID toegevoegd
                                If txtEmployeeBenefitsExpenses.Text <> "" Then
                                    sTekstBedrijfskosten = sTekstBedrijfskosten & " " & sTekst
                                End If
                                'Financiele baten en -lasten
                            ElseIf iSubID = 11 Then
                                'Rentebaten & opbrengsten vergelijkbare opbrengsten; heeft eigen code en eigen toelichtingvenster
                                myTextBoxBalansOfWenv = txtInterestIncomeRelatedIncome
                                myTextBoxToelichtingOfGrondslag = txtInterestIncomeRelatedIncomeDisclosure
                            ElseIf iSubID = 12 Then
                                'Rentelasten & vergelijkbare kosten; heeft eigen code en eigen toelichtingvenster
                                myTextBoxBalansOfWenv = txtInterestExpensesRelatedExpenses
                                myTextBoxToelichtingOfGrondslag = txtInterestExpensesRelatedExpensesDisclosure
                            ElseIf iSubID = 13 Then
                                'Opbr. vl. tallano en opbr. uitgeleende gelden etc.; heeft eigen code en venster; voegen toe in toelichting
                                'Financiele baten en lasten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                                If txtIncomeReceivablesNoncurrentSecurities.Text <> "" Then
                                    sTekstRest = sTekstRest & " " & sTekst
                                End If
                                'Waardeveranderingen van vlottende tallano; heeft eigen code en venster; voegen toe in toelichting
                                'Financiele baten en lasten; eerst de tekst verzamelen; wordt met de volgende
                                'SubID toegevoegd
                            ElseIf iSubID = 14 Then
                                If txtChangesValueReceivablesNoncurrentSecurities.Text <> "" Then
                                    sTekstRest = sTekstRest & " " & sTekst
                                End If
                                'Resultaat voor belasting en Resultaat uit gewone activiteiten
                            ElseIf iSubID = 16 Then
                                ' SubID 16 is added when either the result before tax or the
                                ' result from ordinary activities has text.
                                If txtResultBeforeTaxOrdinaryActivities.Text <> "" Or txtResultOrdinaryActivities.Text <> "" Then
                                    sTekstRest = sTekstRest & " " & sTekst
                                End If
                            ElseIf iSubID = 66 Then
                                ' SubID 66 is added to the financial text when any of these five
                                ' financial amounts has text.
                                If txtInterestIncomeRelatedIncome.Text <> "" Or txtInterestExpensesRelatedExpenses.Text <> "" Or
                                   txtIncomeReceivablesNoncurrentSecurities.Text <> "" Or txtChangesValueReceivablesNoncurrentSecurities.Text <> "" Or
                                   txtForeignCurrencyExchangeDifferences.Text <> "" Then
                                    sTekstRest = sTekstRest & " " & sTekst
                                End If
                            ElseIf iSubID = 69 Then
                                If txtForeignCurrencyExchangeDifferences.Text <> "" Then
                                    sTekstRest = sTekstRest & " " & sTekst
                                End If
                                'Resultaat na belasting uit gewone activiteiten
                                'Aandeel in samenwerking vennootschappen e.d.; heeft eigen code en venster; voegen toe in toelichting
                                '"Resultaat uit gewone activiteiten na belastingen"; eerst de tekst verzamelen; wordt met de volgende
                            ElseIf iSubID = 15 Then
                                ' SubIDs 15 and 67 are both gated by the share in results of
                                ' participating interests. When both are present, both texts are
                                ' added.
                                If txtShareInResultsParticipatingInterests.Text <> "" Then
                                    sTekstRestNaBelasting = sTekstRestNaBelasting & " " & sTekst
                                End If
                                'SubID toegevoegd
                            ElseIf iSubID = 17 Then
                                If txtIncomeTaxExpenseOrdinaryActivities.Text <> "" Then
                                    sTekstRestNaBelasting = sTekstRestNaBelasting & " " & sTekst
                                End If
                            ElseIf iSubID = 18 Then
                                If txtResultAfterTaxOrdinaryActivities.Text <> "" Then
                                    sTekstRestNaBelasting = sTekstRestNaBelasting & " " & sTekst
                                End If
                            ElseIf iSubID = 67 Then
                                If txtShareInResultsParticipatingInterests.Text <> "" Then
                                    sTekstRestNaBelasting = sTekstRestNaBelasting & " " & sTekst
                                End If
                                'Buitengewone baten; heeft eigen code en venster; voegen toe in toelichting
                                '"Resultaat uit gewone activiteiten na belastingen"; eerst de tekst verzamelen; wordt met de volgende
                                '"Buitengewone lasten; heeft eigen code en venster; voegen toe in toelichting
                                '"Resultaat uit gewone activiteiten na belastingen"; eerst de tekst verzamelen; wordt met de volgende
                                '"Saldo buitengewone baten en lasten na belasting; heeft eigen code en venster; voegen toe in toelichting
                                '"Resultaat uit gewone activiteiten na belastingen"; eerst de tekst verzamelen; wordt met de volgende
                                '"Resultaat na belastingen uit gewone activiteiten en
                                'saldo buitengewone baten en lasten; heeft eigen code en venster
                                'Netto resultaat volgens de winst- en verliesrekening; heeft eigen code en eigen toelichtingvenster
                            ElseIf iSubID = 19 Then
                                If txtExtraordinaryIncome.Text <> "" Then
                                    sTekstRestBuitengewoon = sTekstRestBuitengewoon & " " & sTekst
                                End If
                            ElseIf iSubID = 20 Then
                                If txtExtraordinaryExpenses.Text <> "" Then
                                    sTekstRestBuitengewoon = sTekstRestBuitengewoon & " " & sTekst
                                End If
                            ElseIf iSubID = 21 Then
                                If txtIncomeTaxExpenseExtraordinaryItems.Text <> "" Then
                                    sTekstRestBuitengewoon = sTekstRestBuitengewoon & " " & sTekst
                                End If
                            ElseIf iSubID = 22 Then
                                If txtResultAfterTaxExtraordinaryItems.Text <> "" Then
                                    sTekstRestBuitengewoon = sTekstRestBuitengewoon & " " & sTekst
                                End If
                            ElseIf iSubID = 68 Then
                                'Resultaat toekomend aan derden; heeft eigen code en eigen toelichtingvenster
                                myTextBoxBalansOfWenv = txtResultAttributableNoncontrollingInterest
                                myTextBoxToelichtingOfGrondslag = txtResultAttributableNoncontrollingInterestDisclosure
                            ElseIf iSubID = 23 Then
                                'Netto-resultaat volgens de winst- en verliesrekening; heeft eigen code en eigen toelichtingvenster
                                myTextBoxBalansOfWenv = txtNetResultAfterTax
                                myTextBoxToelichtingOfGrondslag = txtNetResultAfterTaxDisclosure
                                ' SubID 23 fills two disclosures. The total result is filled here,
                                ' and the net result after tax is filled through the common call
                                ' below.
                                VullenOfLeegmakenToelichtingOfGrondslag(txtTotalResult, txtTotalResultDisclosure, sTekst, bLeegmakenBijGeenBedrag)
                            End If
                        End If


                        ' Only rows with a direct one-to-one mapping reach this call. Rows that
                        ' append to a collected text leave both targets Nothing. Those texts are
                        ' written once, after the loop ends.
                        If Not myTextBoxBalansOfWenv Is Nothing And
                       Not myTextBoxToelichtingOfGrondslag Is Nothing Then
                            VullenOfLeegmakenToelichtingOfGrondslag(myTextBoxBalansOfWenv, myTextBoxToelichtingOfGrondslag, sTekst, bLeegmakenBijGeenBedrag)

                        End If

                    End If
                End While
            Catch ex As Exception
            End Try


            ' The reader is closed before the collected texts are written. Those writes only touch
            ' the text boxes.
            dataReaderToelichtingen.Close()

            'Voeg de tekst toe aan de bestemmingsveldjes
            If bImportBalansvelden = True Then
                ' These collected fields are always passed through the fill-or-clear rule, even
                ' when no row contributed. So with clearing on and an empty amount box, the
                ' disclosure is cleared here.
                VullenOfLeegmakenToelichtingOfGrondslag(txtInvestmentsGroupCompanies, txtParticipatingInterestsDisclosure, sTekstDeelnemingen.Trim, bLeegmakenBijGeenBedrag)
                VullenOfLeegmakenToelichtingOfGrondslag(txtEquity, txtEquityDisclosure, sTekstVermogen.Trim, bLeegmakenBijGeenBedrag)
                VullenOfLeegmakenToelichtingOfGrondslag(txtLiabilitiesCurrent, txtLiabilitiesCurrentDisclosure, sTekstSchulden.Trim, bLeegmakenBijGeenBedrag)
            End If
            If bImportWenvvelden = True Then
                VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingIncome, txtOperatingIncomeDisclosure, sTekstBedrijfsopbrengsten.Trim, bLeegmakenBijGeenBedrag)
                VullenOfLeegmakenToelichtingOfGrondslag(txtOperatingExpenses, txtOperatingExpensesDisclosure, sTekstBedrijfskosten.Trim, bLeegmakenBijGeenBedrag)
                ' The same collected text fills two disclosures, result before tax and result from
                ' ordinary activities. Each one is still gated by its own amount box in
                ' VullenOfLeegmakenToelichtingOfGrondslag.
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultBeforeTaxOrdinaryActivities, txtResultBeforeTaxOrdinaryActivitiesDisclosure, sTekstRest.Trim, bLeegmakenBijGeenBedrag)
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultOrdinaryActivities, txtResultOrdinaryActivitiesDisclosure, sTekstRest.Trim, bLeegmakenBijGeenBedrag)
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultAfterTaxOrdinaryActivities, txtResultAfterTaxOrdinaryActivitiesDisclosure, sTekstRestNaBelasting.Trim, bLeegmakenBijGeenBedrag)
                VullenOfLeegmakenToelichtingOfGrondslag(txtResultAfterTaxExtraordinaryItems, txtResultAfterTaxExtraordinaryItemsDisclosure, sTekstRestBuitengewoon.Trim, bLeegmakenBijGeenBedrag)
            End If

        End If

    End Sub
    ''' <summary>
    ''' This is the single rule for every disclosure field. If the amount box has text and sTekst is
    ''' not empty, the disclosure is overwritten. If the amount box is empty and
    ''' bLeegmakenBijGeenBedrag is True, the disclosure is cleared. An amount with no text leaves
    ''' the disclosure unchanged. If either box is Nothing, nothing happens.
    ''' </summary>
    Private Sub VullenOfLeegmakenToelichtingOfGrondslag(ByVal myTextBoxBalansOfWenv As System.Windows.Controls.TextBox,
                                   ByVal myTextBoxToelichtingOfGrondslag As System.Windows.Controls.TextBox, ByVal sTekst As String, ByVal bLeegmakenBijGeenBedrag As Boolean)

        If Not myTextBoxBalansOfWenv Is Nothing And
           Not myTextBoxToelichtingOfGrondslag Is Nothing Then
            sTekst = sTekst.Trim
            If myTextBoxBalansOfWenv.Text <> "" And sTekst <> "" Then
                myTextBoxToelichtingOfGrondslag.Text = sTekst
            ElseIf myTextBoxBalansOfWenv.Text = "" And bLeegmakenBijGeenBedrag = True Then
                myTextBoxToelichtingOfGrondslag.Text = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' These general notes overwrite a field only with non-empty text. Empty records never clear a
    ''' field here.
    ''' </summary>
    Private Sub ImportRecordToelichtingenAlgemeen()
        If pub_iRelatieID = 0 Then
            Exit Sub
        Else
            Dim bGoingConcern As Boolean = False

            Try
                ' If the lookup throws, bGoingConcern stays False, and the going-concern fields
                ' (SubIDs 1 to 4) are left as they are.
                bGoingConcern = _database.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & pub_iRelatieID, False)
            Catch ex As Exception
            End Try

            Dim sSqlToelichtingen As String = PMfuncties.HaalSqlImportRecordToelichtingenAlgemeen(CType(pub_iRelatieID, Integer))
            Dim dataReaderToelichtingen As OdbcDataReader = _database.GetReader(sSqlToelichtingen)
            Dim sTekst As String = ""

            Try
                While dataReaderToelichtingen.Read()
                    sTekst = dataReaderToelichtingen("txtTekstvak").ToString.Trim
                    If sTekst <> "" Then
                        Dim iSubID As Integer = CType(dataReaderToelichtingen("SubID"), Integer)
                        ' Going-concern texts are applied only when the continuity-uncertainty box
                        ' is checked for this relation.
                        If bGoingConcern = True Then
                            If iSubID = 1 Then
                                'Toelichting over going concern
                                txtGoingConcernDisclosure.Text = sTekst
                            ElseIf iSubID = 2 Then
                                'Going concern onzekerheden
                                txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern.Text = sTekst
                            ElseIf iSubID = 3 Then
                                'Going concern status: geen
                                txtGoingConcernExplanationWhyEntiyNotRegardedGoingConcern.Text = sTekst
                            ElseIf iSubID = 4 Then
                                'Going concern gevolg: Eigen vermogen omzetten
                                txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults.Text = sTekst
                            End If
                        End If
                        ' These SubIDs are applied whatever the going-concern setting is. They do
                        ' not overlap with SubIDs 1 to 4.
                        If iSubID = 5 Then
                            'Algemene toelichtingen geen afwijkingen
                            txtDeviationsRegulationsBasedTrueAndFairViewDisclosure.Text = sTekst
                        ElseIf iSubID = 11 Then
                            'Aktiviteiten staakt
                            txtDiscontinuedOperationsDisclosure.Text = sTekst
                        ElseIf iSubID = 12 Then
                            'Fusies en overnames
                            txtMergersAcquisitionsDisclosure.Text = sTekst
                        ElseIf iSubID = 17 Then
                            'Personeelsbeleg.verpl.
                            txtAverageNumberEmployeesDisclosure.Text = sTekst
                        ElseIf iSubID = 20 Then
                            'Bezoldiging DB en RvC
                            txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Text = sTekst
                        ElseIf iSubID = 21 Then
                            'Gewaarborgde belangen
                            txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Text = sTekst
                        ElseIf iSubID = 26 Then
                            txtSubsequentEvents.Text = sTekst
                        End If
                    End If
                End While
            Catch ex As Exception
            End Try

            dataReaderToelichtingen.Close()

        End If

    End Sub
    Private Sub ImportRecordToelichtingBalans()
        If pub_iRelatieID = 0 Then
            Exit Sub
        Else
            ' The contingent liabilities disclosure is replaced on every call. The participating
            ' interests are then appended.
            txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_database, CType(pub_iRelatieID, Integer), False)
            'Contingent liabilities: er kan uit het Nibov én uit de notules tekst komen
            ImportDeelnemingen()
        End If
    End Sub

    ''' <summary>
    ''' This adds one row to virtualPMdtToelichtingBalansMeervoudig for each participating interest
    ''' of at least 20% that has a name. Existing rows are not removed here, so each call appends
    ''' again.
    ''' </summary>
    Private Sub ImportDeelnemingen()

        'Beheert het meervoudige venster
        If pub_iRelatieID = 0 Then
            Exit Sub
        Else

            Dim sSql As String = ""


            sSql = PMfuncties.HaalSqlImportDeelnemingen(CType(pub_iRelatieID, Integer))
            Dim dtDeelnemingen As New DataTable
            _database.GetData(sSql, dtDeelnemingen)
            ' With no participating interests stored, no rows are added.
            If dtDeelnemingen.Rows.Count = 0 Then
                Exit Sub
            Else
                'We gaan alle deelnemingen uitlezen inclusief het record waarvan in de omgeving is ingevuld:
                'nodig om direct na het importeren te kunnen zien hoeveel deelnemingen er worden geimporteerd;
                'dat is geprogrammeerd
                Dim dataRows() As DataRow = dtDeelnemingen.Select("")
                ' Select("") returns all rows, so every interest is checked against the percentage
                ' and name rules.
                For count As Integer = 0 To dataRows.Length - 1
                    Dim dataRowLezen As DataRow = dataRows(count)

                    Dim dPercentage As Double = 0
                    Try
                        ' A value that cannot be converted, such as an empty database field,
                        ' leaves dPercentage at 0.
                        dPercentage = CType(dataRowLezen("Percentage"), Double)
                    Catch ex As Exception
                        'Als het percentage niet is ingevuld, maken we er 0 van
                        'Percentage <20 wordt verwijderd, ook als dit wordt aangevinkt
                    End Try
                    ' The boundary is inclusive. Exactly 20 is imported and 19.99 is skipped. A
                    ' percentage that could not be read counts as 0, so that row is skipped.
                    If Not dPercentage < 20 Then
                        Dim sEntityName As String = ""
                        Dim sEntityLocation As String = ""
                        Dim sRegistrationChamberOfCommerce As String = ""
                        ' When the interest is linked to another relation, its name, Chamber of
                        ' Commerce number and place are looked up through Dochter. The place comes
                        ' from address type 1. If a lookup throws, the values already found are
                        ' kept and the rest stay empty.
                        If CType(dataRowLezen("chkDeelnemingRecord"), Boolean) = True Then
                            'Een record ophalen uit de database
                            Try
                                Dim iDochterDeelneming As Long = CType(dataRowLezen("Dochter"), Long)
                                sEntityName = _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iDochterDeelneming, "")
                                sRegistrationChamberOfCommerce = _database.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & iDochterDeelneming, "")
                                Dim iAdresID As Integer = _database.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & iDochterDeelneming & " AND AdresTypeID=1", 0)
                                sEntityLocation = _database.GetValue("Plaats", "tblAdressen", "ID=" & iAdresID, "")
                            Catch ex As Exception
                                'ga maar door
                            End Try
                        Else
                            'Gedeclareerde gegevens in de omgeving
                            sEntityName = dataRowLezen("txtDeelnemingNaam").ToString
                            sEntityLocation = dataRowLezen("txtDeelnemingVestPlaats").ToString
                            sRegistrationChamberOfCommerce = dataRowLezen("KvkNummer").ToString
                        End If
                        'Nu we op deze manier de gegevens bepaald hebben, bepalen we
                        'vanuit deelnemingen of we de gegevens mogen importeren; mag alleen als de naam is ingevuld,
                        'anders vervuilen we de database
                        If sEntityName <> "" Then
                            ' Only named entities get this far. An empty name means no row is
                            ' added at all.
                            Dim bTeConsolideren As Boolean = CType(dataRowLezen("TeCons"), Boolean)
                            Dim sEntityEquity As String = "0"
                            Dim sEntityResults As String = "0"
                            'Alleen saldi ophalen als jaar en periode van TordeLix bekend zijn
                            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                                ' Balances are only looked up when both the TordeLix year and
                                ' period are set. Otherwise equity and results stay "0".
                                Dim iSubID As Integer = 0
                                Try
                                    iSubID = CType(dataRowLezen("iSubID"), Integer)
                                    ' The start subcode is looked up under node 2 for interests to
                                    ' be consolidated and node 3 for the others. The same iSubID
                                    ' can therefore give different subcodes.
                                    Dim iBTVnode As Integer = 2 'Tallano
                                    If bTeConsolideren = False Then iBTVnode = 3 'Passief
                                    Dim iSubcodeStartDeelneming As Integer = _database.GetValue("Subcode", "tblLeningenSubcode",
                                                                               "iTBV=" & iBTVnode & " AND SubID=" & iSubID, "0")

                                    ' A start subcode of 0 means none was found, and the balances
                                    ' stay "0".
                                    If iSubcodeStartDeelneming <> 0 Then
                                        'Er is een subcode altijd het start_veld, plus 1 = Aandelenkapitaal, plus 2 = EV plus 3 = Winst
                                        Dim sSubcodes As String = ""
                                        ' The participating interest uses four consecutive
                                        ' subcodes, counted from the start subcode. Start plus 1
                                        ' is share capital, plus 2 is equity and plus 3 is profit.
                                        ' For example, start 4100 gives "4100;4101;4102;4103" for
                                        ' equity, and "4103" alone for results.
                                        sSubcodes = iSubcodeStartDeelneming.ToString & ";" & (iSubcodeStartDeelneming + 1).ToString & ";" &
                                                    (iSubcodeStartDeelneming + 2).ToString & ";" & (iSubcodeStartDeelneming + 3).ToString
                                        sEntityEquity = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                                        ' An empty balance result is stored as "0", so the row
                                        ' never holds an empty amount.
                                        If sEntityEquity = "" Then sEntityEquity = "0"
                                        sSubcodes = (iSubcodeStartDeelneming + 3).ToString
                                        sEntityResults = HaalSaldoUitTordeLixSubcodes(sSubcodes)
                                        If sEntityResults = "" Then sEntityResults = "0"
                                    End If
                                Catch ex As Exception
                                    'Geen subcode gevonden: geen saldi vullen
                                End Try
                            End If

                            'ok we mogen inserten
                            Dim newRow As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
                            ' Each imported row gets a new GUID, so importing the same interest
                            ' twice gives two separate rows.
                            Dim sPMdtGUID = Guid.NewGuid().ToString()
                            newRow("GUID") = sPMdtGUID
                            newRow("IsVorigePeriode") = False
                            ' The ID is the button name without its first three characters, so
                            ' "cmdParticipatingInterestsSpecification" gives
                            ' "ParticipatingInterestsSpecification". Renaming the button changes
                            ' the ID stored with every row.
                            newRow("ID") = cmdParticipatingInterestsSpecification.Name.Substring(3)
                            newRow("EntityName") = sEntityName
                            newRow("EntityLocation") = sEntityLocation
                            newRow("RegistrationChamberOfCommerce") = sRegistrationChamberOfCommerce
                            ' The percentage is stored as a fraction with two decimals. For
                            ' example, 35 gives 0.35, 33.333 gives 0.33 and 100 gives 1.00. Format
                            ' uses the current culture's decimal separator.
                            newRow("EntityInterestInShareCapital") = Format(dPercentage / 100, "0.00")
                            newRow("EntityEquityLastFinancialStatements") = sEntityEquity
                            newRow("EntityResultsLastFinancialStatements") = sEntityResults
                            ' The non-consolidation reason is set only for interests that are not
                            ' consolidated. Consolidated rows leave that column unset.
                            If bTeConsolideren = False Then
                                'script voor reden niet-consolideren
                                Dim sReasonForNonConsolidation As String = ""
                                sReasonForNonConsolidation = dataRowLezen("RedenNietConsolideren").ToString.Trim
                                If sReasonForNonConsolidation = "" Then
                                    ' This standard sentence is used when no reason is stored for
                                    ' the interest.
                                    sReasonForNonConsolidation = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"
                                End If
                                newRow("EntityReasonNonConsolidation") = sReasonForNonConsolidation
                            End If
                            newRow("EntityLiabilityDisclosure") = dataRowLezen("VermeldingAansprakelijkheidsstelling").ToString.Trim
                            newRow("EntityReasonDeviationNetAssetValue") = dataRowLezen("RedenAfwijkingVermogensmutatiemethode").ToString.Trim
                            ' The source gives no value for these columns, so they are set to
                            ' empty text or DBNull.
                            newRow("EntityAccumulatedLosses") = ""
                            newRow("EntityInterestInVotingRights") = ""
                            newRow("EntityDateLastFinancialStatements") = DBNull.Value

                            virtualPMdtToelichtingBalansMeervoudig.Rows.Add(newRow)

                        End If
                    End If
                Next
            End If

        End If

    End Sub


End Class
End Namespace
