' Turns the invoice rows in PMdtExport into the lines of an export file, stored one line per entry
' in sExportArray. VulExportArray picks a line layout by iFinPakket. It writes a header line each
' time Factuurnummer changes and, unless only headers are asked for, one detail line per row. For
' package 43 it calls HaalBedragenPerBtwCodeMicrostar to add per-VAT-rate totals to the header.
' VulExportArrayCash builds a pipe-separated layout through HaalCashArrayRegel from the grouped
' revenue and VAT tables. Both fill sExportArray from index 0, so the last one run decides its
' content, and both expect the rows of one invoice to sit next to each other.
Imports BRANODEX.Domain.Repositories

Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Used by the package 38 lines to pass every field through ZetChr34, so it must be assigned
    ''' before VulExportArray runs with iFinPakket 38, or those calls fail on Nothing.
    ''' </summary>
    Dim PMfuncties As clsFuncties
    ''' <summary>
    ''' Output lines in file order, shared by VulExportArray and VulExportArrayCash, each rebuilding
    ''' it from index 0.
    ''' </summary>
    Private sExportArray() As String

    ''' <summary>
    ''' Builds sExportArray for the package in iFinPakket. With bAlleenKop True only the per-invoice
    ''' header lines are written, plus the fixed lines package 40 always adds.
    ''' </summary>
    Private Sub VulExportArray(Optional bAlleenKop As Boolean = False)
        Dim iRegelNr As Integer
        Dim iFactuurnummer As Integer
        Dim sLastFactuurnummer As String
        Dim sTransArrayline As String
        Dim sTransArrayline_SPL As String
        Dim sTransArrayline_CUST As String
        ' For package 40, True until the first invoice is opened, so there is no pending SPL/CUST
        ' block to flush yet.
        Dim bIsFirstInvoiceLine As Boolean = True

        iRegelNr = 0
        iFactuurnummer = 0

        sLastFactuurnummer = ""

        sTransArrayline = ""

        sTransArrayline_SPL = ""
        sTransArrayline_CUST = ""

        ' Clear keeps the old length. Each append below redims to exactly the new index, so the
        ' final length equals the number of lines written. If nothing is appended, the old length
        ' stays with every entry set to Nothing.
        If Not (sExportArray Is Nothing) Then
            Array.Clear(sExportArray, 0, sExportArray.Length)
        End If

        ' File-level header lines, written once before any invoice data.
        Select Case iFinPakket
            Case 40
                ' Package 40 starts with four definition rows (!TRNS, !SPL, !CUST, !ENDTRNS) that
                ' name the tab-separated columns of the TRNS, SPL and CUST rows written later.
                sTransArrayline = "!TRNS" & vbTab & "TRNSTYPE" & vbTab & "DATE" & vbTab & "ACCNT" & vbTab & "NAME" & vbTab & "COMPANYNAME" & vbTab & "AMOUNT" & vbTab & "DOCNUM" & vbTab & "MEMO" & vbTab & "CLEAR" & vbTab & "TOPRINT" & vbTab & "ADDR1" & vbTab & "ADDR2" & vbTab & "ADDR3" & vbTab & "ADDR4" & vbTab & "ADDR5" & vbTab & "PHONE1" & vbTab & "PHONE2" & vbTab & "FAXNUM" & vbTab & "EMAIL" & vbTab & "EMAIL2" & vbTab & "DUEDATE" & vbTab & "TERMS" & vbTab & "PAID" & vbTab & "SHIPDATE" & vbTab & "INVTITLE" & vbTab & "INVMEMO" & vbTab & "EXTRA"
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                iRegelNr = iRegelNr + 1
                sTransArrayline = "!SPL" & vbTab & "TRNSTYPE" & vbTab & "DATE" & vbTab & "ACCNT" & vbTab & "NAME" & vbTab & vbTab & "AMOUNT" & vbTab & "DOCNUM" & vbTab & "MEMO" & vbTab & "CLEAR" & vbTab & "INVITEM"
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                iRegelNr = iRegelNr + 1
                sTransArrayline = "!CUST" & vbTab & vbTab & vbTab & vbTab & "NAME" & vbTab & "COMPANYNAME" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "BADDR1" & vbTab & "BADDR2" & vbTab & "BADDR3" & vbTab & "BADDR4" & vbTab & "BADDR5" & vbTab & "PHONE1" & vbTab & "PHONE2" & vbTab & "FAXNUM" & vbTab & "EMAIL"
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                iRegelNr = iRegelNr + 1
                sTransArrayline = "!ENDTRNS"
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                iRegelNr = iRegelNr + 1
            Case 45 'CSV
                ' Column names for package 45, in the same order as the header line built at the
                ' Case 45 below.
                sTransArrayline = "factnr;factdatum;grootboek;btw code;btw bedrag;bedrag exclusief;bedrag inclusief;debnr;periode;omschrijving"
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                iRegelNr = iRegelNr + 1
        End Select

        ' An empty filter returns every row. Invoices are found by a change in Factuurnummer, so
        ' if one invoice's rows are not adjacent it gets a second header and a new iFactuurnummer.
        For Each drRow As DataRow In PMdtExport.Select("")
            If drRow("Factuurnummer").ToString() <> sLastFactuurnummer Then
                'Nieuwe factuur
                sLastFactuurnummer = drRow("Factuurnummer").ToString
                ' Running invoice counter: the first invoice gets 1, the second 2, and so on.
                ' Packages 19, 37 and 43 write it as a sequence number.
                iFactuurnummer = iFactuurnummer + 1
                Select Case iFinPakket
                    Case 1
                        ' Package 1 header: tab-separated, with many fixed empty columns.
                        ' Factuurnummer is used twice and Storno comes last; inserting or removing
                        ' a vbTab shifts every later column.
                        sTransArrayline = drRow("Boekjaar").ToString & vbTab & drRow("Boekperiode").ToString & vbTab & sDagboeknummer & vbTab &
                            drRow("KopGrootboekDebiteuren").ToString & vbTab & drRow("Debiteurnummer").ToString & vbTab & vbTab & vbTab &
                            vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & drRow("KopBrutoExport").ToString & vbTab & vbTab & vbTab &
                            sLastFactuurnummer & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & drRow("FactuurdatumExport").ToString & vbTab &
                            sLastFactuurnummer & vbTab & drRow("KopOmschrijving").ToString & vbTab & vbTab & vbTab & vbTab & vbTab & "N" & vbTab & "N" & vbTab & "N" &
                            vbTab & drRow("Storno").ToString & vbTab & vbTab & vbTab

                    Case 5
                        ' Package 5 header marks the line with "D" and puts Debiteurnummer in two
                        ' columns. The matching detail line at Case 5 below uses "G" with the
                        ' revenue ledger instead.
                        sTransArrayline = sDagboekcode & ";" & drRow("Debiteurnummer").ToString & ";" & "D" & ";" & drRow("Debiteurnummer").ToString & ";" & drRow("FactuurdatumExport").ToString & ";" & drRow("FactuurdatumExport").ToString & ";" & ";" & sLastFactuurnummer & ";" & sLastFactuurnummer & ";" & drRow("KopOmschrijving").ToString & ";" & drRow("KopBrutoExport").ToString & ";" & ";" & ";" & "0" & ";" & "1" & ";" & drRow("Valutacode").ToString & ";" & drRow("Koers").ToString & ";" & drRow("KopBrutoExport").ToString & ";" & "0" & ";" & "FA" & ";" & "N" & ";" & ";" & ";" & drRow("KopIncasso").ToString & ";" & drRow("Boekjaar").ToString & ";" & drRow("Boekperiode").ToString & ";" & "N" & ";" & ";" & ";" & ";" & ";" & "N" & ";"
                    Case 9
                        ' Package 9 header starts with "0", where its detail lines start with
                        ' Regelnummer.
                        sTransArrayline = "0," & sDagboekcode & "," & sDagboeknummer & "," & ",," & "," & drRow("KopOmschrijving").ToString & "," & drRow("FactuurdatumExport").ToString & "," & "," & drRow("Debiteurnummer").ToString & "," & "," & sLastFactuurnummer & "," & drRow("KopBrutoExport").ToString & "," & "," & "," & "," & "," & "0" & "," & drRow("VervaldatumFactuurExport").ToString & "," & drRow("VervaldatumFactuurExport").ToString & "," & "," & "," & "," & "," & "," & "," & "," & "," & "," & "," & "," & drRow("Storno").ToString & "," & "," & "," & "," & "," & "," & "," & "," & ""
                    Case 19
                        sTransArrayline = sDagboekcode & "|" & iFactuurnummer.ToString & "|" & sLastFactuurnummer & "|" & drRow("KopOmschrijving").ToString & "|" & drRow("Boekperiode").ToString & "|" & drRow("FactuurdatumExport").ToString & "|" & drRow("Debiteurnummer").ToString
                    Case 37
                        sTransArrayline = sDagboeknummer & "|" & iFactuurnummer.ToString & "|" & drRow("KopOmschrijving").ToString & "|" & drRow("FactuurdatumExport").ToString & "|" & drRow("KopGrootboekDebiteuren").ToString & "|" & drRow("Debiteurnummer").ToString & "|" & sLastFactuurnummer & "|" & drRow("KopBrutoExport").ToString
                    Case 38
                        ' Package 38: comma-separated, with each filled value passed through
                        ' PMfuncties.ZetChr34 while the empty columns stay bare.
                        sTransArrayline = PMfuncties.ZetChr34("0") & "," & PMfuncties.ZetChr34(sDagboekcode) & "," & PMfuncties.ZetChr34(sDagboeknummer) & "," & PMfuncties.ZetChr34(drRow("Boekperiode").ToString) & "," & PMfuncties.ZetChr34(drRow("Boekjaar").ToString) & "," & PMfuncties.ZetChr34(sLastFactuurnummer) & "," & PMfuncties.ZetChr34(drRow("KopOmschrijving").ToString) & "," & PMfuncties.ZetChr34(drRow("FactuurdatumExport").ToString) & ",," & PMfuncties.ZetChr34(drRow("Debiteurnummer").ToString) & ",,," & PMfuncties.ZetChr34(drRow("KopBrutoExport").ToString) & ",,,,," & PMfuncties.ZetChr34("0") & "," & PMfuncties.ZetChr34(drRow("VervaldatumFactuurExport").ToString) & "," & PMfuncties.ZetChr34(drRow("VervaldatumFactuurExport").ToString) & ",,,,,,,,,,,," & PMfuncties.ZetChr34(drRow("Storno").ToString) & ",,,,,,,,"
                    Case 40
                        ' A new invoice closes the previous one. Its pending tax SPL line, its
                        ' CUST line and ENDTRNS are written before this invoice's TRNS line.
                        If Not bIsFirstInvoiceLine Then
                            ReDim Preserve sExportArray(iRegelNr)
                            sExportArray(iRegelNr) = sTransArrayline_SPL
                            sTransArrayline_SPL = ""
                            iRegelNr = iRegelNr + 1
                            ReDim Preserve sExportArray(iRegelNr)
                            sExportArray(iRegelNr) = sTransArrayline_CUST
                            sTransArrayline_CUST = ""
                            iRegelNr = iRegelNr + 1
                            ReDim Preserve sExportArray(iRegelNr)
                            sTransArrayline = "ENDTRNS"
                            sExportArray(iRegelNr) = sTransArrayline
                            iRegelNr = iRegelNr + 1
                        End If
                        bIsFirstInvoiceLine = False
                        ' The tax SPL line is only held here, not written. It is emitted when the
                        ' next invoice starts or after the loop, so it lands after this invoice's
                        ' detail SPL lines.
                        sTransArrayline_SPL = "SPL" & vbTab & "INVOICE" & vbTab & drRow("FactuurdatumExport").ToString & vbTab &
                            drRow("KopGrootboekBTW").ToString & vbTab & "Tax department" & vbTab & vbTab &
                            drRow("KopBTWExport").ToString & vbTab & vbTab &
                            drRow("KopGrootboekBTWOmschrijving").ToString & vbTab & "N" & vbTab &
                            drRow("KopGrootboekBTW").ToString
                        ' Matches the !CUST definition: the company name goes into NAME,
                        ' COMPANYNAME and BADDR1, and address, postcode, city and country into
                        ' BADDR2 to BADDR5.
                        sTransArrayline_CUST = "CUST" & vbTab & vbTab & vbTab & vbTab & drRow("BedrijfsnaamExport").ToString & vbTab &
                            drRow("BedrijfsnaamExport").ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab &
                            drRow("BedrijfsnaamExport").ToString & vbTab & drRow("FactuurAdresExport").ToString & vbTab &
                            drRow("FactuurPostcode").ToString & vbTab & drRow("FactuurPlaats").ToString & vbTab &
                            drRow("FactuurLand").ToString & vbTab & drRow("TelNr1").ToString & vbTab &
                            drRow("TelNr2").ToString & vbTab & drRow("FaxNr").ToString & vbTab &
                            drRow("Email1").ToString
                        ' Only the TRNS line is written by the shared append below. Per invoice
                        ' the order is TRNS, one SPL per row, the tax SPL, CUST, then ENDTRNS.
                        sTransArrayline = "TRNS" & vbTab & "INVOICE" & vbTab & drRow("FactuurdatumExport").ToString & vbTab &
                            drRow("KopGrootboekDebiteuren").ToString & vbTab & drRow("BedrijfsnaamExport").ToString & vbTab & vbTab &
                            drRow("KopBrutoExport").ToString & vbTab & sLastFactuurnummer & vbTab & "Verrichtte werkzaamheden" & vbTab &
                            "N" & vbTab & "N" & vbTab & drRow("BedrijfsnaamExport").ToString & vbTab &
                            drRow("FactuurAdresExport").ToString & vbTab & drRow("FactuurPostcode").ToString & vbTab &
                            drRow("FactuurPlaats").ToString & vbTab & drRow("FactuurLand").ToString & vbTab &
                            drRow("TelNr1").ToString & vbTab & drRow("TelNr2").ToString & vbTab & drRow("FaxNr").ToString & vbTab &
                            drRow("Email1").ToString & vbTab & drRow("Email2").ToString & vbTab &
                            drRow("VervaldatumFactuurExport").ToString & vbTab & "-" & vbTab & "N" & vbTab & vbTab &
                            "Factuur" & vbTab & drRow("KopOmschrijving").ToString & vbTab & "AUTOSTAX"
                    Case 43 'Microstar
                        Dim sBoekperiode As String = drRow("Boekperiode").ToString
                        ' Pads a one-digit period before appending Boekjaar in the line below:
                        ' period "3" becomes "03". Longer values are left as they are.
                        If sBoekperiode.Length = 1 Then
                            sBoekperiode = "0" & sBoekperiode
                        End If
                        ' HaalBedragenPerBtwCodeMicrostar adds seven semicolon-separated fields.
                        ' The next-to-last field is the padded period joined directly to the year,
                        ' and the last is the running counter.
                        sTransArrayline = drRow("ZoekcodeExport").ToString & ";" & sLastFactuurnummer & ";" & drRow("FactuurdatumExport").ToString & ";" & drRow("KopOmschrijving").ToString & ";" & drRow("KopBrutoExport").ToString & ";;" & HaalBedragenPerBtwCodeMicrostar(sLastFactuurnummer) & ";" & sBoekperiode & drRow("Boekjaar").ToString & ";" & iFactuurnummer.ToString
                    Case 44
                        ' Mid keeps only the first 20 characters of debtor and invoice number:
                        ' debtor "100200" with invoice "2300045678901" gives "100200 -
                        ' 23000456789".
                        sTransArrayline = "0," & sDagboekcode & "," & sDagboeknummer & "," & drRow("Boekperiode").ToString & "," & drRow("Boekjaar").ToString & "," & sLastFactuurnummer & "," & drRow("KopOmschrijving").ToString & "," & drRow("FactuurdatumExport").ToString & ",," & drRow("Debiteurnummer").ToString & ",,," & drRow("KopBrutoExport").ToString & ",," & drRow("Valutacode").ToString & ",,,," & drRow("VervaldatumFactuurExport").ToString & ",,,,," & Mid(drRow("Debiteurnummer").ToString & " - " & sLastFactuurnummer, 1, 20) & ",,,,,,,,,,,,,,,,"
                    Case 45 'CSV
                        ' One line per invoice in the column order of the header written before
                        ' the loop.
                        sTransArrayline = sLastFactuurnummer & ";" & drRow("FactuurdatumExport").ToString & ";" & drRow("KopGrootboekOmzet").ToString & ";" & drRow("BTWCode").ToString & ";" & drRow("KopBTWExport").ToString & ";" & drRow("KopNettoExport").ToString & ";" & drRow("KopBrutoExport").ToString & ";" & drRow("Debiteurnummer").ToString & ";" & drRow("Boekperiode").ToString & ";" & drRow("KopOmschrijving").ToString
                End Select
                ' Shared append for every header. For an iFinPakket value without a case above,
                ' sTransArrayline is still the empty string, and an empty entry is written.
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                sTransArrayline = ""
                iRegelNr = iRegelNr + 1
            End If

            ' Runs for every row, including the row that just produced its invoice's header. Each
            ' row is therefore both a header source and an invoice line.
            If bAlleenKop = False Then
                'Factuurregels
                Select Case iFinPakket
                    Case 1
                        ' Package 1 detail line: same column frame as its header, filled with the
                        ' revenue ledger, BTWCode, separate VAT, net and gross amounts, currency,
                        ' rate and quantity.
                        sTransArrayline = drRow("Boekjaar").ToString & vbTab & drRow("Boekperiode").ToString & vbTab & sDagboeknummer & vbTab &
                            drRow("SubGrootboekOmzet").ToString & vbTab & vbTab & vbTab & vbTab & drRow("BTWCode").ToString & vbTab & vbTab &
                            vbTab & drRow("SubBTWExport").ToString & vbTab & vbTab & vbTab & drRow("SubNettoExport").ToString & vbTab &
                            drRow("SubBrutoExport").ToString & vbTab & vbTab & vbTab & sLastFactuurnummer & vbTab & vbTab & vbTab &
                            drRow("Valutacode").ToString & vbTab & drRow("Koers").ToString & vbTab & drRow("Aantal").ToString & vbTab &
                            drRow("FactuurdatumExport").ToString & vbTab & vbTab & drRow("SubOmschrijvingExport").ToString & vbTab & vbTab & vbTab & vbTab & vbTab & "N" & vbTab & "N" & vbTab & "N" &
                            vbTab & drRow("Storno").ToString & vbTab & vbTab & vbTab
                    Case 5
                        ' Package 5 ledger line ("G"): net amount, BTWCode and VAT amount in their
                        ' own columns, with the net amount repeated.
                        sTransArrayline = sDagboekcode & ";" & drRow("SubGrootboekOmzet").ToString & ";" & "G" & ";" & ";" & drRow("FactuurdatumExport").ToString & ";" & drRow("FactuurdatumExport").ToString & ";" & ";" & sLastFactuurnummer & ";" & sLastFactuurnummer & ";" & drRow("SubOmschrijvingExport").ToString & ";;" & drRow("SubNettoExport").ToString & ";" & drRow("BTWCode").ToString & ";" & drRow("SubBTWExport").ToString & ";" & "1" & ";" & drRow("Valutacode").ToString & ";" & drRow("Koers").ToString & ";" & "0" & ";" & drRow("SubNettoExport").ToString & ";" & "FA" & ";" & "N" & ";" & ";" & ";" & drRow("KopIncasso").ToString & ";" & drRow("Boekjaar").ToString & ";" & drRow("Boekperiode").ToString & ";" & "N" & ";" & ";" & ";" & ";" & ";" & "N" & ";"
                    Case 9
                        ' Package 9 detail line, numbered by Regelnummer, carrying the gross
                        ' amount, currency, rate, BTWCode, VAT amount and quantity.
                        sTransArrayline = drRow("Regelnummer").ToString & "," & sDagboekcode & "," & sDagboeknummer & "," & "," & "," & "," & drRow("SubOmschrijvingExport").ToString & "," & drRow("FactuurdatumExport").ToString & "," & drRow("SubGrootboekOmzet").ToString & "," & drRow("Debiteurnummer").ToString & "," & "," & sLastFactuurnummer & "," & drRow("SubBrutoExport").ToString & "," & "," & drRow("Valutacode").ToString & "," & drRow("Koers").ToString & "," & "," & "0" & "," & "," & "," & drRow("BTWCode").ToString & "," & drRow("SubBTWExport").ToString & "," & "," & "," & "," & "," & "," & "," & drRow("Aantal").ToString & "," & "," & "," & drRow("Storno").ToString & "," & "," & "," & "," & "," & "," & "," & "," & ""
                    Case 38
                        sTransArrayline = PMfuncties.ZetChr34(drRow("Regelnummer").ToString) & "," & PMfuncties.ZetChr34(sDagboekcode) & "," & PMfuncties.ZetChr34(sDagboeknummer) & "," & "," & "," & PMfuncties.ZetChr34(sLastFactuurnummer) & "," & PMfuncties.ZetChr34(drRow("SubOmschrijvingExport").ToString) & "," & PMfuncties.ZetChr34(drRow("FactuurdatumExport").ToString) & "," & PMfuncties.ZetChr34(drRow("SubGrootboekOmzet").ToString) & "," & PMfuncties.ZetChr34(drRow("Debiteurnummer").ToString) & "," & "," & PMfuncties.ZetChr34(sLastFactuurnummer) & "," & PMfuncties.ZetChr34(drRow("SubBrutoExport").ToString) & "," & "," & PMfuncties.ZetChr34(drRow("Valutacode").ToString) & "," & PMfuncties.ZetChr34(drRow("Koers").ToString) & "," & "," & PMfuncties.ZetChr34("0") & "," & "," & "," & PMfuncties.ZetChr34(drRow("BTWCode").ToString) & "," & PMfuncties.ZetChr34(drRow("SubBTWExport").ToString) & "," & "," & "," & "," & "," & "," & "," & PMfuncties.ZetChr34(drRow("Aantal").ToString) & "," & "," & "," & PMfuncties.ZetChr34(drRow("Storno").ToString) & "," & "," & "," & "," & "," & "," & "," & "," & ""
                    Case 40
                        ' Package 40 detail SPL lines are written at once, between the invoice's
                        ' TRNS line and its pending tax SPL line, each with the row's net amount.
                        sTransArrayline = "SPL" & vbTab &
                        "INVOICE" & vbTab &
                        drRow("FactuurdatumExport").ToString & vbTab &
                        drRow("SubGrootboekOmzet").ToString & vbTab &
                        vbTab & vbTab &
                        drRow("SubNettoExport").ToString & vbTab & vbTab &
                        drRow("SubOmschrijvingExport").ToString & vbTab &
                        "N" & vbTab &
                        drRow("SubGrootboekOmzet").ToString
                    Case 44
                        ' Package 44 detail line: Regelnummer, revenue ledger, net amount,
                        ' currency, BTWCode and VAT amount, with the invoice number in the column
                        ' where the header has Debiteurnummer.
                        sTransArrayline = drRow("Regelnummer").ToString & "," & sDagboekcode & "," & sDagboeknummer & "," & drRow("Boekperiode").ToString & "," & drRow("Boekjaar").ToString & "," & sLastFactuurnummer & "," & drRow("SubOmschrijvingExport").ToString & "," & drRow("FactuurdatumExport").ToString & "," & drRow("SubGrootboekOmzet").ToString & ",,," & sLastFactuurnummer & "," & drRow("SubNettoExport").ToString & ",," & drRow("Valutacode").ToString & ",,,,,," & drRow("BTWCode").ToString & "," & drRow("SubBTWExport").ToString & ",,,,,,,,,,,,,,,,,,"
                End Select
                ' Packages 19, 37, 43 and 45 have no detail case. For them sTransArrayline is the
                ' empty string set after the header, so each row adds an empty entry.
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                sTransArrayline = ""
                iRegelNr = iRegelNr + 1
            End If 'Factuurregels

        Next drRow

        ' Flushes the last invoice's tax SPL, CUST and ENDTRNS, which no following invoice
        ' triggers.
        Select Case iFinPakket
            Case 40
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline_SPL
                sTransArrayline_SPL = ""
                iRegelNr = iRegelNr + 1
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline_CUST
                sTransArrayline_CUST = ""
                iRegelNr = iRegelNr + 1
                ReDim Preserve sExportArray(iRegelNr)
                sTransArrayline = "ENDTRNS"
                sExportArray(iRegelNr) = sTransArrayline
                iRegelNr = iRegelNr + 1
        End Select
    End Sub

    ''' <summary>
    ''' Builds sExportArray in the pipe-separated layout, ignoring iFinPakket. Each invoice gets one
    ''' debtor line and then one line per revenue ledger and per VAT ledger found for it in the
    ''' grouped tables.
    ''' </summary>
    Private Sub VulExportArrayCash()
        Dim iRegelNr As Integer
        Dim sLastFactuurnummer As String
        Dim sTransArrayline As String

        iRegelNr = 0

        sLastFactuurnummer = ""
        sTransArrayline = ""

        If Not (sExportArray Is Nothing) Then
            Array.Clear(sExportArray, 0, sExportArray.Length)
        End If

        ' Invoices are found the same way as in VulExportArray, so their rows must be adjacent.
        ' Rows after the first of an invoice add nothing.
        For Each drRow As DataRow In PMdtExport.Select("")
            If drRow("Factuurnummer").ToString() <> sLastFactuurnummer Then
                'Nieuwe factuur
                sLastFactuurnummer = drRow("Factuurnummer").ToString
                ' Year and period are joined without padding: year and period "3" give the year
                ' followed by "3", unlike the two-digit period package 43 uses.
                Dim sBoekperiode As String = drRow("Boekjaar").ToString() & drRow("Boekperiode").ToString()
                Dim sFactuurdatum As String = drRow("FactuurdatumExport").ToString()
                Dim sDebiteurnummer As String = drRow("Debiteurnummer").ToString()
                Dim sOmschrijving As String = drRow("KopOmschrijving").ToString()
                Dim sGrootboek As String = drRow("KopGrootboekDebiteuren").ToString()
                Dim sBedrag As String = drRow("KopBrutoExport").ToString()
                Dim sBedrag2 As String = ""

                ' Debtor line: the debtor ledger with the invoice's gross amount and no second
                ' amount.
                sTransArrayline = HaalCashArrayRegel(sBoekperiode, sFactuurdatum, sDagboekcode, sGrootboek, sDebiteurnummer, sLastFactuurnummer, sOmschrijving, sBedrag)
                ReDim Preserve sExportArray(iRegelNr)
                sExportArray(iRegelNr) = sTransArrayline
                sTransArrayline = ""
                iRegelNr = iRegelNr + 1

                ' Doubling quotes keeps the filter valid: an invoice number O'Neil becomes the
                ' literal 'O''Neil'.
                For Each drRowOmzet As DataRow In PMdtGroupedByOmzetGrootboek.Select("Factuurnummer='" & sLastFactuurnummer.Replace("'", "''") & "'")
                    sGrootboek = drRowOmzet("Grootboeknummer").ToString()
                    sBedrag = drRowOmzet("SomBedragExport").ToString()
                    sBedrag2 = ""

                    sTransArrayline = HaalCashArrayRegel(sBoekperiode, sFactuurdatum, sDagboekcode, sGrootboek, sDebiteurnummer, sLastFactuurnummer, sOmschrijving, sBedrag)
                    ReDim Preserve sExportArray(iRegelNr)
                    sExportArray(iRegelNr) = sTransArrayline
                    sTransArrayline = ""
                    iRegelNr = iRegelNr + 1
                Next drRowOmzet

                ' VAT ledger lines also pass SomBedragExport2, which HaalCashArrayRegel writes as
                ' field 305.
                For Each drRowBTWCode As DataRow In PMdtGroupedByBTWGrootboek.Select("Factuurnummer='" & sLastFactuurnummer.Replace("'", "''") & "'")
                    sGrootboek = drRowBTWCode("Grootboeknummer").ToString()
                    sBedrag = drRowBTWCode("SomBedragExport").ToString()
                    sBedrag2 = drRowBTWCode("SomBedragExport2").ToString()

                    sTransArrayline = HaalCashArrayRegel(sBoekperiode, sFactuurdatum, sDagboekcode, sGrootboek, sDebiteurnummer, sLastFactuurnummer, sOmschrijving, sBedrag, sBedrag2)
                    ReDim Preserve sExportArray(iRegelNr)
                    sExportArray(iRegelNr) = sTransArrayline
                    sTransArrayline = ""
                    iRegelNr = iRegelNr + 1
                Next drRowBTWCode

            End If

        Next drRow

    End Sub

    ''' <summary>
    ''' Formats one line as "301" followed by numbered key=value pairs joined by "|". The invoice
    ''' number appears twice, under 303 and 309.
    ''' </summary>
    Private Function HaalCashArrayRegel(boekperiode As String, factuurdatum As String, dagboekcode As String, grootboek As String, debiteurnummer As String, factuurnummer As String, omschrijving As String, bedrag As String, Optional bedrag2 As String = "") As String
        Dim sTransArrayline As String

        ' Removing commas and points turns "1.234,50" into "123450". The result counts hundredths
        ' only when the input always has exactly two decimals: "12,5" would become "125".
        sTransArrayline = "301|301=" & boekperiode & "|302=" & factuurdatum & "|303=" & factuurnummer & "|901=" & dagboekcode &
            "|201=" & grootboek & "|101=" & debiteurnummer & "|309=" & factuurnummer & "|306=" & omschrijving & "|307=" & bedrag.ToString.Replace(",", "").Replace(".", "")

        ' Field 305 is added only for a non-empty second amount, so debtor and revenue lines have
        ' one field fewer than VAT lines.
        If bedrag2 <> "" Then
            sTransArrayline = sTransArrayline & "|305=" & bedrag2.ToString.Replace(",", "").Replace(".", "")
        End If

        Return sTransArrayline
    End Function

    ''' <summary>
    ''' Returns seven semicolon-separated fields for one invoice: the net amount at rate 0, then
    ''' net, code and VAT for a rate of 14 or more, then the same three for a rate above 0 and below
    ''' 14.
    ''' </summary>
    Private Function HaalBedragenPerBtwCodeMicrostar(sFactuurnummer As String) As String
        Dim BedragenPerBtwcode As String

        Dim Belast0 As String = ""
        Dim Belast19 As String = ""
        Dim Belast19_BtwCode As String = ""
        Dim Belast19_BtwBedrag As String = ""
        Dim Belast6 As String = ""
        Dim Belast6_BtwCode As String = ""
        Dim Belast6_BtwBedrag As String = ""

        ' Reads the invoice's grouped VAT rows, quoting the number the same way as in
        ' VulExportArrayCash.
        For Each drRow As DataRow In PMdtGroupedByBTWCode.Select("Factuurnummer='" & sFactuurnummer.Replace("'", "''") & "'")
            Dim dBedrag As Double = 0
            Dim sNetto As String
            Dim sBtwCode As String
            Dim sBtwbedrag As String

            ' Conversion uses the current culture. A rate that fails to convert stays 0 and is
            ' filed in the zero-rate slot.
            Try
                dBedrag = Convert.ToDouble(drRow("BTWTarief").ToString())
            Catch ex As Exception
            End Try

            sNetto = drRow("SomNettoExport").ToString()
            sBtwCode = drRow("BTWCode").ToString()
            sBtwbedrag = drRow("SomBTWExport").ToString()

            ' The first row that fits a slot fills it, and later rows for the same slot are
            ' dropped. A negative rate fits none. A slot whose net string is empty still counts as
            ' free.
            If dBedrag = 0 And Belast0 = "" Then
                Belast0 = sNetto
            ElseIf dBedrag >= 14 And Belast19 = "" Then
                Belast19 = sNetto
                Belast19_BtwCode = sBtwCode
                Belast19_BtwBedrag = sBtwbedrag
            ElseIf dBedrag > 0 And dBedrag < 14 And Belast6 = "" Then
                Belast6 = sNetto
                Belast6_BtwCode = sBtwCode
                Belast6_BtwBedrag = sBtwbedrag
            End If
        Next drRow

        ' With a row at rate 21 (net "100,00", code X, VAT "21,00") and one at rate 9 (net
        ' "50,00", code Y, VAT "4,50"), the result is ";100,00;X;21,00;50,00;Y;4,50". Empty slots
        ' keep their separators.
        BedragenPerBtwcode = Belast0 & ";" & Belast19 & ";" & Belast19_BtwCode & ";" & Belast19_BtwBedrag & ";" &
            Belast6 & ";" & Belast6_BtwCode & ";" & Belast6_BtwBedrag

        Return BedragenPerBtwcode
    End Function

End Class
