' Fills and drives the progress tabs of this window: a list of clients and a list of work codes
' that have progress records from two years back onward. Each row has four year columns showing
' which of the years from two before to one after the current year have records.
' CheckOpRelevantVoortgangsjaar ticks client rows and then unticks those with no record for the
' year chosen in cmbJaarTab3. CountSelectedRegels turns the ticks into status text and enables the
' select, export and report buttons. Checkbox clicks, select-all and year changes all pass through
' these two methods, which work on window-level tables set by the fill methods.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Services

Partial Public Class ProgressReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Database handle used by every query in this window, and also passed to the report generator.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase

#Region "Declaraties"
    ' datatables














#End Region


#Region "tabJaarOverzicht"

    ''' <summary>
    ''' Closes the client detail popup when the mouse leaves the time-bar list, so it does not stay
    ''' open over other content.
    ''' </summary>
    Private Sub lvwKlantenTijdBalk_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
        ' klant tooltip / details
        PopUpTijdBalkKlant.IsOpen = False
    End Sub

    ''' <summary>
    ''' Switching to the year overview closes any open client popup and lets ExcelKnopVisibleJN set
    ''' the Excel button's visibility for that tab.
    ''' </summary>
    Private Sub tabJaarOverzicht_GotFocus(sender As Object, e As RoutedEventArgs)
        ' bij tabwisseling
        PopUpTijdBalkKlant.IsOpen = False
        ExcelKnopVisibleJN()
    End Sub

#End Region

#Region "tabVoortgangsplanning"

    ''' <summary>
    ''' Builds the client table for the progress planning tab in two passes. The first query returns
    ''' one row per client, with placeholder year columns. The second query lists each client/year
    ''' pair, and each pair is written into the matching year column. The table is then bound to
    ''' lvwVoortgangsKlanten, and the tick rule is applied for the selected year.
    ''' </summary>
    Private Sub VulVoortgangsKlanten()

        Me.Cursor = System.Windows.Input.Cursors.Wait
        ' The override cursor shows the wait cursor over every control until it is reset to
        ' Nothing at the end of the method.
        Mouse.OverrideCursor = Me.Cursor

        ' ophalen relevante data
        Dim iJaarHuidig As Integer = Date.Now.Year
        ' The year columns start as the text '-' so that a year without records shows a dash.
        ' CheckOpRelevantVoortgangsjaar treats '-' as "no record". Aangevinkt starts as the text
        ' 'True', which CBool later reads as ticked.
        Dim sVervallenfilter As String = "SELECT 'True' AS Aangevinkt, 
                                tblProgress.RelatieID, Klanten.KlantNr, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, 
                                Klanten.PlanDatumJaarrekening, Klanten.PlanDatumIBAangifte,
                                '-' AS JaarMin2,
                                '-' AS JaarMin1,
                                '-' AS JaarNu,
                                '-' AS JaarPlus1
                                FROM (tblProgress 
                                    INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) 
                                    LEFT JOIN Klanten ON tblProgress.RelatieID = Klanten.RelatieID 
                                 WHERE (Jaar>=" & iJaarHuidig - 2 & ")"
        ' When inactive clients are hidden, only rows with Vervallen=0 pass. Because Klanten is
        ' LEFT JOINed, a progress client with no Klanten row has a NULL Vervallen value, so it is
        ' also dropped by this filter.
        If pub_bToonInactieveKlanten = False Then
            sVervallenfilter &= " AND (Klanten.Vervallen=0)"
        End If

        ' The GROUP BY collapses the many progress rows per client into one list row, so the list
        ' has one row per client, ordered by search code.
        sVervallenfilter &= " GROUP BY tblProgress.RelatieID, Klanten.KlantNr, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Klanten.PlanDatumJaarrekening, Klanten.PlanDatumIBAangifte
                   ORDER BY ZoekCode"

        PMdtVoortgangsKlantenTab3 = New DataTable
        PMdb.GetData(sVervallenfilter, PMdtVoortgangsKlantenTab3)

        ' verwerken data in hashtable key value lijst
        Dim ht As New Hashtable()
        ' The hashtable maps each RelatieID, as text, to its row, so the second pass can find the
        ' row quickly. If a duplicate key occurs, Add throws, the exception is ignored, and the
        ' first row for that client is kept.
        For Each Row As DataRow In PMdtVoortgangsKlantenTab3.Rows
            Dim key = Row.Item("RelatieID").ToString
            Try
                ht.Add(key, Row)

            Catch ex As Exception

            End Try
        Next

        ' Jaarlijsten
        sVervallenfilter = " SELECT tblProgress.RelatieID, Jaar FROM tblProgress WHERE Jaar>=" & iJaarHuidig - 2 & ""


        Dim dtProgress As New DataTable
        PMdb.GetData(sVervallenfilter, dtProgress)
        ' Each progress row writes its year into the column for its offset from the current year
        ' Y. For example, a row with Jaar Y-1 sets JaarMin1 to Y-1. Years above Y+1 match no
        ' branch and are ignored. Clients not in the hashtable are skipped, including those
        ' removed by the inactive filter.
        For Each Row As DataRow In dtProgress.Rows
            Dim key = Row.Item("RelatieID").ToString
            Dim dr As DataRow = Nothing
            If ht.ContainsKey(key) Then
                ' The hashtable holds the table's own DataRow objects, so writing through dr
                ' changes the bound table directly.
                dr = TryCast(ht(key), DataRow)
                If CInt(Row("Jaar")) = iJaarHuidig - 2 Then
                    dr.Item("JaarMin2") = Row("Jaar")
                ElseIf CInt(Row("Jaar")) = iJaarHuidig - 1 Then
                    dr.Item("JaarMin1") = Row("Jaar")
                ElseIf CInt(Row("Jaar")) = iJaarHuidig Then
                    dr.Item("JaarNu") = Row("Jaar")
                ElseIf CInt(Row("Jaar")) = iJaarHuidig + 1 Then
                    dr.Item("JaarPlus1") = Row("Jaar")
                End If
            End If

        Next



        ' Marks the filled-in year values as unchanged before the table is bound to the list.
        PMdtVoortgangsKlantenTab3.AcceptChanges()
        lvwVoortgangsKlanten.DataContext = PMdtVoortgangsKlantenTab3

        ' Applies the tick rule to every row for the year currently selected, and refreshes the
        ' count and button states.
        CheckOpRelevantVoortgangsjaar()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Intentionally empty handler; it takes no action when the checkbox gets focus.
    ''' </summary>
    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)
        ' nvt

    End Sub
    ''' <summary>
    ''' When a client's box is ticked, this handler selects that client's list row and re-applies
    ''' the year rule to that client only. A client with no record in the selected year is therefore
    ''' unticked again straight away.
    ''' </summary>
    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        Try

            ' -> regel als geselecteerd markeren / vinkje dat niet via mouseclick is toegevoegd
            Dim dp As DependencyObject = CType(sender, DependencyObject)
            ' Unticking refreshes the count and returns here, so the year rule is not run for that
            ' click.
            If Not CType(dp, CheckBox).IsChecked Then
                CountSelectedRegels()
                Return
            End If
            ' Climbs the visual tree from the checkbox to the ListViewItem that contains it. That
            ' item's Content is the bound data row.
            Do While (dp IsNot Nothing AndAlso Not TypeOf dp Is ListViewItem)
                dp = VisualTreeHelper.GetParent(dp)
            Loop
            Dim row As ListViewItem = CType(dp, ListViewItem)
            ' Walk up the tree to find the parent ListView control and then select the line the user clicked on
            Do While dp IsNot Nothing AndAlso Not (TypeOf dp Is ListView)
                dp = System.Windows.Media.VisualTreeHelper.GetParent(dp)
            Loop
            Dim ctrlListView As ListView = CType(dp, ListView)
            ' Selecting the clicked row is needed because GetSelectedDataRowFromListView below
            ' reads the RelatieID from the list's selected item, not from the checkbox.
            ctrlListView.SelectedItem = row.Content

            Dim iRelatieID As Integer = 0
            Try
                ' If the RelatieID cannot be read, the handler returns without applying the year
                ' rule. In that case the count is not refreshed for this click.
                iRelatieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(CType(lvwVoortgangsKlanten, ListView)), "RelatieID"))
                CheckOpRelevantVoortgangsjaar(iRelatieID)

            Catch ex As Exception
                Return
            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ticks every row and then lets CheckOpRelevantVoortgangsjaar untick the rows with no record
    ''' in the selected year. The result is that "select all" selects all clients that are active in
    ''' that year.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            For Each Row As DataRow In PMdtVoortgangsKlantenTab3.Rows
                Row("Aangevinkt") = True
            Next

        Catch ex As Exception

        End Try

        ' This runs outside the try, so the year rule and the count still run even if setting the
        ' ticks failed part way through.
        CheckOpRelevantVoortgangsjaar()
    End Sub

    ''' <summary>
    ''' Clears every tick and refreshes only the count. The year rule is not applied, because it
    ''' would tick the rows again.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            For Each Row As DataRow In PMdtVoortgangsKlantenTab3.Rows
                Row("Aangevinkt") = False
            Next

        Catch ex As Exception

        End Try

        CountSelectedRegels()


    End Sub


    ''' <summary>
    ''' Counts all rows and ticked rows of the client table, writes a status line and sets button
    ''' states. It only acts while the third tab (index 2) is active; otherwise it changes nothing
    ''' and returns 0. Example: 5 rows with 0 ticked gives "Aantal klanten in lijst: 5; Geen klanten
    ''' geselecteerd". In that case deselect-all is disabled, select-all is enabled, and export and
    ''' reports are disabled.
    ''' </summary>
    Private Function CountSelectedRegels() As Integer

        If tbCtrl.SelectedIndex = 2 Then

            Dim iRows As Integer = 0
            Dim iSelected As Integer = 0
            Dim sText As String = ""

            Try
                For Each Row As DataRow In PMdtVoortgangsKlantenTab3.Rows
                    iRows += 1
                    ' CBool accepts both the text 'True' that comes from the query and the Boolean
                    ' values written by the handlers.
                    If CBool(Row("Aangevinkt")) = True Then
                        iSelected += 1
                    End If
                Next
            Catch ex As Exception

            End Try

            sText = "Aantal klanten in lijst: " & iRows.ToString & "; "

            If iSelected = 0 Then
                sText = sText & "Geen klanten geselecteerd"
                cmdDeSelectAll.IsEnabled = False
            ElseIf iSelected = 1 Then
                sText = sText & "1 klant geselecteerd"
                cmdDeSelectAll.IsEnabled = True
            ElseIf iSelected > 1 Then
                sText = sText & iSelected.ToString & " klanten geselecteerd"
                cmdDeSelectAll.IsEnabled = True
            End If

            ' Select-all is disabled once every row is ticked. An empty list also disables it,
            ' because 0 equals 0.
            If iSelected = iRows Then
                cmdSelectAll.IsEnabled = False
            Else
                cmdSelectAll.IsEnabled = True
            End If

            txtCountSelected.Text = sText

            ' Export, both report buttons and the JR/IB options are only usable while at least one
            ' client is ticked.
            If iSelected <> 0 Then
                cmdExcel.IsEnabled = True
                cmdRapportJaarrekeningen.IsEnabled = True
                cmdRapportPlandatumsJaarrekeningen.IsEnabled = True
                cmdOverzichtAlleWerkzaamheden.IsEnabled = True
                optJR.IsEnabled = True
                optIB.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
                cmdRapportJaarrekeningen.IsEnabled = False
                cmdRapportPlandatumsJaarrekeningen.IsEnabled = False
                cmdOverzichtAlleWerkzaamheden.IsEnabled = False
                optJR.IsEnabled = False
                optIB.IsEnabled = False
            End If

            Return iSelected
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' A new year re-runs the tick rule over all rows, because the optional RelatieID argument
    ''' defaults to 0.
    ''' </summary>
    Private Sub cmbJaarTab3_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' deze selectiewijziging heeft ook invloed op de voortgangstab:
        ' zie if iRelatieID = 0 -> al geselecteerd voor gehele overzicht
        CheckOpRelevantVoortgangsjaar()
    End Sub


    ''' <summary>
    ''' Ticks rows and then unticks each row in which none of the four year columns equals the
    ''' selected year. With RelatieID 0 this covers all rows; otherwise it covers only that client's
    ''' rows. Example: if the selected year is Y-1, a row with JaarMin1 = "Y-1" stays ticked, while
    ''' a row showing '-', Y-2 and Y stays unticked. The count is always refreshed at the end.
    ''' </summary>
    Private Sub CheckOpRelevantVoortgangsjaar(Optional iRelatieID As Integer = 0)

        ' check op relevant voortgangsjaar -> die moet aangevinkt zijn

        Dim iJaar As Integer = 0


        Try
            ' If no year is selected or its text is not a number, iJaar stays 0. In that case no
            ' rows are changed, and only the count is refreshed.
            iJaar = CInt(DirectCast(cmbJaarTab3.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString)


        Catch ex As Exception

        End Try

        Try
            If Not PMdtVoortgangsKlantenTab3 Is Nothing AndAlso iJaar <> 0 Then


                Dim dtrNieuweDweiler As DataRow() = Nothing
                If iRelatieID = 0 Then
                    ' Select() with no filter returns every row of the table.
                    dtrNieuweDweiler = PMdtVoortgangsKlantenTab3.Select
                Else
                    dtrNieuweDweiler = PMdtVoortgangsKlantenTab3.Select("RelatieID=" & iRelatieID & "")
                End If
                For Each Row As DataRow In dtrNieuweDweiler
                    Row("Aangevinkt") = True

                    ' Each clause is true when its column is '-' or holds a different year.
                    ' Together the clauses mean "no year column matches iJaar", and only then is
                    ' the row unticked.
                    If (Row("JaarMin2").ToString = "-" OrElse
                        (Row("JaarMin2").ToString <> "-" AndAlso Row("JaarMin2").ToString <> iJaar.ToString)) AndAlso
                        (Row("JaarMin1").ToString = "-" OrElse
                          (Row("JaarMin1").ToString <> "-" AndAlso Row("JaarMin1").ToString <> iJaar.ToString)) AndAlso
                        (Row("JaarNu").ToString = "-" OrElse
                          (Row("JaarNu").ToString <> "-" AndAlso Row("JaarNu").ToString <> iJaar.ToString)) AndAlso
                        (Row("JaarPlus1").ToString = "-" OrElse
                          (Row("JaarPlus1").ToString <> "-" AndAlso Row("JaarPlus1").ToString <> iJaar.ToString)) Then
                        Row("Aangevinkt") = False
                    End If
                Next

                ' Marks the tick changes as unchanged, as the fill method does.
                PMdtVoortgangsKlantenTab3.AcceptChanges()
            End If

        Catch ex As Exception
            BRANODEX.Services.LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een technische fout opgetreden.", ex.ToString, Nothing)

        End Try

        CountSelectedRegels()

    End Sub

#End Region

#Region "tabVoortgangsWerkcodes"
    ''' <summary>
    ''' Builds the work-code table for the fourth tab with the same two-pass pattern as the client
    ''' list. This time the rows are keyed by Werkcode, and only work codes that have both a
    ''' progress-control entry and progress records from Y-2 onward are included. The table becomes
    ''' the source of the GroupSourceWerkzaamheden view.
    ''' </summary>
    Private Sub VulVoortgangsWerkcodes()

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim iJaarHuidig As Integer = Date.Now.Year
        ' The rows are ordered by category name and then by work code. The GROUP BY keeps one row
        ' per work code and category.
        Dim sVervallenfilter As String = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving,
                                tblWerkcodegroepen.Naam As Categorie,
                               '-' AS JaarMin2,
                               '-' AS JaarMin1,
                               '-' AS JaarNu,
                               '-' AS JaarPlus1
                                FROM(((tblWerkcodes
                                INNER JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode)
                                INNER JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid)
                                LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)
                                WHERE (Jaar>=" & iJaarHuidig - 2 & ")
                                GROUP BY tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblVoortgangsControle.Werkcode, tblProgress.Werkzaamheid, tblWerkcodegroepen.Naam
                                ORDER BY tblWerkcodegroepen.Naam, tblWerkcodes.Werkcode"



        PMdtWerkzaamhedenTab4 = New DataTable
        PMdb.GetData(sVervallenfilter, PMdtWerkzaamhedenTab4)

        ' verwerken data in hashtable key value lijst
        Dim ht As New Hashtable()

        ' The first row for each Werkcode is kept; any duplicate key is ignored when Add throws.
        For Each Row As DataRow In PMdtWerkzaamhedenTab4.Rows
            Dim key = Row.Item("Werkcode").ToString
            Try
                ht.Add(key, Row)

            Catch ex As Exception

            End Try
        Next

        ' aanvulling jaren

        sVervallenfilter = " SELECT DISTINCT tblProgress.Werkzaamheid, Jaar
                              FROM tblProgress
                              WHERE Jaar>=" & iJaarHuidig - 2 & ""


        Dim dtProgress As New DataTable
        PMdb.GetData(sVervallenfilter, dtProgress)
        For Each Row As DataRow In dtProgress.Rows
            Dim key = Row.Item("Werkzaamheid").ToString
            Dim dr As DataRow = Nothing
            If ht.ContainsKey(key) Then
                dr = TryCast(ht(key), DataRow)
                If CInt(Row("Jaar")) = iJaarHuidig - 2 Then
                    dr.Item("JaarMin2") = Row("Jaar")
                ElseIf CInt(Row("Jaar")) = iJaarHuidig - 1 Then
                    dr.Item("JaarMin1") = Row("Jaar")
                ElseIf CInt(Row("Jaar")) = iJaarHuidig Then
                    dr.Item("JaarNu") = Row("Jaar")
                ElseIf CInt(Row("Jaar")) = iJaarHuidig + 1 Then
                    dr.Item("JaarPlus1") = Row("Jaar")
                End If
            End If

        Next



        PMdtWerkzaamhedenTab4.AcceptChanges()

        ' Replacing the Source of the window resource makes every control bound to that view show
        ' the new table.
        CType(Resources("GroupSourceWerkzaamheden"), CollectionViewSource).Source = PMdtWerkzaamhedenTab4

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub
#End Region


#Region "export naar excel"

    ''' <summary>
    ''' Exports the data of the active tab. Tabs 0 and 1 hand off to their own export routines. Tab
    ''' 2 exports a copy of the client table, and any later tab exports the work-code table as it
    ''' is.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As Object, e As RoutedEventArgs)

        If tbCtrl.SelectedIndex = 0 Then
            TijdBalkenNaarRapport()

        ElseIf tbCtrl.SelectedIndex = 1 Then

            ' voortgang: werkzaamheden per klant
            PeriodeNaarExcel()

        ElseIf tbCtrl.SelectedIndex = 2 Then

            Dim dtExport As New DataTable
            ' A copy is used so that the columns removed here stay in the bound table. The copy
            ' keeps every row, ticked or not.
            dtExport = PMdtVoortgangsKlantenTab3.Copy()

            ' Columns are removed from the last to the first, so removing one does not shift the
            ' indexes of columns that are still to be checked. Any column whose name contains
            ' Aangevinkt or RelatieID is left out of the export.
            For iCt As Integer = dtExport.Columns.Count - 1 To 0 Step -1
                Dim col As DataColumn = dtExport.Columns(iCt)

                If col.ToString.Contains("Aangevinkt") Or col.ToString.Contains("RelatieID") Then
                    dtExport.Columns.RemoveAt(iCt)

                End If
            Next

            Create__Excel_Stream(dtExport)

        Else

            Create__Excel_Stream(PMdtWerkzaamhedenTab4)

        End If

    End Sub

#End Region

#Region "rapport"
    ''' <summary>
    ''' Adjusts both report tooltips to match the chosen report type. When optJR is not checked, the
    ''' IB wording is used.
    ''' </summary>
    Private Sub OptJR_Click(sender As Object, e As RoutedEventArgs)
        ' JR of IB?
        If optJR.IsChecked = True Then
            cmdRapportJaarrekeningen.ToolTip = "Genereer een statusrapport van alle PD-jaarrekeningswerkzaamheden op basis van de plandatum per klant (uit het geselecteerde jaar)"
            cmdRapportPlandatumsJaarrekeningen.ToolTip = "Genereer een grafisch overzichtsrapport van alle plandatums jaarrekening uit het geselecteerde jaar (voor alle betrokken klanten uit dat jaar, waarvoor ook daadwerkelijk PD-werkzaamheden zijn gepland/verricht)"
        Else
            cmdRapportJaarrekeningen.ToolTip = "Genereer een statusrapport van alle IB-aangiftewerkzaamheden op basis van de plandatum per klant (uit het geselecteerde jaar)"
            cmdRapportPlandatumsJaarrekeningen.ToolTip = "Genereer een grafisch overzichtsrapport van alle plandatums inkomstenbelasting uit het geselecteerde jaar (voor alle betrokken klanten uit dat jaar, waarvoor ook daadwerkelijk PD-werkzaamheden zijn gepland/verricht)"
        End If

    End Sub

    ''' <summary>
    ''' Status report: the choice between JR and IB picks which Klanten plan-date field the query
    ''' uses. Both choices use the same report layout.
    ''' </summary>
    Private Sub cmdRapportJaarrekeningen_Click(sender As Object, e As RoutedEventArgs)

        If optJR.IsChecked = True Then
            GenereerJaarrekeningenQuery("PlanDatumJaarrekening", "rptPlanDataJaarrekeningen", "Statusoverzicht voortgangswerkzaamheden tbv jaarrekeningen over ")
        Else
            ' IB
            GenereerJaarrekeningenQuery("PlanDatumIBAangifte", "rptPlanDataJaarrekeningen", "Statusoverzicht voortgangswerkzaamheden tbv aangifte IB over ")
        End If

    End Sub
    ''' <summary>
    ''' Graphical plan-date report: it uses the same field choice as the status report but a
    ''' different report layout.
    ''' </summary>
    Private Sub cmdRapportPlandatumsJaarrekeningen_Click(sender As Object, e As RoutedEventArgs)

        If optJR.IsChecked = True Then
            GenereerJaarrekeningenQuery("PlanDatumJaarrekening", "rptPlanDataJaarrekeningen_Grafisch", "Overzicht plandatums jaarrekeningen over ")
        Else
            ' IB aangifte
            GenereerJaarrekeningenQuery("PlanDatumIBAangifte", "rptPlanDataJaarrekeningen_Grafisch", "Overzicht plandatums inkomstenbelasting over ")
        End If

    End Sub


    ''' <summary>
    ''' Builds and runs the report query for the year selected in cmbJaarTab3. It then opens the
    ''' named report with a title made from sTekst and that year. sVeld is inserted into the SQL as
    ''' a column name and only receives the two literal field names from the click handlers. If no
    ''' year is selected, the cast throws, and the exception is logged and shown as an error.
    ''' </summary>
    Private Sub GenereerJaarrekeningenQuery(sVeld As String, sReport As String, sTekst As String)

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' alleen als in de geselecteerde periode een jaarrekening ligt
        Try
            Dim iJaar As Integer = CInt(DirectCast(cmbJaarTab3.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString)

            ' PlanDatum shows the plan date as its day number and month name. Each step column
            ' shows the plan date minus that step's limit value when the limit is non-zero, and
            ' '-' otherwise. Empty step texts fall back to the default step names. Completion
            ' dates use conversion style 105, which is dd-mm-yyyy.
            Dim sQuery As String = " SELECT 'False' AS Aangevinkt, tblProgress.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Jaar, Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving,
                                             Case When " & sVeld & " Is Not Null Then CAST(DAY(" & sVeld & ") As VARCHAR(2)) + ' ' + DATENAME(MM, " & sVeld & ") ELSE '-' END as PlanDatum,
                                             Case WHEN LimietDatumOntvangen <>0 THEN CAST(DAY([" & sVeld & "]-[LimietDatumOntvangen]) AS VARCHAR(2)) + ' ' + DATENAME(MM, [" & sVeld & "]-[LimietDatumOntvangen]) ELSE '-' END as Ontvangen,
                                             Case WHEN LimietDatumBespreken <>0 THEN CAST(DAY([" & sVeld & "]-[LimietDatumBespreken]) AS VARCHAR(2)) + ' ' + DATENAME(MM, [" & sVeld & "]-[LimietDatumBespreken]) ELSE '-' END as Bespreken,
                                             Case WHEN LimietDatumBehandelen <>0 THEN CAST(DAY([" & sVeld & "]-[LimietDatumBehandelen]) AS VARCHAR(2)) + ' ' + DATENAME(MM, [" & sVeld & "]-[LimietDatumBehandelen]) ELSE '-' END as Behandelen,
                                             Case WHEN LimietDatumVerzenden <>0 THEN CAST(DAY([" & sVeld & "]-[LimietDatumVerzenden]) AS VARCHAR(2)) + ' ' + DATENAME(MM, [" & sVeld & "]-[LimietDatumVerzenden]) ELSE '-' END as Verzenden,
                                             Case WHEN tekstDatumOntvangen ='' THEN 'Ontvangen' ELSE tekstDatumOntvangen END as tekstOntvangen,
                                             Case WHEN tekstDatumBespreken ='' THEN 'Bespreken' ELSE tekstDatumBespreken END as tekstBespreken,
                                             Case WHEN tekstDatumBehandelen ='' THEN 'Behandelen' ELSE tekstDatumBehandelen END as tekstBehandelen,
                                             Case WHEN tekstDatumVerzenden ='' THEN 'Verzenden' ELSE tekstDatumVerzenden END as tekstVerzenden,
                                             Case WHEN Per1Ontv Is Null THEN '-' ELSE CONVERT(char(10), Per1Ontv, 105) END as OntvangenGereed,
                                             Case WHEN Per1Bespreken Is Null THEN '-' ELSE CONVERT(char(10), Per1Bespreken, 105) END as BesprekenGereed,
                                             Case WHEN Per1Ger Is Null THEN '-' ELSE CONVERT(char(10), Per1Ger, 105) END as BehandelenGereed,
                                             Case WHEN Per1Ver Is Null THEN '-' ELSE CONVERT(char(10), Per1Ver, 105) END as VerzendenGereed
                                     FROM((((tblProgress
                                     INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID)
                                     LEFT JOIN Klanten ON tblProgress.RelatieID = Klanten.RelatieID)
                                     LEFT JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode)
                                     INNER JOIN tblWerkcodegroepen On tblWerkcodes.WerkcodegroepID = tblWerkcodegroepen.ID)
                                     LEFT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode
                                     WHERE Jaar=" & iJaar & " And tblWerkcodegroepen.IsPlandatum<>0 And " & sVeld & " Is Not Null"

            ' A JR report limits the rows to work-code group ID 1, and an IB report takes every
            ' other group.
            If sVeld = "PlanDatumJaarrekening" Then
                sQuery = sQuery & " And (tblWerkcodegroepen.ID=1)"
            Else
                sQuery = sQuery & " And (tblWerkcodegroepen.ID<>1)"
            End If
            If pub_bToonInactieveKlanten = False Then
                sQuery = sQuery & " And (Klanten.Vervallen=0)"
            End If

            ' The clause from SGetAangevinktClausule is appended after all the WHERE conditions
            ' and before the GROUP BY.
            sQuery = sQuery & SGetAangevinktClausule()

            ' The GROUP BY lists every selected source column, so the result has one row per
            ' client, work code and set of progress dates, ordered by year and search code.
            sQuery = sQuery & " GROUP BY tblProgress.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, Klanten.[" & sVeld & "], tblProgress.Jaar,
                                 tblProgress.Werkzaamheid, tblWerkcodes.Omschrijving,
                                 tblVoortgangsControle.LimietDatumOntvangen, tblVoortgangsControle.LimietDatumBespreken, tblVoortgangsControle.LimietDatumBehandelen, tblVoortgangsControle.LimietDatumVerzenden,
                                 tblVoortgangsControle.tekstDatumOntvangen, tblVoortgangsControle.tekstDatumBespreken, tblVoortgangsControle.tekstDatumBehandelen, tblVoortgangsControle.tekstDatumVerzenden,
                                 Per1Ontv, Per1Bespreken, Per1Ger, Per1Ver
                         ORDER BY Jaar, ZoekCode"

            Dim dtJaarrekeningenKlantenWerkz As New DataTable

            PMdb.GetData(sQuery, dtJaarrekeningenKlantenWerkz)
            'check op rijen -  F13013 /correctie
            If dtJaarrekeningenKlantenWerkz.Rows.Count = 0 Then
                Me.Cursor = System.Windows.Input.Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("In het door u geselecteerde jaar zijn geen voortgangscontroles aangetroffen!" & System.Environment.NewLine & System.Environment.NewLine & "De procedure Is afgebroken.", "", Nothing)
            Else
                If sQuery <> "" Then
                    ' The result table is passed on together with the dataset and table names that
                    ' the report expects, plus a subtitle describing which clients are included.
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblPlanDataJaarrekeningen", "dsVoortgang_tblPlanDataJaarrekeningen", sReport, sTekst & iJaar.ToString, "- Betreffende klanten waarvoor In het betreffende jaar daadwerkelijk werkzaamheden worden/zijn verricht", "", dtJaarrekeningenKlantenWerkz)
                Else
                    ' niets geselecteerd

                End If
            End If

        Catch ex As Exception
            BRANODEX.Services.LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een technische fout opgetreden.", ex.ToString, Nothing)
        End Try

        ' The cursor is reset here as well, so it returns to normal on every path, including after
        ' an error.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

#End Region


End Class
