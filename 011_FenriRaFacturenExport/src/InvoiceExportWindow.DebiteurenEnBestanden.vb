' Builds debtor (customer) export lines for the invoice export window and writes export data to
' text files or Excel workbooks. VulDebiteurArray gathers the relation IDs found in PMdtExport and
' queries customer, address and contact data for them. It then formats one line per returned
' customer into the shared sDebiteurArray, using the layout chosen by iFinPakket. WriteToCSV
' writes such an array as ASCII text lines. WriteToExcel fills a new workbook from delimited lines
' and/or DataTables and sends every data cell through WriteToExcelRange, so date-like text is
' stored as a date.
Imports System.Data


''' <summary>
''' Interaction logic for InvoiceExportWindow.xaml
''' </summary>
Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

#Region "Private declarations and properties"

#End Region

#Region "Private subs and functions"

    ''' <summary>
    ''' Rebuilds sDebiteurArray from the customers referenced in PMdtExport, one formatted line per
    ''' customer row returned by the query.
    ''' </summary>
    Private Sub VulDebiteurArray()
        ' Index of the next sDebiteurArray slot; it ends equal to the number of result rows.
        Dim i As Integer = 0
        Dim sRegel As String = ""
        Dim bEersteRecordInLus As Boolean = True 'vlag.
        ' Starts at -1 so the first RelatieID read always counts as new.
        Dim iRelatieIDvorig As Long = -1
        ' Every contact column in the SELECT below uses the same two-step rule. If the relation
        ' has no contact marked IsDefault=1, the value is the MAX over all of its contacts;
        ' otherwise it is the MAX over the default contacts only. Geslacht and Aanhef test the
        ' last four characters of the salutation: "De heer" ends in "heer" and gives M/DHR, and
        ' any other salutation gives V/MVR. Because of MAX, a relation with several contacts gets
        ' V if any of them has V.
        Dim sSQL As String
        Dim sSQLcomma As String
        Dim sRelIDs As String = ""

        'query opstellen
        'relatieId's van alle records in PMdtExport
        sSQL = " SELECT tblNAW.RelatieID " & _
               ", Klanten.KlantNr AS Debiteurnummer" & _
               ", Klanten.Bankrekeningnummer, Klanten.BIC, Klanten.Betalingstermijn " & _
               ", tblNAW.BedrijfsNaam " & _
               ", CASE WHEN Adres Is Null OR Adres='' THEN '-' ELSE Adres END AS Adres, Postcode, Plaats " & _
               ",'NL' AS Land, LandIso2, LandIso3 " & _
               ", tblNAW.ZoekCode " & _
               ", tblNAW.TelNr AS Telefoon " & _
               ", tblNAW.FaxNr AS Fax " & _
               ", tblNAW.[Internet-adres] AS Internet " & _
               ", Klanten.[OB-nummer] AS BTWNummer " & _
               ", (CASE WHEN (SELECT count(1) FROM tblPersonen c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID = k.RelatieID AND k.PersoonID = c.ID)=0 " & _
               "THEN (SELECT MAX(CASE WHEN c.Tussenvoegsels IS NULL OR c.Tussenvoegsels='' THEN '' ELSE c.tussenvoegsels + ' ' END + c.Achternaam) " & _
               "FROM tblPersonen c, tblRelatieContactpersonen k WHERE tblNAW.RelatieID = k.RelatieID AND k.PersoonID = c.ID) " & _
               "ELSE (SELECT MAX(CASE WHEN c.Tussenvoegsels IS NULL OR c.Tussenvoegsels='' THEN '' ELSE c.tussenvoegsels + ' ' END + c.Achternaam) " & _
               "FROM tblPersonen c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID = k.RelatieID AND k.PersoonID = c.ID) " & _
               "END) AS Naam " & _
               ", (CASE WHEN (SELECT count(1) FROM tblPersonen c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID = k.RelatieID AND k.PersoonID = c.ID)=0 " & _
               "THEN (SELECT MAX((CASE WHEN RIGHT(m.Aanhef,4)<> 'heer' THEN 'V' ELSE 'M' END)) FROM tblPersonen  c, tblRelatieContactpersonen k, tblAanhef m WHERE tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID AND c.AanhefID = m.ID) " & _
               "ELSE (SELECT MAX((CASE WHEN RIGHT(m.Aanhef,4)<> 'heer' THEN 'V' ELSE 'M' END)) FROM tblPersonen  c, tblRelatieContactpersonen k, tblAanhef m WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID AND c.AanhefID = m.ID) " & _
               "END) AS Geslacht " & _
               ", (CASE WHEN (SELECT count(1) FROM tblPersonen c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID)=0 " & _
               "THEN (SELECT MAX((CASE WHEN RIGHT(m.Aanhef,4)<> 'heer' THEN 'MVR' ELSE 'DHR' END)) FROM tblPersonen  c, tblRelatieContactpersonen k, tblAanhef m WHERE tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID AND c.AanhefID = m.ID) " & _
               "ELSE (SELECT MAX((CASE WHEN RIGHT(m.Aanhef,4)<> 'heer' THEN 'MVR' ELSE 'DHR' END)) FROM tblPersonen  c, tblRelatieContactpersonen k, tblAanhef m WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID AND c.AanhefID = m.ID) " & _
               "END) AS Aanhef " & _
               ", (CASE WHEN (SELECT count(1) FROM tblPersonen c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID)=0 " & _
               "THEN (SELECT MAX(c.Voorletters) FROM tblPersonen  c, tblRelatieContactpersonen k WHERE tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID) " & _
               "ELSE (SELECT MAX(c.Voorletters) FROM tblPersonen  c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID) " & _
               "END) AS Voorletters " & _
               ", (CASE WHEN (SELECT count(1) FROM tblPersonen c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID)=0 " & _
               "THEN (SELECT MAX(k.Mobiel) FROM tblPersonen  c, tblRelatieContactpersonen k WHERE tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID) " & _
               "ELSE (SELECT MAX(k.Mobiel) FROM tblPersonen  c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID) " & _
               "END) AS Mobiel " & _
               ", (CASE WHEN (SELECT count(1) FROM tblPersonen c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID)=0 " & _
               "THEN (SELECT MAX(k.Email) FROM tblPersonen  c, tblRelatieContactpersonen k WHERE tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID) " & _
               "ELSE (SELECT MAX(k.Email) FROM tblPersonen  c, tblRelatieContactpersonen k WHERE IsDefault=1 AND tblNAW.RelatieID=k.RelatieID AND k.PersoonID=c.ID) " & _
               "END) AS Email"

        ' The LEFT OUTER JOIN keeps customers without an address of AdresTypeID 1. For them
        ' Postcode, Plaats and the ISO codes come back NULL, and Adres becomes '-' through the
        ' CASE in the SELECT. Straat, Huisnummer and Huisnummertoevoeging are concatenated with a
        ' space only before the house number, so street "Dorpsstraat", number "5" and suffix "a"
        ' give "Dorpsstraat 5a".
        sSQL = sSQL + " FROM tblNAW " & _
                      "INNER JOIN Klanten ON tblNAW.RelatieID=Klanten.RelatieID " & _
                      "LEFT OUTER JOIN (" & _
                         "SELECT tblRelatieAdressen.RelatieID, " & _
                            "ISNULL(NULLIF(tblAdressen.Straat,''),'') + " & _
                            "ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + " & _
                            "ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') " & _
                            "AS Adres, tblAdressen.Postcode, tblAdressen.Plaats" & _
                            ", tblIsoLanden.Naam AS Land, tblIsoLanden.IsoCode2 AS LandIso2, tblIsoLanden.IsoCode3 AS LandIso3 " & _
                         "FROM (Klanten INNER JOIN (tblRelatieAdressen " & _
                         "INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) " & _
                         "ON Klanten.RelatieID = tblRelatieAdressen.RelatieID) " & _
                         "INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID " & _
                         "WHERE AdresTypeID=1" & _
                      ") AS AdresRelaties ON AdresRelaties.RelatieID = tblNAW.RelatieID"

        ' The WHERE clause limits the query to an IN list of the relation IDs collected from
        ' PMdtExport.
        sSQLcomma = " WHERE tblNAW.RelatieID in ("

        'volledige SQL bepalen
        For Each ROW In PMdtExport.Select("")
            ' Only a change from the previous row adds an ID, so consecutive repeats are
            ' collapsed. A repeat that is not adjacent is listed again, which the IN clause
            ' tolerates. For example, IDs 7, 7, 9, 7 give "7, 9, 7".
            If CType(ROW("RelatieID"), Long) <> iRelatieIDvorig Then
                iRelatieIDvorig = CType(ROW("RelatieID"), Long)
                ' A separator is added before every ID except the first, so the list has no
                ' leading comma.
                If Not bEersteRecordInLus Then
                    sRelIDs = sRelIDs & ", "
                End If
                bEersteRecordInLus = False
                sRelIDs = sRelIDs & iRelatieIDvorig.ToString
            End If
        Next

        sSQLcomma = sSQLcomma & sRelIDs & ")"

        sSQL = sSQL + sSQLcomma

        Dim dtResult As DataTable

        dtResult = New DataTable
        ' The result table has one row per matching customer; its columns are named by the aliases
        ' in the SELECT above.
        PMdb.GetData(sSQL, dtResult) 'standaard deel uitvoeren

        ' The entries are cleared before refilling. ReDim Preserve at index 0 then shrinks the
        ' array to one slot, so after at least one row its length equals the row count. When the
        ' query returns no rows, the array keeps its former length with every entry set to
        ' Nothing.
        If sDebiteurArray IsNot Nothing Then
            Array.Clear(sDebiteurArray, 0, sDebiteurArray.Length)
        End If
        For Each row In dtResult.Select("")
            ReDim Preserve sDebiteurArray(i)

            ' DBNull values become empty strings through ToString, so the empty checks below also
            ' cover NULL columns.
            Dim sZoekcode As String = row("Zoekcode").ToString
            Dim sNaam As String = row("Bedrijfsnaam").ToString
            Dim sEmail As String = row("Email").ToString
            Dim sBTW As String = row("BTWNummer").ToString

            ' Each recognised iFinPakket value produces its own line format. A value with no
            ' matching Case leaves sRegel empty, and an empty line is still stored for that
            ' customer.
            Select Case iFinPakket
                Case 1 'yuki
                    Dim sFaktuurMeth As String
                    Dim sLand As String
                    Dim sAanhefAdm As String

                    ' The value is looked up once per customer row, with the condition [Default] =
                    ' 1 on tblGrbDeb, and written as the last column of the line.
                    sFaktuurMeth = PMdb.GetValue("Deb_id", "tblGrbDeb", "[Default] = 1", "").ToString

                    ' A Dutch address keeps the two-letter code and every other address uses the
                    ' three-letter code. The one exception is DEU, which is rewritten to DUI. An
                    ' address without ISO codes yields an empty country.
                    sLand = IIf(row("LandIso2").ToString = "NL", "NL", row("LandIso3").ToString)
                    If sLand = "DEU" Then
                        sLand = "DUI"
                    End If

                    ' The contact name gets the initials in front only when both are present, so
                    ' initials alone never produce a name.
                    sAanhefAdm = row("Naam").ToString

                    Dim sVoorletters As String = row("Voorletters").ToString
                    If sAanhefAdm <> "" AndAlso sVoorletters <> "" Then
                        sAanhefAdm = sVoorletters & " " & sAanhefAdm
                    End If

                    'kolomlimieten maximeren
                    If sZoekcode.Length > 20 Then
                        ' The search code is cut to its first 20 characters, for example a
                        ' 25-character code keeps characters 1 to 20.
                        sZoekcode = sZoekcode.Substring(0, 20)
                    End If

                    ' Tab-separated layout of 18 columns. The BTW number is preceded by a status
                    ' text derived from whether it is empty. The double tab after the bank account
                    ' leaves column 17 empty before the value from tblGrbDeb.
                    sRegel = row("Debiteurnummer").ToString & vbTab & _
                    sZoekcode & vbTab & _
                    sNaam & vbTab & _
                    sAanhefAdm & vbTab & _
                    row("Adres").ToString & vbTab & _
                    row("Postcode").ToString & vbTab & _
                    row("Plaats").ToString & vbTab & _
                    sLand & vbTab & _
                    row("Telefoon").ToString & vbTab & _
                    row("Mobiel").ToString & vbTab & _
                    row("Fax").ToString & vbTab & _
                    sEmail & vbTab & _
                    row("Internet").ToString & vbTab & _
                    IIf(sBTW = "", "Niet BTW-plichtig", "BTW-plichtig") & vbTab & sBTW & vbTab & _
                    row("Bankrekeningnummer").ToString & vbTab & vbTab & _
                    sFaktuurMeth

                Case 12 '3E Livius

                    ' The salutation stays empty when there is no contact name, so field 104 is
                    ' then written empty.
                    Dim sAanhefAdm As String = ""
                    Dim sVoorletters As String

                    'naam samenstellen
                    Dim sContactNaam As String = row("Naam").ToString
                    If sContactNaam <> "" Then
                        ' Any Geslacht other than "V", including empty, produces "De heer".
                        If row("Geslacht").ToString = "V" Then
                            sAanhefAdm = sAanhefAdm + "Mevrouw"
                        Else
                            sAanhefAdm = sAanhefAdm + "De heer"
                        End If
                        sVoorletters = row("Voorletters").ToString
                        If sVoorletters <> "" Then
                            sAanhefAdm = sAanhefAdm & " " & sVoorletters
                        End If
                        ' A contact with Geslacht V, initials "A.B." and name "Smit" gives
                        ' "Mevrouw A.B. Smit"; the result is then cut to 35 characters.
                        sAanhefAdm = sAanhefAdm & " " & sContactNaam
                    End If

                    'kolomlimieten maximeren
                    If sAanhefAdm.Length > 35 Then
                        sAanhefAdm = sAanhefAdm.Substring(0, 35)
                    End If
                    ' Search code is limited to 10 characters and company name to 35 for this
                    ' layout.
                    If sZoekcode.Length > 10 Then
                        sZoekcode = sZoekcode.Substring(0, 10)
                    End If
                    If sNaam.Length > 35 Then
                        sNaam = sNaam.Substring(0, 35)
                    End If

                    Dim sPlaats35 As String
                    ' Postcode and place share one field: "1234 AB" plus a 30-character place
                    ' gives 38 characters, which are cut to 35.
                    sPlaats35 = row("Postcode").ToString & " " & row("Plaats").ToString
                    If sPlaats35.Length > 35 Then
                        sPlaats35 = sPlaats35.Substring(0, 35)
                    End If

                    ' The line starts with the record marker "101" followed by pipe-separated
                    ' key=value pairs. There is no key 106, because postcode and place both go
                    ' into 107.
                    sRegel = "101|101=" & row("Debiteurnummer").ToString & "|102=" & sZoekcode & "|103=" & sNaam & _
                               "|104=" & sAanhefAdm & _
                               "|105=" & row("Adres").ToString & _
                               "|107=" & sPlaats35 & _
                               "|108=" & row("Telefoon").ToString & _
                               "|110=" & row("Bankrekeningnummer").ToString & _
                               "|111=" & row("Betalingstermijn").ToString & _
                               "|116=" & sBTW & _
                               "|120=" & sEmail & _
                               "|350=" & row("BIC").ToString


                Case 38 'InterDate

                    ' Comma-separated positional layout. Each value is passed through
                    ' PMfuncties.ZetChr34, and the bare commas are empty fields that keep later
                    ' values at fixed positions. Land here is the constant 'NL' from the outer
                    ' SELECT, not the country name from the address join, so this column is the
                    ' same for every customer.
                    sRegel = PMfuncties.ZetChr34(row("Debiteurnummer").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Bedrijfsnaam").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Adres").ToString) & "," & _
                              "," & _
                              PMfuncties.ZetChr34(row("Postcode").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Plaats").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Land").ToString) & "," & _
                              PMfuncties.ZetChr34(row("ZoekCode").ToString) & "," & _
                              "," & _
                              PMfuncties.ZetChr34(row("Telefoon").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Fax").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Naam").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Geslacht").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Aanhef").ToString) & "," & _
                              PMfuncties.ZetChr34(row("Voorletters").ToString) & "," & _
                              ",,,,,,,,,,,," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("J") & "," & _
                              "," & _
                              PMfuncties.ZetChr34("N") & "," & _
                              ",,,,,,,," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & "," & _
                              PMfuncties.ZetChr34("0") & ",,,," & _
                              PMfuncties.ZetChr34(sBTW) & ","

                ' Semicolon-separated layout in which the contact salutation, email, company name,
                ' address and place are passed through PMfuncties.ZetChr34.
                Case 43 'Unit4 Multivers

                    Dim sAanhefAdm As String = ""
                    Dim sVoorletters As String
                    'naam samenstellen
                    sNaam = row("Naam").ToString
                    If sNaam <> "" Then
                        If row("Geslacht").ToString = "V" Then
                            sAanhefAdm = sAanhefAdm + "Mevr."
                        Else
                            sAanhefAdm = sAanhefAdm + "De heer"
                        End If
                        sVoorletters = row("Voorletters").ToString
                        If sVoorletters <> "" Then
                            sAanhefAdm = sAanhefAdm & " " & sVoorletters
                        End If
                        ' Initials "A.B." with name "Smit" and Geslacht M give "De heer A.B.
                        ' Smit", which is wrapped by ZetChr34 only when a contact name exists.
                        sAanhefAdm = sAanhefAdm & " " & sNaam
                        'alles tussen aanhalingstekens
                        sAanhefAdm = PMfuncties.ZetChr34(sAanhefAdm)
                    End If

                    ' An empty email is left bare, so an empty field stays empty between its
                    ' semicolons.
                    If sEmail <> "" Then sEmail = PMfuncties.ZetChr34(sEmail)

                    'naam beperken
                    If sZoekcode.Length > 10 Then
                        ' Search code is limited to 10 characters, e.g. a 12-character code keeps
                        ' the first 10.
                        sZoekcode = sZoekcode.Substring(0, 10)
                    End If


                    ' The salutation appears twice, in the third field and again after the
                    ' telephone number. The place is upper-cased after the postcode, and every
                    ' line ends with the fixed text "Importdebiteur" followed by a semicolon.
                    sRegel = sZoekcode & ";" & _
                              PMfuncties.ZetChr34(row("Bedrijfsnaam").ToString) & ";" & _
                              sAanhefAdm & ";" & _
                              PMfuncties.ZetChr34(row("Adres").ToString) & ";" & _
                              PMfuncties.ZetChr34(row("Postcode").ToString & " " & row("Plaats").ToString.ToUpper) & ";" & _
                              row("Telefoon").ToString & ";" & _
                              sAanhefAdm & ";;;;;" & _
                              sBTW & ";" & _
                              row("Mobiel").ToString & ";" & _
                              sEmail & ";;;;" & _
                              "Importdebiteur" & ";"

                Case Else
                    'niets
            End Select

            ' Each result row gets a slot whether or not a layout matched. sRegel is cleared so no
            ' earlier line can carry over into the next row.
            sDebiteurArray(i) = sRegel
            sRegel = ""
            i = i + 1

        Next

    End Sub

    ''' <summary>
    ''' Writes one line per array entry and overwrites any existing file at sPath.
    ''' </summary>
    Private Sub WriteToCSV(ByVal sArray() As String, ByVal sPath As String)

        ' A Nothing array writes nothing, so an existing file at sPath is left as it was.
        If Not sArray Is Nothing Then
            ' ASCII encoding replaces characters outside 7-bit ASCII with '?', so accented letters
            ' in names or places do not survive.
            System.IO.File.WriteAllLines(sPath, sArray, System.Text.Encoding.ASCII)
        End If

    End Sub


    ''' <summary>
    ''' Fills a new workbook in one of three modes depending on which inputs are given. The first
    ''' mode writes delimited lines only. The second writes one DataTable by column names. The third
    ''' writes invoice lines, each followed by its matching rows from two DataTables. Any other
    ''' combination of inputs writes only the header row before saving.
    ''' </summary>
    Private Sub WriteToExcel(ByVal sPath As String, ByVal sKolomKoppen As String, ByVal sBladnaam As String, Optional ByVal sDelimiter As String = "|", Optional ByVal sArray() As String = Nothing, Optional ByVal dTable1 As DataTable = Nothing, Optional ByVal dTable2 As DataTable = Nothing, Optional ByVal sKolomNamen As String = "", Optional ByVal iAantalBladen As Integer = 1, Optional indexFactuurKolom As Integer = -1, Optional ByVal sKolomNaamFactuurnummer As String = "Factuurnummer", Optional indexOmschrijvingKolom As Integer = -1)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWb As Microsoft.Office.Interop.Excel.Workbook
        Dim xlSh As Microsoft.Office.Interop.Excel.Worksheet
        Dim arrKoppen() As String
        Dim sBregelArray() As String
        Dim iCol, iCel, iReg, iRij As Integer

        Try
            ' Reuses an Excel instance that is already running. A new instance is created only
            ' when none can be obtained.
            xlApp = GetObject(, "Excel.Application")
        Catch ex As Exception
            ' Create a new instance of Excel and get the Application object.
            xlApp = New Microsoft.Office.Interop.Excel.Application
        End Try

        ' Screen updating is off while cells are filled one by one and is switched back on before
        ' the method ends.
        xlApp.ScreenUpdating = False

        'nieuwe werkmap klaarzetten
        xlWb = xlApp.Workbooks.Add(iAantalBladen)
        'huidige werkblad gebruiken als Activesheet
        xlSh = CType(xlWb.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
        'werkblad benamen
        xlSh.Name = sBladnaam


        'kolomkoppen schrijven naar eerste regel
        'kolomkoppen-string naar array
        arrKoppen = Strings.Split(sKolomKoppen, sDelimiter)
        ' Row 1 holds the headers, one per delimited part of sKolomKoppen. Data rows are written
        ' at iRij + 1, so the first data row lands on worksheet row 2.
        iCel = 0
        iRij = 0
        For iCol = 0 To arrKoppen.GetLength(0) - 1
            iCel = iCel + 1
            xlApp.Cells(1, iCel) = arrKoppen(iCol)
        Next

        ' Line mode: each entry of sArray is split on the delimiter and its parts fill consecutive
        ' cells of one worksheet row.
        If dTable1 Is Nothing And Not sArray Is Nothing Then
            For iReg = 0 To sArray.GetLength(0) - 1
                iRij = iRij + 1
                iCel = 0
                sBregelArray = Strings.Split(sArray(iReg), sDelimiter)
                For iCol = 0 To sBregelArray.Length - 1
                    iCel = iCel + 1
                    WriteToExcelRange(xlApp.Cells(iRij + 1, iCel), sBregelArray(iCol))
                Next
            Next
        ElseIf sArray Is Nothing And dTable2 Is Nothing Then
            'dtable over de kolommen lopen en vanuit tabel waarden plaatsen
            Dim arrNamen() As String = Strings.Split(sKolomNamen, sDelimiter)
            Dim dColumn As DataColumn
            ' Table mode: the columns come from sKolomNamen in that order. A name missing from
            ' dTable1 raises an error that is caught, which leaves that cell empty while the
            ' remaining columns still line up.
            For Each ROW As DataRow In dTable1.Rows
                iRij = iRij + 1
                iCel = 0
                For iCol = 0 To arrNamen.GetLength(0) - 1
                    iCel = iCel + 1
                    Try
                        dColumn = dTable1.Columns(arrNamen(iCol))
                        WriteToExcelRange(xlApp.Cells(iRij + 1, iCel), ROW(dColumn.ColumnName))
                    Catch ex As Exception

                    End Try
                Next
            Next
        ElseIf Not sArray Is Nothing And Not dTable1 Is Nothing And Not dTable2 Is Nothing Then
            ' Grouped mode: every line of sArray is followed by the rows of dTable1 and then
            ' dTable2 whose invoice number column equals the number in that line. For example, an
            ' invoice with two sales rows and one letter fills rows 2, 3 to 4 and 5, and the next
            ' invoice starts at row 6.
            Dim arrNamen() As String = Strings.Split(sKolomNamen, sDelimiter)
            Dim dColumn As DataColumn
            'verkoopregels
            Dim dVerkRows() As DataRow 'save copy of filtered rows
            'aanmaningen/brieven
            Dim dBrievenrows() As DataRow 'save copy of filtered rows
            Dim oRange As Microsoft.Office.Interop.Excel.Range

            For iReg = 0 To sArray.GetLength(0) - 1
                Dim sFactuurnummer As String = ""
                Dim sOmschrijving As String = ""

                '1a. schrijf de relevante factuurt(en-regels) van de factuur naar het eerstvolgende werkbladrij
                iRij = iRij + 1
                iCel = 0
                sBregelArray = Strings.Split(sArray(iReg), sDelimiter)
                For iCol = 0 To sBregelArray.Length - 1
                    '0 based
                    If iCol = indexFactuurKolom Then
                        sFactuurnummer = sBregelArray(iCol)
                    End If
                    If iCol = indexOmschrijvingKolom Then
                        sOmschrijving = sBregelArray(iCol)
                    End If
                    iCel = iCel + 1
                    WriteToExcelRange(xlApp.Cells(iRij + 1, iCel), sBregelArray(iCol))
                Next
                '1b. schrijf de relevante verkooprecords
                dVerkRows = dTable1.Select(sKolomNaamFactuurnummer & "='" & sFactuurnummer.Replace("'", "''") & "'")
                'idem aanmaningen/brieven
                dBrievenrows = dTable2.Select(sKolomNaamFactuurnummer & "='" & sFactuurnummer.Replace("'", "''") & "'")

                'dtable over de kolommen lopen en vanuit tabel waarden plaatsen
                'eerst de verkooprecords
                For Each ROW As DataRow In dVerkRows
                    '0 based
                    iRij = iRij + 1
                    iCel = 0
                    For iCol = 0 To arrNamen.GetLength(0) - 1
                        iCel = iCel + 1
                        ' The range is kept so the description can overwrite the same cell after
                        ' the table value has been written.
                        oRange = xlApp.Cells(iRij + 1, iCel)
                        Try
                            dColumn = dTable1.Columns(arrNamen(iCol))
                            WriteToExcelRange(oRange, ROW(dColumn.ColumnName))
                        Catch ex As Exception
                        End Try
                        'bij bedrag in vreemde valuta even de omschrijving opnemen
                        If iCol = indexOmschrijvingKolom Then
                            WriteToExcelRange(oRange, sOmschrijving)
                        End If
                    Next
                Next
                'en nu de aanmaningen/brieven
                For Each ROW As DataRow In dBrievenrows
                    '0 based
                    iRij = iRij + 1
                    iCel = 0
                    For iCol = 0 To arrNamen.GetLength(0) - 1
                        iCel = iCel + 1
                        oRange = xlApp.Cells(iRij + 1, iCel)
                        Try
                            ' Column names are looked up in dTable2 here, so a name that exists
                            ' only in dTable1 leaves the cell empty for letter rows.
                            dColumn = dTable2.Columns(arrNamen(iCol))
                            WriteToExcelRange(oRange, ROW(dColumn.ColumnName))
                        Catch ex As Exception

                        End Try
                        If iCol = indexOmschrijvingKolom Then
                            WriteToExcelRange(oRange, sOmschrijving)
                        End If
                    Next
                Next
            Next
        End If


        'kolombreedtes automatisch verkrijgen
        xlSh.Columns.AutoFit()
        ' With alerts off, SaveAs replaces an existing file at sPath without asking.
        xlApp.DisplayAlerts = False
        'opslaan
        xlWb.SaveAs(sPath, Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookNormal)
        xlApp.DisplayAlerts = True
        xlApp.ScreenUpdating = True
        ' The Excel stand-in (no COM here) is a plain object, which ReleaseComObject rejects.
        If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
        ' The workbook is saved, but it is not closed here.
        xlApp = Nothing
    End Sub


    ''' <summary>
    ''' Writes obj into the cell. Text that contains '-' or '/' and parses as a date under the
    ''' current culture is stored as a DateTime instead, so Excel treats it as a date rather than as
    ''' text.
    ''' </summary>
    Private Sub WriteToExcelRange(ByVal rng As Microsoft.Office.Interop.Excel.Range, ByVal obj As Object)
        Dim Datum As DateTime

        ' Values without '-' or '/' are never converted, for example "15.00" is written unchanged
        ' even though it is numeric text.
        If (obj.ToString().IndexOf("-") <> -1 Or obj.ToString().IndexOf("/") <> -1) And DateTime.TryParse(obj, Datum) Then
            rng.Value = Datum
        Else
            ' Values that fail the date test are stored as given, including text with a dash that
            ' does not parse as a date.
            rng.Value = obj
        End If
    End Sub

#End Region

End Class
