' Checks the mandatory fields and figures of one section of a credit report, held in the window's
' virtualPM data tables, and reports each rule that fails by passing a Dutch message and the
' section name to VulTekstCheckData. The caller picks the section through the name it passes in.
' Tables with two rows keep the current period in row 0 and the previous period in row 1, and row
' 1 is only read when bVorigePeriodeOpnemen is set. Several checks depend on shared window state:
' the active legal form, the annual-report type, the reporting year and the field
' sTekstCheckGelijkheid, which holds the comparison text appended to mismatch messages. Helpers
' for specification tables, for summing amounts and for parsing amounts are called many times with
' table, specification and column names.
Imports System.Xml.XPath

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

#Region "CheckDataConsistentie"
    ''' <summary>
    ''' Runs every check of the section named by sOnderdeel; a name that matches none of the Case
    ''' values runs nothing. Findings are handed out one at a time through VulTekstCheckData, so one
    ''' call can report many messages. Every data table read below must already hold the rows it is
    ''' indexed with: Rows(0) or Rows(1) on a table with fewer rows throws an
    ''' IndexOutOfRangeException before any later check in that section runs.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean
        Dim bCheckResultaat As Boolean = True
        ' Set inside the period loops to 'Huidige periode - ' or 'Vorige periode - ' so one rule
        ' text serves both periods; sections without a loop leave it empty and put any period
        ' wording directly in their own message.
        Dim sPeriodeTekst As String = ""    'voorvoegsel met de periode
        ' Reused for every finding and overwritten right before each VulTekstCheckData call, so a
        ' previous message never carries into the next one.
        Dim sTekst As String = ""           'de check-tekst

        'Volgorde van uitvoering:
        '1) alle checks van het onderdeel Algemeen (incl. huidige en vorige periode)
        '2) alle checks van het onderdeel Balans (huidige en vorige periode)
        '3) alle checks van het onderdeel Winst- & verliesrekening (huidige en vorige periode)
        '4) alle checks van het onderdeel Toelichting Balans
        '5) alle checks van het onderdeel Toelichting Wenv
        '6) alle checks van het onderdeel Overige gegevens
        '7) alle checks van het onderdeel Overige toelichtingen

        Dim iAantalPeriodes As Byte = 1                 'aantal periodes; standaard 1 (huidige periode), tenzij vorige periode wordt opgenomen
        ' Drives the For loops of the Balans and Wenv sections: 1 runs only the current period
        ' (row 0), 2 adds the previous period (row 1). The value is only ever 1 or 2, which is why
        ' a Byte is enough.
        If bVorigePeriodeOpnemen = True Then iAantalPeriodes = 2

        ' The Case values are section names held in variables, which Visual Basic allows in Select
        ' Case; they are compared top to bottom and only the first equal one runs, so two section
        ' variables holding the same text would leave the later section unreachable.
        Select Case sOnderdeel

            Case sAlgemeen
                ' Both tables are read from their first row only. The credit row also carries the
                ' previous-period dates, the postbox flag and the previous-period employee counts
                ' used further down in this section.
                Dim drAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)
                Dim drKrediet As DataRow = virtualPMdtKrediet.Rows(0)

                ' ToString turns a DBNull field into an empty string, so a missing value and an
                ' empty text fail this check, and the similar mandatory-field checks below, in the
                ' same way.
                If drAlgemeen("NameBusiness").ToString = "" Then
                    sTekst = "De handelsnaam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                If drAlgemeen("StatutoryNameEntity").ToString = "" Then
                    sTekst = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                If drAlgemeen("LegalForm").ToString = "" Then
                    sTekst = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' Only presence is tested here; the Balans section reads the same field again and
                ' compares it with 'Na' to decide whether undistributed profit may be filled.
                If drAlgemeen("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                    sTekst = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                If drAlgemeen("EmailAddressFull").ToString = "" Then
                    sTekst = "Het emailadres van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' The chamber of commerce number comes from HaalKvknummer rather than from a
                ' column of drAlgemeen; only an empty result is reported, its format is not
                ' checked here.
                If HaalKvknummer() = "" Then
                    sTekst = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                Dim sPostcodeStatutair As String = drAlgemeen("PostalCodeStatutoryPlaceOfResidence").ToString
                Dim sPlaatsStatutair As String = drAlgemeen("StatutoryPlaceOfResidence").ToString
                ' Either empty part triggers one shared message that names both postcode and
                ' place, so the user is not told which of the two is missing.
                If sPostcodeStatutair = "" Or sPlaatsStatutair = "" Then
                    sTekst = "De postcode of plaats van het statutair adres ontbreekt. Dit zijn verplichte velden."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' CBool needs a value that converts to Boolean, so AlgemeenPostbusAdres must not
                ' be DBNull in the credit row. When the flag is True the house-number rule below
                ' is skipped entirely.
                If CBool(drKrediet("AlgemeenPostbusAdres")) = False Then
                    'alleen van toepassing als postbusadres GEEN postadres is
                    'als alleen straat is ingevuld moet ook huisnummer worden ingevuld
                    If drAlgemeen("StreetNameNL").ToString <> "" AndAlso drAlgemeen("HouseNumberNL").ToString = "" Then
                        ' Only a filled street with an empty house number is reported; an empty
                        ' street, or street and number both filled, pass.
                        sTekst = "Het huisnummer van het vestigingsadres ontbreekt. Dit is een verplicht individueel veld indien de straat is ingevuld."
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If
                End If

                ' The same intermediary name is compared again in the Overige gegevens section,
                ' where a filled name demands a filled intermediary report and the other way
                ' round.
                If drAlgemeen("NameIntermediary").ToString = "" Then
                    sTekst = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                If drAlgemeen("NameCompiler").ToString = "" Then
                    sTekst = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' Two steps so that an empty field and a wrong length give different messages. The
                ' length counts the raw text: a Dutch IBAN is 18 characters (country code, two
                ' check digits, four-letter bank code, ten-digit account), so a value typed in
                ' groups of four with spaces is 22 characters long and is reported.
                Dim shelpBankrek As String = drAlgemeen("AccountNumberBank").ToString
                If shelpBankrek = "" Then
                    sTekst = "Het IBAN bankrekeningnummer ontbreekt. Dit is een verplicht veld en dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sTekst, sOnderdeel)
                ElseIf shelpBankrek.Length <> 18 Then
                    sTekst = "Het IBAN bankrekeningnummer dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                Dim sNameBank As String = drAlgemeen("BankName").ToString
                ' sBerichtsoortSBRManager is window state outside drAlgemeen; when it is empty
                ' this bank-name message is raised even if BankName is filled.
                If sBerichtsoortSBRManager = "" Or sNameBank = "" Then
                    sTekst = "De naam van de bestemmende bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                Dim sSbiCode As String = drAlgemeen("SbiBusinessCode").ToString
                ' Four conditions share one message. Visual Basic's Or does not short-circuit, so
                ' CheckSbiCode is called with iRapportageJaar even for an empty or wrongly sized
                ' code. A 3-character code fails on the lower bound, a 7-character code on the
                ' upper bound, and a 5-character code that CheckSbiCode rejects for the reporting
                ' year fails on validity.
                If sSbiCode = "" Or sSbiCode.Length < 4 Or sSbiCode.Length > 6 Or PMfuncties.CheckSbiCode(sSbiCode, iRapportageJaar) = False Then
                    sTekst = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                If drAlgemeen("ReasonDelivery").ToString = "" Then
                    sTekst = "De reden van aanlevering ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' First decides whether any mandatory date is missing. If one is, only
                ' missing-date messages are produced and every date comparison in the Else branch
                ' is skipped, because CDate on a DBNull value would throw. The previous-period
                ' dates from the credit row only count when bVorigePeriodeOpnemen is set; nothing
                ' is converted in this condition, so evaluating all operands is harmless.
                If drAlgemeen("StartDateForFinancialPeriod") Is DBNull.Value _
                    Or drAlgemeen("EndDateForFinancialPeriod") Is DBNull.Value _
                    Or drAlgemeen("DocumentCreationDate") Is DBNull.Value _
                    Or (bVorigePeriodeOpnemen = True And (drKrediet("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value _
                                                 Or drKrediet("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value _
                                                 Or drKrediet("DocumentCreationDateVorigePeriode") Is DBNull.Value)) Then
                    'huidige periode
                    If drAlgemeen("StartDateForFinancialPeriod") Is DBNull.Value Then
                        ' Each missing date gets its own message, so a record lacking all three
                        ' current dates yields three messages.
                        sTekst = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If drAlgemeen("EndDateForFinancialPeriod") Is DBNull.Value Then
                        sTekst = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If drAlgemeen("DocumentCreationDate") Is DBNull.Value Then
                        sTekst = "De datum van opmaak van de jaarrekening ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'vorige periode
                    If bVorigePeriodeOpnemen = True Then
                        ' Previous-period dates live in the credit table, not in the general
                        ' table, and are only demanded when the previous period is included.
                        If drKrediet("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                            sTekst = "De begindatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If

                        If drKrediet("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                            sTekst = "De einddatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If

                        If drKrediet("DocumentCreationDateVorigePeriode") Is DBNull.Value Then
                            sTekst = "De datum van opmaak van de jaarrekening van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If
                    End If
                Else
                    ' Reaching this branch means every current date, and with
                    ' bVorigePeriodeOpnemen the previous ones too, is non-null, so these CDate
                    ' calls cannot meet DBNull. DocumentAdoptionDate is not part of that condition
                    ' and is tested separately below.
                    Dim dtStartDatePer1 As DateTime = CDate(drAlgemeen("StartDateForFinancialPeriod"))
                    Dim dtEndDatePer1 As DateTime = CDate(drAlgemeen("EndDateForFinancialPeriod"))

                    'huidige periode
                    If dtStartDatePer1 > dtEndDatePer1 Then
                        ' Equal start and end dates pass; only a start strictly after the end, for
                        ' example one day later, is reported.
                        sTekst = "De begindatum van de rapportage (" & Format(dtStartDatePer1, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dtEndDatePer1, "dd-MM-yyyy") & ") liggen."
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' CBool of the ToString text needs the column to read as a Boolean or a
                    ' number, such as 'True' or 'False'. Only when the accounts are marked as
                    ' adopted is an adoption date demanded and compared with the period end and
                    ' the creation date.
                    If CBool(drAlgemeen("DocumentAdoptionStatus").ToString) Then
                        'verplicht veld DocumentAdoptionDate indien DocumentAdoptionStatus is gevinkt
                        If drAlgemeen("DocumentAdoptionDate") Is DBNull.Value Then
                            sTekst = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                            VulTekstCheckData(sTekst, sOnderdeel)
                        Else
                            Dim dtDocumentAdoptionDate As DateTime = CDate(drAlgemeen("DocumentAdoptionDate"))
                            ' The adoption date must lie strictly after the period end; an
                            ' adoption on the end date itself is reported.
                            If dtDocumentAdoptionDate <= dtEndDatePer1 Then
                                sTekst = "De datum van vaststelling (" & Format(dtDocumentAdoptionDate, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dtEndDatePer1, "dd-MM-yyy") & ") te liggen."
                                VulTekstCheckData(sTekst, sOnderdeel)
                            End If

                            'indien DocumentAdoptionDate is gevuld mag DocumentCreationDate niet daarna liggen
                            Dim dtDocumentCreationDate As DateTime = CDate(drAlgemeen("DocumentCreationDate"))
                            ' DocumentCreationDate is known to be non-null in this branch, so its
                            ' conversion above cannot meet DBNull. Creation on the same day as
                            ' adoption passes; only a creation date after the adoption date is
                            ' reported.
                            If dtDocumentCreationDate > dtDocumentAdoptionDate Then
                                sTekst = "De datum van opmaak van de jaarrekening (" & Format(dtDocumentCreationDate, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling (" & Format(dtDocumentAdoptionDate, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekst, sOnderdeel)
                            End If
                        End If
                    End If

                    'vorige periode
                    If bVorigePeriodeOpnemen = True Then
                        ' These conversions cannot meet DBNull either: the outer condition already
                        ' required both previous-period dates whenever the previous period is
                        ' included.
                        Dim dtStartDatePer2 As DateTime = CDate(drKrediet("StartDateForFinancialPeriodVorigePeriode"))
                        Dim dtEndDatePer2 As DateTime = CDate(drKrediet("EndDateForFinancialPeriodVorigePeriode"))

                        ' Same start-after-end rule as for the current period, with the message
                        ' prefixed for the previous period.
                        If dtStartDatePer2 > dtEndDatePer2 Then
                            sTekst = "Vorige periode - De begindatum van de vorige periode (" & Format(dtStartDatePer2, "dd-MM-yyyy") & ") mag niet voorbij de einddatum van de vorige periode (" & Format(dtEndDatePer2, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If

                        ' If the previous period ends the day before the current one starts, the
                        ' check passes; if it ends on the start day itself, the periods overlap
                        ' and the message is raised. A gap between the two periods is not checked.
                        If dtEndDatePer2 >= dtStartDatePer1 Then 'einde vorige periode kan niet op of ná begin huidige periode liggen
                            sTekst = "Vorige periode - De einddatum van de vorige periode (" & Format(dtEndDatePer2, "dd-MM-yyyy") & ") moet voor de begindatum van de huidige periode (" & Format(dtStartDatePer1, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If

                        ' Same adoption rules as for the current period, applied to the
                        ' previous-period columns of the credit row; CBool again needs text
                        ' convertible to Boolean.
                        If CBool(drKrediet("DocumentAdoptionStatusVorigePeriode").ToString) Then
                            'verplicht veld DocumentAdoptionDateVorigePeriode indien DocumentAdoptionStatusVorigePeriode is gevinkt
                            If drKrediet("DocumentAdoptionDateVorigePeriode") Is DBNull.Value Then
                                sTekst = "De datum van vaststelling van de vorige periode ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                VulTekstCheckData(sTekst, sOnderdeel)
                            Else
                                Dim dtDocumentAdoptionDateVorigePeriode As DateTime = CDate(drKrediet("DocumentAdoptionDateVorigePeriode"))

                                ' An adoption on the previous period's end date counts as too
                                ' early, exactly as for the current period.
                                If dtDocumentAdoptionDateVorigePeriode <= dtEndDatePer2 Then
                                    sTekst = "De datum van vaststelling van de vorige periode (" & Format(dtDocumentAdoptionDateVorigePeriode, "dd-MM-yyyy") & ") dient na de einddatum van de vorige periode (" & Format(dtEndDatePer2, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sTekst, sOnderdeel)
                                End If

                                'indien DocumentAdoptionDateVorigePeriode is gevuld mag DocumentCreationDateVorigePeriode niet daarna liggen
                                Dim dtDocumentCreationDateVorigePeriode As DateTime = CDate(drKrediet("DocumentCreationDateVorigePeriode"))

                                ' DocumentCreationDateVorigePeriode was required non-null by the
                                ' outer date condition, so its conversion above cannot fail on
                                ' DBNull; equal dates pass.
                                If dtDocumentCreationDateVorigePeriode > dtDocumentAdoptionDateVorigePeriode Then
                                    sTekst = "De datum van opmaak van de jaarrekening van de vorige periode (" & Format(dtDocumentCreationDateVorigePeriode, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling van de vorige periode (" & Format(dtDocumentAdoptionDateVorigePeriode, "dd-MM-yyyy") & ") liggen."
                                    VulTekstCheckData(sTekst, sOnderdeel)
                                End If
                            End If
                        End If
                    End If
                End If

                'Per activiteit dient de omzet van de vorige periode gevuld te zijn (Algemene gegevens)
                If bVorigePeriodeOpnemen = True Then
                    ' The previous-period turnover is a separate column,
                    ' TurnoverOperationVorigePeriode, of the same activity rows used for the
                    ' current period; each activity row must fill it. The first argument stays
                    ' False, as in every call made outside the Balans period loop.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", "", "", "", "") = False Then
                        sTekst = "Per activiteit dient de omzet van de vorige periode gevuld te zijn (Algemene gegevens)"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'Netto-omzet vorige periode in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten (Algemene gegevens)
                    Dim drWenvVorigePeriode As DataRow = virtualPMdtWenv.Rows(1)

                    ' HaalWaarde turns the field text into a number; its handling of empty text
                    ' decides what a blank net revenue is compared as.
                    Dim dNetRevenuePer2 As Double = HaalWaarde(drWenvVorigePeriode("NetRevenue").ToString) 'ontleen bedrag "Omzet vorige periode" uit DataTable

                    Dim sHelpTurnover As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", False)
                    If sHelpTurnover = "" Then sHelpTurnover = "0"
                    Dim dHelpSum2 As Double = Convert.ToDouble(sHelpTurnover)
                    ' Only a shortfall is reported: net revenue 1000 against activity turnovers
                    ' summing to 1200 gives the suffix '(1000<1200)', while 1200 against 1000
                    ' passes. sTekstCheckGelijkheid is shared window state, rebuilt here right
                    ' before use so no older value shows.
                    If dNetRevenuePer2 < dHelpSum2 Then
                        sTekstCheckGelijkheid = "(" & dNetRevenuePer2.ToString & "<" & dHelpSum2.ToString & ")"
                        sTekst = "Vorige periode - Netto-omzet vorige periode in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten (Algemene gegevens) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                End If

                'Gemiddeld aantal werknemers vorige periode
                If bVorigePeriodeOpnemen = True Then
                    ' Start at 0 because TryParse sets its result to 0 when a text cannot be read,
                    ' so empty or unreadable counts join the sum as zero.
                    Dim dHelpEmpAverageTotal2 As Double = 0
                    Dim dHelpEmpAverageNetherlands2 As Double = 0
                    Dim dHelpEmpAverageAbroad2 As Double = 0

                    ' In nl-NL the comma is the decimal separator and the dot groups thousands.
                    ' Replacing every dot with a comma first makes a dot act as decimal point as
                    ' well: '12.5' becomes '12,5' and reads as 12.5, while '1.200' becomes '1,200'
                    ' and reads as 1.2, not 1200.
                    Dim CultInfoNL As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")

                    Double.TryParse(Replace(drKrediet("AverageNumberEmployeesVorigePeriode").ToString, ".", ","),
                             Globalization.NumberStyles.Any, CultInfoNL, dHelpEmpAverageTotal2)
                    Double.TryParse(Replace(drKrediet("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, ".", ","),
                             Globalization.NumberStyles.Any, CultInfoNL, dHelpEmpAverageNetherlands2)
                    Double.TryParse(Replace(drKrediet("AverageNumberEmployeesAbroadVorigePeriode").ToString, ".", ","),
                             Globalization.NumberStyles.Any, CultInfoNL, dHelpEmpAverageAbroad2)

                    ' Exact Double comparison: Netherlands 7,5 plus abroad 2,5 against a total of
                    ' 10 passes. A total left empty with the two counts filled fails because the
                    ' empty total reads as 0; all three empty pass.
                    If dHelpEmpAverageNetherlands2 + dHelpEmpAverageAbroad2 <> dHelpEmpAverageTotal2 Then
                        sTekst = "Vorige periode - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' The legal form is compared as literal Dutch text; any other value, including
                    ' an empty one, skips this rule.
                    If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then 'Rechtsvorm is Bv of NV
                        ' Row 1 of the profit-and-loss notes is the previous period. Only a filled
                        ' wage amount together with an empty previous employee count is reported;
                        ' DBNull in either column reads as empty through ToString.
                        Dim sLoon As String = virtualPMdtToelichtingWenv.Rows(1)("WagesAndSalariesEmployees").ToString
                        If drKrediet("AverageNumberEmployeesVorigePeriode").ToString = "" And sLoon <> "" Then
                            sTekst = "Vorige periode - Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de vorige periode' (Algemene gegevens) ook ingevuld zijn"
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If
                    End If
                End If

                ' Runs for every annual-report type except the exact text 'Enkelvoudig'. Each of
                ' the five calls checks one kind of interest in the balance-sheet notes table and
                ' names the same four columns that every row of that kind must fill; the empty
                ' last argument adds no extra row filter.
                If sActieveJaarrekeningType <> "Enkelvoudig" Then
                    'Deze check (geconsolideerde belangen) is alleen van toepassing voor Geconsolideerd en Geconsolideerd en Enkelvoudig
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False,
                                                                   virtualPMdtToelichtingBalansMeervoudig,
                                                                   "ConsolidationFullyIncludedSpecification",
                                                                   "EntityName",
                                                                   "EntityLocation",
                                                                   "RegistrationChamberOfCommerce",
                                                                   "EntityInterestInShareCapital",
                                                                   "") = False Then
                        ' The five messages differ only in their category prefix, which tells the
                        ' user in which specification list the incomplete row sits.
                        sTekst = "Geconsolideerde belangen - volledig geconsolideerd - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False,
                                                                   virtualPMdtToelichtingBalansMeervoudig,
                                                                   "ConsolidationPartiallyIncludedSpecification",
                                                                   "EntityName",
                                                                   "EntityLocation",
                                                                   "RegistrationChamberOfCommerce",
                                                                   "EntityInterestInShareCapital",
                                                                   "") = False Then
                        sTekst = "Geconsolideerde belangen - deel evenredig aan gehouden bedrag - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False,
                                                                   virtualPMdtToelichtingBalansMeervoudig,
                                                                   "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification",
                                                                   "EntityName",
                                                                   "EntityLocation",
                                                                   "RegistrationChamberOfCommerce",
                                                                   "EntityInterestInShareCapital",
                                                                   "") = False Then
                        sTekst = "Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False,
                                                                   virtualPMdtToelichtingBalansMeervoudig,
                                                                   "NonConsolidationInterestAtNetAssetValueSpecification",
                                                                   "EntityName",
                                                                   "EntityLocation",
                                                                   "RegistrationChamberOfCommerce",
                                                                   "EntityInterestInShareCapital",
                                                                   "") = False Then
                        sTekst = "Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False,
                                                                   virtualPMdtToelichtingBalansMeervoudig,
                                                                   "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification",
                                                                   "EntityName",
                                                                   "EntityLocation",
                                                                   "RegistrationChamberOfCommerce",
                                                                   "EntityInterestInShareCapital",
                                                                   "") = False Then
                        sTekst = "Niet-geconsolideerde belangen - meer dan 20% deelname - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                End If

            ' Runs the balance checks once per period. bVorigePeriode, drbalans and
            ' drToelichtingBalans are reassigned at the top of each pass before any check reads
            ' them, while sHelpBSVoorNa is read once because the before/after-appropriation choice
            ' is a single general field for both periods.
            Case sBalans

                Dim bVorigePeriode As Boolean = False
                Dim drbalans As DataRow = Nothing
                Dim drToelichtingBalans As DataRow = Nothing
                Dim sHelpBSVoorNa As String = virtualPMdtAlgemeen.Rows(0)("BalanceSheetBeforeAfterAppropriationResults").ToString

                ' iAantalPeriodes is 1 or 2, so the Select below only meets Case 1 and Case 2 and
                ' the row variables are set on every pass.
                For iPer As Integer = 1 To iAantalPeriodes     ' PERIODECHECKS
                    Select Case iPer
                        Case 1  'huidige periode
                            sPeriodeTekst = "Huidige periode - "
                            bVorigePeriode = False
                            drbalans = virtualPMdtBalans.Rows(0)
                            drToelichtingBalans = virtualPMdtToelichtingBalans.Rows(0)
                        Case 2  'vorige periode
                            sPeriodeTekst = "Vorige periode - "
                            bVorigePeriode = True
                            ' Row 1 of both balance tables is read here, so each must hold two
                            ' rows when the previous period is included.
                            drbalans = virtualPMdtBalans.Rows(1)
                            drToelichtingBalans = virtualPMdtToelichtingBalans.Rows(1)
                    End Select

                    ' Runs for every legal form other than the two literal texts, an empty legal
                    ' form included. The per-person equity total and the equity roll-forward below
                    ' apply only there.
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        'NIET uitvoeren van check bij de rechtvormen Bv en Nv
                        'Eigen vermogen onderneming van natuurlijke personen
                        If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                                virtualPMdtBalans,
                                                                "EquityBusinessNaturalPersons",
                                                                virtualPMdtToelichtingBalansMeervoudig,
                                                                "EquityBusinessNaturalPersonSpecification",
                                                                "EquityBusinessNaturalPerson",
                                                                "") = False Then

                            ' sTekstCheckGelijkheid is not assigned in this method before this
                            ' message, so the comparison text appended comes from outside it, such
                            ' as the check call just made. No second balance column is passed to
                            ' that call, unlike the receivables and payables checks further down.
                            sTekst = sPeriodeTekst & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid

                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If

                        ' The roll-forward needs both periods, so it runs only in the
                        ' current-period pass and only when the previous period is included.
                        If bVorigePeriode = False And bVorigePeriodeOpnemen = True Then
                            ' Eigen vermogen = Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode) + Privé-stortingen (huidige periode) – privé-opnamen (huidige periode)
                            Dim dHelpEquity As Double = HaalWaarde(drbalans("Equity").ToString) 'ontleen bedragen aan datatable
                            Dim dHelpPrivateDepositesNaturalPersons As Double = HaalWaarde(drToelichtingBalans("PrivateDepositesNaturalPersons").ToString)
                            Dim dHelpPrivateIntakesNaturalPersons As Double = HaalWaarde(drToelichtingBalans("PrivateIntakesNaturalPersons").ToString)

                            Dim drbalansHelp As DataRow = virtualPMdtBalans.Rows(1)
                            ' Previous equity is read from row 1 of the balance table regardless
                            ' of the loop's row variable; drbalansHelp is then reused to point at
                            ' the current profit-and-loss row for the total result.
                            Dim dVorigePeriodeEigenVermogen As Double = HaalWaarde(drbalansHelp("Equity").ToString)

                            drbalansHelp = virtualPMdtWenv.Rows(0)
                            Dim dHuidigePeriodeTotaalResultaat As Double = HaalWaarde(drbalansHelp("TotalResult").ToString)

                            ' Exact Double equality: previous equity 100000, result 20000,
                            ' deposits 5000 and withdrawals 8000 expect 117000. An equity of
                            ' 117000 passes; 117001 is reported with the four amounts in the
                            ' suffix. Every amount goes through HaalWaarde, whose handling of
                            ' blanks decides what an empty field counts as.
                            If dHelpEquity <> dVorigePeriodeEigenVermogen _
                               + dHuidigePeriodeTotaalResultaat _
                               + dHelpPrivateDepositesNaturalPersons _
                               - dHelpPrivateIntakesNaturalPersons Then
                                ' The suffix lists the current equity followed by the four terms
                                ' of the formula, so the user can redo the sum from the message
                                ' alone.
                                sTekstCheckGelijkheid = "(" & _
                                                        dHelpEquity.ToString & _
                                                        " <> " & _
                                                        dVorigePeriodeEigenVermogen.ToString & _
                                                        " + " & _
                                                        dHuidigePeriodeTotaalResultaat.ToString & _
                                                        " + " & _
                                                        dHelpPrivateDepositesNaturalPersons.ToString & _
                                                        " - " & _
                                                        dHelpPrivateIntakesNaturalPersons.ToString & _
                                                        ")"
                                sTekst = "Eigen vermogen (huidige periode) moet gelijk zijn aan Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode)  + Privé stortingen (huidige periode) - Privé opnamen (huidige periode) " & _
                                                    sTekstCheckGelijkheid

                                VulTekstCheckData(sTekst, sOnderdeel)
                            End If
                        End If
                    End If  'check NIET uitvoeren voor rechtvormen Bv en Nv

                    ' Every participating-interest row of the balance-sheet notes table for this
                    ' period must fill name, place, chamber of commerce number and share in
                    ' capital.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansMeervoudig,
                                                                   "ParticipatingInterestsSpecification",
                                                                   "EntityName",
                                                                   "EntityLocation",
                                                                   "RegistrationChamberOfCommerce",
                                                                   "EntityInterestInShareCapital",
                                                                   "") = False Then
                        sTekst = sPeriodeTekst & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn
                    If HaalWaarde(drToelichtingBalans("TradeReceivablesProvisionBadDebts").ToString) > 0 Then
                        sTekst = sPeriodeTekst & "Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat
                    If sHelpBSVoorNa = "Na" Then
                        ' With the balance drawn up after appropriation, the undistributed result
                        ' must stay empty; even a typed 0 counts as filled because the test is on
                        ' the text.
                        If drbalans("ResultForTheYear").ToString <> "" Then
                            sTekst = sPeriodeTekst & "Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If
                    End If

                    Dim sHelpAssets As String = drbalans("Assets").ToString   'ontleen bedragen aan datatable
                    Dim sHelpEquityAndLiabilities As String = drbalans("EquityAndLiabilities").ToString 'ontleen bedragen aan datatable
                    ' Assets and liabilities are compared as text, not as numbers, so '1000' and
                    ' '1000,00' would differ. Both empty are equal and pass here but are caught by
                    ' the mandatory check below; one empty and one filled gives both messages,
                    ' with 'leeg' shown for the empty side.
                    If sHelpAssets <> sHelpEquityAndLiabilities Then
                        sTekstCheckGelijkheid = "(" + IIf(sHelpAssets = "", "leeg", sHelpAssets) + "<>" + IIf(sHelpEquityAndLiabilities = "", "leeg", sHelpEquityAndLiabilities) + ")"
                        sTekst = sPeriodeTekst & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If sHelpAssets = "" Or sHelpEquityAndLiabilities = "" Then
                        sTekst = sPeriodeTekst & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans (exclusief de voorziening dubieuze debiteuren)
                    Dim sHelpSum As String = AlgemeneAfTrekking(drbalans("TradeReceivables").ToString, drToelichtingBalans("TradeReceivablesProvisionBadDebts").ToString, "", "", "")
                    Dim sHelpSum2 As String = AlgemeneOpTelling(drToelichtingBalans("TradeReceivablesThirtyDays").ToString, _
                                                                drToelichtingBalans("TradeReceivablesSixtyDays").ToString, _
                                                                drToelichtingBalans("TradeReceivablesNinetyDays").ToString, _
                                                                drToelichtingBalans("TradeReceivablesAboveNinetyDays").ToString, _
                                                                "", "", "", "", "", "", "", "", "", "", "", "", "")
                    If sHelpSum2 <> sHelpSum Then
                        ' The ageing total is shown first and the balance figure second, each as
                        ' 'leeg' when empty.
                        sTekstCheckGelijkheid = "(" + IIf(sHelpSum2 = "", "leeg", sHelpSum2) + "<>" + IIf(sHelpSum = "", "leeg", sHelpSum) + ")"
                        sTekst = sPeriodeTekst & "Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans (exclusief de voorziening dubieuze debiteuren) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'Boekwaarden in toelichting 5 bancaire registergoederen meervoudig
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig,
                                                                   "LandAndBuildingsSpecification",
                                                                   "RegistryNumberRegisterBoundGood",
                                                                   "BalanceSheetValueRegisterBoundGood",
                                                                   "", "", "") = False Then
                        ' The register-goods notes table keeps land and buildings, aircraft and
                        ' ships as separate specifications; for each row of the period, registry
                        ' number and book value are both required.
                        sTekst = sPeriodeTekst & "Van onroerend goed dient het registernummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig,
                                                                   "AircraftsSpecification",
                                                                   "RegistryNumberRegisterBoundGood",
                                                                   "BalanceSheetValueRegisterBoundGood",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig,
                                                                   "ShipsSpecification",
                                                                   "RegistryNumberRegisterBoundGood",
                                                                   "BalanceSheetValueRegisterBoundGood",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Indien het registernummer schepen is ingevuld, dient de boekwaarde onroerend goed ook ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' Each register-goods total in the balance is compared with the summed
                    ' BalanceSheetValueRegisterBoundGood of its specification rows for the same
                    ' period; no second balance column is passed for these three.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "LandAndBuildings",
                                                            virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig,
                                                            "LandAndBuildingsSpecification",
                                                            "BalanceSheetValueRegisterBoundGood",
                                                            "") = False Then
                        sTekst = sPeriodeTekst & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "AircraftsBalanceSheetValue",
                                                            virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig,
                                                            "AircraftsSpecification",
                                                            "BalanceSheetValueRegisterBoundGood",
                                                            "") = False Then
                        sTekst = sPeriodeTekst & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "ShipsBalanceSheetValue",
                                                            virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig,
                                                            "ShipsSpecification",
                                                            "BalanceSheetValueRegisterBoundGood",
                                                            "") = False Then
                        sTekst = sPeriodeTekst & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'Boekwaarden in toelichting 6 bancaire vorderingen meervoudig
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                                   "ReceivablesShareholdersParticipatingInterestsSpecification",
                                                                   "IdentificationNumberReceivables",
                                                                   "BalanceSheetValueReceivables",
                                                                   "", "", "") = False Then
                        ' Each receivables row must carry an identification number and a book
                        ' value; the four specifications checked here are the same four whose
                        ' totals are compared below.
                        sTekst = sPeriodeTekst & "Van alle vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                                   "ReceivablesGroupCompaniesSpecification",
                                                                   "IdentificationNumberReceivables",
                                                                   "BalanceSheetValueReceivables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                                   "ReceivablesOtherRelatedPartiesSpecification",
                                                                   "IdentificationNumberReceivables",
                                                                   "BalanceSheetValueReceivables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                                   "ReceivablesOtherSpecification",
                                                                   "IdentificationNumberReceivables",
                                                                   "BalanceSheetValueReceivables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle overige vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' For receivables both a noncurrent and a current balance column are passed,
                    ' so the specification rows must add up to long-term plus short-term: 300
                    ' noncurrent and 200 current require rows summing to 500.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "ReceivablesShareholdersParticipatingInterestsNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                            "ReceivablesShareholdersParticipatingInterestsSpecification",
                                                            "BalanceSheetValueReceivables",
                                                            "ReceivablesShareholdersParticipatingInterestsCurrent") = False Then
                        sTekst = sPeriodeTekst & "Vorderingen (kort- + langlopend) op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "ReceivablesGroupCompaniesNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                            "ReceivablesGroupCompaniesSpecification",
                                                            "BalanceSheetValueReceivables",
                                                            "ReceivablesGroupCompaniesCurrent") = False Then
                        sTekst = sPeriodeTekst & "Vorderingen (kort- + langlopend) op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "ReceivablesOtherRelatedPartiesNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                            "ReceivablesOtherRelatedPartiesSpecification",
                                                            "BalanceSheetValueReceivables",
                                                            "ReceivablesOtherRelatedPartiesCurrent") = False Then
                        sTekst = sPeriodeTekst & "Vorderingen (kort- + langlopend) op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' Other receivables take their long-term part from FinancialFixedAssetsOther
                    ' and their short-term part from ReceivablesOtherCurrent.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "FinancialFixedAssetsOther",
                                                            virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
                                                            "ReceivablesOtherSpecification",
                                                            "BalanceSheetValueReceivables",
                                                            "ReceivablesOtherCurrent") = False Then
                        sTekst = sPeriodeTekst & "Overige vorderingen (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    'Boekwaarden in toelichting 7 bancaire verplichtingen meervoudig
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                                   "SubordinatedLoansSpecification",
                                                                   "IdentificationNumberPayables",
                                                                   "BalanceSheetValuePayables",
                                                                   "", "", "") = False Then
                        ' Payables follow the same pattern as receivables: six specifications,
                        ' each row needing an identification number and a book value, followed by
                        ' six total comparisons.
                        sTekst = sPeriodeTekst & "Van alle achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                                   "PayablesShareholdersParticipatingInterestsSpecification",
                                                                   "IdentificationNumberPayables",
                                                                   "BalanceSheetValuePayables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                                   "PayablesGroupCompaniesSpecification",
                                                                   "IdentificationNumberPayables",
                                                                   "BalanceSheetValuePayables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                                   "PayablesOtherPartiesSpecification",
                                                                   "IdentificationNumberPayables",
                                                                   "BalanceSheetValuePayables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                                   "BankOverdraftsSpecification",
                                                                   "IdentificationNumberPayables",
                                                                   "BalanceSheetValuePayables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode,
                                                                   virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                                   "PayablesOtherSpecification",
                                                                   "IdentificationNumberPayables",
                                                                   "BalanceSheetValuePayables",
                                                                   "", "", "") = False Then
                        sTekst = sPeriodeTekst & "Van alle overige schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' Each payables total is again noncurrent plus current against the
                    ' specification sum. BankOverdraftsSpecification is matched to the
                    ' credit-institution columns and PayablesOtherPartiesSpecification to the
                    ' other-related-parties columns.
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "SubordinatedLoansNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                            "SubordinatedLoansSpecification",
                                                            "BalanceSheetValuePayables",
                                                            "SubordinatedLoansCurrent") = False Then
                        sTekst = sPeriodeTekst & "Achtergestelde schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "PayablesShareholdersParticipatingInterestsNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                            "PayablesShareholdersParticipatingInterestsSpecification",
                                                            "BalanceSheetValuePayables",
                                                            "PayablesShareholdersParticipatingInterestsCurrent") = False Then
                        sTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "PayablesGroupCompaniesNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                            "PayablesGroupCompaniesSpecification",
                                                            "BalanceSheetValuePayables",
                                                            "PayablesGroupCompaniesCurrent") = False Then
                        sTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "PayablesOtherRelatedPartiesNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                            "PayablesOtherPartiesSpecification",
                                                            "BalanceSheetValuePayables",
                                                            "PayablesOtherRelatedPartiesCurrent") = False Then
                        sTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "PayablesCreditInstitutionsNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                            "BankOverdraftsSpecification",
                                                            "BalanceSheetValuePayables",
                                                            "PayablesCreditInstitutionsCurrent") = False Then
                        sTekst = sPeriodeTekst & "Schulden (kort- + langlopend) aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode,
                                                            virtualPMdtBalans,
                                                            "PayablesOtherNoncurrent",
                                                            virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
                                                            "PayablesOtherSpecification",
                                                            "BalanceSheetValuePayables",
                                                            "PayablesOtherCurrent") = False Then
                        sTekst = sPeriodeTekst & "Overige schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If
                Next

            ' Only the two literal legal forms get this check; for every other legal form the Wenv
            ' section produces no messages.
            Case sWenv

                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then    'Rechtsvorm is Bv of NV
                    Dim drWenv As DataRow = Nothing
                    Dim drToelichtingWenv As DataRow = Nothing

                    ' Same period loop as the balance section, but only the two rows are swapped;
                    ' no period flag is needed because no specification-table helper is called.
                    For iPer As Integer = 1 To iAantalPeriodes    ' PERIODECHECKS
                        Select Case iPer
                            Case 1  ' Huidige periode
                                sPeriodeTekst = "Huidige periode - "
                                drWenv = virtualPMdtWenv.Rows(0)
                                drToelichtingWenv = virtualPMdtToelichtingWenv.Rows(0)
                            Case 2 ' Vorige periode
                                sPeriodeTekst = "Vorige periode - "
                                ' Row 1 of both profit-and-loss tables must exist when the
                                ' previous period is included.
                                drWenv = virtualPMdtWenv.Rows(1)
                                drToelichtingWenv = virtualPMdtToelichtingWenv.Rows(1)
                        End Select

                        'personeelskosten uit de winst-en-verliesrekening
                        Dim sHelpTot1 As String = drWenv("EmployeeBenefitsExpenses").ToString

                        'bedrag personeelskosten specificatie 2
                        Dim sHelpTot2 As String = AlgemeneOpTelling(drToelichtingWenv("SalariesAndBenefitsManagingSupervisoryDirectors").ToString,
                                                                    drToelichtingWenv("WagesAndSalariesEmployees").ToString,
                                                                    "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                        ' The sum of directors' pay and employee wages from specification 2 is
                        ' compared as text with EmployeeBenefitsExpenses, with 'leeg' shown for an
                        ' empty side.
                        If sHelpTot2 <> sHelpTot1 Then
                            sTekstCheckGelijkheid = "(" + IIf(sHelpTot2 = "", "leeg", sHelpTot2) + "<>" + IIf(sHelpTot1 = "", "leeg", sHelpTot1) + ")"
                            sTekst = sPeriodeTekst & _
                                    "Totaal van specificatie 2 van de personeelskosten moet gelijk zijn aan de personeelskosten in de winst-en-verliesrekening " & _
                                    sTekstCheckGelijkheid
                            VulTekstCheckData(sTekst, sOnderdeel)
                        End If
                    Next

                End If

            Case sToelichtingBalans
                ' Only the current-period row is checked; the provision for unmarketable
                ' inventories must be 0 or negative as read by HaalWaarde.
                Dim drToelichtingBalans As DataRow = virtualPMdtToelichtingBalans.Rows(0)

                'Voorziening incourante voorraden moet altijd een negatief bedrag zijn
                If HaalWaarde(drToelichtingBalans("ProvisionUnmarketableInventories").ToString) > 0 Then
                    sTekst = "Voorziening incourante voorraden moet altijd een negatief bedrag zijn"
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

            Case sToelichtingWenv

                ' At least one activity row must have NameOperation filled; the empty last
                ' argument adds no extra filter.
                If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "") = False Then 'maak gebruik van meervoudige datatable
                    sTekst = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' Beyond that single activity, every activity row must fill both its name and its
                ' turnover.
                If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "TurnoverOperation", "", "", "") = False Then 'maak gebruik van meervoudige datatable
                    sTekst = "Per activiteit dient de naam en de omzet van de activiteit gevuld te zijn"
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' Current-period row only; the previous-period counterpart of this revenue check
                ' runs in the general section.
                Dim drWenv As DataRow = virtualPMdtWenv.Rows(0)

                Dim dNetRevenue As Double = HaalWaarde(drWenv("NetRevenue").ToString) 'ontleen bedrag "Omzet" uit DataTable
                Dim sHelpTurnover As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperation", False) 'ontleen bedragen
                ' An empty activity total becomes 0 before conversion. Net revenue below the
                ' activity sum is reported, as in the previous-period check of the general
                ' section.
                If sHelpTurnover = "" Then sHelpTurnover = "0"
                Dim dHelpSum As Double = Convert.ToDouble(sHelpTurnover)
                If dNetRevenue < dHelpSum Then
                    sTekstCheckGelijkheid = "(" & dNetRevenue.ToString & "<" & dHelpSum.ToString & ")"
                    sTekst = "Netto-omzet in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten zoals opgenomen in de toelichting op de winst-en-verliesrekening " & sTekstCheckGelijkheid
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

            Case sOverigeGegevens
                ' Both rows are read from their first record; the intermediary name in the general
                ' data and the intermediary report in the other data must be filled together or
                ' left empty together.
                Dim drOvgeg As DataRow = virtualPMdtOverigeGegevens.Rows(0)
                Dim drAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)
                Dim sIntermediaryReport As String = drOvgeg("IntermediaryReport").ToString
                Dim sIntermediaryAlg As String = drAlgemeen("NameIntermediary").ToString

                ' And binds tighter than Or in Visual Basic, so this reads (report empty And name
                ' filled) Or (report filled And name empty): the rule fires when exactly one of
                ' the two is filled. Both empty or both filled pass.
                If sIntermediaryReport = "" And sIntermediaryAlg <> "" Or _
                   sIntermediaryReport <> "" And sIntermediaryAlg = "" Then
                    sTekst = "Toelichting intermediair is verplicht als de intermediair gegevens zijn ingevuld (en andersom)."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

            Case sOverigeToelichtingen
                ' Current-period staff figures only; the previous-period figures are checked in
                ' the general section from the credit row.
                Dim drOvToel As DataRow = virtualPMdtOverigeToelichtingen.Rows(0)
                'Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland.
                Dim dHelpEmpAverageTotal As Double = 0
                Dim dHelpEmpAverageNetherlands As Double = 0
                Dim dHelpEmpAverageAbroad As Double = 0

                ' Same parsing as for the previous-period counts: dots turned into commas, read
                ' with nl-NL, unreadable text left at 0.
                Dim CultInfoNL As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")

                Double.TryParse(Replace(drOvToel("AverageNumberEmployees").ToString, ".", ","),
                                 Globalization.NumberStyles.Any, CultInfoNL, dHelpEmpAverageTotal)
                Double.TryParse(Replace(drOvToel("AverageNumberEmployeesNetherlands").ToString, ".", ","),
                                 Globalization.NumberStyles.Any, CultInfoNL, dHelpEmpAverageNetherlands)
                Double.TryParse(Replace(drOvToel("AverageNumberEmployeesAbroad").ToString, ".", ","),
                                 Globalization.NumberStyles.Any, CultInfoNL, dHelpEmpAverageAbroad)

                ' Exact comparison: with 4 in the Netherlands and 0 abroad, a total of 4 passes
                ' and 4,5 fails.
                If dHelpEmpAverageNetherlands + dHelpEmpAverageAbroad <> dHelpEmpAverageTotal Then
                    sTekst = "Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                    VulTekstCheckData(sTekst, sOnderdeel)
                End If

                ' For the two literal legal forms the persons are directors and supervisors; every
                ' other legal form, an empty one included, goes to the business-partner checks in
                ' the Else branch.
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then    'Rechtsvorm is Bv of NV
                    ' Row 0 of the profit-and-loss notes is the current period, matched against
                    ' the current employee count.
                    Dim sLoon As String = virtualPMdtToelichtingWenv.Rows(0)("WagesAndSalariesEmployees").ToString
                    If drOvToel("AverageNumberEmployees").ToString = "" And sLoon <> "" Then
                        sTekst = "Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de periode' (Overige toelichtingen) ook ingevuld zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' The last argument is an extra condition in DataTable filter syntax, so only
                    ' rows whose DirectorType is exactly 'Bestuurder (huidig)' count toward the
                    ' one required current director. Every filter passed in this section starts
                    ' with ' AND', and a new one should keep that form.
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", " AND DirectorType='Bestuurder (huidig)'") = False Then
                        sTekst = "Er dient minimaal 1 bestuurder (huidig) namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    ' Rows with an empty chamber of commerce number are checked as natural persons
                    ' and need first name, family name and date of birth; rows with a number are
                    ' checked by the next call for a family name only.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce=''") = False Then
                        sTekst = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce<>''") = False Then  'maak gebruik van meervoudige datatable
                        sTekst = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                Else    'rechtsvorm is: Vennootschap onder firma, Maatschap, Commanditaire vennootschap, Cooperatie, ....

                    ' Other legal forms need at least one business partner with a family name, and
                    ' every partner row needs first name, family name and date of birth; no filter
                    ' is applied to either call.
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FamilyName", "") = False Then
                        sTekst = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FirstName", "FamilyName", "DateOfBirth", "", "") = False Then  'maak gebruik van meervoudige datatable
                        sTekst = "Per vennoot dient de voor- en achternaam en de geboortedatum gevuld te zijn"
                        VulTekstCheckData(sTekst, sOnderdeel)
                    End If

                End If

        End Select
        ' The returned value is the initial True on every path; the individual findings are
        ' reported through VulTekstCheckData.
        Return bCheckResultaat

    End Function
#End Region
End Class
End Namespace
