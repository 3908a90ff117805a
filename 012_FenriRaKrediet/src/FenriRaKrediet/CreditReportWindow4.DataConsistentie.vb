' Validates one section of the credit-report data, chosen by the section name passed to
' CheckDataConsistentie, against required-field, date-order and sum rules. The general, balance,
' profit-and-loss notes and other-notes branches each read the shared virtualPM DataTables held by
' the window. The balance rules run once per period, and twice when bVorigePeriodeOpnemen is set.
' Each broken rule becomes a Dutch message passed with the section name to VulTekstCheckData, so
' all failures are collected instead of stopping at the first. Row-level work is done by
' CheckOpVerplichtAanwezigeWaardenInDataTable, CheckOpMinimaalEenAanwezigeWaardeInDataTable and
' CheckOpGelijkheidSamenstellendeDelen.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector
    Implements System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Runs the rules for the section named by sOnderdeel, compared against sAlgemeen, sBalans,
    ''' sToelichtingWenv and sOverigeToelichtingen. A name equal to none of them matches no Case and
    ''' produces no messages. No rule stops the others: every rule in the chosen branch is evaluated
    ''' and each failure adds its own message. For example, a general record missing five required
    ''' fields yields five separate messages for the same section.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean
        ' Set to True here and not reassigned by any branch below. The result of the checks is
        ' therefore carried only by the messages handed to VulTekstCheckData, not by this value.
        Dim bFalse As Boolean = True

        ' Prefix placed in front of balance messages so the reader can tell whether a finding
        ' concerns the current or the previous period. It stays empty in the other sections, whose
        ' messages carry no period.
        Dim sPeriode As String = ""
        ' Reused for every finding and overwritten just before each VulTekstCheckData call. Text
        ' from an earlier failure therefore never ends up in a later message.
        Dim sFoutmelding As String = ""

        'Hier de welke periode handelt het?
        Dim bAantalPeriodes As Byte = 1
        ' With the previous period included, the balance loop runs for iPeriode 1 and 2; otherwise
        ' it runs for 1 only. The other sections do not use this count.
        If bVorigePeriodeOpnemen = True Then
            bAantalPeriodes = 2
        End If

        ' The Case values are variables, so they are compared at run time in the order written,
        ' and the first one equal to sOnderdeel selects the branch.
        Select Case sOnderdeel
            Case sAlgemeen
                Dim drAlgemeen As DataRow
                ' Row 0 is taken as the single general record. The table must hold at least one
                ' row, or this indexer throws before any general check runs.
                drAlgemeen = virtualPMdtAlgemeen.Rows(0)

                ' Each required general field is tested the same way: the item is turned into text
                ' and compared with the empty string. A DBNull value and an empty string both
                ' count as missing, while text made only of spaces is accepted.
                If drAlgemeen.Item("Namebusiness").ToString = "" Then
                    sFoutmelding = "De naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                ' The statutory name is required separately from the business name above. Both can
                ' fail together and then produce two messages.
                If drAlgemeen.Item("StatutoryNameEntity").ToString = "" Then
                    sFoutmelding = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                If drAlgemeen.Item("LegalForm").ToString = "" Then
                    sFoutmelding = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                If drAlgemeen.Item("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                    sFoutmelding = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                ' The registration number is not read from drAlgemeen but obtained through
                ' HaalKvknummer; an empty result from that call counts as missing.
                If HaalKvknummer() = "" Then
                    sFoutmelding = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                ' Only the postal code of the statutory address is checked in this group; no other
                ' address part of the general record is required here.
                If drAlgemeen.Item("PostalCodeNL_Stat").ToString = "" Then
                    sFoutmelding = "De postcode van het statutair adres ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                If drAlgemeen.Item("NameIntermediary").ToString = "" Then
                    sFoutmelding = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                If drAlgemeen.Item("NameCompiler").ToString = "" Then
                    sFoutmelding = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                If drAlgemeen.Item("AccountNumberBank").ToString = "" Then
                    sFoutmelding = "Het bankrekeningnummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                ' The bank name is read into a local so it can be combined with
                ' sBerichtsoortSBRManager. The message is added when either of the two is empty,
                ' so a filled BankName still fails while sBerichtsoortSBRManager is blank.
                Dim sBankName As String = drAlgemeen.Item("BankName").ToString
                If sBerichtsoortSBRManager = "" Or sBankName = "" Then
                    sFoutmelding = "De naam van de bestemmende bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                Dim sSbiBusinessCode As String = drAlgemeen.Item("SbiBusinessCode").ToString
                ' Or evaluates every operand, so CheckSbiCode is called for iRapportageJaar even
                ' when the code is empty or has the wrong length. One message covers all four
                ' conditions. For example, "123" fails on length alone, while "1234" passes the
                ' length tests and then depends only on CheckSbiCode.
                If sSbiBusinessCode = "" Or sSbiBusinessCode.Length < 4 Or sSbiBusinessCode.Length > 6 Or PMfuncties.CheckSbiCode(sSbiBusinessCode, iRapportageJaar) = False Then
                    sFoutmelding = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                ' The creation date is only required to be present; it is not converted or
                ' compared with the reporting period.
                If drAlgemeen.Item("DocumentCreationDate").ToString = "" Then
                    sFoutmelding = "De datum van aanmaak van de rapportage ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If

                ' The start and end of the reporting period are kept as text first, so a missing
                ' value can be reported before any conversion is attempted.
                Dim sStartPeriode As String = drAlgemeen.Item("StartDateForFinancialPeriod").ToString
                Dim sEindPeriode As String = drAlgemeen.Item("EndDateForFinancialPeriod").ToString

                ' When either date is missing, only the missing-date messages are produced. The
                ' Else branch, with the ordering check and the adoption-date check, is skipped
                ' entirely because both need the period end.
                If sStartPeriode = "" Or sEindPeriode = "" Then
                    If sStartPeriode = "" Then
                        sFoutmelding = "De begindatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    ' Tested independently of the start date, so a record with both dates empty
                    ' gets two messages.
                    If sEindPeriode = "" Then
                        sFoutmelding = "De einddatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                Else
                    Dim dteBegin As DateTime
                    Dim dteEind As DateTime
                    'Begindatum van de rapportage voor of op einddatum rapportage?--------------------------------------
                    Try
                        ' Convert.ToDateTime parses using the current culture. Text that cannot be
                        ' parsed throws, the empty Catch absorbs it, and the ordering rule then
                        ' adds no message.
                        dteBegin = Convert.ToDateTime(sStartPeriode)
                        dteEind = Convert.ToDateTime(sEindPeriode)

                        ' Equal dates pass; only a start date strictly later than the end date is
                        ' reported. The message shows both dates in dd-MM-yyyy form.
                        If dteBegin > dteEind Then
                            sFoutmelding = "De begindatum van de rapportage " & "(" & Format(dteBegin, "dd-MM-yyyy") & ") mag niet voorbij de einddatum " & "(" & Format(dteEind, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sFoutmelding, sOnderdeel)
                        End If
                    Catch ex As Exception
                    End Try

                    'Wanneer wel vaststelling heeft plaatsgevonden moet datum vaststelling gevuld zijn---------------------
                    If drAlgemeen.Item("DocumentAdoptionStatus").ToString <> "" AndAlso CBool(drAlgemeen.Item("DocumentAdoptionStatus").ToString) = True Then
                        ' Reached only when DocumentAdoptionStatus is non-empty and CBool turns it
                        ' into True. The empty-string test placed before AndAlso keeps CBool from
                        ' ever receiving an empty string.
                        Dim sVaststellingsDatum As String = drAlgemeen.Item("DocumentAdoptionDate").ToString
                        ' A missing adoption date is reported directly, without any conversion
                        ' attempt.
                        If sVaststellingsDatum = "" Then
                            sFoutmelding = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                            VulTekstCheckData(sFoutmelding, sOnderdeel)
                        Else
                            Try
                                ' An adoption date that cannot be parsed throws here and is
                                ' absorbed by the Catch below, so it produces no message.
                                Dim dteVaststelling As DateTime = Convert.ToDateTime(sVaststellingsDatum)

                                ' The adoption date must lie strictly after the period end. An
                                ' adoption date equal to the end date is reported too, because the
                                ' comparison is <=.
                                If dteVaststelling <= dteEind Then
                                    sFoutmelding = "De datum van vaststelling " & "(" & Format(dteVaststelling, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage " & "(" & Format(dteEind, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sFoutmelding, sOnderdeel)

                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                End If

                'Geconsolideerde en niet-geconsolideerde belangen
                If sActieveJaarrekeningType <> "Vennootschappelijk" Then
                    ' These five participation checks run only when sActieveJaarrekeningType
                    ' differs from "Vennootschappelijk". Each call names a specification in
                    ' virtualPMdtToelichtingBalansMeervoudig and the same four columns: name,
                    ' location, registration number and share in capital. The trailing empty
                    ' string stands where the director checks further down pass text beginning
                    ' with " AND ".
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingBalansMeervoudig, "ConsolidationFullyIncludedSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") Then
                        sFoutmelding = "Geconsolideerde belangen - volledig geconsolideerd - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    ' Same four columns as the fully consolidated check; only the specification
                    ' name and the message wording differ.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingBalansMeervoudig, "ConsolidationPartiallyIncludedSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") Then
                        sFoutmelding = "Geconsolideerde belangen - deel evenredig aan gehouden bedrag - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    ' The three non-consolidated categories follow the same pattern. Each failing
                    ' category adds its own message, so an entity list incomplete in two
                    ' categories gives two messages.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") Then
                        sFoutmelding = "Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestAtNetAssetValueSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") Then
                        sFoutmelding = "Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") Then
                        sFoutmelding = "Niet-geconsolideerde belangen - meer dan 20% deelname - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                End If

            Case sBalans

                Dim dt As DataTable = Nothing
                Dim dtToelichtingBalans As DataTable = Nothing
                Dim drBalans As DataRow = Nothing
                Dim drToelichtingBalans As DataRow = Nothing

                ' Read once before the loop because the appropriation setting belongs to the
                ' general record and applies to both periods. Only the exact text "Na" triggers
                ' the undistributed-profit rule inside the loop.
                Dim sBegineindeResultaatVerdeling As String = virtualPMdtAlgemeen.Rows(0).Item("BalanceSheetBeforeAfterAppropriationResults").ToString

                '1. Controles huidige en evt vorige periode
                For iPeriode = 1 To bAantalPeriodes
                    ' Period 1 uses the current tables and period 2 the VorigePeriode tables. dt,
                    ' drBalans and drToelichtingBalans are reassigned here so every check below
                    ' reads the period being processed. Each of these tables must have a row 0, or
                    ' the indexer throws.
                    If iPeriode = 1 Then
                        sPeriode = "Huidige periode - "
                        dt = virtualPMdtBalans
                        drBalans = virtualPMdtBalans.Rows(0)
                        drToelichtingBalans = virtualPMdtToelichtingBalans.Rows(0)
                    ElseIf iPeriode = 2 Then
                        sPeriode = "Vorige periode - "
                        dt = virtualPMdtBalansVorigePeriode
                        drBalans = virtualPMdtBalansVorigePeriode.Rows(0)
                        drToelichtingBalans = virtualPMdtToelichtingBalansVorigePeriode.Rows(0)
                    End If

                    If iPeriode = 1 Then
                        ' dtToelichtingBalans is switched several times within one pass: first the
                        ' multi-row balance notes, then register goods, then receivables, then
                        ' payables. Each check below must stay after the switch for the table it
                        ' reads, or it would read the previous specification table.
                        dtToelichtingBalans = virtualPMdtToelichtingBalansMeervoudig
                    ElseIf iPeriode = 2 Then
                        dtToelichtingBalans = virtualPMdtToelichtingBalansMeervoudigVorigePeriode
                    End If

                    '--Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon 
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        ' Applies only to legal forms other than "Besloten vennootschap" and
                        ' "Naamloze vennootschap". The EquityBusinessNaturalPersons total in dt
                        ' must match the EquityBusinessNaturalPerson amounts in the
                        ' EquityBusinessNaturalPersonSpecification rows of the notes table.
                        If Not CheckOpGelijkheidSamenstellendeDelen(dt, "EquityBusinessNaturalPersons", dtToelichtingBalans, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson") Then
                            ' The message appends sTekstCheckGelijkheid exactly as the field
                            ' stands after the preceding call. The sum messages below do the same.
                            sFoutmelding = sPeriode & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sFoutmelding, sOnderdeel)
                        End If
                    End If

                    'Deelnemingen
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ParticipatingInterestsDisclosureSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital") Then
                        ' Each participating interest needs name, location, registration number
                        ' and share in capital. Unlike the consolidation checks, this one runs per
                        ' period, against that period's multi-row notes table.
                        sFoutmelding = sPeriode & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    '--Voorzieningen op handelsvorderingen moet altijd een negatief bedrag zijn
                    If HaalWaarde(drToelichtingBalans.Item("ProvisionsTradeReceivables").ToString) > 0 Then
                        ' The value HaalWaarde derives from the stored text must not be above
                        ' zero: zero and negative amounts pass, and only a positive result is
                        ' reported.
                        sFoutmelding = sPeriode & "Voorzieningen op handelsvorderingen moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    If sBegineindeResultaatVerdeling = "Na" Then
                        ' With results after appropriation ("Na"), any non-empty ResultForTheYear
                        ' is reported. The test is on the text, not the amount, so even "0" is
                        ' reported.
                        If drBalans.Item("ResultForTheYear").ToString <> "" Then
                            sFoutmelding = sPeriode & "Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sFoutmelding, sOnderdeel)
                        End If
                    End If

                    '--Totaal tallano moet overeenkomen met totaal passiva
                    Dim sAssetsBalance As String = drBalans.Item("Assets").ToString
                    ' The two totals are compared as text, not as numbers, so both fields must
                    ' hold exactly the same string. An empty field matches only another empty
                    ' field.
                    Dim sEquityAndLiabilities As String = drBalans.Item("EquityAndLiabilities").ToString
                    If sAssetsBalance <> sEquityAndLiabilities Then
                        ' Builds the difference text for the message, writing "leeg" for an empty
                        ' side. For example, Assets "5000" against an empty EquityAndLiabilities
                        ' gives "(5000<>leeg)". This shared field keeps that text until something
                        ' else overwrites it.
                        sTekstCheckGelijkheid = "(" & IIf(sAssetsBalance = "", "leeg", sAssetsBalance) & "<>" & IIf(sEquityAndLiabilities = "", "leeg", sEquityAndLiabilities) & ")"
                        sFoutmelding = sPeriode & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If


                    If iPeriode = 1 Then
                        ' Switch to the register-goods table before the real-estate, aircraft and
                        ' ship checks that read it.
                        dtToelichtingBalans = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
                    ElseIf iPeriode = 2 Then
                        dtToelichtingBalans = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
                    End If
                    'Registergoederen---------------------------------
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "BusinessPremisesWithSoilSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", "ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood") Then
                        ' For business premises with soil, all four columns are required: registry
                        ' number, book value, valuation-adoption date and valuation.
                        sFoutmelding = sPeriode & "Van onroerend goed dient het registernummer, de boekwaarde, de WOZ-waarde en de datum van vaststelling WOZ-waarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    ' Aircraft and ships need only a registry number and a book value per row.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "AircraftsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood") Then
                        sFoutmelding = sPeriode & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ShipsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood") Then
                        sFoutmelding = sPeriode & "Indien het registernummer schepen is ingevuld, dient de boekwaarde schepen ook ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    '--Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "LandAndBuildings", dtToelichtingBalans, "BusinessPremisesWithSoilSpecification", "BalanceSheetValueRegisterBoundGood") Then
                        ' The LandAndBuildings total in dt must equal the
                        ' BalanceSheetValueRegisterBoundGood amounts of the
                        ' BusinessPremisesWithSoilSpecification rows. This works only because the
                        ' register-goods table is the one currently in dtToelichtingBalans.
                        sFoutmelding = sPeriode & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "AircraftsBalanceSheetValue", dtToelichtingBalans, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood") Then
                        ' Aircraft and ship book values are checked the same way, each against its
                        ' own specification within the same register-goods table.
                        sFoutmelding = sPeriode & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ShipsBalanceSheetValue", dtToelichtingBalans, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood") Then
                        sFoutmelding = sPeriode & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    If iPeriode = 1 Then
                        ' Switch to the receivables table. The eight required-field checks and
                        ' eight sum checks that follow all read it.
                        dtToelichtingBalans = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
                    ElseIf iPeriode = 2 Then
                        dtToelichtingBalans = virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
                    End If
                    'Langlopende vorderingen-----------------------------------------------------------------------
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        ' Each receivable row needs an identification number and a book value, for
                        ' non-current and current specifications alike.
                        sFoutmelding = sPeriode & "Van alle langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ReceivablesGroupCompaniesNonCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ReceivablesOtherRelatedPartiesNonCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "OtherFinancialFixedAssetsNonCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Van alle overige langlopende vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    'Kortlopende vorderingen-----------------------------------------------------------------------
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Van alle kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ReceivablesGroupCompaniesCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Van alle kortlopende vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "ReceivablesOtherRelatedPartiesCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Van alle kortlopende vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "OtherReceivablesCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Van alle overige kortlopende vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    '--Langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ReceivablesShareholdersParticipatingInterestsNonCurrent", dtToelichtingBalans, "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent") Then
                        ' Three of the four non-current receivable sums pass a sixth argument
                        ' naming a short-term-part field, and their messages speak of the total
                        ' including that part. OtherFinancialFixedAssets and all current
                        ' receivable sums pass only five arguments.
                        sFoutmelding = sPeriode & "Langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Langlopende vorderingen op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ReceivablesGroupCompaniesNonCurrent", dtToelichtingBalans, "ReceivablesGroupCompaniesNonCurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesGroupCompanies") Then
                        sFoutmelding = sPeriode & "Langlopende vorderingen op groepsmaatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Langlopende vorderingen op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ReceivablesOtherRelatedPartiesNonCurrent", dtToelichtingBalans, "ReceivablesOtherRelatedPartiesNonCurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent") Then
                        sFoutmelding = sPeriode & "Langlopende vorderingen op overige verbonden maatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Overige langlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "OtherFinancialFixedAssets", dtToelichtingBalans, "OtherFinancialFixedAssetsNonCurrentSpecification", "BalanceSheetValueReceivables") Then
                        ' Pairs the OtherFinancialFixedAssets balance field with
                        ' OtherFinancialFixedAssetsNonCurrentSpecification, whose name differs
                        ' from the balance field's.
                        sFoutmelding = sPeriode & "Overige langlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ReceivablesShareholdersParticipatingInterestsCurrent", dtToelichtingBalans, "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "BalanceSheetValueReceivables") Then
                        ' The current receivable sums compare the current balance field directly
                        ' with its specification; no short-term-part field takes part.
                        sFoutmelding = sPeriode & "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende vorderingen op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ReceivablesGroupCompaniesCurrent", dtToelichtingBalans, "ReceivablesGroupCompaniesCurrentSpecification", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Kortlopende vorderingen op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende vorderingen op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "ReceivablesOtherRelatedPartiesCurrent", dtToelichtingBalans, "ReceivablesOtherRelatedPartiesCurrentSpecification", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Kortlopende vorderingen op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Overige kortlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "OtherReceivables", dtToelichtingBalans, "OtherReceivablesCurrentSpecification", "BalanceSheetValueReceivables") Then
                        sFoutmelding = sPeriode & "Overige kortlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    If iPeriode = 1 Then
                        ' Switch to the payables table, which the remaining twelve required-field
                        ' checks and twelve sum checks of this pass read.
                        dtToelichtingBalans = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
                    ElseIf iPeriode = 2 Then
                        dtToelichtingBalans = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode
                    End If
                    'Langlopende verplichtingen------------------------------------------------------------------
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "SubordinatedLoansNonCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "PayablesShareholdersParticipatingInterestsNonCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "PayablesGroupCompaniesNonCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "PayablesOtherRelatedPartiesNonCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    ' The credit-institution specifications use IdentificationNumberBankOverdrafts
                    ' as their identification column instead of IdentificationNumberPayables.
                    ' Their book value column is the same BalanceSheetValuePayables.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "BankOverdraftsNonCurrentSpecification", "IdentificationNumberBankOverdrafts", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "OtherPayablesNonCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle langlopende overige schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    'Kortlopende verplichtingen------------------------------------------------------------------
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "SubordinatedLoansCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        ' The current payable checks repeat the non-current set, category by
                        ' category, with the Current specification names.
                        sFoutmelding = sPeriode & "Van alle kortlopende achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "PayablesShareholdersParticipatingInterestsCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "PayablesGroupCompaniesCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle kortlopende schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "PayablesOtherRelatedPartiesCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle kortlopende schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "BankOverdraftsCurrentSpecification", "IdentificationNumberBankOverdrafts", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle kortlopende schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(dtToelichtingBalans, "OtherPayablesCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Van alle overige kortlopende schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    '--Langlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "SubordinatedLoansNonCurrent", dtToelichtingBalans, "SubordinatedLoansNonCurrentSpecification", "BalanceSheetValuePayables") Then
                        ' Payable sums mirror the receivable ones: each balance total in dt is
                        ' compared with the BalanceSheetValuePayables amounts of its matching
                        ' specification.
                        sFoutmelding = sPeriode & "Langlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesShareholdersParticipatingInterestsNonCurrent", dtToelichtingBalans, "PayablesShareholdersParticipatingInterestsNonCurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent") Then
                        ' Four non-current payable groups pass a short-term-part field as the
                        ' sixth argument: participations, group companies, other related parties
                        ' and credit institutions. Subordinated loans and other long-term payables
                        ' do not.
                        sFoutmelding = sPeriode & "Langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Langlopende schulden aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesGroupCompaniesNonCurrent", dtToelichtingBalans, "PayablesGroupCompaniesNonCurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesGroupCompanies") Then
                        sFoutmelding = sPeriode & "Langlopende schulden aan groepsmaatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Langlopende schulden aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesOtherRelatedPartiesNonCurrent", dtToelichtingBalans, "PayablesOtherRelatedPartiesNonCurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent") Then
                        sFoutmelding = sPeriode & "Langlopende schulden aan overige verbonden maatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Langlopende schulden aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesCreditInstitutionsNonCurrent", dtToelichtingBalans, "BankOverdraftsNonCurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesCreditInstitutions") Then
                        ' PayablesCreditInstitutionsNonCurrent is checked against
                        ' BankOverdraftsNonCurrentSpecification, so here the specification name
                        ' does not follow the balance field's name.
                        sFoutmelding = sPeriode & "Langlopende schulden aan kredietinstellingen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Langlopende overige schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "OtherLongTermPayables", dtToelichtingBalans, "OtherPayablesNonCurrentSpecification", "BalanceSheetValuePayables") Then
                        ' OtherLongTermPayables is matched with
                        ' OtherPayablesNonCurrentSpecification, another pair whose names differ.
                        sFoutmelding = sPeriode & "Langlopende overige schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "SubordinatedLoansCurrent", dtToelichtingBalans, "SubordinatedLoansCurrentSpecification", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Kortlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesShareholdersParticipatingInterestsCurrent", dtToelichtingBalans, "PayablesShareholdersParticipatingInterestsCurrentSpecification", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende schulden aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesGroupCompaniesCurrent", dtToelichtingBalans, "PayablesGroupCompaniesCurrentSpecification", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Kortlopende schulden aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende schulden aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesOtherRelatedPartiesCurrent", dtToelichtingBalans, "PayablesOtherRelatedPartiesCurrentSpecification", "BalanceSheetValuePayables") Then
                        sFoutmelding = sPeriode & "Kortlopende schulden aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Kortlopende schulden aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesCreditInstitutionsCurrent", dtToelichtingBalans, "BankOverdraftsCurrentSpecification", "BalanceSheetValuePayables") Then
                        ' The current credit-institution total is likewise paired with
                        ' BankOverdraftsCurrentSpecification.
                        sFoutmelding = sPeriode & "Kortlopende schulden aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    '--Overige kortlopende schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie
                    If Not CheckOpGelijkheidSamenstellendeDelen(dt, "PayablesOtherCurrent", dtToelichtingBalans, "OtherPayablesCurrentSpecification", "BalanceSheetValuePayables") Then
                        ' Last check of the pass. After Next the whole block repeats for period 2
                        ' when bAantalPeriodes is 2, and every message then carries the "Vorige
                        ' periode - " prefix.
                        sFoutmelding = sPeriode & "Overige kortlopende schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                Next
            Case sToelichtingWenv
                'Minimaal 1 activiteit en per activiteit minimaal de naam invullen.----------------------------------
                If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation") Then
                    ' Two separate rules apply to OperationSpecification in the notes table: at
                    ' least one row must have a NameOperation, and every row must have one. They
                    ' are reported independently, so both messages can appear together.
                    sFoutmelding = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If
                If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation") Then
                    sFoutmelding = "Per activiteit dient de naam van de activiteit gevuld te zijn"
                    VulTekstCheckData(sFoutmelding, sOnderdeel)
                End If
            Case sOverigeToelichtingen

                'minimum 1 bestuurder/vennoot gevuld.-------------------------------
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    ' For BV and NV, at least one director row needs a FamilyName. The extra text
                    ' limits this to rows with IsCommissaris=0 and
                    ' IsVoormaligBestuurderOfCommissaris=0, so supervisory or former directors
                    ' alone do not satisfy the rule.
                    If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "DirectorsSupervisoryDirectorsSpecification", "FamilyName", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0") Then
                        sFoutmelding = "Er dient minimaal 1 bestuurder namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    ' Rows with an empty DirectorsRegistrationChamberOfCommerce are treated as
                    ' natural persons and need first name, family name and date of birth. The
                    ' empty fourth column slot adds no requirement.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "DirectorsSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND DirectorsRegistrationChamberOfCommerce=''") Then
                        sFoutmelding = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                    ' Rows with a non-empty registration number are treated as legal persons and
                    ' need only a FamilyName. The three empty slots add no further required
                    ' columns.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "DirectorsSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND DirectorsRegistrationChamberOfCommerce<>''") Then
                        sFoutmelding = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                Else
                    ' For every other legal form, PartnersSpecification is used instead of the
                    ' director specification. At least one partner needs a FamilyName.
                    If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification", "FamilyName") Then
                        sFoutmelding = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If

                    ' Every partner needs first name, family name and date of birth. No filter
                    ' text is passed here, so the rule applies to all partner rows.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification", "FirstName", "FamilyName", "DateOfBirth") Then
                        sFoutmelding = "Per vennoot dient de voor- en achternaam en de geboortedatum gevuld te zijn"
                        VulTekstCheckData(sFoutmelding, sOnderdeel)
                    End If
                End If
        End Select

        ' Returns bFalse as set at the start. The results of the checks are available only through
        ' the messages passed to VulTekstCheckData.
        Return bFalse

    End Function

End Class
End Namespace
