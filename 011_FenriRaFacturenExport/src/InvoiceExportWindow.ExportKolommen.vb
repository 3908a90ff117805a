' Fills the export columns of PMdtExport for the chosen financial package, then numbers and
' formats the grouped summary tables for some packages. One function walks every export row and
' notices a new invoice when Factuurnummer changes. For each invoice it works out the header
' description, due date and booking period once and reuses them for that invoice's later rows. It
' also writes package-specific date and amount strings into the *Export columns. With bFirstTime
' it also numbers lines, registers each invoice in virtualPMdtFacturen and fills empty ledger
' columns with defaults. It returns True only when rows were processed.
Imports System.Windows
Imports Microsoft.Reporting.WinForms
Imports Microsoft.Win32
Imports FenriRaFacturenExport.dbFacturen
Imports FenriRaFacturenExport.PMMT


Partial Public Class InvoiceExportWindow
    Inherits Window

    ''' <summary>
    ''' Used both for the first pass (bFirstTime True) and for later refreshes. Every call
    ''' recomputes booking year, period, descriptions and export strings, but only the first pass
    ''' assigns line numbers, adds invoices to virtualPMdtFacturen and fills empty ledger columns.
    ''' </summary>
    Private Function ActualiseerInstellingenPMdtExport(Optional ByVal bFirstTime As Boolean = False) As Boolean
        Dim oDataRows() As DataRow
        Dim oDR As DataRow
        ' dFactuurdatum and dVervaldatum are set only when a new invoice starts and are reused for
        ' the rest of that invoice's rows.
        Dim dFactuurdatum, dVervaldatum As DateTime
        Dim bResult As Boolean = False
        Dim sFactuurnummer As String = ""
        ' lRegelnummer starts at 1 and is reset to 1 on each new invoice during the first pass, so
        ' lines are numbered 1, 2, 3 within an invoice.
        Dim lRegelnummer As Long = 1
        Dim lBoekingcode As Long = 0
        Dim sFactuurdatum As String = ""
        Dim sVervaldatum As String = ""
        Dim sKopOmschrijving As String = ""
        Dim sSubOmschrijving As String = ""
        ' The export strings below keep their value between rows. iFinPakket is the same for every
        ' row, so a string that the active package's case never assigns stays empty for all rows.
        Dim sSubNetto As String = ""
        Dim sSubBTW As String = ""
        Dim sSubBruto As String = ""
        Dim sKopNetto As String = ""
        Dim sKopBTW As String = ""
        Dim sKopBruto As String = ""
        Dim sZoekcode As String = ""
        Dim sBedrijfsnaam As String = ""
        Dim sFactuurAdres As String = ""
        Dim sFactuurPostcodePlaatsLand As String = ""
        Dim sEmail1 As String = ""
        Dim sEmail2 As String = ""
        ' Periode is looked up only at the start of an invoice, and only in 13-period mode. The
        ' invoice's later rows reuse it.
        Dim Periode As String = ""
        Dim DatumVanPeriode13 As String = ""

        ' Each lookup reads the row marked [Default] = 1 of its ledger table, once per call. An
        ' empty result means no default, which drives the guard and fallbacks below.
        Dim sGrootboekOmzet As String = PMdb.GetValue("Omzet_id", "tblGrbOmzet", "[Default] = 1", "").ToString
        Dim sGrootboekOmzetOmschrijving As String = PMdb.GetValue("Omschrijving", "tblGrbOmzet", "[Default] = 1", "").ToString
        Dim sBTWGrootboek As String = PMdb.GetValue("BTW_id", "tblGrbBTWs", "[Default] = 1", "").ToString
        Dim sBTWGrootboekOmschrijving As String = PMdb.GetValue("Omschrijving", "tblGrbBTWs", "[Default] = 1", "").ToString
        Dim sDebiteur As String = PMdb.GetValue("Deb_id", "tblGrbDeb", "[Default] = 1", "").ToString
        Dim sDebiteurOmschrijving As String = PMdb.GetValue("Omschrijving", "tblGrbDeb", "[Default] = 1", "").ToString

        ' An empty export table skips all work and returns False.
        If PMdtExport.Rows.Count <> 0 Then

            ' For these five packages a default debtor ledger is required. Without it the message
            ' is shown and the function returns False before any row is touched.
            If (iFinPakket = FinancieelPakket.PMModules _
           Or iFinPakket = FinancieelPakket.Twinfield _
           Or iFinPakket = FinancieelPakket.Exact _
           Or iFinPakket = FinancieelPakket.AccountView _
           Or iFinPakket = FinancieelPakket.YukiYuki) _
           And sDebiteur = "" Then
                PMmisc.SetCursor(Me, False)

                Dim sMsg As String = "Om Export Facturen te kunnen gebruiken dient er voor 'Debiteuren', een standaard grootboekrekening vast te liggen." & System.Environment.NewLine & _
                                                                         System.Environment.NewLine & _
                                                                         "Dit is nog niet het geval." & System.Environment.NewLine & _
                                                                         System.Environment.NewLine & _
                                                                         "Vul de standaardwaarden in via 'Beheer / Facturering'. Klik daarna op de knop 'Lijst actualiseren'."
                PMmisc.Information(sMsg, Me)
                Exit Function
            End If

            ' Select("") returns an array of all rows. Values are written into these rows while
            ' looping, which leaves the table's row collection unchanged.
            oDataRows = PMdtExport.Select("")
            iFactuurAantal = 0

            ' Invoice boundaries are found only by comparing Factuurnummer with the previous row.
            ' The rows of one invoice must be next to each other, or that invoice is counted and
            ' numbered twice.
            For Each oDR In oDataRows
                If oDR("Factuurnummer").ToString <> sFactuurnummer Then
                    iFactuurAantal += 1
                    sFactuurnummer = oDR("Factuurnummer").ToString
                    dFactuurdatum = Convert.ToDateTime(oDR("Factuurdatum"))
                    ' Due date is the invoice date plus iVervaltermijn days; a term of 30 on day 1
                    ' of a 31-day month gives day 31.
                    dVervaldatum = dFactuurdatum.AddDays(iVervaltermijn)
                    ' On the first pass each distinct invoice number is added once to
                    ' virtualPMdtFacturen, and line numbering restarts.
                    If bFirstTime = True Then
                        Dim oDRFactuur As DataRow = virtualPMdtFacturen.NewRow
                        oDRFactuur("Factuurnummer") = sFactuurnummer
                        virtualPMdtFacturen.Rows.Add(oDRFactuur)
                        lRegelnummer = 1
                    End If
                    ' In 13-period mode the period is the DatumTabel13 row whose Van..TM range
                    ' contains the invoice date. In other modes the month number is used further
                    ' down.
                    If bBoekperiodePerFactuur And sAantalPerioden = "13" Then
                        DatumVanPeriode13 = PMfuncties.GetSQLDatum(dFactuurdatum)
                        Periode = PMdb.GetValue("Periode", "DatumTabel13", "Van <= '" & DatumVanPeriode13 & "' AND TM >= '" & DatumVanPeriode13 & "'").ToString
                    End If

                    ' The header description is sOmschrijving, optionally followed by invoice
                    ' number, customer number and/or search code. Example: value 4 with "Verkoop",
                    ' invoice 1001 and customer 55 gives "Verkoop 1001 - 55". A value outside 0 to
                    ' 7 keeps the previous invoice's text.
                    If iExtraOmschrijvingPerFactuur = 0 Then
                        sKopOmschrijving = sOmschrijving
                    ElseIf iExtraOmschrijvingPerFactuur = 1 Then
                        sKopOmschrijving = Trim(sOmschrijving & " " & sFactuurnummer)
                    ElseIf iExtraOmschrijvingPerFactuur = 2 Then
                        sKopOmschrijving = Trim(sOmschrijving & " " & oDR("Klantnummer").ToString)
                    ElseIf iExtraOmschrijvingPerFactuur = 3 Then
                        sKopOmschrijving = Trim(sOmschrijving & " " & oDR("Zoekcode").ToString)
                    ElseIf iExtraOmschrijvingPerFactuur = 4 Then
                        sKopOmschrijving = Trim(sOmschrijving & " " & sFactuurnummer & " - " & oDR("Klantnummer").ToString)
                    ElseIf iExtraOmschrijvingPerFactuur = 5 Then
                        sKopOmschrijving = Trim(sOmschrijving & " " & sFactuurnummer & " - " & oDR("Zoekcode").ToString)
                    ElseIf iExtraOmschrijvingPerFactuur = 6 Then
                        sKopOmschrijving = Trim(sOmschrijving & " " & oDR("Klantnummer").ToString & " - " & oDR("Zoekcode").ToString)
                    ElseIf iExtraOmschrijvingPerFactuur = 7 Then
                        sKopOmschrijving = Trim(sOmschrijving & " " & sFactuurnummer & " - " & oDR("Klantnummer").ToString & " - " & oDR("Zoekcode").ToString)
                    End If
                    ' The text is cleaned so it contains no comma or apostrophe. Example: "A,
                    ' B,C's" becomes "A - B.C s". Mid then cuts it to iMaxLengteOmschrijving
                    ' characters, and leaves shorter text as it is.
                    If sKopOmschrijving <> "" Then
                        sKopOmschrijving = Replace(sKopOmschrijving, ", ", " - ")
                        sKopOmschrijving = Replace(sKopOmschrijving, ",", ".")
                        sKopOmschrijving = Replace(sKopOmschrijving, "'", " ")
                        sKopOmschrijving = Mid(sKopOmschrijving, 1, iMaxLengteOmschrijving)
                    End If
                ElseIf bFirstTime = True Then
                    lRegelnummer += 1
                End If

                ' Only empty ledger columns get the defaults read above, so ledgers already set
                ' per row survive.
                If bFirstTime = True Then
                    oDR("Regelnummer") = lRegelnummer
                    If oDR("SubGrootboekOmzet").ToString = "" Then
                        oDR("SubGrootboekOmzet") = sGrootboekOmzet
                    End If
                    If oDR("SubGrootboekBTW").ToString = "" Then
                        oDR("SubGrootboekBTW") = sBTWGrootboek
                    End If
                    If oDR("KopGrootboekOmzet").ToString = "" Then
                        oDR("KopGrootboekOmzet") = sGrootboekOmzet
                    End If
                    If oDR("KopGrootboekDebiteuren").ToString = "" Then
                        oDR("KopGrootboekDebiteuren") = sDebiteur
                    End If
                End If

                ' Booking year and period are rewritten on every call from either the invoice date
                ' or the window-wide sBoekjaar and sBoekperiode. The two-digit trim in one case
                ' below therefore always starts from the full value.
                If bBoekperiodePerFactuur = True Then
                    oDR("Boekjaar") = dFactuurdatum.Year.ToString
                    If sAantalPerioden = "13" Then
                        oDR("Boekperiode") = Periode
                    Else
                        oDR("Boekperiode") = dFactuurdatum.Month.ToString
                    End If
                Else
                    oDR("Boekjaar") = sBoekjaar
                    oDR("Boekperiode") = sBoekperiode
                End If
                oDR("KopOmschrijving") = sKopOmschrijving
                oDR("Dagboekcode") = sDagboekcode
                oDR("Dagboeknummer") = sDagboeknummer
                oDR("Administratiecode") = sAdministratiecode
                oDR("Importeur") = sImporteur
                ' The stored due date always uses day-month-year with two-digit day and month,
                ' whatever the package.
                oDR("VervaldatumFactuur") = Format(dVervaldatum, "dd-MM-yyyy")


                ' Each case sets the date layout and decimal separator the package needs. Format
                ' "######0.00" gives at least one integer digit and exactly two decimals with the
                ' current culture's separator, and Replace swaps it. Example: 1234.5 becomes
                ' "1234,50" when "." is replaced by ",". Detail amounts are multiplied by
                ' iOmrekenfactorFactuur, and KopBruto never is.
                Select Case iFinPakket
                    Case FinancieelPakket.Exact
                        ' Day and month unpadded with a comma decimal separator: day 5 of month 3
                        ' gives "5-3-" followed by the four-digit year.
                        sFactuurdatum = Format(dFactuurdatum.Day, "0").ToString & "-" & Format(dFactuurdatum.Month, "0").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ".", ",")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ".", ",")

                    Case FinancieelPakket.Twinfield
                        ' Dates become MM/dd/yy, with the year cut to its last two digits by
                        ' Right. Amounts use a point, and here KopBTW is also scaled.
                        sFactuurdatum = Format(dFactuurdatum.Month, "00").ToString & "/" & Format(dFactuurdatum.Day, "00").ToString & "/" & Right(dFactuurdatum.Year.ToString, 2)
                        sVervaldatum = Format(dVervaldatum.Month, "00").ToString & "/" & Format(dVervaldatum.Day, "00").ToString & "/" & Right(dVervaldatum.Year.ToString, 2)
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ",", ".")
                        sKopBTW = Replace(Format(oDR("KopBTW") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        ' Commas in company name, address, place and e-mail are turned into " -"
                        ' so no comma remains in these text fields.
                        sBedrijfsnaam = Replace(oDR("Bedrijfsnaam").ToString, ",", " -")
                        sFactuurAdres = Replace(oDR("FactuurAdres").ToString, ",", " -")
                        ' Postcode, place and country are joined with single spaces, and empty
                        ' parts are skipped. Postcode "1234 AB" with an empty place and country
                        ' "NL" gives "1234 AB NL".
                        sFactuurPostcodePlaatsLand = IIf(oDR("FactuurPostcode").ToString <> "", oDR("FactuurPostcode").ToString, "")
                        sFactuurPostcodePlaatsLand &= IIf(oDR("FactuurPlaats").ToString <> "", " " & oDR("FactuurPlaats").ToString, "")
                        sFactuurPostcodePlaatsLand &= IIf(oDR("FactuurLand").ToString <> "", " " & oDR("FactuurLand").ToString, "")
                        sFactuurPostcodePlaatsLand = Trim(Replace(sFactuurPostcodePlaatsLand, ",", " -"))
                        ' The two e-mail addresses are read from tblFacturen for every row.
                        ' Apostrophes in the invoice number are doubled so they stay inside the
                        ' quoted filter value.
                        sEmail1 = PMdb.GetValue("VoorEmail", "tblFacturen", "[Factuurnummer] = '" & oDR("Factuurnummer").ToString.Replace("'", "''") & "'", "").ToString
                        sEmail1 = Replace(sEmail1, ",", " -")
                        sEmail2 = PMdb.GetValue("VoorEmail2", "tblFacturen", "[Factuurnummer] = '" & oDR("Factuurnummer").ToString.Replace("'", "''") & "'", "").ToString
                        sEmail2 = Replace(sEmail2, ",", " -")
                        ' Empty ledger descriptions and an empty VAT ledger get fixed fallbacks.
                        ' These fallbacks are stored in the shared variables and so apply to every
                        ' later row too. The debtor fallback uses the current year, not the
                        ' invoice year.
                        If sGrootboekOmzetOmschrijving = "" Then
                            sGrootboekOmzetOmschrijving = "SALES"
                        Else
                            sGrootboekOmzetOmschrijving = Trim(Replace(sGrootboekOmzetOmschrijving, ",", " -"))
                        End If
                        If sBTWGrootboek = "" Then
                            sBTWGrootboek = "BBO"
                        End If
                        If sBTWGrootboekOmschrijving = "" Then
                            sBTWGrootboekOmschrijving = "Sales Tax"
                        Else
                            sBTWGrootboekOmschrijving = Trim(Replace(sBTWGrootboekOmschrijving, ",", " -"))
                        End If
                        If sDebiteurOmschrijving = "" Then
                            sDebiteurOmschrijving = "DEBITEUREN " & Format(Today.Year, "0000").ToString
                        Else
                            sDebiteurOmschrijving = Trim(Replace(sDebiteurOmschrijving, ",", " -"))
                        End If

                    Case FinancieelPakket.ExactOnline
                        ' Year-month-day with padding and a point decimal separator.
                        sFactuurdatum = Format(dFactuurdatum.Year, "0000").ToString & "-" & Format(dFactuurdatum.Month, "00").ToString & "-" & Format(dFactuurdatum.Day, "00").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ",", ".")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ",", ".")

                    Case FinancieelPakket.PMModules
                        ' Compact yyyyMMdd dates for invoice and due date, with point decimals.
                        sFactuurdatum = Format(dFactuurdatum.Year, "0000").ToString & Format(dFactuurdatum.Month, "00").ToString & Format(dFactuurdatum.Day, "00").ToString
                        sVervaldatum = Format(dVervaldatum.Year, "0000").ToString & Format(dVervaldatum.Month, "00").ToString & Format(dVervaldatum.Day, "00").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ",", ".")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")

                    ' The search code is cut to its first 10 characters, and shorter codes pass
                    ' unchanged.
                    Case FinancieelPakket.Winbooks
                        sFactuurdatum = Format(dFactuurdatum.Day, "00").ToString & "-" & Format(dFactuurdatum.Month, "00").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ".", ",")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        sZoekcode = oDR("Zoekcode").ToString
                        If sZoekcode.Length > 10 Then
                            sZoekcode = sZoekcode.Substring(0, 10)
                        End If

                    Case FinancieelPakket.YukiYuki
                        ' Unpadded day-month-year, with point decimals for net, VAT, gross and
                        ' header gross.
                        sFactuurdatum = Format(dFactuurdatum.Day, "0").ToString & "-" & Format(dFactuurdatum.Month, "0").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubBruto = Replace(Format(oDR("SubBruto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ",", ".")

                    Case FinancieelPakket.Horizon, FinancieelPakket.Adstramadp, FinancieelPakket.AdstraPowerOffice
                        ' Three packages share this layout: ddMMyyyy without separators and point
                        ' decimals.
                        sFactuurdatum = Format(dFactuurdatum.Day, "00").ToString & Format(dFactuurdatum.Month, "00").ToString & Format(dFactuurdatum.Year, "0000").ToString
                        sVervaldatum = Format(dVervaldatum.Day, "00").ToString & Format(dVervaldatum.Month, "00").ToString & Format(dVervaldatum.Year, "0000").ToString
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubBruto = Replace(Format(oDR("SubBruto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ",", ".")

                    Case FinancieelPakket.ExactGlobe
                        ' Same output as the earlier comma-separated unpadded layout.
                        sFactuurdatum = Format(dFactuurdatum.Day, "0").ToString & "-" & Format(dFactuurdatum.Month, "0").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ".", ",")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ".", ",")

                    Case FinancieelPakket.Multivers
                        ' Hyphenated year-month-day for invoice and due date, with point decimals.
                        sFactuurdatum = Format(dFactuurdatum.Year, "0000").ToString & "-" & Format(dFactuurdatum.Month, "00").ToString & "-" & Format(dFactuurdatum.Day, "00").ToString
                        sVervaldatum = Format(dVervaldatum.Year, "0000").ToString & "-" & Format(dVervaldatum.Month, "00").ToString & "-" & Format(dVervaldatum.Day, "00").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ",", ".")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ",", ".")

                    Case FinancieelPakket.AccountView
                        ' yyMMdd dates. Booking year is cut to its last two digits, which needs at
                        ' least four characters or Substring throws. Period is padded to two
                        ' digits, so "3" becomes "03".
                        sFactuurdatum = dFactuurdatum.Year.ToString.Substring(2, 2).ToString & Format(dFactuurdatum.Month, "00").ToString & Format(dFactuurdatum.Day, "00").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ".", ",")
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        sSubBTW = Replace(Format(oDR("SubBTW") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        oDR("Boekjaar") = oDR("Boekjaar").ToString.Substring(2, 2)
                        oDR("Boekperiode") = oDR("Boekperiode").ToString.PadLeft(2, "0"c)

                    Case FinancieelPakket.Yuki
                        ' Only net and gross are set here, with comma decimals. Header amounts
                        ' stay empty.
                        sFactuurdatum = Format(dFactuurdatum.Day, "0").ToString & "-" & Format(dFactuurdatum.Month, "0").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                        sSubNetto = Replace(Format(oDR("SubNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        sSubBruto = Replace(Format(oDR("SubBruto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")

                    Case FinancieelPakket.Unimano
                        ' Every amount is formatted here, and none of them is multiplied by
                        ' iOmrekenfactorFactuur.
                        sFactuurdatum = Format(dFactuurdatum.Day, "00").ToString & "-" & Format(dFactuurdatum.Month, "00").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                        sKopBruto = Replace(Format(oDR("KopBruto"), "######0.00"), ".", ",")
                        sKopBTW = Replace(Format(oDR("KopBTW"), "######0.00"), ".", ",")
                        sKopNetto = Replace(Format(oDR("KopNetto"), "######0.00"), ".", ",")
                        sSubBruto = Replace(Format(oDR("SubBruto"), "######0.00"), ".", ",")
                        sSubBTW = Replace(Format(oDR("SubBTW"), "######0.00"), ".", ",")
                        sSubNetto = Replace(Format(oDR("SubNetto"), "######0.00"), ".", ",")

                End Select

                ' The line description gets the same comma, apostrophe and length cleanup as the
                ' header. An empty one is exported as "Ongespecificeerd".
                sSubOmschrijving = oDR("SubOmschrijving").ToString
                If sSubOmschrijving <> "" Then
                    sSubOmschrijving = Replace(sSubOmschrijving, ", ", " - ")
                    sSubOmschrijving = Replace(sSubOmschrijving, ",", ".")
                    sSubOmschrijving = Replace(sSubOmschrijving, "'", " ")
                    sSubOmschrijving = Mid(sSubOmschrijving, 1, iMaxLengteOmschrijving)
                Else
                    sSubOmschrijving = "Ongespecificeerd"
                End If
                ' All export columns are written on every row, including ones the active package
                ' leaves empty, so values from an earlier call or package are overwritten.
                oDR("BedrijfsnaamExport") = sBedrijfsnaam
                oDR("ZoekCodeExport") = sZoekcode
                oDR("FactuurAdresExport") = sFactuurAdres
                oDR("FactuurPostcodePlaatsLandExport") = sFactuurPostcodePlaatsLand
                oDR("Email1") = sEmail1
                oDR("Email2") = sEmail2
                oDR("SubOmschrijvingExport") = sSubOmschrijving
                oDR("FactuurdatumExport") = sFactuurdatum
                oDR("VervaldatumFactuurExport") = sVervaldatum
                oDR("SubNettoExport") = sSubNetto
                oDR("SubBTWExport") = sSubBTW
                oDR("SubBrutoExport") = sSubBruto
                oDR("KopNettoExport") = sKopNetto
                oDR("KopBTWExport") = sKopBTW
                oDR("KopBrutoExport") = sKopBruto
                oDR("KopGrootboekOmzetOmschrijving") = sGrootboekOmzetOmschrijving
                oDR("KopGrootboekBTW") = sBTWGrootboek
                oDR("KopGrootboekBTWOmschrijving") = sBTWGrootboekOmschrijving
                oDR("KopGrootboekDebiteurenOmschrijving") = sDebiteurOmschrijving

                ' Called with False for each detail row; the grouped tables below pass True for
                ' two packages.
                ZetBTWCode(oDR, False)

            Next

            'Debi facturen
            Select Case iFinPakket
                ' Grouped rows get a booking number that rises by one per distinct invoice.
                ' Invoices A, A, B give 1, 1, 2. As above, rows of one invoice must be adjacent.
                Case FinancieelPakket.Yuki
                    sFactuurnummer = ""
                    lBoekingcode = 0
                    oDataRows = PMdtGroupedByOmzetGrootboekEnBTWCode.Select("")
                    For Each oDR In oDataRows
                        If oDR("Factuurnummer").ToString <> sFactuurnummer Then
                            sFactuurnummer = oDR("Factuurnummer").ToString
                            lBoekingcode += 1
                        End If
                        oDR("Boekingcode") = lBoekingcode.ToString
                        oDR("Dagboekcode") = sDagboekcode

                        ZetBTWCode(oDR, False)

                    Next
                ' Two grouped tables are handled in turn, one per revenue ledger and one per VAT
                ' ledger. Each restarts its booking counter at 0, so both number their invoices
                ' from 1.
                Case FinancieelPakket.AccountView, FinancieelPakket.Exact
                    sFactuurnummer = ""
                    lBoekingcode = 0
                    oDataRows = PMdtGroupedByOmzetGrootboek.Select("")
                    For Each oDR In oDataRows
                        If oDR("Factuurnummer").ToString <> sFactuurnummer Then
                            sFactuurnummer = oDR("Factuurnummer").ToString
                            ' The invoice date is re-read from the grouped row because these
                            ' tables carry their own Factuurdatum.
                            dFactuurdatum = Convert.ToDateTime(oDR("Factuurdatum"))
                            lBoekingcode += 1
                        End If
                        Select Case iFinPakket
                            Case FinancieelPakket.AccountView
                                sFactuurdatum = dFactuurdatum.Year.ToString.Substring(2, 2).ToString & Format(dFactuurdatum.Month, "00").ToString & Format(dFactuurdatum.Day, "00").ToString
                                sSubNetto = Replace(Format(oDR("SomNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                            Case FinancieelPakket.Exact
                                sFactuurdatum = Format(dFactuurdatum.Day, "0").ToString & "-" & Format(dFactuurdatum.Month, "0").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                                ' No Replace is applied here, so the decimal separator is whatever
                                ' the current culture produces.
                                sSubNetto = Format(oDR("SomNetto") * iOmrekenfactorFactuur, "######0.00")
                            Case Else
                                ' niets toevoegen.
                        End Select
                        oDR("SomBedragExport") = sSubNetto
                        oDR("FactuurdatumExport") = sFactuurdatum
                        oDR("Boekingcode") = lBoekingcode.ToString
                        oDR("Dagboeknummer") = sDagboeknummer
                    Next
                    sFactuurnummer = ""
                    lBoekingcode = 0
                    oDataRows = PMdtGroupedByBTWGrootboek.Select("")
                    For Each oDR In oDataRows
                        If oDR("Factuurnummer").ToString <> sFactuurnummer Then
                            sFactuurnummer = oDR("Factuurnummer").ToString
                            dFactuurdatum = Convert.ToDateTime(oDR("Factuurdatum"))
                            lBoekingcode += 1
                        End If
                        Select Case iFinPakket
                            Case FinancieelPakket.AccountView
                                sFactuurdatum = dFactuurdatum.Year.ToString.Substring(2, 2).ToString & Format(dFactuurdatum.Month, "00").ToString & Format(dFactuurdatum.Day, "00").ToString
                                sSubBTW = Replace(Format(oDR("SomBTW") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                                sSubNetto = Replace(Format(oDR("SomNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                                ' In the VAT-ledger table this branch also exports the summed net
                                ' amount in a second column.
                                oDR("SomBedragExport2") = sSubNetto
                            Case FinancieelPakket.Exact
                                sFactuurdatum = Format(dFactuurdatum.Day, "0").ToString & "-" & Format(dFactuurdatum.Month, "0").ToString & "-" & Format(dFactuurdatum.Year, "0000").ToString
                                sSubBTW = Format(oDR("SomBTW") * iOmrekenfactorFactuur, "######0.00")
                            Case Else
                                ' niets toevoegen.
                        End Select
                        ' For the VAT-ledger table SomBedragExport holds the VAT sum, while in the
                        ' revenue-ledger loop it holds the net sum.
                        oDR("SomBedragExport") = sSubBTW
                        oDR("FactuurdatumExport") = sFactuurdatum
                        oDR("Boekingcode") = lBoekingcode.ToString
                        oDR("Dagboeknummer") = sDagboeknummer
                    Next
                Case FinancieelPakket.ExactOnline
                    ' Per VAT code the summed net and VAT are written with point decimals. Rows
                    ' without a VAT ledger get the default one read at the start.
                    oDataRows = PMdtGroupedByBTWCode.Select("")
                    For Each oDR In oDataRows
                        sSubNetto = Replace(Format(oDR("SomNetto") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        sSubBTW = Replace(Format(oDR("SomBTW") * iOmrekenfactorFactuur, "######0.00"), ",", ".")
                        oDR("SomNettoExport") = sSubNetto
                        oDR("SomBTWExport") = sSubBTW

                        ZetBTWCode(oDR, True)

                        If oDR("BTWGrootboek").ToString = "" Then
                            oDR("BTWGrootboek") = sBTWGrootboek
                        End If

                    Next
                Case FinancieelPakket.Winbooks
                    ' Same per-VAT-code sums, but with comma decimals and without a VAT-ledger
                    ' default.
                    oDataRows = PMdtGroupedByBTWCode.Select("")
                    For Each oDR In oDataRows
                        sSubNetto = Replace(Format(oDR("SomNetto") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        sSubBTW = Replace(Format(oDR("SomBTW") * iOmrekenfactorFactuur, "######0.00"), ".", ",")
                        oDR("SomNettoExport") = sSubNetto
                        oDR("SomBTWExport") = sSubBTW

                        ZetBTWCode(oDR, True)

                    Next
            End Select

            ' Reached only when rows existed and the debtor check passed. Packages without a
            ' grouped case still succeed here.
            bResult = True

        End If

        Return bResult

    End Function

End Class
