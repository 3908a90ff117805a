' Checks the annual-report data held in the window's in-memory DataTables one report section at a
' time. Each problem it finds is reported as a Dutch message through VulTekstCheckData, together
' with the section name. CheckDataConsistentie picks the rules for the requested section: required
' fields and date order for the general data, sum and presence checks per period for the balance
' sheet, and at-least-one-entry checks for the notes. The helper functions work on multi-row
' specification tables whose rows are grouped by an ID column; they select a group, trim the named
' cells and write the trimmed text back, so running a check also changes the data.
' CheckOpGelijkheidSamenstellendeDelen leaves its mismatch text in the shared field
' sTekstCheckGelijkheid, which the caller appends to its message straight after the call.
Imports System.Windows

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

#Region "Declareren"

#End Region


    ''' <summary>
    ''' Runs the checks for the section named by sOnderdeel, matched against sAlgemeen, sBalans,
    ''' sToelichtingWenv and sOverigeToelichtingen; any other value runs no check. A failed rule
    ''' adds one message and checking goes on, so one call can report many problems. The general
    ''' data row and the first row of each balance table are read through Rows(0), so those tables
    ''' need at least one row before this is called.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean

        Dim bCheck As Boolean = True
        Dim sText As String = ""
        Dim sTextPeriode As String = ""
        ' Number of periods the balance checks loop over: 1 covers only the current period, and 2
        ' adds the previous period when bVorigePeriodeOpnemen is set.
        Dim byAantalPeriodes As Byte = 1

        If bVorigePeriodeOpnemen = True Then byAantalPeriodes = 2

        Select Case sOnderdeel

            Case sAlgemeen

                ' All general fields live in the first row of virtualPMdtAlgemeen. Cells go
                ' through ToString, so a DBNull cell reads as an empty string and is reported as
                ' missing just like a blank one, while whitespace-only text is not empty here and
                ' passes.
                With virtualPMdtAlgemeen.Rows(0)

                    '#Naam
                    If .Item("Namebusiness").ToString = "" Then
                        sText = "De naam van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    If .Item("StatutoryNameEntity").ToString = "" Then
                        sText = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Rechtsvorm
                    If .Item("LegalForm").ToString = "" Then
                        sText = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#BalansResultaatbestemming
                    If .Item("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                        sText = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Kvknummer
                    If HaalKvknummer() = "" Then
                        ' The chamber of commerce number comes from HaalKvknummer rather than from
                        ' a column of this row; an empty result leads to this message.
                        sText = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#PostcodeStatutair
                    If .Item("PostalCodeNL_Stat").ToString = "" Then
                        sText = "De postcode van het statutair adres ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#NaamIntermediar
                    If .Item("NameIntermediary").ToString = "" Then
                        sText = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#NaamOpsteller
                    If .Item("NameCompiler").ToString = "" Then
                        sText = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Bankrekeningnummer
                    If .Item("AccountNumberBank").ToString = "" Then
                        sText = "Het bankrekeningnummer ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    Dim sBankName As String = .Item("BankName").ToString
                    ' The bank-name message is raised when either sBerichtsoortSBRManager or the
                    ' BankName cell is empty, so a filled bank name alone does not satisfy this
                    ' rule.
                    If sBerichtsoortSBRManager = "" Or sBankName = "" Then
                        sText = "De naam van de bestemmende bank ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#SBI Code
                    Dim sSBICode As String = .Item("SBICode").ToString
                    ' Only codes of 5 or 6 characters pass, counted on the raw text with no
                    ' trimming or digit check: a 4-character code fails, and a 6-character code
                    ' containing a space passes.
                    If sSBICode = "" Or sSBICode.Length < 5 Or sSBICode.Length > 6 Then
                        sText = "De overwegende SBI code is een verplicht veld en dient uit minimaal 5 en maximaal 6 tekens te bestaan."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Datum van aanmaak van de rapportage
                    If .Item("DocumentCreationDate").ToString = "" Then
                        sText = "De datum van aanmaak van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Datum begin/einde rapportperiode
                    Dim sBegindatum As String = .Item("StartDateForFinancialPeriod").ToString
                    Dim sEinddatum As String = .Item("EndDateForFinancialPeriod").ToString

                    ' When either bound is missing, each missing one gets its own message and the
                    ' Else branch is skipped. Date order and the adoption date are therefore only
                    ' checked when both bounds are filled.
                    If sBegindatum = "" Or sEinddatum = "" Then
                        If sBegindatum = "" Then
                            sText = "De begindatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sText, sOnderdeel)
                        End If
                        If sEinddatum = "" Then
                            sText = "De einddatum van de rapportageperiode ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sText, sOnderdeel)
                        End If
                    Else
                        Dim dBegindatum, dEinddatum, dDatumVastelling As DateTime
                        Dim sDatumVastelling As String
                        ' Convert.ToDateTime parses with the current culture. Text it cannot read
                        ' throws and is caught below, so an unreadable date gives no message at
                        ' all and the order check is skipped.
                        Try

                            dBegindatum = Convert.ToDateTime(sBegindatum)
                            dEinddatum = Convert.ToDateTime(sEinddatum)

                            ' Equal begin and end dates pass; only a begin date later than the end
                            ' date is reported, with both dates shown as day-month-year.
                            If dBegindatum > dEinddatum Then
                                sText = "De begindatum van de rapportage (" & Format(dBegindatum, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dEinddatum, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sText, sOnderdeel)
                            End If
                        Catch ex As Exception
                            'Opvangen verkeerde invulling binnen Datum xbrlelement entyforminfo
                        End Try


                        '#Datum vaststelling door AVA
                        sDatumVastelling = .Item("DocumentAdoptionDate").ToString

                        ' An empty adoption date is allowed and not checked; a filled one is
                        ' compared with dEinddatum from the block above.
                        If sDatumVastelling <> "" Then
                            Try
                                dDatumVastelling = Convert.ToDateTime(sDatumVastelling)

                                ' The adoption date must lie strictly after the end of the period:
                                ' adoption on the same day as the end date gives the message, and
                                ' one day later passes.
                                If dDatumVastelling <= dEinddatum Then
                                    sText = "De datum van vaststelling door de AVA (" & Format(dDatumVastelling, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dEinddatum, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sText, sOnderdeel)
                                End If
                            Catch ex As Exception
                                'Opvangen verkeerde invulling binnen Datum xbrlelement entyforminfo
                            End Try
                        End If
                    End If

                End With

            Case sBalans

                ' dtBalans and drPeriode point at the balance table of the period being checked,
                ' and drPeriodeToelichtingBalans at the matching notes row. dtMeervoudig points at
                ' whichever specification table the next group of checks reads.
                Dim dtBalans As DataTable = Nothing
                Dim dtMeervoudig As DataTable = Nothing
                Dim drPeriode As DataRow = Nothing
                Dim drPeriodeToelichtingBalans As DataRow = Nothing
                Dim sBalansResultaatbestemming As String

                ' Read once from the general row, before the loop, because the 'Na' rule below
                ' applies to both periods.
                sBalansResultaatbestemming = virtualPMdtAlgemeen.Rows(0).Item("BalanceSheetBeforeAfterAppropriationResults").ToString

                ' Iteration 1 checks the current-period tables and iteration 2 the previous-period
                ' tables. Every message is prefixed with sTextPeriode so the user can tell which
                ' period failed.
                For icount As Integer = 1 To byAantalPeriodes

                    If icount = 1 Then
                        sTextPeriode = "Huidige periode - "
                        ' The current period uses virtualPMdtBalans and the first rows of its
                        ' balance and notes tables. The previous-period branch mirrors this with
                        ' the VorigePeriode tables, which then also need at least one row.
                        dtBalans = virtualPMdtBalans
                        drPeriode = virtualPMdtBalans.Rows(0)
                        drPeriodeToelichtingBalans = virtualPMdtToelichtingBalans.Rows(0)
                    ElseIf icount = 2 Then
                        sTextPeriode = "Vorige periode - "
                        dtBalans = virtualPMdtBalansVorigePeriode
                        drPeriode = virtualPMdtBalansVorigePeriode.Rows(0)
                        drPeriodeToelichtingBalans = virtualPMdtToelichtingBalansVorigePeriode.Rows(0)
                    End If

                    If icount = 1 Then
                        ' The general balance notes specification table is used first.
                        ' dtMeervoudig is reassigned further down for the register goods,
                        ' receivables and payables groups, so each check reads the table set just
                        ' before it, and moving a check to another group changes which table it
                        ' searches.
                        dtMeervoudig = virtualPMdtToelichtingBalansMeervoudig
                    ElseIf icount = 2 Then
                        dtMeervoudig = virtualPMdtToelichtingBalansMeervoudigVorigePeriode
                    End If

                    '#BalasEigenVermogenOndernemingNaturlijkePersoon
                    If sActieveRechtsvorm <> "Besloten vennootschap" And _
                       sActieveRechtsvorm <> "Naamloze vennootschap" Then

                        ' Applies to legal forms other than "Besloten vennootschap" and "Naamloze
                        ' vennootschap". EquityBusinessNaturalPersons must equal the total of
                        ' EquityBusinessNaturalPerson over the rows with ID
                        ' EquityBusinessNaturalPersonSpecification. The message is built right
                        ' after the call because sTekstCheckGelijkheid only holds the text of the
                        ' most recent comparison.
                        If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "EquityBusinessNaturalPersons", dtMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson") = False Then
                            sText = sTextPeriode & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sText, sOnderdeel)
                        End If

                    End If

                    '#Financiële vaste tallano  
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(dtMeervoudig, "ParticipatingInterestsDisclosureSpecification", "EntityName", "EntityLocation", "RegistrationChamberOfCommerce", "EntityInterestInShareCapital") = False Then
                        ' Every participating-interest row must have name, location, chamber of
                        ' commerce number and share in capital filled. One incomplete row triggers
                        ' the message, and with no such rows the check passes.
                        sText = sTextPeriode & "Financiële vaste tallano - Per deelneming dient de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Voorzieningen op handelsvorderingen
                    If HaalWaarde(drPeriodeToelichtingBalans.Item("ProvisionsTradeReceivables").ToString) > 0 Then
                        ' HaalWaarde turns the notes text into a number; any value above zero is
                        ' flagged, while zero and negative amounts pass.
                        sText = sTextPeriode & "Voorzieningen op handelsvorderingen moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '# Onverdeelde winst indien balansresultaatbestemming gelijk = Na 
                    If sBalansResultaatbestemming = "Na" Then
                        ' With BalanceSheetBeforeAfterAppropriationResults set to 'Na',
                        ' ResultForTheYear must stay empty; any text, including '0', is reported.
                        If drPeriode.Item("ResultForTheYear").ToString <> "" Then
                            sText = sTextPeriode & "Onverdeelde winst mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sText, sOnderdeel)
                        End If
                    End If

                    '#TotaalTallanoEnTotaalPassiva
                    Dim sEindtotaalTallano, sEindtotaalPassiva As String

                    sEindtotaalTallano = drPeriode.Item("Assets").ToString
                    sEindtotaalPassiva = drPeriode.Item("EquityAndLiabilities").ToString

                    ' The totals are compared as text, not as numbers, so both must be written the
                    ' same way to match; two empty totals count as equal.
                    If sEindtotaalTallano <> sEindtotaalPassiva Then
                        ' The mismatch text goes into the shared sTekstCheckGelijkheid field, the
                        ' same field the sum helper fills, with 'leeg' for an empty side. For
                        ' instance, Assets '1000' with an empty EquityAndLiabilities gives
                        ' '(1000<>leeg)'.
                        sTekstCheckGelijkheid = "(" & IIf(sEindtotaalTallano = "", "leeg", sEindtotaalTallano) & "<>" & IIf(sEindtotaalPassiva = "", "leeg", sEindtotaalPassiva) & ")"
                        sText = sTextPeriode & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Bancaire informatie - Registergoederen (tallano)
                    If icount = 1 Then
                        ' From here dtMeervoudig points at the register goods table of the period;
                        ' the three presence checks and the three sum checks that follow all read
                        ' it.
                        dtMeervoudig = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
                    ElseIf icount = 2 Then
                        dtMeervoudig = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(dtMeervoudig, "BusinessPremisesWithSoilSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood") = False Then
                        ' Each real estate specification row needs both its registry number and
                        ' its balance sheet value filled; one incomplete row fails the whole
                        ' check.
                        sText = sTextPeriode & "Indien het registernummer onroerend goed is ingevuld, dient de boekwaarde onroerend goed ook ingevuld te zijn"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(dtMeervoudig, "AircraftsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood") = False Then
                        sText = sTextPeriode & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    If CheckOpVerplichtAanwezigeWaardenInDataTable(dtMeervoudig, "ShipsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood") = False Then
                        sText = sTextPeriode & "Indien het registernummer schepen is ingevuld, dient de boekwaarde schepen ook ingevuld te zijn"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Bedrijfsgebouwen en terreinen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "LandAndBuildings", dtMeervoudig, "BusinessPremisesWithSoilSpecification", "BalanceSheetValueRegisterBoundGood") = False Then
                        ' Example: LandAndBuildings '1500' with specification values '1000' and
                        ' '500' sums to 1500, which Double.ToString writes as '1500', so the check
                        ' passes. With no specification rows the total is empty, so a filled
                        ' LandAndBuildings fails with '(1500<>leeg)'.
                        sText = sTextPeriode & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Boekwaarde vliegtuigen 
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "AircraftsBalanceSheetValue", dtMeervoudig, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood") = False Then
                        sText = sTextPeriode & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Boekwaarde schepen 
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "ShipsBalanceSheetValue", dtMeervoudig, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood") = False Then
                        sText = sTextPeriode & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Bancaire informatie - Vorderingen (tallano)
                    If icount = 1 Then
                        ' dtMeervoudig now switches to the receivables specification table, read
                        ' by the six receivable checks below, two of which pass a short-term part
                        ' column.
                        dtMeervoudig = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
                    ElseIf icount = 2 Then
                        dtMeervoudig = virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
                    End If

                    '#Langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen  
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "ReceivablesShareholdersParticipatingInterestsNonCurrent", dtMeervoudig, "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent") = False Then
                        ' The sixth argument makes the helper combine
                        ' ReceivablesShareholdersParticipatingInterestsNonCurrent with its
                        ' short-term part through AlgemeneOpTelling before comparing. The
                        ' specification must therefore match that combined figure, not the
                        ' non-current amount alone.
                        sText = sTextPeriode & "Langlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Langlopende vorderingen op groepsmaatschappijen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "ReceivablesGroupCompaniesNonCurrent", dtMeervoudig, "ReceivablesGroupCompaniesNonCurrentSpecification", "BalanceSheetValueReceivables", "ShortTermPartLongTermReceivablesGroupCompanies") = False Then
                        sText = sTextPeriode & "Langlopende vorderingen op groepsmaatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Overige langlopende vorderingen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "OtherFinancialFixedAssets", dtMeervoudig, "OtherFinancialFixedAssetsSpecification", "BalanceSheetValueReceivables") = False Then
                        sText = sTextPeriode & "Overige langlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "ReceivablesShareholdersParticipatingInterestsCurrent", dtMeervoudig, "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "BalanceSheetValueReceivables") = False Then
                        sText = sTextPeriode & "Kortlopende vorderingen op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Kortlopende vorderingen op groepsmaatschappijen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "ReceivablesGroupCompaniesCurrent", dtMeervoudig, "ReceivablesGroupCompaniesCurrentSpecification", "BalanceSheetValueReceivables") = False Then
                        sText = sTextPeriode & "Kortlopende vorderingen op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Overige kortlopende vorderingen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "OtherReceivables", dtMeervoudig, "OtherReceivablesSpecification", "BalanceSheetValueReceivables") = False Then
                        sText = sTextPeriode & "Overige kortlopende vorderingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Bancaire informatie - Verplichtingen (passiva)
                    If icount = 1 Then
                        ' Switches dtMeervoudig to the payables specification table; the ten
                        ' payable checks below all read it, three of them with a short-term part
                        ' column as sixth argument.
                        dtMeervoudig = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
                    ElseIf icount = 2 Then
                        dtMeervoudig = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode
                    End If

                    '#Langlopende achtergestelde schulden
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "SubordinatedLoansNonCurrent", dtMeervoudig, "SubordinatedLoansNonCurrentSpecification", "BalanceSheetValuePayables") = False Then
                        sText = sTextPeriode & "Langlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "PayablesShareholdersParticipatingInterestsNonCurrent", dtMeervoudig, "PayablesShareholdersParticipatingInterestsNonCurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent") = False Then
                        sText = sTextPeriode & "Langlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Langlopende schulden aan groepsmaatschappijen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "PayablesGroupCompaniesNonCurrent", dtMeervoudig, "PayablesGroupCompaniesNonCurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesGroupCompanies") = False Then
                        sText = sTextPeriode & "Langlopende schulden aan groepsmaatschappijen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Langlopende schulden aan kredietinstellingen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "BankOverdraftsNonCurrent", dtMeervoudig, "BankOverdraftsNonCurrentSpecification", "BalanceSheetValuePayables", "ShortTermPartLongTermPayablesCreditInstitutions") = False Then
                        sText = sTextPeriode & "Langlopende schulden aan kredietinstellingen, inclusief het kortlopende deel hiervan, moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Overige langlopende schulden
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "OtherLongTermPayables", dtMeervoudig, "OtherLongTermPayablesSpecification", "BalanceSheetValuePayables") = False Then
                        sText = sTextPeriode & "Langlopende overige schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Kortlopende achtergestelde schulden  
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "SubordinatedLoansCurrent", dtMeervoudig, "SubordinatedLoansCurrentSpecification", "BalanceSheetValuePayables") = False Then
                        sText = sTextPeriode & "Kortlopende achtergestelde schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "PayablesShareholdersParticipatingInterestsCurrent", dtMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "BalanceSheetValuePayables") = False Then
                        sText = sTextPeriode & "Kortlopende schulden aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Kortlopende schulden aan groepsmaatschappijen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "PayablesGroupCompaniesCurrent", dtMeervoudig, "PayablesGroupCompaniesCurrentSpecification", "BalanceSheetValuePayables") = False Then
                        sText = sTextPeriode & "Kortlopende schulden aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Kortlopende schulden aan kredietinstellingen
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "BankOverdraftsCurrent", dtMeervoudig, "BankOverdraftsCurrentSpecification", "BalanceSheetValuePayables") = False Then
                        sText = sTextPeriode & "Kortlopende schulden aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    '#Overige kortlopende schulden
                    If CheckOpGelijkheidSamenstellendeDelen(dtBalans, "OtherPayablesCurrent", dtMeervoudig, "OtherPaybalesCurrentSpecification", "BalanceSheetValuePayables") = False Then
                        sText = sTextPeriode & "Overige kortlopende schulden moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                Next icount

            Case sToelichtingWenv

                '#ToelichtingOpDeWinstenverliesrekening
                If CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation") = False Then
                    ' Passes as soon as one row with ID OperationSpecification has a non-blank
                    ' NameOperation; with no such rows at all the message is given.
                    sText = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sText, sOnderdeel)
                End If

            Case sOverigeToelichtingen

                '#Bestuurders namens
                If sActieveRechtsvorm = "Besloten vennootschap" Or _
                   sActieveRechtsvorm = "Naamloze vennootschap" Then

                    ' Directors are required for the two company forms, while other legal forms
                    ' are checked for partners in the Else branch.
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingDirectorsSpecification", "ManagingDirectorName") = False Then
                        sText = "Er dient minimaal 1 bestuurder namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    ' With no director rows the check above already fails and this one passes,
                    ' because the per-row check accepts an empty selection. An empty list
                    ' therefore gives only the first message, and a list with one named and one
                    ' nameless row gives only this one.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingDirectorsSpecification", "ManagingDirectorName") = False Then
                        sText = "Per bestuurder dient minimaal de naam gevuld te zijn"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                Else

                    '#Vennoten namens
                    If CheckOpMinimaalEenAanwezigeWaardeInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification", "PartnerName") = False Then
                        sText = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If

                    ' Each partner row must have both name and date of birth filled; a row with a
                    ' name but no date of birth fails here even when the at-least-one check above
                    ' passes.
                    If CheckOpVerplichtAanwezigeWaardenInDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification", "PartnerName", "PartnerDateOfBirth") = False Then
                        sText = "Per vennoot dient de naam en de geboortedatum gevuld te zijn"
                        VulTekstCheckData(sText, sOnderdeel)
                    End If
                End If

        End Select

        Return bCheck
    End Function

    ''' <summary>
    ''' Compares one amount from the first row of a single-row table with the sum of a column over
    ''' the specification rows whose ID equals sIdMeervoudig, and returns True when the texts match.
    ''' When sKolomEnkelvoudig2 is given, both cells of that row are passed to AlgemeneOpTelling and
    ''' its result is compared instead. On a mismatch it returns False and leaves text such as
    ''' '(1500&lt;&gt;1200)' in sTekstCheckGelijkheid, with 'leeg' for an empty side.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(ByVal dtEnkelvoudig As DataTable, _
                                                          ByVal sKolomEnkelvoudig As String, _
                                                          ByVal dtMeervoudig As DataTable, _
                                                          ByVal sIdMeervoudig As String, _
                                                          ByVal sKolomMeervoudig As String, _
                                                          Optional ByVal sKolomEnkelvoudig2 As String = "") As Boolean
        ' Cleared first so that a message built after a passing call never shows the text of an
        ' earlier failed comparison.
        sTekstCheckGelijkheid = ""

        Dim sTotaalEnkelvoudig As String = ""
        Dim sTotaalMeervoudig As String

        ' With an empty single-row table the amount stays empty, so it only matches a
        ' specification that has no numeric values.
        If dtEnkelvoudig.Rows.Count <> 0 Then
            Dim dr As DataRow

            dr = dtEnkelvoudig.Rows(0)

            If sKolomEnkelvoudig2 <> "" Then
                sTotaalEnkelvoudig = AlgemeneOpTelling(dr.Item(sKolomEnkelvoudig).ToString, dr.Item(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else
                sTotaalEnkelvoudig = dr.Item(sKolomEnkelvoudig).ToString
            End If
        End If

        ' Computed even when the single-row table is empty, so the specification cells are still
        ' trimmed and written back in that case.
        sTotaalMeervoudig = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig)

        ' Textual comparison: an empty amount equals an empty total, and '0' does not equal ''
        ' because the sum helper returns '' rather than '0' when it finds no numeric rows.
        If sTotaalEnkelvoudig <> sTotaalMeervoudig Then
            sTekstCheckGelijkheid = "(" & IIf(sTotaalEnkelvoudig = "", "leeg", sTotaalEnkelvoudig) & "<>" & IIf(sTotaalMeervoudig = "", "leeg", sTotaalMeervoudig) & ")"
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns False as soon as any row whose ID equals sID has an empty value in one of the named
    ''' columns (up to four; unused optional names are skipped). It returns True otherwise,
    ''' including when no row has that ID. Each cell is trimmed and the trimmed text written back
    ''' before the test, so blank-only cells count as empty and the table's data is changed by the
    ''' check.
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(ByVal dt As DataTable, _
                                                       ByVal sID As String, _
                                                       ByVal sKolom1 As String, _
                                                       Optional ByVal sKolom2 As String = "", _
                                                       Optional ByVal sKolom3 As String = "", _
                                                       Optional ByVal sKolom4 As String = "") As Boolean

        ' DataTable.Select filters on the ID column with sID as a quoted string literal; the
        ' columns named by the other arguments must exist in the table, or the Item lookups throw.
        Dim drDereferentiedelingen As DataRow() = dt.Select("ID=" & "'" & sID & "'")

        For Each drMeervoudig As DataRow In drDereferentiedelingen

            'Trimmen zodat lege ruimten worden weggehaald
            drMeervoudig.Item(sKolom1) = drMeervoudig.Item(sKolom1).ToString.Trim

            ' Returning at the first empty cell means later rows, and later columns of this row,
            ' are not trimmed in this call.
            If drMeervoudig.Item(sKolom1).ToString = "" Then
                Return False
            End If

            If sKolom2 <> "" Then
                drMeervoudig.Item(sKolom2) = drMeervoudig.Item(sKolom2).ToString.Trim
                If drMeervoudig.Item(sKolom2).ToString = "" Then
                    Return False
                End If
            End If

            If sKolom3 <> "" Then

                drMeervoudig.Item(sKolom3) = drMeervoudig.Item(sKolom3).ToString.Trim

                If drMeervoudig.Item(sKolom3).ToString = "" Then
                    Return False
                End If
            End If

            If sKolom4 <> "" Then
                drMeervoudig.Item(sKolom4) = drMeervoudig.Item(sKolom4).ToString.Trim
                If drMeervoudig.Item(sKolom4).ToString = "" Then
                    Return False
                End If
            End If
        Next

        Return True

    End Function


    ''' <summary>
    ''' Returns True when at least one row with ID sID has a non-blank value in sKolom, and False
    ''' when none has or no row has that ID. Trimmed values are written back to the rows it visits,
    ''' and the loop stops at the first filled value, so rows after it are left untouched.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(ByVal dt As DataTable, _
                                                    ByVal sID As String, _
                                                    ByVal sKolom As String) As Boolean

        Dim drDereferentiedelingen As DataRow() = dt.Select("ID=" & "'" & sID & "'")

        For Each drMeervoudig As DataRow In drDereferentiedelingen
            drMeervoudig.Item(sKolom) = drMeervoudig.Item(sKolom).ToString.Trim
            If drMeervoudig.Item(sKolom).ToString <> "" Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Sums the numeric values of sKolom over the rows whose ID equals sID and returns the total as
    ''' Double.ToString text. Values are trimmed and written back, and blank cells or text that
    ''' IsNumeric rejects are skipped without notice. Example: '  250 ', 'abc', '' and '750' give
    ''' 250 + 750 = 1000 from two counted rows, returned as '1000'.
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(ByVal dt As DataTable, _
                                                        ByVal sID As String, _
                                                        ByVal sKolom As String) As String

        Dim sTotaal As String = ""
        Dim dTotaal As Double = 0
        ' Counts only the values actually added, so the function can tell "no numbers at all"
        ' apart from a real total of zero.
        Dim icount As Integer = 0
        Dim drDereferentiedelingen As DataRow() = dt.Select("ID=" & "'" & sID & "'")


        For Each drMeervoudig As DataRow In drDereferentiedelingen
            Dim sWaarde As String

            drMeervoudig.Item(sKolom) = drMeervoudig.Item(sKolom).ToString.Trim
            sWaarde = drMeervoudig.Item(sKolom).ToString

            If sWaarde <> "" AndAlso IsNumeric(sWaarde) Then
                ' IsNumeric and CDbl follow the current culture, so decimal and thousands
                ' separators are read according to the system settings.
                dTotaal = dTotaal + CDbl(sWaarde)
                icount = icount + 1
            End If
        Next

        ' With no numeric value the result is an empty string, not '0'; values that sum to zero,
        ' such as '100' and '-100', return '0'.
        If icount <> 0 Then
            sTotaal = dTotaal.ToString
        End If

        Return sTotaal
    End Function

End Class
End Namespace
