' Runs maintenance and menu-permission checks for the personnel card window. OnderhoudEnControle
' fills in missing salutations and writes a fixed holiday value. It then verifies that every leave
' work code is configured and, only when they all are, merges duplicate leave planning rows; if a
' code is missing it disables the leave tab and stops before the merge. The three EnableDisable
' functions each filter on VerlofVerantw equal to the logged-in App.PersoonID and return whether a
' related menu item should be enabled. The remaining handlers open related windows or the
' dossier-location popup with a wait cursor, and the menu focus handlers set and reset
' pub_bWijzigingsCheckBeoordeeld around CheckWijzigingenJN.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

#Region "Declaraties"

#End Region
    ''' <summary>
    ''' Runs three stages in fixed order: salutation fill, holiday correction, then the work-code
    ''' checks that gate the duplicate merge. The merge ends the method either when no duplicates
    ''' remain or through its Catch, and neither exit shows anything to the user.
    ''' </summary>
    Private Sub OnderhoudEnControle()
        ' Datawijzigingen uitvoeren d.m.v. SQL-Statements
        'Haal alle records op waarbij het veld Aanhef nog niet gevuld is
        Dim SQLstring As String = ""
        ' The prefix and suffix title IDs both point into tblTitulatuur, so the table is joined
        ' twice under two aliases. The LEFT JOINs keep people without titles; their Voorvoegsels
        ' and Achtervoegsels come back null, and DBNull.ToString turns them into "" for the checks
        ' below.
        SQLstring = " SELECT PersoonID, [Man/vrouw], Achternaam, NaamPersoneel, " _
                  & "Titel1.Afkorting AS Voorvoegsels, Voorletters, Roepnaam, Tussenvoegsels, " _
                  & "Titel2.Afkorting AS Achtervoegsels FROM (tblPersoneelEigen " _
                  & "LEFT JOIN tblTitulatuur AS Titel1 ON tblPersoneelEigen.VoorvoegselID = Titel1.ID) " _
                  & "LEFT JOIN tblTitulatuur AS Titel2 ON tblPersoneelEigen.AchtervoegselID = Titel2.ID " _
                  & "WHERE Aanhef Is Null OR Aanhef=''"
        Dim Dtbl As New System.Data.DataTable
        _database.GetData(SQLstring, Dtbl)


        If Dtbl.Rows.Count > 0 Then
            For Each DtblRow As DataRow In Dtbl.Rows
                ' Each row has its own Try, so a row that fails (for example a PersoonID that CInt
                ' cannot convert) is skipped silently and the remaining rows are still updated.
                Try
                    'De string aanhef opbouwen zoals in onderstaand voorbeeld:
                    'De heer J.P. James Kirk
                    'Mevrouw drs. J.P. James Kirk, arts
                    Dim sAanhef As String = ""
                    ' Gender codes "0" and "1" both give "De heer" and "2" gives "Mevrouw". Any
                    ' other value, including a null column whose ToString is "", gives the neutral
                    ' form.
                    If DtblRow("Man/vrouw").ToString = "0" Or DtblRow("Man/vrouw").ToString = "1" Then
                        sAanhef = "De heer"
                    ElseIf DtblRow("Man/vrouw").ToString = "2" Then
                        sAanhef = "Mevrouw"
                    Else
                        sAanhef = "De heer of mevrouw"
                    End If

                    ' NaamPersoneel is used only when Achternaam is empty. If both are empty, the
                    ' gendered opening is replaced by "???", and the title, initials and suffix
                    ' parts below are still appended after it.
                    If DtblRow("Achternaam").ToString = "" Then
                        If DtblRow("NaamPersoneel").ToString = "" Then
                            sAanhef = "???"
                        Else
                            sAanhef = sAanhef & " " & DtblRow("NaamPersoneel").ToString
                        End If
                    End If
                    'TITEL1
                    If DtblRow("Voorvoegsels").ToString <> "" Then
                        sAanhef = sAanhef & " " & DtblRow("Voorvoegsels").ToString
                    End If
                    'VOORLETTERS 
                    If DtblRow("Voorletters").ToString <> "" Then
                        ' Initials are upper-cased. The Roepnaam is only a fallback when there are
                        ' no initials, and it is kept exactly as typed.
                        sAanhef = sAanhef & " " & DtblRow("Voorletters").ToString.ToUpper
                    ElseIf DtblRow("Roepnaam").ToString <> "" Then
                        sAanhef = sAanhef & " " & DtblRow("Roepnaam").ToString
                    End If
                    'TUSSENVOEGSEL
                    If DtblRow("Tussenvoegsels").ToString <> "" Then
                        ' With initials or a Roepnaam in front, the infix is lower-cased. Without
                        ' them, the infix starts the name and gets a capital: "van" with
                        ' Achternaam "Dijk" gives "De heer Van Dijk". Substring(1) on a one-letter
                        ' infix returns "", so that case does not throw.
                        If DtblRow("Voorletters").ToString <> "" OrElse DtblRow("Roepnaam").ToString <> "" Then
                            sAanhef = sAanhef & " " & DtblRow("Tussenvoegsels").ToString.ToLower
                        Else
                            sAanhef = sAanhef & " " & DtblRow("Tussenvoegsels").ToString.Substring(0, 1).ToUpper & DtblRow("Tussenvoegsels").ToString.Substring(1).ToLower
                        End If
                    End If
                    'ACHTERNAAM
                    sAanhef = sAanhef & " " & DtblRow("Achternaam").ToString

                    'TITEL2
                    If DtblRow("Achtervoegsels").ToString <> "" Then
                        sAanhef = sAanhef & ", " & DtblRow("Achtervoegsels").ToString
                    End If

                    'In de database wegschrijven (update)
                    SQLstring = " UPDATE tblPersoneelEigen SET Aanhef='" & sAanhef.Replace("'", "''") & "' WHERE PersoonID=" & CInt(DtblRow("PersoonID"))
                    ' Single quotes are doubled so a name such as O'Brien stays inside the SQL
                    ' literal. Once Aanhef is filled, the SELECT above no longer returns that row,
                    ' so later runs leave it alone.
                    _database.ExecSQL(SQLstring)
                Catch ex As Exception

                End Try
            Next
        End If


        'Standaardcorrectie feestdag Koninginnedag in tabel met datums voor aankomend jaar:
        If App.pub_sDatumSyntax = "MM-DD-YYYY" Then
            ' The same fixed value is written in month-day or day-month order to match
            ' App.pub_sDatumSyntax, so the database reads both literals as the same day.
            SQLstring = "UPDATE DatumTabelFeestdagen SET Koninginnedag = '04-27-2017' where ID=2017"
        Else
            SQLstring = "UPDATE DatumTabelFeestdagen SET Koninginnedag = '27-04-2017' where ID=2017"
        End If
        _database.ExecSQL(SQLstring)

        '----------------------------------------
        'CHECKS
        '----------------------------------------
        Dim tekst As String = ""
        ' The first check assigns rather than appends, which starts the list. Each missing code
        ' adds one line, so with only VV and ZV empty the message lists two items.
        If pub_sWerkcodeVV = "" Then tekst = Environment.NewLine & "- vakantieverlof"
        If pub_sWerkcodeTvT = "" Then tekst = tekst & Environment.NewLine & "- Overwerk/TvT"
        If pub_sWerkcodeBV = "" Then tekst = tekst & Environment.NewLine & "- bijzonder verlof"
        If pub_sWerkcodeSV = "" Then tekst = tekst & Environment.NewLine & "- studieverlof"
        If pub_sWerkcodeZV = "" Then tekst = tekst & Environment.NewLine & "- ziekteverlof"
        If pub_sWerkcodeFV = "" Then tekst = tekst & Environment.NewLine & "- feestdagen"

        ' Any missing code shows the message, disables tabVerlof and returns before the merge,
        ' because the merge query filters on these same codes.
        If tekst <> "" Then
            Dim sMelding As String = "De Personeelsmodule heeft geconstateerd, dat niet alle verlof-werkcodes " _
                    & "zijn gedefinieerd." & Environment.NewLine _
                    & "Hierdoor kan het verlofoverzicht in de personeelskaarten inaccuraat zijn. " _
                    & "Het betreft hier de werkcode(s) t.b.v.:" & Environment.NewLine _
                    & tekst & Environment.NewLine & Environment.NewLine _
                    & "Oplossing: wijs werkcodes toe voor vakantieverlof, Overwerk/TvT, bijzonder " _
                    & "verlof, studieverlof, feestdagen en ziekteverlof " _
                    & "in PM-Record onder 'Beheer - Werkcodes'. Bevestig het gebruik van deze werkcodes " _
                    & "vervolgens in dit venster via het menu: 'Beheer - Wijzigen werkcodes verlof'." _
                    & Environment.NewLine & Environment.NewLine _
                    & "Het tabblad 'Verlof' kan niet getoond worden voordat alle gegevens correct zijn ingevoerd."
            PMmisc.msgBoxInfo(sMelding, MessageBoxButton.OK, Me)
            tabVerlof.IsEnabled = False
            Exit Sub
        End If

        'Verlofbulk-importscript uitvoeren dat eventueel dubbele records verwijdert
        'DUBBELE VERLOFDAGEN (m.b.v. totaal van de dubbele records aanpassen en overtollig record verwijderen)
        Dim readerTmp2 As OdbcDataReader = Nothing
        ' Both readers are declared outside the Try so the Catch can close whichever one is still
        ' open.
        Dim readerTmp3 As OdbcDataReader = Nothing
        Try
            ' The merge is limited to the year chosen in cmbJaren. With no selection, or an item
            ' that is not a ComboBoxItem, the cast or CInt throws and the Catch ends the method
            ' without merging.
            Dim jaar As Integer = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)
            ' Each pass re-runs the duplicate query, merges only the first duplicate group it
            ' returns and restarts with Continue Do. The loop ends only through Exit Sub when no
            ' duplicate rows are left, and readerTmp2 is always closed before the next query.
            Do
                ' The correlated subquery selects a row when more than one row shares its
                ' PersoonID, Jaar, Week and Werkcode. Only the VV, TvT, BV and SV codes are in the
                ' filter, so rows with the ZV or FV codes are not merged.
                SQLstring = " SELECT tblUrenPlanningPerDag.PersoonID, tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, " _
                    & "tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.Plan1, tblUrenPlanningPerDag.Plan2, " _
                    & "tblUrenPlanningPerDag.Plan3, tblUrenPlanningPerDag.Plan4, tblUrenPlanningPerDag.Plan5, " _
                    & "tblUrenPlanningPerDag.Plan6, tblUrenPlanningPerDag.Plan7, tblUrenPlanningPerDag.IDUrenPerdag " _
                    & "FROM tblUrenPlanningPerDag WHERE (((tblUrenPlanningPerDag.PersoonID) In (SELECT [PersoonID] " _
                    & "FROM [tblUrenPlanningPerDag] As Tmp GROUP BY [PersoonID],[Jaar],[Week],[Werkcode] " _
                    & "HAVING Count(*)>1  And [Jaar] = [tblUrenPlanningPerDag].[Jaar] And [Week] = [tblUrenPlanningPerDag].[Week] " _
                    & "And [Werkcode] = [tblUrenPlanningPerDag].[Werkcode])) AND ((tblUrenPlanningPerDag.Werkcode)='" _
                    & pub_sWerkcodeVV & "' Or (tblUrenPlanningPerDag.Werkcode)='" _
                    & pub_sWerkcodeTvT & "' Or (tblUrenPlanningPerDag.Werkcode)='" _
                    & pub_sWerkcodeBV & "' Or (tblUrenPlanningPerDag.Werkcode)='" _
                    & pub_sWerkcodeSV & "')) AND Jaar=" & jaar
                SQLstring = SQLstring & " ORDER BY tblUrenPlanningPerDag.PersoonID, tblUrenPlanningPerDag.Jaar, " _
                                    & "tblUrenPlanningPerDag.Week"
                readerTmp2 = SecondDatabase.GetReader(SQLstring)
                ' No duplicates left for the year: this is the normal way out of the merge.
                If readerTmp2.HasRows = False Then
                    readerTmp2.Close()
                    Exit Sub
                End If
                'Dubbele verlofregistratie gevonden! Nu verwijderen en een nieuwe voor in de plaats zetten
                Dim recPersID As Integer = 0
                Dim recJaar As Integer = 0
                Dim recWeek As Integer = 0
                Dim recWerkcode As String = ""
                Dim GeplandeWaarden1 As Single = CSng(0)
                Dim GeplandeWaarden2 As Single = CSng(0)
                Dim GeplandeWaarden3 As Single = CSng(0)
                Dim GeplandeWaarden4 As Single = CSng(0)
                Dim GeplandeWaarden5 As Single = CSng(0)
                Dim GeplandeWaarden6 As Single = CSng(0)
                Dim GeplandeWaarden7 As Single = CSng(0)

                ' Only the key of the first returned row is used before the loop restarts, so each
                ' pass handles exactly one group.
                While readerTmp2.Read
                    recPersID = CInt(readerTmp2("PersoonID"))
                    recJaar = CInt(readerTmp2("Jaar"))
                    recWeek = CInt(readerTmp2("Week"))
                    recWerkcode = readerTmp2("Werkcode").ToString
                    'Eerst degene met de waarden ophalen, die te allen tijde goed zal zijn
                    SQLstring = " SELECT tblUrenPlanningPerDag.PersoonID, tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, " _
                        & "tblUrenPlanningPerDag.Werkcode, Sum(tblUrenPlanningPerDag.Plan1) AS SomVanPlan1, " _
                        & "Sum(tblUrenPlanningPerDag.Plan2) AS SomVanPlan2, Sum(tblUrenPlanningPerDag.Plan3) AS SomVanPlan3, " _
                        & "Sum(tblUrenPlanningPerDag.Plan4) AS SomVanPlan4, Sum(tblUrenPlanningPerDag.Plan5) AS SomVanPlan5, " _
                        & "Sum(tblUrenPlanningPerDag.Plan6) AS SomVanPlan6, Sum(tblUrenPlanningPerDag.Plan7) AS SomVanPlan7 " _
                        & "FROM tblUrenPlanningPerDag GROUP BY tblUrenPlanningPerDag.PersoonID, tblUrenPlanningPerDag.Jaar, " _
                        & "tblUrenPlanningPerDag.Week, tblUrenPlanningPerDag.Werkcode " _
                        & "HAVING (tblUrenPlanningPerDag.PersoonID=" & recPersID & ") AND (tblUrenPlanningPerDag.Jaar=" & recJaar & ") " _
                        & "AND (tblUrenPlanningPerDag.Week=" & recWeek & ") AND (tblUrenPlanningPerDag.Werkcode='" & recWerkcode.Replace("'", "''") & "')"
                    ' readerTmp3 comes from _database while readerTmp2, from SecondDatabase, is
                    ' still open.
                    readerTmp3 = _database.GetReader(SQLstring)
                    If readerTmp3.HasRows Then
                        ' HAVING fixes the full key, so at most one group comes back. If a column
                        ' holds only nulls its sum is null, Convert.ToSingle throws, and the Catch
                        ' ends the merge.
                        Do While readerTmp3.Read
                            GeplandeWaarden1 = Convert.ToSingle(readerTmp3("SomVanPlan1"))
                            GeplandeWaarden2 = Convert.ToSingle(readerTmp3("SomVanPlan2"))
                            GeplandeWaarden3 = Convert.ToSingle(readerTmp3("SomVanPlan3"))
                            GeplandeWaarden4 = Convert.ToSingle(readerTmp3("SomVanPlan4"))
                            GeplandeWaarden5 = Convert.ToSingle(readerTmp3("SomVanPlan5"))
                            GeplandeWaarden6 = Convert.ToSingle(readerTmp3("SomVanPlan6"))
                            GeplandeWaarden7 = Convert.ToSingle(readerTmp3("SomVanPlan7"))
                        Loop
                    Else
                        ' No group found: both readers are closed and the outer query is run
                        ' again.
                        readerTmp3.Close()
                        readerTmp2.Close()
                        Continue Do
                    End If
                    ' Both readers are closed before the rows they read are deleted and
                    ' reinserted.
                    readerTmp3.Close()
                    readerTmp2.Close()
                    'Vervolgens de dubbele records verwijderen (deleten)
                    SQLstring = " DELETE FROM tblUrenPlanningPerDag" _
                    & " WHERE (tblUrenPlanningPerDag.PersoonID=" & recPersID & ") AND (tblUrenPlanningPerDag.Jaar=" & recJaar & ") " _
                    & "AND (tblUrenPlanningPerDag.Week=" & recWeek & ") AND (tblUrenPlanningPerDag.Werkcode='" & recWerkcode.Replace("'", "''") & "')"
                    _database.ExecSQL(SQLstring)

                    'Tenslotte het 'goede' record toevoegen.
                    SQLstring = " INSERT INTO tblUrenPlanningPerDag (PersoonID, Jaar, Week, Werkcode, RelatieID, " _
                        & "Plan1, Plan2, Plan3, Plan4, Plan5, Plan6, Plan7)" _
                        & " SELECT " & recPersID & ", " & recJaar & ", " & recWeek & ", '" & recWerkcode.Replace("'", "''") & "', 0, " _
                        & GeplandeWaarden1.ToString(CultureInfo.InvariantCulture) & ", " & GeplandeWaarden2.ToString(CultureInfo.InvariantCulture) _
                        & ", " & GeplandeWaarden3.ToString(CultureInfo.InvariantCulture) & ", " & GeplandeWaarden4.ToString(CultureInfo.InvariantCulture) _
                        & ", " & GeplandeWaarden5.ToString(CultureInfo.InvariantCulture) & ", " & GeplandeWaarden6.ToString(CultureInfo.InvariantCulture) _
                        & ", " & GeplandeWaarden7.ToString(CultureInfo.InvariantCulture) & ""
                    _database.ExecSQL(SQLstring)
                    Continue Do
                End While
                readerTmp2.Close()
            Loop
        Catch ex As Exception
            ' Any error ends the merge quietly after closing the readers that are still open.
            If readerTmp3 IsNot Nothing AndAlso Not readerTmp3.IsClosed Then readerTmp3.Close()
            If readerTmp2 IsNot Nothing AndAlso Not readerTmp2.IsClosed Then readerTmp2.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when, for people whose leave supervisor is the current user, some person and
    ''' year in the previous or current calendar year has more planned leave hours than booked hours
    ''' on at least one weekday. It loads plan totals, indexes them by year and person, copies the
    ''' booked totals into them, deletes rows that are fully booked and checks whether any rows
    ''' remain.
    ''' </summary>
    Private Function EnableDisableMenuVerlofAfboeken() As Boolean
        'Bepalen of de toegewezen menuitem 'Mijn verlofsaldi bijwerken' aan- of uitgezet kan worden.
        'Idee: Niet tonen als:
        '1. Er geen dag is die op afwijkende uren is ingezet
        '2. De VerlofVerantwoordelijke verlof heeft ingevoerd (en dus geboekt) via deze module

        'Datasource ophalen
        Dim SQLString As String = " SELECT vwPlanningPerDagDatum.PersoonID, tblPersoneelEigen.PersoneelsId, Jaar," _
                                & " SUM(Plan1) AS GeplandeUrenMa, SUM(Plan2) AS GeplandeUrenDi, SUM(Plan3) AS GeplandeUrenWo," _
                                & " SUM(Plan4) AS GeplandeUrenDo, SUM(Plan5) AS GeplandeUrenVr, SUM(Plan6) AS GeplandeUrenZa," _
                                & " SUM(Plan7) AS GeplandeUrenZo" _
                                & ", SUM(0) AS GeboekteUrenMa, SUM(0) AS GeboekteUrenDi, SUM(0) AS GeboekteUrenWo," _
                                & " SUM(0) AS GeboekteUrenDo, SUM(0) AS GeboekteUrenVr, SUM(0) AS GeboekteUrenZa," _
                                & " SUM(0) AS GeboekteUrenZo" _
                                & " FROM vwPlanningPerDagDatum LEFT JOIN tblPersoneelEigen" _
                                & " ON (tblPersoneelEigen.PersoonID = vwPlanningPerDagDatum.PersoonID)" _
                                & " WHERE VerlofVerantw=" & App.PersoonID _
                                & " AND (Werkcode='" & pub_sWerkcodeVV _
                                & "' OR Werkcode='" & pub_sWerkcodeTvT _
                                & "' OR Werkcode='" & pub_sWerkcodeBV _
                                & "' OR Werkcode='" & pub_sWerkcodeSV _
                                & "') AND Jaar BETWEEN " & DateTime.Now.Year - 1 _
                                & " AND " & DateTime.Now.Year _
                                & " GROUP BY vwPlanningPerDagDatum.PersoonID, tblPersoneelEigen.PersoneelsId, Jaar ORDER BY tblPersoneelEigen.PersoneelsId, Jaar"
        Dim dtblPlan As New DataTable
        _database.GetData(SQLString, dtblPlan)
        ' No planned leave at all means nothing needs booking.
        If dtblPlan.Rows.Count = 0 Then
            Return False
        End If

        'Primary Keys samenstellen: Jaar_PersoonID
        Dim hshtblPlan As New Hashtable
        Dim sJaar As String = ""
        Dim sPersoonID As String = ""

        ' The key is Jaar, "_" and PersoonID, so a plan row and a booking row for the same person
        ' and year share a key. Hashtable.Add throws on a duplicate key, which is swallowed, so
        ' the first row with that key is kept.
        For Each rowPrimarykey As DataRow In dtblPlan.Rows
            Try
                sJaar = rowPrimarykey("Jaar").ToString
                sPersoonID = rowPrimarykey("PersoonID").ToString
            Catch ex As Exception

            End Try
            Dim sKey As String = sJaar & "_" & sPersoonID
            Try
                hshtblPlan.Add(sKey, rowPrimarykey)
            Catch ex As Exception

            End Try
        Next
        'GEBOEKTE VERLOFDAGEN OPHALEN
        SQLString = " SELECT tblDagRegistraties.PersoonID, SUM(tblDagRegistraties.[Aantal]) AS GeboekteUren," _
                    & " DATENAME(dw, tblDagRegistraties.Datum) AS Dag," _
                    & " YEAR(tblDagRegistraties.Datum) AS Jaar" _
                    & " FROM tblDagRegistraties LEFT JOIN tblPersoneelEigen" _
                    & " ON (tblPersoneelEigen.PersoonID = tblDagRegistraties.PersoonID)" _
                    & " WHERE VerlofVerantw=" & App.PersoonID _
                    & " AND (WerkcodeID='" & pub_sWerkcodeVV _
                    & "' OR WerkcodeID='" & pub_sWerkcodeTvT _
                    & "' OR WerkcodeID='" & pub_sWerkcodeBV _
                    & "' OR WerkcodeID='" & pub_sWerkcodeSV _
                    & "') AND YEAR(tblDagRegistraties.Datum) BETWEEN " & DateTime.Now.Year - 1 _
                    & " AND " & DateTime.Now.Year _
                    & " GROUP BY tblDagRegistraties.PersoonID, DATENAME(dw, tblDagRegistraties.Datum), YEAR(tblDagRegistraties.Datum) ORDER BY YEAR(tblDagRegistraties.Datum)"

        Dim dtblBoek As New DataTable
        _database.GetData(SQLString, dtblBoek)

        For Each rowBoek As DataRow In dtblBoek.Rows
            Try
                sJaar = rowBoek("Jaar").ToString
                sPersoonID = rowBoek("PersoonID").ToString
            Catch ex As Exception

            End Try
            Dim sKey As String = sJaar & "_" & sPersoonID

            Dim rowPlan As DataRow = Nothing
            ' A booking with no matching plan row is ignored. The weekday name is compared with
            ' English names, and any other value leaves that booked column at zero.
            If hshtblPlan.ContainsKey(sKey) Then
                rowPlan = TryCast(hshtblPlan(sKey), DataRow)
                If rowBoek("Dag").ToString = "Monday" Then
                    rowPlan("GeboekteUrenMa") = rowBoek("GeboekteUren")
                ElseIf rowBoek("Dag").ToString = "Tuesday" Then
                    rowPlan("GeboekteUrenDi") = rowBoek("GeboekteUren")
                ElseIf rowBoek("Dag").ToString = "Wednesday" Then
                    rowPlan("GeboekteUrenWo") = rowBoek("GeboekteUren")
                ElseIf rowBoek("Dag").ToString = "Thursday" Then
                    rowPlan("GeboekteUrenDo") = rowBoek("GeboekteUren")
                ElseIf rowBoek("Dag").ToString = "Friday" Then
                    rowPlan("GeboekteUrenVr") = rowBoek("GeboekteUren")
                ElseIf rowBoek("Dag").ToString = "Saturday" Then
                    rowPlan("GeboekteUrenZa") = rowBoek("GeboekteUren")
                ElseIf rowBoek("Dag").ToString = "Sunday" Then
                    rowPlan("GeboekteUrenZo") = rowBoek("GeboekteUren")
                End If
            End If
        Next

        ' AcceptChanges marks every row Unchanged, so Delete below only flags rows and the For
        ' Each can keep going. The second AcceptChanges then removes the flagged rows, so
        ' Rows.Count counts only what is left.
        dtblPlan.AcceptChanges()

        For Each rowPlan As DataRow In dtblPlan.Rows
            ' A row is removed only when no weekday has more planned than booked hours. For
            ' example, Monday planned 8 and booked 8 with all other days at 0 deletes the row,
            ' while Tuesday planned 4 and booked 0 keeps it and enables the menu.
            If CDec(rowPlan("GeplandeUrenMa")) <= CDec(rowPlan("GeboekteUrenMa")) AndAlso _
                CDec(rowPlan("GeplandeUrenDi")) <= CDec(rowPlan("GeboekteUrenDi")) AndAlso _
                CDec(rowPlan("GeplandeUrenWo")) <= CDec(rowPlan("GeboekteUrenWo")) AndAlso _
                CDec(rowPlan("GeplandeUrenDo")) <= CDec(rowPlan("GeboekteUrenDo")) AndAlso _
                CDec(rowPlan("GeplandeUrenVr")) <= CDec(rowPlan("GeboekteUrenVr")) AndAlso _
                CDec(rowPlan("GeplandeUrenZa")) <= CDec(rowPlan("GeboekteUrenZa")) AndAlso _
                CDec(rowPlan("GeplandeUrenZo")) <= CDec(rowPlan("GeboekteUrenZo")) Then
                rowPlan.Delete()
            End If
        Next
        dtblPlan.AcceptChanges()


        'Zet menu vrij of niet?
        If dtblPlan.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True when at least one leave request with Afgehandeld=0 belongs to a person whose
    ''' VerlofVerantw is the current user. The result is assigned to the function name, and the
    ''' reader is closed before returning.
    ''' </summary>
    Private Function EnableDisableMenuOpenstaandeAanvragen() As Boolean
        Dim SQLString As String = " SELECT VerlofVerantw FROM tblPersoneelEigenVerlofAanvragen LEFT JOIN tblPersoneelEigen" _
                                & " ON (tblPersoneelEigen.PersoonID = tblPersoneelEigenVerlofAanvragen.PersoonID)" _
                                & " WHERE VerlofVerantw=" & App.PersoonID _
                                & " AND Afgehandeld=0"
        Dim readerTmp As OdbcDataReader
        readerTmp = SecondDatabase.GetReader(SQLString)
        If readerTmp.HasRows Then
            EnableDisableMenuOpenstaandeAanvragen = True
        Else
            EnableDisableMenuOpenstaandeAanvragen = False
        End If
        readerTmp.Close()
    End Function

    ''' <summary>
    ''' Only checks whether any staff row names the current user as VerlofVerantw; none of the
    ''' returned values are read.
    ''' </summary>
    Private Function EnableDisableJaaroverzichtverlof() As Boolean
        'Controle of deze ingelogde gebruiker in de QryJaaroverzichtenVerlof optreedt als Verlofverantw.
        Dim SQLString As String = " SELECT VerlofVerantw FROM tblPersoneelEigen WHERE VerlofVerantw=" & App.PersoonID & ""
        Dim readerTmp As OdbcDataReader
        readerTmp = SecondDatabase.GetReader(SQLString)
        If readerTmp.HasRows Then
            EnableDisableJaaroverzichtverlof = True
        Else
            EnableDisableJaaroverzichtverlof = False
        End If
        readerTmp.Close()
    End Function

    Private Sub mnuBeheer_MouseEnter(sender As Object, e As MouseEventArgs)
        'De mouse-over ruist de beoordelingsvlag op voor grijp- en wijzigingschecks ('mogen de wijzigingen worden opgeslagen -ja/nee?').
        'De call voor deze check wordt hiermee uitgevoerd, nl. vóór de code van het LostFocus-event.
        'Hierna wordt de vlag weer goed gezet naar false (zie ook MenuItem_LostFocus van het Beheer-submenu. Dit zorgt
        'voor de echte check op de gegevenswijziging.)
        CheckWijzigingenJN("menu")
    End Sub
    Private Sub MenuItem_LostFocus(sender As Object, e As RoutedEventArgs)
        'Reden waarom de vlag iets eerder op false wordt gezet nl. vóórdat het MenuItem losgekoppeld
        'wordt van het hoofdmenu. Dit om te voorkomen, dat na een anderstalige uitgevoerde transactie alsnog een
        'veranderingscontrole gevraagd wordt in de LostFocus-procedure. (vervolg zie commentaar
        'bij CheckWijzigingenJN).
        pub_bWijzigingsCheckBeoordeeld = False
    End Sub

    ''' <summary>
    ''' The wait cursor is set on the window and globally through Mouse.OverrideCursor. Show is
    ''' non-modal, so both are restored as soon as the new window appears. The child window gets
    ''' this window and pub_sPersDos, and the app-wide open-window counter is raised.
    ''' </summary>
    Private Sub mnuToewijzingBedrijfsmiddelen_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Dim frmToewijzingen As New AssetAssignmentWindow
        frmToewijzingen.parentFormPersoneelsKaart = Me
        frmToewijzingen.pub_sPersDosPad = pub_sPersDos
        App.app_iNumberOfOpenedWindows += 1
        frmToewijzingen.Show()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as the assets window, except that no parent window or dossier path is passed.
    ''' </summary>
    Private Sub mnuToewijzingWagenpark_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Dim frmWagenpark As New CompanyCarWindow
        App.app_iNumberOfOpenedWindows += 1
        frmWagenpark.Show()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub mnuPersoneelsDossier_Click(sender As Object, e As RoutedEventArgs)
        'Zorgt voor het openen van het popup-formulier in een eigen window t.b.v. het locatieoverzicht formulier
        'Procedure (1): alleen de Admin mag het Personeelsdossier gebruiken; anders eerst aanmelden als Admin.
        Try
            Dim LOGIDtmp As Integer = App.PersoonID
            ' The login name stored for App.PersoonID must equal "Admin" exactly. If the lookup or
            ' its ToString fails, the Catch shows an error, restores the opacity and leaves.
            If (_database.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID =" & LOGIDtmp & "").ToString <> "Admin") Then
                Dim pf As BRANODEX.frmPopUpAdminLogOn
                ' A new dialog is built for each attempt and the window is dimmed to 0.8 while it
                ' is open. The loop repeats until the dialog reports bOntgrendeld, and cancelling
                ' leaves the handler.
                Do
                    pf = New BRANODEX.frmPopUpAdminLogOn
                    Me.Opacity = 0.8
                    pf.ShowDialog()
                    If pf.bIsCancelled Then
                        Me.Opacity = 1
                        Exit Sub
                    End If
                Loop Until pf.bOntgrendeld = True
                Me.Opacity = 1
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("SQL Server retourneert een foutmelding m.b.t. uw persoonsID-nummer!" _
                                   & Environment.NewLine & Environment.NewLine _
                                   & " Meldt u opnieuw aan in PM-Record en probeer het nog eens." _
                                   & " Indien het probleem blijft bestaan gelieve u contact op te nemen" _
                                   & " met uw systeembeheerder." _
                                   & Environment.NewLine & Environment.NewLine _
                                   & ".NET foutmelding: " & ex.Message,
                                   ex.Message,
                                   Me)
            Me.Opacity = 1
            Exit Sub
        End Try


        'PROCEDURE 2
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            ' An empty pub_sPersDos is shown as "- geen".
            If pub_sPersDos = "" Then
                txtHuidigeLocatie.Text = "- geen"
            Else
                txtHuidigeLocatie.Text = pub_sPersDos
            End If

            'De treeview vullen m.b.v. een referentieclass
            RemoveHandler tvNweLocatie.SelectedItemChanged, AddressOf tvNweLocatie_SelectedItemChanged
            PMTVSysteem = New BRANODEX.TreeViewData(tvNweLocatie)
            AddHandler tvNweLocatie.SelectedItemChanged, AddressOf tvNweLocatie_SelectedItemChanged

            ' The confirm button starts disabled each time the popup opens.
            cmdLocatieBevestigen.IsEnabled = False

            ' The popup opens at the mouse position, and StaysOpen False closes it on a click
            ' outside. Any error in this stage is swallowed, and the cursor is restored after it
            ' either way.
            PopupLocatiePersDossier.Placement = Primitives.PlacementMode.Mouse
            PopupLocatiePersDossier.IsOpen = True
            PopupLocatiePersDossier.StaysOpen = False
        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

End Class
