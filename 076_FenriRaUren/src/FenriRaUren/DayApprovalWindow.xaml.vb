' Builds the approval overview for one day and stores a person's own approval for that day. The
' selection handler of lvwDagen calls VulStatussenDagLijst. That method reads the day's
' registrations and approvals into PMdtDagStatussenTab2. When chkToonAlleMedewerkersJN is checked,
' it also adds placeholder rows for approvals and active employees that have no registrations. It
' then adds each person's contract hours for that weekday and week parity, gives every row a
' colour, and binds the sorted view to lvwDagStatus. chkAccorderingPersoonJNTab2_Click writes a
' checkbox change through SchrijfNaarDB. It mirrors the change into the week table
' PMdtDagStatussenTab1 when the date lies in the current week, and reloads the day list if storing
' fails.
Imports System.Windows

Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits Window

    ''' <summary>
    ''' Filled outside this file; in VulStatussenDagLijst its row count is one of the alternatives
    ''' tested before a placeholder row is added.
    ''' </summary>
    Public PMdtAfdelingenDagaccorderingen As DataTable
    ''' <summary>
    ''' Holds one row per person for the selected day and is what lvwDagStatus shows. It is
    ''' recreated on every fill and set to Nothing when the day has no rows.
    ''' </summary>
    Private PMdtDagStatussenTab2 As DataTable

    ''' <summary>
    ''' Toggles a row filter on the day table of tab 2 and swaps the tooltip so it describes what
    ''' the next click will do.
    ''' </summary>
    Private Sub chkTab2ToonWeekendJN_Click(sender As Object, e As RoutedEventArgs)

        If Me.chkTab2ToonWeekendJN.IsChecked = True Then
            Me.PMdtDagenTab2.DefaultView.RowFilter = "Dag<>'Zaterdag' AND Dag<>'Zondag'"
            ' Hiding Saturday and Sunday can remove the selected day from view, so the first
            ' remaining day is selected instead.
            Me.lvwDagen.SelectedIndex = 0
            Me.chkTab2ToonWeekendJN.ToolTip = "Uit: toon weekenddagen"
        Else
            ' An empty RowFilter removes the filter, so weekend days become visible again without
            ' changing the selection.
            Me.PMdtDagenTab2.DefaultView.RowFilter = ""
            Me.chkTab2ToonWeekendJN.ToolTip = "Aan: verberg weekenddagen"
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the status list every time another day is chosen.
    ''' </summary>
    Private Sub lvwDagen_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)

        VulStatussenDagLijst()

    End Sub
    ''' <summary>
    ''' Works as a single pass: it fetches rows with up to four queries, merges them through a
    ''' Hashtable of DataRows, and then adds derived columns. Rows are added with NewRow/Rows.Add
    ''' and confirmed with AcceptChanges after each stage. Any error lands in the Catch at the end.
    ''' </summary>
    Public Sub VulStatussenDagLijst()

        '****************************************************************************************************
        '******************************** vul dag-statussen-lijst TAB 2 *************************************
        '****************************************************************************************************

        'Hashtable zorgt dat nooit dubbele data kunnen worden gevuld.

        Me.lvwDagStatus.DataContext = Nothing

        Try

            ' Both the window cursor and Mouse.OverrideCursor are set, so the wait cursor also
            ' shows over other controls while the queries run.
            Me.Cursor = System.Windows.Input.Cursors.Wait
            System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

            ' Every query below is filtered on this date, taken from the selected row of lvwDagen.
            Dim dDatum As DateTime = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")

            Dim sWhere As String = ""

            'titels van kolommen van de gridview wijzigen 
            Dim weekDag As DayOfWeek = dDatum.DayOfWeek
            ' DayOfWeek.ToString returns the English enum name whatever the culture, e.g.
            ' "Wednesday"; it feeds the column headers and, further down, the contract-hours
            ' column name.
            Dim sCodeDagVanWeek As String = weekDag.ToString

            Dim gv AS Windows.Controls.GridView = TryCast(Me.lvwDagStatus.View, Windows.Controls.GridView)

            DIM X as Windows.Controls.GridViewColumn
                                  
            ' Every header that does not contain "Medew" is overwritten, e.g. "We " plus the short
            ' date. Because the new text never contains "Medew", those same columns are rewritten
            ' again on the next call.
            For Each X In gv.Columns
                If X.Header.ToString.Contains("Medew") = False Then
                X.Header = sCodeDagVanWeek.Substring(0, 2) & " " & dDatum.ToShortDateString
                End If
                                  
            Next

            ' The date string is placed inside single quotes in every query string below.
            sWhere = PMFuncties.sGetQueryDatumString(dDatum)

            ' The department fragment is appended directly after the closing parenthesis of the
            ' WHERE condition, so it is either empty or continues that condition.
            Dim sAfdelingWhere As String = sGetSQLwhereAfdeling()

            'registraties en accorderingen van DAG
            Dim sSqlDagStatussen As String

            ' Groups per person. The approval flags are counts: a person with three registrations
            ' joined to one approval row with DatumManager set gets AccorderingManagerJN = 3.
            ' Aantal goes to UrenAantal when a WerkcodeID is present and to StuksAantal otherwise.
            ' ContractUren starts at 0 and is filled later.
            sSqlDagStatussen = " SELECT  tblDagaccorderingen.Datum AS AccorderingsDatum, " &
                       "SUM(CASE WHEN tblDagaccorderingen.DatumPersoon Is Not Null THEN 1 ELSE 0 END) AS AccorderingPersoonJN, " &
                           "SUM(CASE WHEN tblDagaccorderingen.DatumManager Is Not Null THEN 1 ELSE 0 END) AS AccorderingManagerJN, " &
                         "0 AS ContractUren, tblDagRegistraties.PersoonID, PersoneelsID, " &
                           "SUM(CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 0 ELSE tblDagRegistraties.Aantal END) AS UrenAantal, " &
                           "SUM(CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN tblDagRegistraties.Aantal ELSE 0 END) AS StuksAantal " &
                         "FROM (tblDagRegistraties LEFT JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblDagaccorderingen ON tblDagregistraties.PersoonID=tblDagaccorderingen.PersoonID AND tblDagregistraties.Datum=tblDagaccorderingen.Datum " &
                         " WHERE (tblDagRegistraties.Datum = '" & sWhere & "')" & sAfdelingWhere &
                    " GROUP BY tblDagRegistraties.Datum, tblDagaccorderingen.Datum, tblDagRegistraties.PersoonID, " &
                        "PersoneelsID"

            ' A fresh table on every call is what lets the foto and Kleur columns be added further
            ' down without colliding with an earlier fill.
            Me.PMdtDagStatussenTab2 = New DataTable
            Me._database.GetData(sSqlDagStatussen, Me.PMdtDagStatussenTab2)

            'Hashtable toegevoegd zodat er nooit dubbele records ingevuld kunnen worden

            Dim datatableinhoud = New Hashtable

            Dim sAccorderingsDatum As String = ""
            Dim sPersoneelsID As String = ""

            Dim sKeyHash As String


            ' Keys look like "<date>_<PersoneelsID>", or "_<PersoneelsID>" when no approval
            ' exists. A second row with the same key makes Hashtable.Add throw, and the empty
            ' Catch skips it, so the first row wins.
            For Each rAccorderingStatus As DataRow In Me.PMdtDagStatussenTab2.Rows
                If Not rAccorderingStatus("AccorderingsDatum") Is DBNull.Value Then
                    sAccorderingsDatum = PMFuncties.sGetQueryDatumString(CDate(rAccorderingStatus("AccorderingsDatum")))
                Else
                    sAccorderingsDatum = ""
                End If
                sPersoneelsID = rAccorderingStatus("PersoneelsID").ToString()
                sKeyHash = sAccorderingsDatum & "_" & sPersoneelsID
                'in een hash-table zetten, om te kijken welke records er dubbel zijn. 
                Try
                    datatableinhoud.Add(sKeyHash, rAccorderingStatus)
                Catch ex As Exception
                End Try

            Next

            ' The later queries join tblPersoneelEigenFuncties instead of tblDagRegistraties, so
            ' any tblDagregistraties. prefix in the department filter is pointed at that table.
            sAfdelingWhere = sAfdelingWhere.Replace("tblDagregistraties.", "tblPersoneelEigenFuncties.")

            ' Only with this checkbox on are approvals without registrations and employees without
            ' any row added as placeholder rows.
            If Me.chkToonAlleMedewerkersJN.IsChecked = True Then


                ' Approvals on the date for persons whose function is active on it: BeginDatum on
                ' or before the date and EindDatum after it or empty. Hours and pieces are 0
                ' because these persons registered nothing.
                sSqlDagStatussen = " SELECT  tblDagaccorderingen.Datum AS AccorderingsDatum, " &
                           "CASE WHEN tblDagaccorderingen.DatumPersoon Is Not Null THEN 1 ELSE 0 END AS AccorderingPersoonJN, " &
                           "CASE WHEN tblDagaccorderingen.DatumManager Is Not Null THEN 1 ELSE 0 END AS AccorderingManagerJN, " &
                           "tblDagaccorderingen.PersoonID, PersoneelsID, " &
                           "0 AS UrenAantal, " &
                           "0 AS StuksAantal " &
                           "FROM (tblDagaccorderingen LEFT JOIN tblPersoneelEigen ON tblDagaccorderingen.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID " &
                           "WHERE (tblDagaccorderingen.Datum = '" & sWhere & "') AND (('" & sWhere & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sWhere & "' AND EindDatum Is Null))" & sAfdelingWhere &
                            " GROUP BY tblDagaccorderingen.Datum, tblDagaccorderingen.PersoonID, PersoneelsID, tblDagaccorderingen.DatumPersoon, tblDagaccorderingen.DatumManager"


                Dim PMdtDagAccorderingenStatus As New DataTable
                Me._database.GetData(sSqlDagStatussen, PMdtDagAccorderingenStatus)


                For Each rStatusAccorderingen As DataRow In PMdtDagAccorderingenStatus.Rows

                    sAccorderingsDatum = PMFuncties.sGetQueryDatumString(CDate(rStatusAccorderingen("AccorderingsDatum")))
                    sPersoneelsID = rStatusAccorderingen("PersoneelsID").ToString()
                    sKeyHash = sAccorderingsDatum & "_" & sPersoneelsID

                    ' The date_PersoneelsID key matches a row from the first query, so persons who
                    ' already registered on this day are not added twice.
                    If datatableinhoud.ContainsKey(sKeyHash) = False Then
                        'virtueel record toevoegen
                        If datatableinhoud.ContainsKey(sKeyHash) = False OrElse Me.PMdtAfdelingenDagaccorderingen.Rows.Count <> 1 OrElse App.IsAlleAfdelingen = True OrElse sPersoneelsID = App.PersoneelsID Then

                            ' The placeholder copies the approval flags as 0/1 values;
                            ' ContractUren starts at 0 and is filled by the contract-hours step.
                            Dim rVirtueleRecord As DataRow = Me.PMdtDagStatussenTab2.NewRow
                            rVirtueleRecord("AccorderingsDatum") = rStatusAccorderingen("AccorderingsDatum")
                            rVirtueleRecord("AccorderingPersoonJN") = rStatusAccorderingen("AccorderingPersoonJN")
                            rVirtueleRecord("AccorderingManagerJN") = rStatusAccorderingen("AccorderingManagerJN")
                            rVirtueleRecord("PersoonID") = rStatusAccorderingen("PersoonID")
                            rVirtueleRecord("PersoneelsID") = rStatusAccorderingen("PersoneelsID")
                            rVirtueleRecord("ContractUren") = 0
                            rVirtueleRecord("UrenAantal") = rStatusAccorderingen("UrenAantal")
                            rVirtueleRecord("StuksAantal") = rStatusAccorderingen("StuksAantal")

                            Me.PMdtDagStatussenTab2.Rows.Add(rVirtueleRecord)

                        End If

                    End If


                Next

                ' Marks the added rows as unchanged, so the table holds no pending additions.
                Me.PMdtDagStatussenTab2.AcceptChanges()

                '***************************** alle medewerkers *******************************
                sSqlDagStatussen = " SELECT tblPersoneelEigen.PersoonID, PersoneelsId, " &
                           "0 AS UrenAantal, 0 AS StuksAantal FROM tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & sWhere & "') AND PersoneelsId Is Not Null AND Inlognaam<>'Admin' AND (('" & sWhere & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sWhere & "' AND EindDatum Is Null))" & sAfdelingWhere


                ' Employees who are still employed on the date, have a PersoneelsId, do not log in
                ' as Admin, have an active function and pass the department filter.
                Dim PMdtMedewerkers As New DataTable
                Me._database.GetData(sSqlDagStatussen, PMdtMedewerkers)

                'PersoneelsID als key omdat Accorderingsdatum leeg kan zijn

                For Each rDagStatussen As DataRow In Me.PMdtDagStatussenTab2.Rows

                    ' Bare PersoneelsID keys are added next to the earlier date keys, so the check
                    ' below finds a person whatever the date on their row.
                    sPersoneelsID = rDagStatussen("PersoneelsID").ToString
                    Dim sKeyHAsh2 As String = sPersoneelsID

                    'in een hash-table zetten, om te kijken welke records er dubbel zijn. 
                    Try
                        datatableinhoud.Add(sKeyHAsh2, rDagStatussen)
                    Catch ex As Exception
                    End Try


                Next

                'medewerkers die nog niet in de hash staan toevoegen
                For Each rAlleMedewerkers As DataRow In PMdtMedewerkers.Rows

                    sPersoneelsID = rAlleMedewerkers("PersoneelsID").ToString
                    Dim sKeyHash3 As String = sPersoneelsID

                    ' Employees with no row yet get one with an empty approval date, both flags 0
                    ' and zero hours, so the list shows everyone expected to work.
                    If datatableinhoud.ContainsKey(sKeyHash3) = False Then
                        'virtueel record toevoegen
                        If datatableinhoud.ContainsKey(sKeyHash3) = False OrElse Me.PMdtAfdelingenDagaccorderingen.Rows.Count <> 1 OrElse App.IsAlleAfdelingen = True OrElse sPersoneelsID = App.PersoneelsID Then

                            Dim rVirtueleRecord As DataRow = Me.PMdtDagStatussenTab2.NewRow
                            rVirtueleRecord("AccorderingsDatum") = DBNull.Value
                            rVirtueleRecord("AccorderingPersoonJN") = 0
                            rVirtueleRecord("AccorderingManagerJN") = 0
                            rVirtueleRecord("PersoonID") = rAlleMedewerkers("PersoonID")
                            rVirtueleRecord("PersoneelsID") = rAlleMedewerkers("PersoneelsID")
                            rVirtueleRecord("ContractUren") = 0
                            rVirtueleRecord("UrenAantal") = rAlleMedewerkers("UrenAantal")
                            rVirtueleRecord("StuksAantal") = rAlleMedewerkers("StuksAantal")

                            Me.PMdtDagStatussenTab2.Rows.Add(rVirtueleRecord)

                        End If

                    End If

                Next

                Me.PMdtDagStatussenTab2.AcceptChanges()

            End If

            ' Turns the summed counts from the first query into 0/1 flags: 3 becomes 1, 0 stays 0.
            For Each rDag As DataRow In Me.PMdtDagStatussenTab2.Rows

                If CInt(rDag("AccorderingManagerJN")) > 0 Then
                    rDag("AccorderingManagerJN") = 1
                End If

                If CInt(rDag("AccorderingPersoonJN")) > 0 Then
                    rDag("AccorderingPersoonJN") = 1
                End If

            Next

            Me.PMdtDagStatussenTab2.AcceptChanges()

            'contracturen uit tblPersoneelEigenFuncties ophalen op basis van even/oneven week

            'WeekNummer ophalen

            Dim iWeekNummer As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Week")

            Dim sWeekoneven AS string = ""

            ' Only the parity of the week number of the selected day matters: week 7 gives 7 Mod 2
            ' = 1, so "Oneven"; week 8 gives "Even".
            If iWeekNummer Mod 2 <> 0 Then
                sWeekoneven = "Oneven"
            Else
                sWeekoneven = "Even"
            End If

            ' Builds the contract-hours column name from the weekday and the parity; a Wednesday
            ' in an odd week becomes "WoOneven", which the next query sums.
            IF sCodeDagVanWeek = "Monday" OrElse sCodeDagVanWeek = "Maandag" Then
                sCodeDagVanWeek = "Ma" & sWeekoneven
            ElseIf sCodeDagVanWeek = "Tuesday" OrElse sCodeDagVanWeek = "Dinsdag" Then
                sCodeDagVanWeek = "Di" & sWeekoneven
            ElseIf sCodeDagVanWeek = "Wednesday" OrElse sCodeDagVanWeek = "Woensdag" Then
                sCodeDagVanWeek = "Wo" & sWeekoneven 
                ElseIf sCodeDagVanWeek = "Thursday" OrElse sCodeDagVanWeek = "Donderdag" Then
                sCodeDagVanWeek = "Do" & sWeekoneven
            ElseIf sCodeDagVanWeek = "Friday" OrElse sCodeDagVanWeek = "Vrijdag" Then
                sCodeDagVanWeek = "Vr" & sWeekoneven
            ElseIf sCodeDagVanWeek = "Saturday" OrElse sCodeDagVanWeek = "Zaterdag" Then
                sCodeDagVanWeek = "Za" & sWeekoneven
            ElseIf sCodeDagVanWeek = "Sunday" OrElse sCodeDagVanWeek = "Zondag" Then
                sCodeDagVanWeek = "Zo" & sWeekoneven
                End If

                ' Sums that day column over all of a person's active functions. There is no
                ' department or employment filter here; only persons already in the day table
                ' receive a value below.
                sSqlDagStatussen = " SELECT tblPersoneelEigen.persoonID, tblPersoneelEigen.PersoneelsID, SUM(" & sCodeDagVanWeek & ") AS ContractUren FROM tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID WHERE ('" & sWhere & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sWhere & "' AND EindDatum Is Null) GROUP BY tblPersoneelEigen.persoonID, tblPersoneelEigen.PersoneelsID"

                Dim PMdtMedewerkersContractUren As New DataTable
                Me._database.GetData(sSqlDagStatussen, PMdtMedewerkersContractUren)


                'contracturen per medewerker toevoegen

                datatableinhoud.Clear()
                ' The Hashtable is rebuilt with PersoneelsID keys only; when several rows share a
                ' PersoneelsID, only the first is registered and gets the contract hours.
                For Each rDagStatussen As DataRow In Me.PMdtDagStatussenTab2.Rows
                    'key op basis van personeelsid
                    sPersoneelsID = rDagStatussen("PersoneelsID").ToString
                    Dim sKeyHAsh2 As String = sPersoneelsID


                    Try
                        datatableinhoud.Add(sKeyHAsh2, rDagStatussen)
                    Catch ex As Exception
                    End Try


                Next


                For Each rMedewerkersContractUren As DataRow In PMdtMedewerkersContractUren.Rows

                    sPersoneelsID = rMedewerkersContractUren("PersoneelsId").ToString
                    Dim sKeyHAsh4 As String = sPersoneelsID

                    If datatableinhoud.ContainsKey(sKeyHAsh4) = True Then
                        ' Writes into the DataRow stored in the Hashtable, which is the row in
                        ' PMdtDagStatussenTab2 itself, so the table is updated without a second
                        ' lookup.
                        DirectCast(datatableinhoud(sKeyHAsh4), DataRow)("ContractUren") = (rMedewerkersContractUren("ContractUren"))
                    End If


                Next

                '******************************* KLEUREN *************************

                Me.PMdtDagStatussenTab2.AcceptChanges()


                ' Colour and photo columns are added only when there is at least one row;
                ' otherwise the table is dropped in the Else.
                If Me.PMdtDagStatussenTab2.Rows.Count <> 0 Then
                ' The Byte[] column holds the photo read from tblPersoneelEigen.
                Dim ColKleur As DataColumn = New DataColumn("foto")
                ColKleur.DataType = System.Type.GetType("System.Byte[]")
                ColKleur.AllowDBNull = True
                Me.PMdtDagStatussenTab2.Columns.Add(ColKleur)

                Me.PMdtDagStatussenTab2.Columns.Add("Kleur")
                For Each rDataRow As DataRow In Me.PMdtDagStatussenTab2.Rows

                    ' Each row fetches its photo with a separate GetValue call, keyed by PersoonID
                    ' converted to Integer.
                    Dim iPersoonID As Integer = rDataRow("PersoonID")
                    rDataRow("foto") = Me._database.GetValue("foto", "tblPersoneelEigen", "PersoonID=" & iPersoonID & "")

                    Try

                        ' Persons the contract query did not match keep DBNull, which would make
                        ' the CDec comparisons below fail, so it becomes 0.
                        If rDataRow("ContractUren") Is DBNull.Value Then
                            rDataRow("ContractUren") = 0
                        End If

                        ' Contract 0 with 0 hours gives Wit. Contract 0 with hours gives Blauw, or
                        ' Rood when hours are negative. Contract with no hours gives Rood.
                        ' Contract 8 with 6 hours gives Geel, 8 with 8 gives Groen, and 8 with 9.5
                        ' gives Blauw. A row whose values cannot be converted is caught and keeps
                        ' an empty Kleur.
                        If CDec(rDataRow("ContractUren")) = 0 AndAlso CDec(rDataRow("UrenAantal")) = 0 Then
                            rDataRow("Kleur") = "Wit"
                        ElseIf CDec(rDataRow("ContractUren")) = 0 AndAlso CDec(rDataRow("UrenAantal")) > 0 Then
                            rDataRow("Kleur") = "Blauw"
                        ElseIf CDec(rDataRow("ContractUren")) = 0 AndAlso CDec(rDataRow("UrenAantal")) < 0 Then
                            rDataRow("Kleur") = "Rood"

                        ElseIf CDec(rDataRow("ContractUren")) <> 0 AndAlso CDec(rDataRow("UrenAantal")) = 0 Then
                            rDataRow("Kleur") = "Rood"

                        ElseIf CDec(rDataRow("ContractUren")) <> 0 AndAlso CDec(rDataRow("UrenAantal")) <> 0 AndAlso CDec(rDataRow("ContractUren")) > CDec(rDataRow("UrenAantal")) Then
                            rDataRow("Kleur") = "Geel"

                        ElseIf CDec(rDataRow("ContractUren")) <> 0 AndAlso CDec(rDataRow("UrenAantal")) <> 0 AndAlso CDec(rDataRow("ContractUren")) = CDec(rDataRow("UrenAantal")) Then
                            rDataRow("Kleur") = "Groen"
                        ElseIf CDec(rDataRow("ContractUren")) <> 0 AndAlso CDec(rDataRow("UrenAantal")) <> 0 AndAlso CDec(rDataRow("ContractUren")) < CDec(rDataRow("UrenAantal")) Then
                            rDataRow("Kleur") = "Blauw"

                        End If
                    Catch ex As Exception

                    End Try

                Next
                    ' The "dddd d MMMM yyyy" format uses the current culture's day and month
                    ' names.
                    Me.txtAccorderingDagInfo.Text = "Registraties en accorderingen op " & String.Format("{0:dddd d MMMM yyyy}", dDatum)
                Else

                    ' With no rows nothing is bound, and lvwDagStatus stays empty because its
                    ' DataContext was cleared at the start.
                    Me.PMdtDagStatussenTab2 = Nothing
                    Me.txtAccorderingDagInfo.Text = "Geen registraties of accorderingen op " & String.Format("{0:dddd d MMMM yyyy}", dDatum)

                End If

                If Me.PMdtDagStatussenTab2 IsNot Nothing Then
                    ' Sorting the DefaultView orders the list by PersoneelsID without reordering
                    ' the table's rows.
                    Me.PMdtDagStatussenTab2.DefaultView.Sort = "PersoneelsID"
                    Me.lvwDagStatus.DataContext = Me.PMdtDagStatussenTab2.DefaultView
                End If


        Catch ex As Exception
            ' Without a selected day (the day list is reloaded or cleared) there is nothing to show.
            If lvwDagen.SelectedItem IsNot Nothing Then
                PMmisc.msgBoxError("Fout bij het vullen van de accorderingen van de dag." & System.Environment.NewLine & System.Environment.NewLine & _
                                   ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End If
        End Try

        ' This comes after the Try, so the cursor is reset even when the Catch handled an error.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Stores or withdraws the person's own approval for the selected day, then keeps the week
    ''' overview of tab 1 in step with it.
    ''' </summary>
    Private Sub chkAccorderingPersoonJNTab2_Click(sender As Object, e As RoutedEventArgs)
        'aanpassen acc-statussen
        Dim bOpgeslagen As Boolean = False
        Try
            ' The click comes from the checkbox inside a list row, so the checkbox is taken from
            ' OriginalSource rather than sender.
            Dim chkacc As Controls.CheckBox = TryCast(e.OriginalSource, System.Windows.Controls.CheckBox)

            Dim dDatum As DateTime = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")

            Dim weekDag As DayOfWeek = dDatum.DayOfWeek
            Dim sCodeDagVanWeek As String = weekDag.ToString

            ' Reduces the weekday to a two-letter code, e.g. "Wednesday" becomes "Wo", which
            ' prefixes the column name in the week table.
            If sCodeDagVanWeek.ToLower = "monday" OrElse sCodeDagVanWeek.ToLower = "maandag" Then
                sCodeDagVanWeek = "Ma"
            ElseIf sCodeDagVanWeek.ToLower = "tuesday" OrElse sCodeDagVanWeek.ToLower = "dinsdag" Then
                sCodeDagVanWeek = "Di"
            ElseIf sCodeDagVanWeek.ToLower = "wednesday" OrElse sCodeDagVanWeek.ToLower = "woensdag" Then
                sCodeDagVanWeek = "Wo"
            ElseIf sCodeDagVanWeek.ToLower = "thursday" OrElse sCodeDagVanWeek.ToLower = "donderdag" Then
                sCodeDagVanWeek = "Do"
            ElseIf sCodeDagVanWeek.ToLower = "friday" OrElse sCodeDagVanWeek.ToLower = "vrijdag" Then
                sCodeDagVanWeek = "Vr"
            ElseIf sCodeDagVanWeek.ToLower = "saturday" OrElse sCodeDagVanWeek.ToLower = "zaterdag" Then
                sCodeDagVanWeek = "Za"
            ElseIf sCodeDagVanWeek.ToLower = "sunday" OrElse sCodeDagVanWeek.ToLower = "zondag" Then
                sCodeDagVanWeek = "Zo"
            End If

            'accorderingen wegschrijven naar database
            Dim iPersonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagStatus), "PersoonID")

            ' The checkbox state decides the fourth argument: True stores the approval, False
            ' withdraws it.
            If chkacc.IsChecked = True Then
                SchrijfNaarDB(2, iPersonID, True, True, dDatum, Nothing)
            Else
                SchrijfNaarDB(2, iPersonID, True, False, dDatum, Nothing)
            End If
            ' SchrijfNaarDB reports problems through the database error count, so they are turned
            ' into an exception here to reach the Catch.
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))
            ' From here on the approval is stored; a later failure while updating the week table
            ' shows no message and does not reload the list.
            bOpgeslagen = True

            'ook de weekstatus-datatable aanpassen
            If dDatum >= Me.priv_dBeginDatumWeek AndAlso dDatum <= Me.priv_dEindDatumWeek Then

                ' Updates the column of that weekday, e.g. "WoAccorderingPersoonJN", on every week
                ' row of this person, so tab 1 shows the change without a new query.
                Dim rViaPersoneelsID() As DataRow = Me.PMdtDagStatussenTab1.Select("PersoonID='" & iPersonID & "'")

                For Each r As DataRow In rViaPersoneelsID

                    If chkacc.IsChecked = True Then
                        r(sCodeDagVanWeek & "AccorderingPersoonJN") = 1
                    Else
                        r(sCodeDagVanWeek & "AccorderingPersoonJN") = 0
                    End If

                Next

                ' Confirms the edit so the week table keeps no pending changes.
                Me.PMdtDagStatussenTab1.AcceptChanges()

            End If

        Catch ex As Exception
            ' When storing failed, the list is rebuilt from the database, which drops the checkbox
            ' change that was not saved.
            If Not bOpgeslagen Then
                PMmisc.msgBoxError("De accordering kon niet worden vastgelegd!" & System.Environment.NewLine & System.Environment.NewLine & ex.Message, ex.Message, Me)
                VulStatussenDagLijst()
            End If
        End Try

    End Sub

End Class
End Namespace
