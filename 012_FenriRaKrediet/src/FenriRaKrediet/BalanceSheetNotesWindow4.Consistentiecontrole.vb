Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

#Region "Class specifieke CheckData functies"
    ''' <summary>
    ''' Runs the checks for one section and reports each finding through VulTekstCheckData. bResult
    ''' is never changed, so the return value is always True. Callers must read the reported
    ''' messages, not the result. Every check runs on its own, so one call can report several
    ''' findings.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean
        ' Kept only as the return value. Every outcome of the checks below travels through
        ' VulTekstCheckData instead, and each call passes the built message together with the
        ' unchanged sOnderdeel argument.
        Dim bResult As Boolean = True
        ' Period prefix for the balance-loop messages, either "Huidige periode - " or "Vorige
        ' periode - ". Only the balance section assigns and reads it, so messages from the other
        ' sections carry no period prefix.
        Dim sPeriode As String = ""
        ' Reused for each finding. Every check assigns it right before its VulTekstCheckData call,
        ' so no text from an earlier message can leak into a later one.
        Dim sErrormsg As String = ""

        ' Upper bound of the period loop in the balance section: 1 checks only the current period,
        ' 2 also checks the previous one.
        Dim bSterktPositief As Byte = 1 'huidige periode
        ' Evaluated once before the Select, so bVorigePeriodeOpnemen affects only the balance
        ' loop. With the flag True the loop runs for i = 1 and i = 2, and every balance-loop
        ' message can then appear twice, once per period prefix.
        If bVorigePeriodeOpnemen = True Then bSterktPositief = 2 'vorige periode controleren

        ' sOnderdeel is compared against the section fields sAlgemeen, sBalans, sWenv,
        ' sToelichtingBalans, sToelichtingWenv and sOverigeToelichtingen. A value that matches
        ' none of them runs no check and reports nothing. Select Case stops at the first matching
        ' Case, so if two of those fields held the same text, only the earlier section would run.
        Select Case sOnderdeel
            ' General section. Each mandatory field is tested separately, and the checks do not
            ' stop at the first gap, so a blank record yields one message per empty field.
            Case sAlgemeen
                ' Assumes the general table holds at least one row. With no rows, Rows(0) throws
                ' instead of reporting missing fields.
                Dim dr As DataRow = virtualPMdtAlgemeen.Rows(0)

                'Checks algemene data
                If (dr("Namebusiness").ToString) = "" Then
                    ' ToString on a DBNull cell gives an empty string, so a null value and a blank
                    ' value both count as missing. The same holds for every dr(...).ToString test
                    ' in this method.
                    sErrormsg = "De naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Required independently of the trade name above. Both names can be reported in
                ' the same run.
                If (dr("StatutoryNameEntity").ToString) = "" Then
                    sErrormsg = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Only emptiness is tested, so any non-empty text passes. The balance section does
                ' not read this column. It compares sActieveRechtsvorm against fixed texts
                ' instead.
                If (dr("LegalForm").ToString) = "" Then
                    sErrormsg = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Unlike its neighbours, the registration number comes from HaalKvknummer rather
                ' than straight from dr, and only its result is compared with the empty string.
                If HaalKvknummer() = "" Then
                    sErrormsg = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Receives whichever postal code column applies, so one emptiness test below
                ' covers both the domestic case and the foreign case.
                Dim sPostcode As String = ""
                ' The foreign-address flag chooses which postal code column is required. CBool
                ' throws if the flag holds DBNull, so the credit table must always carry a boolean
                ' here.
                If CBool(virtualPMdtKrediet.Rows(0).Item("AlgemeenBuitenlandsAdres")) = True Then
                    ' Foreign address: only PostalCodeAbroad counts. A filled PostalCodeNL does
                    ' not satisfy the check when the flag is True.
                    sPostcode = (dr("PostalCodeAbroad").ToString)
                Else
                    ' Flag False: only PostalCodeNL is consulted, and a filled foreign postal code
                    ' is ignored.
                    sPostcode = (dr("PostalCodeNL").ToString)
                End If

                ' Example: the flag is True, PostalCodeAbroad is blank and PostalCodeNL is filled.
                ' sPostcode is then "", and the missing-postal-code message is reported.
                If sPostcode = "" Then
                    sErrormsg = "De postcode ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Only presence is tested here. The account number's format is not examined.
                If (dr("AccountNumberBank").ToString) = "" Then
                    sErrormsg = "Het bankrekeningnummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If


                ' Taken from the general row. sBerichtsoortSBRManager, by contrast, is a class
                ' field that this method only reads. Both feed the single condition below.
                Dim sBankName As String = dr("BankName").ToString
                ' Or evaluates both sides. The bank-name message is reported when either the
                ' message type or the bank name is empty, even if the bank name itself is filled.
                If sBerichtsoortSBRManager = "" Or sBankName = "" Then
                    sErrormsg = "De naam van de bestemmende bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Presence only. The SBI code is not validated against any list in this method.
                If (dr("SBICode").ToString) = "" Then
                    sErrormsg = "De overwegende SBI code ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Tested as text for emptiness only. Unlike the period dates, this date is never
                ' parsed, so any non-empty text passes.
                If (dr("DocumentCreationDate").ToString) = "" Then
                    sErrormsg = "De datum van aanmaak van de rapportage ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' Both period dates are first read as text, so that a missing value can be
                ' reported separately from a value that fails to parse.
                Dim sStartDate As String = dr("StartDateForFinancialPeriod").ToString
                Dim sEndDate As String = dr("EndDateForFinancialPeriod").ToString

                ' If either date is missing, only the missing date is reported and the order check
                ' is skipped, since there is nothing to compare.
                If sStartDate = "" Or sEndDate = "" Then
                    ' Example: the start date is filled and the end date is empty, so only the
                    ' end-date message appears. If both are empty, both messages appear, start
                    ' date first.
                    If sStartDate = "" Then
                        sErrormsg = "De begindatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Tested independently of the start-date test above, which is why both
                    ' messages can be reported in the same call.
                    If sEndDate = "" Then
                        sErrormsg = "De einddatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If
                Else
                    ' Convert.ToDateTime parses with the current culture. A value that does not
                    ' parse is caught here and produces no message, so only a parsable start date
                    ' later than the end date is reported.
                    Try
                        ' Reached only when both texts are non-empty. If the start date fails to
                        ' parse, the end date is never converted, and the empty Catch absorbs the
                        ' failure in either conversion.
                        Dim sBegindatum As Date = Convert.ToDateTime(sStartDate)
                        ' If this conversion throws, the order comparison below is skipped as
                        ' well.
                        Dim sEinddatum As Date = Convert.ToDateTime(sEndDate)
                        ' Strictly later fails. A period that starts and ends on the same day
                        ' passes.
                        If sBegindatum > sEinddatum Then
                            ' The message shows both dates as they were parsed, formatted
                            ' day-month-year, rather than the raw text from the row.
                            sErrormsg = ("De begindatum van de rapportage (" & Format(sBegindatum, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(sEinddatum, "dd-MM-yyyy") & ") liggen.")
                            VulTekstCheckData(sErrormsg, sOnderdeel)
                        End If
                    Catch ex As Exception
                    End Try
                End If

            ' Balance section. It first compares balance totals with sums of the notes row, then
            ' runs the equity checks chosen by legal form, then runs a per-period loop of internal
            ' totals and specification checks.
            Case sBalans
                ' Both the balance row and the balance notes row must exist. Rows(0) throws on an
                ' empty table.
                Dim dr As DataRow = virtualPMdtBalans.Rows(0)
                ' Only the first row of each table is read. Any further rows take no part in these
                ' checks.
                Dim drToelichting As DataRow = virtualPMdtToelichtingBalans.Rows(0)
                ' Throughout this section, sWaarde1 holds the balance-side text and sWaarde2 the
                ' computed or opposite side. Each comparison overwrites both before comparing.
                Dim sWaarde1 As String = ""
                Dim sWaarde2 As String = ""
                'handelsvorderingen balans gelijk aan optelling toelichting
                sWaarde1 = dr("TradeReceivablesNominal").ToString
                ' AlgemeneOpTelling always takes fifteen values, and unused places are padded with
                ' "". The result is compared as text with the stored balance value. Equality
                ' therefore depends on both having the same textual form, and an empty balance
                ' field only matches an empty total.
                sWaarde2 = AlgemeneOpTelling(drToelichting("TradeReceivablesThirtyDays").ToString,
                                             drToelichting("TradeReceivablesSixtyDays").ToString,
                                             drToelichting("TradeReceivablesNinetyDays").ToString,
                                             drToelichting("TradeReceivablesAboveNinetyDays").ToString,
                                             "", "", "", "", "", "", "", "", "", "", "")
                ' Example: a balance of "1000" with payment terms of 400, 300, 200 and 100 passes
                ' only if AlgemeneOpTelling returns exactly the text "1000" for those four values.
                If sWaarde1 <> sWaarde2 Then
                    ' sTekstCheckGelijkheid is a class field, not a local. It shows both sides
                    ' with an empty side written as "leeg", for example "(1000<>leeg)", and keeps
                    ' that text until the next mismatch overwrites it.
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    ' sTekstCheckGelijkheid was set in the line above, so this message always
                    ' shows the two values of this comparison.
                    sErrormsg = "Handelsvorderingen nominaal  op de balans moet gelijk zijn aan het totaal van de samenstellende betalingstermijnen in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'handelscrediteuren balans gelijk aan optelling toelichting
                sWaarde1 = dr("TradePayablesFiscal").ToString
                ' The payables side compares the fiscal balance field against the same four
                ' payment-term buckets used for receivables, again padded to fifteen arguments.
                sWaarde2 = AlgemeneOpTelling(drToelichting("TradePayablesThirtyDays").ToString,
                                             drToelichting("TradePayablesSixtyDays").ToString,
                                             drToelichting("TradePayablesNinetyDays").ToString,
                                             drToelichting("TradePayablesAboveNinetyDays").ToString,
                                             "", "", "", "", "", "", "", "", "", "", "")

                ' Reported independently of the receivables result, so both mismatches can appear
                ' in one call.
                If sWaarde1 <> sWaarde2 Then
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    sErrormsg = "Handelscrediteuren op de balans moet gelijk zijn aan het totaal van de samenstellende betalingstermijnen in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' The reserve and capital checks apply only when the active legal form is exactly
                ' one of these two strings. Any other form, including an empty one, gets the
                ' natural-person equity check instead.
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    ' Legal reserves: the balance field is compared with the sum of ten note
                    ' components, padded with five empty strings to reach the fifteen arguments.
                    sWaarde1 = dr("OtherLegalReserves").ToString
                    sWaarde2 = AlgemeneOpTelling(drToelichting("TransactionCostsIssuanceSharesOtherLegalReserves").ToString,
                                                 drToelichting("ContributionKindOtherLegalReserves").ToString,
                                                 drToelichting("NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves").ToString,
                                                 drToelichting("ResearchDevelopmentOtherLegalReserves").ToString,
                                                 drToelichting("DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves").ToString,
                                                 drToelichting("ExchangeDifferenceEquityEuroOtherLegalReserves").ToString,
                                                 drToelichting("NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves").ToString,
                                                 drToelichting("TranslationDifferenceForeignSubsidiariesOtherLegalReserves").ToString,
                                                 drToelichting("LoansPurchasesTreasurySharesOtherLegalReserves").ToString,
                                                 drToelichting("bank_OtherLegalReserves").ToString,
                                                 "", "", "", "", "")

                    If sWaarde1 <> sWaarde2 Then
                        sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                        sErrormsg = "Wettelijke reserves op de balans moet gelijk zijn aan het totaal van de samenstellende onderdelen in de toelichting " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Paid and called-up capital must match the sum of three share classes
                    ' (priority, ordinary and preference). The remaining twelve arguments are
                    ' empty.
                    sWaarde1 = dr("PaidCalledUpCapitalFiscal").ToString
                    sWaarde2 = AlgemeneOpTelling(drToelichting("ShareCapitalPriorityShares").ToString,
                                                 drToelichting("AmountOfShareCapitalForClassOfOrdinaryShareCapital").ToString,
                                                 drToelichting("AmountOfShareCapitalForClassOfPreferenceShareCapital").ToString,
                                                 "", "", "", "", "", "", "", "", "", "", "", "")

                    If sWaarde1 <> sWaarde2 Then
                        sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                        sErrormsg = "Gestort en opgevraagd kapitaal op de balans moet gelijk zijn aan het totaal van het gewoon aandelenkapitaal, het aandelenkapitaal in preferente aandelen en prioriteitsaandelen in de toelichting " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If
                ElseIf Not CheckOpGelijkheidSamenstellendeDelen(virtualPMdtBalans, "EquityBusinessNaturalPersons", virtualPMdtToelichtingBalansMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson") Then
                    ' Within this method, sTekstCheckGelijkheid is not assigned between the
                    ' preceding comparisons and this line, so the appended text is whatever the
                    ' field holds at this point.
                    sErrormsg = "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                ' dt, pmDT and drVorigePeriode are switched on each loop pass, so the same
                ' sequence of check calls runs against either period's tables.
                Dim dt As DataTable = Nothing
                ' Reassigned three times per pass: first to the registered-goods specifications,
                ' then to receivables, then to payables.
                Dim pmDT As DataTable = Nothing
                Dim drVorigePeriode As DataRow = Nothing

                ' Read once from the general table and applied to both periods in the loop.
                Dim sResultaatBestemmingBalans As String = virtualPMdtAlgemeen.Rows(0).Item("BalanceSheetBeforeAfterAppropriationResults").ToString

                'Checks balans data
                For i As Integer = 1 To bSterktPositief
                    ' drVorigePeriode holds the row of the period being checked. It is the
                    ' current-period row when i = 1.
                    If i = 1 Then
                        ' The current period reuses the balance row dr read above, together with
                        ' the current balance table.
                        sPeriode = "Huidige periode - "
                        dt = virtualPMdtBalans
                        drVorigePeriode = dr
                    ElseIf i = 2 Then
                        ' The previous-period pass swaps in the previous-period balance table, and
                        ' every message from this pass carries this prefix.
                        sPeriode = "Vorige periode - "
                        dt = virtualPMdtBalansVorigePeriode
                        ' When the previous period is included, its balance table must contain a
                        ' row, or Rows(0) throws.
                        drVorigePeriode = virtualPMdtBalansVorigePeriode.Rows(0)
                    End If

                    ' Only a value above zero is reported. Zero and negative amounts pass.
                    If HaalWaarde(drVorigePeriode("ProvisionsTradeReceivables").ToString) > 0 Then
                        ' The cell text goes through HaalWaarde, and only its result is compared
                        ' with zero. An empty cell is therefore judged by whatever HaalWaarde
                        ' returns for it.
                        sErrormsg = sPeriode & "Voorzieningen op handelsvorderingen moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    'Onverdeelde winst
                    If sResultaatBestemmingBalans = "Na" Then
                        ' Any non-empty text counts as filled, including "0".
                        If drVorigePeriode("ResultForTheYear").ToString <> "" Then
                            ' Applies only when the appropriation text is exactly "Na". Any other
                            ' value, including an empty one, skips this check for both periods.
                            sErrormsg = sPeriode & "Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sErrormsg, sOnderdeel)
                        End If
                    End If

                    'Gelijkheid totaal tallano en totaal passiva
                    sWaarde1 = drVorigePeriode("AssetsTotalAmountFiscal").ToString
                    ' Total assets and total liabilities are taken from the same period row and
                    ' compared as text. No summing is involved.
                    sWaarde2 = drVorigePeriode("LiabilitiesTotalFiscal").ToString
                    If sWaarde1 <> sWaarde2 Then
                        sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                        ' Each period builds its own equality text, so with both periods included,
                        ' a mismatch in each gives two separate messages.
                        sErrormsg = sPeriode & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If


                    'Checks balans bancair registergoederen data
                    If i = 1 Then
                        ' Current-period registered-goods specifications. The three mandatory
                        ' checks and the three equality checks below all read this table.
                        pmDT = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
                    ElseIf i = 2 Then
                        ' Previous-period counterpart. It is used only on the i = 2 pass.
                        pmDT = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
                    End If

                    'Controle aanwezigheid boekwaarde indien een registernummer is opgegeven
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(pmDT, "BusinessPremisesWithSoilSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "") Then
                        ' The same column pair, registry number and book value, is checked for
                        ' business premises, aircraft and ships. Only the specification name
                        ' differs between the three calls.
                        sErrormsg = sPeriode & "Indien het registernummer onroerend goed is ingevuld, dient de boekwaarde onroerend goed ook ingevuld te zijn"
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Aircraft uses the same registered-goods table and columns as business
                    ' premises. Only the specification name changes.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(pmDT, "AircraftsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "") Then
                        sErrormsg = sPeriode & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Ships follow the same pattern. The three messages differ only in the asset
                    ' they name.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(pmDT, "ShipsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "") Then
                        sErrormsg = sPeriode & "Indien het registernummer schepen is ingevuld, dient de boekwaarde schepen ook ingevuld te zijn"
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    'Gelijkheid boekwaarden samenstellende bedragen 
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "BusinessPremisesWithSoil", pmDT, "BusinessPremisesWithSoilSpecification", "BalanceSheetValueRegisterBoundGood") Then
                        ' Here too sTekstCheckGelijkheid is not set by this method. The appended
                        ' text is whatever the field currently holds, possibly from an earlier
                        ' check.
                        sErrormsg = sPeriode & "Bedrijfsgebouwen met ondergrond moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        ' The balance total in dt is matched against the specification rows in
                        ' pmDT, using the same specification name as the mandatory check above.
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' dt supplies the balance-side field of the period being checked, so on the i
                    ' = 2 pass the previous-period total is compared with the previous-period
                    ' specification.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "AircraftsBalanceSheetValue", pmDT, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood") Then
                        sErrormsg = sPeriode & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Last registered-goods check. After it, pmDT is replaced by the receivables
                    ' table.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShipsBalanceSheetValue", pmDT, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood") Then
                        sErrormsg = sPeriode & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If


                    'Checks balans bancair vorderingen data
                    If i = 1 Then
                        ' Current-period receivables specifications. From here on, the
                        ' registered-goods table is no longer consulted in this pass.
                        pmDT = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
                    ElseIf i = 2 Then
                        ' Previous-period receivables specifications, used only when the previous
                        ' period is included.
                        pmDT = virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
                    End If

                    'Gelijkheid boekwaarden samenstellende bedragen 
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LongTermReceivablesFromShareholdersParticipants", pmDT, "LongTermReceivablesFromShareholdersParticipantsSpecification", "BalanceSheetValueReceivables") Then
                        ' Eight receivables checks follow, each against the
                        ' BalanceSheetValueReceivables column. Every check runs regardless of the
                        ' others' results.
                        sErrormsg = sPeriode & "Langlopende vorderingen op aandeelhouders en participanten moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' The specification names must match the names used in the detail table
                    ' exactly. A mismatch in the name makes the check compare against the wrong or
                    ' no rows.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LongTermReceivablesParticipatingInterestsAffiliatedCompanies", pmDT, "LongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification", "BalanceSheetValueReceivables") Then
                        sErrormsg = sPeriode & "Langlopende vorderingen op deelnemingen en gelieerde bedrijven moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Long-term private-loan receivables have their own specification name. They
                    ' are not combined with the shareholder or affiliated-company totals.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LongTermReceivablesPrivateLoans", pmDT, "LongTermReceivablesPrivateLoansSpecification", "BalanceSheetValueReceivables") Then
                        sErrormsg = sPeriode & "Langlopende vorderingen op onderhandse leningen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Short-term items follow the same naming: the specification name is the
                    ' balance field name with "Specification" appended.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermReceivablesShareholdersParticipants", pmDT, "ShortTermReceivablesShareholdersParticipantsSpecification", "BalanceSheetValueReceivables") Then
                        sErrormsg = sPeriode & "Kortlopende vorderingen op aandeelhouders en participanten moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Short-term receivables from participating interests and affiliated
                    ' companies, checked separately from the long-term variant above.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermReceivablesParticipatingInterestsAffiliatedCompanies", pmDT, "ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification", "BalanceSheetValueReceivables") Then
                        sErrormsg = sPeriode & "Kortlopende vorderingen op deelnemingen en gelieerde bedrijven moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Short-term private-loan receivables, compared against their own
                    ' specification rows.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermReceivablesPrivateLoans", pmDT, "ShortTermReceivablesPrivateLoansSpecification", "BalanceSheetValueReceivables") Then
                        sErrormsg = sPeriode & "Kortlopende vorderingen op onderhandse leningen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' The short-term part of long-term receivables is checked separately from both
                    ' the long-term totals and the short-term totals above.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPartLongTermReceivablesShareholdersParticipants", pmDT, "ShortTermPartLongTermReceivablesShareholdersParticipantsSpecification", "BalanceSheetValueReceivables") Then
                        sErrormsg = sPeriode & "Kortlopend deel langlopende vorderingen op aandeelhouders en participanten moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Last receivables check. After it, pmDT switches to the payables
                    ' specifications.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies", pmDT, "ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification", "BalanceSheetValueReceivables") Then
                        sErrormsg = sPeriode & "Kortlopend deel langlopende vorderingen op deelnemingen en gelieerde bedrijven moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    'Checks balans bancair verplichtingen data
                    If i = 1 Then
                        ' Current-period payables specifications. All comparisons below use the
                        ' BalanceSheetValuePayables column.
                        pmDT = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
                    ElseIf i = 2 Then
                        ' Previous-period payables specifications, read only on the i = 2 pass.
                        pmDT = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode
                    End If

                    'Gelijkheid boekwaarden samenstellende bedragen 
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LongTermPayablesShareholdersParticipants", pmDT, "LongTermPayablesShareholdersParticipantsSpecification", "BalanceSheetValuePayables") Then
                        ' Ten independent payables checks follow, so a single period can report up
                        ' to ten payables mismatches.
                        sErrormsg = sPeriode & "Langlopende verplichtingen aan aandeelhouders en participanten moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Long-term payables to participating interests and affiliated companies,
                    ' matched by their own specification name.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LongTermPayablesParticipatingInterestsAffiliatedCompanies", pmDT, "LongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Langlopende verplichtingen aan deelnemingen en gelieerde bedrijven moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' This long-term credit-institution check uses the singular Institution in
                    ' both the field and the specification name, unlike the short-term check
                    ' further down.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LongTermPayablesCreditInstitution", pmDT, "LongTermPayablesCreditInstitutionSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Langlopende verplichtingen aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Long-term private-loan payables, compared against their own specification
                    ' rows.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LongTermPayablesPrivateLoans", pmDT, "LongTermPayablesPrivateLoansSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Langlopende verplichtingen op onderhandse leningen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Short-term payables to shareholders and participants follow the
                    ' "Specification" suffix naming.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPayablesShareholdersParticipants", pmDT, "ShortTermPayablesShareholdersParticipantsSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Kortlopende verplichtingen aan aandeelhouders en participanten moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Short-term payables to participating interests and affiliated companies,
                    ' checked separately from the long-term variant.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPayablesParticipatingInterestsAffiliatedCompanies", pmDT, "ShortTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Kortlopende verplichtingen aan deelnemingen en gelieerde bedrijven moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Here both the balance field and the specification name use the plural
                    ' Institutions.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPayablesCreditInstitutions", pmDT, "ShortTermPayablesCreditInstitutionsSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Kortlopende verplichtingen aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' Short-term private-loan payables, compared against their own specification
                    ' rows.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPayablesPrivateLoans", pmDT, "ShortTermPayablesPrivateLoansSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Kortlopende verplichtingen op onderhandse leningen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' The short-term part of long-term payables is checked apart from the
                    ' long-term and short-term totals.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPartLongTermPayablesShareholdersParticipants", pmDT, "ShortTermPartLongTermPayablesShareholdersParticipantsSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Kortlopend deel langlopende verplichtingen aan aandeelhouders en participanten moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies", pmDT, "ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification", "BalanceSheetValuePayables") Then
                        sErrormsg = sPeriode & "Kortlopend deel langlopende verplichtingen aan deelnemingen en gelieerde bedrijven moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                    ' The balance field name ends in "Institutions" and the specification name in
                    ' "Institution". Both must stay as written to match their tables.
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShortTermPartLongTermPayablesCreditInstitutions", pmDT, "ShortTermPartLongTermPayablesCreditInstitutionSpecification", "BalanceSheetValuePayables") Then
                        ' Last check of the pass. With the previous period included, the whole
                        ' sequence repeats once with i = 2 and the previous-period tables.
                        sErrormsg = sPeriode & "Kortlopend deel langlopende verplichtingen aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrormsg, sOnderdeel)
                    End If

                Next


            ' Profit and loss section. Each line item is compared with the sum of its note
            ' components, using the same text comparison and message pattern as the balance
            ' section.
            Case sWenv
                ' The profit and loss row and its notes row must both exist. These checks cover
                ' only the current period.
                Dim dr As DataRow = virtualPMdtWenv.Rows(0)
                ' Only the first row of the notes table is used.
                Dim drToelichting As DataRow = virtualPMdtToelichtingWenv.Rows(0)

                'waardeveranderingen vaste tallano wenv gelijk aan optelling toelichting
                Dim sWaarde1 As String = dr("ValuationChangeTangibleAndIntangibleFixedAssets").ToString
                ' Two parts padded to fifteen arguments. The balance amount must equal their sum
                ' in the same text form.
                Dim sWaarde2 As String = AlgemeneOpTelling(drToelichting("ValuationChangeIntangibleAssets").ToString,
                                             drToelichting("ValuationChangeTangibleAssets").ToString,
                                             "", "", "", "", "", "", "", "", "", "", "", "", "")

                ' Example: if the total is filled and both components are empty, the message shows
                ' the total followed by "leeg", as long as AlgemeneOpTelling returns an empty text
                ' for all-empty input.
                If sWaarde1 <> sWaarde2 Then
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    sErrormsg = "Overige waarderingsverandering van immateriele en materiele vaste tallano op de winst-en-verliesrekening dient overeen te komen met het totaal van de posten waardevermindering immateriele vaste tallano en waardevermindering materiele vaste tallano in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'Sociale lasten wenv gelijk aan optelling toelichting
                sWaarde1 = dr("SocialSecurityContributionsByNature").ToString
                ' Social security contributions must equal pension costs plus other social costs,
                ' both taken from the notes row.
                sWaarde2 = AlgemeneOpTelling(drToelichting("PensionCostsFiscal").ToString,
                                             drToelichting("OtherSocialSecurityCosts").ToString,
                                             "", "", "", "", "", "", "", "", "", "", "", "", "")

                ' Reported independently of the valuation-change result above.
                If sWaarde1 <> sWaarde2 Then
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    sErrormsg = "Sociale lasten op de winst-en-verliesrekening dient gelijk te zijn aan het totaal van pensioenlasten en overige sociale lasten in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'Renteopbrengsten wenv gelijk aan optelling toelichting
                sWaarde1 = dr("InterestSimilarIncome").ToString
                ' Interest income must equal subsidiary-related interest income plus other
                ' interest income.
                sWaarde2 = AlgemeneOpTelling(drToelichting("InterestIncomeRelatedToSubsidiaries").ToString,
                                        drToelichting("OtherInterestSimilarIncome").ToString,
                                        "", "", "", "", "", "", "", "", "", "", "", "", "")

                ' The equality text is rebuilt here, so this message shows this comparison's
                ' values.
                If sWaarde1 <> sWaarde2 Then
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    sErrormsg = "Andere rentebaten en soortgelijke opbrengsten op de winst-en-verliesrekening dient gelijk te zijn aan het totaal de rentebaten uit verhouding met groepsmaatschappijen en overige rentebaten en soortgelijke opbrengsten in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'Rentelasten wenv gelijk aan optelling toelichting
                sWaarde1 = dr("InterestSimilarExpenses").ToString
                ' Four interest-expense components, padded with eleven empty strings to reach the
                ' fifteen arguments.
                sWaarde2 = AlgemeneOpTelling(drToelichting("ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal").ToString,
                                        drToelichting("ShareholdersAndParticipantsCostsDebtsFiscal").ToString,
                                        drToelichting("InterestExpenditureEtcCostsDebtsFiscal").ToString,
                                        drToelichting("InterestExpensesRelatedToSubsidiaries").ToString,
                                        "", "", "", "", "", "", "", "", "", "", "")
                ' Each profit and loss check runs on its own, so one call can report several of
                ' them.
                If sWaarde1 <> sWaarde2 Then
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    sErrormsg = "Rentelasten en soortgelijke kosten op de winst-en-verliesrekening dient gelijk te zijn aan het totaal van de samenstellende delen in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If


                'Opbrengsten vorderingen wenv gelijk aan optelling toelichting
                sWaarde1 = dr("RevenuesReveivablesTotal").ToString
                ' Five revenue components, padded with ten empty strings. The column name
                ' RevenuesReveivablesTotal on the line above must stay exactly as written for the
                ' row lookup to resolve.
                sWaarde2 = AlgemeneOpTelling(drToelichting("RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal").ToString,
                                        drToelichting("RevenuesInterestOnBankCreditsFiscal").ToString,
                                        drToelichting("RevenuesOtherReceivablesFiscal").ToString,
                                        drToelichting("RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal").ToString,
                                        drToelichting("RevenuesOtherInvestmentsRelatedToSubsidiaries").ToString,
                                        "", "", "", "", "", "", "", "", "", "")
                ' The message names the components collectively rather than one by one. The
                ' equality text shows the two totals.
                If sWaarde1 <> sWaarde2 Then
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    sErrormsg = "Opbrengsten van vorderingen die tot de vaste tallano op de winst-en-verliesrekening dient gelijk te zijn aan het totaal van de samenstellende delen in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'Aandeel in resultaat van ondernemingen waarin wordt deelgenomen wenv gelijk aan optelling toelichting
                sWaarde1 = dr("ShareResultsSubsidiariesTotal").ToString
                ' Three components: domestic participating interests, participating interests
                ' abroad, and associates related to subsidiaries.
                sWaarde2 = AlgemeneOpTelling(drToelichting("ResultsDomesticParticipatingInterestsFiscal").ToString,
                                        drToelichting("ResultsParticipatingInterestsAbroadFiscal").ToString,
                                        drToelichting("ResultAssociatesRelatedToSubsidiaries").ToString,
                                        "", "", "", "", "", "", "", "", "", "", "", "")
                ' Last check of this section, and the last comparison that assigns
                ' sTekstCheckGelijkheid in this method.
                If sWaarde1 <> sWaarde2 Then
                    sTekstCheckGelijkheid = "(" & IIf(sWaarde1 = "", "leeg", sWaarde1) & "<>" & IIf(sWaarde2 = "", "leeg", sWaarde2) & ")"
                    sErrormsg = "Aandeel in resultaat van ondernemingen waarin wordt deelgenomen op de winst-en-verliesrekening dient gelijk te zijn aan het totaal van de samenstellende delen in de toelichting " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

            ' Balance notes. There are two mandatory-field checks on the multi-row notes table,
            ' one per kind of participating interest, each passing a presentation name and four
            ' column names.
            Case sToelichtingBalans
                'Financiele vaste tallano - Minimaal gevuld PartnerWav
                If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestParentCompanyFullyLiablePresentation", "ParticipatingInterestParentCompanyFullyLiablePartnerName", "ParticipatingInterestParentCompanyFullyLiablePartnerLocation", "ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce", "ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership") Then
                    ' One message covers all four required fields. It does not say which field or
                    ' which row is incomplete.
                    sErrormsg = "Financiële vaste tallano - Per deelneming waarin moeder volledig aansprakelijk vennoot is dient de naam, de plaats, het KvK-nummer en het deelnemingspercentage gevuld te zijn"
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'Financiele vaste tallano - Minimaal gevuld PartnerBvOta
                If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestsParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPresentation", "ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName", "ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation", "ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce", "ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership") Then
                    ' The same kind of rule for participations where the parent provides at least
                    ' one fifth of the placed capital, using its own set of column names.
                    sErrormsg = "Financiële vaste tallano - Per deelneming waarin moeder tenminste 1/5 van het geplaast kapitaal verschaft dient de naam, de plaats, het KvK-nummer en het deelnemingspercentage gevuld te zijn"
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

            ' Profit and loss notes. The only check requires at least one activity name in the
            ' multi-row table.
            Case sToelichtingWenv
                'Minimaal 1 activiteit gevuld in meervoudige-tabel
                If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtToelichtingWenvMeervoudig, "Operation", "NameOperation") Then
                    ' One message, however many rows are present.
                    sErrormsg = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

            ' Other notes. First the adoption date is compared with the reporting end date, then
            ' the director and partner checks each report separately.
            Case sOverigeToelichtingen
                ' The other notes table must hold a row. Rows(0) throws on an empty table.
                Dim datum1 As String = virtualPMdtOverigeToelichtingen.Rows(0).Item("DateOfAdoptionForIssueOfFinancialStatements").ToString
                ' The adoption date is optional. It is compared only when it is filled.
                If datum1 <> "" Then
                    ' Both conversions sit inside one Try, so a failure in either one skips only
                    ' this date comparison. The people checks below still run.
                    Try
                        ' An adoption date that does not parse is caught too, and it produces no
                        ' message.
                        Dim sVaststellingAVAdatum As Date = Convert.ToDateTime(datum1)
                        ' A missing or unparsable reporting end date throws, is caught, and gives
                        ' no message here. That date is reported in the general section instead.
                        Dim sEindDatumRapportage As Date = Convert.ToDateTime(virtualPMdtAlgemeen.Rows(0).Item("EndDateForFinancialPeriod").ToString)
                        ' The adoption date must fall strictly after the reporting end date. The
                        ' same day is reported.
                        If sVaststellingAVAdatum <= sEindDatumRapportage Then
                            ' Both dates appear in the message as parsed values, not as the stored
                            ' text.
                            sErrormsg = ("De datum van vaststelling door de AVA (" & Format(sVaststellingAVAdatum, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(sEindDatumRapportage, "dd-MM-yyy") & ") te liggen.")
                            VulTekstCheckData(sErrormsg, sOnderdeel)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                'Minimaal 1 bestuurder of 1 partner gevuld
                If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "Directors", "NameDirector") AndAlso
                    Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "Partners", "NamePartner") Then
                    ' AndAlso evaluates the partner check only when no director name was found.
                    ' The message therefore appears only when neither directors nor partners have
                    ' a name.
                    sErrormsg = "Er dient minimaal 1 bestuurder of 1 vennoot namens de onderneming te zijn ingevuld"
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'Betrokkenen - Minimaal gevuld Bestuurder
                If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "Directors", "NameDirector", "IdentificationNumberDirector", "DateOfBirthDirector", "") Then
                    ' Runs regardless of the presence check above, so an incomplete director can
                    ' be reported even when the at-least-one rule passes.
                    sErrormsg = "Per bestuurder dient de naam, het identificatienummer en de geboortedatum gevuld te zijn"
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If

                'Betrokkenen - Minimaal gevuld vennoot
                If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "Partners", "NamePartner", "IdentificationNumberPartner", "DateOfBirthPartner", "") Then
                    ' The same three required fields for partners, with the same empty fifth
                    ' column argument as in the director check.
                    sErrormsg = "Per vennoot dient de naam, het identificatienummer en de geboortedatum gevuld te zijn"
                    VulTekstCheckData(sErrormsg, sOnderdeel)
                End If
        End Select

        ' Always True.
        Return bResult
    End Function
#End Region

End Class
End Namespace
