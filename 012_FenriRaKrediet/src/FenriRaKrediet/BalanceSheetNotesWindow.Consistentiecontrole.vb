' Checks the financial-statement data for one section of the window and passes each problem, as a
' Dutch message, to VulTekstCheckData together with that section's name. The caller passes a
' section identifier, and CheckDataConsistentie runs only the matching branch. Each branch reads
' the window's shared in-memory tables, where row 0 of a period table holds the current period and
' row 1 the previous one. The flag bVorigePeriodeOpnemen decides whether previous-period rows and
' dates are checked as well, and the class-level text field sTekstCheckGelijkheid carries the
' compared amounts into the messages. No check stops the run, so one call can report many
' problems.
Imports System.Globalization

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Runs every rule of the chosen section in turn. Each failed rule adds one message through
    ''' VulTekstCheckData, with the section name as the second argument so that messages stay
    ''' grouped by section.
    ''' </summary>
    Private Function CheckDataConsistentie(sOnderdeel As String) As Boolean

        ' No check below assigns this flag, so the function returns True whatever it finds.
        ' Findings reach the user only through the messages handed to VulTekstCheckData.
        Dim bCheckOK As Boolean = True
        ' dRij is reused across sections for whichever single row a section reads. dRij1 and dRij2
        ' hold the statement row and its notes row for the period that a loop is visiting.
        Dim dRij As DataRow
        Dim dRij1 As DataRow
        Dim dRij2 As DataRow
        ' Prefix such as "Huidige periode - " that only the period loops fill. It is put in front
        ' of their messages so the user can tell which period failed.
        Dim sNaamPeriode As String = ""
        Dim sTekstCheckData As String = ""
        ' Number of periods that the balance-sheet and profit-and-loss loops visit. A value of 1
        ' means only row 0 (the current period), and 2 adds row 1 (the previous period).
        Dim iCounter As Byte = 1
        If bVorigePeriodeOpnemen Then iCounter = 2

        ' Each Case compares against a section-name field of the class. A value that matches none
        ' of them runs no check, and the function still returns True.
        Select Case sOnderdeel

            Case sAlgemeen

                ' Row 0 of the general table holds the company and reporting data. Rows(0) throws
                ' on an empty table, so this table must hold at least one row before the method is
                ' called.
                dRij = virtualPMdtAlgemeen.Rows(0)

                Dim dRijK As DataRow
                ' The first row of the credit table carries the post-box flag and every
                ' previous-period date, adoption status and employee count used in this section.
                dRijK = virtualPMdtKrediet.Rows(0)

                ' ToString turns DBNull into an empty string. Each = "" test therefore reports a
                ' null field and a blank field with the same message.
                If dRij("BusinessNames").ToString = "" Then
                    sTekstCheckData = "De handelsnaam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("venjbw2i_LegalEntityName").ToString = "" Then
                    sTekstCheckData = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' Dates are tested against DBNull directly rather than through ToString, because a
                ' date column holds either a date or null.
                If dRij("DateEstablishmentLegalEntity") Is DBNull.Value Then
                    sTekstCheckData = "De oprichtingsdatum ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("LegalEntityLegalForm").ToString = "" Then
                    sTekstCheckData = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' The chamber-of-commerce number comes from HaalKvknummer rather than from this
                ' row, and an empty result counts as missing.
                If HaalKvknummer() = "" Then
                    sTekstCheckData = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' The same appropriation field is read again at the start of the balance section.
                ' There the value "Na" forbids a result for the year.
                If dRij("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                    sTekstCheckData = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("EmailAddressFull").ToString = "" Then
                    sTekstCheckData = "Het emailadres van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                Dim sPostcodeLegalEntityRegisteredOffice As String = dRij("PostalCodeLegalEntityRegisteredOffice").ToString
                Dim sPlaatsLegalEntityRegisteredOffice As String = dRij("LegalEntityRegisteredOffice").ToString

                ' One message covers both fields. A missing postal code, a missing place, or both
                ' give a single entry.
                If sPostcodeLegalEntityRegisteredOffice = "" Or sPlaatsLegalEntityRegisteredOffice = "" Then
                    sTekstCheckData = "De postcode of plaats van het statutair adres ontbreekt. Dit zijn verplichte velden."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' A house number is only demanded for an address that is not a post box and whose
                ' street is filled. With a post box or an empty street, nothing is checked. CBool
                ' needs a non-null value in AlgemeenPostbusAdres, because converting DBNull to
                ' Boolean throws.
                If CBool(dRijK("AlgemeenPostbusAdres")) = False Then
                    If dRij("StreetNameNL").ToString <> "" Then
                        If dRij("HouseNumberNL").ToString = "" Then
                            sTekstCheckData = "Het huisnummer van het vestigingsadres ontbreekt. Dit is een verplicht individueel veld indien de straat is ingevuld."
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If
                    End If
                End If

                ' These intermediary fields are required outright. The other-data section
                ' separately ties the intermediary name to the intermediary report.
                If dRij("NameIntermediary").ToString = "" Then
                    sTekstCheckData = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("DomicileIntermediary").ToString = "" Then
                    sTekstCheckData = "De vestigingsplaats van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("NameCompiler").ToString = "" Then
                    sTekstCheckData = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("TelephoneNumberIntermediary").ToString = "" Then
                    sTekstCheckData = "Het telefoonnummer van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("EmailAddressIntermediary").ToString = "" Then
                    sTekstCheckData = "Het emailadres van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If


                Dim sDestinationBank As String = dRij("DestinationBank").ToString
                ' An empty sBerichtsoortSBRManager field and an empty DestinationBank column raise
                ' this same message.
                If sBerichtsoortSBRManager = "" Or sDestinationBank = "" Then
                    sTekstCheckData = "De bestemmende bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                Dim sAccountNumberBank As String = dRij("AccountNumberBank").ToString
                ' Only the length is tested. An empty value gives the first message, and any
                ' length other than 18, for example 17 or 19 characters, gives the second. The
                ' characters themselves are not validated here.
                If sAccountNumberBank = "" Then
                    sTekstCheckData = "Het IBAN bankrekeningnummer ontbreekt. Dit is een verplicht veld en dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                ElseIf sAccountNumberBank.Length <> 18 Then
                    sTekstCheckData = "Het IBAN bankrekeningnummer dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("BankName").ToString = "" Then
                    sTekstCheckData = "De naam van de bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                Dim sSbiBusinessCode As String = dRij("SbiBusinessCode").ToString

                ' A code passes only if it is 4 to 6 characters long and PMfuncties.CheckSbiCode
                ' accepts it for the year in iRapportageJaar. Because Or evaluates every operand,
                ' CheckSbiCode is also called for an empty or wrongly sized code. A 3-character
                ' code fails on length whatever CheckSbiCode returns.
                If sSbiBusinessCode = "" Or sSbiBusinessCode.Length < 4 Or sSbiBusinessCode.Length > 6 Or PMfuncties.CheckSbiCode(sSbiBusinessCode, iRapportageJaar) = False Then
                    sTekstCheckData = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                If dRij("ReasonDelivery").ToString = "" Then
                    sTekstCheckData = "De reden van aanlevering ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' This condition splits the date checks in two. If any required date is null, only
                ' the missing dates are reported; the previous-period dates count only when
                ' bVorigePeriodeOpnemen is set. Only when all dates are present does the Else
                ' branch compare them, and that split is what lets the Else branch call CDate on
                ' these columns without meeting DBNull. And does not short-circuit, so the
                ' previous-period columns of dRijK are read even when the flag is off and must
                ' exist in the credit table.
                If dRij("StartDateForFinancialPeriod") Is DBNull.Value Or dRij("EndDateForFinancialPeriod") Is DBNull.Value Or dRij("DocumentCreationDate") Is DBNull.Value Or (bVorigePeriodeOpnemen And (dRijK("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value Or dRijK("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value Or dRijK("DocumentCreationDateVorigePeriode") Is DBNull.Value)) Then
                    ' Inside this branch each date is tested on its own, so several missing dates
                    ' give several messages.
                    If dRij("StartDateForFinancialPeriod") Is DBNull.Value Then
                        sTekstCheckData = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If dRij("EndDateForFinancialPeriod") Is DBNull.Value Then
                        sTekstCheckData = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If dRij("DocumentCreationDate") Is DBNull.Value Then
                        sTekstCheckData = "De datum van opmaak van de jaarrekening ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Previous-period dates live in the credit row dRijK, not in the general row.
                    If bVorigePeriodeOpnemen Then
                        If dRijK("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                            sTekstCheckData = "De begindatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If

                        If dRijK("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                            sTekstCheckData = "De einddatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If

                        If dRijK("DocumentCreationDateVorigePeriode") Is DBNull.Value Then
                            sTekstCheckData = "De datum van opmaak van de jaarrekening van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If
                    End If
                Else
                    ' The If above guarantees that both period dates and the creation date are
                    ' non-null here, so these conversions cannot meet DBNull.
                    Dim dStartRapportageperiode As Date = CDate(dRij("StartDateForFinancialPeriod"))
                    Dim dEindRapportageperiode As Date = CDate(dRij("EndDateForFinancialPeriod"))

                    ' A start and end on the same day pass. Only a start strictly after the end is
                    ' reported.
                    If dStartRapportageperiode > dEindRapportageperiode Then
                        sTekstCheckData = "De begindatum van de rapportage (" & Format(dStartRapportageperiode, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dEindRapportageperiode, "dd-MM-yyyy") & ") liggen."
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Without a previous period, the establishment date is compared with the
                    ' current start here. With a previous period, the same comparison is made
                    ' further down against the previous-period start instead.
                    If bVorigePeriodeOpnemen = False Then
                        If dRij("DateEstablishmentLegalEntity") Is DBNull.Value Then
                            'Controle bij nieuwe jaarrekening (niet als vorige periode is opgenomen wordt b.v. geverifieerd)
                        Else
                            Dim datumOprichtingsdatum As Date = CDate(dRij("DateEstablishmentLegalEntity"))
                            ' An establishment date equal to the start date passes, and a later
                            ' one is reported. A null establishment date was already reported as
                            ' missing at the top of the section.
                            If datumOprichtingsdatum > dStartRapportageperiode Then
                                sTekstCheckData = "De oprichtingsdatum (" & Format(datumOprichtingsdatum, "dd-MM-yyyy") & ") mag niet voorbij de begindatum van de rapportage (" & Format(dStartRapportageperiode, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekstCheckData, sOnderdeel)
                            End If
                        End If
                    End If

                    ' CBool converts the column's text, "True", "False" or a number. An empty
                    ' (unanswered) status counts as not adopted.
                    If dRij("DocumentAdoptionStatus").ToString <> "" AndAlso CBool(dRij("DocumentAdoptionStatus").ToString) Then
                        'Als jaarrekening is vastgesteld....
                        If dRij("DocumentAdoptionDate") Is DBNull.Value Then
                            sTekstCheckData = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        Else
                            ' Reached only when the accounts are marked adopted and an adoption
                            ' date is present.
                            Dim dVastgesteldOp As Date = CDate(dRij("DocumentAdoptionDate"))
                            ' The adoption date must fall strictly after the reporting end date.
                            ' An adoption date on the end date itself is reported, as is any
                            ' earlier one.
                            If dVastgesteldOp <= dEindRapportageperiode Then
                                sTekstCheckData = "De datum van vaststelling (" & Format(dVastgesteldOp, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dEindRapportageperiode, "dd-MM-yyy") & ") te liggen."
                                VulTekstCheckData(sTekstCheckData, sOnderdeel)
                            End If

                            ' DocumentCreationDate is non-null here because the outer If sends any
                            ' null creation date to the missing-date branch.
                            Dim dDatumActueleDocument As Date = CDate(dRij("DocumentCreationDate"))

                            ' Creation on the adoption day itself passes. A creation date after
                            ' adoption is reported.
                            If dDatumActueleDocument > dVastgesteldOp Then
                                sTekstCheckData = "De datum van opmaak van de jaarrekening (" & Format(dDatumActueleDocument, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling (" & Format(dVastgesteldOp, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekstCheckData, sOnderdeel)
                            End If

                        End If


                    End If

                    ' With a previous period, its dates are checked for order, for their place
                    ' before the current period, against the establishment date and against its
                    ' own adoption data.
                    If bVorigePeriodeOpnemen Then

                        ' These conversions rely on the outer If: with bVorigePeriodeOpnemen set,
                        ' both previous-period dates had to be non-null to reach the Else branch.
                        Dim dVorigeRapportageperiodeVan As Date = CDate(dRijK("StartDateForFinancialPeriodVorigePeriode"))
                        Dim dVorigeRapportageperiodeTot As Date = CDate(dRijK("EndDateForFinancialPeriodVorigePeriode"))

                        ' Same rule as for the current period: equal start and end dates pass.
                        If dVorigeRapportageperiodeVan > dVorigeRapportageperiodeTot Then
                            sTekstCheckData = "Vorige periode - De begindatum van de vorige periode (" & Format(dVorigeRapportageperiodeVan, "dd-MM-yyyy") & ") mag niet voorbij de einddatum van de vorige periode (" & Format(dVorigeRapportageperiodeTot, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If

                        ' The previous period must end strictly before the current one starts.
                        ' Ending on the current start date fails, while a gap between the two
                        ' periods is allowed.
                        If dVorigeRapportageperiodeTot >= dStartRapportageperiode Then
                            sTekstCheckData = "Vorige periode - De einddatum van de vorige periode (" & Format(dVorigeRapportageperiodeTot, "dd-MM-yyyy") & ") moet voor de begindatum van de huidige periode (" & Format(dStartRapportageperiode, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If

                        ' A null establishment date was already reported as missing at the top of
                        ' the section, so the comparison is skipped.
                        If dRij("DateEstablishmentLegalEntity") Is DBNull.Value Then
                            'Controle bij nieuwe jaarrekening.
                        Else
                            Dim datumOprichtingsdatum As Date = CDate(dRij("DateEstablishmentLegalEntity"))
                            ' The establishment date is checked here against the previous-period
                            ' start. This replaces the current-start check, which runs only when
                            ' no previous period is included.
                            If datumOprichtingsdatum > dVorigeRapportageperiodeVan Then
                                sTekstCheckData = "De oprichtingsdatum (" & Format(datumOprichtingsdatum, "dd-MM-yyyy") & ") mag niet voorbij de begindatum van de vorige periode (" & Format(dVorigeRapportageperiodeVan, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekstCheckData, sOnderdeel)
                            End If
                        End If

                        ' As for the current period, an empty previous-period status counts as not
                        ' adopted.
                        If dRijK("DocumentAdoptionStatusVorigePeriode").ToString <> "" AndAlso CBool(dRijK("DocumentAdoptionStatusVorigePeriode").ToString) Then
                            'Als jaarrekening is vastgesteld....
                            If dRijK("DocumentAdoptionDateVorigePeriode") Is DBNull.Value Then
                                sTekstCheckData = "De datum van vaststelling van de vorige periode ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                VulTekstCheckData(sTekstCheckData, sOnderdeel)
                            Else
                                ' Same adoption rules as for the current period, now applied to
                                ' the previous-period end date and to the previous-period creation
                                ' date taken from dRijK.
                                Dim dVastgesteldOp As Date = CDate(dRijK("DocumentAdoptionDateVorigePeriode"))

                                ' Adoption on the previous-period end date itself fails, as it
                                ' does for the current period.
                                If dVastgesteldOp <= dVorigeRapportageperiodeTot Then
                                    sTekstCheckData = "De datum van vaststelling van de vorige periode (" & Format(dVastgesteldOp, "dd-MM-yyyy") & ") dient na de einddatum van de vorige periode (" & Format(dVorigeRapportageperiodeTot, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                                End If

                                ' Non-null for the same reason as the current creation date: the
                                ' outer If requires DocumentCreationDateVorigePeriode whenever a
                                ' previous period is included.
                                Dim dDatumActueleDocument As Date = CDate(dRijK("DocumentCreationDateVorigePeriode"))

                                If dDatumActueleDocument > dVastgesteldOp Then
                                    sTekstCheckData = "De datum van opmaak van de jaarrekening van de vorige periode (" & Format(dDatumActueleDocument, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling van de vorige periode (" & Format(dVastgesteldOp, "dd-MM-yyyy") & ") liggen."
                                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                                End If


                            End If


                        End If
                    End If
                End If

                ' Runs only when a previous period is included. Each activity must carry a
                ' previous-period turnover, and previous net revenue must cover their sum. The
                ' previous period is selected through the column name
                ' TurnoverOperationVorigePeriode, while the period argument stays False.
                If bVorigePeriodeOpnemen Then
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", "", "", "", "") = False Then
                        sTekstCheckData = "Per activiteit dient de omzet van de vorige periode gevuld te zijn (Algemene gegevens)"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' dRij is reused here for row 1 of the profit-and-loss table, which is the
                    ' previous period. From here on in this section it no longer refers to the
                    ' general row. A check added after this point that needs general fields must
                    ' read virtualPMdtAlgemeen.Rows(0) again.
                    dRij = virtualPMdtWenv.Rows(1)
                    Dim dNettoOmzet As Double = HaalWaarde(dRij("NetRevenue").ToString)
                    ' The helper returns the summed previous-period turnover of the activities as
                    ' text. That text can be empty, which the next line handles.
                    Dim sTotaalOmzet As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", False)
                    If sTotaalOmzet = "" Then sTotaalOmzet = "0"
                    Dim dTotaalOmzet As Double = Convert.ToDouble(sTotaalOmzet)

                    ' Comparison operators in Visual Basic share one precedence level and group
                    ' left to right. This line therefore reads (dNettoOmzet >= dTotaalOmzet) =
                    ' False, meaning net revenue below the sum. Example: net revenue 900 against
                    ' activity turnovers 500 and 600 (sum 1100) is reported with "(900<1100)".
                    If dNettoOmzet >= dTotaalOmzet = False Then
                        ' sTekstCheckGelijkheid is a class-level field that the helper checks
                        ' share. This method writes it just before each of its own messages that
                        ' appends it.
                        sTekstCheckGelijkheid = "(" & dNettoOmzet.ToString & "<" & dTotaalOmzet.ToString & ")"
                        sTekstCheckData = "Vorige periode - Netto-omzet vorige periode in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten (Algemene gegevens) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If
                End If

                If bVorigePeriodeOpnemen Then
                    Dim dAantalGemiddeldeWerknemers As Double = 0.0
                    Dim dAantalGemiddeldeWerknemersNederland As Double = 0.0
                    Dim dAantalGemiddeldeWerknemersBuitenland As Double = 0.0

                    ' Dutch culture makes the comma the decimal separator. Replacing every dot by
                    ' a comma first means that both "3.5" and "3,5" parse as 3.5.
                    Dim cultuurNL As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")

                    ' TryParse leaves 0 in the variable when the text is empty or unreadable, so
                    ' blank counts count as 0. Total, Netherlands and abroad all blank pass. A
                    ' total of 10 with 7 in the Netherlands and 3 abroad passes, while 7 and 2
                    ' fails.
                    Double.TryParse(Replace(dRijK("AverageNumberEmployeesVorigePeriode").ToString, ".", ","), NumberStyles.Any, cultuurNL, dAantalGemiddeldeWerknemers)
                    Double.TryParse(Replace(dRijK("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, ".", ","), NumberStyles.Any, cultuurNL, dAantalGemiddeldeWerknemersNederland)
                    Double.TryParse(Replace(dRijK("AverageNumberEmployeesAbroadVorigePeriode").ToString, ".", ","), NumberStyles.Any, cultuurNL, dAantalGemiddeldeWerknemersBuitenland)

                    ' The comparison is exact, so the Netherlands and abroad counts must add up to
                    ' the total precisely.
                    If dAantalGemiddeldeWerknemersNederland + dAantalGemiddeldeWerknemersBuitenland <> dAantalGemiddeldeWerknemers Then
                        sTekstCheckData = "Vorige periode - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' This requirement applies only to the two company legal forms, which are
                    ' matched by their exact text.
                    If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                        ' Row 1 of the profit-and-loss notes holds the previous-period wages,
                        ' matching the previous-period employee count being checked.
                        Dim sLonenSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(1)("WagesAndSalariesEmployees").ToString

                        ' The raw column text is tested, so a count of 0 counts as filled. Only a
                        ' blank count combined with filled employee wages is reported; a filled
                        ' count with empty wages is accepted.
                        If dRijK("AverageNumberEmployeesVorigePeriode").ToString = "" And sLonenSalarissenWerknemers <> "" Then
                            sTekstCheckData = "Vorige periode - Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de vorige periode' (Algemene gegevens) ook ingevuld zijn"
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)

                        End If

                    End If
                End If

                ' The consolidation specifications are checked for every annual-accounts type
                ' except "Enkelvoudig". The period flag is False on every call, and each call
                ' requires name, location, chamber-of-commerce number and share in capital on
                ' every entry of its specification.
                If sActieveJaarrekeningType <> "Enkelvoudig" Then
                    ' Each call covers one specification. The five calls together span fully
                    ' consolidated interests, partially consolidated interests and three kinds of
                    ' non-consolidated interests, each with its own message.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationFullyIncludedSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sTekstCheckData = "Geconsolideerde belangen - volledig geconsolideerd - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationPartiallyIncludedSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sTekstCheckData = "Geconsolideerde belangen - deel evenredig aan gehouden bedrag - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sTekstCheckData = "Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestAtNetAssetValueSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sTekstCheckData = "Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sTekstCheckData = "Niet-geconsolideerde belangen - meer dan 20% deelname - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If
                End If


            Case sBalans
                ' Tells the helper checks which period's rows to examine. It is False on the first
                ' pass and True on the second.
                Dim bVorigePeriode As Boolean = False

                ' Read once before the loop, because the before/after appropriation choice is a
                ' single general field that applies to both periods.
                Dim ResultaatBestemmingAlsTekst As String = virtualPMdtAlgemeen.Rows(0)("BalanceSheetBeforeAfterAppropriationResults").ToString
                ' Pass 1 uses row 0 of the balance sheet and of its notes (current period), and
                ' pass 2 uses row 1 (previous period). iCounter limits the loop to a single pass
                ' when no previous period is included.
                For i = 1 To iCounter

                    If i = 1 Then
                        sNaamPeriode = "Huidige periode - "
                        bVorigePeriode = False
                        ' The balance sheet and its notes are read at the same row index so that
                        ' both rows belong to the same period.
                        dRij1 = virtualPMdtBalans.Rows(0)
                        dRij2 = virtualPMdtToelichtingBalans.Rows(0)
                    ElseIf i = 2 Then
                        sNaamPeriode = "Vorige periode - "
                        bVorigePeriode = True
                        dRij1 = virtualPMdtBalans.Rows(1)
                        dRij2 = virtualPMdtToelichtingBalans.Rows(1)
                    End If

                    ' The natural-person equity checks run only for legal forms other than the two
                    ' company forms named here.
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        ' CheckOpGelijkheidSamenstellendeDelen compares the balance-sheet column
                        ' with the total of the named specification. The message appends
                        ' sTekstCheckGelijkheid, which this method does not assign before the
                        ' call, so it shows whatever that shared field holds once the helper
                        ' returns.
                        If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "EquityBusinessNaturalPersons", virtualPMdtToelichtingBalansMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson", "") = False Then
                            sTekstCheckData = sNaamPeriode & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If

                        ' The equity roll-forward runs once, in the current-period pass, and only
                        ' when a previous period exists to roll forward from.
                        If bVorigePeriode = False And bVorigePeriodeOpnemen Then
                            ' The two private-movement amounts come from the current-period notes
                            ' row dRij2. HaalWaarde turns their text into numbers.
                            Dim dEigenVermogen As Double = HaalWaarde(dRij1("Equity").ToString)
                            Dim dPriveOpnamen As Double = HaalWaarde(dRij2("PrivateDepositesNaturalPersons").ToString)
                            Dim dPriveStortingen As Double = HaalWaarde(dRij2("PrivateIntakesNaturalPersons").ToString)

                            'Vorige periode.
                            dRij = virtualPMdtBalans.Rows(1)
                            ' Previous-period equity comes from row 1 of the balance sheet, while
                            ' dRij1 and dRij2 still point at the current-period rows.
                            Dim dEigenVermogenVorigePeriode As Double = HaalWaarde(dRij("Equity").ToString)
                            dRij = virtualPMdtWenv.Rows(0)
                            ' The total result is taken from row 0 of the profit-and-loss table,
                            ' which is the current period.
                            Dim dTotaalResultaat As Double = HaalWaarde(dRij("TotalResult").ToString)

                            ' Current equity must equal previous equity plus current total result,
                            ' plus PrivateDepositesNaturalPersons, minus
                            ' PrivateIntakesNaturalPersons, compared exactly as Double. Example:
                            ' previous equity 100, result 30, deposits column 10 and intakes
                            ' column 5 give 135, so a current equity of 134 is reported.
                            If dEigenVermogen <> dEigenVermogenVorigePeriode + dTotaalResultaat + dPriveOpnamen - dPriveStortingen Then
                                sTekstCheckGelijkheid = "(" & dEigenVermogen.ToString & " <> " & dEigenVermogenVorigePeriode.ToString & " + " & dTotaalResultaat.ToString & " + " & dPriveOpnamen.ToString & " - " & dPriveStortingen.ToString & ")"
                                sTekstCheckData = "Eigen vermogen (huidige periode) moet gelijk zijn aan Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode)  + Privé stortingen (huidige periode) - Privé opnamen (huidige periode) " & sTekstCheckGelijkheid
                                VulTekstCheckData(sTekstCheckData, sOnderdeel)
                            End If
                        End If

                    End If

                    ' The period flag makes the helper check the participating-interest entries of
                    ' the period being visited. Each entry needs name, location,
                    ' chamber-of-commerce number and share in capital.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestsSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' A provision above 0 is reported, while 0 and negative amounts pass.
                    If HaalWaarde(dRij2("TradeReceivablesProvisionBadDebts").ToString) > 0.0 Then
                        sTekstCheckData = sNaamPeriode & "Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' When the balance is drawn up after appropriation ("Na"), the result for the
                    ' year must stay empty. For any other value, including an empty choice, the
                    ' field is not checked.
                    If ResultaatBestemmingAlsTekst = "Na" Then
                        If dRij1("ResultForTheYear").ToString <> "" Then
                            sTekstCheckData = sNaamPeriode & "Resultaat boekjaar mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If
                    End If

                    ' Both totals are kept as text and compared as text, so they must be written
                    ' identically. For example, "1000" and "1000,00" count as different.
                    Dim dTallano As String = dRij1("Assets").ToString
                    Dim dPassiva As String = dRij1("EquityAndLiabilities").ToString
                    ' Two empty totals compare equal and pass this test; the check that follows
                    ' catches that case.
                    If dTallano <> dPassiva Then
                        ' IIf shows "leeg" in place of an empty total, so the message never
                        ' displays a blank side.
                        sTekstCheckGelijkheid = "(" & IIf(dTallano = "", "leeg", dTallano) & "<>" & IIf(dPassiva = "", "leeg", dPassiva) & ")"
                        sTekstCheckData = sNaamPeriode & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' One empty total gives both this message and the inequality message above.
                    ' Two empty totals give only this one.
                    If dTallano = "" Or dPassiva = "" Then
                        sTekstCheckData = sNaamPeriode & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Both helpers return text, and their results are compared as text. The
                    ' subtraction takes the trade receivables from the balance sheet and the
                    ' bad-debt provision from the notes. The addition sums the four day-range
                    ' columns of the notes, and the unused argument slots are filled with empty
                    ' strings.
                    Dim dAfTrekking As String = AlgemeneAfTrekking(dRij1("TradeReceivables").ToString, dRij2("TradeReceivablesProvisionBadDebts").ToString, "", "", "")
                    Dim dOpTelling As String = AlgemeneOpTelling(dRij2("TradeReceivablesThirtyDays").ToString, dRij2("TradeReceivablesSixtyDays").ToString, dRij2("TradeReceivablesNinetyDays").ToString, dRij2("TradeReceivablesAboveNinetyDays").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "")
                    If dOpTelling <> dAfTrekking Then
                        sTekstCheckGelijkheid = "(" & IIf(dOpTelling = "", "leeg", dOpTelling) & "<>" & IIf(dAfTrekking = "", "leeg", dAfTrekking) & ")"
                        sTekstCheckData = sNaamPeriode & "Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans (exclusief de voorziening dubieuze debiteuren) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' CheckOpVerplichtAanwezigeWaardenInDataTable takes the period flag, a
                    ' specification table, the specification name, up to four required columns
                    ' (unused ones passed as "") and an extra condition. It is called once per
                    ' rule, so each rule adds at most one message per period.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van onroerend goed dient het registernummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Aircraft and ships follow the same registry-number and book-value rule as
                    ' land and buildings, in the same specification table.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Indien het registernummer schepen is ingevuld, dient de boekwaarde onroerend goed ook ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' The extra condition " AND BuildingIndicator=1" limits the valuation rule to
                    ' land-and-buildings entries flagged as buildings. Other entries need neither
                    ' the value nor the date.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood", "DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", "", "", " AND BuildingIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van onroerend goed (alléén gebouwen) dient de WOZ-waarde en datum vaststelling WOZ-waarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Here the helper receives the period flag, the balance table and column, the
                    ' specification table, the specification name, the value column of the
                    ' specification and a second balance column. The last argument is empty, so
                    ' only LandAndBuildings is compared with the specification's book values.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "LandAndBuildings", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' The aircraft book value in the balance must match the aircraft entries, and
                    ' ships follow with the same rule.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "AircraftsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ShipsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' These four rules require an identification number and a book value on every
                    ' entry of each receivables specification.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle overige vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' The extra condition limits the interest-rate rule to entries whose
                    ' InterestRateReceivablesIndicator is 1. Entries without interest need no
                    ' rate.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van vorderingen op participanten en op maatschappijen waarin wordt deelgenomen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van vorderingen op groepsmaatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van vorderingen op overige verbonden maatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van overige vorderingen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' The last argument names the short-term balance column, so the long-term and
                    ' short-term columns together are compared with the specification. Example:
                    ' long-term 300 and short-term 200 must match specification book values that
                    ' add up to 500.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "BalanceSheetValueReceivables", "ReceivablesShareholdersParticipatingInterestsCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Vorderingen (kort- + langlopend) op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesFromGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "BalanceSheetValueReceivables", "ReceivablesGroupCompaniesCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Vorderingen (kort- + langlopend) op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "BalanceSheetValueReceivables", "ReceivablesOtherRelatedPartiesCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Vorderingen (kort- + langlopend) op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Other receivables pair the balance column FinancialFixedAssetsOther with
                    ' ReceivablesOtherCurrent against ReceivablesOtherSpecification.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "FinancialFixedAssetsOther", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "BalanceSheetValueReceivables", "ReceivablesOtherCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Overige vorderingen (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' The payables rules mirror the receivables rules. First comes identification
                    ' number and book value on every entry, then maturity and interest rate where
                    ' flagged, then balance columns against specification totals.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheckData = sNaamPeriode & "Van alle overige schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Only entries with FixedMaturityPayablesIndicator = 1 must state their
                    ' original maturity in months; entries without a fixed maturity are skipped.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van achtergestelde schulden met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan participanten en op maatschappijen waarin wordt deelgenomen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan groepsmaatschappijen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan overige verbonden maatschappijen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan kredietinstellingen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van overige schulden met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' An interest rate is required only on entries flagged by
                    ' InterestRatePayablesIndicator = 1.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van achtergestelde schulden met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan participanten en op maatschappijen waarin wordt deelgenomen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan groepsmaatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan overige verbonden maatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van schulden aan kredietinstellingen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sTekstCheckData = sNaamPeriode & "Van overige schulden met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Long-term plus short-term subordinated loans in the balance must match the
                    ' book values of the specification for the period being visited.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "SubordinatedLoansNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "BalanceSheetValuePayables", "SubordinatedLoansCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Achtergestelde schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "BalanceSheetValuePayables", "PayablesShareholdersParticipatingInterestsCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Schulden (kort- + langlopend) aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "BalanceSheetValuePayables", "PayablesGroupCompaniesCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Schulden (kort- + langlopend) aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "BalanceSheetValuePayables", "PayablesOtherRelatedPartiesCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Schulden (kort- + langlopend) aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Entries in BankOverdraftsSpecification are compared with the two
                    ' credit-institution payables columns of the balance.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesCreditInstitutionsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "BalanceSheetValuePayables", "PayablesCreditInstitutionsCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Schulden (kort- + langlopend) aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesOtherNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "BalanceSheetValuePayables", "PayablesOtherCurrent") = False Then
                        sTekstCheckData = sNaamPeriode & "Overige schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                Next

            ' The profit-and-loss check applies only to the two company forms. For any other legal
            ' form this section reports nothing.
            Case sWenv
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then

                    ' Same period scheme as the balance loop: row 0 for the current period, plus
                    ' row 1 for the previous one when iCounter is 2.
                    For i = 1 To iCounter

                        If i = 1 Then
                            sNaamPeriode = "Huidige periode - "
                            dRij1 = virtualPMdtWenv.Rows(0)
                            dRij2 = virtualPMdtToelichtingWenv.Rows(0)
                        ElseIf i = 2 Then
                            sNaamPeriode = "Vorige periode - "
                            dRij1 = virtualPMdtWenv.Rows(1)
                            dRij2 = virtualPMdtToelichtingWenv.Rows(1)
                        End If

                        ' Personnel costs from the profit-and-loss statement, kept as text for the
                        ' text comparison below.
                        Dim dPersoneelskostenWenv As String = dRij1("WagesSalariesSocialSecurityCharges").ToString
                        ' Specification 2 of personnel costs is the sum of director pay and
                        ' employee wages. The remaining argument slots are filled with empty
                        ' strings.
                        Dim dPersoneelskostenToelichting As String = AlgemeneOpTelling(dRij2("SalariesAndBenefitsManagingSupervisoryDirectors").ToString, dRij2("WagesAndSalariesEmployees").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                        ' Compared as text, like the balance totals, so both sides must be written
                        ' the same way. An empty side shows as "leeg".
                        If dPersoneelskostenToelichting <> dPersoneelskostenWenv Then
                            sTekstCheckGelijkheid = "(" & IIf(dPersoneelskostenToelichting = "", "leeg", dPersoneelskostenToelichting) & "<>" & IIf(dPersoneelskostenWenv = "", "leeg", dPersoneelskostenWenv) & ")"
                            sTekstCheckData = sNaamPeriode & "Totaal van specificatie 2 van de personeelskosten moet gelijk zijn aan de personeelskosten in de winst-en-verliesrekening " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheckData, sOnderdeel)
                        End If

                    Next

                End If

            ' This section checks only row 0, the current period.
            Case sToelichtingBalans
                dRij = virtualPMdtToelichtingBalans.Rows(0)
                ' As with bad debts, an inventory provision above 0 is reported, and 0 or a
                ' negative amount passes.
                If HaalWaarde(dRij("ProvisionUnmarketableInventories").ToString) > 0.0 Then
                    sTekstCheckData = "Voorziening incourante voorraden moet altijd een negatief bedrag zijn"
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' HaalWaarde turns the note's text into a number for comparison with the
                ' specification total.
                Dim dContractsOperatingLease As Double = HaalWaarde(dRij("ContractsOperatingLease").ToString)
                Dim sContractsOperatingLeaseSpecification As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingBalansMeervoudig, "ContractsOperatingLeaseSpecification", "ObligatoryLeaseContractYearly", False)
                ' An empty specification total is read as 0, so any lease amount of 0 or more then
                ' passes.
                If sContractsOperatingLeaseSpecification = "" Then sContractsOperatingLeaseSpecification = "0"
                Dim dContractsOperatingLeaseSpecification As Double = Convert.ToDouble(sContractsOperatingLeaseSpecification)
                ' Same precedence reading as the revenue test: a failure is reported when the note
                ' amount is below the summed yearly obligations. Example: a lease amount of 12000
                ' against obligations of 5000 and 8000 (13000) gives "(12000<13000)".
                If dContractsOperatingLease >= dContractsOperatingLeaseSpecification = False Then
                    sTekstCheckGelijkheid = "(" & dContractsOperatingLease.ToString & "<" & dContractsOperatingLeaseSpecification.ToString & ")"
                    sTekstCheckData = "Bedrag van operationele leasecontracten in de toelichting op de balans moet groter of gelijk zijn aan de optelling van de jaarverplichtingen in de specificatie van de operationele leasecontracten " & sTekstCheckGelijkheid
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

            Case sToelichtingWenv

                ' The empty extra condition means that any entry of OperationSpecification with a
                ' NameOperation counts toward the minimum of one activity.
                If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "") = False Then
                    sTekstCheckData = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' Every activity entered must have both a name and a turnover. This is the
                ' current-period counterpart of the previous-period turnover rule in the general
                ' section.
                If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "TurnoverOperation", "", "", "") = False Then
                    sTekstCheckData = "Per activiteit dient de naam en de omzet van de activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' Row 0 of the profit-and-loss table provides the current-period net revenue,
                ' which is compared with the summed turnover of the activities.
                dRij = virtualPMdtWenv.Rows(0)
                Dim dNettoOmzet As Double = HaalWaarde(dRij("NetRevenue").ToString)
                ' Sum of TurnoverOperation over the activity entries with the period flag False;
                ' an empty result is read as 0 on the next line.
                Dim sTotaalOmzet As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperation", False)
                If sTotaalOmzet = "" Then sTotaalOmzet = "0"
                Dim dTotaalOmzet As Double = Convert.ToDouble(sTotaalOmzet)
                If dNettoOmzet >= dTotaalOmzet = False Then
                    sTekstCheckGelijkheid = "(" & dNettoOmzet.ToString & "<" & dTotaalOmzet.ToString & ")"
                    sTekstCheckData = "Netto-omzet in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten zoals opgenomen in de toelichting op de winst-en-verliesrekening " & sTekstCheckGelijkheid
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

            Case sOverigeGegevens
                ' The other-data section reads its own first row plus the general row, which holds
                ' the intermediary name.
                dRij = virtualPMdtOverigeGegevens.Rows(0)
                Dim dRijAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)
                Dim sToelichtingIntermediair As String = dRij("IntermediaryReport").ToString
                Dim sNaamIntermediair As String = dRijAlgemeen("NameIntermediary").ToString
                ' The report and the intermediary name must be both filled or both empty. Exactly
                ' one filled gives the message.
                If (sToelichtingIntermediair = "" And sNaamIntermediair <> "") Or (sToelichtingIntermediair <> "" And sNaamIntermediair = "") Then
                    sTekstCheckData = "Toelichting intermediair is verplicht als de intermediair gegevens zijn ingevuld (en andersom)."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

            ' The employee counts here are for the current period. The previous-period counts are
            ' checked in the general section from the credit row.
            Case sOverigeToelichtingen
                dRij = virtualPMdtOverigeToelichtingen.Rows(0)

                Dim dAantalGemiddeldeWerknemers As Double = 0.0
                Dim dAantalGemiddeldeWerknemersNederland As Double = 0.0
                Dim dAantalGemiddeldeWerknemersBuitenland As Double = 0.0

                ' Parsed the same way as the previous-period counts: dots become commas for Dutch
                ' parsing, and empty or unreadable text counts as 0.
                Dim cultuurNL As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")

                Double.TryParse(Replace(dRij("AverageNumberEmployees").ToString, ".", ","), NumberStyles.Any, cultuurNL, dAantalGemiddeldeWerknemers)
                Double.TryParse(Replace(dRij("AverageNumberEmployeesNetherlands").ToString, ".", ","), NumberStyles.Any, cultuurNL, dAantalGemiddeldeWerknemersNederland)
                Double.TryParse(Replace(dRij("AverageNumberEmployeesAbroad").ToString, ".", ","), NumberStyles.Any, cultuurNL, dAantalGemiddeldeWerknemersBuitenland)

                ' Exact equality applies. A total of 12 with 8.5 in the Netherlands and 3.5 abroad
                ' passes, while 8 and 3.5 fails.
                If dAantalGemiddeldeWerknemersNederland + dAantalGemiddeldeWerknemersBuitenland <> dAantalGemiddeldeWerknemers Then
                    sTekstCheckData = "Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                    VulTekstCheckData(sTekstCheckData, sOnderdeel)
                End If

                ' For the two company forms, directors are checked. For every other legal form,
                ' the Else branch checks partners instead.
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    ' Row 0 of the profit-and-loss notes matches the current-period employee count
                    ' being checked.
                    Dim sLonenSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(0)("WagesAndSalariesEmployees").ToString

                    ' Tested on the raw column text, so a count of 0 counts as filled. Only a
                    ' blank count combined with filled employee wages is reported.
                    If dRij("AverageNumberEmployees").ToString = "" And sLonenSalarissenWerknemers <> "" Then
                        sTekstCheckData = "Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de periode' (Overige toelichtingen) ook ingevuld zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)

                    End If

                    ' The extra condition restricts the minimum-of-one rule to entries whose
                    ' DirectorType is exactly 'Bestuurder (huidig)'. Directors of other types do
                    ' not count.
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", " AND DirectorType='Bestuurder (huidig)'") = False Then
                        sTekstCheckData = "Er dient minimaal 1 bestuurder (huidig) namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Entries with an empty
                    ' ManagingSupervisoryDirectorsRegistrationChamberOfCommerce are treated as
                    ' natural persons and need first name, family name and birth date. Entries
                    ' with a registration number are handled by the next rule.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce=''") = False Then
                        sTekstCheckData = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Entries that carry a registration number are treated as legal persons and
                    ' need only the family name filled.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce<>''") = False Then
                        sTekstCheckData = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                Else

                    ' Non-company forms need at least one partner entry with a family name.
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FamilyName", "") = False Then
                        sTekstCheckData = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                    ' Every partner entry needs first name, family name and birth date. Unlike the
                    ' director rules, no split into natural and legal persons is made.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FirstName", "FamilyName", "DateOfBirth", "", "") = False Then
                        sTekstCheckData = "Per vennoot dient de voor- en achternaam en de geboortedatum gevuld te zijn"
                        VulTekstCheckData(sTekstCheckData, sOnderdeel)
                    End If

                End If


        End Select
        Return bCheckOK
    End Function


End Class
End Namespace
