' Builds the data behind an invoice export from the invoices flagged in PMdtFacturen.
' DataCollectionForExport copies their lines, surcharges and discounts into the database work
' table tblExportCalcSub and one header per invoice into tblExportCalcKop. It then fills missing
' ledger accounts from the VAT codes or from defaults, zeroes null amounts, loads the VAT code
' list and calls VullenPMdtExport. VullenPMdtExport reads the two work tables, joined on
' FaktuurNr, into PMdtExport and four grouped DataTables, with many columns preset to '-'. It
' finishes by running ActualiseerInstellingenPMdtExport(True), so both work tables must be filled
' from the same invoice selection before it is called.
Imports System.Windows.Markup
Imports SortableWPFGridView

Imports BRANODEX.CompositeControls
Imports BRANODEX.Configuration
Imports BRANODEX.Controls
Imports BRANODEX.Domain
Imports BRANODEX.Services

Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

#Region "#DOCreerBestanden"

    ''' <summary>
    ''' Rebuilds tblExportCalcSub and tblExportCalcKop for the selected invoices, fills the VAT code
    ''' list and then the export tables. It returns False when the invoice line insert or VullenPMdtExport fails.
    ''' </summary>
    Private Function DataCollectionForExport() As Boolean
        ' The result starts as True and is set to False only when the invoice line insert fails or
        ' VullenPMdtExport reports failure.
        DataCollectionForExport = True

        ' The SQL is built from separate pieces so that one WHERE clause, and with it the same
        ' invoice selection, can be reused by several of the statements below.
        Dim sSQL As String = ""
        Dim SQLinsert As String = ""
        Dim SQLselect As String = ""
        Dim SQLfrom As String = ""
        Dim SQLwhere As String = ""
        Dim SQLgroup As String = ""

        Dim sFaktuurNr As String

        ' Collects the selected invoice numbers joined by "', '" but without the outer quotes,
        ' which SQLwhere adds. The header query reuses it later.
        Dim strWhereFIDs As String = ""
        Dim blnFirst As Boolean = True
        Dim drowFact As DataRow

        'Empty tblExportCalc tables
        PMdb.DeleteRecords("tblExportCalcSub")
        ' Both work tables are emptied first, so that the joins on FaktuurNr later see only rows
        ' from this run.
        PMdb.DeleteRecords("tblExportCalcKop")

        'Vullen tblExportCalcSub table
        SQLinsert = " INSERT INTO tblExportCalcSub( FaktuurNr, Omschrijving, [Aantal uren], Prijs, BTW, Bruto, GrbNrOmzet, GrbNrBTW, BTWTarief)"
        ' Prijs receives the line amount at five decimals, and BTW is rounded to two decimals per
        ' line. Bruto is the amount plus that rounded VAT. Example: Bedrag 10.55 at 21 percent
        ' gives BTW 2.2155, rounded to 2.22, and Bruto 12.77.
        SQLselect = " SELECT tblFacturen.Factuurnummer, " _
                    & "CAST(tblFactuurregels.Omschrijving AS nvarchar(250)), " _
                    & "tblFactuurregels.[Aantal], " _
                    & "CAST(tblFactuurregels.[Bedrag] AS DECIMAL(18,5)) AS Netto, " _
                    & "ROUND(CAST(tblFactuurregels.[Bedrag] *(tblFactuurregels.[BtwPercentage]/100) AS DECIMAL(18,5)),2) AS BTW, " _
                    & "(CAST(tblFactuurregels.[Bedrag] AS DECIMAL(18,5))) + " _
                    & "(ROUND(CAST(tblFactuurregels.[Bedrag] *(tblFactuurregels.[BtwPercentage]/100) AS DECIMAL(18,5)),2)) AS Bruto, " _
                    & "tblFactuurregels.OmzetrekeningID, " _
                    & "tblFactuurregels.BtwRekeningID, " _
                    & "tblFactuurregels.BtwPercentage"

        ' The inner join means an invoice without any invoice lines adds no rows in this step.
        SQLfrom = " FROM tblFacturen INNER JOIN tblFactuurregels ON tblFacturen.ID = tblFactuurregels.FactuurID"

        blnFirst = True
        ' The opening quote of the IN list sits here, and the closing quote is added after the
        ' loop.
        SQLwhere = " WHERE tblFacturen.Factuurnummer in ('"
        ' Only rows flagged ExportJN=1 are taken, and apostrophes are doubled so each number stays
        ' one SQL literal. Example: A1 and B'2 give the list A1', 'B''2, which becomes IN ('A1',
        ' 'B''2'). With no flagged rows, the list holds only ''.
        For Each drowFact In PMdtFacturen.Select("ExportJN=1")
            sFaktuurNr = drowFact("FaktuurNr").ToString.Replace("'", "''")
            ' The separator goes before every number except the first.
            If Not blnFirst Then
                strWhereFIDs = strWhereFIDs & "', '"
            End If
            blnFirst = False
            strWhereFIDs = strWhereFIDs & sFaktuurNr
        Next
        ' The entity filter limits the export to invoices of pub_iEntiteitID, even when numbers
        ' repeat across entities.
        SQLwhere = SQLwhere & strWhereFIDs & "') AND (tblFacturen.EntiteitID=" & pub_iEntiteitID & ")"
        sSQL = SQLinsert & SQLselect & SQLfrom & SQLwhere
        PMdb.ExecSQL(sSQL)
        ' A failed insert is shown, stops the following steps and makes the function return False.
        If PMdb.ErrorCount > 0 Then
            PMmisc.msgBoxError(PMdb.GetErrorText(1), "", Me)
            DataCollectionForExport = False
            Exit Function
        End If

        'Sub regels opslagen/kortingen
        sSQL = SQLfrom & SQLwhere
        SQLinsert = " INSERT INTO tblExportCalcSub( FaktuurNr, Omschrijving, [Aantal uren], Prijs, BTW, Bruto, GrbNrOmzet, GrbNrBTW, BTWTarief)"
        ' Each surcharge or discount becomes a line described as 'Opslag x%' or 'Korting x%', with
        ' quantity 0. Discounts (IsKorting not 0) are negated so they lower the totals. Example: a
        ' 10 percent discount of 50 at 21 percent VAT gives Prijs -50.00, BTW -10.50 and Bruto
        ' -60.50.
        SQLselect = " SELECT tblFacturen.Factuurnummer, " _
                    & "CASE WHEN IsKorting=0 THEN 'Opslag ' ELSE 'Korting ' END + CONVERT(Varchar, ROUND(tblOpslagKortingRegels.OpslagKortingPercentage, 2)) + '%', " _
                    & "0, " _
                    & "(CASE WHEN IsKorting=0 THEN ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag AS DECIMAL(18,5)),2) ELSE -ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag AS DECIMAL(18,5)),2) END) AS Netto, " _
                    & "(CASE WHEN IsKorting=0 THEN ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag  *(tblOpslagKortingRegels.[BtwPercentage]/100) AS DECIMAL(18,5)),2) ELSE -ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag *(tblOpslagKortingRegels.[BtwPercentage]/100) AS DECIMAL(18,5)),2) END) AS BTW, " _
                    & "(CASE WHEN IsKorting=0 THEN ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag AS DECIMAL(18,5)),2) ELSE -ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag AS DECIMAL(18,5)),2) END) " _
                    & " + (CASE WHEN IsKorting=0 THEN ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag  *(tblOpslagKortingRegels.[BtwPercentage]/100) AS DECIMAL(18,5)),2) ELSE -ROUND(CAST(tblOpslagKortingRegels.OpslagKortingBedrag *(tblOpslagKortingRegels.[BtwPercentage]/100) AS DECIMAL(18,5)),2) END) AS Bruto, " _
                    & "tblOpslagKortingRegels.OmzetrekeningID, " _
                    & "tblOpslagKortingRegels.BtwRekeningID, " _
                    & "tblOpslagKortingRegels.BtwPercentage"
        ' SQLwhere is still the one built for the invoice lines, so these rows cover the same
        ' invoices and entity.
        SQLfrom = " FROM tblFacturen INNER JOIN tblOpslagKortingRegels ON tblFacturen.ID = tblOpslagKortingRegels.FactuurID"

        sSQL = SQLinsert & SQLselect & SQLfrom & SQLwhere
        PMdb.ExecSQL(sSQL)
        ' Unlike the first insert, an error here only has its text fetched, and processing
        ' continues.
        If PMdb.ErrorCount > 0 Then
            PMdb.GetErrorText(1)
        End If

        ' end Sub regels opslagen/kortingen


        'Vullen tblExportCalcKop table
        SQLinsert = " INSERT INTO tblExportCalcKop ( FaktuurNr, RelatieID, Zoekcode, Bedrijfsnaam, KlantNr, Tav, Datum, Incasso, GrbNrOmzet, GrbNrDeb, Netto, BTW, Bruto )"
        ' Inserts one header per invoice, with GrbNrOmzet and GrbNrDeb left NULL. The totals come
        ' from the invoice's own stored amounts, each rounded to two decimals, not from the rows
        ' in tblExportCalcSub.
        SQLselect = " SELECT CONVERT(Varchar, tblFacturen.Factuurnummer), " _
                    & "tblFacturen.RelatieID, " _
                    & "tblNAW.ZoekCode, " _
                    & "tblNAW.BedrijfsNaam, " _
                    & "Klanten.KlantNr, " _
                    & "tblFacturen.TerAttentieVan, " _
                    & "tblFacturen.Datum, " _
                    & "tblFacturen.IsIncasso, " _
                    & "Null, " _
                    & "Null, " _
                    & "CONVERT(NUMERIC(10,2), SUM(ROUND(CAST(tblFacturen.[BedragExBTW] AS DECIMAL(18,5)),2)) ) AS Netto, " _
                    & "CONVERT(NUMERIC(10,2), SUM(ROUND(CAST(tblFacturen.BtwBedrag AS DECIMAL(18,5)),2)) ) AS BTW, " _
                    & "CONVERT(NUMERIC(10,2), SUM(ROUND(CAST(tblFacturen.Totaalbedrag AS DECIMAL(18,5)),2)) ) AS Bruto"
        ' The left joins keep invoices that have no tblNAW or Klanten row, and those columns are
        ' then NULL.
        SQLfrom = " FROM ((tblFacturen LEFT JOIN tblNAW ON tblFacturen.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblFacturen.RelatieID = Klanten.RelatieID)"
        SQLwhere = " WHERE tblFacturen.Factuurnummer in ('" _
                    & strWhereFIDs _
                    & "') AND (tblFacturen.EntiteitID=" & pub_iEntiteitID & ")"
        ' The GROUP BY lists every column of the select that is not aggregated, as SQL Server
        ' requires for the SUMs above.
        SQLgroup = " GROUP BY tblFacturen.Factuurnummer, " _
                    & "tblFacturen.RelatieID, " _
                    & "tblNAW.ZoekCode, " _
                    & " tblNAW.BedrijfsNaam, " _
                    & "Klanten.KlantNr, " _
                    & "tblFacturen.TerAttentieVan, " _
                    & "tblFacturen.Datum, " _
                    & "tblFacturen.IsIncasso"
        sSQL = SQLinsert & SQLselect & SQLfrom & SQLwhere & SQLgroup
        PMdb.ExecSQL(sSQL)
        If PMdb.ErrorCount > 0 Then
            PMdb.GetErrorText(1)
        End If

        'Vullen omzet grootboekrekening
        Dim sGb As String = PMdb.GetValue("Omzet_id", "tblGrbOmzet", "[Default] = 1", "").ToString
        ' Lines whose GrbNrOmzet is NULL, '' or '0' get the Omzet_Gb of the VAT code whose Perc
        ' equals their BTWTarief, when that value is filled. Otherwise they get the default from
        ' tblGrbOmzet. Lines that already have an account keep it. The subquery must find at most
        ' one code per percentage, or SQL Server raises an error.
        sSQL = " UPDATE tblExportCalcSub" _
                & " SET GrbNrOmzet=" _
                & "(CASE WHEN " _
                & "(SELECT Omzet_Gb FROM tblBTWCodes WHERE [Perc]=tblExportCalcSub.BTWTarief) IS NOT NULL AND (SELECT Omzet_Gb FROM tblBTWCodes WHERE [Perc]=tblExportCalcSub.BTWTarief)<>''" _
                & " THEN (SELECT Omzet_Gb FROM tblBTWCodes WHERE [Perc]=tblExportCalcSub.BTWTarief)" _
                & " ELSE '" & sGb.Replace("'", "''") & "'" _
                & " END)" _
                & " WHERE GrbNrOmzet IS NULL OR GrbNrOmzet='' OR GrbNrOmzet='0'"
        PMdb.ExecSQL(sSQL)

        'Vullen BTW grootboekrekening
        sGb = PMdb.GetValue("BTW_id", "tblGrbBTWs", "[Default] = 1", "").ToString

        ' Works the same way as the turnover account, but for the VAT account: it uses BTW_Gb from
        ' tblBTWCodes and falls back to the default of tblGrbBTWs.
        sSQL = " UPDATE tblExportCalcSub" _
                & " SET GrbNrBTW=" _
                & "(CASE WHEN " _
                & "(SELECT BTW_Gb FROM tblBTWCodes WHERE [Perc]=tblExportCalcSub.BTWTarief) IS NOT NULL AND (SELECT BTW_Gb FROM tblBTWCodes WHERE [Perc]=tblExportCalcSub.BTWTarief)<>''" _
                & " THEN (SELECT BTW_Gb FROM tblBTWCodes WHERE [Perc]=tblExportCalcSub.BTWTarief)" _
                & " ELSE '" & sGb.Replace("'", "''") & "'" _
                & " END)" _
                & " WHERE GrbNrBTW IS NULL OR GrbNrBTW='' OR GrbNrBTW='0'"
        PMdb.ExecSQL(sSQL)


        ' Removes only lines that have neither a rate nor an amount. Lines with just one of the
        ' two NULL stay, and the next step sets their NULL amounts to 0.
        sSQL = " DELETE FROM tblExportCalcSub WHERE BTWTarief IS NULL AND Prijs IS NULL"
        PMdb.ExecSQL(sSQL)

        ' Three UPDATE statements are sent in one batch. After it, the SUMs and conversions in
        ' VullenPMdtExport see numbers, not NULL.
        sSQL = " UPDATE tblExportCalcSub SET Prijs=0 WHERE Prijs IS NULL" _
                & " UPDATE tblExportCalcSub SET BTW=0 WHERE BTW IS NULL" _
                & " UPDATE tblExportCalcSub SET Bruto=0 WHERE Bruto IS NULL"
        PMdb.ExecSQL(sSQL)

        ' A header gets NULL totals when the invoice's stored amounts are NULL, because SUM over
        ' NULL gives NULL; such totals become 0 here.
        sSQL = " UPDATE tblExportCalcKop SET Netto=0 WHERE Netto IS NULL" _
                & " UPDATE tblExportCalcKop SET BTW=0 WHERE BTW IS NULL" _
                & " UPDATE tblExportCalcKop SET Bruto=0 WHERE Bruto IS NULL"
        PMdb.ExecSQL(sSQL)

        'Vullen  tabel van de BTWCodes
        PMdtBTWCodes = New DataTable
        ' Lists each distinct combination of percentage, code and VAT account on the selected
        ' invoice lines, highest percentage first. The left join keeps percentages with no
        ' matching code, and their Code is then NULL. SQLwhere now holds the header clause, which
        ' selects the same invoices.
        sSQL = " SELECT CONVERT(NUMERIC(10,2), BtwPercentage)" _
                    & " AS Percentage, tblBTWCodes.Code, BtwRekeningID AS BTWGrootboek" _
                    & " FROM tblFacturen INNER JOIN tblFactuurregels ON tblFacturen.ID = tblFactuurregels.FactuurID LEFT JOIN tblBtwCodes ON tblBtwCodes.BTW_id=tblFactuurregels.BtwCodeID" _
                    & SQLwhere _
                    & " GROUP BY BtwPercentage, Code, BtwRekeningID" _
                    & " ORDER BY BtwPercentage DESC"

        PMdb.GetData(sSQL, PMdtBTWCodes)

        ' Binding the list view to the fresh table replaces any rows shown from an earlier run.
        lvwTab2BTW.DataContext = PMdtBTWCodes
        'Loop om de eerste record zonder code in de listbox te selecteren.
        If lvwTab2BTW.Items.Count <> 0 Then
            ' Each pass moves the selection. When no row has an empty Code, the loop ends with the
            ' last row selected.
            For i = 0 To lvwTab2BTW.Items.Count - 1
                lvwTab2BTW.SelectedIndex = i
                If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTab2BTW), "Code").ToString = "" Then
                    Exit For
                End If
            Next
        End If

        ' A failure in VullenPMdtExport becomes this function's result, though the work tables
        ' stay filled.
        If Not VullenPMdtExport() Then
            DataCollectionForExport = False
        End If
    End Function

    ''' <summary>
    ''' Reads the work tables into five DataTables and returns False only when
    ''' ActualiseerInstellingenPMdtExport(True) does; the GetData results are not checked.
    ''' </summary>
    Private Function VullenPMdtExport() As Boolean
        VullenPMdtExport = True
        Dim sSQL As String
        ' Holds the wide select for PMdtExport: one row per work line, with its header fields
        ' repeated. Many columns are constants ('-', 'N', 'EUR', 1, 0), and dates use style 105
        ' (dd-mm-yyyy). VervaldatumFactuur is the invoice date itself, and KopIncasso is 'J' only
        ' when Incasso is 1.
        Dim sSQL1 As String

        ' SQLfrom first includes the relation and address joins, then is reset to the plain
        ' header-to-line join for the grouped tables.
        Dim SQLfrom As String
        Dim SQLgroup As String
        Dim SQLorder As String = ""

        'Vullen PMdtExport (kop en subregels) elkaar via factuurregel opvolgend
        sSQL1 = " SELECT  '' AS LeegVeld, " _
                & "tblExportCalcKop.RelatieID, " _
                & "tblExportCalcKop.Bedrijfsnaam, " _
                & "TelNr AS TelNr1, " _
                & "TelNr2, " _
                & "FaxNr, " _
                & "'-' AS Email1, " _
                & "'-' AS Email2, " _
                & "CASE WHEN Adres Is Null OR Adres='' THEN '-' ELSE Adres END AS Adres, " _
                & "Postcode, " _
                & "Plaats, " _
                & "Land, " _
                & "CASE WHEN FactuurAdres Is Null OR FactuurAdres='' THEN '-' ELSE FactuurAdres END AS FactuurAdres, " _
                & "FactuurPostcode, " _
                & "FactuurPlaats, " _
                & "FactuurLand, " _
                & "'-' AS BedrijfsnaamExport, " _
                & "'-' AS FactuurAdresExport, " _
                & "'-' AS FactuurPostcodePlaatsLandExport, " _
                & "tblExportCalcKop.Zoekcode, " _
                & "'-' AS ZoekcodeExport, " _
                & "tblExportCalcKop.FaktuurNr AS Factuurnummer, " _
                & "CONVERT(char(10),tblExportCalcKop.Datum, 105) AS Factuurdatum, " _
                & "'-' AS FactuurdatumExport, " _
                & "tblExportCalcKop.KlantNr AS Klantnummer, " _
                & "CONVERT(NUMERIC(10,2),tblExportCalcKop.Netto) AS KopNetto, " _
                & "CONVERT(NUMERIC(10,2),tblExportCalcKop.BTW) AS KopBTW, " _
                & "CONVERT(NUMERIC(10,2),tblExportCalcKop.Bruto) AS KopBruto, " _
                & "'-' AS KopBrutoExport, " _
                & "'-' AS KopBTWExport, " _
                & "'-' AS KopNettoExport, " _
                & "tblExportCalcKop.GrbNrOmzet AS KopGrootboekOmzet, " _
                & "'-' AS KopGrootboekBTW, " _
                & "tblExportCalcKop.GrbNrDeb AS KopGrootboekDebiteuren, " _
                & "'-' AS KopGrootboekOmzetOmschrijving, " _
                & "'-' AS KopGrootboekBTWOmschrijving, " _
                & "'-' AS KopGrootboekDebiteurenOmschrijving, " _
                & "CONVERT(NUMERIC(10,2),tblExportCalcSub.Prijs) AS SubNetto, " _
                & "CONVERT(NUMERIC(10,2),tblExportCalcSub.BTW) AS SubBTW, " _
                & "CONVERT(NUMERIC(10,2),tblExportCalcSub.Bruto) AS SubBruto, " _
                & "'-' AS SubNettoExport, " _
                & "'-' AS SubBTWExport, " _
                & "'-' AS SubBrutoExport, " _
                & "'-' AS SubNettoExportDebet, " _
                & "'-' AS SubNettoExportCredit, " _
                & "'-' AS SubBrutoExportDebet, " _
                & "'-' AS SubBrutoExportCredit, " _
                & "CONVERT(NUMERIC(10,2),tblExportCalcSub.BTWTarief) AS BTWTarief, " _
                & "tblExportCalcSub.GrbNrOmzet AS SubGrootboekOmzet, " _
                & "tblExportCalcSub.GrbNrBTW AS SubGrootboekBTW, " _
                & "tblExportCalcSub.Omschrijving AS SubOmschrijving, " _
                & "'-' AS SubOmschrijvingExport, " _
                & "'-' AS Dagboekcode, " _
                & "'-' AS Dagboeknummer, " _
                & "'-' AS KopOmschrijving, " _
                & "'-' AS Administratiecode, " _
                & "'-' AS Importeur, " _
                & "'-' AS Boekjaar, " _
                & "'-' AS Boekperiode, " _
                & "CONVERT(char(10),tblExportCalcKop.Datum, 105) AS VervaldatumFactuur, " _
                & "'-' AS VervaldatumFactuurExport, " _
                & "(CASE WHEN tblExportCalcKop.Incasso=1 THEN 'J' ELSE 'N' END) AS KopIncasso, " _
                & "'N' AS Storno, " _
                & "0 AS Aantal, " _
                & "tblExportCalcKop.KlantNr AS Debiteurnummer, " _
                & "'EUR' AS Valutacode, " _
                & "1 AS Koers, " _
                & "'-' AS Regelnummer, " _
                & "'-' AS BTWCode"
        'SQLfrom met NAWstuffs, adressen
        SQLfrom = " FROM (tblExportCalcKop INNER JOIN tblExportCalcSub ON tblExportCalcKop.FaktuurNr = tblExportCalcSub.FaktuurNr)" _
                    & " LEFT JOIN tblNAW ON tblExportCalcKop.RelatieID = tblNAW.RelatieID" _
                    & " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS Adres, tblAdressen.Postcode, tblAdressen.Plaats, tblIsoLanden.Naam AS Land" _
                    & " FROM (Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID" _
                    & " WHERE AdresTypeID=1) AS AdresRelaties ON AdresRelaties.RelatieID = tblNAW.RelatieID" _
                    & " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS FactuurAdres, tblAdressen.Postcode AS FactuurPostcode, tblAdressen.Plaats AS FactuurPlaats, tblIsoLanden.Naam AS FactuurLand" _
                    & " FROM (Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID" _
                    & " WHERE AdresTypeID=3) AS FactAdresRelaties ON FactAdresRelaties.RelatieID = tblNAW.RelatieID"

        'Order by
        SQLorder = " ORDER BY tblExportCalcKop.FaktuurNr ASC"

        ' The inner join drops headers without lines. The two subqueries supply the address type 1
        ' and address type 3 (invoice address) of relations that have a Klanten row. An address is
        ' built as street, a space and house number, then the suffix, with NULL parts left out:
        ' Dorpsstraat, 12 and a give Dorpsstraat 12a. A relation with several addresses of one
        ' type repeats its line rows.
        sSQL = sSQL1 & SQLfrom & SQLorder
        ' Ordering by the text FaktuurNr keeps the rows of one invoice together, but it sorts as
        ' text: '10' comes before '9'.
        PMdtExport = New DataTable
        PMdb.GetData(sSQL, PMdtExport)

        'Vullen PMdtGroupedByBTWCode
        'SQLfrom zonder NAWstuffs, adressen
        SQLfrom = " FROM tblExportCalcKop INNER JOIN tblExportCalcSub ON tblExportCalcKop.FaktuurNr = tblExportCalcSub.FaktuurNr"
        'sql1 Select
        sSQL = " SELECT tblExportCalcKop.FaktuurNr AS Factuurnummer, " _
                        & "tblExportCalcSub.BTWTarief, " _
                        & "ROUND(SUM(CAST(tblExportCalcSub.Prijs *(tblExportCalcSub.BTWTarief/100) AS DECIMAL(18,5))),2) AS SomBTW, " _
                        & "Sum(tblExportCalcSub.Prijs) AS SomNetto, " _
                        & "'-' AS SomNettoExport, " _
                        & "'-' AS SomBTWExport, " _
                        & "'-' AS BTWCode, " _
                        & "'-' AS BTWGrootboek"
        ' Groups by invoice and VAT rate. SomBTW rounds once over the summed unrounded VAT, so it
        ' can differ from the per-line BTW. Example: two lines of 10.55 at 21 percent give 2.22 +
        ' 2.22 = 4.44 per line, but 4.431, rounded to 4.43, here.
        SQLgroup = " GROUP BY tblExportCalcKop.FaktuurNr, tblExportCalcSub.BTWTarief"
        ' This order clause is reused unchanged by the three grouped queries that follow.
        SQLorder = " ORDER BY tblExportCalcKop.FaktuurNr ASC"

        sSQL = sSQL & SQLfrom & SQLgroup & SQLorder
        ' Each grouped table is created anew, so nothing from a previous export stays in it.
        PMdtGroupedByBTWCode = New DataTable
        PMdb.GetData(sSQL, PMdtGroupedByBTWCode)

        'Vullen PMdtGroupedByOmzetGrootboekEnBTWCode
        'sql1 Select
        sSQL = " SELECT tblExportCalcKop.FaktuurNr AS Factuurnummer, " _
                    & "tblExportCalcSub.BTWTarief, " _
                    & "tblExportCalcSub.GrbNrOmzet, " _
                    & "SUM(CAST(tblExportCalcSub.Prijs AS DECIMAL(18,5))) + " _
                    & "ROUND(SUM(CAST(tblExportCalcSub.Prijs *(tblExportCalcSub.BTWTarief/100) AS DECIMAL(18,5))),2) AS SomBruto, " _
                    & "SUM(CAST(tblExportCalcSub.Prijs AS DECIMAL(18,5))) AS SomNetto, " _
                    & "'-' AS SomBedragExport, " _
                    & "'-' AS Dagboekcode, " _
                    & "'-' AS Boekingcode, " _
                    & "'-' AS BTWCode"
        ' Groups by invoice, turnover account and rate. SomBruto is the net sum plus the VAT
        ' rounded once per group, following the same rule as SomBTW above.
        SQLgroup = " GROUP BY tblExportCalcKop.FaktuurNr, " _
                    & "tblExportCalcSub.GrbNrOmzet, " _
                    & "tblExportCalcSub.BTWTarief"

        sSQL = sSQL & SQLfrom & SQLgroup & SQLorder
        PMdtGroupedByOmzetGrootboekEnBTWCode = New DataTable
        PMdb.GetData(sSQL, PMdtGroupedByOmzetGrootboekEnBTWCode)

        'Vullen PMdtGroupedByOmzetGrootboek
        'SQLfrom zonder NAWstuffs, adressen
        SQLfrom = " FROM tblExportCalcKop INNER JOIN tblExportCalcSub ON tblExportCalcKop.FaktuurNr = tblExportCalcSub.FaktuurNr"
        'sql1 Select
        sSQL = " SELECT tblExportCalcKop.FaktuurNr AS Factuurnummer, " _
                    & "tblExportCalcKop.Datum AS Factuurdatum, " _
                    & "tblExportCalcKop.KlantNr AS Klantnummer, " _
                    & "tblExportCalcSub.GrbNrOmzet AS Grootboeknummer, " _
                    & "SUM(CAST(tblExportCalcSub.Prijs AS DECIMAL(18,5))) AS SomNetto, " _
                    & "'-' AS SomBedragExport, " _
                    & "'-' AS FactuurdatumExport, " _
                    & "'-' AS Dagboeknummer, " _
                    & "'-' AS Boekingcode"
        ' Gives one net total per invoice and turnover account. Date and customer number are added
        ' to the grouping so they can be selected.
        SQLgroup = " GROUP BY tblExportCalcKop.FaktuurNr, " _
                    & "tblExportCalcKop.Datum, " _
                    & "tblExportCalcKop.KlantNr, " _
                    & "tblExportCalcSub.GrbNrOmzet"

        sSQL = sSQL & SQLfrom & SQLgroup & SQLorder
        PMdtGroupedByOmzetGrootboek = New DataTable
        PMdb.GetData(sSQL, PMdtGroupedByOmzetGrootboek)

        'Vullen PMdtGroupedByBTWGrootboek
        'SQLfrom zonder NAWstuffs, adressen
        SQLfrom = " FROM tblExportCalcKop INNER JOIN tblExportCalcSub ON tblExportCalcKop.FaktuurNr = tblExportCalcSub.FaktuurNr"
        'sql1 Select
        sSQL = " SELECT tblExportCalcKop.FaktuurNr AS Factuurnummer, " _
                      & "tblExportCalcKop.Datum AS Factuurdatum, " _
                      & "tblExportCalcKop.KlantNr AS Klantnummer, " _
                      & "tblExportCalcSub.GrbNrBTW AS Grootboeknummer, " _
                      & "ROUND(SUM(CAST(tblExportCalcSub.Prijs *(tblExportCalcSub.BTWTarief/100) AS DECIMAL(18,5))),2) AS SomBTW, " _
                      & "SUM(CAST(tblExportCalcSub.Prijs AS DECIMAL(18,5))) AS SomNetto, " _
                      & "'-' AS SomBedragExport, " _
                      & "'-' AS SomBedragExport2, " _
                      & "'-' AS FactuurdatumExport, " _
                      & "'-' AS Dagboeknummer, " _
                      & "'-' AS Boekingcode"
        ' Gives one total per invoice and VAT account. Lines at different rates that share an
        ' account are summed together, each rate's VAT being computed before the single rounding.
        SQLgroup = " GROUP BY tblExportCalcKop.FaktuurNr, " _
                    & "tblExportCalcKop.Datum, " _
                        & "tblExportCalcKop.KlantNr, " _
                        & "tblExportCalcSub.GrbNrBTW"

        sSQL = sSQL & SQLfrom & SQLgroup & SQLorder
        PMdtGroupedByBTWGrootboek = New DataTable
        PMdb.GetData(sSQL, PMdtGroupedByBTWGrootboek)

        'Clear  virtualPMdtFacturen en voer ActualiseerInstellingenPMdtExport verplicht uit vorafgaande aan export
        virtualPMdtFacturen.Clear()
        ' This call is made on every run, and its False result becomes this function's result.
        If Not ActualiseerInstellingenPMdtExport(True) Then
            VullenPMdtExport = False
        End If
    End Function

#End Region

End Class
