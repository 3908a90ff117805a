' Handles the week-approval tab and the day list of a window for approving daily registrations.
' Approval check boxes work out a date from the week's start date plus the day in the box's name,
' and pass it with the selected person's PersoonID to SchrijfNaarDB. The bulk buttons set every
' manager flag in the in-memory person table before writing. Both the per-box and the bulk
' handlers refresh the day detail through VulStatussenDagLijst when the date selected in lvwDagen
' falls in the change. VulDagLijst rebuilds PMdtDagenTab2 with one row per day between the two
' date pickers and fills it from two grouped queries.
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Services

Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits System.Windows.Window

#Region "Declaraties"
    Private _database As BRANODEX.DataBase
    Private ReadOnly PMmisc As BRANODEX.Miscelaneous  'miscelaneous
    Private ReadOnly PMFuncties As BRANODEX.Functies
    ''' <summary>
    ''' Per-person week table; rows are found by PersoonID and carry one manager-approval flag
    ''' column per weekday, from MaAccorderingManagerJN to ZoAccorderingManagerJN.
    ''' </summary>
    Private PMdtDagStatussenTab1 As DataTable
    ''' <summary>
    ''' Day table behind lvwDagen; its columns (Datum, Jaar, Maand, Week, Dag, UrenAantal,
    ''' StuksAantal, AccorderingenJN) must exist before VulDagLijst adds rows to it.
    ''' </summary>
    Private PMdtDagenTab2 As DataTable
    ''' <summary>
    ''' The begin date is the week's first day (offset 0 is "Ma", offset 6 is "Zo"); the end date is
    ''' only used as the upper bound when deciding whether to refresh the day detail.
    ''' </summary>
    Private priv_dBeginDatumWeek, priv_dEindDatumWeek As Date

#End Region 'Declaraties

#Region "TAB1 (Accorderingen)"

    ''' <summary>
    ''' When checked, every column whose header contains "Za" or "Zo" is hidden by setting its width
    ''' to 0; when unchecked, it is shown again at a fixed width of 98.
    ''' </summary>
    Private Sub chkTab1ToonWeekendJN_Click(sender As Object, e As RoutedEventArgs)
        Dim gv As GridView = TryCast(lvwDagStatussen.View, GridView)
        For Each gvc As GridViewColumn In gv.Columns
            If gvc.Header.ToString().Contains("Za") = True OrElse gvc.Header.ToString().Contains("Zo") = True Then
                If chkTab1ToonWeekendJN.IsChecked = True Then
                    '-- verberg de kolom
                    gvc.Width = 0
                    chkTab1ToonWeekendJN.ToolTip = "Uit: toon weekendkolommen"
                Else
                    '-- toon de kolom
                    gvc.Width = 98
                    chkTab1ToonWeekendJN.ToolTip = "Aan: verberg weekendkolommen"
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the columns from the public properties of the first element's runtime type, so a
    ''' Nothing or empty sequence returns a table with no columns. A Nullable(Of X) property becomes
    ''' a column of type X, and a Nothing value is stored as DBNull.
    ''' </summary>
    Public Shared Function LINQToDataTable(Of T)(ByVal linqList As IEnumerable(Of T)) As DataTable
        'vul datatable met waarden uit een generic list
        Dim dtReturn As New DataTable()
        Dim oProps As PropertyInfo() = Nothing

        If linqList Is Nothing Then
            Return dtReturn
        End If

        For Each rec As T In linqList
            ' The schema is read only once, on the first element; later elements reuse the same
            ' PropertyInfo array.
            If oProps Is Nothing Then
                oProps = rec.[GetType]().GetProperties()
                For Each pi As PropertyInfo In oProps
                    Dim colType As Type = pi.PropertyType

                    If (colType.IsGenericType) AndAlso (colType.GetGenericTypeDefinition() Is GetType(Nullable(Of ))) Then
                        colType = colType.GetGenericArguments()(0)
                    End If

                    dtReturn.Columns.Add(New DataColumn(pi.Name, colType))
                Next
            End If

            Dim dr As DataRow = dtReturn.NewRow()

            For Each pi As PropertyInfo In oProps
                dr(pi.Name) = If(pi.GetValue(rec, Nothing) Is Nothing, DBNull.Value, pi.GetValue(rec, Nothing))
            Next
            dtReturn.Rows.Add(dr)
        Next
        Return dtReturn
    End Function

    ''' <summary>
    ''' Any control inside a list row can raise this; selecting its row keeps later lookups through
    ''' the list's selected row pointed at the row the user is working in.
    ''' </summary>
    Private Sub Object_GotFocus(sender As Object, e As RoutedEventArgs)
        'selecteer de listview.container dmv het geselecteerde controltje
        Try
            Dim xObj As DependencyObject = sender
            ' First walk up the visual tree to the containing ListViewItem, then keep climbing
            ' from there to the owning ListView.
            While xObj IsNot Nothing AndAlso Not TypeOf xObj Is ListViewItem
                xObj = VisualTreeHelper.GetParent(xObj)
            End While

            Dim ctr As ListViewItem = DirectCast(xObj, ListViewItem)

            While xObj IsNot Nothing AndAlso Not TypeOf xObj Is ListView
                xObj = VisualTreeHelper.GetParent(xObj)
            End While
            Dim lijst As ListView = DirectCast(xObj, ListView)

            ' If the control is not inside a list view, one of the casts yields Nothing and the
            ' resulting exception is swallowed, so nothing is selected.
            lijst.SelectedItem = ctr.Content
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the person's own approval for one day of the week: the third argument to
    ''' SchrijfNaarDB is True here and False in the manager variant, and the fourth is the new
    ''' checked state.
    ''' </summary>
    Private Sub chkAccorderingPersoonJN_Click(sender As Object, e As RoutedEventArgs)
        'werk de database bij
        Dim bOpgeslagen As Boolean = False
        Try
            Dim chk As CheckBox = TryCast(e.OriginalSource, CheckBox)
            ' The weekday comes from the two characters at index 3 of the box's name; for example,
            ' a name whose characters 3–4 are "Wo" gives the week's begin date plus 2 days. A name
            ' matching no day leaves d at the default DateTime.
            Dim dag As String = chk.Name.Substring(3, 2)
            Dim d As DateTime
            If dag = "Ma" Then d = priv_dBeginDatumWeek.AddDays(0)
            If dag = "Di" Then d = priv_dBeginDatumWeek.AddDays(1)
            If dag = "Wo" Then d = priv_dBeginDatumWeek.AddDays(2)
            If dag = "Do" Then d = priv_dBeginDatumWeek.AddDays(3)
            If dag = "Vr" Then d = priv_dBeginDatumWeek.AddDays(4)
            If dag = "Za" Then d = priv_dBeginDatumWeek.AddDays(5)
            If dag = "Zo" Then d = priv_dBeginDatumWeek.AddDays(6)
            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagStatussen), "PersoonID")
            If chk.IsChecked = True Then
                SchrijfNaarDB(1, iPersoonID, True, True, d, Date.MinValue)
            Else
                SchrijfNaarDB(1, iPersoonID, True, False, d, Date.MinValue)
            End If
            ' Failures are reported through the database object's error count rather than as
            ' exceptions, so they are raised here to reach the rollback in the Catch.
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))
            ' Marks the write as done; any exception after this point (for example during the
            ' refresh) is swallowed without undoing the box or showing a message.
            bOpgeslagen = True

            ' The detail list is only reloaded when the day just changed is the day currently
            ' selected in lvwDagen.
            If CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")) = d Then
                'kolominhoud verversen
                VulStatussenDagLijst()
            End If
        Catch ex As Exception
            If Not bOpgeslagen Then
                Dim chkFout As CheckBox = TryCast(e.OriginalSource, CheckBox)
                ' On a failed write the box is flipped back so it again shows the stored state,
                ' and then the error is shown.
                If chkFout IsNot Nothing Then chkFout.IsChecked = Not (chkFout.IsChecked = True)
                PMmisc.msgBoxError("De accordering kon niet worden vastgelegd!" & System.Environment.NewLine & System.Environment.NewLine & ex.Message, ex.Message, Me)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the person handler, but writes the manager approval (third argument False to
    ''' SchrijfNaarDB).
    ''' </summary>
    Private Sub chkAccorderingManagerJN_Click(sender As Object, e As RoutedEventArgs)
        'werk de database bij
        Dim bOpgeslagen As Boolean = False
        Try
            Dim chk As CheckBox = TryCast(e.OriginalSource, CheckBox)
            Dim dag As String = chk.Name.Substring(3, 2)
            Dim d As DateTime
            If dag = "Ma" Then d = priv_dBeginDatumWeek.AddDays(0)
            If dag = "Di" Then d = priv_dBeginDatumWeek.AddDays(1)
            If dag = "Wo" Then d = priv_dBeginDatumWeek.AddDays(2)
            If dag = "Do" Then d = priv_dBeginDatumWeek.AddDays(3)
            If dag = "Vr" Then d = priv_dBeginDatumWeek.AddDays(4)
            If dag = "Za" Then d = priv_dBeginDatumWeek.AddDays(5)
            If dag = "Zo" Then d = priv_dBeginDatumWeek.AddDays(6)
            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagStatussen), "PersoonID")
            If chk.IsChecked = True Then
                SchrijfNaarDB(1, iPersoonID, False, True, d, Date.MinValue)
            Else
                SchrijfNaarDB(1, iPersoonID, False, False, d, Date.MinValue)
            End If
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))
            bOpgeslagen = True

            If CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")) = d Then
                'kolominhoud verversen
                VulStatussenDagLijst()
            End If

        Catch ex As Exception
            If Not bOpgeslagen Then
                Dim chkFout As CheckBox = TryCast(e.OriginalSource, CheckBox)
                If chkFout IsNot Nothing Then chkFout.IsChecked = Not (chkFout.IsChecked = True)
                PMmisc.msgBoxError("De accordering kon niet worden vastgelegd!" & System.Environment.NewLine & System.Environment.NewLine & ex.Message, ex.Message, Me)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless a person row is selected. It sets all seven manager flags to 1 in the
    ''' local rows for that PersoonID and then calls SchrijfNaarDB with Date.MinValue as the date.
    ''' </summary>
    Private Sub cmdSelectAllDezeMedewerker_Click(sender As Object, e As RoutedEventArgs)
        'serieactie: alle producties van deze medewerker accorderen
        If PMmisc.GetSelectedDataRowFromListView(lvwDagStatussen) Is Nothing Then Exit Sub
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagStatussen), "PersoonID")
        ' The PersoonID is compared as a quoted string inside the DataTable filter expression.
        For Each dr As DataRow In PMdtDagStatussenTab1.Select("PersoonID='" & iPersoonID.ToString & "'")
            dr("MaAccorderingManagerJN") = 1
            dr("DiAccorderingManagerJN") = 1
            dr("WoAccorderingManagerJN") = 1
            dr("DoAccorderingManagerJN") = 1
            dr("VrAccorderingManagerJN") = 1
            dr("ZaAccorderingManagerJN") = 1
            dr("ZoAccorderingManagerJN") = 1
        Next
        ' AcceptChanges marks the edited rows as unchanged, so the table holds no pending edits.
        PMdtDagStatussenTab1.AcceptChanges()
        SchrijfNaarDB(1, iPersoonID, False, True, Date.MinValue, Date.MinValue)

        'ook de detaillijst bijwerken
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum").ToString <> "" Then
            Dim d As DateTime = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")
            If d >= priv_dBeginDatumWeek AndAlso d <= priv_dEindDatumWeek Then
                VulStatussenDagLijst()
            End If
        End If

        'screen refresh en cursors normaal
        PMmisc.DoEvents()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Mirror of the select-all action: it clears all seven manager flags to 0 for the selected
    ''' person and passes False as the new state.
    ''' </summary>
    Private Sub cmdDeSelectAllDezeMedewerker_Click(sender As Object, e As RoutedEventArgs)
        'serieactie: alle accorderingen van deze medewerker intrekken
        If PMmisc.GetSelectedDataRowFromListView(lvwDagStatussen) Is Nothing Then Exit Sub
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagStatussen), "PersoonID")
        For Each dr As DataRow In PMdtDagStatussenTab1.Select("PersoonID='" & iPersoonID.ToString & "'")
            dr("MaAccorderingManagerJN") = 0
            dr("DiAccorderingManagerJN") = 0
            dr("WoAccorderingManagerJN") = 0
            dr("DoAccorderingManagerJN") = 0
            dr("VrAccorderingManagerJN") = 0
            dr("ZaAccorderingManagerJN") = 0
            dr("ZoAccorderingManagerJN") = 0
        Next
        PMdtDagStatussenTab1.AcceptChanges()
        SchrijfNaarDB(1, iPersoonID, False, False, Date.MinValue, Date.MinValue)

        'ook de detaillijst bijwerken
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum").ToString <> "" Then
            Dim d As DateTime = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")
            If d >= priv_dBeginDatumWeek AndAlso d <= priv_dEindDatumWeek Then
                VulStatussenDagLijst()
            End If
        End If

        'screen refresh en cursors normaal
        PMmisc.DoEvents()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the context menu from opening on an empty list.
    ''' </summary>
    Private Sub lvwDagStatussen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        If lvwDagStatussen.Items.Count = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub lvwDagStatussen_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' The menu handler is called with Nothing for both arguments, so it must not use sender or
        ' e.
        mnuDagregistratieMedewerker_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the registration window without blocking and gives it a reference to this window. It
    ''' also raises the application's open-window counter, which code elsewhere reads.
    ''' </summary>
    Private Sub mnuDagregistratieMedewerker_Click(sender As Object, e As RoutedEventArgs)
        'toon de dagregistratie's van een medewerker
        Dim fDagregistratie As New TimeRegistrationWindow 'new form Dagregistraties
        fDagregistratie.parentFormDagaccorderingenTab1 = Me
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        fDagregistratie.Show()
        App.app_iNumberOfOpenedWindows += 1
    End Sub

    ''' <summary>
    ''' The list reloads when either date changes: both pickers call this handler.
    ''' </summary>
    Private Sub dpVan_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
        ' VulDagLijst itself returns early when either picker has no date.
        VulDagLijst()
    End Sub

#End Region

#Region "Proc Vul Dag lijst"
    ''' <summary>
    ''' Clears the list and resets the info text first, so the old days are gone even if loading
    ''' stops early.
    ''' </summary>
    Private Sub VulDagLijst()
        'Gegevens opvragen uit de DB en in listview laden
        PMdtDagenTab2.Clear()
        lvwDagen.DataContext = Nothing
        txtAccorderingDagInfo.Text = "Nog geen productiedag geselecteerd..."

        Dim dBeginDatum As Date = Date.MinValue 'eerste datum van het recordbereik
        Dim dEindDatum As Date = Date.MinValue 'laatste datum van het recordbereik
        Dim sSQL As String = "" 'SQL-Selectstring
        Dim sWhere As String = "" 'Whereclause die de optionele velden bevat die de filter kunnen beperken
        Dim sQueryBeginDatum As String = "" 'Query-tekststring voor BeginDatum
        Dim sQueryEindDatum As String = "" 'Query-tekststring voor EindDatum
        Try
            'begin en einddatum van het te laden recordbereik
            dBeginDatum = FromDatePicker.SelectedDate.Value
            dEindDatum = ToDatePicker.SelectedDate.Value
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            'Cursors als wachten
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            'het aantal dagen van selectieperiode bepalen
            Dim tsSelectieperiode As TimeSpan = dEindDatum.Subtract(dBeginDatum)
            ' Both ends are included: for 1 to 7 March, Days is 6, which gives 7 rows. An end date
            ' before the begin date gives no rows.
            Dim iSelectieperiodeDagenAantal As Integer = tsSelectieperiode.Days + 1
            For iDatum As Integer = 1 To iSelectieperiodeDagenAantal
                Dim drDagenTab2row As DataRow = PMdtDagenTab2.NewRow()
                ' GetWeekNumber fills both variables by reference; only the week number is used.
                Dim iWkNr As Integer = Nothing 'Weeknummer
                Dim iDag As Integer = Nothing 'Dag
                BRANODEX.Services.DateService.GetWeekNumber(dBeginDatum.AddDays(iDatum - 1), iWkNr, iDag)
                drDagenTab2row("Datum") = dBeginDatum.AddDays(iDatum - 1)
                drDagenTab2row("Jaar") = dBeginDatum.AddDays(iDatum - 1).Year
                drDagenTab2row("Maand") = dBeginDatum.AddDays(iDatum - 1).Month
                drDagenTab2row("Week") = iWkNr
                ' DayOfWeek.ToString gives the English day name, which is translated to Dutch
                ' further down.
                drDagenTab2row("Dag") = dBeginDatum.AddDays(iDatum - 1).DayOfWeek.ToString
                drDagenTab2row("UrenAantal") = 0
                drDagenTab2row("StuksAantal") = 0
                drDagenTab2row("AccorderingenJN") = 0
                PMdtDagenTab2.Rows.Add(drDagenTab2row)
            Next

            'Hashtable met de rijen van de datatable vullen (op Datum)
            Dim htDagenTemp As New Hashtable
            For Each dr As DataRow In PMdtDagenTab2.Rows
                Dim sDR As String = dr.Item("Datum").ToString
                Try
                    htDagenTemp.Add(sDR, dr)
                Catch ex As Exception

                End Try
            Next

            sQueryBeginDatum = PMFuncties.sGetQueryDatumString(dBeginDatum)
            sQueryEindDatum = PMFuncties.sGetQueryDatumString(dEindDatum)

            'filter op afdeling
            sWhere = sGetSQLwhereAfdeling()

            'uren en stuks per dag
            sSQL = " SELECT  tblDagRegistraties.Datum, DATENAME(dw, tblDagRegistraties.Datum) AS Dag, MONTH(tblDagRegistraties.Datum) AS Maand, DatumTabel13.Jaar, DatumTabel13.Week," &
                " SUM(CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 0 ELSE tblDagRegistraties.Aantal END) AS UrenAantal," &
                " SUM(CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN tblDagRegistraties.Aantal ELSE 0 END) AS StuksAantal," &
                " SUM(CASE WHEN tblDagaccorderingen.DatumManager Is Not Null THEN 1 ELSE 0 END) AS AccorderingenJN " &
                "FROM (tblDagRegistraties LEFT JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblDagaccorderingen ON tblDagregistraties.Datum=tblDagaccorderingen.Datum, DatumTabel13 " &
                "WHERE (tblDagRegistraties.Datum BETWEEN '" & sQueryBeginDatum & "' AND '" & sQueryEindDatum & "')" & sWhere &
                " GROUP BY tblDagRegistraties.Datum, DatumTabel13.Jaar, DatumTabel13.Week, DatumTabel13.Van, DatumTabel13.TM HAVING (((DatumTabel13.Van)<=tblDagRegistraties.[Datum]) AND ((DatumTabel13.TM)>=tblDagRegistraties.[Datum]))"
            Dim dt As New DataTable
            _database.GetData(sSQL, dt)


            ' Copies each day's totals over the default zeros in the matching day row; days
            ' without registrations keep 0.
            For Each drDagen As DataRow In dt.Rows
                'de opgevraagde waarden overnemen in de rij van dezelfde datum
                Dim sDatum As String = drDagen.Item("Datum").ToString
                If htDagenTemp.ContainsKey(sDatum) Then
                    Dim drDagenTemp As DataRow = htDagenTemp(sDatum)
                    drDagenTemp("Datum") = drDagen("Datum")
                    drDagenTemp("Jaar") = drDagen("Jaar")
                    drDagenTemp("Maand") = drDagen("Maand")
                    drDagenTemp("Week") = drDagen("Week")
                    drDagenTemp("Dag") = drDagen("Dag")
                    drDagenTemp("UrenAantal") = drDagen("UrenAantal")
                    drDagenTemp("StuksAantal") = drDagen("StuksAantal")
                    drDagenTemp("AccorderingenJN") = drDagen("AccorderingenJN")
                End If
            Next

            PMdtDagenTab2.AcceptChanges()


            'accorderingen opvragen
            sSQL = " SELECT  tblDagaccorderingen.Datum, DATENAME(dw, tblDagaccorderingen.Datum) AS Dag, MONTH(tblDagaccorderingen.Datum) AS Maand, DatumTabel13.Jaar, DatumTabel13.Week," &
                " 0 AS UrenAantal," &
                " 0 AS StuksAantal," &
                " SUM(CASE WHEN tblDagaccorderingen.DatumManager Is Not Null THEN 1 ELSE 0 END) AS AccorderingenJN " &
                "FROM tblDagaccorderingen, DatumTabel13  " &
                "WHERE (tblDagaccorderingen.Datum BETWEEN '" & sQueryBeginDatum & "' AND '" & sQueryEindDatum & "')" &
                " GROUP BY tblDagaccorderingen.Datum, DatumTabel13.Jaar, DatumTabel13.Week, DatumTabel13.Van, DatumTabel13.TM HAVING (((DatumTabel13.Van)<=tblDagaccorderingen.[Datum]) AND ((DatumTabel13.TM)>=tblDagaccorderingen.[Datum]))"
            Dim dt2 As New DataTable
            _database.GetData(sSQL, dt2)


            For Each drDagen As DataRow In dt2.Rows
                'de opgevraagde waarden overnemen in de rij van dezelfde datum
                Dim sDatum As String = drDagen.Item("Datum").ToString
                Dim drDagenTemp As DataRow = Nothing
                If htDagenTemp.ContainsKey(sDatum) Then
                    drDagenTemp = htDagenTemp(sDatum)
                    drDagenTemp("Datum") = drDagen("Datum")
                    drDagenTemp("Jaar") = drDagen("Jaar")
                    drDagenTemp("Maand") = drDagen("Maand")
                    drDagenTemp("Week") = drDagen("Week")
                    drDagenTemp("Dag") = drDagen("Dag")
                    ' This query returns 0 for hours and pieces, so adding them leaves the first
                    ' pass's totals unchanged. Only the approval value is replaced.
                    drDagenTemp("UrenAantal") = CDec(drDagenTemp("UrenAantal")) + CDec(drDagen("UrenAantal"))
                    drDagenTemp("StuksAantal") = CDec(drDagenTemp("StuksAantal")) + CDec(drDagen("StuksAantal"))
                    drDagenTemp("AccorderingenJN") = drDagen("AccorderingenJN") 'eenmalige informatie
                End If
            Next
            PMdtDagenTab2.AcceptChanges()

            Dim drupdate As DataRow
            Dim sDate As String
            ' Turns positive counts into flags; for example, UrenAantal 7.5 becomes 1, and a zero
            ' stays 0.
            For Each drupdate In PMdtDagenTab2.Rows
                'AccorderingenJN, StuksJN en UrenJN altijd 1 maken
                If CInt(drupdate.Item("AccorderingenJN")) > 0 Then
                    drupdate("AccorderingenJN") = 1
                End If
                If CDec(drupdate.Item("UrenAantal")) > 0 Then
                    drupdate("UrenAantal") = 1
                End If
                If CDec(drupdate.Item("StuksAantal")) > 0 Then
                    drupdate("StuksAantal") = 1
                End If
                ' The Dag column may hold the English name from DayOfWeek or the SQL Server
                ' DATENAME result. DATENAME depends on the server's language, so names that do not
                ' match these English cases stay as they are.
                sDate = drupdate.Item("Dag").ToString
                If sDate = "Monday" Then
                    drupdate("Dag") = "Maandag"
                ElseIf sDate = "Tuesday" Then
                    drupdate("Dag") = "Dinsdag"
                ElseIf sDate = "Wednesday" Then
                    drupdate("Dag") = "Woensdag"
                ElseIf sDate = "Thursday" Then
                    drupdate("Dag") = "Donderdag"
                ElseIf sDate = "Friday" Then
                    drupdate("Dag") = "Vrijdag"
                ElseIf sDate = "Saturday" Then
                    drupdate("Dag") = "Zaterdag"
                ElseIf sDate = "Sunday" Then
                    drupdate("Dag") = "Zondag"
                End If
            Next
            PMdtDagenTab2.AcceptChanges()

            'lvwDagen sorteren op datum aflopend en tonen
            PMdtDagenTab2.DefaultView.Sort = "Datum DESC"
            lvwDagen.DataContext = PMdtDagenTab2.DefaultView
            'geen regel geselecteerd
            lvwDagen.SelectedIndex = -1

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het vullen van de dagenlijst." & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        'cursors normaal
        Me.Cursor = Cursors.Arrow
        ' The cursor is reset after the Try, so it is restored whether or not loading succeeded.
        Mouse.OverrideCursor = Me.Cursor
    End Sub
#End Region

End Class
End Namespace
