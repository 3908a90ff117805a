Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Windows.Threading
Imports Microsoft.Reporting.WinForms

Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits Window

    ''' <summary>
    ''' Builds the week overview of day registrations and approvals per person and binds it to
    ''' lvwDagStatussen. It reads registrations and adds approvals. When the checkbox is checked it
    ''' also adds active staff without registrations. It puts the contract hours per weekday on one
    ''' row per person and spreads each row over seven day columns. It then groups the rows per
    ''' person, filters them, turns the approval counts into 0/1 flags and sets a colour per day and
    ''' for the week. The priv_dBeginDatumWeek, priv_dEindDatumWeek, priv_iHuidigeWeek and
    ''' priv_iJaar fields must hold the wanted week before the call.
    ''' </summary>
    Public Sub VulStatussenWeekLijst()

        ' The binding is cleared first so the list does not show the old week while the table is
        ' rebuilt.
        lvwDagStatussen.DataContext = Nothing

        ' The progress box stays open for the whole run. Its text changes at each stage, and it is
        ' closed after the Try block, also when an error occurs.
        Dim frMsgBox As New frmMsgBox
        frMsgBox.txtProcedureInfo.Text = "De applicatie creëert een weekoverzicht"
        ' The procedure line stays the same. This message line is overwritten at each stage: the
        ' search, the approvals and active staff, the grouping and the balances.
        frMsgBox.txtMsg.Text = "Bezig met zoeken naar registraties..."
        ' Show returns at once, so the queries below run while the box is on screen.
        frMsgBox.Show()
        ' The message box is shown before the blocking queries start, so it can paint.
        PMmisc.DoEvents()

        ' The queries, casts and conversions all run inside this Try. An error therefore leaves
        ' the list empty and shows one error message.
        Try
            Dim sDatumVanaf As String = ""
            Dim sDatumTotenMet As String = ""

            ' The window cursor is set first and then reused as the application-wide override.
            Cursor = Cursors.Wait
            ' OverrideCursor applies to the whole application. It is reset after the Try block.
            Mouse.OverrideCursor = Cursor
            ' Both date strings go into quoted literals in every query below. BETWEEN includes
            ' both ends, so registrations on the first and last day of the week are counted.
            sDatumVanaf = PMFuncties.sGetQueryDatumString(priv_dBeginDatumWeek)
            sDatumTotenMet = PMFuncties.sGetQueryDatumString(priv_dEindDatumWeek)

            ' The fragment is appended straight after a closing parenthesis with no separator, so
            ' it must be empty or begin with its own connector such as AND. It is used first with
            ' tblDagregistraties names and rewritten further down.
            Dim sSQLwhereAfdeling As String = sGetSQLwhereAfdeling()
            ' The approval columns count the joined approvals in each group. Rows with a null or
            ' empty WerkcodeID count as pieces (StuksAantal), and all other rows count as hours
            ' (UrenAantal). For example, 3 hours with a work code plus 10 with none gives 3 hours
            ' and 10 pieces. The contract columns are 0.00 only so the table has them. They are
            ' filled later.
            Dim sSQL As String = " SELECT  tblDagaccorderingen.Datum AS AccorderingsDatum, SUM(CASE WHEN tblDagaccorderingen.DatumPersoon Is Not Null THEN 1 ELSE 0 END) AS AccorderingPersoonJN, SUM(CASE WHEN tblDagaccorderingen.DatumManager Is Not Null THEN 1 ELSE 0 END) AS AccorderingManagerJN, DATENAME(dw, tblDagRegistraties.Datum) AS Dag, " & priv_iHuidigeWeek & " AS Week, " & priv_iJaar & " AS Jaar, tblDagRegistraties.PersoonID, PersoneelsID, 0.00 AS MaContractUren, 0.00 AS DiContractUren, 0.00 AS WoContractUren, 0.00 AS DoContractUren, 0.00 AS VrContractUren, 0.00 AS ZaContractUren, 0.00 AS ZoContractUren, SUM(CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 0 ELSE tblDagRegistraties.Aantal END) AS UrenAantal, SUM(CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN tblDagRegistraties.Aantal ELSE 0 END) AS StuksAantal " &
                        "FROM (tblDagRegistraties LEFT JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblDagaccorderingen ON tblDagregistraties.PersoonID=tblDagaccorderingen.PersoonID AND tblDagregistraties.Datum=tblDagaccorderingen.Datum " &
                        " WHERE (tblDagRegistraties.Datum BETWEEN '" & sDatumVanaf & "' AND '" & sDatumTotenMet & "')" & sSQLwhereAfdeling &
                        " GROUP BY tblDagRegistraties.Datum, tblDagaccorderingen.Datum, tblDagRegistraties.PersoonID, PersoneelsID"
            ' A new table replaces any table from an earlier call. It gets rows from all the
            ' queries below and is replaced again by the grouped result.
            PMdtDagStatussenTab1 = New DataTable
            _database.GetData(sSQL, PMdtDagStatussenTab1)

            'uren aantal
            Dim oHash As New Hashtable
            ' Every loop below reuses this variable and assigns it before use.
            Dim sPersoneelsID As String = ""
            With PMdtDagStatussenTab1
                ' This builds a lookup of the first query's rows, keyed on the approval date and
                ' PersoneelsID. The later passes use it to skip approvals that already have a
                ' grouped registration row.
                For Each r As DataRow In .Rows
                    ' The key uses the approval date, not the registration date. A registration
                    ' without an approval gets the key "_" & PersoneelsID, so several such days
                    ' for one person share one key.
                    Dim sDatum As String = r("AccorderingsDatum").ToString 'iets als 01-01-2011
                    ' A null PersoneelsID becomes "" through DBNull.ToString, so the key ends in
                    ' "_".
                    sPersoneelsID = r("PersoneelsID").ToString 'iets als 3320
                    ' For example, an approval date of 3 January and PersoneelsID 3320 give the
                    ' date text, then "_", then "3320". Every loop builds keys the same way from
                    ' the same date column, so the date text matches between them.
                    Dim sKey As String = sDatum & "_" & sPersoneelsID

                    Try
                        ' Duplicate keys throw and are ignored, so only the first row per key is
                        ' stored. The table is only used for existence checks, which still work
                        ' with one row.
                        oHash.Add(sKey, r)
                    Catch ex As Exception

                    End Try
                Next
            End With

            ' This query has no department filter and returns one row per approval. It is used to
            ' add approvals for days that had no matching registration key.
            sSQL = " SELECT  tblDagaccorderingen.Datum AS AccorderingsDatum, CASE WHEN tblDagaccorderingen.DatumPersoon Is Not Null THEN 1 ELSE 0 END AS AccorderingPersoonJN, CASE WHEN tblDagaccorderingen.DatumManager Is Not Null THEN 1 ELSE 0 END AS AccorderingManagerJN, DATENAME(dw, tblDagaccorderingen.Datum) AS Dag, " & priv_iHuidigeWeek & " AS Week, " & priv_iJaar & " AS Jaar, tblDagaccorderingen.PersoonID, PersoneelsID, 0.00 AS UrenAantal, 0.00 AS StuksAantal " &
          "FROM (tblDagaccorderingen LEFT JOIN tblPersoneelEigen ON tblDagaccorderingen.PersoonID = tblPersoneelEigen.PersoonID) " &
          "WHERE (tblDagaccorderingen.Datum BETWEEN '" & sDatumVanaf & "' AND '" & sDatumTotenMet & "')"
            ' When all staff are shown, the third query replaces this table.
            Dim dtAccorderingen As New DataTable
            _database.GetData(sSQL, dtAccorderingen)

            ' Each approval whose date and person key is missing from oHash becomes an extra
            ' detail row with zero hours and pieces.
            With dtAccorderingen
                For Each r As DataRow In .Rows
                    Dim sDatum As String = r("AccorderingsDatum").ToString 'iets als 01-01-2011
                    sPersoneelsID = r("PersoneelsID").ToString 'iets als 3320
                    Dim sKey As String = sDatum & "_" & sPersoneelsID

                    If Not oHash.ContainsKey(sKey) Then 'er is wel accordering maar geen definitieve registratie
                        'dan toevoegen aan ..tab1
                        If oHash.ContainsKey(sKey) OrElse (PMdtAfdelingenDagaccorderingen.Rows.Count <> 1 OrElse App.IsAlleAfdelingen OrElse sPersoneelsID = App.PersoneelsID) Then
                            ' The row is added when PMdtAfdelingenDagaccorderingen does not have
                            ' exactly one row, when App.IsAlleAfdelingen is set, or when the
                            ' approval belongs to App.PersoneelsID. So with exactly one department
                            ' row and not all departments, only the user's own approvals are added
                            ' here. This query has no department filter of its own.
                            Dim drNieuw As DataRow = PMdtDagStatussenTab1.NewRow
                            With drNieuw
                                .Item("AccorderingsDatum") = r("AccorderingsDatum")
                                .Item("AccorderingPersoonJN") = r("AccorderingPersoonJN")
                                .Item("AccorderingManagerJN") = r("AccorderingManagerJN")
                                .Item("Dag") = r("Dag")
                                .Item("Jaar") = r("Jaar")
                                .Item("Week") = r("Week")
                                .Item("PersoonID") = r("PersoonID")
                                .Item("PersoneelsID") = r("PersoneelsID")
                                .Item("MaContractUren") = 0.0
                                .Item("DiContractUren") = 0.0
                                .Item("WoContractUren") = 0.0
                                .Item("DoContractUren") = 0.0
                                .Item("VrContractUren") = 0.0
                                .Item("ZaContractUren") = 0.0
                                .Item("ZoContractUren") = 0.0
                                ' The query returns 0.00 for both counts, so these rows add no
                                ' hours or pieces. They bring only the approval flags and the
                                ' approval date.
                                .Item("UrenAantal") = r("UrenAantal")
                                .Item("StuksAantal") = r("StuksAantal")
                            End With
                            ' Added rows are not put in oHash, so the later passes do not see them
                            ' as existing.
                            PMdtDagStatussenTab1.Rows.Add(drNieuw)
                        End If
                    End If
                Next
            End With
            ' This marks the added rows as Unchanged before the next stage.
            PMdtDagStatussenTab1.AcceptChanges()

            ' The later queries do not join tblDagRegistraties, so the department filter is
            ' pointed at tblPersoneelEigenFuncties. String.Replace is case-sensitive, so only text
            ' spelled exactly "tblDagregistraties." is rewritten.
            sSQLwhereAfdeling = sSQLwhereAfdeling.Replace("tblDagregistraties.", "tblPersoneelEigenFuncties.")

            '               Toon alleen actieve medewerkers?
            If chkToonAlleMedewerkersJN.IsChecked = True Then
                'eerst dagaccorderingen zonder registraties vullen
                frMsgBox.txtMsg.Text = "Bezig met zoeken naar dagaccorderingen en actief personeel zonder registraties..."
                ' This lets the new progress text paint before the next blocking query.
                PMmisc.DoEvents()
                ' This adds approvals for persons with a function active at some point in the
                ' week, with zero hours and pieces. Rows already added by the second query can be
                ' added again. Grouping and the 0/1 step below keep this from changing the totals
                ' or flags.
                sSQL = " SELECT  tblDagaccorderingen.Datum AS AccorderingsDatum, CASE WHEN tblDagaccorderingen.DatumPersoon Is Not Null THEN 1 ELSE 0 END AS AccorderingPersoonJN, CASE WHEN tblDagaccorderingen.DatumManager Is Not Null THEN 1 ELSE 0 END AS AccorderingManagerJN, DATENAME(dw, tblDagaccorderingen.Datum) AS Dag, " & priv_iHuidigeWeek & " AS Week, " & priv_iJaar & " AS Jaar, tblDagaccorderingen.PersoonID, PersoneelsID, 0.00 AS UrenAantal, 0.00 AS StuksAantal " &
                       "FROM (tblDagaccorderingen LEFT JOIN tblPersoneelEigen ON tblDagaccorderingen.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID " &
                       "WHERE (tblDagaccorderingen.Datum BETWEEN '" & sDatumVanaf & "' AND '" & sDatumTotenMet & "') AND " &
                       "((tblPersoneelEigenFuncties.BeginDatum<='" & sDatumTotenMet & "') AND ((tblPersoneelEigenFuncties.EindDatum >'" & sDatumVanaf & "') OR tblPersoneelEigenFuncties.EindDatum Is Null))" & sSQLwhereAfdeling

                ' This query uses the department filter that was rewritten for
                ' tblPersoneelEigenFuncties.
                dtAccorderingen = New DataTable
                _database.GetData(sSQL, dtAccorderingen)

                ' Keys are built exactly as in the first loop, so an approval whose key is already
                ' in oHash gets no new row.
                With dtAccorderingen
                    For Each r As DataRow In .Rows
                        Dim sDatum As String = r("AccorderingsDatum").ToString
                        sPersoneelsID = r("PersoneelsID").ToString
                        Dim sKey As String = sDatum & "_" & sPersoneelsID

                        ' This only compares against first-query keys, not rows added by the
                        ' second query.
                        If Not oHash.ContainsKey(sKey) Then

                            Dim drNieuw As DataRow = PMdtDagStatussenTab1.NewRow
                            With drNieuw
                                .Item("AccorderingsDatum") = r("AccorderingsDatum")
                                .Item("AccorderingPersoonJN") = r("AccorderingPersoonJN")
                                .Item("AccorderingManagerJN") = r("AccorderingManagerJN")
                                .Item("Dag") = r("Dag")
                                .Item("Jaar") = r("Jaar")
                                .Item("Week") = r("Week")
                                .Item("PersoonID") = r("PersoonID")
                                .Item("PersoneelsID") = r("PersoneelsID")
                                .Item("MaContractUren") = 0.0
                                .Item("DiContractUren") = 0.0
                                .Item("WoContractUren") = 0.0
                                .Item("DoContractUren") = 0.0
                                .Item("VrContractUren") = 0.0
                                .Item("ZaContractUren") = 0.0
                                .Item("ZoContractUren") = 0.0
                                .Item("UrenAantal") = r("UrenAantal")
                                .Item("StuksAantal") = r("StuksAantal")
                            End With
                            PMdtDagStatussenTab1.Rows.Add(drNieuw)
                        End If
                    Next
                End With
                ' This commits the approval rows before the active staff query runs.
                PMdtDagStatussenTab1.AcceptChanges()


                'dan actieve medewerker zonder registraties vullen
                sSQL = " SELECT tblPersoneelEigen.PersoonID, PersoneelsId, 'Monday' AS Dag, " &
                    priv_iHuidigeWeek & " AS Week, " & priv_iJaar & " AS Jaar, 0.00 AS UrenAantal, 0.00 AS StuksAantal " &
                    "FROM tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID " &
                    "WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & sDatumVanaf & "') AND PersoneelsId Is Not Null AND Inlognaam<>'Admin' AND " &
                    "((tblPersoneelEigenFuncties.BeginDatum<='" & sDatumTotenMet & "') AND ((tblPersoneelEigenFuncties.EindDatum >'" & sDatumVanaf & "') OR tblPersoneelEigenFuncties.EindDatum Is Null))" & sSQLwhereAfdeling
                ' The WHERE clause tests tblPersoneelEigenFuncties.BeginDatum. So despite the LEFT
                ' JOIN, a person comes back only with a function that starts by the end of the
                ' week and ends after its start or has no end. A person with two such functions
                ' comes back twice.
                Dim dtActievePersoneel As New DataTable
                _database.GetData(sSQL, dtActievePersoneel)

                With dtActievePersoneel
                    For Each r As DataRow In .Rows
                        Dim sDatum As String = ""
                        ' This loop reads the column as "PersoneelsId", while the row copy reads
                        ' "PersoneelsID". DataRow name lookup falls back to a case-insensitive
                        ' match, so both reach the same column.
                        sPersoneelsID = r("PersoneelsId").ToString
                        ' sDatum is empty here, so the key is "_" & PersoneelsID. It only matches
                        ' first-query rows whose AccorderingsDatum was null, meaning registrations
                        ' without an approval. Anyone else gets one extra zero row. Grouping
                        ' merges it into their existing row without changing any sum.
                        Dim sKey As String = sDatum & "_" & sPersoneelsID

                        'dit is goed als er alleen actieve medewerker zonder registraties worden toegevoegd
                        If Not oHash.ContainsKey(sKey) Then

                            Dim drNieuw As DataRow = PMdtDagStatussenTab1.NewRow
                            With drNieuw
                                ' There is no approval, so AccDatum stays unset and the approval
                                ' flags are 0.
                                .Item("AccorderingsDatum") = DBNull.Value
                                ' Zero flags keep these rows from counting as approvals when the
                                ' flags are summed.
                                .Item("AccorderingPersoonJN") = 0
                                .Item("AccorderingManagerJN") = 0
                                ' Dag is the literal 'Monday' from the query, so this zero row
                                ' lands in the Monday columns when the rows are spread over the
                                ' week.
                                .Item("Dag") = r("Dag")
                                .Item("Jaar") = r("Jaar")
                                .Item("Week") = r("Week")
                                .Item("PersoonID") = r("PersoonID")
                                .Item("PersoneelsID") = r("PersoneelsID")
                                .Item("MaContractUren") = 0.0
                                .Item("DiContractUren") = 0.0
                                .Item("WoContractUren") = 0.0
                                .Item("DoContractUren") = 0.0
                                .Item("VrContractUren") = 0.0
                                .Item("ZaContractUren") = 0.0
                                .Item("ZoContractUren") = 0.0
                                .Item("UrenAantal") = r("UrenAantal")
                                .Item("StuksAantal") = r("StuksAantal")

                            End With
                            PMdtDagStatussenTab1.Rows.Add(drNieuw)
                        End If
                    Next
                End With
                ' This commits the active staff rows.
                PMdtDagStatussenTab1.AcceptChanges()
            End If

            ' This removes rows left from an earlier call. The columns of virtualPMdt are kept.
            virtualPMdt.Clear()

            'aan iedere registratie de contract uren koppelen...
            oHash.Clear()
            ' The index is rebuilt with PersoneelsID alone as the key. The first row per person is
            ' kept and later duplicates are dropped by the empty Catch, so each person has exactly
            ' one row to receive contract hours.
            For Each r As DataRow In PMdtDagStatussenTab1.Rows
                sPersoneelsID = r("PersoneelsID").ToString
                Dim sKey As String = sPersoneelsID

                Try
                    oHash.Add(sKey, r)
                Catch ex As Exception

                End Try
            Next

            ' sJoin holds the query date for one weekday, sDag holds its two-letter prefix and
            ' sKolom holds the odd or even suffix.
            Dim sJoin As String = ""
            Dim sDag As String = ""
            Dim sKolom As String = ""

            ' Contract hours are kept in separate odd and even week columns. For example, week 7
            ' reads "MaOneven" and week 8 reads "MaEven".
            If priv_iHuidigeWeek Mod 2 <> 0 Then sKolom = "Oneven" Else sKolom = "Even"

            ' This runs one query per weekday, from Monday to Sunday. sDag names both the source
            ' column, for example "Ma" & "Oneven", and the target column, for example
            ' "MaContractUren".
            For i As Integer = 0 To 6
                If i = 0 Then sDag = "Ma"
                If i = 1 Then sDag = "Di"
                If i = 2 Then sDag = "Wo"
                If i = 3 Then sDag = "Do"
                If i = 4 Then sDag = "Vr"
                If i = 5 Then sDag = "Za"
                If i = 6 Then sDag = "Zo"

                ' Offset i runs from 0 for Ma to 6 for Zo from the week start. It must stay in
                ' step with the MaDatum to ZoDatum values and the day names used below.
                sJoin = PMFuncties.sGetQueryDatumString(priv_dBeginDatumWeek.AddDays(i))

                ' This sums all function rows active on that date, so two overlapping functions of
                ' 4 and 4 hours give 8. EindDatum is inclusive here, while the week filters
                ' elsewhere use EindDatum > start of week.
                sSQL = " SELECT tblPersoneelEigen.persoonID, tblPersoneelEigen.PersoneelsID, SUM(" & sDag & sKolom & ") AS " & sDag &
                      " FROM tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID " &
                       "WHERE (('" & sJoin & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sJoin & "' AND EindDatum Is Null))" & sSQLwhereAfdeling &
                       " GROUP BY tblPersoneelEigen.persoonID, tblPersoneelEigen.PersoneelsID"
                ' Each query returns one row per person, with that day's summed contract hours in
                ' the column named by sDag.
                Dim dtFuncties As New DataTable
                _database.GetData(sSQL, dtFuncties)

                With dtFuncties
                    For Each r As DataRow In .Rows
                        sPersoneelsID = r("PersoneelsId").ToString
                        Dim sKey As String = sPersoneelsID

                        ' Only one row per person holds the contract hours, so the grouped sum
                        ' later equals the contract value and not a multiple of it. For example, a
                        ' person with three detail rows and 8 contract hours on Monday ends with
                        ' MaContractUren 8, not 24.
                        If oHash.ContainsKey(sKey) Then
                            ' The value lands only on the row stored for this person in the table
                            ' built above. Persons returned here with no row in the table are
                            ' skipped.
                            DirectCast(oHash.Item(sKey), DataRow).Item(sDag & "ContractUren") = r(sDag & "")
                        End If
                    Next
                End With
            Next


            ' This commits the contract hours written into the detail rows.
            PMdtDagStatussenTab1.AcceptChanges()

            frMsgBox.txtMsg.Text = "Bezig met groeperen van gegevens..."
            PMmisc.DoEvents()
            ' Each detail row becomes a wide row with all seven days. Only the day named in Dag
            ' gets its hours, pieces and approval. The other days stay at zero, so summing per
            ' person later builds the full week.
            For Each r As DataRow In PMdtDagStatussenTab1.Rows

                ' One wide row is made for each detail row. Every day column is filled first, and
                ' then the values for the row's own day are set.
                Dim rNewVirtualRij As DataRow = virtualPMdt.NewRow
                rNewVirtualRij.Item("Jaar") = r.Item("Jaar")
                rNewVirtualRij.Item("Week") = r.Item("Week")
                rNewVirtualRij.Item("PersoonID") = r.Item("PersoonID")
                rNewVirtualRij.Item("PersoneelsID") = r.Item("PersoneelsID")

                'contract uren
                rNewVirtualRij.Item("MaContractUren") = r.Item("MaContractUren")
                ' These values are copied to every wide row. Every row but the first per person
                ' carries zeros here, so the later sum counts the contract value once.
                rNewVirtualRij.Item("DiContractUren") = r.Item("DiContractUren")
                rNewVirtualRij.Item("WoContractUren") = r.Item("WoContractUren")
                rNewVirtualRij.Item("DoContractUren") = r.Item("DoContractUren")
                rNewVirtualRij.Item("VrContractUren") = r.Item("VrContractUren")
                rNewVirtualRij.Item("ZaContractUren") = r.Item("ZaContractUren")
                rNewVirtualRij.Item("ZoContractUren") = r.Item("ZoContractUren")

                'urenaantal
                'Nieuw concept !!!!!!!!
                rNewVirtualRij.Item("MaUrenAantal") = 0.0
                ' Each numeric column starts at 0 instead of DBNull because the grouping reads
                ' them with Field(Of Decimal). That call cannot return DBNull for a non-nullable
                ' type and would throw.
                rNewVirtualRij.Item("DiUrenAantal") = 0.0
                rNewVirtualRij.Item("WoUrenAantal") = 0.0
                rNewVirtualRij.Item("DoUrenAantal") = 0.0
                rNewVirtualRij.Item("VrUrenAantal") = 0.0
                rNewVirtualRij.Item("ZaUrenAantal") = 0.0
                rNewVirtualRij.Item("ZoUrenAantal") = 0.0

                'stukaantal
                rNewVirtualRij.Item("MaStuksAantal") = 0.0
                rNewVirtualRij.Item("DiStuksAantal") = 0.0
                rNewVirtualRij.Item("WoStuksAantal") = 0.0
                rNewVirtualRij.Item("DoStuksAantal") = 0.0
                rNewVirtualRij.Item("VrStuksAantal") = 0.0
                rNewVirtualRij.Item("ZaStuksAantal") = 0.0
                rNewVirtualRij.Item("ZoStuksAantal") = 0.0

                'accorderingen
                rNewVirtualRij.Item("MaAccorderingPersoonJN") = 0
                ' Approval flags start at 0, so a day without an approval adds nothing to the sum.
                rNewVirtualRij.Item("DiAccorderingPersoonJN") = 0
                rNewVirtualRij.Item("WoAccorderingPersoonJN") = 0
                rNewVirtualRij.Item("DoAccorderingPersoonJN") = 0
                rNewVirtualRij.Item("VrAccorderingPersoonJN") = 0
                rNewVirtualRij.Item("ZaAccorderingPersoonJN") = 0
                rNewVirtualRij.Item("ZoAccorderingPersoonJN") = 0
                rNewVirtualRij.Item("MaAccorderingManagerJN") = 0
                rNewVirtualRij.Item("DiAccorderingManagerJN") = 0
                rNewVirtualRij.Item("WoAccorderingManagerJN") = 0
                rNewVirtualRij.Item("DoAccorderingManagerJN") = 0
                rNewVirtualRij.Item("VrAccorderingManagerJN") = 0
                rNewVirtualRij.Item("ZaAccorderingManagerJN") = 0
                rNewVirtualRij.Item("ZoAccorderingManagerJN") = 0

                'Datums
                rNewVirtualRij.Item("MaDatum") = priv_dBeginDatumWeek
                ' Every row gets the same seven dates from the week start. The dates in the group
                ' key therefore never split a person's rows; they only carry the dates into the
                ' result.
                rNewVirtualRij.Item("DiDatum") = priv_dBeginDatumWeek.AddDays(1)
                rNewVirtualRij.Item("WoDatum") = priv_dBeginDatumWeek.AddDays(2)
                rNewVirtualRij.Item("DoDatum") = priv_dBeginDatumWeek.AddDays(3)
                rNewVirtualRij.Item("VrDatum") = priv_dBeginDatumWeek.AddDays(4)
                rNewVirtualRij.Item("ZaDatum") = priv_dBeginDatumWeek.AddDays(5)
                rNewVirtualRij.Item("ZoDatum") = priv_dBeginDatumWeek.AddDays(6)

                'even niet Datums
                If r.Item("Dag").ToString.ToLower = "monday" OrElse r.Item("Dag").ToString.ToLower = "maandag" Then
                    ' Dag comes from SQL Server DATENAME, whose text depends on the session
                    ' language, so both the English and the Dutch names are accepted after
                    ' lowercasing. A row whose Dag matches no branch keeps zero hours, pieces and
                    ' flags on every day, but it still carries its contract hours.
                    rNewVirtualRij.Item("MaUrenAantal") = CDec(r.Item("UrenAantal"))
                    rNewVirtualRij.Item("MaStuksAantal") = CDec(r.Item("StuksAantal"))
                    ' AccDatum is written only when an approval date exists and is otherwise left
                    ' unset. The grouping's Max over nullable dates skips null values.
                    If r.Item("AccorderingsDatum") IsNot DBNull.Value Then rNewVirtualRij.Item("MaAccDatum") = CDate(r.Item("AccorderingsDatum"))
                    ' For first-query rows this flag is a SUM over the joined rows. For example,
                    ' three registrations on one day with a single person-approved approval give
                    ' 3, which the later 0/1 step turns into 1.
                    rNewVirtualRij.Item("MaAccorderingPersoonJN") = CInt(r.Item("AccorderingPersoonJN"))
                    rNewVirtualRij.Item("MaAccorderingManagerJN") = CInt(r.Item("AccorderingManagerJN"))
                ElseIf r.Item("Dag").ToString.ToLower = "tuesday" OrElse r.Item("Dag").ToString.ToLower = "dinsdag" Then
                    rNewVirtualRij.Item("DiUrenAantal") = CDec(r.Item("UrenAantal"))
                    rNewVirtualRij.Item("DiStuksAantal") = CDec(r.Item("StuksAantal"))
                    If r.Item("AccorderingsDatum") IsNot DBNull.Value Then rNewVirtualRij.Item("DiAccDatum") = CDate(r.Item("AccorderingsDatum"))
                    rNewVirtualRij.Item("DiAccorderingPersoonJN") = CInt(r.Item("AccorderingPersoonJN"))
                    rNewVirtualRij.Item("DiAccorderingManagerJN") = CInt(r.Item("AccorderingManagerJN"))
                ElseIf r.Item("Dag").ToString.ToLower = "wednesday" OrElse r.Item("Dag").ToString.ToLower = "woensdag" Then
                    rNewVirtualRij.Item("WoUrenAantal") = CDec(r.Item("UrenAantal"))
                    rNewVirtualRij.Item("WoStuksAantal") = CDec(r.Item("StuksAantal"))
                    If r.Item("AccorderingsDatum") IsNot DBNull.Value Then rNewVirtualRij.Item("WoAccDatum") = CDate(r.Item("AccorderingsDatum"))
                    rNewVirtualRij.Item("WoAccorderingPersoonJN") = CInt(r.Item("AccorderingPersoonJN"))
                    rNewVirtualRij.Item("WoAccorderingManagerJN") = CInt(r.Item("AccorderingManagerJN"))
                ElseIf r.Item("Dag").ToString.ToLower = "thursday" OrElse r.Item("Dag").ToString.ToLower = "donderdag" Then
                    rNewVirtualRij.Item("DoUrenAantal") = CDec(r.Item("UrenAantal"))
                    rNewVirtualRij.Item("DoStuksAantal") = CDec(r.Item("StuksAantal"))
                    If r.Item("AccorderingsDatum") IsNot DBNull.Value Then rNewVirtualRij.Item("DoAccDatum") = CDate(r.Item("AccorderingsDatum"))
                    rNewVirtualRij.Item("DoAccorderingPersoonJN") = CInt(r.Item("AccorderingPersoonJN"))
                    rNewVirtualRij.Item("DoAccorderingManagerJN") = CInt(r.Item("AccorderingManagerJN"))
                ElseIf r.Item("Dag").ToString.ToLower = "friday" OrElse r.Item("Dag").ToString.ToLower = "vrijdag" Then
                    rNewVirtualRij.Item("VrUrenAantal") = CDec(r.Item("UrenAantal"))
                    rNewVirtualRij.Item("VrStuksAantal") = CDec(r.Item("StuksAantal"))
                    If r.Item("AccorderingsDatum") IsNot DBNull.Value Then rNewVirtualRij.Item("VrAccDatum") = CDate(r.Item("AccorderingsDatum"))
                    rNewVirtualRij.Item("VrAccorderingPersoonJN") = CInt(r.Item("AccorderingPersoonJN"))
                    rNewVirtualRij.Item("VrAccorderingManagerJN") = CInt(r.Item("AccorderingManagerJN"))
                ElseIf r.Item("Dag").ToString.ToLower = "saturday" OrElse r.Item("Dag").ToString.ToLower = "zaterdag" Then
                    rNewVirtualRij.Item("ZaUrenAantal") = CDec(r.Item("UrenAantal"))
                    rNewVirtualRij.Item("ZaStuksAantal") = CDec(r.Item("StuksAantal"))
                    If r.Item("AccorderingsDatum") IsNot DBNull.Value Then rNewVirtualRij.Item("ZaAccDatum") = CDate(r.Item("AccorderingsDatum"))
                    rNewVirtualRij.Item("ZaAccorderingPersoonJN") = CInt(r.Item("AccorderingPersoonJN"))
                    rNewVirtualRij.Item("ZaAccorderingManagerJN") = CInt(r.Item("AccorderingManagerJN"))
                ElseIf r.Item("Dag").ToString.ToLower = "sunday" OrElse r.Item("Dag").ToString.ToLower = "zondag" Then
                    ' Sunday is offset 6 from the week start, matching ZoDatum and the seventh
                    ' pass of the contract hour loop.
                    rNewVirtualRij.Item("ZoUrenAantal") = CDec(r.Item("UrenAantal"))
                    rNewVirtualRij.Item("ZoStuksAantal") = CDec(r.Item("StuksAantal"))
                    If r.Item("AccorderingsDatum") IsNot DBNull.Value Then rNewVirtualRij.Item("ZoAccDatum") = CDate(r.Item("AccorderingsDatum"))
                    rNewVirtualRij.Item("ZoAccorderingPersoonJN") = CInt(r.Item("AccorderingPersoonJN"))
                    rNewVirtualRij.Item("ZoAccorderingManagerJN") = CInt(r.Item("AccorderingManagerJN"))
                End If
                virtualPMdt.Rows.Add(rNewVirtualRij)

            Next
            ' This commits the wide rows before they are grouped.
            virtualPMdt.AcceptChanges()

            'van elke accordering een boolean maken per dag (ipv aantal)


            Dim query = virtualPMdt.AsEnumerable().GroupBy(Function(v) New With {.Jaar = v.Field(Of String)("Jaar"), .Week = v.Field(Of String)("Week"), .MaDatum = v.Field(Of Nullable(Of DateTime))("MaDatum"), .DiDatum = v.Field(Of Nullable(Of DateTime))("DiDatum"), .WoDatum = v.Field(Of Nullable(Of DateTime))("WoDatum"), .DoDatum = v.Field(Of Nullable(Of DateTime))("DoDatum"), .VrDatum = v.Field(Of Nullable(Of DateTime))("VrDatum"), .ZaDatum = v.Field(Of Nullable(Of DateTime))("ZaDatum"), .ZoDatum = v.Field(Of Nullable(Of DateTime))("ZoDatum"), .PersoonID = v.Field(Of String)("PersoonID"), .PersoneelsID = v.Field(Of String)("PersoneelsID")}, Function(v) v, Function(g, o) New With {.Jaar = g.Jaar, .Week = g.Week, .MaDatum = g.MaDatum, .DiDatum = g.DiDatum, .WoDatum = g.WoDatum, .DoDatum = g.DoDatum, .VrDatum = g.VrDatum, .ZaDatum = g.ZaDatum, .ZoDatum = g.ZoDatum, .PersoonID = g.PersoonID, .PersoneelsID = g.PersoneelsID, .MaAccorderingPersoonJN = o.Sum(Function(v) v.Field(Of Decimal)("MaAccorderingPersoonJN")), .DiAccorderingPersoonJN = o.Sum(Function(v) v.Field(Of Decimal)("DiAccorderingPersoonJN")), .WoAccorderingPersoonJN = o.Sum(Function(v) v.Field(Of Decimal)("WoAccorderingPersoonJN")), .DoAccorderingPersoonJN = o.Sum(Function(v) v.Field(Of Decimal)("DoAccorderingPersoonJN")), .VrAccorderingPersoonJN = o.Sum(Function(v) v.Field(Of Decimal)("VrAccorderingPersoonJN")), .ZaAccorderingPersoonJN = o.Sum(Function(v) v.Field(Of Decimal)("ZaAccorderingPersoonJN")), .ZoAccorderingPersoonJN = o.Sum(Function(v) v.Field(Of Decimal)("ZoAccorderingPersoonJN")), .MaAccorderingManagerJN = o.Sum(Function(v) v.Field(Of Decimal)("MaAccorderingManagerJN")), .DiAccorderingManagerJN = o.Sum(Function(v) v.Field(Of Decimal)("DiAccorderingManagerJN")), .WoAccorderingManagerJN = o.Sum(Function(v) v.Field(Of Decimal)("WoAccorderingManagerJN")), .DoAccorderingManagerJN = o.Sum(Function(v) v.Field(Of Decimal)("DoAccorderingManagerJN")), .VrAccorderingManagerJN = o.Sum(Function(v) v.Field(Of Decimal)("VrAccorderingManagerJN")), .ZaAccorderingManagerJN = o.Sum(Function(v) v.Field(Of Decimal)("ZaAccorderingManagerJN")), .ZoAccorderingManagerJN = o.Sum(Function(v) v.Field(Of Decimal)("ZoAccorderingManagerJN")), .MaAccDatum = o.Max(Function(v) v.Field(Of Nullable(Of DateTime))("MaAccDatum")), .DiAccDatum = o.Max(Function(v) v.Field(Of Nullable(Of DateTime))("DiAccDatum")), .WoAccDatum = o.Max(Function(v) v.Field(Of Nullable(Of DateTime))("WoAccDatum")), .DoAccDatum = o.Max(Function(v) v.Field(Of Nullable(Of DateTime))("DoAccDatum")), .VrAccDatum = o.Max(Function(v) v.Field(Of Nullable(Of DateTime))("VrAccDatum")), .ZaAccDatum = o.Max(Function(v) v.Field(Of Nullable(Of DateTime))("ZaAccDatum")), .ZoAccDatum = o.Max(Function(v) v.Field(Of Nullable(Of DateTime))("ZoAccDatum")), .MaContractUren = o.Sum(Function(v) v.Field(Of Decimal)("MaContractUren")), .DiContractUren = o.Sum(Function(v) v.Field(Of Decimal)("DiContractUren")), .WoContractUren = o.Sum(Function(v) v.Field(Of Decimal)("WoContractUren")), .DoContractUren = o.Sum(Function(v) v.Field(Of Decimal)("DoContractUren")), .VrContractUren = o.Sum(Function(v) v.Field(Of Decimal)("VrContractUren")), .ZaContractUren = o.Sum(Function(v) v.Field(Of Decimal)("ZaContractUren")), .ZoContractUren = o.Sum(Function(v) v.Field(Of Decimal)("ZoContractUren")), .MaUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("MaUrenAantal")), .DiUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("DiUrenAantal")), .WoUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("WoUrenAantal")), .DoUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("DoUrenAantal")), .VrUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("VrUrenAantal")), .ZaUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("ZaUrenAantal")), .ZoUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("ZoUrenAantal")), .MaStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("MaStuksAantal")), .DiStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("DiStuksAantal")), .WoStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("WoStuksAantal")), .DoStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("DoStuksAantal")), .VrStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("VrStuksAantal")), .ZaStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("ZaStuksAantal")), .ZoStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("ZoStuksAantal")), .TotaalContractUren = o.Sum(Function(v) v.Field(Of Decimal)("ZoContractUren") + v.Field(Of Decimal)("MaContractUren") + v.Field(Of Decimal)("DiContractUren") + v.Field(Of Decimal)("WoContractUren") + v.Field(Of Decimal)("DoContractUren") + v.Field(Of Decimal)("VrContractUren") + v.Field(Of Decimal)("ZaContractUren")), .TotaalUrenAantal = o.Sum(Function(v) v.Field(Of Decimal)("ZoUrenAantal") + v.Field(Of Decimal)("MaUrenAantal") + v.Field(Of Decimal)("DiUrenAantal") + v.Field(Of Decimal)("WoUrenAantal") + v.Field(Of Decimal)("DoUrenAantal") + v.Field(Of Decimal)("VrUrenAantal") + v.Field(Of Decimal)("ZaUrenAantal")), .TotaalStuksAantal = o.Sum(Function(v) v.Field(Of Decimal)("ZoStuksAantal") + v.Field(Of Decimal)("MaStuksAantal") + v.Field(Of Decimal)("DiStuksAantal") + v.Field(Of Decimal)("WoStuksAantal") + v.Field(Of Decimal)("DoStuksAantal") + v.Field(Of Decimal)("VrStuksAantal") + v.Field(Of Decimal)("ZaStuksAantal"))}).Select(Function(v) New With {.Jaar = v.Jaar, .Week = v.Week, .MaDatum = v.MaDatum, .DiDatum = v.DiDatum, .WoDatum = v.WoDatum, .DoDatum = v.DoDatum, .VrDatum = v.VrDatum, .ZaDatum = v.ZaDatum, .ZoDatum = v.ZoDatum, .PersoonID = v.PersoonID, .PersoneelsID = v.PersoneelsID, .MaAccorderingPersoonJN = v.MaAccorderingPersoonJN, .DiAccorderingPersoonJN = v.DiAccorderingPersoonJN, .WoAccorderingPersoonJN = v.WoAccorderingPersoonJN, .DoAccorderingPersoonJN = v.DoAccorderingPersoonJN, .VrAccorderingPersoonJN = v.VrAccorderingPersoonJN, .ZaAccorderingPersoonJN = v.ZaAccorderingPersoonJN, .ZoAccorderingPersoonJN = v.ZoAccorderingPersoonJN, .MaAccorderingManagerJN = v.MaAccorderingManagerJN, .DiAccorderingManagerJN = v.DiAccorderingManagerJN, .WoAccorderingManagerJN = v.WoAccorderingManagerJN, .DoAccorderingManagerJN = v.DoAccorderingManagerJN, .VrAccorderingManagerJN = v.VrAccorderingManagerJN, .ZaAccorderingManagerJN = v.ZaAccorderingManagerJN, .ZoAccorderingManagerJN = v.ZoAccorderingManagerJN, .MaAccDatum = v.MaAccDatum, .DiAccDatum = v.DiAccDatum, .WoAccDatum = v.WoAccDatum, .DoAccDatum = v.DoAccDatum, .VrAccDatum = v.VrAccDatum, .ZaAccDatum = v.ZaAccDatum, .ZoAccDatum = v.ZoAccDatum, .MaContractUren = v.MaContractUren, .DiContractUren = v.DiContractUren, .WoContractUren = v.WoContractUren, .DoContractUren = v.DoContractUren, .VrContractUren = v.VrContractUren, .ZaContractUren = v.ZaContractUren, .ZoContractUren = v.ZoContractUren, .TotaalContractUren = v.TotaalContractUren, .MaUrenAantal = v.MaUrenAantal, .DiUrenAantal = v.DiUrenAantal, .WoUrenAantal = v.WoUrenAantal, .DoUrenAantal = v.DoUrenAantal, .VrUrenAantal = v.VrUrenAantal, .ZaUrenAantal = v.ZaUrenAantal, .ZoUrenAantal = v.ZoUrenAantal, .TotaalUrenAantal = v.TotaalUrenAantal, .MaStuksAantal = v.MaStuksAantal, .DiStuksAantal = v.DiStuksAantal, .WoStuksAantal = v.WoStuksAantal, .DoStuksAantal = v.DoStuksAantal, .VrStuksAantal = v.VrStuksAantal, .ZaStuksAantal = v.ZaStuksAantal, .ZoStuksAantal = v.ZoStuksAantal, .TotaalStuksAantal = v.TotaalStuksAantal})
            ' The group key is the year, the week, the seven dates, PersoonID and PersoneelsID,
            ' which in practice gives one result row per person. Hours, pieces, contract hours and
            ' flags are summed per day, and AccDatum takes the latest date per day. The three
            ' totals add all seven days across the group. Later code reads columns named after the
            ' anonymous type's properties, such as TotaalUrenAantal, from the returned table.
            PMdtDagStatussenTab1 = LINQToDataTable(query)
            ' After AcceptChanges every row is Unchanged, so Delete below only marks rows as
            ' Deleted. Removing them from Rows during the For Each would break the enumeration.
            PMdtDagStatussenTab1.AcceptChanges()

            'Toon alleen actieve medewerkers?
            If chkToonAlleMedewerkersJN.IsChecked = False Then
                ' When the box is unchecked, a person whose week totals of hours and pieces are
                ' both zero is dropped, whatever their contract hours or approvals. For example, a
                ' row from an approval with no registration has 0 and 0 and is removed. So is a
                ' week of 4 and -4 hours with no pieces.
                For Each drRegel As DataRow In PMdtDagStatussenTab1.Rows
                    If CDec(drRegel("TotaalUrenAantal")) = 0 AndAlso CDec(drRegel("TotaalStuksAantal")) = 0 Then
                        drRegel.Delete()
                    End If
                Next
            End If
            ' This removes the rows marked as Deleted.
            PMdtDagStatussenTab1.AcceptChanges()

            'alle waarden > 0 vervangen door 1
            For Each dr As DataRow In PMdtDagStatussenTab1.Rows
                ' Scanning every column of every row by name matches all fourteen flag columns,
                ' because each day prefix is followed by one of the two flag names.
                For Each dc As DataColumn In PMdtDagStatussenTab1.Columns
                    If dc.ColumnName.Contains("AccorderingManagerJN") OrElse dc.ColumnName.Contains("AccorderingPersoonJN") Then
                        ' For example, a Monday manager sum of 2 from duplicate rows becomes 1,
                        ' and 0 stays 0.
                        If CInt(dr.Item(dc.ColumnName & "")) > 0 Then dr.Item(dc.ColumnName & "") = 1
                    End If
                Next
            Next
            ' This commits the normalised flags before the colour columns are added.
            PMdtDagStatussenTab1.AcceptChanges()

            frMsgBox.txtMsg.Text = "Bezig met bepalen van urensaldi..."
            PMmisc.DoEvents()
            'bepaal de kleurcodering... Nieuw sinds 11 maart 2011
            If PMdtDagStatussenTab1.Rows.Count <> 0 Then
                ' The photo column and the eight colour columns are added only when rows remain,
                ' because the empty case sets the table to Nothing below.
                Dim dc As New DataColumn("foto")
                dc.DataType = Type.GetType("System.Byte[]")
                dc.AllowDBNull = True
                PMdtDagStatussenTab1.Columns.Add(dc)
                ' Columns.Add with only a name creates String columns, which hold the Dutch colour
                ' words set below.
                PMdtDagStatussenTab1.Columns.Add("MaKleur")
                PMdtDagStatussenTab1.Columns.Add("DiKleur")
                PMdtDagStatussenTab1.Columns.Add("WoKleur")
                PMdtDagStatussenTab1.Columns.Add("DoKleur")
                PMdtDagStatussenTab1.Columns.Add("VrKleur")
                PMdtDagStatussenTab1.Columns.Add("ZaKleur")
                PMdtDagStatussenTab1.Columns.Add("ZoKleur")
                PMdtDagStatussenTab1.Columns.Add("TotaalKleur")
                For Each r As DataRow In PMdtDagStatussenTab1.Rows
                    ' PersoonID is converted with CInt, so a null or non-numeric value throws and
                    ' ends in the Catch.
                    Dim IDpersoneelslid As Integer = CInt(r("PersoonID"))
                    ' This makes one database call per row to load the photo into the Byte[]
                    ' column.
                    r("foto") = _database.GetValue("foto", "tblPersoneelEigen", "PersoonID=" & IDpersoneelslid & "")
                    ' Pass 8 uses the Totaal columns from the grouping, so the week total is
                    ' coloured by the same rules.
                    For i As Integer = 1 To 8
                        ' Passes 1 to 7 map to Ma through Zo and pass 8 maps to Totaal. The prefix
                        ' names the ContractUren, UrenAantal and Kleur columns that this pass
                        ' reads and writes.
                        Dim sDagDeel As String = ""
                        If i = 1 Then sDagDeel = "Ma"
                        If i = 2 Then sDagDeel = "Di"
                        If i = 3 Then sDagDeel = "Wo"
                        If i = 4 Then sDagDeel = "Do"
                        If i = 5 Then sDagDeel = "Vr"
                        If i = 6 Then sDagDeel = "Za"
                        If i = 7 Then sDagDeel = "Zo"
                        If i = 8 Then sDagDeel = "Totaal"
                        ' Only the contract hours and the registered hours decide the colour. The
                        ' pieces count plays no part.
                        Dim dContractuur As Decimal = CDec(r(sDagDeel & "ContractUren" & ""))
                        Dim dUrenAantal As Decimal = CDec(r(sDagDeel & "UrenAantal" & ""))
                        ' The checks cover every combination of zero, below, equal and above. For
                        ' example, contract 8 with 6 hours gives Geel, 8 with 8 gives Groen, 8
                        ' with 9 gives Blauw and 8 with 0 gives Rood. Contract 0 with 3 hours
                        ' gives Blauw, 0 with -2 gives Rood and 0 with 0 gives Wit.
                        If dContractuur = 0 AndAlso dUrenAantal = 0 Then
                            r(sDagDeel & "Kleur" & "") = "Wit"
                        ElseIf dContractuur = 0 AndAlso dUrenAantal > 0 Then
                            r(sDagDeel & "Kleur" & "") = "Blauw"
                        ElseIf dContractuur = 0 AndAlso dUrenAantal < 0 Then
                            r(sDagDeel & "Kleur" & "") = "Rood"
                        ElseIf dContractuur <> 0 AndAlso dUrenAantal = 0 Then
                            r(sDagDeel & "Kleur" & "") = "Rood"
                        ElseIf dContractuur <> 0 AndAlso dUrenAantal <> 0 AndAlso dContractuur > dUrenAantal Then
                            r(sDagDeel & "Kleur" & "") = "Geel"
                        ElseIf dContractuur <> 0 AndAlso dUrenAantal <> 0 AndAlso dContractuur = dUrenAantal Then
                            r(sDagDeel & "Kleur" & "") = "Groen"
                        ElseIf dContractuur <> 0 AndAlso dUrenAantal <> 0 AndAlso dContractuur < dUrenAantal Then
                            r(sDagDeel & "Kleur" & "") = "Blauw"
                        End If
                    Next
                Next
                ' This text is shown when at least one row remains after the filter.
                txtAccorderingWeekInfo.Text = "Registraties en accorderingen in week " & priv_iHuidigeWeek & " van " & priv_iJaar
            Else
                ' Setting the table to Nothing skips the binding below, so the list stays empty
                ' after the reset at the start.
                PMdtDagStatussenTab1 = Nothing
                txtAccorderingWeekInfo.Text = "Geen registraties of accorderingen in week " & priv_iHuidigeWeek & " van " & priv_iJaar
            End If

            If PMdtDagStatussenTab1 IsNot Nothing Then
                ' The view is sorted on PersoneelsID before it is bound.
                PMdtDagStatussenTab1.DefaultView.Sort = "PersoneelsID"

                ' The list is bound to the DefaultView and not the table, so the sort shows in the
                ' list.
                lvwDagStatussen.DataContext = PMdtDagStatussenTab1.DefaultView
            End If

        Catch ex As Exception
            ' The exception message is shown twice: once inside the Dutch text and once as a
            ' separate argument. This window is passed as the last argument.
            PMmisc.msgBoxError("Het weekoverzicht kon niet worden gemaakt." & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' This runs after any exception too, because the Catch above swallows it. The message box
        ' always closes and the cursor is always restored.
        frMsgBox.Close()
        Cursor = Cursors.Arrow
        ' Setting the override to Nothing removes the application-wide cursor, so controls show
        ' their own cursors again.
        Mouse.OverrideCursor = Nothing

    End Sub

End Class
End Namespace
