Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2

    ' Consistency checks per section, as in CreditReportWindow3 (2013); the 2014 DataSet has every column they read.

    ''' <summary>
    ''' Runs every check for the section named in sOnderdeel and keeps going after a failure. Each
    ''' finding is added through VulTekstCheckData under that section, so one call can produce many
    ''' messages. A section value that matches no Case adds nothing.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean

        CheckDataConsistentie = True
        Dim sOnderdeelNaam As String = ""
        Dim sTekstCheck As String = ""

        ' 1 covers only the current period and 2 adds the previous one. Every period loop below
        ' runs from 1 to this value and reads row 0 for the current period and row 1 for the
        ' previous one. With bVorigePeriodeOpnemen set, those tables must therefore hold a second
        ' row.
        Dim iBeginLus As Byte = 1 : If bVorigePeriodeOpnemen Then iBeginLus = 2

        Select Case sOnderdeel

            Case sAlgemeen

                ' All general checks read row 0 only. The krediet row is read alongside it for the
                ' PO box flag and the previous-period fields.
                With virtualPMdtAlgemeen.Rows(0)
                    Dim kredietRow As DataRow = virtualPMdtKrediet.Rows(0)

                    ' ToString turns DBNull into an empty string, so a missing value and an empty
                    ' one are reported alike. The same holds for every = "" test in this method.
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

                    If HaalKvknummer() = "" Then
                        sTekstCheck = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    Dim sPostcodeStatutaireVestigingsplaats As String = .Item("PostalCodeStatutoryPlaceOfResidence").ToString
                    Dim sStatutaireVestigingsplaats As String = .Item("StatutoryPlaceOfResidence").ToString

                    ' One message covers both fields and is added when either of them is empty.
                    If sPostcodeStatutaireVestigingsplaats = "" Or sStatutaireVestigingsplaats = "" Then
                        sTekstCheck = "De postcode of plaats van het statutair adres ontbreekt. Dit zijn verplichte velden."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' CBool on the column value throws InvalidCastException when
                    ' AlgemeenPostbusAdres is DBNull, so the krediet row must carry a value here.
                    ' For a PO box address the house number is never required. Otherwise it is
                    ' required only when a street name is filled.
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

                    Dim sRekeningnummerBank As String = .Item("AccountNumberBank").ToString

                    If sRekeningnummerBank = "" Then
                        sTekstCheck = "Het IBAN bankrekeningnummer ontbreekt. Dit is een verplicht veld en dient uit 18 tekens (cijfers en letters) te bestaan."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    Else
                        ' Only the length is tested. A Dutch IBAN has 18 characters: NL, 2 check
                        ' digits, a 4-letter bank code and 10 digits. A value stored in groups of
                        ' four with spaces has 22 characters and is reported.
                        If sRekeningnummerBank.Length <> 18 Then
                            sTekstCheck = "Het IBAN bankrekeningnummer dient uit 18 tekens (cijfers en letters) te bestaan."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                    Dim sBankNaam As String = .Item("BankName").ToString

                    ' The same message is added when either sBerichtsoortSBRManager or the bank
                    ' name is empty.
                    If sBerichtsoortSBRManager = "" Or sBankNaam = "" Then
                        sTekstCheck = "De naam van de bestemmende bank ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    Dim sSbiCode As String = .Item("SbiBusinessCode").ToString
                    ' Or does not short-circuit in Visual Basic, so CheckSbiCode is called even
                    ' for an empty code or one of the wrong length, and it must accept such input.
                    ' Validity is judged against iRapportageJaar, so the same code can pass for
                    ' one reporting year and fail for another.
                    If sSbiCode = "" Or sSbiCode.Length < 4 Or sSbiCode.Length > 6 Or PMfuncties.CheckSbiCode(sSbiCode, iRapportageJaar) = False Then
                        sTekstCheck = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Tested for DBNull only. Unlike the text fields above, this value is not
                    ' converted to a string first.
                    If .Item("DocumentCreationDate") Is DBNull.Value Then
                        sTekstCheck = "De datum van aanmaak van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' When any required date is missing, only the missing dates are reported and
                    ' every order check in the Else branch is skipped. The previous-period dates
                    ' count as required only when bVorigePeriodeOpnemen is set. This is what keeps
                    ' the CDate calls in the Else branch from ever meeting a DBNull value.
                    If IsDBNull(.Item("StartDateForFinancialPeriod")) Or IsDBNull(.Item("EndDateForFinancialPeriod")) _
                        Or (bVorigePeriodeOpnemen And (IsDBNull(kredietRow.Item("StartDateForFinancialPeriodVorigePeriode")) Or IsDBNull(kredietRow.Item("EndDateForFinancialPeriodVorigePeriode")))) Then
                        If IsDBNull(.Item("StartDateForFinancialPeriod")) Then
                            sTekstCheck = "De begindatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        If IsDBNull(.Item("EndDateForFinancialPeriod")) Then
                            sTekstCheck = "De einddatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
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
                        ' Safe from DBNull because this branch runs only when every required date
                        ' is present.
                        Dim dStartdatum As Date = CDate(.Item("StartDateForFinancialPeriod"))
                        Dim dEinddatum As Date = CDate(.Item("EndDateForFinancialPeriod"))
                        ' Equal start and end dates pass. Only a start date after the end date is
                        ' reported.
                        If dStartdatum > dEinddatum Then
                            sTekstCheck = "De begindatum van de rapportage (" & Format(dStartdatum, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dEinddatum, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' CBool on a string accepts "True", "False" or a numeric text. A DBNull
                        ' status turns into an empty string through ToString, and CBool("") throws
                        ' InvalidCastException. DocumentAdoptionStatus must therefore always hold
                        ' a value once the period dates are present.
                        If CBool(.Item("DocumentAdoptionStatus").ToString) Then
                            If .Item("DocumentAdoptionDate") Is DBNull.Value Then
                                sTekstCheck = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            Else
                                Dim dVaststellingsdatum As Date = CDate(.Item("DocumentAdoptionDate"))
                                ' Adoption must fall strictly after the period end, so adoption on
                                ' the end date itself is reported.
                                If dVaststellingsdatum <= dEinddatum Then
                                    sTekstCheck = "De datum van vaststelling (" & Format(dVaststellingsdatum, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dEinddatum, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                                End If
                            End If
                        End If

                        If bVorigePeriodeOpnemen Then

                            ' Both values are present here, because the condition above treats
                            ' them as required whenever bVorigePeriodeOpnemen is set.
                            Dim dStartdatumVorigePeriode As Date = CDate(kredietRow.Item("StartDateForFinancialPeriodVorigePeriode"))
                            Dim dEinddatumVorigePeriode As Date = CDate(kredietRow.Item("EndDateForFinancialPeriodVorigePeriode"))
                            ' Same rule as for the current period: only a start after the end is
                            ' reported.
                            If dStartdatumVorigePeriode > dEinddatumVorigePeriode Then
                                sTekstCheck = "Vorige periode - De begindatum van de vorige periode (" & Format(dStartdatumVorigePeriode, "dd-MM-yyyy") & ") mag niet voorbij de einddatum van de vorige periode (" & Format(dEinddatumVorigePeriode, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If
                            ' The previous period must end strictly before the current one starts.
                            ' Ending on the current start date is reported, but a gap between the
                            ' two periods is not.
                            If dEinddatumVorigePeriode >= dStartdatum Then
                                sTekstCheck = "Vorige periode - De einddatum van de vorige periode (" & Format(dEinddatumVorigePeriode, "dd-MM-yyyy") & ") moet voor de begindatum van de rapportage (" & Format(dStartdatum, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If

                            ' Same rule as for the current period. CBool on an empty status string
                            ' throws, so DocumentAdoptionStatusVorigePeriode must hold a value
                            ' whenever the previous period is included and its dates are present.
                            If CBool(kredietRow.Item("DocumentAdoptionStatusVorigePeriode").ToString) Then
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

                    ' This section has no period loop. Previous-period values come from the
                    ' krediet row columns ending in VorigePeriode and from row 1 of the other
                    ' tables.
                    If bVorigePeriodeOpnemen Then
                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", "", "", "", "") = False Then
                            sTekstCheck = "Per activiteit dient de omzet van de vorige periode gevuld te zijn (Algemene gegevens)"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' Row 1 of the profit and loss table holds the previous period. The
                        ' previous-period turnover per activity sits in the
                        ' TurnoverOperationVorigePeriode column of the same activity rows that
                        ' hold current turnover.
                        Dim dNettoOmzetVorigePeriode As Double = HaalWaarde(virtualPMdtWenv.Rows(1).Item("NetRevenue").ToString)
                        Dim sSom As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", False)
                        ' An empty sum is read as 0, so with no activity turnover the check passes
                        ' for any net revenue of 0 or more.
                        If sSom = "" Then
                            sSom = "0"
                        End If
                        Dim dSom As Double = Convert.ToDouble(sSom)
                        ' Only a shortfall is reported. With previous net revenue 1000 and
                        ' activities of 600 and 300 (sum 900) the check passes; with 600 and 500
                        ' (sum 1100) it is reported.
                        If dNettoOmzetVorigePeriode < dSom Then
                            sTekstCheckGelijkheid = "(" & dNettoOmzetVorigePeriode.ToString & "<" & dSom.ToString & ")"
                            sTekstCheck = "Vorige periode - Netto-omzet vorige periode in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten (Algemene gegevens) " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                    If bVorigePeriodeOpnemen Then
                        Dim dTotaalGemiddeldAantalWerknemers As Double = 0.0 : Dim dWerknemersNederland As Double = 0.0 : Dim dWerknemersBuitenland As Double = 0.0
                        Dim ciEn As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")

                        ' Every dot becomes a comma before parsing with nl-NL, where the comma is
                        ' the decimal separator: "12.5" becomes "12,5" and parses as 12.5. When
                        ' parsing fails, TryParse leaves the variable at 0, so an empty field
                        ' counts as 0 in the sum below.
                        Double.TryParse(Replace(kredietRow.Item("AverageNumberEmployeesVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dTotaalGemiddeldAantalWerknemers)
                        Double.TryParse(Replace(kredietRow.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersNederland)
                        Double.TryParse(Replace(kredietRow.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersBuitenland)

                        ' With all three fields empty the sum is 0 = 0 and passes. Example: 8.5
                        ' employees in the Netherlands plus 1.5 abroad must match a total of 10.
                        If dWerknemersNederland + dWerknemersBuitenland <> dTotaalGemiddeldAantalWerknemers Then
                            sTekstCheck = "Vorige periode - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' The legal form is compared as exact text. Any other value, including an
                        ' empty one, skips this check.
                        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                            ' Row 1 holds previous-period wages. They are checked against the
                            ' previous-period employee count in the krediet row.
                            Dim sLonenEnSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(1).Item("WagesAndSalariesEmployees").ToString
                            ' Only an empty count alongside filled wages is reported. A count of 0
                            ' with filled wages passes.
                            If kredietRow.Item("AverageNumberEmployeesVorigePeriode").ToString = "" And sLonenEnSalarissenWerknemers <> "" Then
                                sTekstCheck = "Vorige periode - Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de vorige periode' (Algemene gegevens) ook ingevuld zijn"
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If
                        End If
                    End If

                    ' Any annual account type other than "Vennootschappelijk", including an empty
                    ' one, triggers these checks. They read only the current-period rows (bKolom
                    ' False).
                    If sActieveJaarrekeningType <> "Vennootschappelijk" Then

                        ' Unused column slots are passed as empty strings. Each row of the
                        ' specification must have all four named columns filled.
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
            Case sBalans
                Dim bKolom As Boolean = False
                Dim balansRow As DataRow = Nothing
                Dim toelichtingBalansRow As DataRow = Nothing
                ' Read once, outside the loop. Result appropriation is a single setting in the
                ' general data and applies to both periods.
                Dim sResultaatbestemmingBalans As String = virtualPMdtAlgemeen.Rows(0).Item("BalanceSheetBeforeAfterAppropriationResults").ToString

                ' bKolom is False on the current-period pass and True on the previous one. It is
                ' handed to every helper in this loop, so each check runs once per period and its
                ' message carries the matching prefix.
                For i As Integer = 1 To iBeginLus
                    If i = 1 Then sOnderdeelNaam = "Huidige periode - " : bKolom = False
                    If i = 1 Then balansRow = virtualPMdtBalans.Rows(0) : toelichtingBalansRow = virtualPMdtToelichtingBalans.Rows(0)
                    If i = 2 Then sOnderdeelNaam = "Vorige periode - " : bKolom = True
                    If i = 2 Then balansRow = virtualPMdtBalans.Rows(1) : toelichtingBalansRow = virtualPMdtToelichtingBalans.Rows(1)
                    ' Equity per natural person and the equity roll-forward apply only to legal
                    ' forms other than BV and NV. Any value other than those two exact strings,
                    ' including an empty one, falls into this branch.
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "EquityBusinessNaturalPersons", _
                                                                virtualPMdtToelichtingBalansMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson", "") = False Then
                            sTekstCheck = sOnderdeelNaam & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        ' Runs only on the current-period pass and only when the previous period
                        ' is included, because it reads previous equity straight from row 1. The
                        ' previous-period pass has no earlier equity to roll forward from.
                        If bKolom = False And bVorigePeriodeOpnemen Then
                            Dim dEigenVermogenHuidig As Double = HaalWaarde(balansRow.Item("Equity").ToString)
                            Dim dPrivestortingen As Double = HaalWaarde(toelichtingBalansRow.Item("PrivateDepositesNaturalPersons").ToString)
                            Dim dPriveOpnamen As Double = HaalWaarde(toelichtingBalansRow.Item("PrivateIntakesNaturalPersons").ToString)
                            Dim dEigenVermogenVoorig As Double = HaalWaarde(virtualPMdtBalans.Rows(1).Item("Equity").ToString)
                            Dim dResultaat As Double = HaalWaarde(virtualPMdtWenv.Rows(0).Item("TotalResult").ToString)
                            ' Example: previous equity 100000, current result 25000, deposits 5000
                            ' and withdrawals 12000 require current equity of 118000. Withdrawals
                            ' are subtracted, so they must be stored as a positive amount for the
                            ' sum to match. The comparison is exact on Double values.
                            If dEigenVermogenHuidig <> (dEigenVermogenVoorig + dResultaat + dPrivestortingen - dPriveOpnamen) Then
                                sTekstCheckGelijkheid = "(" & dEigenVermogenHuidig.ToString _
                                                & " <> " & dEigenVermogenVoorig.ToString & " + " & dResultaat.ToString & " + " & dPrivestortingen.ToString & " - " & dPriveOpnamen.ToString & ")"
                                sTekstCheck = "Eigen vermogen (huidige periode) moet gelijk zijn aan Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode)  + Privé stortingen (huidige periode) - Privé opnamen (huidige periode) " _
                                                & sTekstCheckGelijkheid
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If

                        End If
                    End If

                    ' Runs for both periods and for every legal form. Each participating interest
                    ' needs name, place, KvK number and share in the issued capital.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestsSpecification", _
                            "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    Dim reserveDubieuzeDebiteuren As Double = HaalWaarde(toelichtingBalansRow.Item("TradeReceivablesProvisionBadDebts").ToString)
                    ' Zero passes. Only a positive provision is reported.
                    If reserveDubieuzeDebiteuren > 0.0 Then
                        sTekstCheck = sOnderdeelNaam & "Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Any filled value is reported, including 0. Only an empty field passes when
                    ' the balance is after appropriation.
                    If sResultaatbestemmingBalans = "Na" Then
                        If balansRow.Item("ResultForTheYear").ToString <> "" Then
                            sTekstCheck = sOnderdeelNaam & "Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                    Dim sTotaalTallano As String = balansRow.Item("Assets").ToString
                    Dim sTotaalPassiva As String = balansRow.Item("EquityAndLiabilities").ToString
                    ' Totals are compared as text, not as numbers, so equal amounts must also be
                    ' written identically. An empty total is shown as "leeg" in the message.
                    If sTotaalTallano <> sTotaalPassiva Then
                        sTekstCheckGelijkheid = "(" & IIf(sTotaalTallano = "", "leeg", sTotaalTallano) & "<>" & IIf(sTotaalPassiva = "", "leeg", sTotaalPassiva) & ")"
                        sTekstCheck = sOnderdeelNaam & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' This runs after the equality check, so a single empty total produces both
                    ' messages. Two empty totals compare equal above and are reported only here.
                    If sTotaalTallano = "" Or sTotaalPassiva = "" Then
                        sTekstCheck = sOnderdeelNaam & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' The balance amount and the bad-debt provision go through AlgemeneAfTrekking.
                    ' The result is compared as text with the AlgemeneOpTelling sum of the four
                    ' day-range columns. As the message states, the specification must match
                    ' receivables excluding the provision.
                    Dim sHandelsvorderingenBalans As String = AlgemeneAfTrekking(balansRow.Item("TradeReceivables").ToString, _
                                                toelichtingBalansRow.Item("TradeReceivablesProvisionBadDebts").ToString, "", "", "")
                    Dim sHandelsVorderingen As String = AlgemeneOpTelling(toelichtingBalansRow.Item("TradeReceivablesThirtyDays").ToString, _
                        toelichtingBalansRow.Item("TradeReceivablesSixtyDays").ToString, toelichtingBalansRow.Item("TradeReceivablesNinetyDays").ToString, _
                        toelichtingBalansRow.Item("TradeReceivablesAboveNinetyDays").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "")
                    If sHandelsVorderingen <> sHandelsvorderingenBalans Then
                        sTekstCheckGelijkheid = "(" & IIf(sHandelsVorderingen = "", "leeg", sHandelsVorderingen) & "<>" _
                                    & IIf(sHandelsvorderingenBalans = "", "leeg", sHandelsvorderingenBalans) & ")"
                        sTekstCheck = sOnderdeelNaam & "Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans (exclusief de voorziening dubieuze debiteuren) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Every row in this specification needs both the registry number and the book
                    ' value.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bKolom, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", _
                            "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Van onroerend goed dient het registernummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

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

                    ' Each balance line must equal the sum of the book values in the specification
                    ' it is paired with. The specification names are the same ones checked for
                    ' presence above.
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

                    ' Rows in these receivables specifications need an identification number and a
                    ' book value. The payables checks further down follow the same pattern with
                    ' their Payables columns.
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

                    ' This balance column is paired with
                    ' PayablesOtherPartiesNoncurrentSpecification, the same specification the
                    ' presence check for other related parties uses. Here and at the
                    ' credit-institution pairs, the balance column and specification names follow
                    ' no single pattern. Change each pair together with its presence check.
                    If CheckOpGelijkheidSamenstellendeDelen(bKolom, virtualPMdtBalans, "PayablesOtherRelatedPartiesNoncurrent", _
                                                                virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sOnderdeelNaam & "Langlopende schulden aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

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

            Case sWenv
                ' Applies only to BV and NV. When the previous period is included, the loop covers
                ' both periods.
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    Dim wenvRow As DataRow = Nothing
                    Dim toelichtingWenvRow As DataRow = Nothing
                    For i As Integer = 1 To iBeginLus
                        If i = 1 Then sOnderdeelNaam = "Huidige periode - " : wenvRow = virtualPMdtWenv.Rows(0) : toelichtingWenvRow = virtualPMdtToelichtingWenv.Rows(0)
                        If i = 2 Then sOnderdeelNaam = "Vorige periode - " : wenvRow = virtualPMdtWenv.Rows(1) : toelichtingWenvRow = virtualPMdtToelichtingWenv.Rows(1)
                        Dim sPersoneelskosten As String = wenvRow.Item("EmployeeBenefitsExpenses").ToString
                        ' Directors' pay and employee wages are summed by AlgemeneOpTelling and
                        ' compared as text with the personnel costs line. Each period uses its own
                        ' pair of rows.
                        Dim sSom As String = AlgemeneOpTelling(toelichtingWenvRow.Item("SalariesAndBenefitsManagingSupervisoryDirectors").ToString, _
                                        toelichtingWenvRow.Item("WagesAndSalariesEmployees").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                        If sSom <> sPersoneelskosten Then
                            sTekstCheckGelijkheid = "(" & IIf(sSom = "", "leeg", sSom) & "<>" & IIf(sPersoneelskosten = "", "leeg", sPersoneelskosten) & ")"
                            sTekstCheck = sOnderdeelNaam & "Totaal van specificatie 2 van de personeelskosten moet gelijk zijn aan de personeelskosten in de winst-en-verliesrekening " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    Next

                End If

            Case sToelichtingBalans
                ' Checked for the current period only, even when the previous period is included.
                ' Zero passes.
                With virtualPMdtToelichtingBalans.Rows(0)
                    Dim reserveIncourante As Double = HaalWaarde(.Item("ProvisionUnmarketableInventories").ToString)
                    If reserveIncourante > 0.0 Then
                        sTekstCheck = "Voorziening incourante voorraden moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                End With
            Case sToelichtingWenv
                ' A row counts only when NameOperation is filled, so at least one named activity
                ' is needed.
                If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "") = False Then
                    sTekstCheck = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If
                ' Every activity row then needs both a name and a turnover, so a named activity
                ' without turnover is reported here.
                If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "TurnoverOperation", "", "", "") = False Then
                    sTekstCheck = "Per activiteit dient de naam en de omzet van de activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                Dim dNettoOmzet As Double = HaalWaarde(virtualPMdtWenv.Rows(0).Item("NetRevenue").ToString)
                Dim sSom As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperation", False)
                If sSom = "" Then
                    sSom = "0"
                End If
                Dim dSom As Double = Convert.ToDouble(sSom)
                ' Same rule for the current period: activity turnover may add up to less than net
                ' revenue, never more. Example: net revenue 1000 with activities summing to 1100
                ' is reported.
                If dNettoOmzet < dSom Then
                    sTekstCheckGelijkheid = "(" & dNettoOmzet.ToString & "<" & dSom.ToString & ")"
                    sTekstCheck = "Netto-omzet in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten zoals opgenomen in de toelichting op de winst-en-verliesrekening " & sTekstCheckGelijkheid
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If
            Case sOverigeGegevens
                With virtualPMdtOverigeGegevens.Rows(0)
                    Dim algemeenRow As DataRow = virtualPMdtAlgemeen.Rows(0)
                    Dim sToelichtingIntermediair As String = .Item("IntermediaryReport").ToString
                    Dim sNaamIntermediair As String = algemeenRow.Item("NameIntermediary").ToString
                    ' And binds tighter than Or in Visual Basic, so this reports exactly one of
                    ' the two fields being filled: a report text without an intermediary name, or
                    ' a name without a report text. Both filled or both empty passes.
                    If sToelichtingIntermediair = "" And sNaamIntermediair <> "" Or sToelichtingIntermediair <> "" And sNaamIntermediair = "" Then
                        sTekstCheck = "Toelichting intermediair is verplicht als de intermediair gegevens zijn ingevuld (en andersom)."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If
                End With
            Case sOverigeToelichtingen


                With virtualPMdtOverigeToelichtingen.Rows(0)
                    Dim dTotaalGemiddeldAantalWerknemers As Double = 0.0 : Dim dWerknemersNederland As Double = 0.0 : Dim dWerknemersBuitenland As Double = 0.0
                    Dim ciEn As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")

                    ' Same parsing as for the previous period. A dot is taken as the decimal
                    ' separator, and an empty or unparsable field counts as 0.
                    Double.TryParse(Replace(.Item("AverageNumberEmployees").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dTotaalGemiddeldAantalWerknemers)
                    Double.TryParse(Replace(.Item("AverageNumberEmployeesNetherlands").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersNederland)
                    Double.TryParse(Replace(.Item("AverageNumberEmployeesAbroad").ToString, ".", ","), Globalization.NumberStyles.Any, ciEn, dWerknemersBuitenland)

                    If dWerknemersNederland + dWerknemersBuitenland <> dTotaalGemiddeldAantalWerknemers Then
                        sTekstCheck = "Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If
                    If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                        ' Row 0 holds current-period wages, matching the AverageNumberEmployees
                        ' field of this section.
                        Dim sLonenEnSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(0).Item("WagesAndSalariesEmployees").ToString
                        If .Item("AverageNumberEmployees").ToString = "" And sLonenEnSalarissenWerknemers <> "" Then
                            sTekstCheck = "Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de periode' (Overige toelichtingen) ook ingevuld zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' Rows flagged IsCommissaris or IsVoormaligBestuurderOfCommissaris do not
                        ' count. At least one remaining row must have a family name.
                        If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0") = False Then
                            sTekstCheck = "Er dient minimaal 1 bestuurder namens de onderneming te zijn ingevuld"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        ' Only rows with an empty KvK registration are checked here, and each
                        ' needs first name, family name and date of birth. The next check covers
                        ' rows with a KvK registration, which need only a family name.
                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce=''") = False Then
                            sTekstCheck = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                        If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce<>''") = False Then
                            sTekstCheck = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                    Else
                        ' For forms other than BV and NV, partners take the place of directors. At
                        ' least one partner needs a family name, and each partner needs first
                        ' name, family name and date of birth.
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


        ' The result is set to True at the start and not changed anywhere in this method. Callers
        ' see the findings only through VulTekstCheckData, not through this return value.
        Return CheckDataConsistentie

    End Function

    ' Subtotal for the field that lost focus, as in CreditReportWindow3 (2013).

    Private Sub SubTellingBalansWenV()

        'Balanstelling voortaan van toepassing op alle velden op de balans
        Dim isBalansVeld As Boolean = True

        Dim strCurrentTextBox As String = ""
        Try
            ' A missing or unnamed focus control is swallowed here, so the name stays empty and
            ' control still reaches the total recalculation below.
            strCurrentTextBox = currentTextBox.Name
        Catch ex As Exception
        End Try
        Select Case strCurrentTextBox
            Case txtResearchAndDevelopmentCosts.Name, txtCostsIncorporationShareIssue.Name, txtGoodwill.Name, txtPatentsTrademarksOtherRights.Name, txtPrepaymentsIntangibleAssets.Name, txtIntangibleFixedAssetsOther.Name
                IvaTellingBalans()

            Case txtBuildings.Name, txtLand.Name, txtLesseesInvestments.Name, txtInvestmentProperty.Name, txtAircraftsBalanceSheetValue.Name, txtShipsBalanceSheetValue.Name, txtMachinery.Name, txtTangibleAssetsOther.Name, txtFixturesAndFittings.Name, txtCarsAndOtherTransportMeans.Name, txtConstructionInProgress.Name, txtPrepaymentsOfPropertyPlantAndEquipment.Name, txtAssetsNotUsedInOperations.Name
                MvaTellingBalans()

            Case txtReceivablesShareholdersParticipatingInterestsNoncurrent.Name, txtReceivablesGroupCompaniesNoncurrent.Name, txtReceivablesOtherRelatedPartiesNoncurrent.Name, txtInvestmentsGroupCompanies.Name, txtInvestmentsOtherRelatedParties.Name, txtInvestmentsOther.Name, txtSecuritiesOtherNotListedOnStockMarket.Name, txtSecuritiesOtherListedOnStockMarket.Name, txtFinancialFixedAssetsOther.Name
                FvaTellingBalans()

            Case txtWorkInProgress.Name, txtInventoryRawMaterialsConsumables.Name, txtInventoryFinishedTradeGoods.Name, txtPrepaymentsInventories.Name
                VoorradenTellingBalans()

            Case txtTradeReceivablesThirtyDays.Name, txtTradeReceivablesSixtyDays.Name, txtTradeReceivablesNinetyDays.Name, txtTradeReceivablesAboveNinetyDays.Name, txtTradeReceivablesNominal.Name, txtTradeReceivablesIntercompany.Name, txtTradeReceivablesProvisionBadDebts.Name, txtReceivablesShareholdersParticipatingInterestsCurrent.Name, txtReceivablesGroupCompaniesCurrent.Name, txtReceivablesOtherRelatedPartiesCurrent.Name, txtReceivablesOtherCurrent.Name, txtDeferredTaxAssetsCurrent.Name, txtCalledUpShareCapital.Name, txtPensionReceivables.Name, txtTaxReceivables.Name, txtCurrentAccountManagingSupervisoryDirectors.Name, txtAccruedIncome.Name
                VorderingenTellingBalans()

            Case txtBankCredits.Name, txtBalanceGBankAccounts.Name, txtLiquidAssetsOther.Name
                LiquideMiddelenTellingBalans()

            Case txtOrdinaryShares.Name, txtPriorityShares.Name, txtPreferentShares.Name, txtEquityBusinessNaturalPersons.Name, txtSharePremium.Name, txtRevaluationReserve.Name, txtStatutoryReserves.Name, txtLegalReserves.Name, txtReinvestmentReserve.Name, txtFiscalReservesOther.Name, txtReservesOther.Name, txtRetainedEarnings.Name, txtResultForTheYear.Name
                EigenVermogenTellingBalans()

            Case txtProvisionPensionObligations.Name, txtProvisionTaxLiabilities.Name, txtOperationalProvisionsOther.Name, txtNotOperationalProvisionsOther.Name
                VoorzieningenTellingBalans()

            Case txtSubordinatedLoansNoncurrent.Name, txtPayablesShareholdersParticipatingInterestsNoncurrent.Name, txtPayablesGroupCompaniesNoncurrent.Name, txtPayablesOtherRelatedPartiesNoncurrent.Name, txtPayablesCreditInstitutionsNoncurrent.Name, txtPensionPayablesNoncurrent.Name, txtTaxesSocialSecurityContributionsPayableNoncurrent.Name, txtPayablesOtherNoncurrent.Name
                LanglopendeSchuldenTellingBalans()

            Case txtTradePayablesThirtyDays.Name, txtTradePayablesSixtyDays.Name, txtTradePayablesNinetyDays.Name, txtTradePayablesAboveNinetyDays.Name, txtConstructionContractsLiabilities.Name, txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent.Name, txtCurrentAccountShareholdersParticipatingInterests.Name, txtShortTermPartLongTermPayablesGroupCompanies.Name, txtCurrentAccountGroupCompanies.Name, txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent.Name, txtCurrentAccountOtherRelatedParties.Name, txtShortTermPartLongTermPayablesCreditInstitutions.Name, txtCurrentAccountCreditInstitutions.Name, txtSubordinatedLoansCurrent.Name, txtPayablesShareholdersParticipatingInterestsCurrent.Name, txtPayablesGroupCompaniesCurrent.Name, txtPayablesOtherRelatedPartiesCurrent.Name, txtPayablesCreditInstitutionsCurrent.Name, txtPensionPayablesCurrent.Name, txtTaxesSocialSecurityContributionsPayableCurrent.Name, txtReceivedAdvancePaymentsWorkInProgress.Name, txtDividendsPayables.Name, txtAccrualsCurrent.Name, txtPayablesOtherCurrent.Name
                KortlopendeSchuldenTellingBalans()

            Case txtNetRevenue.Name, txtChangesConstructionContracts.Name, txtChangesInventoriesWorkInProgress.Name, txtCapitalisedProductionCosts.Name, txtRevenuesConstructionContracts.Name, txtRentalRevenues.Name, txtRemainingOperatingIncome.Name, txtPrivateUseOwnBusiness.Name
                isBalansVeld = False
                BedrijfsopbrengstenTellingWenV()

            ' Several profit-and-loss groups below call the same operating-expense subtotal; they
            ' are listed as separate cases but share one calculation.
            Case txtCostsRawMaterialsConsumables.Name, txtImpairmentCurrentAssets.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtOutsourcedWork.Name, txtExternalCostOther.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtWagesSalaries.Name, txtSocialSecurityContributions.Name, txtPensionCosts.Name, txtEmployeeBenefitsExpensesOther.Name, txtSalariesAndBenefitsManagingSupervisoryDirectors.Name, txtWagesAndSalariesEmployees.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtAmortisationIntangibleAssets.Name, txtDepreciationsExpensesImmovableProperty.Name, txtDepreciationsExpensesMachineriesAndFixturesAndFittings.Name, txtDepreciationsExpensesTransportation.Name, txtTangibleAssetsOtherDepreciation.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtImpairmentIntangibleAssets.Name, txtImpairmentTangibleAssets.Name, txtImpairmentIntangibleAssetsReversal.Name, txtImpairmentTangibleAssetsReversal.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtOperationalExpenses.Name, txtExpensesResearchAndDevelopment.Name, txtCarAndTransportCosts.Name, txtOperationalLeaseCosts.Name, txtAdministrationCosts.Name, txtRentalCosts.Name, txtAccommodationCostsOther.Name, txtSalesRelatedExpenses.Name, txtFranchiseFee.Name, txtManagementFee.Name, txtCostOther.Name
                isBalansVeld = False
                BedrijfslastenTellingWenV()

            Case txtExtraordinaryIncome.Name, txtExtraordinaryExpenses.Name, txtIncomeTaxExpenseExtraordinaryItems.Name
                isBalansVeld = False
                BuitengewoonResultaatTellingWenV()

            ' These profit-and-loss fields have no subtotal of their own; clearing the flag only
            ' routes them to the overall result total below.
            Case txtIncomeReceivablesNoncurrentSecurities.Name, txtInvestmentPropertyRevaluations.Name, txtRevaluationReserveRelease.Name, txtGovernmentGrants.Name, txtInterestIncomeRelatedIncome.Name, txtInterestExpensesRelatedExpenses.Name, txtChangesValueReceivablesNoncurrentSecurities.Name, txtForeignCurrencyExchangeDifferences.Name, txtIncomeTaxExpenseOrdinaryActivities.Name, txtShareInResultsPartners.Name, txtShareInResultsParticipatingInterests.Name, txtResultAttributableNoncontrollingInterest.Name
                isBalansVeld = False
        End Select

        ' Each recalculation ends with exactly one overall total, either profit-and-loss or
        ' balance sheet, and always after any subtotal call in the cases above.
        If isBalansVeld = False Then
            ResultaatTellingWenV(False)
        Else
            TotaalTellingBalans(False)
        End If
    End Sub

    ' Result of the profit and loss account, as in BalanceSheetNotesWindow3 (2012).

    Private Sub ResultaatTellingWenV(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        Dim sTotaalOud As String = ""
        Dim sTotaalNieuw As String = ""

        ' Income, expenses and extraordinary items must be recounted before the operating result
        ' reads them.
        If bTelOokAlleSubTellingen Then
            BedrijfsopbrengstenTellingWenV()
            BedrijfslastenTellingWenV()
            BuitengewoonResultaatTellingWenV()
        End If

        txtOperatingResult.Text = AlgemeneAfTrekking(txtOperatingIncome.Text, txtOperatingExpenses.Text)

        ' The choice of path rests on legal form alone, whereas the balance total at the end also
        ' checks the statement type.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            ' Keep the previous total first so the check at the end can tell whether the result
            ' moved.
            sTotaalOud = txtNetResultAfterTax.Text
            ' For a BV or NV, the ordinary result is taken before tax. For example, an operating
            ' result of 500, plus 20 interest income, minus 40 interest expense, minus 5 exchange
            ' differences, gives 475.
            txtResultBeforeTaxOrdinaryActivities.Text = ((((((((HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtInvestmentPropertyRevaluations.Text)) + HaalWaarde(txtRevaluationReserveRelease.Text)) + HaalWaarde(txtGovernmentGrants.Text)) + HaalWaarde(txtInterestIncomeRelatedIncome.Text)) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text)) - HaalWaarde(txtChangesValueReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)).ToString
            ' Tax is deducted before the share in participating interests is added, so that share
            ' enters after tax.
            txtResultAfterTaxOrdinaryActivities.Text = ((HaalWaarde(txtResultBeforeTaxOrdinaryActivities.Text) - HaalWaarde(txtIncomeTaxExpenseOrdinaryActivities.Text)) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            txtResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTaxOrdinaryActivities.Text, txtResultAfterTaxExtraordinaryItems.Text)
            txtNetResultAfterTax.Text = AlgemeneOpTelling(txtResultAfterTax.Text, txtResultAttributableNoncontrollingInterest.Text)
            sTotaalNieuw = txtNetResultAfterTax.Text
        Else
            sTotaalOud = txtTotalResult.Text

            ' Other legal forms have no tax step, so the partners' share and the participating
            ' interests go straight into one sum.
            txtResultOrdinaryActivities.Text = (((((((((HaalWaarde(txtOperatingResult.Text) + HaalWaarde(txtIncomeReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtInvestmentPropertyRevaluations.Text)) + HaalWaarde(txtRevaluationReserveRelease.Text)) + HaalWaarde(txtGovernmentGrants.Text)) + HaalWaarde(txtInterestIncomeRelatedIncome.Text)) - HaalWaarde(txtInterestExpensesRelatedExpenses.Text)) - HaalWaarde(txtChangesValueReceivablesNoncurrentSecurities.Text)) - HaalWaarde(txtForeignCurrencyExchangeDifferences.Text)) + HaalWaarde(txtShareInResultsPartners.Text) + HaalWaarde(txtShareInResultsParticipatingInterests.Text)).ToString
            txtTotalResult.Text = AlgemeneOpTelling(txtResultOrdinaryActivities.Text, txtResultExtraordinaryItems.Text)
            sTotaalNieuw = txtTotalResult.Text
        End If

        ' Only when the year result actually changes is it copied into equity and the balance
        ' totals redone. Equity must be recounted before the totals, because TotaalTellingBalans
        ' reads txtEquity. TotaalTellingBalans runs without subtotals here, so the other balance
        ' subtotals keep their current values.
        If sTotaalNieuw <> sTotaalOud Then
            txtResultForTheYear.Text = sTotaalNieuw
            EigenVermogenTellingBalans()
            TotaalTellingBalans()
        End If

    End Sub

    ' Policy texts from the stored records, as in BalanceSheetNotesWindow3 (2012).

    ''' <summary>
    ''' Builds each policy note from the stored standard texts for this relation. A group's text is
    ''' included only for the items whose amount fields are non-empty, so those amount fields must
    ''' be filled before this runs. bLeegmakenBijGeenBedrag is passed unchanged to every
    ''' fill-or-clear call.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
        ' With no relation selected (0), nothing is read and every field keeps its current text.
        If pub_iRelatieID <> 0 Then
            ' A relation ID above Integer.MaxValue throws an OverflowException here, before any
            ' field is touched.
            Dim iRelatieID As Integer = CInt(pub_iRelatieID)
            Dim iFiscaleGrondslagen As Integer = 1
            Dim sTekstVeldInhoud As String = ""

            ' A Boolean set to Nothing is False. When a GetValue call fails, its option stays off
            ' and the dependent block below is skipped.
            Dim bContinuiteit As Boolean = Nothing
            Dim bVV As Boolean = Nothing
            Dim bFiscaal As Boolean = Nothing

            Try
                ' Each option is read from the report tables by relation ID. A missing field or a
                ' failed read leaves the option False, as set above.
                bContinuiteit = _dataBase.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            Try
                bVV = _dataBase.GetValue("chkRappSubGrondslVV", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            Try
                bFiscaal = _dataBase.GetValue("chkRappSubGrondslAfwijkingFiscaal", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False)
            Catch ex As Exception
                'veld bestaat niet
            End Try
            ' Only the exact value "Fiscaal" selects the tax set (2). Any other value, including
            ' an empty string, keeps the commercial set (1).
            If sActieveGrondslagType = "Fiscaal" Then
                iFiscaleGrondslagen = 2
            End If

Leegmaken_Grondslagen:
            Dim sSQLGrondslagen As String = PMfuncties.HaalSqlImportRecordGrondslagen(iRelatieID, iFiscaleGrondslagen)


            Dim drReaderGrondslagen As Odbc.OdbcDataReader = _dataBase.GetReader(sSQLGrondslagen)

            ' When the tax policy set has no rows for this relation, the reader is closed and the
            ' query runs again with the commercial set (1). This cannot loop, because the retry
            ' runs only while the value is 2.
            If iFiscaleGrondslagen = 2 And drReaderGrondslagen.HasRows = False Then
                drReaderGrondslagen.Close()
                iFiscaleGrondslagen = 1
                GoTo Leegmaken_Grondslagen
            End If
            ' Any exception inside the loop ends reading at that point, including a column this
            ' table does not have. Fields already filled keep their new text, later fields keep
            ' their old text, and no error reaches the caller.
            Try
                ' Every returned row overwrites the same fields, so with more than one row the
                ' last row's texts remain.
                While drReaderGrondslagen.Read()

                    '=== Toelichting op de jaarrekening === (regel 31-40)
                    txtGeneralPolicies.Text = drReaderGrondslagen("Algemeen_Tekst").ToString.Trim
                    ' The same "Tallano en passiva_Tekst" column is also used for the assets note
                    ' and the equity-and-liabilities note further down.
                    txtAccountingPoliciesBalanceSheet.Text = drReaderGrondslagen("Tallano en passiva_Tekst").ToString.Trim
                    If bVV = True Then
                        ' When the currency option is off, this field is left as it is, not
                        ' cleared.
                        txtForeignCurrencyTranslationPolicy.Text = drReaderGrondslagen("Valuta-omrekeninggrondslagen_Tekst").ToString.Trim
                    End If
                    If bContinuiteit = True Then
                        Dim sContinuiteit As String = ""
                        Try
                            sContinuiteit = drReaderGrondslagen("Continuiteit_Tekst").ToString.Trim
                        Catch
                            'veld bestaat niet
                        End Try
                        ' An empty or absent going-concern text leaves the existing field text in
                        ' place, not blanked.
                        If sContinuiteit <> "" Then
                            txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis.Text = sContinuiteit
                        End If
                    End If
                    Dim sWaarderingsgrondslagFiscaleBalans As String = ""
                    Try
                        ' bFiscaal chooses between the "with deviation" and "without deviation"
                        ' texts. A missing column leaves the string empty, so the field below
                        ' keeps its old text.
                        If bFiscaal = True Then
                            sWaarderingsgrondslagFiscaleBalans = drReaderGrondslagen("Fiscale waarderingsgrondslag Wel Afwijking_Tekst").ToString.Trim
                        Else
                            sWaarderingsgrondslagFiscaleBalans = drReaderGrondslagen("Fiscale waarderingsgrondslag Geen Afwijking_Tekst").ToString.Trim
                        End If
                    Catch
                        'veld bestaat niet
                    End Try
                    If sWaarderingsgrondslagFiscaleBalans <> "" Then
                        txtChangeAccountingPoliciesTransitionCommercialFiscal.Text = sWaarderingsgrondslagFiscaleBalans
                    End If

                    'Continuiteit (regel 96)

                    '=== Tallano en passiva (regel 103-268) ===
                    'Tallano (regel 105-236)
                    'Toelichting (leeg) (regel 107-146)
                    sTekstVeldInhoud = drReaderGrondslagen("Tallano en passiva_Tekst").ToString()
                    ' The assets note gets the untrimmed general text, while
                    ' txtAccountingPoliciesBalanceSheet above gets the trimmed one.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAssets, Me.txtAssetsPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                    'Grondslag (leeg) (regel 151-235)
                    'Immateriele vaste tallano (regel 153-181)
                    Dim sImmatVasteTallanoImportGrondslagen As String = ""
                    ' Each item's stored text is read before its amount field is checked. A
                    ' missing column therefore stops the whole row through the outer Catch, even
                    ' when that item's amount is empty.
                    sTekstVeldInhoud = drReaderGrondslagen("KostenOprichting_Tekst").ToString.Trim
                    ' The test is on the balance-sheet amount field, not on the stored text. A
                    ' filled amount with an empty stored text still adds a separator space, which
                    ' the later Replace and Trim remove.
                    If txtCostsIncorporationShareIssue.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Goodwill_Tekst").ToString.Trim
                    If txtGoodwill.Text <> "" Then
                        sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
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
                    ' A single Replace pass shrinks each run of spaces but does not always reach
                    ' one space. For example, "X" & " " & "" & " " & "Y" = "X  Y" becomes "X Y".
                    ' The final Trim removes the leading separator added before the first text.
                    sImmatVasteTallanoImportGrondslagen = sImmatVasteTallanoImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtIntangibleAssets, Me.txtIntangibleAssetsPolicy, sImmatVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Materiele vaste tallano (regel 182-213)
                    Dim sMaterVasteTallanoImportGrondslagen As String = ""
                    sTekstVeldInhoud = drReaderGrondslagen("Gebouwen en terreinen_Tekst").ToString().Trim()
                    If txtLandAndBuildings.Text <> "" Then
                        sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' If this column is absent, its text counts as empty, so the remaining
                    ' tangible-asset texts are still read.
                    Try
                        sTekstVeldInhoud = drReaderGrondslagen("Vastgoedbeleggingen_Tekst").ToString().Trim()
                    Catch
                        sTekstVeldInhoud = ""
                    End Try
                    ' One stored text covers both investment property and lessee investments, and
                    ' it is added once if either amount is filled.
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
                    sMaterVasteTallanoImportGrondslagen = sMaterVasteTallanoImportGrondslagen.Replace("  ", " ")
                    ' Tangible fixed assets collect the texts for land and buildings, investment
                    ' property, machinery, fixtures, transport means and non-operating assets,
                    ' each guarded by its own amount field.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtPropertyPlantEquipment, Me.txtPropertyPlantEquipmentPolicy, sMaterVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Financiele vaste tallano (regel 214-229)
                    Dim sFinancieleVasteTallanoImportGrondslagen As String = ""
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
                    ' One stored text covers receivables from shareholders or participating
                    ' interests and from other related parties. It is added once if either amount
                    ' is filled.
                    If txtReceivablesShareholdersParticipatingInterestsNoncurrent.Text <> "" Or txtReceivablesOtherRelatedPartiesNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Overige effecten_Tekst").ToString().Trim()
                    If txtSecuritiesOtherNoncurrent.Text <> "" Then
                        sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sFinancieleVasteTallanoImportGrondslagen = sFinancieleVasteTallanoImportGrondslagen.Replace("  ", " ")
                    ' Financial fixed assets collect the participation, receivable and securities
                    ' texts, each guarded by its own amount field or pair of fields.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsPolicy, sFinancieleVasteTallanoImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Vlottende tallano (regel 230-281)
                    'Voorraden (regel 232-246)
                    Dim sVoorradenImportGrondslagen As String = ""
                    sTekstVeldInhoud = drReaderGrondslagen("Grond- en hulpstoffen_Tekst").ToString().Trim()
                    If txtInventoryRawMaterialsConsumables.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Work in progress combines three stored texts. The Trim removes the outer
                    ' separators left by empty parts; inner double spaces are handled by the
                    ' Replace calls after the group.
                    sTekstVeldInhoud = drReaderGrondslagen("Onderhanden werk_Tekst").ToString().Trim() & " " & drReaderGrondslagen("Onderhanden werk_Tekst2").ToString().Trim() & " " & drReaderGrondslagen("Halffabrikaten_Tekst").ToString().Trim()
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtWorkInProgress.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Finished and trade goods combine three stored texts under one amount field,
                    ' joined the same way as work in progress.
                    sTekstVeldInhoud = drReaderGrondslagen("Gereed product_Tekst").ToString.Trim() & " " & drReaderGrondslagen("Handelsgoederen_Tekst").ToString().Trim() & " " & drReaderGrondslagen("Emballage_Tekst").ToString.Trim
                    sTekstVeldInhoud = sTekstVeldInhoud.Trim()
                    If txtInventoryFinishedTradeGoods.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sTekstVeldInhoud = drReaderGrondslagen("Vooruitbetalingen_Tekst").ToString().Trim()
                    If txtPrepaymentsInventories.Text <> "" Then
                        sVoorradenImportGrondslagen = sVoorradenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' The three-space pass must run first, because one "  " pass turns a run of
                    ' three spaces into two. Two empty texts between filled ones give "A" & " " &
                    ' "" & " " & "" & " " & "B" = "A   B"; this line makes it "A B".
                    sVoorradenImportGrondslagen = sVoorradenImportGrondslagen.Replace("   ", " ")
                    sVoorradenImportGrondslagen = sVoorradenImportGrondslagen.Replace("  ", " ")
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtInventories, Me.txtInventoriesPolicy, sVoorradenImportGrondslagen.Trim, bLeegmakenBijGeenBedrag)
                    'Onderhanden projecten (regel 248-265)
                    Dim sOnderhAanneemDeelImportGrondslagen As String = ""
                    ' A missing column leaves the construction-contract text empty, so the
                    ' assignment below sets an empty text, and reading continues.
                    Try
                        sOnderhAanneemDeelImportGrondslagen = drReaderGrondslagen("Onderhanden projecten_Tekst").ToString().Trim()
                    Catch
                    End Try
                    'Hiermee aanzetten als er gewerkt wordt met aanneem-/onderhoudscontracten.
                    If txtConstructionContractsAssets.Text <> "" Or txtConstructionContractsLiabilities.Text <> "" And sOnderhAanneemDeelImportGrondslagen <> "" Then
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
                    ' No stored text is read for accrued income; only an empty string reaches the
                    ' helper for this item.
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
                    ' This note reuses the general balance-sheet text read for
                    ' txtAccountingPoliciesBalanceSheet and txtAssets.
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
                    ' The IsNumeric check keeps CDbl from throwing. Text that is not numeric adds
                    ' no retained-earnings policy, while a filled numeric amount always adds one
                    ' of the two texts.
                    If sOverigeReserves <> "" And IsNumeric(sOverigeReserves) Then
                        ' Only a negative amount selects the negative general-reserve text. For
                        ' example, "-250" takes the negative text, while "0" and "1200" take the
                        ' normal text.
                        If CDbl(sOverigeReserves) < 0 Then
                            sTekstVeldInhoud = drReaderGrondslagen("Algemene reserve Negatief_Tekst").ToString().Trim()
                        Else
                            sTekstVeldInhoud = drReaderGrondslagen("Algemene reserve_Tekst").ToString().Trim()
                        End If
                        ' This line adds the chosen retained-earnings text only inside the numeric
                        ' branch, so an empty amount contributes nothing to the equity policy.
                        sEquityImportGrondslagen = sEquityImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    sEquityImportGrondslagen = sEquityImportGrondslagen.Replace("  ", " ")
                    ' The equity policy is passed trimmed, so a group where no amount is filled
                    ' reaches the helper as an empty string.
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
                    sOpbrengstenImportGrondslagen = sOpbrengstenImportGrondslagen.Replace("  ", " ")
                    ' Operating income follows the same pattern as the balance-sheet groups: the
                    ' net revenue, change in work-in-progress and other income texts are added
                    ' only for filled amounts.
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
                    ' The impairment text is added once if either impairment field is filled:
                    ' intangible/tangible assets or current assets.
                    If txtChangesInValueIntangibleTangibleAssets.Text <> "" Or txtImpairmentCurrentAssets.Text <> "" Then
                        sLastenImportGrondslagen = sLastenImportGrondslagen & " " & sTekstVeldInhoud
                    End If
                    ' Like the inventories group, the three-space pass runs before the two-space
                    ' pass so runs left by empty texts end as one space.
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
                    ' Extraordinary income and extraordinary expenses get the same stored text.
                    ' Each is filled or cleared separately by its own amount field.
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryIncome, Me.txtExtraordinaryIncomePolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)
                    sTekstVeldInhoud = drReaderGrondslagen("Buitengewone baten en buitengewone lasten_Tekst").ToString()
                    Call VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryExpenses, Me.txtExtraordinaryExpensesPolicy, sTekstVeldInhoud, bLeegmakenBijGeenBedrag)

                End While
            Catch
            End Try
            ' The reader is closed after the loop even when the loop ended through the swallowed
            ' exception. If GetReader itself throws, the exception leaves this method.
            drReaderGrondslagen.Close()
        End If
    End Sub

End Class
End Namespace
