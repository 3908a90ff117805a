''' <summary>
''' Holds T-SQL text as string constants, and none of them is a complete statement on its own. A
''' query is assembled from a SELECT opener that builds a GroupItem label, the shared column list, a
''' block of thirteen period columns and the FROM clause. The comma and space at each fragment's
''' edges decide which fragment can follow which. The openers, the default column list and the
''' _PeriodeJN blocks end in a comma and need more columns after them. The four date blocks end
''' without a comma and can close the column list ahead of constSQLBaseQuery_FROMclause, which alone
''' introduces every table and alias the other fragments name.
''' </summary>
Public Class ClsConstants


    ''' <summary>
    ''' Opens the query and builds GroupItem from Werkzaamheid, Omschrijving, a category label in
    ''' brackets and ZoekCode. The nested CASE tests the flag columns in a fixed order, and the
    ''' first non-zero one wins, so a row with Controle=1 and Administratie=1 gets
    ''' 'Accountantscontrole'. A NULL flag makes its test unknown and falls through like zero, and
    ''' no set flag gives '-'. Under SQL Server's default null handling, '+' returns NULL if any
    ''' part is NULL. A row whose left joins found no tblWerkcodes or tblNAW match therefore gets a
    ''' NULL GroupItem, not a partial one.
    ''' </summary>
    Public Const constSQLBaseQuery_SelectGroupsItem_Werkcode_Categorie As String = " SELECT " +
        " tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + " +
        "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE " +
        "(CASE WHEN Controle<>0 THEN 'Accountantscontrole' ELSE " +
        "(CASE WHEN Administratie<>0 THEN 'Administratie' ELSE " +
        "(CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE " +
        "(CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' ELSE " +
        "(CASE WHEN Trust<>0 THEN 'Trust' ELSE " +
        "(CASE WHEN AuditPlan<>0 THEN 'Audit Plan' ELSE '-' END) END) END) END) END) END) END " +
        "+ ') - ' + tblNAW.ZoekCode AS GroupItem,"

    ''' <summary>
    ''' Alternative opener that puts the client first: ZoekCode, BedrijfsNaam and Werkzaamheid,
    ''' followed by Omschrijving in brackets. For example, 'A1', 'Name', 'W1' and 'Text' give 'A1 -
    ''' Name - W1 (Text)'. Only one opener can be used per query, because each starts with SELECT
    ''' and both emit the GroupItem alias. The same NULL rule applies: a missing tblNAW or
    ''' tblWerkcodes match turns the whole label into NULL, not just its own part.
    ''' </summary>
    Public Const constSQLBaseQuery_SelectGroupsItem_Klant_Werkcode As String = " SELECT" +
        " tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' - ' + tblProgress.Werkzaamheid + ' (' + tblWerkcodes.Omschrijving + ')' AS GroupItem,"

    ''' <summary>
    ''' Shared columns with no SELECT keyword, so they must follow an opener, and the trailing comma
    ''' requires more columns after them. Uitvoerder1 and Uitvoerder2 read the two tblPersoneelEigen
    ''' joins made on Verantw1 and Verantw2. Each shows '-' both when the join found nobody and when
    ''' PersoneelsId is empty. The two plan dates use CONVERT style 105 (dd-mm-yyyy) cut to char(5),
    ''' which keeps only dd-mm and drops the year; NULL shows '-'. Periodes is returned unchanged
    ''' beside the period columns it controls.
    ''' </summary>
    Public Const constSQLBaseQuery_selectDefault As String = " tblNAW.RelatieID, tblNAW.ZoekCode," +
        " tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar," +
        " tblVoortgangsControle.Periodes," +
        " Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1," +
        " CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2," +
        " tblWerkcodegroepen.Naam AS Categorie, (CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening," +
        " (CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte,"

    ''' <summary>
    ''' Builds Per1Datum..Per13Datum from Per1Ontv..Per13Ontv. Each slot is '' when it is unused for
    ''' the row's Periodes, '-' when the date is NULL, and otherwise the date in CONVERT style 5
    ''' (dd-mm-yy). Tracing the CASE lists: Periodes=1 shows only Per1, 2 shows Per6 and Per12, 4
    ''' shows Per3, Per6, Per9 and Per12, and 12 shows Per1 to Per12. Any other value, NULL
    ''' included, shows all thirteen because every comparison fails. Commentaar is cut to 500
    ''' characters, and Fase falls back to 'Ontvangen' when tekstDatumOntvangen is NULL or empty.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer1Ontv As String = " CASE WHEN tblVoortgangsControle.Periodes =2 Or tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per1Ontv, 5) END) END AS Per1Datum," +
        " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per2Ontv, 5) END) END AS Per2Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per3Ontv, 5) END) END AS Per3Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per4Ontv, 5) END) END AS Per4Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per5Ontv, 5) END) END AS Per5Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per6Ontv, 5) END) END AS Per6Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per7Ontv, 5) END) END AS Per7Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per8Ontv, 5) END) END AS Per8Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per9Ontv, 5) END) END AS Per9Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per10Ontv, 5) END) END AS Per10Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per11Ontv, 5) END) END AS Per11Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per12Ontv, 5) END) END AS Per12Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per13Ontv, 5) END) END AS Per13Datum, tblProgress.Werkzaamheid AS Werkcode," +
            " tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar," +
            " CASE WHEN tblVoortgangsControle.tekstDatumOntvangen IS NULL OR tblVoortgangsControle.tekstDatumOntvangen='' THEN 'Ontvangen' ELSE tblVoortgangsControle.tekstDatumOntvangen END AS Fase"

    ''' <summary>
    ''' Same layout as constSQLBaseQuery_selectPer1Ontv, but it reads the PerNBespreken columns and
    ''' takes Fase from tekstDatumBespreken, defaulting to 'Bespreken'. The aliases
    ''' Per1Datum..Per13Datum, Werkcode, Omschrijving, Commentaar and Fase are identical across the
    ''' four date blocks. One query can hold only one of these blocks, and the result shape is the
    ''' same whichever is chosen. The per-slot Periodes lists match the other blocks, so a given
    ''' Periodes value blanks the same slots in every block.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer2Bespr As String = " CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per1Bespreken, 5) END) END AS Per1Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per2Bespreken, 5) END) END AS Per2Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per3Bespreken, 5) END) END AS Per3Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per4Bespreken, 5) END) END AS Per4Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per5Bespreken, 5) END) END AS Per5Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per6Bespreken, 5) END) END AS Per6Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per7Bespreken, 5) END) END AS Per7Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per8Bespreken, 5) END) END AS Per8Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per9Bespreken, 5) END) END AS Per9Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per10Bespreken, 5) END) END AS Per10Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per11Bespreken, 5) END) END AS Per11Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per12Bespreken, 5) END) END AS Per12Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per13Bespreken, 5) END) END AS Per13Datum, tblProgress.Werkzaamheid AS Werkcode," +
            " tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar," +
            " CASE WHEN tblVoortgangsControle.tekstDatumBespreken IS NULL OR tblVoortgangsControle.tekstDatumBespreken='' THEN 'Bespreken' ELSE tblVoortgangsControle.tekstDatumBespreken END AS Fase"


    ''' <summary>
    ''' Variant reading Per1Ger..Per13Ger, with Fase taken from tekstDatumBehandelen and defaulting
    ''' to 'Behandelen'. Example: a row with Periodes=4, Per3Ger set and Per6Ger NULL yields the
    ''' dd-mm-yy date in Per3Datum and '-' in Per6Datum. Per1Datum is '' because slot 1 is blanked
    ''' for Periodes 2 and 4. This block has no trailing comma, so it has to be the last column
    ''' fragment before FROM.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer3Ger As String = " CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ger Is Null THEN '-' ELSE CONVERT(char(10),Per1Ger, 5) END) END AS Per1Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ger Is Null THEN '-' ELSE CONVERT(char(10),Per2Ger, 5) END) END AS Per2Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ger Is Null THEN '-' ELSE CONVERT(char(10),Per3Ger, 5) END) END AS Per3Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ger Is Null THEN '-' ELSE CONVERT(char(10),Per4Ger, 5) END) END AS Per4Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ger Is Null THEN '-' ELSE CONVERT(char(10),Per5Ger, 5) END) END AS Per5Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ger Is Null THEN '-' ELSE CONVERT(char(10),Per6Ger, 5) END) END AS Per6Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ger Is Null THEN '-' ELSE CONVERT(char(10),Per7Ger, 5) END) END AS Per7Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ger Is Null THEN '-' ELSE CONVERT(char(10),Per8Ger, 5) END) END AS Per8Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ger Is Null THEN '-' ELSE CONVERT(char(10),Per9Ger, 5) END) END AS Per9Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ger Is Null THEN '-' ELSE CONVERT(char(10),Per10Ger, 5) END) END AS Per10Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ger Is Null THEN '-' ELSE CONVERT(char(10),Per11Ger, 5) END) END AS Per11Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ger Is Null THEN '-' ELSE CONVERT(char(10),Per12Ger, 5) END) END AS Per12Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ger Is Null THEN '-' ELSE CONVERT(char(10),Per13Ger, 5) END) END AS Per13Datum, tblProgress.Werkzaamheid AS Werkcode," +
            " tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar," +
            " CASE WHEN tblVoortgangsControle.tekstDatumBehandelen IS NULL OR tblVoortgangsControle.tekstDatumBehandelen='' THEN 'Behandelen' ELSE tblVoortgangsControle.tekstDatumBehandelen END AS Fase"

    ''' <summary>
    ''' Variant reading Per1Ver..Per13Ver, with Fase taken from tekstDatumVerzenden or defaulting to
    ''' 'Verzenden'. Style 5 gives an eight-character dd-mm-yy string, so char(10) right-pads it
    ''' with two spaces, and code comparing these values sees that padding. Per13Datum is the only
    ''' slot also blanked for Periodes=12. A twelve-period row therefore never shows a thirteenth
    ''' entry, even when Per13Ver holds a date.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer4Ver As String = " CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ver Is Null THEN '-' ELSE CONVERT(char(10),Per1Ver, 5) END) END AS Per1Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ver Is Null THEN '-' ELSE CONVERT(char(10),Per2Ver, 5) END) END AS Per2Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ver Is Null THEN '-' ELSE CONVERT(char(10),Per3Ver, 5) END) END AS Per3Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ver Is Null THEN '-' ELSE CONVERT(char(10),Per4Ver, 5) END) END AS Per4Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ver Is Null THEN '-' ELSE CONVERT(char(10),Per5Ver, 5) END) END AS Per5Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ver Is Null THEN '-' ELSE CONVERT(char(10),Per6Ver, 5) END) END AS Per6Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ver Is Null THEN '-' ELSE CONVERT(char(10),Per7Ver, 5) END) END AS Per7Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ver Is Null THEN '-' ELSE CONVERT(char(10),Per8Ver, 5) END) END AS Per8Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ver Is Null THEN '-' ELSE CONVERT(char(10),Per9Ver, 5) END) END AS Per9Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ver Is Null THEN '-' ELSE CONVERT(char(10),Per10Ver, 5) END) END AS Per10Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ver Is Null THEN '-' ELSE CONVERT(char(10),Per11Ver, 5) END) END AS Per11Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ver Is Null THEN '-' ELSE CONVERT(char(10),Per12Ver, 5) END) END AS Per12Datum," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ver Is Null THEN '-' ELSE CONVERT(char(10),Per13Ver, 5) END) END AS Per13Datum, tblProgress.Werkzaamheid AS Werkcode," +
            " tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar," +
            " CASE WHEN tblVoortgangsControle.tekstDatumVerzenden IS NULL OR tblVoortgangsControle.tekstDatumVerzenden='' THEN 'Verzenden' ELSE tblVoortgangsControle.tekstDatumVerzenden END AS Fase"

    ''' <summary>
    ''' Tick-mark form over Per1Ontv..Per13Ontv. Per1..Per13 hold 'x' when the column has a date,
    ''' '-' when it is NULL, and '' when the slot is unused for Periodes, using the same per-slot
    ''' lists as the date blocks. Unlike those blocks, it emits no Werkcode, Omschrijving,
    ''' Commentaar or Fase, and it ends in a comma, so further columns must follow before FROM. Its
    ''' aliases differ from Per1Datum..Per13Datum, so it can sit next to a date block in one SELECT
    ''' without duplicate column names.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer1Ontv_PeriodeJN As String = " CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ontv Is Null THEN '-' ELSE 'x' END) END AS Per1," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ontv Is Null THEN '-' ELSE 'x' END) END AS Per2," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ontv Is Null THEN '-' ELSE 'x' END) END AS Per3," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ontv Is Null THEN '-' ELSE 'x' END) END AS Per4," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ontv Is Null THEN '-' ELSE 'x' END) END AS Per5," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ontv Is Null THEN '-' ELSE 'x' END) END AS Per6," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ontv Is Null THEN '-' ELSE 'x' END) END AS Per7," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ontv Is Null THEN '-' ELSE 'x' END) END AS Per8," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ontv Is Null THEN '-' ELSE 'x' END) END AS Per9," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ontv Is Null THEN '-' ELSE 'x' END) END AS Per10," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ontv Is Null THEN '-' ELSE 'x' END) END AS Per11," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ontv Is Null THEN '-' ELSE 'x' END) END AS Per12," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ontv Is Null THEN '-' ELSE 'x' END) END AS Per13,"

    ''' <summary>
    ''' Tick-mark variant over Per1Bespreken..Per13Bespreken. Any date in a used slot becomes 'x',
    ''' whatever its value, so these columns show whether a date is present but not which date. For
    ''' Periodes=2, only Per6 and Per12 can be 'x' or '-'; every other slot is ''.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer2Bespr_PeriodeJN As String = " CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per1," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per2," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per3," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per4," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per5," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per6," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per7," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per8," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per9," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per10," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per11," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per12," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per13,"

    ''' <summary>
    ''' Tick-mark variant over Per1Ger..Per13Ger. Because '' and '-' are distinct values, a slot
    ''' that does not apply (for example Per13 when Periodes=12) can be told apart from one that
    ''' applies but has no date. A NULL or unlisted Periodes value leaves all thirteen slots as 'x'
    ''' or '-'.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer3Ger_PeriodeJN As String = " CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ger Is Null THEN '-' ELSE 'x' END) END AS Per1," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ger Is Null THEN '-' ELSE 'x' END) END AS Per2," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ger Is Null THEN '-' ELSE 'x' END) END AS Per3," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ger Is Null THEN '-' ELSE 'x' END) END AS Per4," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ger Is Null THEN '-' ELSE 'x' END) END AS Per5," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ger Is Null THEN '-' ELSE 'x' END) END AS Per6," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ger Is Null THEN '-' ELSE 'x' END) END AS Per7," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ger Is Null THEN '-' ELSE 'x' END) END AS Per8," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ger Is Null THEN '-' ELSE 'x' END) END AS Per9," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ger Is Null THEN '-' ELSE 'x' END) END AS Per10," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ger Is Null THEN '-' ELSE 'x' END) END AS Per11," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ger Is Null THEN '-' ELSE 'x' END) END AS Per12," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ger Is Null THEN '-' ELSE 'x' END) END AS Per13,"

    ''' <summary>
    ''' Tick-mark variant over Per1Ver..Per13Ver. It ends in a comma, unlike
    ''' constSQLBaseQuery_selectPer4Ver, so it cannot be the last select fragment: a comma directly
    ''' before FROM is a syntax error.
    ''' </summary>
    Public Const constSQLBaseQuery_selectPer4Ver_PeriodeJN As String = " CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ver Is Null THEN '-' ELSE 'x' END) END AS Per1," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ver Is Null THEN '-' ELSE 'x' END) END AS Per2," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ver Is Null THEN '-' ELSE 'x' END) END AS Per3," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ver Is Null THEN '-' ELSE 'x' END) END AS Per4," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ver Is Null THEN '-' ELSE 'x' END) END AS Per5," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ver Is Null THEN '-' ELSE 'x' END) END AS Per6," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ver Is Null THEN '-' ELSE 'x' END) END AS Per7," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ver Is Null THEN '-' ELSE 'x' END) END AS Per8," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ver Is Null THEN '-' ELSE 'x' END) END AS Per9," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ver Is Null THEN '-' ELSE 'x' END) END AS Per10," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ver Is Null THEN '-' ELSE 'x' END) END AS Per11," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ver Is Null THEN '-' ELSE 'x' END) END AS Per12," +
            " CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ver Is Null THEN '-' ELSE 'x' END) END AS Per13,"

    ''' <summary>
    ''' Defines tblNAW, tblVoortgangsControle, tblWerkcodes, tblWerkcodegroepen, both
    ''' tblPersoneelEigen aliases, Klanten and tblGroepen for the other fragments. All eight joins
    ''' are LEFT, so every tblProgress row survives and unmatched columns arrive as NULL, which is
    ''' what the Is Null tests upstream handle. tblWerkcodes is reached through
    ''' tblVoortgangsControle.Werkcode, so a missing tblVoortgangsControle row also nulls
    ''' Omschrijving. A Werkcode with several tblVoortgangsControle rows repeats the progress row
    ''' once per match. Unqualified names such as Per1Ontv, Commentaar and Jaarrekening must stay
    ''' unique across these tables, or SQL Server reports them as ambiguous.
    ''' </summary>
    Public Const constSQLBaseQuery_FROMclause As String = " FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) " +
            "LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " +
            "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) " +
            "LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " +
            "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) " +
            "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) " +
            "LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID"

End Class
