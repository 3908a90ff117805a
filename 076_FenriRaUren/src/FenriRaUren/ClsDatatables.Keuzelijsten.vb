' Builds the DataTables behind the pick lists and overviews of day registrations of hours and
' articles: customers, work codes or articles, tariff codes, billing agreements and a person's
' departments. Each lookup method doubles single quotes in its date text, assembles SQL text whose
' columns and filters depend on its flags, and fills a new DataTable through the database object's
' GetData. The department lookup also binds its result straight to a ComboBox. A LINQ method
' condenses an already loaded table into period, function and hour aggregates, and a private
' helper appends a totals row.
Imports BRANODEX
Imports PM.DateTimeHelperClass
Imports PM.FormStateService
Imports System.Data
Imports FenriRaUren.MainWindow
Imports BRANODEX.Domain.Models
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaUren
Partial Public Class ClsDatatables

    ''' <summary>
    ''' Appends one totals row and returns the same table instance. Column 0 must accept a string.
    ''' Only columns whose name contains the lowercase text "aantal" or "omzet" are summed, and each
    ''' must hold Decimal, or Field throws. Nulls are skipped: values 2.5, null and 1 give 3.5.
    ''' </summary>
    Private Function dtTotaliseerVerticaal(ByVal dt As DataTable) As DataTable
        ' NewRow does not attach the row yet, so the sums below never include this totals row
        ' itself.
        Dim ctrlRow As DataRow = dt.NewRow
        ctrlRow(0) = "Totalen"

        For Each dc As DataColumn In dt.Columns
            If dc.ColumnName.Contains("aantal") OrElse dc.ColumnName.Contains("omzet") Then
                ctrlRow(dc.ColumnName) = dt.AsEnumerable().Sum(Function(x) x.Field(Of Decimal?)(dc.ColumnName))
            End If
        Next

        dt.Rows.Add(ctrlRow)
        ' Marks every row, the totals row included, as unchanged, so a later change check does not
        ' report the totals as new data.
        dt.AcceptChanges()

        Return dt

    End Function

    ''' <summary>
    ''' Returns the customers for the customer dropdown, ordered as colFirst, colSecond and colThird
    ''' so that the chosen display field comes first. iKlantenType 2 keeps only private customers, 1
    ''' keeps only non-private customers, and any other value applies no filter.
    ''' </summary>
    Public Function dtGetKLanten(ByVal PMdbCloneConn As BRANODEX.DataBase,
                                 ByVal sSelectedValuePathKlanten As String,
                                 ByVal iKlantenType As Integer,
                                 ByVal bNewRecord As Boolean,
                                 ByVal sDatum As String
                                ) As DataTable

        '0 = Zoekcode
        '1 = Bedrijfsnaam
        '2 = KlantNr

        sDatum = Replace(sDatum, "'", "''")

        Dim sSQL As String = ""

        Dim sSQL1 As String = ""

        ' Only the aliases differ between the branches. "Zoekcode" puts Zoekcode first, "KlantNr"
        ' puts KlantNr first, and any other value, such as "Bedrijfsnaam", puts BedrijfsNaam
        ' first.
        If sSelectedValuePathKlanten = "Zoekcode" Then
            sSQL1 = " SELECT Klanten.IsParticulier, tblNAW.RelatieID, Klanten.KlantNr AS colSecond, tblNAW.Zoekcode AS colFirst, tblNAW.BedrijfsNaam AS colThird" _
                  & ", tblNAW.BedrijfsNaam" _
                  & ", tblEntiteiten.Entiteit" _
                  & ", tblEntiteiten.IsWerkcodeTariefDefault"
        ElseIf sSelectedValuePathKlanten = "KlantNr" Then
            sSQL1 = " SELECT Klanten.IsParticulier, tblNAW.RelatieID, Klanten.KlantNr AS colFirst, tblNAW.Zoekcode AS colSecond, tblNAW.BedrijfsNaam AS colThird" _
                  & ",  tblNAW.BedrijfsNaam" _
                  & ", tblEntiteiten.Entiteit" _
                  & ", tblEntiteiten.IsWerkcodeTariefDefault"
        Else
            sSQL1 = " SELECT Klanten.IsParticulier, tblNAW.RelatieID, Klanten.KlantNr AS colThird, tblNAW.Zoekcode AS colSecond, tblNAW.BedrijfsNaam AS colFirst" _
                  & ",  tblNAW.BedrijfsNaam" _
                  & ", tblEntiteiten.Entiteit" _
                  & ", tblEntiteiten.IsWerkcodeTariefDefault"
        End If

        ' The base set holds customers that are not expired and are flagged for registering hours
        ' and articles.
        sSQL = sSQL1 _
             & " FROM (tblNAW" _
             & " INNER JOIN Klanten ON tblNAW.RelatieID=Klanten.RelatieID)" _
             & " LEFT JOIN tblEntiteiten ON tblNAW.Entiteit=tblEntiteiten.ID" _
             & " WHERE (Klanten.Vervallen=0) AND (IsUrenArtikelenRegistreren<>0)"

        ' These type filters are appended before any UNION, so they restrict only the first half
        ' of the query.
        If iKlantenType = 2 Then
            sSQL = sSQL & " AND IsParticulier<>0"
        ElseIf iKlantenType = 1 Then
            sSQL = sSQL & " AND IsParticulier=0"
        End If

        If bNewRecord = False Then 'Ook gearchiveerde klanten tonen, als de dagregistratie al bestaat, omdat deze later geactiveerd zij.
            ' The second SELECT reuses sSQL1, so both halves have the same columns, which UNION
            ' requires. UNION also drops customers that appear in both halves. A customer comes
            ' back here only when a day registration exists for exactly the date text in sDatum.
            sSQL = sSQL & " UNION" & sSQL1 _
                        & " FROM (tblNAW" _
                        & " INNER JOIN Klanten ON tblNAW.RelatieID=Klanten.RelatieID)" _
                        & " LEFT JOIN tblEntiteiten ON tblNAW.Entiteit=tblEntiteiten.ID" _
                        & " WHERE (Klanten.Vervallen<>0 OR IsUrenArtikelenRegistreren=0)" _
                        & " AND EXISTS (Select RelatieID FROM tblDagregistraties" _
                        & " WHERE RelatieID=Klanten.RelatieID AND tblDagRegistraties.Datum='" & sDatum & "')"
            'Alle gearchiveerde klanten tonen die nodig zijn om de dagregistraties te verwerken.

        End If

        Dim dt As New DataTable
        PMdbCloneConn.GetData(sSQL, dt)

        Return dt

    End Function
    ''' <summary>
    ''' Returns either work codes or articles for one registration type, valid on sDate. The date is
    ''' compared as quoted text in SQL, so its format must be one the database compares correctly
    ''' against the date columns.
    ''' </summary>
    Public Function dtGetWerkcodesOfArtikelen(ByVal PMdbCloneConn As BRANODEX.DataBase,
                                              ByVal sDate As String,
                                              ByVal iRegistratieTypeValue As Integer,
                                              ByVal bIsTariefWerkcodeJN As Boolean) As DataTable

        sDate = Replace(sDate, "'", "''")

        Dim sSQL As String = ""

        ' Type 0 returns active indirect codes that are not direct and have no article link in
        ' tblArtikelWerkcodes. HasSubs is '1' when no tblWerkcodeArtikelen row exists and '2'
        ' otherwise. The 'Nvt' columns keep the column names the same as in the tariff variant.
        If iRegistratieTypeValue = 0 Then
            'hoofdwerkcodes + hulpwerkcodes tonen.
            sSQL = " SELECT DISTINCT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving" _
                    & ", 'Nvt' AS WerkcodeStartdatum, 'Nvt' AS PeriodeStartdatum" _
                    & ", tblWerkcodegroepen.Naam AS Categorie" _
                    & ", CASE WHEN tblWerkcodeArtikelen.WerkcodeID Is Null THEN '1' ELSE '2' END AS HasSubs" _
                    & " FROM (tblWerkcodes" _
                    & " LEFT JOIN tblWerkcodeArtikelen ON tblWerkcodeArtikelen.WerkcodeID = tblWerkcodes.Werkcode)" _
                    & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID" _
                    & " WHERE (tblWerkcodes.ActiefJN<>0) AND (tblWerkcodes.Indirect<>0) AND (tblWerkcodes.Direct=0)" _
                    & " AND (NOT EXISTS (Select WerkcodeID FROM tblArtikelWerkcodes WHERE WerkcodeID = tblWerkcodes.Werkcode))" _
                    & " ORDER BY tblWerkcodes.Werkcode"

        ElseIf iRegistratieTypeValue = 1 Then
            ' With tariffs, a direct code is listed once for each distinct tariff code and rate
            ' whose code-tariff link and price period both cover sDate. The WHERE conditions on
            ' the joined tables drop codes without a matching tariff, so those left joins act as
            ' inner joins here.
            If bIsTariefWerkcodeJN Then
                sSQL = " SELECT DISTINCT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblWnTarieven.Tariefcode, tblTariefcodebedragen.Uurtarief" _
                     & ", tblWerkcodeTariefcodes.StartDatum AS WerkcodeStartdatum, tblPrijsperiodes.StartDatum AS PeriodeStartdatum" _
                     & ", tblWerkcodegroepen.Naam AS Categorie" _
                     & ", CASE WHEN tblWerkcodeArtikelen.WerkcodeID Is Null THEN '1' ELSE '2' END AS HasSubs" _
                     & " FROM (((((tblWerkcodes" _
                     & " LEFT JOIN tblWerkcodeTariefcodes ON tblWerkcodeTariefcodes.WerkcodeID = tblWerkcodes.Werkcode)" _
                     & " LEFT JOIN tblWnTarieven ON tblWnTarieven.Tariefcode = tblWerkcodeTariefcodes.TariefcodeID)" _
                     & " LEFT JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID)" _
                     & " LEFT JOIN tblPrijsperiodes ON tblTariefcodebedragen.PrijsperiodeID = tblPrijsperiodes.ID)" _
                     & " LEFT JOIN tblWerkcodeArtikelen ON tblWerkcodeArtikelen.WerkcodeID = tblWerkcodes.Werkcode)" _
                     & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID" _
                     & " WHERE (tblWerkcodes.ActiefJN<>0) AND (tblWerkcodes.Indirect=0) AND (tblWerkcodes.Direct<>0)" _
                     & " AND (tblWnTarieven.IsActiefJN<>0 AND tblTariefcodebedragen.Uurtarief Is Not Null)" _
                     & " AND (tblWerkcodeTariefcodes.StartDatum<='" & sDate & "' AND (tblWerkcodeTariefcodes.EindDatum Is Null OR tblWerkcodeTariefcodes.EindDatum>='" & sDate & "'))" _
                     & " AND (tblPrijsperiodes.StartDatum<='" & sDate & "' AND (tblPrijsperiodes.EindDatum>='" & sDate & "' OR tblPrijsperiodes.EindDatum Is Null))" _
                     & " ORDER BY tblWerkcodes.Werkcode"
            Else
                ' Without tariffs, the query lists the same direct codes as in type 1, but with
                ' the type 0 placeholders and without the article-link exclusion.
                sSQL = " SELECT DISTINCT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving" _
                    & ", 'Nvt' AS WerkcodeStartdatum, 'Nvt' AS PeriodeStartdatum" _
                    & ", tblWerkcodegroepen.Naam AS Categorie" _
                    & ", CASE WHEN tblWerkcodeArtikelen.WerkcodeID Is Null THEN '1' ELSE '2' END AS HasSubs" _
                    & " FROM (tblWerkcodes" _
                     & " LEFT JOIN tblWerkcodeArtikelen ON tblWerkcodeArtikelen.WerkcodeID = tblWerkcodes.Werkcode)" _
                     & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID" _
                     & " WHERE (tblWerkcodes.ActiefJN<>0) AND (tblWerkcodes.Indirect=0) AND (tblWerkcodes.Direct<>0)" _
                    & " AND (NOT EXISTS (Select WerkcodeID FROM tblArtikelWerkcodes WHERE WerkcodeID = tblWerkcodes.Werkcode))" _
                    & " ORDER BY tblWerkcodes.Werkcode"
            End If

        ElseIf iRegistratieTypeValue = 2 Then
            ' Type 2 lists active articles that have a unit price in a price period covering
            ' sDate. The unit name is appended in lowercase, so "Zand" with unit "M3" becomes
            ' "Zand (m3)". HasSubs is '3' or '4' here, so callers can tell articles apart from
            ' work codes.
            sSQL = " SELECT DISTINCT tblArtikelen.ID, tblArtikelen.Code AS Werkcode" _
                & ", CASE WHEN tblArtikeleenheden.Naam Is Not Null THEN (tblArtikelen.Omschrijving + ' (' + LOWER(tblArtikeleenheden.Naam) + ')') ELSE " &
                " tblArtikelen.Omschrijving END AS Omschrijving" &
                  ", CASE WHEN tblArtikelWerkcodes.ArtikelID Is Null THEN '3' ELSE '4' END AS HasSubs" &
                " FROM (((tblArtikelen" _
                & " LEFT JOIN tblArtikelprijzen ON tblArtikelPrijzen.ArtikelID = tblArtikelen.ID)" _
                & " LEFT JOIN tblPrijsperiodes ON tblArtikelprijzen.PrijsperiodeID = tblPrijsperiodes.ID)" _
                & " LEFT JOIN tblArtikeleenheden ON tblArtikelen.EenheidID = tblArtikeleenheden.ID)" _
                & " LEFT JOIN tblArtikelWerkcodes ON tblArtikelen.ID = tblArtikelWerkcodes.ArtikelID" _
                & " WHERE (tblArtikelen.IsActief<>0 AND tblArtikelprijzen.Eenheidsprijs Is Not Null)" _
                & " AND (tblPrijsperiodes.StartDatum<='" & sDate & "' AND (tblPrijsperiodes.EindDatum>='" & sDate & "' OR tblPrijsperiodes.EindDatum Is Null))" _
                & " ORDER BY tblArtikelen.Code"
        End If

        Dim dt As New DataTable
        PMdbCloneConn.GetData(sSQL, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Returns the active tariff codes that have an hourly rate in a price period covering sDate.
    ''' Tariefcode2 left-pads codes of one to three characters with zeros to four, so "7" becomes
    ''' "0007" and "45" becomes "0045". Ordering by that padded text makes the codes sort in numeric
    ''' order. Longer codes are left unchanged.
    ''' </summary>
    Public Function dtGetTariefcodes(ByVal PMdbCloneConn As BRANODEX.DataBase,
                                     ByVal sDate As String,
                                     ByVal bTarievenTonenJN As Boolean) As DataTable

        sDate = Replace(sDate, "'", "''")

        Dim sTariefCodeBedrag = " '' AS Uurtarief"
        ' When tariffs are shown, an extra column formats the rate with two decimals behind a euro
        ' sign and two spaces, so 85.5 becomes "€  85.50". A missing rate becomes "-".
        If bTarievenTonenJN Then 'Eventueel Tarieven tonen.
            sTariefCodeBedrag = " (CASE WHEN tblTariefcodebedragen.Uurtarief Is NULL THEN '-'" _
                & " ELSE '€  ' + CONVERT(Varchar(12), CONVERT(NUMERIC(10,2), tblTariefcodebedragen.Uurtarief)) END) AS UurtariefDecimaal"
        End If

        Dim sSQL = " SELECT DISTINCT tblTariefcodebedragen.TariefcodeID" _
                   & ", tblTariefcodebedragen.Uurtarief AS Uurtarief" _
                   & ", (CASE WHEN LEN(Tariefcode)=3 THEN '0' + Tariefcode" _
                   & " ELSE (CASE WHEN LEN(Tariefcode)=2 THEN '00' + Tariefcode" _
                   & " ELSE (CASE WHEN LEN(Tariefcode)=1 THEN '000' + Tariefcode" _
                   & " ELSE Tariefcode END) END) END)  AS Tariefcode2," _
                   & sTariefCodeBedrag _
                   & " FROM (tblWnTarieven" _
                   & " LEFT JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID)" _
                   & " LEFT JOIN tblPrijsperiodes ON tblTariefcodebedragen.PrijsperiodeID = tblPrijsperiodes.ID" _
                   & " WHERE (IsActiefJN<>0 AND tblTariefcodebedragen.Uurtarief Is Not Null)" _
                   & " AND (tblPrijsperiodes.StartDatum<='" & sDate & "' AND (tblPrijsperiodes.EindDatum Is Null OR tblPrijsperiodes.EindDatum>='" & sDate & "'))" _
                   & " ORDER BY (CASE WHEN LEN(Tariefcode)=3 THEN '0' + Tariefcode" _
                   & " ELSE (CASE WHEN LEN(Tariefcode)=2 THEN '00' + Tariefcode" _
                   & " ELSE (CASE WHEN LEN(Tariefcode)=1 THEN '000' + Tariefcode" _
                   & " ELSE Tariefcode END) END) END)"

        Dim dt As New DataTable
        PMdbCloneConn.GetData(sSQL, dt)

        Return dt

    End Function
    ''' <summary>
    ''' Returns the billing agreement lines whose agreement period covers sDate, one row for each
    ''' line, with null or zero keys normalized to 0 or ''. Aangevinkt starts as 'False' and Matches
    ''' as 0 in every row. UrenJN is the inverse of IsArtikel, as text.
    ''' </summary>
    Public Function dtGetAfspraakRegelsVandaag(ByVal PMdbCloneConn As BRANODEX.DataBase,
                                               ByVal sDate As String,
                                               Optional ByVal iRelatieID As Integer = 0,
                                               Optional ByVal iAfspraakID As Integer = 0) As DataTable

        sDate = Replace(sDate, "'", "''")

        Dim sSQL As String
        sSQL = " SELECT 'False' AS Aangevinkt" _
               & ", 0 AS Matches" _
               & ", tblFactuurafspraken.ID as AfspraakID" _
               & ", Naam AS AfspraakNaam" _
               & ", CASE WHEN IsArtikel<>0 THEN 'False' ELSE 'True' END AS UrenJN" _
               & ", IsArtikel" _
               & ", RelatieID" _
               & ", CASE WHEN Jaarcode Is Null OR Jaarcode=0 THEN 0 ELSE Jaarcode END AS Jaarcode" _
               & ", CASE WHEN tblFactuurafspraakregels.PersoneelslidID Is Null Or tblFactuurafspraakregels.PersoneelslidID=0" _
               & " THEN 0 ELSE tblFactuurafspraakregels.PersoneelslidID END AS PersoonID" _
               & ", Startdatum, Einddatum" _
               & ", CASE WHEN ArtikelID Is Null OR ArtikelID=0 THEN 0 ELSE ArtikelID END AS ArtikelID" _
               & ", CASE WHEN ArtikelID Is Null OR ArtikelID=0 THEN '' ELSE tblArtikelen.Code END AS ArtikelCode" _
               & ", CASE WHEN WerkcodeID Is Null OR WErkcodeID='' THEN '' ELSE WerkcodeID END AS WerkcodeID" _
               & ", PersoneelsId" _
               & ", tblFactuurafspraken.EntiteitID" _
               & ", tblEntiteiten.Entiteit" _
               & " FROM tblFactuurafspraken" _
               & " LEFT JOIN tblFactuurafspraakregels ON tblFactuurafspraken.ID=tblFactuurafspraakregels.AfspraakID" _
               & " LEFT JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID=tblFactuurafspraakregels.PersoneelslidID" _
               & " LEFT JOIN tblArtikelen ON tblArtikelen.ID=tblFactuurafspraakregels.ArtikelID" _
               & " LEFT JOIN tblEntiteiten ON tblEntiteiten.ID=tblFactuurafspraken.EntiteitID" _
               & " WHERE (tblFactuurafspraken.Startdatum<='" & sDate & "')" _
               & " AND (tblFactuurafspraken.Einddatum Is Null OR tblFactuurafspraken.Einddatum>='" & sDate & "')"

        ' The relation filter and the agreement filter are applied together, so a nonzero
        ' iRelatieID also restricts the result to the agreement with ID iAfspraakID. A zero
        ' iRelatieID lists all agreements valid that day.
        If iRelatieID <> 0 Then
            sSQL = sSQL & " AND (tblFactuurafspraken.RelatieID=" & iRelatieID & ")" _
                        & " AND (tblFactuurafspraken.ID=" & iAfspraakID & ")"
        End If

        Dim dt As New DataTable
        PMdbCloneConn.GetData(sSQL, dt)

        Return dt

    End Function

    ''' <summary>
    ''' Loads the function periods of one person that are valid on sGekozenDatum, meaning the date
    ''' is between begin and end, or on or after the begin with no end. The method binds them to
    ''' cmbBox and selects the first entry. The placeholder text for a department shows only when a
    ''' linked department has no name or no matching row, because rows without an AfdelingID are
    ''' excluded.
    ''' </summary>
    Public Function dGetAfdelingenVandaag(ByVal PMdbCloneConn As BRANODEX.DataBase,
                                          ByVal iPersoonID As Integer,
                                          ByVal sGekozenDatum As String,
                                          ByVal cmbBox As ComboBox) As DataTable

        sGekozenDatum = Replace(sGekozenDatum, "'", "''")

        Dim sSQLAfdelingen = " SELECT 0 AS tempID" _
                             & ", tblPersoneelEigenFuncties.AfdelingID" _
                             & ", CASE WHEN tblAfdelingen.Afdeling Is Null OR tblAfdelingen.Afdeling='' THEN 'Geen afdeling vastgelegd in functieperiode'" _
                             & " ELSE tblAfdelingen.Afdeling END AS Afdeling" _
                             & ", tblPersoneelEigenFuncties.FunctieID" _
                             & ", CASE WHEN tblFuncties.Omschrijving Is Null OR tblFuncties.Omschrijving='' THEN 'Geen functie vastgelegd in functieperiode'" _
                             & " ELSE tblFuncties.Omschrijving END AS Omschrijving, BeginDatum, EindDatum" _
                             & " FROM (tblPersoneelEigenFuncties" _
                             & " LEFT JOIN tblAfdelingen ON tblPersoneelEigenFuncties.AfdelingID = tblAfdelingen.AfdelingID)" _
                             & " LEFT JOIN tblFuncties ON tblPersoneelEigenFuncties.FunctieID = tblFuncties.FunctieID" _
                             & " WHERE tblPersoneelEigenFuncties.PersoonID=" & iPersoonID _
                             & " AND (tblPersoneelEigenFuncties.AfdelingID Is Not Null)" _
                             & " AND (('" & sGekozenDatum & "' BETWEEN tblPersoneelEigenFuncties.BeginDatum AND tblPersoneelEigenFuncties.EindDatum)" _
                             & " OR (tblPersoneelEigenFuncties.BeginDatum<='" & sGekozenDatum & "' AND tblPersoneelEigenFuncties.EindDatum Is Null))"

        Dim dt As New DataTable
        ' Any exception here is caught without handling, and the table is returned in whatever
        ' state it reached.
        Try
            PMdbCloneConn.GetData(sSQLAfdelingen, dt)
            cmbBox.DataContext = dt
            cmbBox.DataContext = dt

            ' The value path is the column name "AfdelingID", taken from the loaded table. Looking
            ' up the column fails when the query returned no such column.
            cmbBox.SelectedValuePath = dt.Columns("AfdelingID").ToString

            cmbBox.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Return dt

    End Function
    ''' <summary>
    ''' Condenses a detail table into three aggregates and passes them with sGroupBy to
    ''' dtCreatePeriodePivot. The aggregates are the distinct periods, function-code totals per
    ''' group, and hour totals per period and group. Aantal, and for hours also Bedrag, must be
    ''' non-null Decimal in every row that is summed, or Field throws.
    ''' </summary>
    Public Function dtLINQGet_VastePeriode_overzichtArtikelenEnUren(dt As DataTable, ByVal sGroupBy As String, ByVal sPeriodeVeld As String) As DataTable

        Dim dtArt As New DataTable
        Dim dtFunc As New DataTable
        Dim dtUren As New DataTable
        Dim dtRes As DataTable

        'Door de PeriodeSort te groeperen wordt hetzelfde effect bereikt als PeriodeSort bevat een kopie van PeriodeVeld die alfanumeriek sorteert
        Dim queryArt As Object = From row In dt
                Group By PeriodeSort = row.Field(Of String)(sPeriodeVeld) Into Aantal = Sum(row.Field(Of Decimal)("Aantal"))
                Select New With {PeriodeSort}
        ' The grouping yields one row for each distinct value of the period column, and only
        ' PeriodeSort is kept.
        dtArt = LINQToDataTable(queryArt)

        ' Rows with an empty or null code_Func are skipped. The rest are summed per group value,
        ' code and description, without a period split.
        Dim queryFunc As Object = From row In dt
                    Where Not row.IsNull("code_Func") AndAlso row("code_Func") <> ""
                    Group By Groepeerveld = row.Field(Of String)(sGroupBy),
                             Werkcode = row.Field(Of String)("code_Func"),
                             Artikelcode = row.Field(Of String)("code_Func"),
                             Omschrijving = row.Field(Of String)("Omschrijving_Func") Into Aantal = Sum(row.Field(Of Decimal)("Aantal"))
                    Select Groepeerveld, Werkcode, Artikelcode, Omschrijving, Aantal
        dtFunc = LINQToDataTable(queryFunc)

        ' Hour rows are grouped per period as well, and both the quantity and the amount are
        ' summed. For a group with two rows of 1.5 hours and 60 each, Aantal is 3 and Bedrag is
        ' 120.
        Dim queryUren As Object = From row In dt
                    Where Not row.IsNull("code_Uren") AndAlso row("code_Uren") <> ""
                    Group By PeriodeSort = row.Field(Of String)("PeriodeSort"),
                             Groepeerveld = row.Field(Of String)(sGroupBy),
                             Werkcode = row.Field(Of String)("code_Uren"),
                             Artikelcode = row.Field(Of String)("code_Uren"),
                             Omschrijving = row.Field(Of String)("Omschrijving_Uren") Into Aantal = Sum(row.Field(Of Decimal)("Aantal")),
                                                                                          Bedrag = Sum(row.Field(Of Decimal)("Bedrag"))
                    Select PeriodeSort, Groepeerveld, Werkcode, Artikelcode, Omschrijving, Aantal, Bedrag
        dtUren = LINQToDataTable(queryUren)

        dtRes = dtCreatePeriodePivot(dtArt, dtFunc, dtUren, sGroupBy)

        Return dtRes

    End Function

End Class

End Namespace
