' Runs the consistency checks for one section of a financial statement held in in-memory
' DataTables. The Select Case on the section key picks the rule set, and each failed rule builds a
' Dutch message and passes it, together with the section key, to VulTekstCheckData. Values come
' from the first rows of the per-section tables: row 0 holds the current period and row 1 the
' prior period. Helper calls sum, subtract or inspect the multi-row specification tables. Shared
' window fields steer which rules run: bVorigePeriodeOpnemen adds prior-period checks,
' sActieveRechtsvorm separates BV/NV from every other legal form, sActieveJaarrekeningType gates
' the consolidation checks, and sTekstCheckGelijkheid carries the detail text appended to
' comparison messages. The tables must already hold the expected rows and columns when a section
' is checked.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Interop
Imports System.Windows.Threading

Imports BRANODEX
Imports BRANODEX.CompositeControls
Imports BRANODEX.Domain
Imports BRANODEX.Domain.XBRLData
Imports BRANODEX.Services

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Checks the section named by sOnderdeel and reports every failed rule through
    ''' VulTekstCheckData rather than stopping at the first one, so one call can produce many
    ''' messages. A key that matches none of the cases runs no checks at all. rData is assigned once
    ''' and never changed, so every path that completes returns True. Findings reach the caller only
    ''' through what VulTekstCheckData collects. A cell whose value cannot be converted (CBool,
    ''' DateTime) surfaces as an exception, not as a False result.
    ''' </summary>
    Private Function CheckDataConsistentie(ByVal sOnderdeel As String) As Boolean

        Dim rData As Boolean = True

        ' Prefix placed before each message in the per-period loops so the user can see which
        ' period a finding belongs to. The prior-period rules in the general section write their
        ' own "Vorige periode - " text instead.
        Dim sCheckTekstPeriode As String = ""
        Dim sCheckTekst As String = ""

        ' Number of passes for the balance and profit-and-loss loops. The value 1 covers only row
        ' 0, the current period. The value 2 also covers row 1, the prior period. These are the
        ' only two values ever assigned, so Byte is wide enough.
        Dim iAantalPeriodes As Byte = 1
        If bVorigePeriodeOpnemen Then
            iAantalPeriodes = 2
        End If

        ' The section keys sAlgemeen, sBalans, sWenv, sToelichtingBalans, sToelichtingWenv,
        ' sOverigeGegevens and sOverigeToelichtingen select the rule set. Only the first matching
        ' case runs, and an unknown key falls through with nothing reported.
        Select Case sOnderdeel
            Case sAlgemeen
                ' Inside this With block every .Item refers to row 0 of the general-data table,
                ' which holds the current-period general fields. Prior-period dates, adoption data
                ' and employee counts live on the credit row rKrediet instead. Both tables need at
                ' least one row, or Rows(0) throws.
                With virtualPMdtAlgemeen.Rows(0)
                    ' Companion row holding the PO box flag, the prior-period reporting dates, the
                    ' prior-period adoption status and date, and the prior-period employee counts
                    ' read further down in this case.
                    Dim rKrediet As DataRow = virtualPMdtKrediet.Rows(0)

                    'Controle aanwezigheid verplichte velden 
                    'Handelsnaam = verplicht
                    If .Item("BusinessNames").ToString = "" Then
                        ' ToString turns a DBNull cell into an empty string, so this single test
                        ' covers both a missing and a blank trade name. The same pattern is used
                        ' for every text field in this section.
                        sCheckTekst = "De handelsnaam van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Statutaire naam = verplicht
                    If .Item("venjbw2i_LegalEntityName").ToString = "" Then
                        ' The legal name is checked on its own, so a company missing both names
                        ' gets two separate messages.
                        sCheckTekst = "De statutaire naam van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Oprichtingsdatum = verplicht
                    If .Item("DateEstablishmentLegalEntity") Is DBNull.Value Then
                        ' Date columns are tested with Is DBNull.Value rather than against an
                        ' empty string. The founding date is converted to DateTime further down
                        ' only after a separate DBNull guard.
                        sCheckTekst = "De oprichtingsdatum ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Rechtsvorm = verplicht
                    If .Item("LegalEntityLegalForm").ToString = "" Then
                        ' Only emptiness is tested here. Any non-empty legal-form text passes,
                        ' whether or not it matches the values later compared against
                        ' sActieveRechtsvorm.
                        sCheckTekst = "De rechtsvorm ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'KvK-nummer = verplicht
                    If HaalKvknummer() = "" Then
                        ' The registration number comes from HaalKvknummer rather than from a
                        ' column of this row. Only an empty result is reported; the shape of a
                        ' filled number is not checked here.
                        sCheckTekst = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Balans voor of na resultaatbestemming = verplicht
                    If .Item("BalanceSheetBeforeAfterAppropriationResults").ToString = "" Then
                        ' The text of this field is also read by the balance case, which forbids a
                        ' result-for-the-year value when it equals "Na". An empty value therefore
                        ' fails here and also leaves that later rule inactive.
                        sCheckTekst = "De balans voor of na resultaatbestemming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Emailadres onderneming = verplicht
                    If .Item("EmailAddressFull").ToString = "" Then
                        ' The company e-mail address is only tested for presence; its format is
                        ' not examined.
                        sCheckTekst = "Het emailadres van de onderneming ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Statutair adres 
                    'Postcode & Plaats = verplicht
                    If (.Item("PostalCodeLegalEntityRegisteredOffice").ToString = "") Or (.Item("LegalEntityRegisteredOffice").ToString = "") Then
                        ' Or joins the two tests, so one message covers three situations: postal
                        ' code missing, place missing, or both. With the postal code filled and
                        ' the place empty, the message still appears only once.
                        sCheckTekst = "De postcode of plaats van het statutair adres ontbreekt. Dit zijn verplichte velden."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Vestigingsadres (alleen als er geen postbusadres is)
                    If Not CBool(rKrediet.Item("AlgemeenPostbusAdres")) Then
                        ' The house-number rule applies only when the PO box flag is False and a
                        ' street name is present. With a PO box address, or without a street, an
                        ' empty house number passes. CBool needs a flag cell that converts to
                        ' Boolean, so that column must hold a value.
                        If (.Item("StreetNameNL").ToString <> "") Then
                            'Huisnummer = verplicht
                            If (.Item("HouseNumberNL").ToString = "") Then
                                ' A filled house number with an empty street is not reported; the
                                ' dependency runs only from street to house number.
                                sCheckTekst = "Het huisnummer van het vestigingsadres ontbreekt. Dit is een verplicht individueel veld indien de straat is ingevuld."
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            End If
                        End If
                    End If

                    'Intermediair & Opsteller
                    'Naam intermediair = verplicht
                    If .Item("NameIntermediary").ToString = "" Then
                        ' The intermediary and compiler fields are each tested separately, so a
                        ' fully empty intermediary block produces five messages: name, place,
                        ' compiler, telephone and e-mail.
                        sCheckTekst = "De naam van de intermediair ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Vestigingsplaats intermediair = verplicht
                    If .Item("DomicileIntermediary").ToString = "" Then
                        ' Place of the intermediary; presence only, like its neighbours.
                        sCheckTekst = "De vestigingsplaats van de intermediair ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Naam opsteller = verplicht
                    If .Item("NameCompiler").ToString = "" Then
                        ' The compiler's name is required on its own; it is not compared with the
                        ' intermediary name.
                        sCheckTekst = "De naam van de opsteller ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Telefoonnummer intermediair = verplicht
                    If .Item("TelephoneNumberIntermediary").ToString = "" Then
                        sCheckTekst = "Het telefoonnummer van de intermediair ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Emailadres intermediair = verplicht
                    If .Item("EmailAddressIntermediary").ToString = "" Then
                        sCheckTekst = "Het emailadres van de intermediair ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Data voor de bank
                    'Naam van de bestemmende bank  = verplicht
                    Dim sDestinationBank As String = .Item("DestinationBank").ToString
                    ' Fails when either the message-type field sBerichtsoortSBRManager or the
                    ' row's destination bank is empty. The message names only the bank even when
                    ' the empty message type is the cause.
                    If sBerichtsoortSBRManager = "" Or sDestinationBank = "" Then
                        sCheckTekst = "De bestemmende bank ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Bankrekeningnummer
                    'Het IBAN nummer moet bestaan uit 18 karakters

                    Dim sBankRekeningNr As String = .Item("AccountNumberBank").ToString()
                    ' The length test sits in the Else branch, so an empty account number yields
                    ' only the missing-field message and never a second length message.
                    If sBankRekeningNr = "" Then
                        sCheckTekst = "Het IBAN bankrekeningnummer ontbreekt. Dit is een verplicht veld en dient uit 18 tekens (cijfers en letters) te bestaan."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    Else
                        ' Only the character count is tested. A 17- or 19-character value is
                        ' reported, while any 18-character value passes here whatever its content.
                        ' Spaces count too, so an otherwise correct value with a trailing space
                        ' becomes 19 characters and is reported.
                        If sBankRekeningNr.Length <> 18 Then
                            sCheckTekst = "Het IBAN bankrekeningnummer dient uit 18 tekens (cijfers en letters) te bestaan."
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If
                    End If

                    'Naam van de bank = verplicht
                    If .Item("BankName").ToString = "" Then
                        ' The bank name is checked independently of the account number, so both
                        ' messages can appear together.
                        sCheckTekst = "De naam van de bank ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Overwegende SBI code = verplicht
                    Dim strSBI As String = .Item("SbiBusinessCode").ToString
                    ' Or does not short-circuit, so PMfuncties.CheckSbiCode is called with the
                    ' reporting year iRapportageJaar even when the code is empty or the wrong
                    ' length. Example: "12345" passes the 4-to-6 length window and is then judged
                    ' by CheckSbiCode. "123" fails on length and gets the same combined message.
                    If strSBI = "" Or strSBI.Length < 4 Or strSBI.Length > 6 Or Not PMfuncties.CheckSbiCode(strSBI, iRapportageJaar) Then
                        sCheckTekst = "De overwegende SBI code is een verplicht veld, dient uit minimaal 4 en maximaal 6 tekens te bestaan en moet een geldige SBI code zijn."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Reden van aanlevering
                    If .Item("ReasonDelivery").ToString = "" Then
                        ' The reason for delivery is required as text; its value is not compared
                        ' with anything.
                        sCheckTekst = "De reden van aanlevering ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Begin- en einddatum van de rapportage = verplicht
                    If .Item("StartDateForFinancialPeriod") Is DBNull.Value Or .Item("EndDateForFinancialPeriod") Is DBNull.Value Or .Item("DocumentCreationDate") Is DBNull.Value Or (bVorigePeriodeOpnemen And (rKrediet.Item("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value Or rKrediet.Item("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value Or rKrediet.Item("DocumentCreationDateVorigePeriode") Is DBNull.Value)) Then
                        ' The outer condition splits the date work in two. If any required date is
                        ' DBNull, this branch reports each missing one and skips all ordering
                        ' checks. Only when every date is present does the Else branch convert the
                        ' dates to DateTime, which keeps those conversions away from DBNull. And
                        ' and Or do not short-circuit, so the prior-period columns of rKrediet are
                        ' read even when bVorigePeriodeOpnemen is False; they must exist in that
                        ' table.
                        If .Item("StartDateForFinancialPeriod") Is DBNull.Value Then
                            sCheckTekst = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        ' Each missing date gets its own message, so a row with no dates at all
                        ' produces three current-period messages.
                        If .Item("EndDateForFinancialPeriod") Is DBNull.Value Then
                            sCheckTekst = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        ' The creation date is required here because the Else branch later
                        ' converts it, without a guard of its own, when comparing it with the
                        ' adoption date.
                        If .Item("DocumentCreationDate") Is DBNull.Value Then
                            sCheckTekst = "De datum van opmaak van de jaarrekening ontbreekt. Dit is een verplicht veld."
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        ' Prior-period dates are required only when the prior period is part of
                        ' the report. Otherwise their absence is never reported, even though the
                        ' outer condition still reads them.
                        If bVorigePeriodeOpnemen Then
                            If rKrediet.Item("StartDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                                sCheckTekst = "De begindatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            End If

                            ' Prior-period end date, taken from rKrediet rather than from the
                            ' general-data row.
                            If rKrediet.Item("EndDateForFinancialPeriodVorigePeriode") Is DBNull.Value Then
                                sCheckTekst = "De einddatum van de vorige periode ontbreekt. Dit is een verplicht veld."
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            End If

                            ' Prior-period creation date; the Else branch later converts it,
                            ' unguarded, in the prior-period adoption rule.
                            If rKrediet.Item("DocumentCreationDateVorigePeriode") Is DBNull.Value Then
                                sCheckTekst = "De datum van opmaak van de jaarrekening van de vorige periode ontbreekt. Dit is een verplicht veld."
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            End If
                        End If
                    Else

                        'Begindatum van de rapportage mag niet voorbij de einddatum van de rapportage liggen
                        Dim dBegindatumRapportage As DateTime = .Item("StartDateForFinancialPeriod")
                        ' Both conversions rely on the outer condition having ruled out DBNull.
                        ' They use VB's implicit conversion from the cell object to DateTime.
                        Dim dEinddatumRapportage As DateTime = .Item("EndDateForFinancialPeriod")
                        ' A period that starts and ends on the same day passes; only a start
                        ' strictly after the end is reported. Example: start 01-07-2023 with end
                        ' 30-06-2023 gives the message with both dates in dd-MM-yyyy form.
                        If dBegindatumRapportage > dEinddatumRapportage Then
                            sCheckTekst = "De begindatum van de rapportage (" & Format(dBegindatumRapportage, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dEinddatumRapportage, "dd-MM-yyyy") & ") liggen."
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        'Oprichtingsdatum mag niet voorbij de begindatum van de rapportage liggen
                        If Not bVorigePeriodeOpnemen Then
                            'Oprichtingsdatum dient voor de begindatum van de huidige periode te liggen
                            If .Item("DateEstablishmentLegalEntity") IsNot DBNull.Value Then
                                ' Runs only when there is no prior period. With a prior period,
                                ' the founding date is compared with the prior-period start
                                ' further down instead, which is the earlier bound. The DBNull
                                ' guard is needed because the founding date is not part of the
                                ' outer all-dates-present condition.
                                Dim dOprichtingsdatum As DateTime = .Item("DateEstablishmentLegalEntity")
                                ' Founding on the first day of the period passes; a founding date
                                ' one day later is reported.
                                If dOprichtingsdatum > dBegindatumRapportage Then
                                    sCheckTekst = "De oprichtingsdatum (" & Format(dOprichtingsdatum, "dd-MM-yyyy") & ") mag niet voorbij de begindatum van de rapportage (" & Format(dBegindatumRapportage, "dd-MM-yyyy") & ") liggen."
                                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                                End If
                            End If
                        End If

                        'Als er aan Jaarrekening vastgesteld? ja is geantwoord, dan moet de datum van vaststelling van de jaarrekening na de einddatum van de rapportage liggen
                        If .Item("DocumentAdoptionStatus").ToString <> "" AndAlso CBool(.Item("DocumentAdoptionStatus").ToString) Then
                            ' AndAlso keeps an empty status text away from CBool, which cannot
                            ' convert an empty string. A filled status must still be text that
                            ' CBool can convert, or the call throws. A status converting to False
                            ' skips the adoption rules entirely.
                            If .Item("DocumentAdoptionDate") Is DBNull.Value Then
                                sCheckTekst = "De datum van vaststelling ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            Else
                                ' The adoption date must fall strictly after the period end. With
                                ' an end of 31-12-2023, an adoption date of 31-12-2023 is reported
                                ' and 01-01-2024 passes.
                                Dim dVaststellingsdatum As DateTime = .Item("DocumentAdoptionDate")
                                If dVaststellingsdatum <= dEinddatumRapportage Then
                                    sCheckTekst = "De datum van vaststelling (" & Format(dVaststellingsdatum, "dd-MM-yyyy") & ") dient na de einddatum van de rapportage (" & Format(dEinddatumRapportage, "dd-MM-yyy") & ") te liggen."
                                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                                End If

                                'en de datum van vaststelling vóór de datum van opmaak van de jaarrekening
                                Dim dDatumOpmaak As DateTime = .Item("DocumentCreationDate")
                                ' The creation date is read without a DBNull test because the
                                ' outer condition already guaranteed it. Equal creation and
                                ' adoption dates pass; only a creation date after the adoption
                                ' date is reported. Example: creation 15-05-2024 against adoption
                                ' 10-05-2024.
                                If dDatumOpmaak > dVaststellingsdatum Then
                                    sCheckTekst = "De datum van opmaak van de jaarrekening (" & Format(dDatumOpmaak, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling (" & Format(dVaststellingsdatum, "dd-MM-yyyy") & ") liggen."
                                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                                End If
                            End If
                        End If

                        ' The prior-period ordering rules run only inside this Else branch. They
                        ' are skipped whenever any current or prior date is missing, and at this
                        ' point every prior-period date is known to be non-DBNull.
                        If bVorigePeriodeOpnemen Then

                            'Vorige periode
                            'Zie vorige periode rapportageperiode controles
                            Dim dBegindatumVorigeRapportage As DateTime = rKrediet.Item("StartDateForFinancialPeriodVorigePeriode")
                            Dim dEinddatumVorigeRapportage As DateTime = rKrediet.Item("EndDateForFinancialPeriodVorigePeriode")

                            'Begindatum van de vorige periode mag niet voorbij de einddatum van de vorige periode liggen
                            If dBegindatumVorigeRapportage > dEinddatumVorigeRapportage Then
                                ' Same start-before-end rule as for the current period, with the
                                ' message marked as prior period.
                                sCheckTekst = "Vorige periode - De begindatum van de vorige periode (" & Format(dBegindatumVorigeRapportage, "dd-MM-yyyy") & ") mag niet voorbij de einddatum van de vorige periode (" & Format(dEinddatumVorigeRapportage, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            End If

                            'Einddatum van de vorige periode moet vóór de begindatum van de huidige periode liggen
                            If dEinddatumVorigeRapportage >= dBegindatumRapportage Then
                                ' The two periods may not overlap or touch: the prior end must be
                                ' strictly before the current start. Example: a prior period
                                ' ending 31-12-2022 with a current start of 01-01-2023 passes; a
                                ' prior end of 01-01-2023 is reported.
                                sCheckTekst = "Vorige periode - De einddatum van de vorige periode (" & Format(dEinddatumVorigeRapportage, "dd-MM-yyyy") & ") moet voor de begindatum van de huidige periode (" & Format(dBegindatumRapportage, "dd-MM-yyyy") & ") liggen."
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            End If

                            'Oprichtingsdatum dient voor de begindatum van de vorige periode te liggen 
                            If .Item("DateEstablishmentLegalEntity") IsNot DBNull.Value Then
                                Dim dOprichtingsdatum As DateTime = .Item("DateEstablishmentLegalEntity")
                                ' With a prior period this is the only founding-date comparison.
                                ' Because the rule above keeps the prior period before the current
                                ' one, passing here also means the founding date is not after the
                                ' current start.
                                If dOprichtingsdatum > dBegindatumVorigeRapportage Then
                                    sCheckTekst = "De oprichtingsdatum (" & Format(dOprichtingsdatum, "dd-MM-yyyy") & ") mag niet voorbij de begindatum van de vorige periode (" & Format(dBegindatumVorigeRapportage, "dd-MM-yyyy") & ") liggen."
                                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                                End If
                            End If

                            'Als er aan Jaarrekening vastgesteld? vorige periode = ja geantwoord, dan moet de datum van vaststelling van de jaarrekening na de einddatum van de rapportage liggen
                            If rKrediet.Item("DocumentAdoptionStatusVorigePeriode").ToString <> "" AndAlso CBool(rKrediet.Item("DocumentAdoptionStatusVorigePeriode").ToString) Then
                                ' Same adoption rule as for the current period, applied to the
                                ' prior-period status and dates on rKrediet. AndAlso again keeps
                                ' an empty status out of CBool.
                                If rKrediet.Item("DocumentAdoptionDateVorigePeriode") Is DBNull.Value Then
                                    sCheckTekst = "De datum van vaststelling van de vorige periode ontbreekt. Dit is een verplicht veld als de jaarrekening is vastgesteld."
                                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                                Else
                                    Dim dVaststellingsdatumVorigePeriode As DateTime = rKrediet.Item("DocumentAdoptionDateVorigePeriode")
                                    ' Strictly after the prior-period end; an adoption on the end
                                    ' date itself is reported.
                                    If dVaststellingsdatumVorigePeriode <= dEinddatumVorigeRapportage Then
                                        sCheckTekst = "De datum van vaststelling van de vorige periode (" & Format(dVaststellingsdatumVorigePeriode, "dd-MM-yyyy") & ") dient na de einddatum van de vorige periode (" & Format(dEinddatumVorigeRapportage, "dd-MM-yyy") & ") te liggen."
                                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                                    End If

                                    'Vorige periode - de datum van vaststelling vóór de datum van opmaak van de jaarrekening
                                    Dim dDatumOpmaakVorigePeriode As DateTime = rKrediet.Item("DocumentCreationDateVorigePeriode")
                                    ' DocumentCreationDateVorigePeriode needs no DBNull test here
                                    ' because the outer condition already required it whenever the
                                    ' prior period is included.
                                    If dDatumOpmaakVorigePeriode > dVaststellingsdatumVorigePeriode Then
                                        sCheckTekst = "De datum van opmaak van de jaarrekening van de vorige periode (" & Format(dDatumOpmaakVorigePeriode, "dd-MM-yyyy") & ") mag niet voorbij de datum van vaststelling van de vorige periode (" & Format(dVaststellingsdatumVorigePeriode, "dd-MM-yyyy") & ") liggen."
                                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                                    End If
                                End If
                            End If

                        End If

                    End If

                    'Vorige periode
                    If bVorigePeriodeOpnemen Then
                        'Verplichte velden
                        If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", "", "", "", "") Then
                            ' The first argument is the period flag that the balance loop also
                            ' passes. Here it stays False, and the prior period is reached through
                            ' the column with the VorigePeriode suffix instead.
                            sCheckTekst = "Per activiteit dient de omzet van de vorige periode gevuld te zijn (Algemene gegevens)"
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        'VP - Als toelichting op winst- en verliesrekening is gevuld, dan moet netto-omzet (winst- en verliesrekening, Opbrengsten) >= Omzet som toelichting activiteiten
                        Dim rWenv As DataRow = virtualPMdtWenv.Rows(1)
                        ' Row 1 of the profit-and-loss table holds the prior period, so this is
                        ' the prior-period net revenue, converted through HaalWaarde. The
                        ' specification total comes back as text, and an empty total is treated as
                        ' 0. With no activity rows the rule therefore reduces to net revenue >= 0.
                        Dim dblNettoOmzetVP As Double = HaalWaarde(rWenv.Item("NetRevenue").ToString)
                        Dim dblSomOmzetActiviteitenVP As Double
                        Dim strSomOmzetActiviteitenVP As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperationVorigePeriode", False)
                        If strSomOmzetActiviteitenVP = "" Then
                            strSomOmzetActiviteitenVP = "0"
                        End If
                        ' Example: net revenue 480000 and activity turnovers of 300000 and 200000,
                        ' summing to 500000. Since 480000 < 500000, the message ends with
                        ' (480000<500000). Activity turnover may be below net revenue, but never
                        ' above it.
                        dblSomOmzetActiviteitenVP = Convert.ToDouble(strSomOmzetActiviteitenVP)
                        If dblNettoOmzetVP < dblSomOmzetActiviteitenVP Then
                            ' sTekstCheckGelijkheid is a shared field. It is overwritten here so
                            ' the message shows the two compared numbers.
                            sTekstCheckGelijkheid = "(" & dblNettoOmzetVP.ToString & "<" & dblSomOmzetActiviteitenVP.ToString & ")"
                            sCheckTekst = "Vorige periode - Netto-omzet vorige periode in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten (Algemene gegevens) " & sTekstCheckGelijkheid
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If
                    End If

                    'Vorige periode
                    If bVorigePeriodeOpnemen Then
                        'VP - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland.
                        Dim dblAantalWerknemersVP As Double = 0
                        Dim dblAantalWerknemersWerkzaamNLvp As Double = 0
                        Dim dblAantalWerknemersWerkzaamBuitenLandVP As Double = 0

                        ' Each count is parsed as a Dutch number after every dot is replaced by a
                        ' comma, so 2.5 and 2,5 both read as two and a half. When TryParse fails,
                        ' including on an empty cell, the output is set to 0, so blank counts
                        ' enter the sum as zeros.
                        Dim manager As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")

                        Double.TryParse(Replace(rKrediet.Item("AverageNumberEmployeesVorigePeriode").ToString, ".", ","), NumberStyles.Any, manager, dblAantalWerknemersVP)
                        Double.TryParse(Replace(rKrediet.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, ".", ","), NumberStyles.Any, manager, dblAantalWerknemersWerkzaamNLvp)
                        Double.TryParse(Replace(rKrediet.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString, ".", ","), NumberStyles.Any, manager, dblAantalWerknemersWerkzaamBuitenLandVP)

                        ' Exact Double equality: with 10 in the Netherlands and 2.5 abroad, the
                        ' total must be 12.5. If all three fields are empty they all parse to 0
                        ' and the rule passes.
                        If dblAantalWerknemersWerkzaamNLvp + dblAantalWerknemersWerkzaamBuitenLandVP <> dblAantalWerknemersVP Then
                            sCheckTekst = "Vorige periode - Het gemiddeld aantal werknemers over de vorige periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        ' Applies only when sActieveRechtsvorm equals one of these two texts
                        ' exactly; any other spelling counts as another legal form. Row 1 of the
                        ' W&V notes table supplies the prior-period wages.
                        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                            'Vorige periode
                            Dim strLonenEnSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(1).Item("WagesAndSalariesEmployees").ToString
                            'Indien het veld ‘Lonen en salarissen werknemers’ (KGK) (winst- en verliesrekening, vorige periode, subgroep = Personeelskosten, Specificatie 2) is gevuld, dan moet het element ‘Gemiddeld aantal werknemers over de vorige periode’ (subgroep = Personeel, Gemiddeld aantal werknemers vorige periode) ook gevuld zijn
                            If rKrediet.Item("AverageNumberEmployeesVorigePeriode").ToString = "" And strLonenEnSalarissenWerknemers <> "" Then 'KGK indien beide niet gevuld zijn, nulcheck is toegevoegd
                                ' Only the combination of wages filled and headcount empty is
                                ' reported; both empty or both filled pass. A headcount of 0
                                ' counts as filled because the test is on the text.
                                sCheckTekst = "Vorige periode - Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de vorige periode' (Algemene gegevens) ook ingevuld zijn"
                                VulTekstCheckData(sCheckTekst, sOnderdeel)
                            End If
                        End If
                    End If

                    'Geconsolideerde belangen alléén als het geen enkelvoudig is
                    If sActieveJaarrekeningType <> "Enkelvoudig" Then
                        'Geconsolideerde belangen - volledig geconsolideerd
                        'Verplichte velden: Naam rechtspersoon, Plaats, KvK nummer, Aandeel geplaatst kapitaal (PM Module Toelichting Balans, geconsolideerde belangen, tabblad Volledig geconsolideerd)
                        If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationFullyIncludedSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") Then
                            ' These five rules run only when sActieveJaarrekeningType differs from
                            ' the exact text "Enkelvoudig". Each call names one specification of
                            ' the multi-row balance notes table with the same four required
                            ' columns. Any incomplete row gives one message for that whole
                            ' specification, not one per row.
                            sCheckTekst = "Geconsolideerde belangen - volledig geconsolideerd - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        'Geconsolideerde belangen - deel evenredig aan gehouden bedrag
                        'Verplichte velden: Naam rechtspersoon, Plaats, KvK nummer, Aandeel geplaatst kapitaal (PM Module Toelichting Balans, geconsolideerde belangen, tabblad Deel evenredig aan gehouden bedrag)
                        If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "ConsolidationPartiallyIncludedSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") Then
                            ' Proportionally consolidated interests; same four required columns as
                            ' the fully consolidated ones.
                            sCheckTekst = "Geconsolideerde belangen - deel evenredig aan gehouden bedrag - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        'Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid
                        'Verplichte velden: Naam rechtspersoon, Plaats, KvK nummer, Aandeel geplaatst kapitaal (PM Module Toelichting Balans, geconsolideerde belangen, tabblad Dochtermaatschappijen zonder rechtspersoonlijkheid)
                        If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") Then
                            ' Non-consolidated subsidiaries without legal personality; same four
                            ' columns.
                            sCheckTekst = "Niet-geconsolideerde belangen - dochtermaatschappijen zonder rechtspersoonlijkheid - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        'Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde
                        'Verplichte velden: Naam rechtspersoon, Plaats, KvK nummer, Aandeel geplaatst kapitaal (PM Module Toelichting Balans, geconsolideerde belangen, tabblad Opgenomen tegen nettovermogenswaarde)
                        If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestAtNetAssetValueSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") Then
                            ' Non-consolidated interests at net asset value; same four columns.
                            sCheckTekst = "Niet-geconsolideerde belangen - opgenomen tegen nettovermogenswaarde - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        'Niet-geconsolideerde belangen - meer dan 20% deelname
                        'Verplichte velden: Naam rechtspersoon, Plaats, KvK nummer, Aandeel geplaatst kapitaal (PM Module Toelichting Balans, geconsolideerde belangen, tabblad Meer dan 20% deelname)
                        If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingBalansMeervoudig, "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") Then
                            ' Non-consolidated interests in the remaining category; the category
                            ' is identified only by its specification name.
                            sCheckTekst = "Niet-geconsolideerde belangen - meer dan 20% deelname - Per belang dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If
                    End If

                End With
            Case sBalans
                ' The before/after appropriation setting is read once from the general-data row
                ' and used for both periods. The "Na" rule below depends on its exact text.
                Dim sCheckBalans As String = virtualPMdtAlgemeen.Rows(0).Item("BalanceSheetBeforeAfterAppropriationResults").ToString
                Dim bVorigePeriode As Boolean = False
                ' Row references are reassigned at the top of each pass. They start as Nothing but
                ' are always set before use, because the loop index can only be 1 or 2.
                Dim rBalance As DataRow = Nothing
                Dim rToelichtingBalans As DataRow = Nothing

                ' Pass 1 uses row 0 of the balance and balance-notes tables, with bVorigePeriode
                ' False. Pass 2, present only when iAantalPeriodes is 2, uses row 1 with
                ' bVorigePeriode True. The same flag goes to every helper call, so each rule below
                ' is evaluated once per period.
                For i As Integer = 1 To iAantalPeriodes
                    If i = 1 Then
                        sCheckTekstPeriode = "Huidige periode - "
                        bVorigePeriode = False
                        rBalance = virtualPMdtBalans.Rows(0)
                        rToelichtingBalans = virtualPMdtToelichtingBalans.Rows(0)
                    ElseIf i = 2 Then
                        ' Prior-period pass: both tables need a second row here, or Rows(1)
                        ' throws.
                        sCheckTekstPeriode = "Vorige periode - "
                        bVorigePeriode = True
                        rBalance = virtualPMdtBalans.Rows(1)
                        rToelichtingBalans = virtualPMdtToelichtingBalans.Rows(1)
                    End If

                    ' Every legal form other than the two exact texts takes this branch, including
                    ' an empty sActieveRechtsvorm.
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then 'Enkelvoudig = alleen voor natuurlijke personen (Typering bedragen moet ‘natuurlijke personen’ zijn)
                        'Bedrag eigen vermogen onderneming natuurlijke personen >= Optelling samenstellende delen Eigen vermogen onderneming natuurlijke personen
                        If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "EquityBusinessNaturalPersons", virtualPMdtToelichtingBalansMeervoudig, "EquityBusinessNaturalPersonSpecification", "EquityBusinessNaturalPerson", "") Then
                            ' The appended detail comes from sTekstCheckGelijkheid, which this
                            ' method does not assign before this message. It carries whatever the
                            ' shared field held after CheckOpGelijkheidSamenstellendeDelen
                            ' returned; the same applies to every sum-check message below.
                            sCheckTekst = sCheckTekstPeriode & "Het totaal van het bedrag eigen vermogen onderneming natuurlijke personen moet overeen komen met het totaal van de afzonderlijke bedragen per afzonderlijke natuurlijke persoon " & sTekstCheckGelijkheid
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                        'Vorige periode
                        'Eigen vermogen (huidige periode) = Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode) + Privé stortingen (huidige periode) - Privé opnamen (huidige periode)
                        If bVorigePeriodeOpnemen = True Then
                            ' The equity roll-forward is evaluated once, on the current-period
                            ' pass, and only when a prior period exists, because it needs the
                            ' equity of both periods.
                            If bVorigePeriode = False Then
                                'Huidige periode
                                Dim dblEigenVermogenHP As Double = HaalWaarde(rBalance.Item("Equity").ToString)
                                ' Private deposits and withdrawals come from the current-period
                                ' notes row, which is what rToelichtingBalans points to on this
                                ' pass.
                                Dim dblPrivéStortingenHP As Double = HaalWaarde(rToelichtingBalans.Item("PrivateDepositesNaturalPersons").ToString)
                                Dim dblPrivéOpnamenHP As Double = HaalWaarde(rToelichtingBalans.Item("PrivateIntakesNaturalPersons").ToString)

                                'Vorige periode
                                Dim rBalanceVP As DataRow = virtualPMdtBalans.Rows(1)
                                ' Row 1 of the balance table is read directly here, because on
                                ' this pass rBalance still points to row 0.
                                Dim dblEigenVermogenVP As Double = HaalWaarde(rBalanceVP.Item("Equity").ToString)

                                ' TotalResult is taken from row 0 of the profit-and-loss table, so
                                ' the result used is the current period's.
                                Dim rWvwErkVP As DataRow = virtualPMdtWenv.Rows(0)
                                Dim dblTotaalResultaatHP As Double = HaalWaarde(rWvwErkVP.Item("TotalResult").ToString)

                                ' Exact Double comparison. Example: prior equity 100000, current
                                ' result 20000, deposits 5000 and withdrawals 15000 require
                                ' current equity of 110000. A value of 109999 gives the message
                                ' with all five numbers in the detail text.
                                If dblEigenVermogenHP <> dblEigenVermogenVP + dblTotaalResultaatHP + dblPrivéStortingenHP - dblPrivéOpnamenHP Then
                                    sTekstCheckGelijkheid = "(" & dblEigenVermogenHP.ToString & " <> " & dblEigenVermogenVP.ToString & " + " & dblTotaalResultaatHP.ToString & " + " & dblPrivéStortingenHP.ToString & " - " & dblPrivéOpnamenHP.ToString & ")"
                                    sCheckTekst = "Eigen vermogen (huidige periode) moet gelijk zijn aan Eigen vermogen (vorige periode) + Totaal resultaat (huidige periode)  + Privé stortingen (huidige periode) - Privé opnamen (huidige periode) " & sTekstCheckGelijkheid
                                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                                End If
                            End If
                        End If
                    End If

                    'Toelichting balans
                    'Verplichte velden: Naam rechtspersoon, Plaats, KvK nummer, Aandeel geplaatst kapitaal (PM Module Toelichting Balans, geconsolideerde belangen, tabblad Deelnemingen) (KGK) 
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansMeervoudig, "ParticipatingInterestsSpecification", "LegalEntityName", "LegalEntityLocation", "ChamberOfCommerceRegistrationNumber", "LegalEntityInterestInShareCapital", "") Then
                        ' Runs for every legal form and on each period pass. Per the message, each
                        ' participating interest needs name, place, registration number and share
                        ' in issued capital.
                        sCheckTekst = sCheckTekstPeriode & "Financiële vaste tallano - Per deelneming dient minimaal de naam, de plaats, het KvK-nummer en het aandeel in het geplaatste kapitaal gevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Voorziening dubieuze debiteuren - Zie Regel 79 derde stap B2B
                    'De waarde van Voorziening dubieuze debiteuren is een negatief bedrag. Het plusteken bij ” + Voorziening dubieuze debiteuren” wordt automatisch ingevuld. Het bedrag voorziening dubieuze debiteuren wordt dus als negatief bedrag verwacht bij een dieper geneste categorie. Positieve bedragen zijn hier dus fout.
                    Dim dblVoorzieningDubieuzeDebiteurHP As Double = HaalWaarde(rToelichtingBalans.Item("TradeReceivablesProvisionBadDebts").ToString)
                    ' Zero and negative amounts pass; only a positive provision is reported, so
                    ' 2500 is rejected and -2500 accepted. Despite the HP suffix, the row is the
                    ' current pass's notes row, so the prior period is checked on the second pass.
                    If dblVoorzieningDubieuzeDebiteurHP > 0 Then
                        sCheckTekst = sCheckTekstPeriode & "Voorziening dubieuze debiteuren moet altijd een negatief bedrag zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Balans - Resultaatbestemming
                    'Als het veld Balans resultaatbestemming (Algemene gegevens) op Na staat dan mag het veld 'Resultaat boekjaar' (Balans, Passiva, Eigen vermogen, Resultaat boekjaar) niet gevuld zijn
                    If sCheckBalans = "Na" Then
                        ' Compared against the exact text "Na". Any other value, including empty,
                        ' leaves the result-for-the-year field unrestricted. A value of 0 still
                        ' counts as filled, because the test is on the text.
                        If rBalance.Item("ResultForTheYear").ToString <> "" Then
                            sCheckTekst = sCheckTekstPeriode & "Resultaat boekjaar mag niet gevuld zijn, omdat Balans resultaatbestemming op 'Na' staat"
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If
                    End If

                    'Balans totaal Tallano = Balans totaal Passiva
                    'Verplichte velden (KGK)
                    Dim strTotaalTallano As String = rBalance.Item("Assets").ToString
                    ' The totals are compared as raw cell text, not as numbers, so both cells must
                    ' hold the same text form of the amount.
                    Dim strTotaalPassiva As String = rBalance.Item("EquityAndLiabilities").ToString

                    If strTotaalTallano <> strTotaalPassiva Then
                        ' IIf shows an empty side as "leeg" in the detail text. When both totals
                        ' are empty their texts are equal and this message is skipped; the
                        ' mandatory check that follows reports that case.
                        sTekstCheckGelijkheid = "(" & IIf(strTotaalTallano = "", "leeg", strTotaalTallano) & "<>" & IIf(strTotaalPassiva = "", "leeg", strTotaalPassiva) & ")"
                        sCheckTekst = sCheckTekstPeriode & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Verplichte velden: Totaal tallano en Totaal passiva (KGK)
                    If (strTotaalTallano = "" Or strTotaalPassiva = "") Then
                        ' With one total empty and the other filled, both this message and the
                        ' mismatch message above are reported.
                        sCheckTekst = sCheckTekstPeriode & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Balans vorderingen op handelsdebiteuren (exclusief de voorzieningen dubieuze debiteuren) = Totaal specificatie 2 vorderingen
                    Dim strOpTellingTotaalSpecificatie2 As String = AlgemeneAfTrekking(rBalance.Item("TradeReceivables").ToString, rToelichtingBalans.Item("TradeReceivablesProvisionBadDebts").ToString, "", "", "")
                    ' Both sides are built as text, by AlgemeneAfTrekking on the balance
                    ' receivables and the bad-debt provision, and by AlgemeneOpTelling on the four
                    ' ageing buckets with its unused slots filled by empty strings. The texts are
                    ' then compared directly, so an empty result on both sides counts as equal.
                    Dim strOpTellingTotaalSpecificatie As String = AlgemeneOpTelling(rToelichtingBalans.Item("TradeReceivablesThirtyDays").ToString, rToelichtingBalans.Item("TradeReceivablesSixtyDays").ToString, rToelichtingBalans.Item("TradeReceivablesNinetyDays").ToString, rToelichtingBalans.Item("TradeReceivablesAboveNinetyDays").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "")

                    If strOpTellingTotaalSpecificatie <> strOpTellingTotaalSpecificatie2 Then
                        sTekstCheckGelijkheid = "(" & IIf(strOpTellingTotaalSpecificatie = "", "leeg", strOpTellingTotaalSpecificatie) & "<>" & IIf(strOpTellingTotaalSpecificatie2 = "", "leeg", strOpTellingTotaalSpecificatie2) & ")"
                        sCheckTekst = sCheckTekstPeriode & "Totaal van specificatie 2 van de handelsvorderingen moet gelijk zijn aan de vorderingen op handelsdebiteuren in de balans (exclusief de voorziening dubieuze debiteuren) " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting balans - Registergoederen
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") Then
                        ' LandAndBuildings is checked with only two required columns and no
                        ' filter, so every land-and-buildings row needs a registry number and a
                        ' book value. The aircraft and ship calls below use the same two columns
                        ' on their own specifications.
                        sCheckTekst = sCheckTekstPeriode & "Van onroerend goed dient het registernummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") Then
                        ' Aircraft rows: registry number and book value, without extra filter.
                        sCheckTekst = sCheckTekstPeriode & "Indien het registernummer vliegtuigen is ingevuld, dient de boekwaarde vliegtuigen ook ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "RegistryNumberRegisterBoundGood", "BalanceSheetValueRegisterBoundGood", "", "", "") Then
                        ' Ship rows: same pair of columns as aircraft and land.
                        sCheckTekst = sCheckTekstPeriode & "Indien het registernummer schepen is ingevuld, dient de boekwaarde schepen ook ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood", "DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", "", "", " AND BuildingIndicator=1") Then
                        ' Same specification as the registry rule, but with the WOZ value and its
                        ' adoption date as required columns and the extra condition
                        ' BuildingIndicator=1, so rows not flagged as a building fall outside this
                        ' rule.
                        sCheckTekst = sCheckTekstPeriode & "Van onroerend goed (alléén gebouwen) dient de WOZ-waarde en datum vaststelling WOZ-waarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If


                    'Balans Aandeel BGOT = Som Toelichting Banklening Registergoederen
                    'KGK - Er is een check tussen de som van de bedragen boekwaarden per bedrijfsgebouw (een regel is een bedrijfsgebouw) uit de toelichting en het bedrag van deze RP in de balans. Toelichting Bancaire zekerheidstelling ROZ (nummer 1): Categorie 2.2.2.3 Bedrijfsgebouwen en terrein. Check op de som van de boekwaarden in de toelichting en de totaalwaarden in de balans. Bedrijfsgebouwen en terreinen = som boekwaarden samenstellende delen (specifieke toelichting bedrijfsgebouwen en terreinen)
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "LandAndBuildings", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "LandAndBuildingsSpecification", "BalanceSheetValueRegisterBoundGood", "") Then
                        ' Compares the LandAndBuildings balance column with the book values in the
                        ' land-and-buildings specification rows of the same period.
                        sCheckTekst = sCheckTekstPeriode & "Bedrijfsgebouwen en terreinen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Banklening Registergoederen
                    'KGK - "Balans aandeel BGOT = Som Toelichting Banklening Registergoederen"
                    'Er is een check tussen de som van de bedragen boekwaarden per vliegtuig (een regel is een vliegtuig) uit de toelichting en het bedrag van deze RP in de balans. Toelichting Bancaire zekerheidstelling ROZ (nummer 1) Categorie 2.2.2.4 Vliegtuigen. Check op de som van de boekwaarden in de toelichting en de totaalwaarden in de balans. Som boekwaarden samenstellende delen (specifieke toelichting vliegtuigen) = Boekwaarde vliegtuigen
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "AircraftsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "AircraftsSpecification", "BalanceSheetValueRegisterBoundGood", "") Then
                        ' Aircraft: the balance column AircraftsBalanceSheetValue against the
                        ' specification's book-value column.
                        sCheckTekst = sCheckTekstPeriode & "Boekwaarde vliegtuigen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Banklening Registergoederen
                    'Er is een check tussen de som van de bedragen boekwaarden per schip (een regel is een schip) uit de toelichting en het bedrag van deze RP in de balans.
                    'Toelichting Bancaire zekerheidstelling ROZ (nummer 1) Categorie 2.2.2.5 Schepen. Check op de som van de boekwaarden in de toelichting en de totaalwaarden in de balans. Som boekwaarden samenstellende delen (specifieke toelichting schepen) = Boekwaarde schepen (BS-BLN)
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ShipsBalanceSheetValue", virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "ShipsSpecification", "BalanceSheetValueRegisterBoundGood", "") Then
                        ' Ships: the balance column ShipsBalanceSheetValue against the same
                        ' book-value column in the ship specification.
                        sCheckTekst = sCheckTekstPeriode & "Boekwaarde schepen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Banklening Vorderingen
                    'Verplichte velden: Identificatienummer vordering, Boekwaarde vordering (PM Toelichting Balans, Toelichting Banklening Vorderingen)
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") Then
                        ' The four receivables specifications share the same two required columns,
                        ' identification number and book value. Each gets its own call, so the
                        ' message names the incomplete category.
                        sCheckTekst = sCheckTekstPeriode & "Van alle vorderingen op participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") Then
                        ' Receivables from group companies; same two columns.
                        sCheckTekst = sCheckTekstPeriode & "Van alle vorderingen op groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") Then
                        sCheckTekst = sCheckTekstPeriode & "Van alle vorderingen op overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "IdentificationNumberReceivables", "BalanceSheetValueReceivables", "", "", "") Then
                        sCheckTekst = sCheckTekstPeriode & "Van alle overige vorderingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Banklening Vorderingen
                    'Verplichte velden: Rentevoet, Ja/nee op rente (PM Toelichting Balans, Toelichting Banklening Vorderingen)
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") Then
                        ' The filter InterestRateReceivablesIndicator=1 limits the rate
                        ' requirement to receivables marked as interest-bearing. Rows with the
                        ' indicator off may leave the rate empty.
                        sCheckTekst = sCheckTekstPeriode & "Van vorderingen op participanten en op maatschappijen waarin wordt deelgenomen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") Then
                        ' Same interest filter, for the group-companies specification.
                        sCheckTekst = sCheckTekstPeriode & "Van vorderingen op groepsmaatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van vorderingen op overige verbonden maatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "InterestRateYearlyReceivablesPercentage", "", "", "", " AND InterestRateReceivablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van overige vorderingen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Banklening Vorderingen
                    'Balans Vorderingen (kort- + langlopend) op participanten en op maatschappijen waarin wordt deelgenomen = Som Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen uit Toelichting Banklening Vorderingen
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesShareholdersParticipatingInterestsSpecification", "BalanceSheetValueReceivables", "ReceivablesShareholdersParticipatingInterestsCurrent") Then
                        ' The seventh argument names a second balance column. As the rule above
                        ' states, non-current plus current amounts on the balance must match the
                        ' specification book values. Example: non-current 40000 and current 10000
                        ' require specification rows totalling 50000.
                        sCheckTekst = sCheckTekstPeriode & "Vorderingen (kort- + langlopend) op participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Balans Vorderingen (kort- + langlopend) op groepsmaatschappijen = Som Vorderingen op groepsmaatschappijen (Toelichting Banklening Vorderingen)
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesFromGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesGroupCompaniesSpecification", "BalanceSheetValueReceivables", "ReceivablesGroupCompaniesCurrent") Then
                        ' Group-company receivables: ReceivablesFromGroupCompaniesNoncurrent plus
                        ' ReceivablesGroupCompaniesCurrent against the specification.
                        sCheckTekst = sCheckTekstPeriode & "Vorderingen (kort- + langlopend) op groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Balans Vorderingen (kort- + langlopend) op overige verbonden maatschappijen = Som Vorderingen op overige verbonden maatschappijen (Toelichting Banklening Vorderingen)
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "ReceivablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherRelatedPartiesSpecification", "BalanceSheetValueReceivables", "ReceivablesOtherRelatedPartiesCurrent") Then
                        ' Receivables from other related parties: non-current and current balance
                        ' columns against their specification.
                        sCheckTekst = sCheckTekstPeriode & "Vorderingen (kort- + langlopend) op overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Balans Vorderingen (kort- + langlopend) overig = Som Overige vorderingen kort- en langlopend (Toelichting Banklening Vorderingen)
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "FinancialFixedAssetsOther", virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "ReceivablesOtherSpecification", "BalanceSheetValueReceivables", "ReceivablesOtherCurrent") Then
                        ' For other receivables, the non-current side is taken from the
                        ' FinancialFixedAssetsOther balance column, paired with
                        ' ReceivablesOtherCurrent.
                        sCheckTekst = sCheckTekstPeriode & "Overige vorderingen (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Bancaire Verplichtingen
                    'Verplichte velden: Identificatienummer schuld, Boekwaarde schuld (PM Toelichting Balans, Toelichting Bancaire Verplichtingen)
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") Then
                        ' Five payables specifications, each requiring identification number and
                        ' book value. BankOverdraftsSpecification is the one whose message speaks
                        ' of credit institutions.
                        sCheckTekst = sCheckTekstPeriode & "Van alle achtergestelde schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") Then
                        ' Payables to shareholders and participating interests; same two columns.
                        sCheckTekst = sCheckTekstPeriode & "Van alle schulden aan participanten en op maatschappijen waarin wordt deelgenomen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") Then
                        sCheckTekst = sCheckTekstPeriode & "Van alle schulden aan groepsmaatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") Then
                        sCheckTekst = sCheckTekstPeriode & "Van alle schulden aan overige verbonden maatschappijen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") Then
                        sCheckTekst = sCheckTekstPeriode & "Van alle schulden aan kredietinstellingen dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "IdentificationNumberPayables", "BalanceSheetValuePayables", "", "", "") Then
                        sCheckTekst = sCheckTekstPeriode & "Van alle overige schulden dient het identificatienummer en de boekwaarde ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Bancaire Verplichtingen 
                    'Verplichte velden: Oorspronkelijke looptijd, Vaste looptijd (PM Toelichting Balans, Toelichting Bancaire Verplichtingen)
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") Then
                        ' FixedMaturityPayablesIndicator=1 restricts the original-maturity
                        ' requirement to debts marked as having a fixed term.
                        sCheckTekst = sCheckTekstPeriode & "Van achtergestelde schulden met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    ' Same fixed-term filter for payables to shareholders and participating
                    ' interests.
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan participanten en op maatschappijen waarin wordt deelgenomen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan groepsmaatschappijen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan overige verbonden maatschappijen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan kredietinstellingen met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "OriginalMaturityInMonthsBorrowingArrangements", "", "", "", " AND FixedMaturityPayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van overige schulden met vaste looptijd, dient de oorspronkelijke looptijd ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Bancaire Verplichtingen 
                    'Verplichte velden: Rentevoet, Ja/nee op rente (PM Toelichting Balans, Toelichting Bancaire Verplichtingen)
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") Then
                        ' Payables version of the receivables rate rule, filtered on
                        ' InterestRatePayablesIndicator=1.
                        sCheckTekst = sCheckTekstPeriode & "Van achtergestelde schulden met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan participanten en op maatschappijen waarin wordt deelgenomen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan groepsmaatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan overige verbonden maatschappijen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van schulden aan kredietinstellingen met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(bVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "InterestRateYearlyPayablesPercentage", "", "", "", " AND InterestRatePayablesIndicator=1") Then
                        sCheckTekst = sCheckTekstPeriode & "Van overige schulden met rente, dient de rentevoet ingevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Toelichting Bancaire Verplichtingen
                    'Som Toelichting Bancaire Verplichtingen = Balans Achtergestelde schulden
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "SubordinatedLoansNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "SubordinatedLoansSpecification", "BalanceSheetValuePayables", "SubordinatedLoansCurrent") Then
                        ' Same two-column sum rule as for receivables: non-current plus current
                        ' subordinated loans on the balance against the book values in the
                        ' specification.
                        sCheckTekst = sCheckTekstPeriode & "Achtergestelde schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Som Toelichting Bancaire Verplichtingen = Balans Schulden (kort- + langlopend) aan participanten en op maatschappijen waarin wordt deelgenomen
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesShareholdersParticipatingInterestsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesShareholdersParticipatingInterestsSpecification", "BalanceSheetValuePayables", "PayablesShareholdersParticipatingInterestsCurrent") Then
                        ' Payables to shareholders and participating interests: both balance
                        ' columns against the specification total.
                        sCheckTekst = sCheckTekstPeriode & "Schulden (kort- + langlopend) aan participanten en op maatschappijen waarin wordt deelgenomen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Som Toelichting Bancaire Verplichtingen = Balans Schulden (kort- + langlopend) aan groepsmaatschappijen
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesGroupCompaniesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesGroupCompaniesSpecification", "BalanceSheetValuePayables", "PayablesGroupCompaniesCurrent") Then
                        sCheckTekst = sCheckTekstPeriode & "Schulden (kort- + langlopend) aan groepsmaatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Som Toelichting Bancaire Verplichtingen = Balans Schulden (kort- + langlopend) aan overige verbonden maatschappijen
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesOtherRelatedPartiesNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherPartiesSpecification", "BalanceSheetValuePayables", "PayablesOtherRelatedPartiesCurrent") Then
                        sCheckTekst = sCheckTekstPeriode & "Schulden (kort- + langlopend) aan overige verbonden maatschappijen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Som Toelichting Bancaire Verplichtingen = Balans Schulden (kort- + langlopend) aan kredietinstellingen
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesCreditInstitutionsNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "BankOverdraftsSpecification", "BalanceSheetValuePayables", "PayablesCreditInstitutionsCurrent") Then
                        ' The credit-institution balance columns are matched against
                        ' BankOverdraftsSpecification, so that specification has to contain every
                        ' bank debt for the totals to agree.
                        sCheckTekst = sCheckTekstPeriode & "Schulden (kort- + langlopend) aan kredietinstellingen moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Som Toelichting Bancaire Verplichtingen = Balans Overige schulden (kort- + langlopend)
                    If Not CheckOpGelijkheidSamenstellendeDelen(bVorigePeriode, virtualPMdtBalans, "PayablesOtherNoncurrent", virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "PayablesOtherSpecification", "BalanceSheetValuePayables", "PayablesOtherCurrent") Then
                        ' Last sum rule of the pass: other payables, non-current plus current,
                        ' against PayablesOtherSpecification.
                        sCheckTekst = sCheckTekstPeriode & "Overige schulden (kort- + langlopend) moet gelijk zijn aan het totaal van de samenstellende boekwaarden in specificatie " & sTekstCheckGelijkheid
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                Next

            ' Only the two exact BV/NV texts get the personnel-cost rule. For any other legal form
            ' this case reports nothing.
            Case sWenv
                'Personeelskosten
                'Lonen en salarissen directie en commissarissen = Een van de specificaties 2 van de personeelskosten / Optelling specificaties 2 van de personeelskosten
                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    Dim rwenv As DataRow = Nothing
                    Dim rWvwErk As DataRow = Nothing

                    ' Same two-pass scheme as the balance case: row 0 of the profit-and-loss and
                    ' W&V notes tables for the current period, and row 1 for the prior period when
                    ' it is included.
                    For i As Integer = 1 To iAantalPeriodes
                        If i = 1 Then
                            sCheckTekstPeriode = "Huidige periode - "
                            rwenv = virtualPMdtWenv.Rows(0)
                            rWvwErk = virtualPMdtToelichtingWenv.Rows(0)
                        ElseIf i = 2 Then
                            sCheckTekstPeriode = "Vorige periode - "
                            rwenv = virtualPMdtWenv.Rows(1)
                            rWvwErk = virtualPMdtToelichtingWenv.Rows(1)
                        End If

                        'Totaal specificatie 2 van de personeelskosten = Personeelskosten (winst- en verliesrekening)
                        'Verplichte velden (KGK)
                        Dim strPersoneelsKostenWerkrelatie As String = rwenv.Item("WagesSalariesSocialSecurityCharges").ToString
                        ' Sums directors' and employees' salaries through AlgemeneOpTelling, with
                        ' empty strings in the remaining slots, and compares the text result with
                        ' the personnel-cost cell text. If all three are empty, the texts match
                        ' and nothing is reported.
                        Dim strTotaalSpecificatie2 As String = AlgemeneOpTelling(rWvwErk.Item("SalariesAndBenefitsManagingSupervisoryDirectors").ToString, rWvwErk.Item("WagesAndSalariesEmployees").ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "") 'naam wijziging van KGK voor werknemers

                        If strTotaalSpecificatie2 <> strPersoneelsKostenWerkrelatie Then
                            ' The detail text is rebuilt here for this rule, with "leeg" for an
                            ' empty side.
                            sTekstCheckGelijkheid = "(" & IIf(strTotaalSpecificatie2 = "", "leeg", strTotaalSpecificatie2) & "<>" & IIf(strPersoneelsKostenWerkrelatie = "", "leeg", strPersoneelsKostenWerkrelatie) & ")"
                            sCheckTekst = sCheckTekstPeriode & "Totaal van specificatie 2 van de personeelskosten moet gelijk zijn aan de personeelskosten in de winst-en-verliesrekening " & sTekstCheckGelijkheid
                            VulTekstCheckData(sCheckTekst, sOnderdeel)
                        End If

                    Next
                End If

            Case sToelichtingBalans
                ' This section is checked for row 0 only, so neither rule is applied to the prior
                ' period.
                Dim rToelichtingBalans As DataRow = virtualPMdtToelichtingBalans.Rows(0)

                'Voorziening incourante voorraden - Zie Regel 74 derde stap B2B
                'De waarde van Voorziening incourante voorraden is een negatief bedrag. Het plusteken bij ” + Voorziening incourante voorraden” wordt automatisch ingevuld. Het bedrag voorziening incourante voorraden wordt dus als negatief bedrag verwacht bij een dieper geneste categorie. Positieve bedragen zijn hier dus fout.
                Dim dblVoorzieningIncourantVoorrad As Double = HaalWaarde(rToelichtingBalans.Item("ProvisionUnmarketableInventories").ToString)
                ' Same sign rule as for the bad-debt provision: a positive value is rejected,
                ' while zero or a negative value passes.
                If dblVoorzieningIncourantVoorrad > 0 Then
                    sCheckTekst = "Voorziening incourante voorraden moet altijd een negatief bedrag zijn"
                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                End If

                'Toelichting Balans Operationele Leasecontracten
                Dim dblBedragOperationeleLeasecontracten As Double = HaalWaarde(rToelichtingBalans.Item("ContractsOperatingLease").ToString)
                ' Sums the yearly-obligation column of the operating-lease specification rows as
                ' text. An empty total becomes 0 before conversion.
                Dim strTotaalOperationeleLeasecontractenSpecifiek As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingBalansMeervoudig, "ContractsOperatingLeaseSpecification", "ObligatoryLeaseContractYearly", False)
                If strTotaalOperationeleLeasecontractenSpecifiek = "" Then
                    strTotaalOperationeleLeasecontractenSpecifiek = "0"
                End If
                Dim dblTotaalOperationeleLeasecontractenSpecifiek As Double = Convert.ToDouble(strTotaalOperationeleLeasecontractenSpecifiek)
                ' Only a note amount below the specification total is reported. Example: an amount
                ' of 12000 against yearly obligations of 8000 and 6000 (14000) gives
                ' (12000<14000); an amount of 14000 or more passes.
                If dblBedragOperationeleLeasecontracten < dblTotaalOperationeleLeasecontractenSpecifiek Then
                    sTekstCheckGelijkheid = "(" & dblBedragOperationeleLeasecontracten.ToString & "<" & dblTotaalOperationeleLeasecontractenSpecifiek.ToString & ")"
                    sCheckTekst = "Bedrag van operationele leasecontracten in de toelichting op de balans moet groter of gelijk zijn aan de optelling van de jaarverplichtingen in de specificatie van de operationele leasecontracten " & sTekstCheckGelijkheid
                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                End If



            Case sToelichtingWenv
                'Verplichte velden:
                'Activiteiten (PM Module Toelichting W&V)
                If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "") Then
                    ' Requires at least one activity with a name. The next call requires name and
                    ' turnover on the activity rows, so a table whose only activity has a name but
                    ' no turnover passes this rule and fails the next.
                    sCheckTekst = "In de toelichting op de winst-en-verliesrekening dient minimaal 1 activiteit gevuld te zijn"
                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                End If

                If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "NameOperation", "TurnoverOperation", "", "", "") Then
                    ' Per-row rule for the current-period turnover column; the prior-period column
                    ' is checked in the general section.
                    sCheckTekst = "Per activiteit dient de naam en de omzet van de activiteit gevuld te zijn"
                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                End If

                'Netto-omzet (winst-en verlies, Opbrengsten) >= Omzet som toelichting activiteiten
                Dim rWenv As DataRow = virtualPMdtWenv.Rows(0)
                ' Current-period counterpart of the prior-period revenue rule in the general
                ' section: the row 0 net revenue against the summed TurnoverOperation column, with
                ' an empty sum treated as 0.
                Dim dblNettoOmzetHP As Double = HaalWaarde(rWenv.Item("NetRevenue").ToString)
                Dim dblSomOmzetActiviteiten As Double
                Dim strSomOmzetActiviteiten As String = HaalSpecifiekTotaalBedragUitDataTable(virtualPMdtToelichtingWenvMeervoudig, "OperationSpecification", "TurnoverOperation", False)
                If strSomOmzetActiviteiten = "" Then
                    strSomOmzetActiviteiten = "0"
                End If
                dblSomOmzetActiviteiten = Convert.ToDouble(strSomOmzetActiviteiten)
                ' Same inequality as the prior-period rule: activity turnover may not exceed net
                ' revenue; equal values pass.
                If dblNettoOmzetHP < dblSomOmzetActiviteiten Then
                    sTekstCheckGelijkheid = "(" & dblNettoOmzetHP.ToString & "<" & dblSomOmzetActiviteiten.ToString & ")"
                    sCheckTekst = "Netto-omzet in de winst-en-verliesrekening moet groter of gelijk zijn aan de optelling van de omzet in de specificatie van de activiteiten zoals opgenomen in de toelichting op de winst-en-verliesrekening " & sTekstCheckGelijkheid
                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                End If

            Case sOverigeGegevens
                ' Both tables are read at row 0 only; the rule compares a field from each.
                Dim rOverigeGegevens As DataRow = virtualPMdtOverigeGegevens.Rows(0)
                Dim rAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)

                'Toelichting intermediair leeg en (of) naam van de intermediair ingevuld, of andersom
                If (rOverigeGegevens.Item("IntermediaryReport").ToString = "" And rAlgemeen.Item("NameIntermediary").ToString <> "") Or (rOverigeGegevens.Item("IntermediaryReport").ToString <> "" And rAlgemeen.Item("NameIntermediary").ToString = "") Then
                    ' Reported when exactly one of the two is filled: an empty intermediary report
                    ' with an intermediary name present, or the reverse. Both empty or both filled
                    ' pass. This rule does not itself require an intermediary; the general section
                    ' does.
                    sCheckTekst = "Toelichting intermediair is verplicht als de intermediair gegevens zijn ingevuld (en andersom)."
                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                End If

            Case sOverigeToelichtingen
                ' Row 0 only. The prior-period employee counts are checked in the general section,
                ' from rKrediet.
                Dim rOverigeToelichtingen As DataRow = virtualPMdtOverigeToelichtingen.Rows(0)

                'Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland.
                Dim dblAantalWerknemers As Double = 0
                Dim dblAantalWerknemersWerkzaamNL As Double = 0
                Dim dblAantalWerknemersWerkzaamBuitenLand As Double = 0

                ' Same parsing as for the prior period: dots become commas for nl-NL, failed or
                ' empty parses leave 0, and the Netherlands and abroad counts must add up exactly
                ' to the total.
                Dim manager As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")

                Double.TryParse(Replace(rOverigeToelichtingen.Item("AverageNumberEmployees").ToString, ".", ","), NumberStyles.Any, manager, dblAantalWerknemers)
                Double.TryParse(Replace(rOverigeToelichtingen.Item("AverageNumberEmployeesNetherlands").ToString, ".", ","), NumberStyles.Any, manager, dblAantalWerknemersWerkzaamNL)
                Double.TryParse(Replace(rOverigeToelichtingen.Item("AverageNumberEmployeesAbroad").ToString, ".", ","), NumberStyles.Any, manager, dblAantalWerknemersWerkzaamBuitenLand)

                ' Example: a total of 12 with 8 in the Netherlands and 3 abroad gives 11 <> 12 and
                ' is reported.
                If dblAantalWerknemersWerkzaamNL + dblAantalWerknemersWerkzaamBuitenLand <> dblAantalWerknemers Then
                    sCheckTekst = "Het gemiddeld aantal werknemers over de periode moet gelijk zijn aan de optelling van de werknemers werkzaam binnen Nederland en in het buitenland."
                    VulTekstCheckData(sCheckTekst, sOnderdeel)
                End If

                If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                    'Indien het veld ‘Lonen en salarissen werknemers’ (KGK) (winst- en verliesrekening, huidige periode, subgroep = Personeelskosten, Specificatie 2) is gevuld, dan moet het element ‘Gemiddeld aantal werknemers over de periode’ (subgroep = Personeel, Gemiddeld aantal werknemers huidige periode) ook gevuld zijn
                    Dim strLonenEnSalarissenWerknemers As String = virtualPMdtToelichtingWenv.Rows(0).Item("WagesAndSalariesEmployees").ToString
                    ' Row 0 of the W&V notes holds the current-period wages. The rule fires only
                    ' when the wages text is filled and the headcount text is empty.
                    If rOverigeToelichtingen.Item("AverageNumberEmployees").ToString = "" And strLonenEnSalarissenWerknemers <> "" Then 'KGK indien beide niet gevuld zijn, nulcheck is toegevoegd
                        sCheckTekst = "Indien het element 'Lonen en salarissen werknemers’ (Winst-en-verliesrekening, Personeelskosten, Specificatie 2) is ingevuld, moet het element 'Gemiddeld aantal werknemers over de periode' (Overige toelichtingen) ook ingevuld zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Er moet minimaal 1 bestuurder (huidig) namens de onderneming zijn ingevuld (Overige toelichtingen Directeuren BV en NV)
                    If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", " AND DirectorType='Bestuurder (huidig)'") Then
                        ' The filter keeps only directors whose DirectorType is exactly
                        ' 'Bestuurder (huidig)', so other director types do not satisfy this
                        ' minimum.
                        sCheckTekst = "Er dient minimaal 1 bestuurder (huidig) namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Per bestuurder of commissaris moeten de voor- en achternaam en geboortedatum ingevuld zijn (alleen bij natuurlijke personen)
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FirstName", "FamilyName", "DateOfBirth", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce=''") Then
                        ' Rows with an empty
                        ' ManagingSupervisoryDirectorsRegistrationChamberOfCommerce are treated as
                        ' natural persons and need first name, family name and date of birth. The
                        ' next rule takes the rows where that field is filled.
                        sCheckTekst = "Per bestuurder of commissaris dient de voor- en achternaam en de geboortedatum gevuld te zijn (alleen bij natuurlijke personen)"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Per bestuurder of commissaris moet de naam (achternaam) ingevuld zijn (alleen bij rechtspersonen)
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", "FamilyName", "", "", "", " AND ManagingSupervisoryDirectorsRegistrationChamberOfCommerce<>''") Then
                        ' Directors with a registration number filled in need only the family-name
                        ' column, which the message calls the name.
                        sCheckTekst = "Per bestuurder of commissaris dient de naam (achternaam) gevuld te zijn (alleen bij rechtspersonen)"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If
                Else
                    'Er moet minimaal 1 vennoot namens de onderneming zijn ingevuld (Overige toelichtingen Vennoten)
                    If Not CheckOpMinimaalEenAanwezigeWaardeInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FamilyName", "") Then
                        ' For every other legal form, partners replace directors: at least one
                        ' partner must have a family name, with no filter on the partner rows.
                        sCheckTekst = "Er dient minimaal 1 vennoot namens de onderneming te zijn ingevuld"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If

                    'Per vennoot moeten de voor- en achternaam en geboortedatum ingevuld zijn
                    If Not CheckOpVerplichtAanwezigeWaardenInDataTable(False, virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "FirstName", "FamilyName", "DateOfBirth", "", "") Then
                        ' Every partner needs first name, family name and date of birth. There is
                        ' no registration-number split here, unlike the director rules.
                        sCheckTekst = "Per vennoot dient de voor- en achternaam en de geboortedatum gevuld te zijn"
                        VulTekstCheckData(sCheckTekst, sOnderdeel)
                    End If
                End If

        End Select

        Return rData

    End Function

End Class
End Namespace
