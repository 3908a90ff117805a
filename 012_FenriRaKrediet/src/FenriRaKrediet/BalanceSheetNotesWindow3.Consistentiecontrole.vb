' Applies the consistency rules for one section of the balance-sheet and notes window and reports
' each broken rule as a Dutch message. CheckDataConsistentie picks the section by comparing its
' argument with the section-key fields. It then reads the window's in-memory DataTables: general
' data, balance, profit and loss, their notes and the multi-row specification tables. Every failed
' rule builds a message, prefixed with the period where the rule runs per period, and passes it
' with the section key to VulTekstCheckData. The flag bVorigePeriodeOpnemen decides whether rules
' with a previous-period form also run against the second row of the per-period tables. Several
' totals messages append the shared window field sTekstCheckGelijkheid as it stands at that
' moment.
Imports System.Xml.XPath
Imports Microsoft.Win32
Imports System.Windows.Threading
Imports FenriRaKrediet.PMvalidaties

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Checks the section named by sOnderdeel against the data already loaded in the window. Each
    ''' rule stands alone, so one call can report many messages and nothing stops at the first
    ''' failure. The reads assume the tables are filled: Rows(0), or Rows(1) when the previous
    ''' period is included, on a table with too few rows throws IndexOutOfRangeException.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean

        ' Returned at the end; no statement in this method assigns it, and broken rules are passed
        ' on only through VulTekstCheckData.
        Dim bValid As Boolean = True

        ' Prefix for messages of rules that run once per period, set to "Huidige periode - " or
        ' "Vorige periode - " inside the loops; sections without a loop leave it empty and do not
        ' use it.
        Dim sTekstPeriode As String = ""
        ' Shared by every rule: each one overwrites it just before calling VulTekstCheckData, so
        ' no text carries over from one rule to the next.
        Dim sTekstCheck As String = ""
        ' Number of passes of the per-period loops in the balance and profit-and-loss sections: 1
        ' covers only row 0, while 2 also covers row 1 as the previous period.
        Dim iAantalPeriodes As Byte = 1

        ' With the previous period included, the loops run twice and read row index 1 of
        ' virtualPMdtBalans, virtualPMdtToelichtingBalans, virtualPMdtWenv and
        ' virtualPMdtToelichtingWenv, so those tables must then hold at least two rows.
        If bVorigePeriodeOpnemen = True Then
            iAantalPeriodes = 2
        End If

        ' The Case values are fields, not literals, so they are compared by their values at run
        ' time. The first matching Case wins, and a key that matches none runs no rule and returns
        ' bValid as it was set.
        Select Case sOnderdeel

            ' General data: required identity fields, statutory address, IBAN, SBI code, reporting
            ' dates, previous-period employee counts and, for statements that are not
            ' "Vennootschappelijk", the consolidated-interest lists.
            Case sAlgemeen

                ' Both rows come from index 0, so the general and credit tables are read as
                ' single-row tables here. drToelichting supplies the post-box flag, the
                ' previous-period dates and the previous-period employee counts.
                Dim dr As DataRow = virtualPMdtAlgemeen.Rows(0)
                Dim drToelichting As DataRow = virtualPMdtKrediet.Rows(0)

                ' ToString on a DBNull cell gives an empty string, so a null cell and an empty
                ' cell both fail this test. A value of only spaces is not empty and passes; the
                ' same holds for the other text fields below.
                If dr("Namebusiness").ToString = "" Then
                    sTekstCheck = "De naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                If dr("StatutoryNameEntity").ToString = "" Then
                    sTekstCheck = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                If dr("LegalForm").ToString = "" Then
                    sTekstCheck = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                If dr("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                    sTekstCheck = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                ' The KvK number comes from HaalKvknummer rather than from a column of dr. Only an
                ' empty result is reported; this method checks no format.
                If HaalKvknummer() = "" Then

                    sTekstCheck = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)

                End If

                ' Postal code and place are read as text, so a DBNull cell counts as empty.
                Dim sPostcodeStatutair As String = dr("PostalCodeNL_Stat").ToString
                Dim sPlaatsStatutair As String = dr("PlaceOfResidenceNL_Stat").ToString
                ' Both parts are tested together and give one combined message: either one empty
                ' is enough, and `Or` evaluates both sides.
                If sPostcodeStatutair = "" Or sPlaatsStatutair = "" Then
                    sTekstCheck = "De postcode of plaats van het statutair adres ontbreekt. Dit zijn verplichte velden."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                'part 25 - suf_fl05
                If Not CBool(drToelichting("AlgemeenPostbusAdres_Stat")) AndAlso dr("StreetNameNL_Stat").ToString <> "" AndAlso dr("HouseNumberNL_Stat").ToString = "" Then
                    ' The house number is required only when AlgemeenPostbusAdres_Stat is false
                    ' and a street is filled in, so a post-box address or an address without a
                    ' street skips the rule. CBool needs a value that converts to Boolean in that
                    ' column; a DBNull there raises InvalidCastException.
                    sTekstCheck = "Het huisnummer van het statutair adres ontbreekt. Dit is een verplicht individueel veld indien de straat is ingevuld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                ' Intermediary and compiler names are handled alike: each is tested on its own and
                ' reported with its own message.
                If dr("NameIntermediary").ToString = "" Then
                    sTekstCheck = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                If dr("NameCompiler").ToString = "" Then
                    sTekstCheck = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                ' The IBAN is checked only for presence and length; characters and check digits
                ' are not examined here.
                Dim sIbanNummer As String = dr("AccountNumberBank").ToString

                ' At most one of the two messages appears. An empty value gives the "missing"
                ' text; any other length than 18 gives the length text, for example a 16-character
                ' value, or a 20-character value that contains spaces.
                If sIbanNummer = "" Then
                    sTekstCheck = "Het IBAN bankrekeningnummer ontbreekt. Dit is een verplicht veld en dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                ElseIf sIbanNummer.Length <> 18 Then

                    sTekstCheck = "Het IBAN bankrekeningnummer dient uit 18 tekens (cijfers en letters) te bestaan."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                Dim sBestemmendeBank As String = dr("BankName").ToString

                ' Because of `Or`, the bank-name message also appears when the field
                ' sBerichtsoortSBRManager is empty, even if BankName is filled in.
                If sBerichtsoortSBRManager = "" Or sBestemmendeBank = "" Then
                    sTekstCheck = "De naam van de bestemmende bank ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                ' The code must have 4 to 6 characters and be accepted by PMfuncties.CheckSbiCode
                ' for iRapportageJaar. `Or` does not short-circuit, so CheckSbiCode is called even
                ' for an empty or wrongly sized code. All four conditions share one message: a
                ' 3-character code fails on length, while a 5-character code fails only if
                ' CheckSbiCode returns False.
                Dim sSBICode As String = dr("SbiBusinessCode").ToString

                ' part 12 - iz_fl07
                If sSBICode = "" Or sSBICode.Length < 4 Or sSBICode.Length > 6 Or PMfuncties.CheckSbiCode(sSBICode, iRapportageJaar) = False Then
                    sTekstCheck = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                ' Tested with Is DBNull.Value rather than against an empty string, because the
                ' cell holds a date object; any non-null value counts as present.
                If dr("DocumentCreationDate") Is DBNull.Value Then
                    sTekstCheck = "De datum van aanmaak van de rapportage ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                ' Gate for the date-order rules. If any required date is missing, only the
                ' per-field "missing" messages are produced and the Else branch is skipped, which
                ' keeps CDate from ever receiving DBNull. `Or` and `And` evaluate both sides, so
                ' the previous-period columns of drToelichting are read even without the previous
                ' period and must exist in the table.
                If dr("StartDateForFinancialPeriod") Is System.DBNull.Value Or dr("EndDateForFinancialPeriod") Is System.DBNull.Value Or (bVorigePeriodeOpnemen = True And (drToelichting("StartDateForFinancialPeriodVorigePeriode") Is System.DBNull.Value Or drToelichting("EndDateForFinancialPeriodVorigePeriode") Is System.DBNull.Value)) Then

                    ' Inside the gate, each missing date gets its own message, so one call can
                    ' report up to four.
                    If dr("StartDateForFinancialPeriod") Is System.DBNull.Value Then
                        sTekstCheck = "De begindatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    If dr("EndDateForFinancialPeriod") Is System.DBNull.Value Then
                        sTekstCheck = "De einddatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' Previous-period dates are demanded only when that period is included.
                    ' Without it, this branch is reached only because a current date is missing.
                    If bVorigePeriodeOpnemen = True Then

                        ' These dates sit on the credit-notes row, not on a second row of the
                        ' general table.
                        If drToelichting("StartDateForFinancialPeriodVorigePeriode") Is System.DBNull.Value Then
                            sTekstCheck = "De begindatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        If drToelichting("EndDateForFinancialPeriodVorigePeriode") Is System.DBNull.Value Then
                            sTekstCheck = "De einddatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                    End If

                Else

                    ' Reaching this point means both current dates, and both previous dates when
                    ' included, are non-null, so these conversions get real values.
                    Dim dtDatumStartHuidigeJaar As Date = CDate(dr("StartDateForFinancialPeriod"))
                    Dim dtDatumEindeHuidigeJaar As Date = CDate(dr("EndDateForFinancialPeriod"))

                    ' part 13 - suf_fl06
                    If dtDatumStartHuidigeJaar > dtDatumEindeHuidigeJaar Then
                        ' The test is strictly greater, so a period that starts and ends on the
                        ' same day passes.
                        sTekstCheck = "De begindatum van de rapportage (" & Format(dtDatumStartHuidigeJaar, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dtDatumEindeHuidigeJaar, "dd-MM-yyyy") & ") liggen."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 18 - suf_fl91
                    If CBool(dr("DocumentAdoptionStatus").ToString) Then
                        ' The enclosing test converts the DocumentAdoptionStatus text with CBool.
                        ' "True" and "False" work, but an empty or non-Boolean text throws
                        ' InvalidCastException. Only an adopted statement must carry an adoption
                        ' date.
                        If dr("DocumentAdoptionDate") Is DBNull.Value Then
                            sTekstCheck = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        Else

                            Dim dtDatumVaststelling As Date = CDate(dr("DocumentAdoptionDate"))
                            ' Adoption must fall strictly after the period end. An adoption date
                            ' equal to the end date is reported just like an earlier one.
                            If dtDatumVaststelling <= dtDatumEindeHuidigeJaar Then

                                sTekstCheck = "De datum van vaststelling (" & Format(dtDatumVaststelling, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dtDatumEindeHuidigeJaar, "dd-MM-yyy") & ") te liggen."
                                VulTekstCheckData(sTekstCheck, sOnderdeel)
                            End If

                        End If
                    End If

                    ' The order checks for the previous period run only inside the Else branch,
                    ' after the gate has confirmed that its dates are present.
                    If bVorigePeriodeOpnemen = True Then

                        ' The previous-period dates come from the single credit-notes row, so this
                        ' rule does not depend on a second row of the general table.
                        Dim dtDatumStartVorigeJaar As Date = CDate(drToelichting("StartDateForFinancialPeriodVorigePeriode"))
                        Dim dtDatumEindeVorigeJaar As Date = CDate(drToelichting("EndDateForFinancialPeriodVorigePeriode"))

                        ' part 13 - suf_fl06
                        If dtDatumStartVorigeJaar > dtDatumEindeVorigeJaar Then
                            ' As for the current period, equal start and end dates pass; only a
                            ' start after the end is reported.
                            sTekstCheck = "Vorige periode - De begindatum van de vorige periode (" & Format(dtDatumStartVorigeJaar, "dd-MM-yyyy") & ") mag niet voorbij de einddatum van de vorige periode (" & Format(dtDatumEindeVorigeJaar, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                        'part 20 - suf_fl09
                        If dtDatumEindeVorigeJaar >= dtDatumStartHuidigeJaar Then
                            ' The periods may not overlap. A previous end on the current start
                            ' date is reported, while a previous end one day earlier passes. A gap
                            ' between the two periods is not checked.
                            sTekstCheck = "Vorige periode - De einddatum van de vorige periode (" & Format(dtDatumEindeVorigeJaar, "dd-MM-yyyy") & ") moet voor de begindatum van de rapportage (" & Format(dtDatumStartHuidigeJaar, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                End If

                ' The previous-period employee figures are stored on the credit-notes row, so
                ' their rules run in this section. The current-period versions run under
                ' sOverigeToelichtingen.
                If bVorigePeriodeOpnemen = True Then

                    'part 31 - nt_fl13
                    Dim dGemiddeldAantalWerknemersVorigeJaar As Double = 0.0
                    ' The defaults of 0 also stand for any value that fails to parse, since
                    ' TryParse sets its output to 0 on failure.
                    Dim dGemiddeldAantalWerknemersInNederlandVorigeJaar As Double = 0.0
                    Dim dGemiddeldAantalWerknemersInBuitenlandVorigeJaar As Double = 0.0

                    ' Parsing uses the Dutch culture, where the comma is the decimal separator.
                    Dim provider As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")

                    ' Replacing "." with "," first makes a dot act as a decimal separator too:
                    ' "12.5" and "12,5" both give 12.5, and "1.234" gives 1.234 rather than 1234.
                    Double.TryParse(Replace(drToelichting("AverageNumberEmployeesVorigePeriode").ToString, ".", ","), System.Globalization.NumberStyles.Any, provider, dGemiddeldAantalWerknemersVorigeJaar)
                    Double.TryParse(Replace(drToelichting("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, ".", ","), System.Globalization.NumberStyles.Any, provider, dGemiddeldAantalWerknemersInNederlandVorigeJaar)
                    Double.TryParse(Replace(drToelichting("AverageNumberEmployeesAbroadVorigePeriode").ToString, ".", ","), System.Globalization.NumberStyles.Any, provider, dGemiddeldAantalWerknemersInBuitenlandVorigeJaar)

                    ' Exact Double comparison: 7 in the Netherlands plus 3 abroad against a total
                    ' of 10 passes, while a total of 11 is reported. Three empty fields give 0 + 0
                    ' = 0 and pass, and an unparsable entry counts as 0 in the sum.
                    If dGemiddeldAantalWerknemersInNederlandVorigeJaar + dGemiddeldAantalWerknemersInBuitenlandVorigeJaar <> dGemiddeldAantalWerknemersVorigeJaar Then

                        sTekstCheck = "Vorige periode - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 32 - nt_fl47
                    If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then

                        ' Row 1 of the profit-and-loss notes table is the previous period, so this
                        ' read needs two rows there whenever the previous period is included.
                        Dim sLonenEnSalarissenWerknemersVorigeJaar As String = virtualPMdtToelichtingWenv.Rows(1)("WagesAndSalariesEmployees").ToString

                        ' Only the combination "wages filled, average employees empty" is
                        ' reported; filled employees with empty wages pass. The employee count is
                        ' tested as raw text, so a value of 0 counts as filled.
                        If drToelichting("AverageNumberEmployeesVorigePeriode").ToString = "" And sLonenEnSalarissenWerknemersVorigeJaar <> "" Then

                            sTekstCheck = "Vorige periode - Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de vorige periode' (Algemene gegevens) ook ingevuld zijn"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                End If

                ' For every statement type other than "Vennootschappelijk", five consolidation
                ' lists are checked. Each call passes False for the period flag and the same four
                ' required columns, and differs only in the specification name; the final filter
                ' argument is empty.
                If sActieveJaarrekeningType <> "Vennootschappelijk" Then

                    ' part 35 - nt_fl10
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationFullyIncludedSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        ' A False result from the helper raises one message for the whole list;
                        ' the message names no entry.
                        sTekstCheck = "Geconsolideerde belangen - volledig geconsolideerd - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 36 - nt_fl11
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationPartiallyIncludedSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        sTekstCheck = "Geconsolideerde belangen - deel evenredig aan gehouden bedrag - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 37 - nt_fl12
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        sTekstCheck = "Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 38 - nt_fl13
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestAtNetAssetValueSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        sTekstCheck = "Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 39 - nt_fl14
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        sTekstCheck = "Niet-geconsolideerde belangen - meer dan 20% deelname - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                End If

            ' Balance section: every rule runs inside the loop over the included periods and
            ' starts its message with the period prefix.
            Case sBalans

                ' dr, drToelichting and bVorigeJaar are set at the top of each pass and read by
                ' every rule below. bVorigeJaar is passed to the specification helpers along with
                ' the tables.
                Dim bVorigeJaar As Boolean = False
                Dim dr As DataRow = Nothing
                Dim drToelichting As DataRow = Nothing

                ' The result appropriation is read once from row 0 of the general table and
                ' applies to both periods.
                Dim sBalansResultaatbestemming As String = virtualPMdtAlgemeen.Rows(0)("BalanceSheetBeforeAfterAppropriationResults").ToString

                ' Runs once, or twice when the previous period is included; the rules inside do
                ' not depend on each other.
                For iTeller As Integer = 1 To iAantalPeriodes

                    ' Pass 1 uses row 0 and pass 2 uses row 1 of both the balance table and its
                    ' notes table. With iAantalPeriodes at 1, only the first branch ever runs.
                    If iTeller = 1 Then
                        sTekstPeriode = "Huidige periode - "
                        bVorigeJaar = False
                        dr = virtualPMdtBalans.Rows(0)
                        drToelichting = virtualPMdtToelichtingBalans.Rows(0)
                    ElseIf iTeller = 2 Then
                        sTekstPeriode = "Vorige periode - "
                        bVorigeJaar = True
                        dr = virtualPMdtBalans.Rows(1)
                        drToelichting = virtualPMdtToelichtingBalans.Rows(1)
                    End If

                    'part 50 - BL_fl02 - 'Eigen vermogen onderneming natuurlijke personen' moet gelijk zijn aan het totaal van de afzonderlijke eigen vermogen onderneming natuurlijke personen
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then

                        ' For legal forms other than "Besloten vennootschap" and "Naamloze
                        ' vennootschap", EquityBusinessNaturalPersons must match the sum over its
                        ' specification. The message appends sTekstCheckGelijkheid as it stands
                        ' after the helper call.
                        If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "EquityBusinessNaturalPersons", virtualPMdtToelichtingBalansMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson", "") = False Then
                            sTekstCheck = sTekstPeriode & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                    End If

                    ' part 59 - BL_fl64
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestsSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital", "") = False Then
                        ' Unlike the consolidation lists in the general section, this list is
                        ' checked per period through bVorigeJaar, with the same four required
                        ' columns.
                        sTekstCheck = sTekstPeriode & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 73 - BL_fl83
                    If HaalWaarde(drToelichting("TradeReceivablesProvisionBadDebts").ToString) > 0 Then
                        ' HaalWaarde turns the text into a number, and only a positive value is
                        ' reported: 500 is reported, while -500 and 0 pass.
                        sTekstCheck = sTekstPeriode & "Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 76 - sr_fl02
                    If sBalansResultaatbestemming = "Na" Then
                        ' With appropriation "Na", any text in ResultForTheYear is reported,
                        ' including "0", because the cell is tested as text and not as an amount.
                        If dr("ResultForTheYear").ToString <> "" Then
                            sTekstCheck = sTekstPeriode & "Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If
                    End If

                    ' Both totals are kept as raw text and compared as strings: "1500" and
                    ' "1500,00" count as different, while two empty cells count as equal.
                    Dim sTallano As String = dr("Assets").ToString
                    ' The same text comparison decides the next rule as well, so the two rules
                    ' must be read together.
                    Dim sPassiva As String = dr("EquityAndLiabilities").ToString

                    ' part 77 - sr_fl08
                    If sTallano <> sPassiva Then
                        ' sTekstCheckGelijkheid is a field, also read by the messages built after
                        ' CheckOpGelijkheidSamenstellendeDelen. An empty side is shown as "leeg".
                        ' For example, tallano 1500 with empty passiva gives "(1500<>leeg)".
                        sTekstCheckGelijkheid = "(" & IIf(sTallano = "", "leeg", sTallano) & "<>" & IIf(sPassiva = "", "leeg", sPassiva) & ")"
                        ' Only the current pass's values appear in the text, because the display
                        ' is rebuilt each time a mismatch is found.
                        sTekstCheck = sTekstPeriode & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 78 - ir_fl01
                    If sTallano = "" Or sPassiva = "" Then
                        ' One empty side produces both the inequality message and this one. Both
                        ' sides empty produce only this one, because two empty strings are equal.
                        sTekstCheck = sTekstPeriode & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 81 - sr_fl09a
                    Dim sTotaalHandelsvorderingen As String = dr("TradeReceivables").ToString
                    ' The four ageing buckets are summed by AlgemeneOpTelling, which takes
                    ' seventeen text arguments; the unused ones are passed as "". Its result is
                    ' text and is compared as text with TradeReceivables.
                    Dim sAlgemeenOpTelling As String = AlgemeneOpTelling(drToelichting("TradeReceivablesThirtyDays").ToString, drToelichting("TradeReceivablesSixtyDays").ToString, drToelichting("TradeReceivablesNinetyDays").ToString, drToelichting("TradeReceivablesAboveNinetyDays").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "")

                    ' Because the comparison is textual, the sum and the balance field must be
                    ' written in the same form to count as equal.
                    If sAlgemeenOpTelling <> sTotaalHandelsvorderingen Then
                        ' An empty side is shown as "leeg"; a bucket sum written as 2000 against
                        ' an empty balance field displays as "(2000<>leeg)".
                        sTekstCheckGelijkheid = "(" & IIf(sAlgemeenOpTelling = "", "leeg", sAlgemeenOpTelling) & "<>" & IIf(sTotaalHandelsvorderingen = "", "leeg", sTotaalHandelsvorderingen) & ")"
                        sTekstCheck = sTekstPeriode & "Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 93 - nt_fl15b
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "BusinessPremisesWithSoilSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        ' Land and buildings, aircraft and ships share one registered-goods table
                        ' and are told apart by the specification name. Every entry needs a
                        ' registry number and a book value.
                        sTekstCheck = sTekstPeriode & "Van onroerend goed dient het registernummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 93 - nt_fl15b
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        ' The message speaks of "indien", but the call demands the same two
                        ' columns as for land and buildings.
                        sTekstCheck = sTekstPeriode & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 93 - nt_fl15b
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Indien het registernummer schepen is ingevuld, dient de boekwaarde schepen ook ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 94 - BL_fl12
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "LandAndBuildings", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "BusinessPremisesWithSoilSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        ' LandAndBuildings in the balance must equal the sum of
                        ' BalanceSheetValueRegisterBoundGood over the matching specification
                        ' entries for this pass's period; the extra-column argument is empty here.
                        sTekstCheck = sTekstPeriode & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 97 - BL_fl15
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "AircraftsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        ' Same pairing for aircraft: one balance column against one specification
                        ' of the shared registered-goods table.
                        sTekstCheck = sTekstPeriode & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 98 - BL_fl16
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ShipsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood", "") = False Then
                        sTekstCheck = sTekstPeriode & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        ' Eight receivables lists share one table and are told apart by
                        ' specification name. Each entry needs an identification number and a book
                        ' value.
                        sTekstCheck = sTekstPeriode & "Van alle langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesNoncurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle langlopende vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesNoncurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle langlopende vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "FinancialFixedAssetsOtherNoncurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle overige langlopende vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If
                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If
                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 116 - nt_fl15a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherCurrentSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle overige kortlopende vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 120 - BL_fl31
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ReceivablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesParticipatingInterestsNoncurrent") = False Then
                        ' Here the last argument names a short-term-part column of the balance,
                        ' which matches the "inclusief het kortlopende deel" in the message. The
                        ' other non-current receivables and payables that pass such a column
                        ' follow the same pattern.
                        sTekstCheck = sTekstPeriode & "Langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 121 - BL_fl32
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ReceivablesGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesNoncurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesGroupCompanies") = False Then
                        ' Same pattern with ShortTermPartLongTermReceivablesGroupCompanies as the
                        ' short-term-part column.
                        sTekstCheck = sTekstPeriode & "Langlopende vorderingen op groepsmaatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 122 - BL_fl33
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ReceivablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesNoncurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesOtherRelatedPartiesNoncurrent") = False Then
                        sTekstCheck = sTekstPeriode & "Langlopende vorderingen op overige verbonden maatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 123 - BL_fl34
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "FinancialFixedAssetsOther", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "FinancialFixedAssetsOtherNoncurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        ' No short-term-part column is passed for the other financial fixed
                        ' assets, so only FinancialFixedAssetsOther is set against its
                        ' specification.
                        sTekstCheck = sTekstPeriode & "Overige financiële vaste tallano moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 131 - BL_fl35
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ReceivablesShareholdersParticipatingInterestsCurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        ' For current receivables no short-term-part column is passed, so the
                        ' balance amount is compared with the specification total alone.
                        sTekstCheck = sTekstPeriode & "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 132 - BL_fl36
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ReceivablesGroupCompaniesCurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Kortlopende vorderingen op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 133 - BL_fl37
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ReceivablesOtherRelatedPartiesCurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Kortlopende vorderingen op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 138 - BL_fl38
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "ReceivablesOtherCurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherCurrentSpecification", "BalanceSheetValueReceivables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Overige kortlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansNoncurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        ' Twelve payables lists share one table and are told apart by
                        ' specification name. Each entry needs an identification number and a book
                        ' value.
                        sTekstCheck = sTekstPeriode & "Van alle langlopende achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsNoncurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesNoncurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle langlopende schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesNoncurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle langlopende schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsNoncurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle langlopende schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherNoncurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle langlopende overige schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherRelatedPartiesCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle kortlopende schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - nt_fl16a
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigeJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherCurrentSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") = False Then
                        sTekstCheck = sTekstPeriode & "Van alle overige kortlopende schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 147 - BL_fl39
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "SubordinatedLoansNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        ' The balance column and the specification name do not always match word
                        ' for word: PayablesCreditInstitutionsNoncurrent, for example, pairs with
                        ' BankOverdraftsNoncurrentSpecification. Renaming either side means
                        ' changing the pair in these calls.
                        sTekstCheck = sTekstPeriode & "Langlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 148 - BL_fl40
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsNoncurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNoncurrent") = False Then
                        ' Non-current payables that pass a short-term-part column include it in
                        ' the comparison, as the message text says.
                        sTekstCheck = sTekstPeriode & "Langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 149 - BL_fl41
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesNoncurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesGroupCompanies") = False Then
                        sTekstCheck = sTekstPeriode & "Langlopende schulden aan groepsmaatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 150 - BL_fl42
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesNoncurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesOtherRelatedPartiesNoncurrent") = False Then
                        ' PayablesOtherRelatedPartiesNoncurrent is paired with
                        ' PayablesOtherPartiesNoncurrentSpecification, the same specification name
                        ' that the presence check above uses.
                        sTekstCheck = sTekstPeriode & "Langlopende schulden aan overige verbonden maatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 151 - BL_fl43
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesCreditInstitutionsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsNoncurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesCreditInstitutions") = False Then
                        ' Credit-institution payables use the BankOverdrafts specification
                        ' together with ShortTermPartLongTermPayablesCreditInstitutions.
                        sTekstCheck = sTekstPeriode & "Langlopende schulden aan kredietinstellingen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 152 - BL_fl44
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesOtherNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherNoncurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Overige langlopende schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 159 - BL_fl45
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "SubordinatedLoansCurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Kortlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 160 - BL_fl46
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesShareholdersParticipatingInterestsCurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 161 - BL_fl47
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesGroupCompaniesCurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Kortlopende schulden aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 162 - BL_fl48
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesOtherRelatedPartiesCurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherRelatedPartiesCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Kortlopende schulden aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 163 - BL_fl49
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesCreditInstitutionsCurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        ' Current bank payables pair with BankOverdraftsCurrentSpecification and
                        ' pass no short-term-part column.
                        sTekstCheck = sTekstPeriode & "Kortlopende schulden aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 164 - BL_fl50
                    If CheckOpGelijkheidSamenstellendeDelen(bVorigeJaar, virtualPMdtBalans, "PayablesOtherCurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherCurrentSpecification", "BalanceSheetValuePayables", "") = False Then
                        sTekstCheck = sTekstPeriode & "Overige kortlopende schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                Next

            ' Profit and loss: for "Besloten vennootschap" and "Naamloze vennootschap" only,
            ' personnel costs must match their specification for each included period.
            Case sWenv

                'part 641 - sr_fl26
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then

                    Dim drWenv As DataRow = Nothing
                    Dim drToelichting As DataRow = Nothing

                    ' Same per-period pattern as the balance loop, over virtualPMdtWenv and its
                    ' notes table.
                    For iTeller As Integer = 1 To iAantalPeriodes

                        If iTeller = 1 Then
                            sTekstPeriode = "Huidige periode - "
                            drWenv = virtualPMdtWenv.Rows(0)
                            drToelichting = virtualPMdtToelichtingWenv.Rows(0)
                        ElseIf iTeller = 2 Then
                            sTekstPeriode = "Vorige periode - "
                            drWenv = virtualPMdtWenv.Rows(1)
                            drToelichting = virtualPMdtToelichtingWenv.Rows(1)
                        End If

                        ' Read as text, so the comparison below is between two strings.
                        Dim sPersoneelskostenWenvOpmaak As String = drWenv("EmployeeBenefitsExpenses").ToString()

                        ' Directors' salaries and employees' wages are summed by
                        ' AlgemeneOpTelling. Values of 40000 and 60000, for example, must match an
                        ' EmployeeBenefitsExpenses of 100000 written in the same form.
                        Dim sSalarissenBestuurdersCommA As String = AlgemeneOpTelling(drToelichting.Item("SalariesAndBenefitsDirectors").ToString(), drToelichting.Item("WagesAndSalariesEmployees").ToString(), "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                        If sSalarissenBestuurdersCommA <> sPersoneelskostenWenvOpmaak Then

                            ' An empty side is again shown as "leeg" in the message.
                            sTekstCheckGelijkheid = "(" & IIf(sSalarissenBestuurdersCommA = "", "leeg", sSalarissenBestuurdersCommA) & "<>" & IIf(sPersoneelskostenWenvOpmaak = "", "leeg", sPersoneelskostenWenvOpmaak) & ")"
                            sTekstCheck = sTekstPeriode & "Totaal van specificatie 2 van de personeelskosten moet gelijk zijn aan de personeelskosten in de winst-en-verliesrekening " & sTekstCheckGelijkheid
                            VulTekstCheckData(sTekstCheck, sOnderdeel)
                        End If

                    Next

                End If

            Case sToelichtingBalans

                ' Only row 0 of the balance notes is read here, so this section needs no second
                ' row.
                Dim drToelichtingBalans As DataRow = virtualPMdtToelichtingBalans.Rows(0)

                'part 268 - BL_fl27
                'Alleen de huidige periode wordt gecontroleerd
                Dim dProvisieIncourante1 As Double = HaalWaarde(drToelichtingBalans("ProvisionUnmarketableInventories").ToString)

                ' Zero passes; only a positive amount such as 250 is reported.
                If dProvisieIncourante1 > 0 Then

                    sTekstCheck = "Voorziening incourante voorraden moet altijd een negatief bedrag zijn"
                    VulTekstCheckData(sTekstCheck, sOnderdeel)

                End If

            ' Two rules on OperationSpecification in the profit-and-loss notes specification
            ' table, both for the current period only, as False is passed.
            Case sToelichtingWenv

                'part 254 - nt_fl02
                If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "") = False Then
                    ' The last argument is an extra filter fragment, empty here; the helper is
                    ' asked for at least one entry with NameOperation filled.
                    sTekstCheck = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                'part 255 - nt_fl04
                If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "TurnoverOperation", "", "", "") = False Then
                    ' Whereas the rule above asks for at least one named activity, this one
                    ' requires both name and turnover for each activity.
                    sTekstCheck = "Per activiteit dient de naam en de omzet van de activiteit gevuld te zijn"
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

            ' Other notes: the current-period employee counts, then directors for "Besloten
            ' vennootschap" and "Naamloze vennootschap", or partners for all other legal forms.
            Case sOverigeToelichtingen

                ' Single row of the other-notes table, index 0; it holds the current-period
                ' employee counts.
                Dim dr As DataRow = virtualPMdtOverigeToelichtingen.Rows(0)

                'part 282 - nt_fl13
                Dim dGemiddeldAantalWerknemers As Double = 0.0
                Dim dGemiddeldAantalWerknemersNederland As Double = 0.0
                Dim dGemiddeldAantalWerknemersBuitenland As Double = 0.0

                ' Same culture and dot-to-comma replacement as for the previous-period figures, so
                ' "4.5" is read as 4.5.
                Dim provider As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")

                Double.TryParse(Replace(dr("AverageNumberEmployees").ToString, ".", ","), System.Globalization.NumberStyles.Any, provider, dGemiddeldAantalWerknemers)
                Double.TryParse(Replace(dr("AverageNumberEmployeesNetherlands").ToString, ".", ","), System.Globalization.NumberStyles.Any, provider, dGemiddeldAantalWerknemersNederland)
                Double.TryParse(Replace(dr("AverageNumberEmployeesAbroad").ToString, ".", ","), System.Globalization.NumberStyles.Any, provider, dGemiddeldAantalWerknemersBuitenland)

                ' Same arithmetic as for the previous period: 4,5 in the Netherlands plus 2 abroad
                ' against a total of 6,5 passes, and empty fields count as 0.
                If dGemiddeldAantalWerknemersNederland + dGemiddeldAantalWerknemersBuitenland <> dGemiddeldAantalWerknemers Then

                    sTekstCheck = "Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                    VulTekstCheckData(sTekstCheck, sOnderdeel)
                End If

                'part 286 - nt_fl47
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then


                    ' The wages come from row 0 of the profit-and-loss notes table, the current
                    ' period.
                    Dim sLonenEnSalarissenWerknemersHuidigeJaar As String = virtualPMdtToelichtingWenv.Rows(0)("WagesAndSalariesEmployees").ToString

                    ' As for the previous period, the employee count is tested as raw text, so
                    ' only a truly empty cell is reported.
                    If dr("AverageNumberEmployees").ToString = "" And sLonenEnSalarissenWerknemersHuidigeJaar <> "" Then

                        sTekstCheck = "Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de periode' (Overige toelichtingen) ook ingevuld zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)

                    End If

                    'part 306 - nt_fl05
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "DirectorsSupervisoryDirectorsSpecification", "FamilyName", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0") = False Then
                        ' The filter fragment limits the rows to those that are neither
                        ' supervisory nor former; at least one such row must have a family name.
                        sTekstCheck = "Er dient minimaal 1 bestuurder namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 307 - nt_fl06
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "DirectorsSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND DirectorsRegistrationChamberOfCommerce=''") = False Then
                        ' The filter DirectorsRegistrationChamberOfCommerce='' limits the rule to
                        ' entries without a KvK registration, treated as natural persons, which
                        ' need first name, family name and birth date.
                        sTekstCheck = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    ' part 792 - nt_fl08
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "DirectorsSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND DirectorsRegistrationChamberOfCommerce<>''") = False Then
                        ' The opposite filter selects entries with a KvK registration, treated as
                        ' legal persons, for which only the family name is demanded.
                        sTekstCheck = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                Else

                    'part 307 - nt_fl09
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification", "FamilyName", "") = False Then
                        ' For all other legal forms, partners take the place of directors: at
                        ' least one must have a family name.
                        sTekstCheck = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                    'part 307 - nt_fl09
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification", "FirstName", "FamilyName", "DateOfBirth", "", "") = False Then
                        ' No filter fragment, so every partner entry needs first name, family name
                        ' and birth date.
                        sTekstCheck = "Per vennoot dient de voor- en achternaam en de geboortedatum gevuld te zijn"
                        VulTekstCheckData(sTekstCheck, sOnderdeel)
                    End If

                End If

        End Select

        ' Broken rules are reported only through VulTekstCheckData, not through this value.
        Return bValid

    End Function

End Class

End Namespace
