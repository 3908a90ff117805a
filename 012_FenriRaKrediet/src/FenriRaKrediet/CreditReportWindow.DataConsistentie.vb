' Validates one section of the report before submission. CheckDataConsistentie takes a section key
' and runs that section's checks against the shared virtualPM data tables: required fields, date
' order, and amounts that must equal or bound the total of a specification. Each failure is
' passed, with the section key, to VulTekstCheckData, and no check stops the others, so one call
' can produce many messages. Row 0 of the period tables holds the current period. Row 1 holds the
' previous period and is read only when bVorigePeriodeOpnemen is set. Row-level work is done by
' helpers such as CheckOpVerplichtAanwezigeWaardenInDataTable and
' CheckOpGelijkheidSamenstellendeDelen, while the class field sTekstCheckGelijkheid carries the
' compared values into the message text.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

#Region "09e - Controle bruto en netto op juistheid"


#Region "Controleren van de data"


    ''' <summary>
    ''' Runs every check of the section named by sOnderdeel and reports each failure through
    ''' VulTekstCheckData instead of stopping at the first one, so the caller gets the full list of
    ''' findings for that section in one pass. The Case branches are independent, so checking the
    ''' whole report takes one call per section key. A key that matches none of the Case values runs
    ''' no check at all.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean
        Dim boolSomGeheel As Boolean = True
        'deze functie kijkt of er wel verkeerde boodschappen mogen verschijnen (door op te tellen moet een bedrag gelijk zijn aan het bedrag a.h.v. een optelling)
        'Dit geldt voor dataTable (regel.Item("Kolom")=regel.Item("Kolom2") +regel.Item("Kolom3")+ regel. Item("Kolom4"))
        Dim sPeriodeTekst As String = ""
        ' Reused for every finding. Each check overwrites it right before passing it on, so no
        ' text carries over from one check to the next.
        Dim sErrorTekst As String = ""
        ' Number of passes made by the balance and income statement loops. A value of 1 covers
        ' only the current period (row 0); 2 adds the previous period (row 1).
        Dim aantalPeriodes As Byte = 1

        ' The previous period is only read when it is part of the report. In this method, row 1 of
        ' the period tables and the VorigePeriode columns are read only under this flag.
        If bVorigePeriodeOpnemen = True Then
            aantalPeriodes = 2
        End If

        ' Each Case compares sOnderdeel with a class-level section key, so the caller must pass
        ' exactly one of those keys.
        Select Case sOnderdeel

            Case sAlgemeen
                ' The general section reads its single row from both the general table and the
                ' credit table. Both tables must already hold a row, or the Rows(0) access throws.
                Dim drAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)
                Dim drAlgemeenKrediet As DataRow = virtualPMdtKrediet.Rows(0)

                ' Mandatory text fields are tested with ToString = "". Because DBNull.Value
                ' converts to an empty string, this one test treats a null and an empty value
                ' alike as missing.
                If drAlgemeen.Item("BusinessNames").ToString = "" Then
                    sErrorTekst = "De handelsnaam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("venjbw2i_LegalEntityName").ToString = "" Then
                    sErrorTekst = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' Dates are tested against DBNull.Value directly, because a date column has no
                ' empty-text state that a string comparison could catch.
                If drAlgemeen.Item("DateEstablishmentLegalEntity") Is DBNull.Value Then
                    sErrorTekst = "De oprichtingsdatum ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("LegalEntityLegalForm").ToString = "" Then
                    sErrorTekst = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' The KvK number comes from HaalKvknummer rather than from the row, and an empty
                ' result counts as missing.
                If HaalKvknummer() = "" Then
                    sErrorTekst = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' Only emptiness is tested here. The balance section later compares this same
                ' column with "Na" to decide whether the result for the year must stay empty.
                If drAlgemeen.Item("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                    sErrorTekst = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("EmailAddressFull").ToString = "" Then
                    sErrorTekst = "Het emailadres van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' Postcode and place of the statutory address share one message, raised when
                ' either of the two is empty.
                Dim msgPostcode = drAlgemeen.Item("PostalCodeLegalEntityRegisteredOffice").ToString
                Dim msgPlaats = drAlgemeen.Item("LegalEntityRegisteredOffice").ToString
                If msgPostcode = "" Or msgPlaats = "" Then
                    sErrorTekst = "De postcode of plaats van het statutair adres ontbreekt. Dit zijn verplichte velden."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' The house number is required only for an address that is not a post box and
                ' whose street is filled. With the post-box flag set, or with no street, a missing
                ' house number passes. CBool needs the flag column to hold a value that converts
                ' to Boolean.
                If CBool(drAlgemeenKrediet.Item("AlgemeenPostbusAdres")) = False AndAlso drAlgemeen.Item("StreetNameNL").ToString <> "" AndAlso drAlgemeen.Item("HouseNumberNL").ToString = "" Then
                    sErrorTekst = "Het huisnummer van het vestigingsadres ontbreekt. Dit is een verplicht individueel veld indien de straat is ingevuld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' This name is also the value the other-data section pairs with the intermediary
                ' report.
                If drAlgemeen.Item("NameIntermediary").ToString = "" Then
                    sErrorTekst = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("DomicileIntermediary").ToString = "" Then
                    sErrorTekst = "De vestigingsplaats van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("NameCompiler").ToString = "" Then
                    sErrorTekst = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("TelephoneNumberIntermediary").ToString = "" Then
                    sErrorTekst = "Het telefoonnummer van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("EmailAddressIntermediary").ToString = "" Then
                    sErrorTekst = "Het emailadres van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                Dim sBestemmendeBank As String = drAlgemeen.Item("DestinationBank").ToString
                ' The message is raised when either the message type held in
                ' sBerichtsoortSBRManager or the destination bank in the row is empty, so both
                ' must be present for the check to pass.
                If sBerichtsoortSBRManager = "" Or sBestemmendeBank = "" Then
                    sErrorTekst = "De bestemmende bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' An empty account number gets the "missing" text. A filled one whose length is
                ' anything other than 18 characters gets the length text. Because of the ElseIf,
                ' at most one of the two messages appears.
                Dim sBankRekeningNummer As String = drAlgemeen.Item("AccountNumberBank").ToString
                If sBankRekeningNummer = "" Then
                    sErrorTekst = "Het IBAN bankrekeningnummer ontbreekt. Dit is een verplicht veld en dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                ElseIf sBankRekeningNummer.Length <> 18 Then
                    sErrorTekst = "Het IBAN bankrekeningnummer dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("BankName").ToString = "" Then
                    sErrorTekst = "De naam van de bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                Dim sSbiCode As String = drAlgemeen.Item("SbiBusinessCode").ToString
                ' The SBI code fails when it is empty, shorter than 4 or longer than 6 characters,
                ' or rejected by PMfuncties.CheckSbiCode for the reporting year iRapportageJaar.
                ' All of these share one message. VB's Or evaluates all four terms, so
                ' CheckSbiCode is called for every code, including empty ones.
                If sSbiCode = "" Or
                    sSbiCode.Length < 4 Or
                    sSbiCode.Length > 6 Or
                    PMfuncties.CheckSbiCode(sSbiCode, iRapportageJaar) = False Then
                    sErrorTekst = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                If drAlgemeen.Item("ReasonDelivery").ToString = "" Then
                    sErrorTekst = "De reden van aanlevering ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' This guard splits the date checks in two. If any required date is missing, only
                ' the "missing" messages below are produced. The ordering checks in the Else
                ' branch run only when every required date is present. The three previous-period
                ' dates count as required only when bVorigePeriodeOpnemen is set.
                If drAlgemeen.Item("StartDateForFinancialPeriod") Is DBNull.Value Or
                    drAlgemeen.Item("EndDateForFinancialPeriod") Is DBNull.Value Or
                    drAlgemeen.Item("DocumentCreationDate") Is DBNull.Value Or
                    (bVorigePeriodeOpnemen And
                     (drAlgemeenKrediet.Item("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value Or
                      drAlgemeenKrediet.Item("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value Or
                      drAlgemeenKrediet.Item("DocumentCreationDateVorigePeriode") Is DBNull.Value)) Then
                    ' Each missing date gets its own message, so one pass can report several of
                    ' them.
                    If drAlgemeen.Item("StartDateForFinancialPeriod") Is DBNull.Value Then
                        sErrorTekst = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    If drAlgemeen.Item("EndDateForFinancialPeriod") Is DBNull.Value Then
                        sErrorTekst = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    If drAlgemeen.Item("DocumentCreationDate") Is DBNull.Value Then
                        sErrorTekst = "De datum van opmaak van de jaarrekening ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    ' The previous-period dates live in the credit table, not the general table,
                    ' which is why drAlgemeenKrediet is read from here on.
                    If bVorigePeriodeOpnemen = True Then
                        If drAlgemeenKrediet.Item("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                            sErrorTekst = "De begindatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If

                        If drAlgemeenKrediet.Item("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                            sErrorTekst = "De einddatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If

                        If drAlgemeenKrediet.Item("DocumentCreationDateVorigePeriode") Is DBNull.Value Then
                            sErrorTekst = "De datum van opmaak van de jaarrekening van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If
                    End If
                Else
                    ' Reaching this branch means the start, end and creation dates are not DBNull,
                    ' and, with the previous period on, neither are its three dates. The
                    ' conversions to Date in this branch therefore never meet a null.
                    Dim dtmStartDate As Date = drAlgemeen.Item("StartDateForFinancialPeriod")
                    Dim dtmEndDate As Date = drAlgemeen.Item("EndDateForFinancialPeriod")

                    ' Only a start after the end is reported. A period whose start and end fall on
                    ' the same day passes.
                    If dtmStartDate > dtmEndDate Then
                        sErrorTekst = "De begindatum van de rapportage (" & Format(dtmStartDate, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dtmEndDate, "dd-MM-yyyy") & ") liggen."
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    ' With the previous period off, the founding date is compared with the current
                    ' start. With it on, the comparison further down uses the previous start
                    ' instead; a valid previous start lies before the current start anyway,
                    ' because the previous end must come first.
                    If bVorigePeriodeOpnemen = False Then
                        ' The founding date may still be missing here, because the mandatory check
                        ' above reports but does not block. In that case the ordering test is
                        ' simply skipped.
                        If Not drAlgemeen.Item("DateEstablishmentLegalEntity") Is DBNull.Value Then
                            Dim dtmDateEstablishmentLegalEntity As Date = drAlgemeen.Item("DateEstablishmentLegalEntity")

                            ' A company founded after the reporting period starts is reported.
                            ' Founding on the start day itself passes.
                            If dtmDateEstablishmentLegalEntity > dtmStartDate Then
                                sErrorTekst = "De oprichtingsdatum (" & Format(dtmDateEstablishmentLegalEntity, "dd-MM-yyyy") & ") mag niet voorbij de begindatum van de rapportage (" & Format(dtmStartDate, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sErrorTekst, sOnderdeel)
                            End If
                        End If
                    End If

                    ' The adoption status is read as text and converted with CBool, so it must
                    ' hold a Boolean-convertible value such as True or False. When it is True, an
                    ' adoption date becomes required and is checked against the period end and the
                    ' creation date.
                    If CBool(drAlgemeen.Item("DocumentAdoptionStatus").ToString) Then
                        If drAlgemeen.Item("DocumentAdoptionDate") Is DBNull.Value Then
                            sErrorTekst = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        Else
                            ' The adoption date is converted only after the DBNull test above, so
                            ' the Date conversion always receives a value.
                            Dim dtmDocumentAdoptionDate As Date = drAlgemeen.Item("DocumentAdoptionDate")
                            ' Adoption must fall strictly after the period end. An adoption date
                            ' on the end date itself is reported.
                            If dtmDocumentAdoptionDate <= dtmEndDate Then
                                sErrorTekst = "De datum van vaststelling (" & Format(dtmDocumentAdoptionDate, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dtmEndDate, "dd-MM-yyy") & ") te liggen."
                                VulTekstCheckData(sErrorTekst, sOnderdeel)
                            End If

                            ' The creation date is present because the guard at the top of the
                            ' date checks excluded DBNull. The order required is creation on or
                            ' before adoption; the same day passes.
                            Dim dtmDocumentCreationDate As Date = drAlgemeen.Item("DocumentCreationDate")
                            If dtmDocumentCreationDate > dtmDocumentAdoptionDate Then
                                sErrorTekst = "De datum van opmaak van de jaarrekening (" & Format(dtmDocumentCreationDate, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling (" & Format(dtmDocumentAdoptionDate, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sErrorTekst, sOnderdeel)
                            End If
                        End If
                    End If

                    ' This block repeats the current-period date rules for the previous period,
                    ' using the credit table's VorigePeriode columns.
                    If bVorigePeriodeOpnemen = True Then

                        ' Both previous-period bounds are non-null here, guaranteed by the same
                        ' guard that protects the current dates.
                        Dim dtmStartDateVp As Date = drAlgemeenKrediet.Item("StartDateForFinancialPeriodVorigePeriode")
                        Dim dtmEndDateVp As Date = drAlgemeenKrediet.Item("EndDateForFinancialPeriodVorigePeriode")

                        ' As for the current period, equal start and end dates pass and only a
                        ' reversed pair is reported.
                        If dtmStartDateVp > dtmEndDateVp Then
                            sErrorTekst = "Vorige periode - De begindatum van de vorige periode (" & Format(dtmStartDateVp, "dd-MM-yyyy") & ") mag niet voorbij de einddatum van de vorige periode (" & Format(dtmEndDateVp, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If

                        ' The previous period must end strictly before the current one starts. A
                        ' previous end on the current start day is reported; an end on the day
                        ' before passes.
                        If dtmEndDateVp >= dtmStartDate Then
                            sErrorTekst = "Vorige periode - De einddatum van de vorige periode (" & Format(dtmEndDateVp, "dd-MM-yyyy") & ") moet voor de begindatum van de huidige periode (" & Format(dtmStartDate, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If

                        ' Same founding-date rule as for the current period, now against the
                        ' previous start, which is the earliest date in play when both periods are
                        ' reported.
                        If Not drAlgemeen.Item("DateEstablishmentLegalEntity") Is DBNull.Value Then
                            Dim dtmDateEstablishmentLegalEntity As Date = drAlgemeen.Item("DateEstablishmentLegalEntity")

                            If dtmDateEstablishmentLegalEntity > dtmStartDateVp Then
                                sErrorTekst = "De oprichtingsdatum (" & Format(dtmDateEstablishmentLegalEntity, "dd-MM-yyyy") & ") mag niet voorbij de begindatum van de vorige periode (" & Format(dtmStartDateVp, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sErrorTekst, sOnderdeel)
                            End If
                        End If

                        ' The previous-period adoption status goes through the same CBool
                        ' conversion, so this column also needs a Boolean-convertible value.
                        If CBool(drAlgemeenKrediet.Item("DocumentAdoptionStatusVorigePeriode").ToString) Then
                            If drAlgemeenKrediet.Item("DocumentAdoptionDateVorigePeriode") Is DBNull.Value Then
                                sErrorTekst = "De datum van vaststelling van de vorige periode ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                VulTekstCheckData(sErrorTekst, sOnderdeel)
                            Else
                                Dim dtmDocumentAdoptionDate As Date = drAlgemeenKrediet.Item("DocumentAdoptionDateVorigePeriode")
                                ' An adoption date equal to the previous end is reported, exactly
                                ' as for the current period.
                                If dtmDocumentAdoptionDate <= dtmEndDateVp Then
                                    sErrorTekst = "De datum van vaststelling van de vorige periode (" & Format(dtmDocumentAdoptionDate, "dd-MM-yyyy") & ") dient na de einddatum van de vorige periode (" & Format(dtmEndDateVp, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                                End If

                                Dim dtmDocumentCreationDate As Date = drAlgemeenKrediet.Item("DocumentCreationDateVorigePeriode")
                                ' The previous creation date may be on or before the previous
                                ' adoption date; a later creation date is reported.
                                If dtmDocumentCreationDate > dtmDocumentAdoptionDate Then
                                    sErrorTekst = "De datum van opmaak van de jaarrekening van de vorige periode (" & Format(dtmDocumentCreationDate, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling van de vorige periode (" & Format(dtmDocumentAdoptionDate, "dd-MM-yyyy") & ") liggen."
                                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                                End If
                            End If
                        End If
                    End If
                End If

                'Controleren of de netto omzet van de vorige periode groter of gelijk is aan de optelling van de omzet van alle activiteiten van de vorige periode (die uit de Specificatie 1 is gefilterd)
                If bVorigePeriodeOpnemen = True Then
                    ' The previous-period flag passed here is False, the same value the
                    ' current-period checks use, while the column named is the previous-period
                    ' turnover. Judging by the message, a False result means some activity lacks
                    ' its previous-period turnover.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", "", "", "", "") = False Then
                        sErrorTekst = "Per activiteit dient de omzet van de vorige periode gevuld te zijn (Algemene gegevens)"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    ' Row 1 of the income statement table holds the previous period, matching the
                    ' loops further down where the second pass reads Rows(1).
                    Dim drWenv As DataRow = virtualPMdtWenv.Rows(1)
                    ' HaalWaarde turns the stored revenue text into a Double so it can be compared
                    ' with the summed specification.
                    Dim dblOmzetVorigePeriode As Double = HaalWaarde(drWenv.Item("NetRevenue").ToString)
                    Dim sTotaalOmzet As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", False)
                    If sTotaalOmzet = "" Then
                        sTotaalOmzet = "0"
                    End If
                    Dim dblTotaalOmzet As Double = Convert.ToDouble(sTotaalOmzet)

                    ' Net revenue may exceed the sum of the activity turnovers but may not fall
                    ' below it. With net revenue 100000 and activities of 60000 and 30000, the sum
                    ' 90000 passes. Activities of 60000 and 50000 sum to 110000 and are reported,
                    ' with "(100000<110000)" appended.
                    If dblOmzetVorigePeriode < dblTotaalOmzet Then
                        ' sTekstCheckGelijkheid is a class field. Writing it here leaves this text
                        ' in place until the next assignment, for any later message that appends
                        ' it.
                        sTekstCheckGelijkheid = "(" & dblOmzetVorigePeriode.ToString & "<" & dblTotaalOmzet.ToString & ")"
                        sErrorTekst = "Vorige periode - Netto-omzet vorige periode in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten (Algemene gegevens) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If
                End If

                If bVorigePeriodeOpnemen = True Then
                    'Check van de specificatie 2 van het aantal werknemers
                    Dim dblAantal As New Double
                    Dim dblAantalNederland As New Double
                    Dim dblAantalBuitenland As New Double
                    ' GetCultureInfo returns a cached, read-only nl-NL culture, in which the comma
                    ' is the decimal separator.
                    Dim ci As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")
                    ' Every dot is replaced by a comma before parsing with the Dutch culture, so
                    ' "12.5" and "12,5" both read as 12.5. Double.TryParse stores 0 when the text
                    ' is empty or unparsable, so three empty fields give 0 + 0 = 0 and pass.
                    Double.TryParse(Replace(drAlgemeenKrediet.Item("AverageNumberEmployeesVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ci, dblAantal)

                    Double.TryParse(Replace(drAlgemeenKrediet.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ci, dblAantalNederland)
                    Double.TryParse(Replace(drAlgemeenKrediet.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ci, dblAantalBuitenland)

                    ' The comparison is exact. A total of 12.5 with 10 in the Netherlands and 2.5
                    ' abroad passes; a total of 12 with the same split is reported.
                    If (dblAantalNederland + dblAantalBuitenland) <> dblAantal Then
                        sErrorTekst = "Vorige periode - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    ' The legal form is matched on its exact Dutch name, and only these two forms
                    ' get the rule linking wages to the employee count.
                    If sActieveRechtsvorm = "Besloten vennootschap" Or
                        sActieveRechtsvorm = "Naamloze vennootschap" Then
                        'Controleren of het aantal gemiddelde werknemers niet leeg is als er een bedrag is ingevuld bij Lonen en salarissen werknemers uit de Specificatie 2 van de Winst-en-verliesrekening
                        Dim sLonenSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(1).Item("WagesAndSalariesEmployees").ToString
                        ' Only an empty employee count combined with filled wages is reported. A
                        ' filled count with empty wages passes.
                        If drAlgemeenKrediet.Item("AverageNumberEmployeesVorigePeriode").ToString = "" And sLonenSalarissenWerknemers <> "" Then
                            sErrorTekst = "Vorige periode - Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de vorige periode' (Algemene gegevens) ook ingevuld zijn"
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If
                    End If
                End If

                'Controleren of de vennootschappen, die volledig zijn opgenomen verplicht informatie bevatten
                If Not sActieveJaarrekeningType = "Enkelvoudig" Then
                    ' Each call names a specification in the notes table and up to four columns
                    ' that must be filled per listed interest. The first argument is the
                    ' previous-period flag, here False. The trailing empty string is the extra
                    ' filter, unused here.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationFullyIncludedSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sErrorTekst = "Geconsolideerde belangen - volledig geconsolideerd - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    ' The same four columns are required in each of the five interest
                    ' specifications. Only the specification name and the message differ.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationPartiallyIncludedSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sErrorTekst = "Geconsolideerde belangen - deel evenredig aan gehouden bedrag - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sErrorTekst = "Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestAtNetAssetValueSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sErrorTekst = "Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sErrorTekst = "Niet-geconsolideerde belangen - meer dan 20% deelname - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If
                End If

            Case sBalans
                ' bVorigePeriode tells the helper calls which period they check. It is set on each
                ' loop pass below, together with the matching rows.
                Dim bVorigePeriode As Boolean = False
                Dim drBalans As DataRow = Nothing
                Dim drToelichtingBalans As DataRow = Nothing

                ' The appropriation setting is read once from the general row and applies to both
                ' periods.
                Dim sResultaatbestemming As String = virtualPMdtAlgemeen.Rows(0).Item("BalanceSheetBeforeAfterAppropriationResults").ToString

                ' Pass 1 checks the current period. Pass 2 runs only when aantalPeriodes is 2 and
                ' checks the previous period.
                For teller = 1 To aantalPeriodes
                    If teller = 1 Then
                        ' This prefix is put in front of every message raised in the pass, so the
                        ' user can tell which period failed.
                        sPeriodeTekst = "Huidige periode - "
                        bVorigePeriode = False
                        ' Row 0 of both balance tables is the current period, and pass 2 swaps
                        ' both rows together. Apart from the equity roll-forward, the checks below
                        ' see the period only through drBalans, drToelichtingBalans and
                        ' bVorigePeriode.
                        drBalans = virtualPMdtBalans.Rows(0)
                        drToelichtingBalans = virtualPMdtToelichtingBalans.Rows(0)
                    ElseIf teller = 2 Then
                        sPeriodeTekst = "Vorige periode - "
                        bVorigePeriode = True
                        drBalans = virtualPMdtBalans.Rows(1)
                        drToelichtingBalans = virtualPMdtToelichtingBalans.Rows(1)
                    End If

                    ' Legal forms other than BV and NV are treated as businesses of natural
                    ' persons, whose equity must match the total of the amounts per person in the
                    ' specification.
                    If sActieveRechtsvorm <> "Besloten vennootschap" And
                        sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        'Controleren of het Eigen vermogen (totaal) van de balans overeenkomt met de optelling van de afzonderlijke bedragen uit Specificatie 2 (Natuurlijke personen)
                        If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "EquityBusinessNaturalPersons", virtualPMdtToelichtingBalansMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson", "") = False Then
                            sErrorTekst = sPeriodeTekst & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If

                        'Eigen vermogen (huidige periode) = Eigen vermogen (vorige periode) + Resultaat (huidige periode)  + Privé stortingen (huidige periode) - Privé opnamen (huidige periode)
                        If bVorigePeriode = False And bVorigePeriodeOpnemen = True Then
                            ' All five amounts go through HaalWaarde and are compared as numbers,
                            ' unlike the balance totals further down, which are compared as text.
                            Dim dblEquityCurrent As Double = HaalWaarde(drBalans.Item("Equity").ToString)
                            Dim dblPrivateDepositesNaturalPersonsCurrent As Double = HaalWaarde(drToelichtingBalans.Item("PrivateDepositesNaturalPersons").ToString)
                            Dim dblPrivateIntakesNaturalPersonsCurrent As Double = HaalWaarde(drToelichtingBalans.Item("PrivateIntakesNaturalPersons").ToString)
                            ' The opening equity is read straight from row 1 of the balance table,
                            ' because drBalans points to row 0 during this pass.
                            Dim drBalansVorigePeriode As DataRow = virtualPMdtBalans.Rows(1)
                            Dim dblEquityPrevious As Double = HaalWaarde(drBalansVorigePeriode.Item("Equity").ToString)
                            Dim drWenv As DataRow = virtualPMdtWenv.Rows(0)
                            ' The year's result comes from the current income statement row (row
                            ' 0).
                            Dim dblResultYearCurrent As Double = HaalWaarde(drWenv.Item("TotalResult").ToString)

                            ' Worked example: previous equity 100000, result 20000, private
                            ' deposits 5000 and private withdrawals 8000 give 100000 + 20000 +
                            ' 5000 - 8000 = 117000. Any current equity other than exactly 117000
                            ' is reported, with all five values in the detail.
                            If dblEquityCurrent <> dblEquityPrevious + dblResultYearCurrent + dblPrivateDepositesNaturalPersonsCurrent - dblPrivateIntakesNaturalPersonsCurrent Then
                                sTekstCheckGelijkheid = "(" & dblEquityCurrent.ToString & " <> " & dblEquityPrevious.ToString & " + " & dblResultYearCurrent.ToString & " + " & dblPrivateDepositesNaturalPersonsCurrent.ToString & " - " & dblPrivateIntakesNaturalPersonsCurrent.ToString & ")"
                                sErrorTekst = "Eigen vermogen (huidige periode) moet gelijk zijn aan Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode)  + Privé stortingen (huidige periode) - Privé opnamen (huidige periode) " & sTekstCheckGelijkheid
                                VulTekstCheckData(sErrorTekst, sOnderdeel)
                            End If
                        End If
                    End If

                    'Controleren of de deelnemingen verplicht informatie bevatten
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestsSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Controleren of het DebiteurenVoorzieningPbSpecificatie2 bedrag wel een negatief bedrag is

                    If HaalWaarde(drToelichtingBalans.Item("TradeReceivablesProvisionBadDebts").ToString) > 0 Then
                        sErrorTekst = sPeriodeTekst & "Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    ' With results appropriated ("Na"), the result for the year must stay empty.
                    ' Any text in it, even "0", is reported.
                    If sResultaatbestemming = "Na" Then
                        'Controleren of het Resultaat van de balans leeg is, aangezien het resultaatbestemming op NA staat
                        If drBalans.Item("ResultForTheYear").ToString <> "" Then
                            sErrorTekst = sPeriodeTekst & "Resultaat boekjaar mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If
                    End If

                    'Controleren of Tallano = Passiva van de balans
                    Dim sTotaalTallano As String = drBalans.Item("Assets").ToString
                    Dim sTotaalPassiva As String = drBalans.Item("EquityAndLiabilities").ToString

                    If sTotaalTallano <> sTotaalPassiva Then
                        sTekstCheckGelijkheid = "(" & IIf(sTotaalTallano = "", "leeg", sTotaalTallano) & "<>" & IIf(sTotaalPassiva = "", "leeg", sTotaalPassiva) & ")"
                        sErrorTekst = sPeriodeTekst & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Tallano en Passiva controleren of deze niet leeg zijn (verplicht) - ingevuld of 0
                    If sTotaalTallano = "" Or sTotaalPassiva = "" Then
                        sErrorTekst = sPeriodeTekst & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Controleren of het totaal van de specificatie op optelling van de handelsvorderingen op debiteuren gelijk is aan 2. Handelsvorderingen in de balans
                    Dim sSpec As String = AlgemeneAfTrekking(drBalans.Item("TradeReceivables").ToString, drToelichtingBalans.Item("TradeReceivablesProvisionBadDebts").ToString, "", "", "")
                    Dim sBalans2Vhv As String = AlgemeneOpTelling(drToelichtingBalans.Item("TradeReceivablesThirtyDays").ToString,
                                                                  drToelichtingBalans.Item("TradeReceivablesSixtyDays").ToString,
                                                                  drToelichtingBalans.Item("TradeReceivablesNinetyDays").ToString,
                                                                  drToelichtingBalans.Item("TradeReceivablesAboveNinetyDays").ToString,
                                                                  "", "", "", "", "", "", "", "", "", "", "", "", "")

                    ' Both results are text and are compared as text, as with the balance totals.
                    ' An empty side appears as "leeg" in the detail.
                    If sBalans2Vhv <> sSpec Then
                        sTekstCheckGelijkheid = "(" & IIf(sBalans2Vhv = "", "leeg", sBalans2Vhv) & "<>" & IIf(sSpec = "", "leeg", sSpec) & ")"
                        sErrorTekst = sPeriodeTekst & "Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans (exclusief de voorziening dubieuze debiteuren) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 9 - Verzekerd door registergoederen - Onroerende zaken
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van onroerend goed dient het registernummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 9 - Verzekerd door registergoederen - Vliegtuigen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 9 - Verzekerd door registergoederen - Schepen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Indien het registernummer schepen is ingevuld, dient de boekwaarde onroerend goed ook ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 9 - Verzekerd door registergoederen - Onroerende zaken waarop de Wet WOZ van toepassing is
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood", "DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", "", "", " AND BuildingIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van onroerend goed (alléén gebouwen) dient de WOZ-waarde en datum vaststelling WOZ-waarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 9 - Verzekerd door registergoederen - Gelijkheid delen
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "LandAndBuildings", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 9 - Verzekerd door registergoederen - Gelijkheid delen
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "AircraftsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 9 - Verzekerd door registergoederen - Gelijkheid delen
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ShipsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen 
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op groepsmaatschappijen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op overige verbonden maatschappijen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Overige vorderingen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle overige vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van vorderingen op participanten en op maatschappijen waarin wordt deelgenomen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op groepsmaatschappijen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van vorderingen op groepsmaatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op overige verbonden maatschappijen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van vorderingen op overige verbonden maatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Overige vorderingen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van overige vorderingen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "BalanceSheetValueReceivables", "ReceivablesShareholdersParticipatingInterestsCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Vorderingen (kort- + langlopend) op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op groepsmaatschappijen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesFromGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "BalanceSheetValueReceivables", "ReceivablesGroupCompaniesCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Vorderingen (kort- + langlopend) op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Vorderingen op overige verbonden maatschappijen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "BalanceSheetValueReceivables", "ReceivablesOtherRelatedPartiesCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Vorderingen (kort- + langlopend) op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 10 - Verzekerd door vorderingen - Overige vorderingen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "FinancialFixedAssetsOther", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "BalanceSheetValueReceivables", "ReceivablesOtherCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Overige vorderingen (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 Verzekerd door vorderingen - Achtergestelde schulden
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 Verzekerd door vorderingen - Schulden aan participanten en op maatschappijen waarin wordt deelgenomen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 Verzekerd door vorderingen - Schulden aan groepsmaatschappijen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 Verzekerd door vorderingen - Schulden aan overige verbonden maatschappijen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 Verzekerd door vorderingen - Schulden aan kredietinstellingen
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 Verzekerd door vorderingen - Overige schulden 
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sErrorTekst = sPeriodeTekst & "Van alle overige schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Achtergestelde schulden (met vaste looptijd)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van achtergestelde schulden met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (met vaste looptijd)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan participanten en op maatschappijen waarin wordt deelgenomen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan groepsmaatschappijen (met vaste looptijd)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan groepsmaatschappijen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan overige verbonden maatschappijen (met vaste looptijd)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan overige verbonden maatschappijen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan kredietinstellingen (met vaste looptijd)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan kredietinstellingen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Overige schulden (met vaste looptijd)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van overige schulden met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Achtergestelde schulden (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van achtergestelde schulden met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan participanten en op maatschappijen waarin wordt deelgenomen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan groepsmaatschappijen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan groepsmaatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan overige verbonden maatschappijen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan overige verbonden maatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Schulden aan kredietinstellingen (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van schulden aan kredietinstellingen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Verzekerd door vorderingen - Overige schulden (met Rente)
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") = False Then
                        sErrorTekst = sPeriodeTekst & "Van overige schulden met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Achtergestelde schulden (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "SubordinatedLoansNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "BalanceSheetValuePayables", "SubordinatedLoansCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Achtergestelde schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "BalanceSheetValuePayables", "PayablesShareholdersParticipatingInterestsCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Schulden aan groepsmaatschappijen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "BalanceSheetValuePayables", "PayablesGroupCompaniesCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Schulden aan overige verbonden maatschappijen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "BalanceSheetValuePayables", "PayablesOtherRelatedPartiesCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 - Schulden aan kredietinstellingen (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesCreditInstitutionsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "BalanceSheetValuePayables", "PayablesCreditInstitutionsCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Specificatie 11 Verzekerd door vorderingen - Overige schulden (kort- + langlopend)
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesOtherNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "BalanceSheetValuePayables", "PayablesOtherCurrent") = False Then
                        sErrorTekst = sPeriodeTekst & "Overige schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If
                Next

            Case sWenv
                ' The income statement check applies to BV and NV only. Other legal forms get no
                ' check in this section.
                If sActieveRechtsvorm = "Besloten vennootschap" Or
                    sActieveRechtsvorm = "Naamloze vennootschap" Then
                    Dim drWenv As DataRow = Nothing
                    Dim drToelichtingWenv As DataRow = Nothing
                    ' This is the same period loop as in the balance section. It reads row 0 and,
                    ' with the previous period on, row 1 of both income statement tables.
                    For teller = 1 To aantalPeriodes
                        If teller = 1 Then
                            sPeriodeTekst = "Huidige periode - "
                            drWenv = virtualPMdtWenv.Rows(0)
                            drToelichtingWenv = virtualPMdtToelichtingWenv.Rows(0)
                        ElseIf teller = 2 Then
                            sPeriodeTekst = "Vorige periode - "
                            drWenv = virtualPMdtWenv.Rows(1)
                            drToelichtingWenv = virtualPMdtToelichtingWenv.Rows(1)
                        End If

                        'Controleren of de som van het onderdeel 'Salarissen van bestuurders en commissarissen' plus het onderdeel 'Lonen en salarissen werknemers' gelijk is aan het onderdeel 'Lonen, salarissen en sociale lasten' uit de winst-en-verliesrekening
                        Dim sLonenSocialeLasten As String = drWenv.Item("WagesSalariesSocialSecurityCharges").ToString
                        ' AlgemeneOpTelling adds the directors' salaries to the employee wages.
                        ' Its text result is compared as text with the line for wages, salaries
                        ' and social charges.
                        Dim sTotaalSpecificatie2 As String = AlgemeneOpTelling(drToelichtingWenv.Item("SalariesAndBenefitsManagingSupervisoryDirectors").ToString, drToelichtingWenv.Item("WagesAndSalariesEmployees").ToString,
                                                                               "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                        ' Two empty sides count as equal and pass. One empty side is shown as
                        ' "leeg" in the detail.
                        If sTotaalSpecificatie2 <> sLonenSocialeLasten Then
                            sTekstCheckGelijkheid = "(" & IIf(sTotaalSpecificatie2 = "", "leeg", sTotaalSpecificatie2) & "<>" & IIf(sLonenSocialeLasten = "", "leeg", sLonenSocialeLasten) & ")"
                            sErrorTekst = sPeriodeTekst & "Totaal van specificatie 2 van de personeelskosten moet gelijk zijn aan de personeelskosten in de winst-en-verliesrekening " & sTekstCheckGelijkheid
                            VulTekstCheckData(sErrorTekst, sOnderdeel)
                        End If
                    Next
                End If

            Case sToelichtingBalans
                ' The balance notes are checked for the current period only (row 0). This section
                ' reads no previous-period row.
                Dim drToelichtingBalans As DataRow = virtualPMdtToelichtingBalans.Rows(0)

                'Controleren van de negatieve bedragen
                'TBV Toelichting Balans

                'Controleren of de Voorziening incourante voorraden een negatief bedrag is
                If HaalWaarde(drToelichtingBalans.Item("ProvisionUnmarketableInventories").ToString) > 0 Then
                    sErrorTekst = "Voorziening incourante voorraden moet altijd een negatief bedrag zijn"
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                'Controleren of Operationele leasecontracten (Totaal) > = werkelijke som uit de toelichting - specificatie - Verplichtingen voor niet uit de balans blijkende perioden - Operationele leasecontracten - jaarverplichting
                Dim dblOperationeleLeasecontracten As Double = HaalWaarde(drToelichtingBalans.Item("ContractsOperatingLease").ToString)
                Dim sLeaseContractsYearly As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingBalansMeervoudig, "ContractsOperatingLeaseSpecification", "ObligatoryLeaseContractYearly", False)
                If sLeaseContractsYearly = "" Then sLeaseContractsYearly = "0"
                Dim dblLeaseContractsYearly As Double = Convert.ToDouble(sLeaseContractsYearly)

                If dblOperationeleLeasecontracten < dblLeaseContractsYearly Then
                    sTekstCheckGelijkheid = "(" & dblOperationeleLeasecontracten.ToString & "<" & dblLeaseContractsYearly.ToString & ")"
                    sErrorTekst = "Bedrag van operationele leasecontracten in de toelichting op de balans moet groter of gelijk zijn aan de optelling van de jaarverplichtingen in de specificatie van de operationele leasecontracten " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

            Case sToelichtingWenv
                'Controleren of minimaal 1 activiteit ingevuld is
                If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "") = False Then
                    sErrorTekst = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                'Controleren of minimaal de naam en de omzet van de activiteit gevuld is
                If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "TurnoverOperation", "", "", "") = False Then
                    sErrorTekst = "Per activiteit dient de naam en de omzet van de activiteit gevuld te zijn"
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                Dim drWenv As DataRow = virtualPMdtWenv.Rows(0)
                Dim dblOmzet As Double = HaalWaarde(drWenv.Item("NetRevenue").ToString)
                Dim sTotaalOmzet As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperation", False)
                If sTotaalOmzet = "" Then
                    sTotaalOmzet = "0"
                End If
                Dim dblTotaalOmzet As Double = Convert.ToDouble(sTotaalOmzet)

                'Controleren of Winst-en-verliesrekening (Netto-omzet) groter of = aan de omzet uit de specificatie 1 van de activiteiten omzet
                If dblOmzet < dblTotaalOmzet Then
                    sTekstCheckGelijkheid = "(" & dblOmzet.ToString & "<" & dblTotaalOmzet.ToString & ")"
                    sErrorTekst = "Netto-omzet in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten zoals opgenomen in de toelichting op de winst-en-verliesrekening " & sTekstCheckGelijkheid
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

            Case sOverigeGegevens
                ' The other-data section reads its own row plus the general row, because the
                ' intermediary's name is entered in the general section.
                Dim drOverigeGegevens As DataRow = virtualPMdtOverigeGegevens.Rows(0)
                Dim drAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)

                Dim sToelichtingIntermediair As String = drOverigeGegevens.Item("IntermediaryReport").ToString
                Dim sNaamIntermediair As String = drAlgemeen.Item("NameIntermediary").ToString

                ' Fires when exactly one of the intermediary report and the intermediary name is
                ' filled. Both filled or both empty pass.
                If (sToelichtingIntermediair = "" And sNaamIntermediair <> "") Or (sToelichtingIntermediair <> "" And sNaamIntermediair = "") Then
                    sErrorTekst = "Toelichting intermediair is verplicht als de intermediair gegevens zijn ingevuld (en andersom)."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

            Case sOverigeToelichtingen
                ' The other-notes section works on row 0 only, the reporting period. The
                ' previous-period employee counts are checked in the general section.
                Dim drOverigeToelichtingen As DataRow = virtualPMdtOverigeToelichtingen.Rows(0)

                'Controleren of het gemiddeld aantal werknemers over de verslagperiode gelijk is aan de optelling van de werknemers werkzaaam binnen NL en buitenland
                Dim dblAantal As New Double
                Dim dblAantalNederland As New Double
                Dim dblAantalBuitenland As New Double
                Dim ci As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")
                ' Same parsing as for the previous period: dots become commas before the
                ' Dutch-culture parse, and an empty or unparsable field counts as 0.
                Double.TryParse(Replace(drOverigeToelichtingen.Item("AverageNumberEmployees").ToString, ".", ","), Globalization.NumberStyles.Any, ci, dblAantal)

                Double.TryParse(Replace(drOverigeToelichtingen.Item("AverageNumberEmployeesNetherlands").ToString, ".", ","), Globalization.NumberStyles.Any, ci, dblAantalNederland)
                Double.TryParse(Replace(drOverigeToelichtingen.Item("AverageNumberEmployeesAbroad").ToString, ".", ","), Globalization.NumberStyles.Any, ci, dblAantalBuitenland)

                ' Exact comparison again. A total of 8 with 6 in the Netherlands and 2 abroad
                ' passes; 8 with 6 and 1 is reported.
                If (dblAantalNederland + dblAantalBuitenland) <> dblAantal Then
                    sErrorTekst = "Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                    VulTekstCheckData(sErrorTekst, sOnderdeel)
                End If

                ' BV and NV must list directors; all other legal forms must list partners instead,
                ' each with their own required fields.
                If sActieveRechtsvorm = "Besloten vennootschap" Or
                    sActieveRechtsvorm = "Naamloze vennootschap" Then
                    'Controleren of het aantal gemiddelde werknemers niet leeg is als er een bedrag is ingevuld bij Lonen en salarissen werknemers uit de Specificatie 2 van de Winst-en-verliesrekening
                    Dim sLonenSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(0).Item("WagesAndSalariesEmployees").ToString
                    If drOverigeToelichtingen.Item("AverageNumberEmployees").ToString = "" And sLonenSalarissenWerknemers <> "" Then
                        sErrorTekst = "Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de periode' (Overige toelichtingen) ook ingevuld zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Controleren of er een bestuurder (huidig) is ingevuld bij bestuurders en commissarissen
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", " AND DirectorType='Bestuurder (huidig)'") = False Then
                        sErrorTekst = "Er dient minimaal 1 bestuurder (huidig) namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Controleren minimale verplichte invulvelden voor de specificatie van bestuurders en commissarissen - natuurlijk persoon
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce=''") = False Then
                        sErrorTekst = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    'Controleren minimale verplichte invulvelden voor de specificatie van bestuurders en commissarissen - rechtspersoon
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce<>''") = False Then
                        sErrorTekst = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If
                Else
                    ' Partners are checked without a type filter: at least one must have a family
                    ' name, and each needs a first name, family name and date of birth.
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FamilyName", "") = False Then
                        sErrorTekst = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FirstName", "FamilyName", "DateOfBirth", "", "") = False Then
                        sErrorTekst = "Per vennoot dient de voor- en achternaam en de geboortedatum gevuld te zijn"
                        VulTekstCheckData(sErrorTekst, sOnderdeel)
                    End If
                End If
        End Select

        ' The flag returned here is set True at the start and is not changed in this method.
        ' Callers read the outcome from the messages gathered through VulTekstCheckData.
        Return boolSomGeheel
    End Function


#End Region

#End Region

End Class
End Namespace
