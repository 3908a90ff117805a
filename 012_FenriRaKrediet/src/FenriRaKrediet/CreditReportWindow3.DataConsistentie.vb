' Checks the data entered for one section of a credit report and records every rule it breaks:
' required fields, date order, sign rules, and whether balance and profit-and-loss amounts match
' their detail lists. CheckDataConsistentie takes a section key and uses Select Case against the
' shared section constants to pick one block of checks. Each block reads the window's shared
' virtual data tables, where row 0 holds the current period and row 1 the previous one. Each
' failed rule builds a Dutch message and hands it, with the section key, to VulTekstCheckData, so
' one call can report many findings instead of stopping at the first. The shared flag
' bVorigePeriodeOpnemen decides whether previous-period rows are also checked. The shared field
' sTekstCheckGelijkheid carries the numeric detail that is appended to mismatch messages.
Imports System.Windows.Markup
Imports System.Windows
Imports System

Imports BRANODEX
Imports FenriRaKrediet.csXBRLdocument

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window


    ''' <summary>
    ''' Runs only the checks for the section named by sOnderdeel and reports each failure through
    ''' VulTekstCheckData. The checks are independent, so a section with several faults produces
    ''' several messages in the order the checks appear below. The data must already be loaded into
    ''' the shared virtual tables before this is called, because every block reads fixed row indexes
    ''' without looking at row counts first.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean

        ' The function result is set here and never changed afterwards, so every path returns
        ' True. Findings leave the method only through VulTekstCheckData, and a caller that wants
        ' to know whether anything failed must look at what that collected.
        CheckDataConsistentie = True
        ' Holds the "Huidige periode - " or "Vorige periode - " prefix in the looped sections, so
        ' one message text can serve both periods and the user can still tell them apart.
        Dim sOnderdeelNaam As String = ""
        Dim sTekstCheck As String = ""

        ' Upper bound for the period loops in the balance and profit-and-loss sections: 1 checks
        ' only the current period, and 2 also checks the previous period. A Byte is enough because
        ' only these two values occur.
        Dim iBeginLus As Byte = 1 : If bVorigePeriodeOpnemen Then iBeginLus = 2

        ' Section keys that match none of the Case values below run no checks and simply return
        ' True.
        Select Case sOnderdeel

            ' General company data: identity fields, addresses, bank data, the business code, the
            ' reporting dates and, for consolidated reports, the listed participations.
            Case sAlgemeen

                ' Both the general table and the credit table are read at row 0 only, so each must
                ' hold at least one row or the indexer throws before any check runs.
                With virtualPMdtAlgemeen.Rows(0)
                    Dim kredietRow As DataRow = virtualPMdtKrediet.Rows(0)

                    ' ToString turns a DBNull cell into an empty string, so both a missing value
                    ' and blank text trigger the required-field message. The next several checks
                    ' rely on the same rule.
                    If .Item("NameBusiness").ToString = "" Then
                        sTekstCheck = "De handelsnaam van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If .Item("StatutoryNameEntity").ToString = "" Then
                        sTekstCheck = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If .Item("LegalForm").ToString = "" Then
                        sTekstCheck = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If .Item("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                        sTekstCheck = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If .Item("EmailAddressFull").ToString = "" Then
                        sTekstCheck = "Het emailadres van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The Chamber of Commerce number comes from HaalKvknummer and not from a
                    ' column of the row, so it is validated in whatever form that method returns.
                    If HaalKvknummer() = "" Then
                        sTekstCheck = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    Dim sPostcodeStatutaireVestigingsplaats As String = .Item("PostalCodeStatutoryPlaceOfResidence").ToString
                    Dim sStatutaireVestigingsplaats As String = .Item("StatutoryPlaceOfResidence").ToString

                    ' One message covers both parts of the registered address. Or does not
                    ' short-circuit, but both operands are plain string comparisons, so evaluating
                    ' both is harmless.
                    If sPostcodeStatutaireVestigingsplaats = "" Or sStatutaireVestigingsplaats = "" Then
                        sTekstCheck = "De postcode of plaats van het statutair adres ontbreekt. Dit zijn verplichte velden."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The street and house-number rule applies only when the credit row's
                    ' post-office-box flag is False. With a box address the street fields are not
                    ' checked at all. An empty street also passes, because a house number is only
                    ' required once a street is filled in.
                    If CBool(kredietRow.Item("AlgemeenPostbusAdres")) = False Then
                        If .Item("StreetNameNL").ToString <> "" Then
                            If .Item("HouseNumberNL").ToString = "" Then
                                sTekstCheck = "Het huisnummer van het vestigingsadres ontbreekt. Dit is een verplicht individueel veld indien de straat is ingevuld."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If
                        End If
                    End If

                    If .Item("NameIntermediary").ToString = "" Then
                        sTekstCheck = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If .Item("NameCompiler").ToString = "" Then
                        sTekstCheck = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Read once into a local so the empty check and the length check below test
                    ' the same text.
                    Dim sRekeningnummerBank As String = .Item("AccountNumberBank").ToString

                    ' An empty account number and a wrong length produce different messages, and
                    ' only one of the two can appear. The length is counted on the raw text, so
                    ' spaces or separators count as characters: a value with 17 characters, or 18
                    ' characters plus one space, is reported.
                    If sRekeningnummerBank = "" Then
                        sTekstCheck = "Het IBAN bankrekeningnummer ontbreekt. Dit is een verplicht veld en dient uit 18 tekens (cijfers en letters) te bestaan."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    Else
                        If sRekeningnummerBank.Length <> 18 Then
                            sTekstCheck = "Het IBAN bankrekeningnummer dient uit 18 tekens (cijfers en letters) te bestaan."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                    Dim sBankNaam As String = .Item("BankName").ToString

                    ' The message is about the bank name, but it is also raised when the shared
                    ' sBerichtsoortSBRManager field is empty, whatever the bank name in the row
                    ' holds.
                    If sBerichtsoortSBRManager = "" Or sBankNaam = "" Then
                        sTekstCheck = "De naam van de bestemmende bank ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    Dim sSbiCode As String = .Item("SbiBusinessCode").ToString
                    ' The code must be 4 to 6 characters long and must be accepted by
                    ' PMfuncties.CheckSbiCode for the current reporting year iRapportageJaar.
                    ' Because Or evaluates every operand, CheckSbiCode is still called for an
                    ' empty or badly sized code. A 3-character code fails on length alone, while a
                    ' 5-character code passes only if the year-specific check also accepts it.
                    If sSbiCode = "" Or sSbiCode.Length < 4 Or sSbiCode.Length > 6 Or PMfuncties.CheckSbiCode(sSbiCode, iRapportageJaar) = False Then
                        sTekstCheck = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' This tests only for DBNull, unlike the ToString checks above, so the cell is
                    ' expected to hold either a date or no value.
                    If .Item("DocumentCreationDate") Is DBNull.Value Then
                        sTekstCheck = "De datum van aanmaak van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' This gate sends the method into the missing-date branch as soon as any
                    ' required date is absent. The current start and end dates are always
                    ' required, and the previous-period pair is required only when
                    ' bVorigePeriodeOpnemen is set. The Else branch converts the dates with CDate,
                    ' which cannot take DBNull, so all ordering checks are skipped until every
                    ' required date is present.
                    If IsDBNull(.Item("StartDateForFinancialPeriod")) Or IsDBNull(.Item("EndDateForFinancialPeriod")) _
                        Or (bVorigePeriodeOpnemen And (IsDBNull(kredietRow.Item("StartDateForFinancialPeriodVorigePeriode")) Or IsDBNull(kredietRow.Item("EndDateForFinancialPeriodVorigePeriode")))) Then
                        ' Each missing date gets its own message, so if the start and end dates
                        ' are both empty the user sees two findings and not one combined one.
                        If IsDBNull(.Item("StartDateForFinancialPeriod")) Then
                            sTekstCheck = "De begindatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        If IsDBNull(.Item("EndDateForFinancialPeriod")) Then
                            sTekstCheck = "De einddatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' The previous-period dates are reported missing only when the previous
                        ' period is included, which matches the condition used in the gate above.
                        If bVorigePeriodeOpnemen Then
                            If IsDBNull(kredietRow.Item("StartDateForFinancialPeriodVorigePeriode")) Then
                                sTekstCheck = "De begindatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If
                            If IsDBNull(kredietRow.Item("EndDateForFinancialPeriodVorigePeriode")) Then
                                sTekstCheck = "De einddatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If
                        End If
                    Else
                        ' Converting here is possible because the gate above has already ruled out
                        ' DBNull for every date this branch reads.
                        Dim dStartdatum As Date = CDate(.Item("StartDateForFinancialPeriod"))
                        Dim dEinddatum As Date = CDate(.Item("EndDateForFinancialPeriod"))
                        ' Only a start date later than the end date is reported. A period that
                        ' starts and ends on the same day passes.
                        If dStartdatum > dEinddatum Then
                            sTekstCheck = "De begindatum van de rapportage (" & Format(dStartdatum, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dEinddatum, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' CBool on a string accepts "True", "False" or a numeric text. A DBNull
                        ' status turns into an empty string through ToString and counts as not
                        ' adopted.
                        If .Item("DocumentAdoptionStatus").ToString <> "" AndAlso CBool(.Item("DocumentAdoptionStatus").ToString) Then
                            ' The adoption date is checked only when the adoption status parses to
                            ' True. When a report is marked as adopted but has no adoption date,
                            ' only the missing-date message is raised and the ordering check is
                            ' skipped.
                            If .Item("DocumentAdoptionDate") Is DBNull.Value Then
                                sTekstCheck = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            Else
                                Dim dVaststellingsdatum As Date = CDate(.Item("DocumentAdoptionDate"))
                                ' The adoption date must fall strictly after the period end. An
                                ' adoption date on the same day as the end date is reported, as is
                                ' any earlier one.
                                If dVaststellingsdatum <= dEinddatum Then
                                    sTekstCheck = "De datum van vaststelling (" & Format(dVaststellingsdatum, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dEinddatum, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                                End If
                            End If
                        End If

                        ' These previous-period ordering checks use dStartdatum from the current
                        ' period, so they must stay inside this Else branch, where that value has
                        ' been converted.
                        If bVorigePeriodeOpnemen Then

                            ' The gate above has already ensured that both previous-period dates
                            ' are present whenever bVorigePeriodeOpnemen is set, so these
                            ' conversions have values to work on.
                            Dim dStartdatumVorigePeriode As Date = CDate(kredietRow.Item("StartDateForFinancialPeriodVorigePeriode"))
                            Dim dEinddatumVorigePeriode As Date = CDate(kredietRow.Item("EndDateForFinancialPeriodVorigePeriode"))
                            If dStartdatumVorigePeriode > dEinddatumVorigePeriode Then
                                sTekstCheck = "Vorige periode - De begindatum van de vorige periode (" & Format(dStartdatumVorigePeriode, "dd-MM-yyyy") & ") mag niet voorbij de einddatum van de vorige periode (" & Format(dEinddatumVorigePeriode, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If
                            ' The previous period must end strictly before the current one starts.
                            ' A previous period that ends on the current start day, or overlaps
                            ' it, is reported.
                            If dEinddatumVorigePeriode >= dStartdatum Then
                                sTekstCheck = "Vorige periode - De einddatum van de vorige periode (" & Format(dEinddatumVorigePeriode, "dd-MM-yyyy") & ") moet voor de begindatum van de rapportage (" & Format(dStartdatum, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If

                            If CBool(kredietRow.Item("DocumentAdoptionStatusVorigePeriode").ToString) Then
                                ' This mirrors the current-period adoption rule: an adopted
                                ' previous report needs an adoption date strictly after the
                                ' previous period's end.
                                If kredietRow.Item("DocumentAdoptionDateVorigePeriode") Is DBNull.Value Then
                                    sTekstCheck = "De datum van vaststelling van de vorige periode ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                                Else
                                    Dim dVaststellingsdatumVorigePeriode As Date = CDate(kredietRow.Item("DocumentAdoptionDateVorigePeriode"))
                                    If dVaststellingsdatumVorigePeriode <= dEinddatumVorigePeriode Then
                                        sTekstCheck = "De datum van vaststelling van de vorige periode (" & Format(dVaststellingsdatumVorigePeriode, "dd-MM-yyyy") & ") dient na de einddatum van de vorige periode (" & Format(dEinddatumVorigePeriode, "dd-MM-yyy") & ") te liggen."
                                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                                    End If
                                End If
                            End If

                        End If
                    End If

                    ' Each activity row in OperationSpecification must carry a previous-period
                    ' turnover. False is passed as the period flag, because the previous-period
                    ' value lives in its own column and not in a second period.
                    If bVorigePeriodeOpnemen Then
                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", "", "", "", "") = False Then
                            sTekstCheck = "Per activiteit dient de omzet van de vorige periode gevuld te zijn (Algemene gegevens)"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' Row 1 of the profit-and-loss table is the previous period, the same
                        ' index convention the period loops below use.
                        Dim dNettoOmzetVorigePeriode As Double = HaalWaarde(virtualPMdtWenv.Rows(1).Item("NetRevenue").ToString)
                        Dim sSom As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", False)
                        If sSom = "" Then
                            sSom = "0"
                        End If
                        Dim dSom As Double = Convert.ToDouble(sSom)
                        ' Net revenue may exceed the sum of activity turnovers but must not fall
                        ' below it. For example, revenue 1000 against activities of 600 and 500
                        ' gives "(1000<1100)" in the message, while revenue 1100 passes.
                        If dNettoOmzetVorigePeriode < dSom Then
                            ' sTekstCheckGelijkheid is a shared field, so this assignment also
                            ' replaces whatever detail text an earlier check left there.
                            sTekstCheckGelijkheid = "(" & dNettoOmzetVorigePeriode.ToString & "<" & dSom.ToString & ")"
                            sTekstCheck = "Vorige periode - Netto-omzet vorige periode in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten (Algemene gegevens) " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                    ' The previous-period employee counts live in the credit row, not in the
                    ' Overige toelichtingen table that the current-period check further down
                    ' reads.
                    If bVorigePeriodeOpnemen Then
                        Dim dTotaalGemiddeldAantalWerknemers As Double = 0.0 : Dim dWerknemersNederland As Double = 0.0 : Dim dWerknemersBuitenland As Double = 0.0
                        ' Parsing uses the Dutch culture, where a comma is the decimal separator
                        ' and a dot groups thousands.
                        Dim ciEn As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")

                        ' Each dot is turned into a comma before parsing, so "2.5" and "2,5" both
                        ' read as two and a half. TryParse leaves 0 when the text is empty or
                        ' cannot be parsed, so a blank count takes part in the sum as zero.
                        Double.TryParse(Replace(kredietRow.Item("AverageNumberEmployeesVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dTotaalGemiddeldAantalWerknemers)
                        Double.TryParse(Replace(kredietRow.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersNederland)
                        Double.TryParse(Replace(kredietRow.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersBuitenland)

                        ' The counts are compared exactly as Doubles. A total of 10 with 7,5 in
                        ' the Netherlands and 2.5 abroad passes, and so do three empty fields,
                        ' which all read as 0. A total of 10 with 6 and 3 is reported.
                        If dWerknemersNederland + dWerknemersBuitenland <> dTotaalGemiddeldAantalWerknemers Then
                            sTekstCheck = "Vorige periode - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' The wages rule applies only to the two legal forms named here, which are
                        ' compared as exact Dutch strings in sActieveRechtsvorm.
                        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                            Dim sLonenEnSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(1).Item("WagesAndSalariesEmployees").ToString
                            ' An empty average staff count is allowed unless previous-period wages
                            ' for employees are filled in. The test is on text, so a wage entered
                            ' as "0" still counts as filled in.
                            If kredietRow.Item("AverageNumberEmployeesVorigePeriode").ToString = "" And sLonenEnSalarissenWerknemers <> "" Then
                                sTekstCheck = "Vorige periode - Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de vorige periode' (Algemene gegevens) ook ingevuld zijn"
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If
                        End If
                    End If

                    ' The checks on consolidated and non-consolidated participations run for every
                    ' report type other than "Vennootschappelijk". Each category needs the name,
                    ' place, Chamber of Commerce number and share in issued capital on every
                    ' listed entity.
                    If sActieveJaarrekeningType <> "Vennootschappelijk" Then

                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationFullyIncludedSpecification", _
                            "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                            sTekstCheck = "Geconsolideerde belangen - volledig geconsolideerd - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationPartiallyIncludedSpecification", _
                            "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                            sTekstCheck = "Geconsolideerde belangen - deel evenredig aan gehouden bedrag - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification", _
                            "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                            sTekstCheck = "Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestAtNetAssetValueSpecification", _
                            "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                            sTekstCheck = "Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification", _
                            "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                            sTekstCheck = "Niet-geconsolideerde belangen - meer dan 20% deelname - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If
                End With
            ' Balance checks run once per period. Each pass reports missing detail fields, sign
            ' rules, totals that do not balance, and balance amounts that do not equal the sum of
            ' their specification rows.
            Case sBalans
                Dim bKolom As Boolean = False
                Dim balansRow As DataRow = Nothing
                Dim toelichtingBalansRow As DataRow = Nothing
                ' Read once before the loop, because whether the balance is before or after profit
                ' appropriation is a general setting and not a per-period value.
                Dim sResultaatbestemmingBalans As String = virtualPMdtAlgemeen.Rows(0).Item("BalanceSheetBeforeAfterAppropriationResults").ToString

                ' Pass 1 checks the current period. Pass 2 runs only when iBeginLus is 2 and
                ' checks the previous period.
                For i As Integer = 1 To iBeginLus
                    ' bKolom is False on the current pass and True on the previous pass. It is
                    ' handed to every helper call below so the helpers can pick the matching
                    ' period. balansRow and toelichtingBalansRow are switched to row 0 or row 1 to
                    ' match.
                    If i = 1 Then sOnderdeelNaam = "Huidige periode - " : bKolom = False
                    If i = 1 Then balansRow = virtualPMdtBalans.Rows(0) : toelichtingBalansRow = virtualPMdtToelichtingBalans.Rows(0)
                    If i = 2 Then sOnderdeelNaam = "Vorige periode - " : bKolom = True
                    If i = 2 Then balansRow = virtualPMdtBalans.Rows(1) : toelichtingBalansRow = virtualPMdtToelichtingBalans.Rows(1)
                    ' The equity checks for natural persons run only for legal forms other than
                    ' the two company forms named here.
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        ' When a CheckOpGelijkheidSamenstellendeDelen call returns False, the
                        ' message takes its numeric detail from the shared sTekstCheckGelijkheid
                        ' field, which this method does not set on that path.
                        If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "EquityBusinessNaturalPersons", _
                                                                virtualPMdtToelichtingBalansMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson", "") = False Then
                            sTekstCheck = sOnderdeelNaam & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        ' The equity movement check runs only on the current pass and only when
                        ' the previous period is included, because it needs the previous balance
                        ' in row 1 as its starting point.
                        If bKolom = False And bVorigePeriodeOpnemen Then
                            Dim dEigenVermogenHuidig As Double = HaalWaarde(balansRow.Item("Equity").ToString)
                            Dim dPrivestortingen As Double = HaalWaarde(toelichtingBalansRow.Item("PrivateDepositesNaturalPersons").ToString)
                            Dim dPriveOpnamen As Double = HaalWaarde(toelichtingBalansRow.Item("PrivateIntakesNaturalPersons").ToString)
                            Dim dEigenVermogenVoorig As Double = HaalWaarde(virtualPMdtBalans.Rows(1).Item("Equity").ToString)
                            ' The result for the period comes from row 0 of the profit-and-loss
                            ' table, which is the current period.
                            Dim dResultaat As Double = HaalWaarde(virtualPMdtWenv.Rows(0).Item("TotalResult").ToString)
                            ' Current equity must equal previous equity plus the result plus
                            ' private deposits minus private withdrawals, compared exactly. For
                            ' example, 50000 + 12000 + 3000 - 8000 = 57000, so a current equity of
                            ' 56000 is reported as "(56000 <> 50000 + 12000 + 3000 - 8000)".
                            If dEigenVermogenHuidig <> (dEigenVermogenVoorig + dResultaat + dPrivestortingen - dPriveOpnamen) Then
                                sTekstCheckGelijkheid = "(" & dEigenVermogenHuidig.ToString _
                                                & " <> " & dEigenVermogenVoorig.ToString & " + " & dResultaat.ToString & " + " & dPrivestortingen.ToString & " - " & dPriveOpnamen.ToString & ")"
                                sTekstCheck = "Eigen vermogen (huidige periode) moet gelijk zijn aan Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode)  + Privé stortingen (huidige periode) - Privé opnamen (huidige periode) " _
                                                & sTekstCheckGelijkheid
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If

                        End If
                    End If

                    ' Every listed participation needs its name, place, Chamber of Commerce number
                    ' and share in issued capital for the period selected by bKolom.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestsSpecification", _
                            "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The bad-debt provision may be zero or negative. A positive value is
                    ' reported, so -500 passes and 500 does not.
                    Dim reserveDubieuzeDebiteuren As Double = HaalWaarde(toelichtingBalansRow.Item("TradeReceivablesProvisionBadDebts").ToString)
                    If reserveDubieuzeDebiteuren > 0.0 Then
                        sTekstCheck = sOnderdeelNaam & "Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' When the balance is drawn up after profit appropriation ("Na"), the
                    ' undivided-result field must be left empty. The test is on the text, so even
                    ' "0" is reported.
                    If sResultaatbestemmingBalans = "Na" Then
                        If balansRow.Item("ResultForTheYear").ToString <> "" Then
                            sTekstCheck = sOnderdeelNaam & "Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                    ' Both totals are compared as text, so two equal amounts written differently
                    ' count as a mismatch.
                    Dim sTotaalTallano As String = balansRow.Item("Assets").ToString
                    Dim sTotaalPassiva As String = balansRow.Item("EquityAndLiabilities").ToString
                    ' Empty totals are shown as "leeg" in the detail text. Two empty totals count
                    ' as equal here, which is why the next check reports missing totals on its
                    ' own. If only one total is empty, both messages appear.
                    If sTotaalTallano <> sTotaalPassiva Then
                        sTekstCheckGelijkheid = "(" & IIf(sTotaalTallano = "", "leeg", sTotaalTallano) & "<>" & IIf(sTotaalPassiva = "", "leeg", sTotaalPassiva) & ")"
                        sTekstCheck = sOnderdeelNaam & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Entering 0 satisfies this rule and, when both sides are 0, the balance check
                    ' above as well.
                    If sTotaalTallano = "" Or sTotaalPassiva = "" Then
                        sTekstCheck = sOnderdeelNaam & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The balance-sheet trade receivables and the bad-debt provision are combined
                    ' through AlgemeneAfTrekking, so that the balance figure can be compared with
                    ' the ageing specification on the same footing.
                    Dim sHandelsvorderingenBalans As String = AlgemeneAfTrekking(balansRow.Item("TradeReceivables").ToString, _
                                                toelichtingBalansRow.Item("TradeReceivablesProvisionBadDebts").ToString, "", "", "")
                    ' The four ageing buckets (30, 60, 90 and over 90 days) are added through
                    ' AlgemeneOpTelling, which takes a fixed list of arguments. The unused slots
                    ' are passed as empty strings.
                    Dim sHandelsVorderingen As String = AlgemeneOpTelling(toelichtingBalansRow.Item("TradeReceivablesThirtyDays").ToString, _
                        toelichtingBalansRow.Item("TradeReceivablesSixtyDays").ToString, toelichtingBalansRow.Item("TradeReceivablesNinetyDays").ToString, _
                        toelichtingBalansRow.Item("TradeReceivablesAboveNinetyDays").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "")
                    ' The two amounts are compared as the text the helpers return, and an empty
                    ' side is shown as "leeg" in the message.
                    If sHandelsVorderingen <> sHandelsvorderingenBalans Then
                        sTekstCheckGelijkheid = "(" & IIf(sHandelsVorderingen = "", "leeg", sHandelsVorderingen) & "<>" _
                                    & IIf(sHandelsvorderingenBalans = "", "leeg", sHandelsvorderingenBalans) & ")"
                        sTekstCheck = sOnderdeelNaam & "Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans (exclusief de voorziening dubieuze debiteuren) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Each land-and-buildings row must have both a register number and a book
                    ' value.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", _
                            "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van onroerend goed dient het registernummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The same two-field rule applies to aircraft and, in the next check, to
                    ' ships. Only the message wording differs.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", _
                            "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", _
                            "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Indien het registernummer schepen is ingevuld, dient de boekwaarde schepen ook ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Each register-goods balance amount must equal the total of the book values
                    ' in its specification. The specification names are the same ones used in the
                    ' presence checks above, so a renamed specification must be changed in both
                    ' places.
                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "LandAndBuildings", _
                                                                virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "AircraftsBalanceSheetValue", _
                                                                virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ShipsBalanceSheetValue", _
                                                                virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The receivables specifications need an identification number and a book
                    ' value on every row. There are eight kinds, split into long-term and
                    ' short-term, and each has the matching sum check further down.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesNoncurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesNoncurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "FinancialFixedAssetsOtherNoncurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle overige langlopende vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesCurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesCurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherCurrentSpecification", _
                            "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle overige kortlopende vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Each receivables balance amount is compared with the total of the book
                    ' values in its specification. The pairing is by name: the long-term other
                    ' financial fixed assets amount is paired with
                    ' FinancialFixedAssetsOtherNoncurrentSpecification.
                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ReceivablesShareholdersParticipatingInterestsNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ReceivablesGroupCompaniesNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesNoncurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende vorderingen op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ReceivablesOtherRelatedPartiesNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesNoncurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende vorderingen op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "FinancialFixedAssetsOther", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "FinancialFixedAssetsOtherNoncurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Overige financiële vaste tallano moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ReceivablesShareholdersParticipatingInterestsCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ReceivablesGroupCompaniesCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende vorderingen op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ReceivablesOtherRelatedPartiesCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende vorderingen op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "ReceivablesOtherCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Overige kortlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The payables specifications follow the same pattern as the receivables: an
                    ' identification number and a book value on every row of each of the ten
                    ' long-term and short-term kinds.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansNoncurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsNoncurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesNoncurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesNoncurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsNoncurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherNoncurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle langlopende overige schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansCurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsCurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesCurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherRelatedPartiesCurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsCurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle kortlopende schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherCurrentSpecification", _
                             "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van alle overige kortlopende schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Each payables balance amount is compared with the total of the book values
                    ' in its specification, paired by the specification names used in the presence
                    ' checks above.
                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "SubordinatedLoansNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesShareholdersParticipatingInterestsNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesGroupCompaniesNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende schulden aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' This balance field is paired with
                    ' PayablesOtherPartiesNoncurrentSpecification, the same specification name as
                    ' in the presence check above, even though the field name reads differently.
                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesOtherRelatedPartiesNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende schulden aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Debts to credit institutions are summed from the BankOverdrafts
                    ' specifications, here the long-term one and further down the short-term one.
                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesCreditInstitutionsNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende schulden aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesOtherNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Overige langlopende schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "SubordinatedLoansCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesShareholdersParticipatingInterestsCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesGroupCompaniesCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende schulden aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesOtherRelatedPartiesCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherRelatedPartiesCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende schulden aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesCreditInstitutionsCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Kortlopende schulden aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesOtherCurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Overige kortlopende schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If
                Next

            ' Profit-and-loss checks apply only to the two company forms. For any other legal form
            ' this section reports nothing.
            Case sWenv
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    Dim wenvRow As DataRow = Nothing
                    Dim toelichtingWenvRow As DataRow = Nothing
                    ' The loop follows the same pattern as the balance section: row 0 on pass 1
                    ' and row 1 on pass 2, when the previous period is included.
                    For i As Integer = 1 To iBeginLus
                        If i = 1 Then sOnderdeelNaam = "Huidige periode - " : wenvRow = virtualPMdtWenv.Rows(0) : toelichtingWenvRow = virtualPMdtToelichtingWenv.Rows(0)
                        If i = 2 Then sOnderdeelNaam = "Vorige periode - " : wenvRow = virtualPMdtWenv.Rows(1) : toelichtingWenvRow = virtualPMdtToelichtingWenv.Rows(1)
                        Dim sPersoneelskosten As String = wenvRow.Item("EmployeeBenefitsExpenses").ToString
                        ' The personnel cost specification is the sum of the pay of managing and
                        ' supervisory directors and the wages and salaries of employees, added
                        ' through AlgemeneOpTelling with the unused slots left empty.
                        Dim sSom As String = AlgemeneOpTelling(toelichtingWenvRow.Item("SalariesAndBenefitsManagingSupervisoryDirectors").ToString, _
                                        toelichtingWenvRow.Item("WagesAndSalariesEmployees").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                        ' Compared as text with the personnel costs in the profit-and-loss
                        ' account, so both sides must come out in the same number format. An empty
                        ' side is shown as "leeg".
                        If sSom <> sPersoneelskosten Then
                            sTekstCheckGelijkheid = "(" & IIf(sSom = "", "leeg", sSom) & "<>" & IIf(sPersoneelskosten = "", "leeg", sPersoneelskosten) & ")"
                            sTekstCheck = sOnderdeelNaam & "Totaal van specificatie 2 van de personeelskosten moet gelijk zijn aan de personeelskosten in de winst-en-verliesrekening " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    Next

                End If

            ' Only the current period row of the balance notes is checked in this section.
            Case sToelichtingBalans
                With virtualPMdtToelichtingBalans.Rows(0)
                    ' The provision for unmarketable inventories follows the same sign rule as the
                    ' bad-debt provision: zero or negative passes, and a positive value is
                    ' reported.
                    Dim reserveIncourante As Double = HaalWaarde(.Item("ProvisionUnmarketableInventories").ToString)
                    If reserveIncourante > 0.0 Then
                        sTekstCheck = "Voorziening incourante voorraden moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                End With
            ' Profit-and-loss notes: the activity list must have at least one named activity, each
            ' activity needs a name and a turnover, and the current net revenue must cover the sum
            ' of the turnovers.
            Case sToelichtingWenv
                ' The empty last argument adds no extra row condition, so any named activity
                ' counts.
                If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "") = False Then
                    sTekstCheck = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If
                ' Unlike the previous-period check in the general section, this one needs both the
                ' activity name and the current turnover on every row.
                If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "TurnoverOperation", "", "", "") = False Then
                    sTekstCheck = "Per activiteit dient de naam en de omzet van de activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                ' Row 0 of the profit-and-loss table is the current period, the counterpart of the
                ' row 1 read in the general section.
                Dim dNettoOmzet As Double = HaalWaarde(virtualPMdtWenv.Rows(0).Item("NetRevenue").ToString)
                Dim sSom As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperation", False)
                If sSom = "" Then
                    sSom = "0"
                End If
                Dim dSom As Double = Convert.ToDouble(sSom)
                ' Only a net revenue below the sum is reported. For example, revenue 800 against
                ' activities totalling 900 gives "(800<900)", and equal amounts pass.
                If dNettoOmzet < dSom Then
                    sTekstCheckGelijkheid = "(" & dNettoOmzet.ToString & "<" & dSom.ToString & ")"
                    sTekstCheck = "Netto-omzet in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten zoals opgenomen in de toelichting op de winst-en-verliesrekening " & sTekstCheckGelijkheid
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If
            ' The intermediary's explanation, kept in the other-data table, must be filled in
            ' exactly when the intermediary's name in the general table is filled in.
            Case sOverigeGegevens
                With virtualPMdtOverigeGegevens.Rows(0)
                    Dim algemeenRow As DataRow = virtualPMdtAlgemeen.Rows(0)
                    Dim sToelichtingIntermediair As String = .Item("IntermediaryReport").ToString
                    Dim sNaamIntermediair As String = algemeenRow.Item("NameIntermediary").ToString
                    ' And binds tighter than Or, so this reads as (explanation empty and name
                    ' filled in) or (explanation filled in and name empty). Both empty or both
                    ' filled in passes, and either one-sided case is reported.
                    If sToelichtingIntermediair = "" And sNaamIntermediair <> "" Or sToelichtingIntermediair <> "" And sNaamIntermediair = "" Then
                        sTekstCheck = "Toelichting intermediair is verplicht als de intermediair gegevens zijn ingevuld (en andersom)."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If
                End With
            ' Other notes: employee counts for the current period, and then either the managing
            ' and supervisory directors (for the two company forms) or the business partners (for
            ' other legal forms).
            Case sOverigeToelichtingen


                With virtualPMdtOverigeToelichtingen.Rows(0)
                    ' The current-period counts are parsed the same way as the previous-period
                    ' counts in the general section: dots become commas, Dutch culture is used,
                    ' and unparseable or empty text counts as 0.
                    Dim dTotaalGemiddeldAantalWerknemers As Double = 0.0 : Dim dWerknemersNederland As Double = 0.0 : Dim dWerknemersBuitenland As Double = 0.0
                    Dim ciEn As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")

                    Double.TryParse(Replace(.Item("AverageNumberEmployees").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dTotaalGemiddeldAantalWerknemers)
                    Double.TryParse(Replace(.Item("AverageNumberEmployeesNetherlands").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersNederland)
                    Double.TryParse(Replace(.Item("AverageNumberEmployeesAbroad").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersBuitenland)

                    ' The count is compared exactly: a total of 4 with 3 in the Netherlands and 1
                    ' abroad passes, while 3 and 0,5 against 4 is reported.
                    If dWerknemersNederland + dWerknemersBuitenland <> dTotaalGemiddeldAantalWerknemers Then
                        sTekstCheck = "Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If
                    If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                        ' The current period's employee wages come from row 0 of the
                        ' profit-and-loss notes, the counterpart of the row 1 used for the
                        ' previous period.
                        Dim sLonenEnSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(0).Item("WagesAndSalariesEmployees").ToString
                        ' Wages entered without an average staff count are reported. A staff count
                        ' without wages is allowed.
                        If .Item("AverageNumberEmployees").ToString = "" And sLonenEnSalarissenWerknemers <> "" Then
                            sTekstCheck = "Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de periode' (Overige toelichtingen) ook ingevuld zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' The trailing condition counts only rows that are neither supervisory
                        ' directors nor former directors or supervisors, so at least one current
                        ' managing director with a family name must be listed.
                        If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0") = False Then
                            sTekstCheck = "Er dient minimaal 1 bestuurder namens de onderneming te zijn ingevuld"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' Rows with an empty Chamber of Commerce registration are natural persons,
                        ' and each needs a first name, a family name and a date of birth.
                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce=''") = False Then
                            sTekstCheck = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' Rows with a Chamber of Commerce registration are legal persons, and each
                        ' needs only a family name, which holds the entity's name.
                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce<>''") = False Then
                            sTekstCheck = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                    Else
                        ' For other legal forms, at least one business partner with a family name
                        ' must be listed, and every partner needs a first name, a family name and
                        ' a date of birth, with no row filter.
                        If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FamilyName", "") = False Then
                            sTekstCheck = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FirstName", "FamilyName", "DateOfBirth", "", "") = False Then
                            sTekstCheck = "Per vennoot dient de voor- en achternaam en de geboortedatum gevuld te zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                End With
        End Select


        ' Returns the value set at the start. Every finding has already been handed to
        ' VulTekstCheckData.
        Return CheckDataConsistentie

    End Function

End Class
End Namespace
