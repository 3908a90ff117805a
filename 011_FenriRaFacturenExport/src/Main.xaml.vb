' Writes invoice data from two in-memory tables into journal XML files for three accounting
' formats, chosen by iFinPakket, and logs each export run as a row in tblExportBatch.
' MaakXMLBestand first saves an empty skeleton document to sVolledigPad. ExportKingXML,
' ExportExactOnlineXML or ExportTwinfieldXML then reloads that file, appends one entry per invoice
' and saves it again. Each exporter walks PMdtExport row by row and opens a new entry whenever
' Factuurnummer changes, so the rows of one invoice must be adjacent. UpdateBatchInfo inserts the
' batch row while blnExportDone is False, and otherwise updates the row identified by iBatchID.
Imports System.Windows.Threading
Imports System.Xml
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports BRANODEX.Services.DtoMappers
Imports BRANODEX.Services.ServiceContracts

Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Database access used only by UpdateBatchInfo: the package-name lookup, the totals query, the
    ''' batch insert, the max-id lookup and the batch update.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase

    ''' <summary>
    ''' Source for every exporter, holding one row per invoice detail line with the invoice's header
    ''' columns (Factuurnummer, Klantnummer, KopBrutoExport, dates, KopOmschrijving) repeated on
    ''' each row. A new invoice is detected only when Factuurnummer differs from the previous row,
    ''' so an invoice whose rows are not consecutive is written as two separate entries.
    ''' </summary>
    Private PMdtExport As DataTable
    Private PMdtGroupedByBTWCode As DataTable

    ''' <summary>
    ''' Builds the KING_JOURNAAL body. Each invoice becomes one JOURNAALPOST with a DEB line for the
    ''' customer and gross amount, followed by one CRED line per detail row with the revenue ledger,
    ''' the net amount and a BTW HULPREKENING holding that row's VAT. The JOURNAALPOSTEN path it
    ''' looks up exists only in the skeleton that MaakXMLBestand builds for iFinPakket 8.
    ''' </summary>
    Private Sub ExportKingXML()
        ' Compared with each row's Factuurnummer to detect where the next invoice starts.
        Dim sFaktuurnummer As String = ""
        ' Running JR_VOLGNUMMER within the current JOURNAALPOST. It is reset to 1 for the DEB line
        ' and incremented before each detail line.
        Dim lRegelnummer As Int64 = 0
        ' Three-digit text form of lRegelnummer, written into JR_VOLGNUMMER.
        Dim sRegelnummer As String = ""

        ' The file produced by MaakXMLBestand is loaded into this document, which is then filled
        ' and saved.
        Dim objXMLDoc As XmlDocument = New XmlDocument
        Dim objXMLLevel1 As XmlElement
        Dim objXMLLevel2 As XmlElement = Nothing
        Dim objXMLLevel3 As XmlElement = Nothing
        Dim objXMLLevel4 As XmlElement
        Dim objXMLLevel5 As XmlElement
        Dim objXMLLevel6 As XmlElement

        ' Nothing is loaded or saved unless MaakXMLBestand wrote a skeleton, which it does only
        ' when sVolledigPad is not empty.
        If MaakXMLBestand() = True Then
            ' Reloads the skeleton just saved, so that new entries are appended under its fixed
            ' header elements.
            objXMLDoc.Load(Me.sVolledigPad)

            If Not objXMLDoc Is Nothing Then
                ' An empty filter returns all rows of PMdtExport. Every row yields one detail
                ' JOURNAALREGEL, and only the first row of each invoice also yields the
                ' JOURNAALPOST and its DEB line.
                For Each dtExportRow As DataRow In PMdtExport.Select("")
                    If Not dtExportRow("Factuurnummer").ToString = sFaktuurnummer Then
                        sFaktuurnummer = dtExportRow("Factuurnummer").ToString
                        ' The DEB line is number 1, written as "001". Detail lines start at 2
                        ' because the counter is incremented before each one.
                        lRegelnummer = 1
                        sRegelnummer = "00" & lRegelnummer.ToString

                        ' Every JOURNAALPOST is appended under the single JOURNAALPOSTEN element
                        ' created by MaakXMLBestand, in the order the rows are read.
                        objXMLLevel1 = objXMLDoc.SelectSingleNode("/KING_JOURNAAL/BOEKINGSGANGEN/BOEKINGSGANG/JOURNAALPOSTEN")
                        objXMLLevel2 = objXMLDoc.CreateElement("JOURNAALPOST")
                        objXMLLevel1.AppendChild(objXMLLevel2)

                        objXMLLevel3 = objXMLDoc.CreateElement("JP_DAGBOEKCODE")
                        objXMLLevel2.AppendChild(objXMLLevel3)
                        ' sDagboekcode is the same for every entry in the file.
                        objXMLLevel3.InnerText = Me.sDagboekcode
                        objXMLLevel3 = objXMLDoc.CreateElement("JP_BOEKDATUM")
                        objXMLLevel2.AppendChild(objXMLLevel3)
                        ' The booking date is the moment of export, not the invoice date. The
                        ' invoice date goes into JR_FACTUURDATUM.
                        objXMLLevel3.InnerText = Format(Now, "yyyy-MM-dd")
                        objXMLLevel3 = objXMLDoc.CreateElement("JP_STUKNUMMER")
                        objXMLLevel2.AppendChild(objXMLLevel3)
                        ' The invoice number serves as the document number here, and again as
                        ' JR_OMSCHRIJVING and JR_FACTUURNUMMER on the DEB line.
                        objXMLLevel3.InnerText = sFaktuurnummer
                        objXMLLevel3 = objXMLDoc.CreateElement("JP_OMSCHRIJVING")
                        objXMLLevel2.AppendChild(objXMLLevel3)
                        ' The header description comes from the invoice's first row. Later rows of
                        ' the same invoice do not change it.
                        objXMLLevel3.InnerText = dtExportRow("KopOmschrijving").ToString

                        'JOURNAALREGELS
                        objXMLLevel3 = objXMLDoc.CreateElement("JOURNAALREGELS")
                        ' objXMLLevel3 keeps pointing at this JOURNAALREGELS element after the If
                        ' block ends. The detail lines of this row and of later rows of the same
                        ' invoice are appended to it.
                        objXMLLevel2.AppendChild(objXMLLevel3)

                        'Kop (1e regel)
                        objXMLLevel4 = objXMLDoc.CreateElement("JOURNAALREGEL")
                        objXMLLevel3.AppendChild(objXMLLevel4)

                        objXMLLevel5 = objXMLDoc.CreateElement("JR_VOLGNUMMER")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = sRegelnummer
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_REKENINGNUMMER")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        ' The debtor line is booked on the customer number, with the gross header
                        ' amount on the DEB side. The CRED detail lines below carry the net
                        ' amounts.
                        objXMLLevel5.InnerText = dtExportRow("Klantnummer").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_BOEKZIJDE")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = "DEB"
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_VALUTACODE")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = dtExportRow("Valutacode").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_VALUTABEDRAG")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = dtExportRow("KopBrutoExport").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_OMSCHRIJVING")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = sFaktuurnummer
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_FACTUURNUMMER")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = sFaktuurnummer
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_FACTUURDATUM")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        ' The invoice and due dates are copied as the preformatted text of the
                        ' Export columns, with no conversion here.
                        objXMLLevel5.InnerText = dtExportRow("FactuurdatumExport").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_VERVALDATUM")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = dtExportRow("VervaldatumFactuurExport").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("JR_BETALINGSKENMERK")
                        ' JR_BETALINGSKENMERK is added without text, so it appears as an empty
                        ' element.
                        objXMLLevel4.AppendChild(objXMLLevel5)
                    End If

                    'Detail (2e regel)
                    lRegelnummer = lRegelnummer + 1

                    ' Pads the sequence number to three digits. 2 becomes "002" and 10 becomes
                    ' "010", while 100 and above are written unchanged, for example "123".
                    If lRegelnummer < 10 Then
                        sRegelnummer = "00" & lRegelnummer.ToString
                    ElseIf lRegelnummer >= 10 And lRegelnummer < 100 Then
                        sRegelnummer = "0" & lRegelnummer.ToString
                    Else
                        sRegelnummer = lRegelnummer.ToString
                    End If

                    ' Each PMdtExport row produces one CRED line, appended to the JOURNAALREGELS
                    ' of the invoice currently open.
                    objXMLLevel4 = objXMLDoc.CreateElement("JOURNAALREGEL")
                    objXMLLevel3.AppendChild(objXMLLevel4)

                    objXMLLevel5 = objXMLDoc.CreateElement("JR_VOLGNUMMER")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = sRegelnummer
                    objXMLLevel5 = objXMLDoc.CreateElement("JR_REKENINGNUMMER")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    ' The detail line is booked on the row's revenue ledger, with SubNettoExport
                    ' as its amount.
                    objXMLLevel5.InnerText = dtExportRow("SubGrootboekOmzet").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("JR_BOEKZIJDE")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = "CRED"
                    objXMLLevel5 = objXMLDoc.CreateElement("JR_VALUTACODE")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtExportRow("Valutacode").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("JR_VALUTABEDRAG")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtExportRow("SubNettoExport").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("JR_OMSCHRIJVING")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtExportRow("SubOmschrijvingExport").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("JR_FACTUURNUMMER")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = sFaktuurnummer

                    'Hulprekening BTW
                    objXMLLevel5 = objXMLDoc.CreateElement("HULPREKENING")
                    ' The row's VAT is booked in a HULPREKENING nested under the same line, using
                    ' BTWCode and SubBTWExport, rather than as a separate JOURNAALREGEL.
                    objXMLLevel4.AppendChild(objXMLLevel5)

                    objXMLLevel6 = objXMLDoc.CreateElement("HULP_SOORT")
                    objXMLLevel5.AppendChild(objXMLLevel6)
                    objXMLLevel6.InnerText = "BTW"
                    objXMLLevel6 = objXMLDoc.CreateElement("HULP_BTWCODE")
                    objXMLLevel5.AppendChild(objXMLLevel6)
                    objXMLLevel6.InnerText = dtExportRow("BTWCode").ToString
                    objXMLLevel6 = objXMLDoc.CreateElement("HULP_BOEKZIJDE")
                    objXMLLevel5.AppendChild(objXMLLevel6)
                    objXMLLevel6.InnerText = "CRED"
                    objXMLLevel6 = objXMLDoc.CreateElement("HULP_VALUTACODE")
                    objXMLLevel5.AppendChild(objXMLLevel6)
                    objXMLLevel6.InnerText = dtExportRow("Valutacode").ToString
                    objXMLLevel6 = objXMLDoc.CreateElement("HULP_VALUTABEDRAG")
                    objXMLLevel5.AppendChild(objXMLLevel6)
                    objXMLLevel6.InnerText = dtExportRow("SubBTWExport").ToString
                Next

                ' Overwrites the skeleton file with the completed document.
                objXMLDoc.Save(Me.sVolledigPad)
            End If
        End If
    End Sub

    Private Sub ExportExactOnlineXML()
        Dim sFaktuurnummer As String = ""
        ' The invoice date and currency of the current invoice, kept for its closing VAT lines.
        Dim sFactuurDatum As String = ""
        Dim sValutacode As String = ""
        ' Stays True until the first invoice is opened, so that no VAT lines are emitted for a
        ' previous invoice that does not exist yet.
        Dim blnEersteKeer As Boolean = True
        Dim objXMLDoc As XmlDocument = New XmlDocument
        Dim objXMLLevel1 As XmlElement
        Dim objXMLLevel2 As XmlElement = Nothing
        Dim objXMLLevel3 As XmlElement = Nothing
        Dim objXMLLevel4 As XmlElement
        Dim objXMLLevel5 As XmlElement
        Dim objXMLAttribute As XmlAttribute
        ' Counts the invoices opened so far. It is used only to tell the user, in the error
        ' message, which invoice failed.
        Dim iTeller As Integer = 0

        If MaakXMLBestand() = True Then
            objXMLDoc.Load(Me.sVolledigPad)

            If Not objXMLDoc Is Nothing Then

                For Each dtRow As DataRow In PMdtExport.Select("")
                    If Not dtRow("Factuurnummer").ToString = sFaktuurnummer Then
                        iTeller = iTeller + 1
                        Try
                            If blnEersteKeer = False Then
                                ' The previous invoice's VAT lines are added before objXMLLevel2
                                ' moves to the new GLTransaction. At this point that element is
                                ' still the previous invoice's, and the number, date and currency
                                ' passed in still belong to it.
                                Invoegen9999RegelsExactOnlineXML(objXMLDoc, objXMLLevel2, sFaktuurnummer, sFactuurDatum, sValutacode)
                            End If
                            blnEersteKeer = False

                            ' These three values are updated only here. They therefore stay valid
                            ' for the closing VAT lines written when the next invoice starts or
                            ' after the loop.
                            sFaktuurnummer = dtRow("Factuurnummer").ToString
                            sFactuurDatum = dtRow("FactuurdatumExport").ToString
                            sValutacode = dtRow("Valutacode").ToString

                            'GLTransaction 
                            objXMLLevel1 = objXMLDoc.SelectSingleNode("/eExact/GLTransactions")
                            objXMLLevel2 = objXMLDoc.CreateElement("GLTransaction")
                            objXMLLevel1.AppendChild(objXMLLevel2)
                            objXMLAttribute = objXMLDoc.CreateAttribute("entry")
                            objXMLAttribute.Value = sFaktuurnummer
                            ' The invoice number becomes the entry attribute of the GLTransaction.
                            objXMLLevel2.Attributes.Append(objXMLAttribute)

                            'Journal
                            objXMLLevel3 = objXMLDoc.CreateElement("Journal")
                            objXMLLevel2.AppendChild(objXMLLevel3)
                            objXMLAttribute = objXMLDoc.CreateAttribute("code")
                            objXMLAttribute.Value = Me.sDagboekcode
                            objXMLLevel3.Attributes.Append(objXMLAttribute)

                            'GLTransactionLines
                            objXMLLevel3 = objXMLDoc.CreateElement("GLTransactionLine")
                            objXMLLevel2.AppendChild(objXMLLevel3)
                            objXMLAttribute = objXMLDoc.CreateAttribute("line")
                            objXMLAttribute.Value = "0"
                            objXMLLevel3.Attributes.Append(objXMLAttribute)

                            objXMLLevel4 = objXMLDoc.CreateElement("Date")
                            objXMLLevel3.AppendChild(objXMLLevel4)
                            objXMLLevel4.InnerText = dtRow("FactuurdatumExport").ToString
                            objXMLLevel4 = objXMLDoc.CreateElement("GLAccount")
                            objXMLLevel3.AppendChild(objXMLLevel4)
                            objXMLAttribute = objXMLDoc.CreateAttribute("code")
                            ' Only this header line uses KopGrootboekDebiteuren. The detail lines
                            ' book on SubGrootboekOmzet instead.
                            objXMLAttribute.Value = dtRow("KopGrootboekDebiteuren").ToString
                            objXMLLevel4.Attributes.Append(objXMLAttribute)
                            objXMLLevel4 = objXMLDoc.CreateElement("Description")
                            objXMLLevel3.AppendChild(objXMLLevel4)
                            objXMLLevel4.InnerText = dtRow("KopOmschrijving").ToString
                            objXMLLevel4 = objXMLDoc.CreateElement("InvoiceDate")
                            objXMLLevel3.AppendChild(objXMLLevel4)
                            objXMLLevel4.InnerText = dtRow("FactuurdatumExport").ToString
                            objXMLLevel4 = objXMLDoc.CreateElement("Account")
                            objXMLLevel3.AppendChild(objXMLLevel4)
                            objXMLAttribute = objXMLDoc.CreateAttribute("code")
                            objXMLAttribute.Value = dtRow("Klantnummer").ToString
                            objXMLLevel4.Attributes.Append(objXMLAttribute)
                            objXMLLevel5 = objXMLDoc.CreateElement("Name")
                            objXMLLevel4.AppendChild(objXMLLevel5)
                            objXMLLevel5.InnerText = dtRow("Bedrijfsnaam").ToString
                            objXMLLevel5 = objXMLDoc.CreateElement("Address")
                            objXMLLevel4.AppendChild(objXMLLevel5)
                            objXMLAttribute = objXMLDoc.CreateAttribute("type")
                            objXMLAttribute.Value = "VIS"
                            objXMLLevel5.Attributes.Append(objXMLAttribute)
                            objXMLAttribute = objXMLDoc.CreateAttribute("default")
                            objXMLAttribute.Value = "1"
                            ' The address element always gets type VIS and default 1.
                            objXMLLevel5.Attributes.Append(objXMLAttribute)

                            Dim objXMLLevel6 As XmlElement
                            objXMLLevel6 = objXMLDoc.CreateElement("AddressLine1")
                            objXMLLevel5.AppendChild(objXMLLevel6)
                            objXMLLevel6.InnerText = dtRow("Adres").ToString
                            objXMLLevel6 = objXMLDoc.CreateElement("PostalCode")
                            objXMLLevel5.AppendChild(objXMLLevel6)
                            objXMLLevel6.InnerText = dtRow("Postcode").ToString
                            objXMLLevel6 = objXMLDoc.CreateElement("City")
                            objXMLLevel5.AppendChild(objXMLLevel6)
                            objXMLLevel6.InnerText = dtRow("Plaats").ToString
                            objXMLLevel4 = objXMLDoc.CreateElement("Amount")
                            objXMLLevel3.AppendChild(objXMLLevel4)
                            objXMLLevel5 = objXMLDoc.CreateElement("Currency")
                            objXMLLevel4.AppendChild(objXMLLevel5)
                            objXMLAttribute = objXMLDoc.CreateAttribute("code")
                            objXMLAttribute.Value = dtRow("Valutacode").ToString
                            objXMLLevel5.Attributes.Append(objXMLAttribute)
                            objXMLLevel5 = objXMLDoc.CreateElement("Value")
                            objXMLLevel4.AppendChild(objXMLLevel5)
                            ' Amount and ForeignAmount carry the same gross value in the same
                            ' currency, with Rate fixed at 1.
                            objXMLLevel5.InnerText = dtRow("KopBrutoExport").ToString
                            objXMLLevel4 = objXMLDoc.CreateElement("ForeignAmount")
                            objXMLLevel3.AppendChild(objXMLLevel4)
                            objXMLLevel5 = objXMLDoc.CreateElement("Currency")
                            objXMLLevel4.AppendChild(objXMLLevel5)
                            objXMLAttribute = objXMLDoc.CreateAttribute("code")
                            objXMLAttribute.Value = dtRow("Valutacode").ToString
                            objXMLLevel5.Attributes.Append(objXMLAttribute)
                            objXMLLevel5 = objXMLDoc.CreateElement("Value")
                            objXMLLevel4.AppendChild(objXMLLevel5)
                            objXMLLevel5.InnerText = dtRow("KopBrutoExport").ToString
                            objXMLLevel5 = objXMLDoc.CreateElement("Rate")
                            objXMLLevel4.AppendChild(objXMLLevel5)
                            objXMLLevel5.InnerText = "1"
                        Catch ex As Exception
                            ' A failure while writing the header is reported together with the
                            ' invoice count. The loop then carries on with this row's detail line
                            ' under objXMLLevel2 as it stands at that point.
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het aanmaken van het exportbestand in regel " & iTeller.ToString & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                        End Try
                    End If
                    'Subregel 1
                    objXMLLevel3 = objXMLDoc.CreateElement("GLTransactionLine")
                    ' This runs for every row, including the first row of each invoice, so each
                    ' PMdtExport row gives exactly one detail GLTransactionLine in the current
                    ' GLTransaction.
                    objXMLLevel2.AppendChild(objXMLLevel3)
                    objXMLAttribute = objXMLDoc.CreateAttribute("line")
                    objXMLAttribute.Value = dtRow("Regelnummer").ToString
                    objXMLLevel3.Attributes.Append(objXMLAttribute)

                    objXMLLevel4 = objXMLDoc.CreateElement("Date")
                    objXMLLevel3.AppendChild(objXMLLevel4)
                    objXMLLevel4.InnerText = dtRow("FactuurdatumExport").ToString
                    objXMLLevel4 = objXMLDoc.CreateElement("GLAccount")
                    objXMLLevel3.AppendChild(objXMLLevel4)
                    objXMLAttribute = objXMLDoc.CreateAttribute("code")
                    objXMLAttribute.Value = dtRow("SubGrootboekOmzet").ToString
                    objXMLLevel4.Attributes.Append(objXMLAttribute)
                    objXMLLevel4 = objXMLDoc.CreateElement("Description")
                    objXMLLevel3.AppendChild(objXMLLevel4)
                    objXMLLevel4.InnerText = dtRow("SubOmschrijvingExport").ToString
                    objXMLLevel4 = objXMLDoc.CreateElement("Amount")
                    objXMLLevel3.AppendChild(objXMLLevel4)
                    objXMLLevel5 = objXMLDoc.CreateElement("Currency")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLAttribute = objXMLDoc.CreateAttribute("code")
                    objXMLAttribute.Value = dtRow("Valutacode").ToString
                    objXMLLevel5.Attributes.Append(objXMLAttribute)
                    objXMLLevel5 = objXMLDoc.CreateElement("Value")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtRow("SubNettoExport").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("VAT")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLAttribute = objXMLDoc.CreateAttribute("code")
                    ' The VAT code is given here without an amount. The VAT itself is booked per
                    ' code in the 9999 lines.
                    objXMLAttribute.Value = dtRow("BTWCode").ToString
                    objXMLLevel5.Attributes.Append(objXMLAttribute)
                    objXMLLevel5 = objXMLDoc.CreateElement("VATBaseAmount")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    ' VATBaseAmount repeats the net value, because a detail line's VAT base is its
                    ' own net amount.
                    objXMLLevel5.InnerText = dtRow("SubNettoExport").ToString
                    objXMLLevel4 = objXMLDoc.CreateElement("ForeignAmount")
                    objXMLLevel3.AppendChild(objXMLLevel4)
                    objXMLLevel5 = objXMLDoc.CreateElement("Currency")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLAttribute = objXMLDoc.CreateAttribute("code")
                    objXMLAttribute.Value = dtRow("Valutacode").ToString
                    objXMLLevel5.Attributes.Append(objXMLAttribute)
                    objXMLLevel5 = objXMLDoc.CreateElement("Value")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtRow("SubNettoExport").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("Rate")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = "1"
                    objXMLLevel5 = objXMLDoc.CreateElement("VATBaseAmount")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtRow("SubNettoExport").ToString

                Next
                ' After the loop the last invoice still lacks its VAT lines, since they are
                ' otherwise written only when a next invoice starts. This call adds them before
                ' the file is saved.
                Invoegen9999RegelsExactOnlineXML(objXMLDoc, objXMLLevel2, sFaktuurnummer, sFactuurDatum, sValutacode)
                objXMLDoc.Save(Me.sVolledigPad)
            End If
        End If
    End Sub

    Private Sub Invoegen9999RegelsExactOnlineXML(ByRef objXMLDoc As XmlDocument, ByRef objXMLLevel1 As XmlElement, ByVal sFactuurnummer As String, ByVal sFactuurdatum As String, ByVal sValutacode As String)
        Dim objXMLLevel5 As XmlElement
        Dim objXMLLevel6 As XmlElement = Nothing
        Dim objXMLLevel7 As XmlElement
        Dim objXMLAttribute As XmlAttribute

        Try
            ' Single quotes in the invoice number are doubled so the filter stays a single quoted
            ' literal. A number like A'1 becomes the filter Factuurnummer='A''1'.
            Dim rRows() As DataRow = PMdtGroupedByBTWCode.Select("Factuurnummer='" & sFactuurnummer.Replace("'", "''") & "'")
            For Each dtRow As DataRow In rRows
                objXMLLevel6 = objXMLDoc.CreateElement("GLTransactionLine")
                objXMLLevel1.AppendChild(objXMLLevel6)
                objXMLAttribute = objXMLDoc.CreateAttribute("line")
                objXMLAttribute.Value = "9999"
                objXMLLevel6.Attributes.Append(objXMLAttribute)

                objXMLLevel5 = objXMLDoc.CreateElement("Date")
                objXMLLevel6.AppendChild(objXMLLevel5)
                ' The Date is the invoice date passed in by the caller, the same date used on the
                ' invoice's other lines.
                objXMLLevel5.InnerText = sFactuurdatum
                objXMLLevel5 = objXMLDoc.CreateElement("GLAccount")
                objXMLLevel6.AppendChild(objXMLLevel5)
                objXMLAttribute = objXMLDoc.CreateAttribute("code")
                ' Each VAT code has its own ledger, taken from the grouped row.
                objXMLAttribute.Value = dtRow("BTWGrootboek").ToString
                objXMLLevel5.Attributes.Append(objXMLAttribute)
                objXMLLevel5 = objXMLDoc.CreateElement("Description")
                ' Description is written as an empty element.
                objXMLLevel6.AppendChild(objXMLLevel5)
                objXMLLevel5 = objXMLDoc.CreateElement("Amount")
                objXMLLevel6.AppendChild(objXMLLevel5)

                objXMLLevel7 = objXMLDoc.CreateElement("Currency")
                objXMLLevel5.AppendChild(objXMLLevel7)
                objXMLAttribute = objXMLDoc.CreateAttribute("code")
                objXMLAttribute.Value = sValutacode
                objXMLLevel7.Attributes.Append(objXMLAttribute)

                objXMLLevel7 = objXMLDoc.CreateElement("Value")
                objXMLLevel5.AppendChild(objXMLLevel7)
                ' Value is the summed VAT for this code, and VATBaseAmount is the summed net
                ' amount it applies to.
                objXMLLevel7.InnerText = dtRow("SomBTWExport").ToString
                objXMLLevel7 = objXMLDoc.CreateElement("VAT")
                objXMLLevel5.AppendChild(objXMLLevel7)
                objXMLAttribute = objXMLDoc.CreateAttribute("code")
                objXMLAttribute.Value = dtRow("BTWCode").ToString
                objXMLLevel7.Attributes.Append(objXMLAttribute)
                objXMLLevel7 = objXMLDoc.CreateElement("VATBaseAmount")
                objXMLLevel5.AppendChild(objXMLLevel7)
                objXMLLevel7.InnerText = dtRow("SomNettoExport").ToString

                objXMLLevel5 = objXMLDoc.CreateElement("ForeignAmount")
                objXMLLevel6.AppendChild(objXMLLevel5)
                objXMLLevel7 = objXMLDoc.CreateElement("Currency")
                objXMLLevel5.AppendChild(objXMLLevel7)
                objXMLAttribute = objXMLDoc.CreateAttribute("code")
                objXMLAttribute.Value = sValutacode
                objXMLLevel7.Attributes.Append(objXMLAttribute)
                objXMLLevel7 = objXMLDoc.CreateElement("Value")
                objXMLLevel5.AppendChild(objXMLLevel7)
                ' ForeignAmount repeats the VAT value and base in the same currency, with Rate
                ' fixed at 1.
                objXMLLevel7.InnerText = dtRow("SomBTWExport").ToString
                objXMLLevel7 = objXMLDoc.CreateElement("Rate")
                objXMLLevel5.AppendChild(objXMLLevel7)
                objXMLLevel7.InnerText = "1"
                objXMLLevel7 = objXMLDoc.CreateElement("VATBaseAmount")
                objXMLLevel5.AppendChild(objXMLLevel7)
                objXMLLevel7.InnerText = dtRow("SomNettoExport").ToString
            Next
        Catch ex As Exception
            ' Any failure while selecting or building these lines is shown to the user, and the
            ' method returns. Lines appended before the failure stay in the document.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het aanmaken van het exportbestand" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the transactions body with one transaction per invoice. Each has a header with
    ''' journal code, currency, invoice date, year/period, invoice number and due date. A total line
    ''' debits the gross amount to the debtor ledger and customer, and one credit detail line
    ''' follows per row with the net amount, VAT code and VAT value. Its /transactions root lookup
    ''' matches the skeleton built for iFinPakket 42.
    ''' </summary>
    Private Sub ExportTwinfieldXML()
        Dim sFactuurnummer As String = ""
        Dim sFactuurdatum As String = ""
        Dim sValutacode As String = ""
        ' Line id within the current transaction: 1 for the total line, then 2, 3 and so on for
        ' the detail lines.
        Dim iRegel As Integer = 0
        Dim sBoekperiode As String = ""

        Dim objXMLDoc As XmlDocument = New XmlDocument
        Dim objXMLLevel1 As XmlElement
        Dim objXMLLevel2 As XmlElement = Nothing
        Dim objXMLLevel3 As XmlElement = Nothing
        Dim objXMLLevel4 As XmlElement = Nothing
        Dim objXMLLevel5 As XmlElement
        Dim objXMLAttribute As XmlAttribute

        If MaakXMLBestand() = True Then
            objXMLDoc.Load(Me.sVolledigPad)

            If Not objXMLDoc Is Nothing Then
                For Each dtRow As DataRow In PMdtExport.Select("")
                    If Not dtRow("Factuurnummer").ToString = sFactuurnummer Then
                        sFactuurnummer = dtRow("Factuurnummer").ToString
                        sFactuurdatum = dtRow("FactuurdatumExport").ToString
                        sValutacode = dtRow("Valutacode").ToString
                        iRegel = 1
                        sBoekperiode = dtRow("Boekperiode").ToString
                        ' A one-digit Boekperiode gets a leading zero, so that period reads as
                        ' Boekjaar, a slash and two digits. Period 3 becomes 03, while 11 stays
                        ' 11.
                        If sBoekperiode.Length = 1 Then
                            sBoekperiode = "0" & sBoekperiode
                        End If

                        objXMLLevel1 = objXMLDoc.SelectSingleNode("/transactions")
                        objXMLLevel2 = objXMLDoc.CreateElement("transaction")
                        objXMLLevel1.AppendChild(objXMLLevel2)
                        ' All three transaction attributes are written with fixed values for every
                        ' invoice.
                        objXMLAttribute = objXMLDoc.CreateAttribute("destiny")
                        objXMLAttribute.Value = "temporary"
                        objXMLLevel2.Attributes.Append(objXMLAttribute)
                        objXMLAttribute = objXMLDoc.CreateAttribute("raisewarning")
                        objXMLAttribute.Value = "false"
                        objXMLLevel2.Attributes.Append(objXMLAttribute)
                        objXMLAttribute = objXMLDoc.CreateAttribute("autobalancevat")
                        objXMLAttribute.Value = "true"
                        objXMLLevel2.Attributes.Append(objXMLAttribute)

                        objXMLLevel3 = objXMLDoc.CreateElement("header")
                        objXMLLevel2.AppendChild(objXMLLevel3)
                        objXMLLevel4 = objXMLDoc.CreateElement("code")
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        ' The header carries the journal code and the currency once for the whole
                        ' transaction. The lines below carry no currency.
                        objXMLLevel4.InnerText = sDagboekcode
                        objXMLLevel4 = objXMLDoc.CreateElement("currency")
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        objXMLLevel4.InnerText = sValutacode
                        objXMLLevel4 = objXMLDoc.CreateElement("date")
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        objXMLLevel4.InnerText = sFactuurdatum
                        objXMLLevel4 = objXMLDoc.CreateElement("period")
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        objXMLLevel4.InnerText = dtRow("Boekjaar").ToString & "/" & sBoekperiode
                        objXMLLevel4 = objXMLDoc.CreateElement("invoicenumber")
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        objXMLLevel4.InnerText = sFactuurnummer
                        objXMLLevel4 = objXMLDoc.CreateElement("duedate")
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        objXMLLevel4.InnerText = dtRow("VervaldatumFactuurExport").ToString

                        ' objXMLLevel3 is left pointing at this lines element, so that later
                        ' detail rows of the same invoice append to it.
                        objXMLLevel3 = objXMLDoc.CreateElement("lines")
                        objXMLLevel2.AppendChild(objXMLLevel3)
                        objXMLLevel4 = objXMLDoc.CreateElement("line")
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        objXMLAttribute = objXMLDoc.CreateAttribute("type")
                        objXMLAttribute.Value = "total"
                        objXMLLevel4.Attributes.Append(objXMLAttribute)
                        objXMLAttribute = objXMLDoc.CreateAttribute("id")
                        objXMLAttribute.Value = iRegel.ToString
                        objXMLLevel4.Attributes.Append(objXMLAttribute)

                        objXMLLevel5 = objXMLDoc.CreateElement("dim1")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = dtRow("KopGrootboekDebiteuren").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("dim2")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        ' The total line uses Debiteurnummer as its second dimension, whereas
                        ' ExportKingXML books the debtor line on Klantnummer.
                        objXMLLevel5.InnerText = dtRow("Debiteurnummer").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("value")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = dtRow("KopBrutoExport").ToString
                        objXMLLevel5 = objXMLDoc.CreateElement("debitcredit")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = "debit"
                        objXMLLevel5 = objXMLDoc.CreateElement("description")
                        objXMLLevel4.AppendChild(objXMLLevel5)
                        objXMLLevel5.InnerText = dtRow("KopOmschrijving").ToString
                    End If

                    'Sub
                    iRegel = iRegel + 1
                    ' Each row adds one detail line. The first row of an invoice gets id 2 because
                    ' the total line took id 1.
                    objXMLLevel4 = objXMLDoc.CreateElement("line")
                    objXMLLevel3.AppendChild(objXMLLevel4)
                    objXMLAttribute = objXMLDoc.CreateAttribute("type")
                    objXMLAttribute.Value = "detail"
                    objXMLLevel4.Attributes.Append(objXMLAttribute)
                    objXMLAttribute = objXMLDoc.CreateAttribute("id")
                    objXMLAttribute.Value = iRegel.ToString
                    objXMLLevel4.Attributes.Append(objXMLAttribute)

                    objXMLLevel5 = objXMLDoc.CreateElement("dim1")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    ' Detail lines carry only dim1, the revenue ledger, with no customer
                    ' dimension.
                    objXMLLevel5.InnerText = dtRow("SubGrootboekOmzet").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("value")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtRow("SubNettoExport").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("debitcredit")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = "credit"
                    objXMLLevel5 = objXMLDoc.CreateElement("description")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtRow("SubOmschrijvingExport").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("vatcode")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    objXMLLevel5.InnerText = dtRow("BTWCode").ToString
                    objXMLLevel5 = objXMLDoc.CreateElement("vatvalue")
                    objXMLLevel4.AppendChild(objXMLLevel5)
                    ' VAT is given per detail line as vatvalue from SubBTWExport. No separate VAT
                    ' lines are written in this format.
                    objXMLLevel5.InnerText = dtRow("SubBTWExport").ToString
                Next
                objXMLDoc.Save(Me.sVolledigPad)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes an empty skeleton document for the package in iFinPakket to sVolledigPad and returns
    ''' True. When sVolledigPad is empty it returns False and writes nothing. The exporters rely on
    ''' the exact element paths created here:
    ''' KING_JOURNAAL/BOEKINGSGANGEN/BOEKINGSGANG/JOURNAALPOSTEN for 8, eExact/GLTransactions for
    ''' 41, and a bare transactions root for 42.
    ''' </summary>
    Private Function MaakXMLBestand() As Boolean

        Dim objXMLDoc As XmlDocument
        Dim objXMLLevel1 As XmlElement
        Dim objXMLLevel2 As XmlElement
        Dim objXMLLevel3 As XmlElement
        Dim objXMLLevel4 As XmlElement
        Dim objXMLAttribute As XmlAttribute

        ' These tags form a fixed chain of up to four levels, and an empty tag skips its level.
        ' This lets the three formats share one builder.
        Dim sOuterXMLTag As String = ""
        Dim sOuterXMLNamespace As String = ""
        Dim sBodyXMLTag As String = ""
        Dim sBodyChildXMLTag1 As String = ""
        Dim sBodyChildXMLTag2 As String = ""
        Dim sBodyChildXMLTag3 As String = ""
        Dim sBodyChildXMLTag3Value As String = ""
        Dim sBodyChildXMLTag4 As String = ""

        'Alleen XML-bestand aanmaken als er ook een exportpad is
        If Me.sVolledigPad = "" Then
            MaakXMLBestand = False
        Else
            ' Only codes 8, 41 and 42 set any tags.
            Select Case Me.iFinPakket
                Case 8 ' King
                    sOuterXMLTag = "KING_JOURNAAL"
                    sOuterXMLNamespace = "King-XML.xsd"
                    sBodyXMLTag = "BOEKINGSGANGEN"
                    sBodyChildXMLTag1 = "BOEKINGSGANG"
                    sBodyChildXMLTag2 = "BG_OMSCHRIJVING"
                    sBodyChildXMLTag3 = "BG_DEFINITIEF"
                    sBodyChildXMLTag3Value = "false"
                    sBodyChildXMLTag4 = "JOURNAALPOSTEN"
                Case 41 ' Exact Online
                    sOuterXMLTag = "eExact"
                    sOuterXMLNamespace = "eExact-XML.xsd"
                    sBodyXMLTag = "GLTransactions"
                Case 42 ' Twinfield
                    ' Code 42 sets only the root tag, so its skeleton has no schema attributes and
                    ' no body elements.
                    sOuterXMLTag = "transactions"
            End Select

            objXMLDoc = New XmlDocument
            objXMLLevel1 = objXMLDoc.CreateElement(sOuterXMLTag)
            objXMLDoc.AppendChild(objXMLLevel1)
            ' Only formats with a schema file name get the xsi prefix and a
            ' noNamespaceSchemaLocation attribute naming that file. Declaring xmlns:xsi on the
            ' root makes the prefix valid for the attribute that follows.
            If Not sOuterXMLNamespace = "" Then
                objXMLAttribute = objXMLDoc.CreateAttribute("xmlns", "xsi", "http://www.w3.org/2000/xmlns/")
                objXMLAttribute.Value = "http://www.w3.org/2001/XMLSchema-instance"
                objXMLLevel1.Attributes.Append(objXMLAttribute)
                objXMLAttribute = objXMLDoc.CreateAttribute("xsi", "noNamespaceSchemaLocation", "http://www.w3.org/2001/XMLSchema-instance")
                objXMLAttribute.Value = sOuterXMLNamespace
                objXMLLevel1.Attributes.Append(objXMLAttribute)
            End If
            If Not sBodyXMLTag = "" Then
                objXMLLevel2 = objXMLDoc.CreateElement(sBodyXMLTag)
                objXMLLevel1.AppendChild(objXMLLevel2)
                If Not sBodyChildXMLTag1 = "" Then
                    objXMLLevel3 = objXMLDoc.CreateElement(sBodyChildXMLTag1)
                    objXMLLevel2.AppendChild(objXMLLevel3)
                    If Not sBodyChildXMLTag2 = "" Then
                        objXMLLevel4 = objXMLDoc.CreateElement(sBodyChildXMLTag2)
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        ' BG_OMSCHRIJVING stays empty when sOmschrijving is empty.
                        If Not Me.sOmschrijving = "" Then
                            objXMLLevel4.InnerText = Me.sOmschrijving
                        End If
                    End If
                    If Not sBodyChildXMLTag3 = "" Then
                        objXMLLevel4 = objXMLDoc.CreateElement(sBodyChildXMLTag3)
                        objXMLLevel3.AppendChild(objXMLLevel4)
                        If Not sBodyChildXMLTag3Value = "" Then
                            ' BG_DEFINITIEF is always written with the text false.
                            objXMLLevel4.InnerText = sBodyChildXMLTag3Value
                        End If
                    End If
                    ' JOURNAALPOSTEN is created empty. ExportKingXML later finds it by path and
                    ' appends one JOURNAALPOST per invoice.
                    If Not sBodyChildXMLTag4 = "" Then
                        objXMLLevel4 = objXMLDoc.CreateElement(sBodyChildXMLTag4)
                        objXMLLevel3.AppendChild(objXMLLevel4)
                    End If
                End If
            End If

            ' Save replaces any existing file at the path, so each export starts from a fresh
            ' skeleton.
            objXMLDoc.Save(Me.sVolledigPad)

            MaakXMLBestand = True
        End If
    End Function

    ''' <summary>
    ''' Records an export run in tblExportBatch in two steps, chosen by blnExportDone. While it is
    ''' False, a new row is inserted with description, file, invoice totals, employee and invoice
    ''' count, and iBatchID is set to the newest id. Once it is True, that same row is updated with
    ''' the description and the current file name and path. Both steps append a timed summary to
    ''' sKlaarMelding.
    ''' </summary>
    Private Sub UpdateBatchInfo()
        Dim hashFieldValues = New Hashtable

        ' Looks up the package name by iFinPakketDb. An empty result leaves the description
        ' without the " naar " suffix.
        Dim sFinPakketNaam As String = PMdb.GetValue("FinPakket", "tblFinpakket", "Finpak_id=" & Me.iFinPakketDb.ToString, "").ToString
        ' Descr reads "Export PM-Record d.d. ", then today's date as dd-MM-yyyy, then " naar " and
        ' the package name when one was found.
        Dim sDescr As String = "Export PM-Record d.d. " & Format(DateTime.Today, "dd-MM-yyyy") & IIf(Not sFinPakketNaam = "", " naar " & sFinPakketNaam, "").ToString
        hashFieldValues.Add("Descr", sDescr)
        ' FileName and FilePath are written on both steps, so the update step replaces them with
        ' the values current at that moment.
        hashFieldValues.Add("FileName", Me.sVolledigBestand)
        hashFieldValues.Add("FilePath", Me.sPadExport)

        If Me.blnExportDone = False Then
            ' Dit is de eerste keer. Er moet nog een batchregel gemaakt worden en na het aanmaken van het XML-bestand geactualiseerd worden.
            Dim sTotalNetto As String = "-"
            ' "-" is kept as the stored and reported value for each total when the query fails.
            Dim sTotalBTW As String = "-"
            Dim sTotalBruto As String = "-"
            ' The query has no WHERE clause, so it totals every joined row of tblExportCalcKop and
            ' tblExportCalcSub. VAT is summed at five decimals and rounded to two only once, which
            ' can differ from rounding per line. Two lines with a VAT part of 0.0147 each sum to
            ' 0.0294 and round to 0.03, where rounding each line first gives 0.02. Bruto is the
            ' net sum plus that rounded VAT.
            Dim sSQL As String = "SELECT CONVERT(NUMERIC(10,2),SUM(tblExportCalcSub.Prijs)) AS TotalNetto, " &
                                     "CONVERT(NUMERIC(10,2),ROUND(SUM(CAST(tblExportCalcSub.Prijs * (tblExportCalcSub.BTWTarief/100) AS DECIMAL(18,5))),2)) AS TotalBTW, " &
                                     "CONVERT(NUMERIC(10,2),SUM(tblExportCalcSub.Prijs) + ROUND(SUM(CAST(tblExportCalcSub.Prijs * (tblExportCalcSub.BTWTarief/100) AS DECIMAL(18,5))),2)) AS TotalBruto " &
                                 "FROM tblExportCalcKop INNER JOIN tblExportCalcSub ON tblExportCalcKop.FaktuurNr = tblExportCalcSub.FaktuurNr "

            ' Any failure of the query or of reading its three columns is ignored, which leaves
            ' the "-" values in place.
            Try
                Dim drGetData As DataRow = Me.PMdb.GetRecord(sSQL)
                sTotalNetto = drGetData("TotalNetto").ToString
                sTotalBTW = drGetData("TotalBTW").ToString
                sTotalBruto = drGetData("TotalBruto").ToString
            Catch ex As Exception
            End Try
            hashFieldValues.Add("TotalNetto", sTotalNetto)
            hashFieldValues.Add("TotalBTW", sTotalBTW)
            hashFieldValues.Add("TotalBruto", sTotalBruto)

            ' The invoice count and employee are written only on insert. The update step leaves
            ' them unchanged.
            hashFieldValues.Add("Employee", Application.PersoonID)
            hashFieldValues.Add("InvoiceCount", Me.iFactuurAantal)

            ' The insert returns no id, so iBatchID is found afterwards.
            Me.PMdb.InsertRecord("tblExportBatch", hashFieldValues)

            Try
                ' The highest id in tblExportBatch is taken as the row just inserted. If GetMax
                ' fails or its result cannot be converted to Long, iBatchID becomes 0.
                Me.iBatchID = CLng(Me.PMdb.GetMax("id", "tblExportBatch"))
            Catch ex As Exception
                Me.iBatchID = 0
            End Try

            ' The insert summary lists the batch id, file, invoice count and the three totals, or
            ' "-" for totals that could not be read.
            Me.sKlaarMelding &= Environment.NewLine() & Format(DateTime.Now, "HH:mm:ss") & "   Opslaan van batchinformatie met succes afgerond." & Environment.NewLine() & Environment.NewLine() &
                "BatchID" & vbTab & vbTab & Me.iBatchID.ToString & Environment.NewLine() &
                "Bestand" & vbTab & vbTab & Me.sVolledigPad & Environment.NewLine() &
                "Aantal facturen" & vbTab & Me.iFactuurAantal.ToString & Environment.NewLine() &
                "Totaal netto" & vbTab & sTotalNetto & Environment.NewLine() &
                "Totaal btw" & vbTab & sTotalBTW & Environment.NewLine() &
                "Totaal bruto" & vbTab & sTotalBruto
        Else
            ' de actualisatie, nu met de juiste bestandsnaam
            Dim hashAndKey = New Hashtable
            ' The update is restricted to the row whose id was stored by the insert step.
            hashAndKey.Add("id", Me.iBatchID)
            ' Only Descr, FileName and FilePath are rewritten. The totals, employee and invoice
            ' count from the insert stay as they were.
            Me.PMdb.UpdateRecords("tblExportBatch", hashFieldValues, hashAndKey)

            ' The update summary repeats only the batch id and the file path, without the totals.
            Me.sKlaarMelding &= Environment.NewLine() & Format(DateTime.Now, "HH:mm:ss") & "   Actualiseren van batchinformatie met succes afgerond." & Environment.NewLine() & Environment.NewLine() &
                "BatchID" & vbTab & vbTab & Me.iBatchID.ToString & Environment.NewLine() &
                "Bestand" & vbTab & vbTab & Me.sVolledigPad & Environment.NewLine
        End If

    End Sub

End Class
