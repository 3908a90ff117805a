Imports System.Math
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Xml

Imports FenriRaUren.clsStructures

Namespace FenriRaUren
Partial Public Class ClsDatatables
    Private PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties

    ''' <summary>
    ''' Builds one SELECT over tblDagRegistraties with its lookup tables, runs it once and returns
    ''' the result table. DatumTabel13 is listed after the joins with a comma and filtered on Datum
    ''' BETWEEN Van AND TM, so each registration is paired with every DatumTabel13 range that holds
    ''' its date. Its Jaar and Week become the row's reporting year and week. sSQLperiode and
    ''' sSQLwhere are appended verbatim after those conditions, so each must be empty or start with
    ''' its own connector such as AND.
    ''' </summary>
    Function dtGetReportBasisQuery(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal sSQLperiode As String, ByVal sSQLwhere As String, ByVal sVerantwoordelijkheidOmschrijvingDeclarant As String) As DataTable
#Region "Beschrijving"
        'Doel: Geeft de basis datatable terug waarop de verschillende rapporten verder gebaseerd zijn.
#End Region
        Dim sql As String
        ' The caller's label is trimmed and its spaces removed before it becomes a column alias.
        ' For example, "Verantwoordelijk Declarant" yields [VerantwoordelijkDeclarant],
        ' [VerantwoordelijkDeclarantID] and [VerantwoordelijkDeclarantNaam].
        Dim sDeclarant As String = sQuoteAlias(sVerantwoordelijkheidOmschrijvingDeclarant.Trim.Replace(" ", ""))
        Dim sDeclarantID As String = sQuoteAlias(sVerantwoordelijkheidOmschrijvingDeclarant.Trim.Replace(" ", "") & "ID")
        Dim sDeclarantNaam As String = sQuoteAlias(sVerantwoordelijkheidOmschrijvingDeclarant.Trim.Replace(" ", "") & "Naam")

        ' MainOrSubOrRegular codes each row. It is 1 (hours) or 4 (article) when another row
        ' points to it through BasisregistratieID. It is 3 or 6 when it has no BasisregistratieID,
        ' and 2 or 5 otherwise. GeblokkeerdJN is 'True' when the row is invoiced, when
        ' AantalAfgeboekt is non-zero, or when a day approval exists with a person or manager
        ' date. PersoonIDSort pads to three digits (7 gives '007', 42 gives '042'). WeekSort and
        ' MaandSort append a two-digit number to the year, so week 5 adds '05'. The INNER JOIN on
        ' tblPersoneelEigen drops registrations without a matching person. Ma through Zo start as
        ' zero NUMERIC(10,2) columns.
        sql = " SELECT Klanten.IsParticulier, tblDagRegistraties.ID, tblDagRegistraties.AfdelingID, tblDagRegistraties.Datum, Starttijd, Eindtijd, DATENAME(dw, tblDagRegistraties.Datum) AS Dag, MONTH(tblDagRegistraties.Datum) AS Maand, DatumTabel13.Jaar, DatumTabel13.Week, DatumTabel13.Van, DatumTabel13.TM, CONVERT(VARCHAR,[DatumTabel13].[Jaar]) AS JaarSort, CONVERT(VARCHAR,[DatumTabel13].[Jaar]) + DATENAME(Quarter, CAST(CONVERT(VARCHAR(11), tblDagRegistraties.Datum) AS DATETIME)) AS KwartaalSort, CONVERT(VARCHAR,[DatumTabel13].[Jaar]) + (CASE WHEN  MONTH(tblDagRegistraties.Datum)<10 THEN '0' + CONVERT(VARCHAR, MONTH(tblDagRegistraties.Datum))  ELSE CONVERT(VARCHAR, MONTH(tblDagRegistraties.Datum)) END) AS MaandSort, CONVERT(VARCHAR,[DatumTabel13].[Jaar]) + (CASE WHEN [DatumTabel13].[Week]<10 THEN '0' + CONVERT(VARCHAR,[DatumTabel13].[Week])  ELSE CONVERT(VARCHAR,[DatumTabel13].[Week]) END) AS WeekSort, tblDagRegistraties.Jaarcode, CASE WHEN (SELECT COUNT(tblDagRegistraties_1.ID) FROM tblDagRegistraties AS tblDagRegistraties_1 WHERE tblDagRegistraties_1.BasisregistratieID=tblDagRegistraties.ID)<>0 THEN (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 4 ELSE 1 END) ELSE (Case WHEN BasisregistratieID Is Null THEN (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 6 ELSE 3 END) ELSE (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 2 ELSE 5 END) END) END AS MainOrSubOrRegular, tblDagRegistraties.BasisregistratieID, AantalAfgeboekt, tblWerkcodegroepen.Naam AS Categorie, CASE WHEN tblFacturaties.ID Is Null THEN (CASE WHEN AantalAfgeboekt=0 THEN (CASE WHEN tblDagaccorderingen.Datum Is Null THEN 'False' ELSE (CASE WHEN tblDagaccorderingen.DatumPersoon Is Null AND tblDagaccorderingen.DatumManager Is Null THEN 'False' ELSE 'True' END) END) ELSE 'True' END) ELSE 'True' END AS GeblokkeerdJN, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 'False' ELSE 'True' END AS UrenJN, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 'Artikel' ELSE (CASE WHEN tblDagRegistraties.RelatieID Is Null OR tblDagRegistraties.RelatieID=0 THEN 'IndirecteUren' ELSE 'DirecteUren' END) END AS Type, tblDagRegistraties.PersoonID, tblPersoneelEigen.PersoneelsId AS PersoneelsID, tblPersoneelEigen.NaamPersoneel AS NaamPersoneel, (CASE WHEN tblPersoneelEigen.PersoonId<10 THEN '00' + CONVERT(VARCHAR, tblPersoneelEigen.PersoonId) ELSE (CASE WHEN tblPersoneelEigen.PersoonId<100 THEN '0' + CONVERT(VARCHAR, tblPersoneelEigen.PersoonId)  ELSE CONVERT(VARCHAR, tblPersoneelEigen.PersoonId) END) END) AS PersoonIDSort, tblPersoneelEigen.PersoonID AS MedewerkerID, tblPersoneelEigen.PersoneelsId AS Medewerker, tblPersoneelEigen.NaamPersoneel AS MedewerkerNaam, CONVERT(NUMERIC(10, 2), 0) AS Ma,  CONVERT(NUMERIC(10, 2), 0) AS Di,  CONVERT(NUMERIC(10, 2), 0) AS Woe,  CONVERT(NUMERIC(10, 2), 0) AS Don,  CONVERT(NUMERIC(10, 2), 0) AS Vrij,  CONVERT(NUMERIC(10, 2), 0) AS Zat,  CONVERT(NUMERIC(10, 2), 0) AS Zo, tblPersoneelEigen_1.PersoonID AS " & sDeclarantID & ", tblPersoneelEigen_1.PersoneelsId AS " & sDeclarant & ", tblPersoneelEigen_1.NaamPersoneel AS " & sDeclarantNaam & ", tblDagRegistraties.RelatieID, KlantNr, Zoekcode, BedrijfsNaam, tblDagRegistraties.EntiteitID, tblEntiteiten.Entiteit AS EntiteitNaam, WerkcodeID, WerkcodeID as Werkcode, tblWerkcodes.Omschrijving AS WerkcodeOmschrijving, tblDagRegistraties.ArtikelID, tblArtikelen.Code As Artikelcode, tblArtikelen.Omschrijving AS ArtikelOmschrijving, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN CONVERT(VARCHAR(255), tblArtikelen.Omschrijving) ELSE CONVERT(VARCHAR(255), tblWerkcodes.Omschrijving) END AS Omschrijving, CASE WHEN tblDagRegistraties.ProjectID Is Null THEN '-' ELSE tblDagRegistraties.ProjectID END AS ProjectID, tblFactuurafspraken.Naam AS AfspraakNaam, AfspraakID, tblDagRegistraties.Aantal, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 0 ELSE tblDagRegistraties.Aantal END AS UrenAantal, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 0 ELSE  (CASE WHEN tblDagRegistraties.RelatieID Is Null OR tblDagRegistraties.RelatieID=0 THEN 0 ELSE tblDagRegistraties.Aantal END) END AS UrenDirectAantal, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 0 ELSE  (CASE WHEN tblDagRegistraties.RelatieID Is Null OR tblDagRegistraties.RelatieID=0 THEN tblDagRegistraties.Aantal ELSE 0 END) END AS UrenIndirectAantal, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN tblDagRegistraties.Aantal ELSE 0 END AS StuksAantal, Toelichting, tblDagRegistraties.TariefcodeID, tblDagRegistraties.Eenheidsprijs, IsPersoonstarief, tblDagRegistraties.Bedrag, CASE WHEN tblAfdelingen.Afdeling Is Null THEN '-' ELSE tblAfdelingen.Afdeling END AS Afdeling FROM (((((((((((( tblDagRegistraties LEFT JOIN tblNAW ON tblDagRegistraties.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblDagRegistraties.RelatieID = Klanten.RelatieID) LEFT JOIN tblArtikelen ON tblDagRegistraties.ArtikelID = tblArtikelen.ID) INNER JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON Klanten.Declarant = tblPersoneelEigen_1.PersoonID) LEFT JOIN tblEntiteiten ON tblDagRegistraties.EntiteitID=tblEntiteiten.ID) LEFT JOIN tblWerkcodes ON tblDagRegistraties.WerkcodeID = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblFacturaties ON tblDagRegistraties.ID = tblFacturaties.DagregistratieID) LEFT JOIN tblFactuurafspraken ON tblDagRegistraties.AfspraakID = tblFactuurafspraken.ID) LEFT JOIN tblDagaccorderingen ON tblDagregistraties.PersoonID=tblDagaccorderingen.PersoonID AND tblDagregistraties.Datum=tblDagaccorderingen.Datum) LEFT JOIN tblAfdelingen ON tblDagRegistraties.AfdelingID = tblAfdelingen.AfdelingID), DatumTabel13 WHERE (tblDagRegistraties.[Datum] Is Not Null) AND (tblDagregistraties.Datum BETWEEN DatumTabel13.Van AND DatumTabel13.TM) " & sSQLperiode & " " & sSQLwhere

        Dim dt As New DataTable
        ' The query and a new empty table go to GetData, and that same table is returned.
        PMdbCloneConn.GetData(sql, dt)
        Return dt
    End Function

    ''' <summary>
    ''' Wraps a name in square brackets and doubles any closing bracket inside it, so the whole text
    ''' stays one SQL Server identifier. For example, a]b becomes [a]]b].
    ''' </summary>
    Private Shared Function sQuoteAlias(ByVal sNaam As String) As String
        Return "[" & sNaam.Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Adds each person's contract hours for the seven days of a week to the ContractUren column of
    ''' every row, changing the passed table in place and returning it. Each row needs Van, Week,
    ''' PersoneelsID and a numeric ContractUren. One query is run per row per day, so a table of n
    ''' rows costs 7n queries.
    ''' </summary>
    Function dtAddContractUrenPersoneelPerWeek(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal dtWeekOverzicht As DataTable) As DataTable
        Dim sDatumString As String = ""
        Dim sDagDag As String = ""
        Dim dDatum As Date = Nothing
        Dim sEvenOneven As String = ""
        Dim sSelect As String = ""
        Dim sPersoneelsID As String = ""

        For Each dr As DataRow In dtWeekOverzicht.Rows
            ' Van is used as the first day, and i = 0 is treated as Monday, so Van must be the
            ' Monday of the row's week for the day columns to line up.
            dDatum = dr("Van")
            ' Week parity picks the column set. For example, week 7 gives "Oneven", so Monday is
            ' read from MaOneven; week 8 reads MaEven.
            If CInt(dr("Week")) Mod 2 <> 0 Then
                sEvenOneven = "Oneven"
            Else
                sEvenOneven = "Even"
            End If
            ' Single quotes are doubled because the value is placed inside a quoted SQL literal in
            ' the HAVING clause.
            sPersoneelsID = dr("PersoneelsID").ToString.Replace("'", "''")

            For i As Integer = 0 To 6
                ' These abbreviations become both the column prefix (with Even/Oneven) and the
                ' alias of the summed result that is read back below.
                If i = 0 Then sDagDag = "Ma"
                If i = 1 Then sDagDag = "Di"
                If i = 2 Then sDagDag = "Wo"
                If i = 3 Then sDagDag = "Do"
                If i = 4 Then sDagDag = "Vr"
                If i = 5 Then sDagDag = "Za"
                If i = 6 Then sDagDag = "Zo"
                ' The date text comes from PMFuncties and is inserted between quotes in the WHERE
                ' clause.
                sDatumString = PMFuncties.sGetQueryDatumString(dDatum.AddDays(i))

                sSelect = " SELECT SUM(" & sDagDag & sEvenOneven & ") AS " & sDagDag
                sSelect = sSelect & " FROM tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID"
                ' A function record counts when the day lies between BeginDatum and EindDatum
                ' inclusive, or when it started on or before the day and has no EindDatum. The sum
                ' is grouped per PersoneelsID and narrowed to this person by HAVING.
                sSelect = sSelect & " WHERE ('" & sDatumString & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sDatumString & "' AND EindDatum Is Null) GROUP BY tblPersoneelEigen.PersoneelsID HAVING tblPersoneelEigen.PersoneelsID='" & sPersoneelsID & "'"

                Dim dt As New DataTable
                PMdbCloneConn.GetData(sSelect, dt)
                ' An empty result, such as when no function record covers the day, adds nothing.
                ' Otherwise the day's sum, read back through its alias, is added to the running
                ' ContractUren.
                For Each drData As DataRow In dt.Rows
                    dr("ContractUren") = CDec(dr("ContractUren")) + CDec(drData(If(sDagDag, "")))

                Next
            Next
        Next

        Return dtWeekOverzicht
    End Function

    ''' <summary>
    ''' Returns the registrations between two dates as a week overview, using a single database
    ''' query. The raw rows first pass through dtVulVirtualPMdtWeek. Then one of two LINQ shaping
    ''' functions builds the returned table, chosen by whether explanations are included. Week and
    ''' Jaar are not derived from the data but copied from iWeek and iJaar into every row.
    ''' </summary>
    Function dtGetWeekoverzicht(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal dBeginDatumWeek As Date, ByVal dEindDatumWeek As Date, ByVal iJaar As Integer, ByVal iWeek As Integer, ByVal strSQLwhere As String, ByVal bInclusiefToelichting As Boolean, ByVal bInclusiefdatumTabel13 As Boolean) As DataTable
#Region "Beschrijving"
        'Werking: Geeft een datatable van een week terug
        '______________________________________
        'Parameters:
        ' – dBeginDatumWeek: De begindatum van de week
        ' – dEindDatumWeek: De einddatum van de week
        ' – iJaar: Het jaar waarin de week zich bevindt
        ' – iWeek: Het weeknummer van de week waarvan je een datatable wilt krijgen
        ' – strSQLwhere: Aanvullende where condities
        ' – bInclusiefToelichting: Bepaal hier of de toelichtingen meegenomen worden
        ' – bInclusiefDatumTabel13: Bepaal hier of je de extra datums uit DatumTabel13 wilt meenemen of niet
        '______________________________________
        'Returns: een datatable van een week
        '______________________________________
        'Roept aan: databaseclass (GetData), functies: dtVulVirtualPMdtWeek, dtLINQGetWeekoverzichtArtikelenEnUren, dtLINQGetWeekoverzichtArtikelenEnUren_InclusiefToelichtingen
        '______________________________________
        'Bijzonderheden:
        ' – De database wordt slechts 1 keer bevraagd hier.
#End Region
        Dim sql As String

        Dim sBeginDatumWeek As String = PMFuncties.sGetQueryDatumString(dBeginDatumWeek)
        Dim sEindDatumWeek As String = PMFuncties.sGetQueryDatumString(dEindDatumWeek)

        ' iWeek and iJaar are inserted as constant columns. Every returned row therefore carries
        ' the caller's week and year, even when the date range crosses a year boundary.
        sql = " SELECT tblDagRegistraties.ID, Datum, DATENAME(dw, Datum) AS Dag, " & iWeek & " AS Week, " & iJaar & " AS Jaar,"
        If bInclusiefdatumTabel13 Then
            ' The Van and TM columns are only selected when the matching INNER JOIN below is also
            ' added; the two flags must stay in step.
            sql = sql & " DatumTabel13.Van, DatumTabel13.TM,"
        End If
        ' Missing relations, work codes and agreements show '-' instead of NULL. The column named
        ' ArtikelID holds the article code for article rows and '-' for hour rows. Omschrijving
        ' comes from the article or the work code, depending on whether WerkcodeID is filled.
        sql = sql & " CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 'False' ELSE 'True' END AS UrenJN, tblDagRegistraties.PersoonID, PersoneelsID, NaamPersoneel AS MedewerkerNaam, (CASE WHEN tblPersoneelEigen.PersoonId<10 THEN '00' + CONVERT(VARCHAR, tblPersoneelEigen.PersoonId)  ELSE (CASE WHEN tblPersoneelEigen.PersoonId<100 THEN '0' + CONVERT(VARCHAR, tblPersoneelEigen.PersoonId)  ELSE CONVERT(VARCHAR, tblPersoneelEigen.PersoonId) END) END) AS PersoonIDSort, Starttijd, Eindtijd, tblDagRegistraties.RelatieID, CASE WHEN AfspraakID Is Null THEN '-' ELSE tblFactuurafspraken.Naam END AS AfspraakID, CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE KlantNr END AS KlantNr, CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE Zoekcode END AS Zoekcode, CASE WHEN tblDagRegistraties.RelatieID Is Null THEN '-' ELSE BedrijfsNaam END AS BedrijfsNaam, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE WerkcodeID END AS WerkcodeID, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE tblWerkcodegroepen.Naam END AS Categorie, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN CONVERT(VARCHAR, tblArtikelen.Code) ELSE '-' END AS ArtikelID, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN CONVERT(VARCHAR, tblArtikelen.Omschrijving) ELSE CONVERT(VARCHAR, tblWerkcodes.Omschrijving) END AS Omschrijving, tblDagRegistraties.Aantal, tblDagRegistraties.Jaarcode, Toelichting, tblDagRegistraties.Aantal, TariefcodeID, Eenheidsprijs, IsPersoonstarief, CASE WHEN tblAfdelingen.Afdeling Is Null THEN '-' ELSE tblAfdelingen.Afdeling END AS Afdeling FROM (((((((tblDagRegistraties LEFT JOIN tblNAW ON tblDagRegistraties.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblDagRegistraties.RelatieID = Klanten.RelatieID) LEFT JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblArtikelen ON tblDagRegistraties.ArtikelID = tblArtikelen.ID) LEFT JOIN tblWerkcodes ON tblDagRegistraties.WerkcodeID = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblFactuurafspraken ON tblDagRegistraties.AfspraakID = tblFactuurafspraken.ID) LEFT JOIN tblAfdelingen ON tblDagRegistraties.AfdelingID = tblAfdelingen.AfdelingID"
        If bInclusiefdatumTabel13 Then
            ' Added after the last join, this inner join drops registrations whose date lies in no
            ' DatumTabel13 range. It repeats a registration once for each range that contains its
            ' date.
            sql = sql & " INNER JOIN DatumTabel13 ON tblDagRegistraties.[Datum] BETWEEN DatumTabel13.Van AND DatumTabel13.TM"
        End If
        ' BETWEEN includes both the begin and end date. strSQLwhere follows this condition
        ' directly, so it must be empty or begin with a connector such as AND.
        sql = sql & " WHERE (Datum BETWEEN '" & sBeginDatumWeek & "' AND '" & sEindDatumWeek & "')"
        sql = sql & " " & strSQLwhere

        'Plaats alle data in de datatable die niet in de database zitten (datum, week, kwartaal, jaar, e.d.)

        Dim dt As New DataTable
        PMdbCloneConn.GetData(sql, dt)
        ' The flag is passed through unchanged, so dtVulVirtualPMdtWeek is told whether the
        ' DatumTabel13 columns are present.
        If bInclusiefdatumTabel13 Then
            dt = dtVulVirtualPMdtWeek(dt, True)
        Else
            dt = dtVulVirtualPMdtWeek(dt, False)
        End If

        'Gebruik LINQ om de gedefinieerde dataset eruit te halen met de juiste tekstvelden

        Dim dv As DataTable
        ' The raw table is reshaped into the overview columns; the variant with explanations is
        ' used when bInclusiefToelichting is True.
        If bInclusiefToelichting = False Then
            dv = dtLINQGetWeekoverzichtArtikelenEnUren(dt)
        Else
            dv = dtLINQGetWeekoverzichtArtikelenEnUren_InclusiefToelichtingen(dt)
        End If

        ' The shaped table is returned, not the raw query result, so callers see only the columns
        ' the chosen LINQ function produces.
        Return dv

    End Function

End Class
End Namespace
