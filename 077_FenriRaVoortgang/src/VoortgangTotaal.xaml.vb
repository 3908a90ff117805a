' Shows and filters the client list of the progress tab and records deadline dates in the work
' lists' date buttons. VulKlantenFilterComboTab3 builds a grouped table with one row per client
' into priv_dtGroupByKlantenlijst and binds it to cmbKlantenfilterTab3. chkZoekcodeTab3_Click
' later rearranges and re-sorts that table, and VulKlantenLijst_Tab3of4of5 filters the list on the
' chosen client. A deadline button first passes through DeadlineAfvinken, which stores it in
' pub_SelectedDeadlineButton. A double click writes the current date at once. A single click opens
' a popup whose date picker lets dpFactuurDatum_SelectedDateChanged write the chosen date to that
' stored button.
#Region "Imports"
Imports BRANODEX.CompositeControls
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Interop
Imports System.Windows.Media
Imports BRANODEX.Controls
Imports BRANODEX.Services
Imports BRANODEX.Configuration
Imports FenriRaVoortgang.NAWGegevens

#End Region

Partial Public Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged
#Region "'Region 1: Declaraties'"
    ''' <summary>
    ''' Holds one row per client for the client filter combo, or Nothing when the source table had
    ''' no rows; chkZoekcodeTab3_Click does nothing while it is Nothing.
    ''' </summary>
    Private priv_dtGroupByKlantenlijst As DataTable
    ''' <summary>
    ''' dpFactuurDatum_SelectedDateChanged writes to this button, so DeadlineAfvinken must have set
    ''' it before the popup date picker changes.
    ''' </summary>
    Private pub_SelectedDeadlineButton As Button
#End Region
#Region "'Region 4: Routines'"

#Region "Tab 3"

#Region "Vullen klantenlijst"

    ''' <summary>
    ''' In de master klantenlijst spoort iedere Werkzaamheidcode de werkzaamheid ook aan de klant; 
    ''' klant kan dus meerdere keren in deze lijst staan. Deze routine behoort een gegroepeerde en 
    ''' gesorteerde klantenlijst op te halen 
    ''' </summary>
    ''' <param name="lvw"></param>
    ''' <param name="sGroupSource"></param>
    ''' <remarks></remarks>
    Private Overloads Sub VulKlantenLijst_Tab3of4of5(lvw As ListView, sGroupSource As String)
        Dim cvsTemp As CollectionViewSource
        cvsTemp = CType(Resources(If(sGroupSource, "")), CollectionViewSource)
        ' Only the progress list gets the client filter. When the checkbox is checked but no
        ' client is selected (RelatieID 0), the previous filter and table are left as they were.
        If lvw.Name = "lvwWerkzaamhedenVoortgang" Then
            If chkTab3FilterOpKlant.IsChecked Then
                Dim iRelatieID As Integer
                iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbKlantenfilterTab3), "RelatieID", 0)
                If iRelatieID <> 0 Then
                    ' RelatieID 42 gives the row filter "RelatieID=42".
                    priv_PMdtLijstKlanten_Tab3.DefaultView.RowFilter = "RelatieID=" & iRelatieID
                    priv_PMdtLijstKlanten = priv_PMdtLijstKlanten_Tab3
                End If
            Else
                priv_PMdtLijstKlanten_Tab3.DefaultView.RowFilter = ""
                priv_PMdtLijstKlanten = priv_PMdtLijstKlanten_Tab3
            End If
        Else
            ' Other list views get every row of the current table.
            priv_PMdtLijstKlanten.DefaultView.RowFilter = ""
        End If
        ' The view is bound rather than the table, so the RowFilter set above decides which rows
        ' the grouped view shows.
        cvsTemp.Source = priv_PMdtLijstKlanten.DefaultView
        lvw.SelectedIndex = -1
        ExcelKnopVisibleJN()
    End Sub

    Private Sub chkZoekcodeTab3_Click(sender As Object, e As RoutedEventArgs)

        ' Acts only when there is a grouped table and a client is selected; with RelatieID 0 the
        ' columns are not rearranged.
        If priv_dtGroupByKlantenlijst IsNot Nothing Then

            Dim iRelatieID As Integer
            iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbKlantenfilterTab3), "RelatieID", 0)

            If iRelatieID <> 0 Then

                ' colFirst, colSecond and colThird are the display columns. Zoekcode leads when
                ' its checkbox is checked, even if KlantNr is also checked. KlantNr leads when
                ' only its checkbox is checked, and Bedrijfsnaam leads when neither is checked.
                For Each r As DataRow In priv_dtGroupByKlantenlijst.Rows
                    If chkZoekcodeTab3.IsChecked Then
                        r("colFirst") = r("Zoekcode")
                        r("colSecond") = r("KlantNr")
                        r("colThird") = r("Bedrijfsnaam")
                    ElseIf chkKlantnrTab3.IsChecked Then
                        r("colFirst") = r("KlantNr")
                        r("colSecond") = r("Zoekcode")
                        r("colThird") = r("Bedrijfsnaam")
                    Else
                        r("colFirst") = r("Bedrijfsnaam")
                        r("colSecond") = r("Zoekcode")
                        r("colThird") = r("KlantNr")
                    End If
                Next

                ' Sorting the default view on colFirst makes the combo list clients in the order
                ' of the newly chosen first column.
                priv_dtGroupByKlantenlijst.AcceptChanges()
                priv_dtGroupByKlantenlijst.DefaultView.Sort = "colFirst"
                ' The handler is detached while the combo is rebound and reselected, so the
                ' temporary SelectedIndex of -1 and the reselection do not run the filter handler.
                RemoveHandler cmbKlantenfilterTab3.SelectionChanged, AddressOf CmbKlantenfilterTab3_SelectionChanged
                cmbKlantenfilterTab3.DataContext = priv_dtGroupByKlantenlijst.DefaultView
                cmbKlantenfilterTab3.SelectedValuePath = priv_dtGroupByKlantenlijst.Columns("RelatieID").ToString
                cmbKlantenfilterTab3.SelectedIndex = -1
                ' The same client is reselected by RelatieID only if it is still in the table;
                ' otherwise the combo stays empty.
                For Each r As DataRow In priv_dtGroupByKlantenlijst.Rows
                    If CType(r("RelatieID"), Integer) = iRelatieID Then
                        cmbKlantenfilterTab3.SelectedValue = iRelatieID
                        Exit For
                    End If
                Next
                AddHandler cmbKlantenfilterTab3.SelectionChanged, AddressOf CmbKlantenfilterTab3_SelectionChanged

            End If
        End If
    End Sub

    Private Sub VulKlantenFilterComboTab3(dt As DataTable)
        ' Everything starts disabled, unchecked and cleared, so an empty source leaves no stale
        ' client to filter on.
        cmbKlantenfilterTab3.IsEnabled = False
        chkTab3FilterOpKlant.IsChecked = False
        chkTab3FilterOpKlant.IsEnabled = False
        priv_dtGroupByKlantenlijst = Nothing
        If dt.Rows.Count <> 0 Then
            priv_dtGroupByKlantenlijst = New DataTable
            ' The source holds a row for each work code of a client. Grouping on RelatieID and all
            ' display fields collapses those into one row per distinct combination, so three rows
            ' for RelatieID 7 with equal names become one. The groups appear in the order of their
            ' first row, which keeps the earlier colFirst ordering.
            Dim qryGroupBy = From rw In dt
                      Order By rw.Field(Of String)("colFirst")
                      Group By RelatieID = rw.Field(Of Integer)("RelatieID"),
                          colFirst = rw.Field(Of String)("colFirst"),
                          colSecond = rw.Field(Of String)("colSecond"),
                          colThird = rw.Field(Of String)("colThird"),
                          Zoekcode = rw.Field(Of String)("Zoekcode"),
                          KlantNr = rw.Field(Of String)("KlantNr"),
                          Bedrijfsnaam = rw.Field(Of String)("Bedrijfsnaam") Into Aantal = Average(rw.Field(Of Integer?)("RelatieID"))
                      Select RelatieID,
                          colFirst,
                          colSecond,
                          colThird,
                          Zoekcode,
                          KlantNr,
                          Bedrijfsnaam
            ' Each grouped result becomes a row, with one column per selected field.
            priv_dtGroupByKlantenlijst = LINQToDataTable(qryGroupBy)
            RemoveHandler cmbKlantenfilterTab3.SelectionChanged, AddressOf CmbKlantenfilterTab3_SelectionChanged
            ' Here the table itself is bound, while chkZoekcodeTab3_Click binds its default view.
            cmbKlantenfilterTab3.DataContext = priv_dtGroupByKlantenlijst
            cmbKlantenfilterTab3.SelectedValuePath = priv_dtGroupByKlantenlijst.Columns("RelatieID").ToString
            cmbKlantenfilterTab3.SelectedIndex = -1
            AddHandler cmbKlantenfilterTab3.SelectionChanged, AddressOf CmbKlantenfilterTab3_SelectionChanged
        End If
        ' The filter checkbox is enabled only when there is at least one client row. An empty
        ' source clears the combo's DataContext.
        If priv_dtGroupByKlantenlijst Is Nothing Then
            cmbKlantenfilterTab3.DataContext = Nothing
        Else
            If priv_dtGroupByKlantenlijst.Rows.Count <> 0 Then
                chkTab3FilterOpKlant.IsEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds columns from the public properties of the first element, then adds one row per
    ''' element. Nothing input or an empty sequence returns a table without columns.
    ''' </summary>
    Public Shared Function LINQToDataTable(Of T)(linqList As IEnumerable(Of T)) As DataTable

        ' Create the new DataTable
        Dim dt As New DataTable

        'Variable needed in for each
        Dim pValues As Reflection.PropertyInfo() = Nothing
        'If linqList is nothing get out
        If linqList Is Nothing Then Return dt
        'Loop through rowing to build dataTable
        For Each rw In linqList
            'Get Pproperties
            If pValues Is Nothing Then
                ' Properties are read only from the first element, and every later element is read
                ' with the same PropertyInfo list.
                pValues = rw.GetType.GetProperties
                For Each pi As Reflection.PropertyInfo In pValues
                    Dim ColType As Type = pi.PropertyType
                    ' A Nullable(Of Integer) property becomes an Integer column, because
                    ' DataColumn does not take Nullable types.
                    If (ColType.IsGenericType) AndAlso (ColType.GetGenericTypeDefinition() Is GetType(Nullable(Of ))) Then
                        ColType = ColType.GetGenericArguments()(0)
                    End If
                    dt.Columns.Add(New DataColumn(pi.Name, ColType))
                Next
            End If

            'Get row 
            Dim dr As DataRow = dt.NewRow

            For Each pi As Reflection.PropertyInfo In pValues
                ' A property value of Nothing is stored as DBNull.Value, the marker DataTable uses
                ' for an empty field.
                dr(pi.Name) = If(pi.GetValue(rw, Nothing) Is Nothing, DBNull.Value, pi.GetValue(rw, Nothing))
            Next

            'add row to the datatable
            dt.Rows.Add(dr)
        Next

        Return dt

    End Function
    ''' <summary>
    ''' Fills cmbPlandatums with the distinct plan dates, as day and month, of the year iJaar.
    ''' </summary>
    Private Sub VulPlandatumsCombo(iJaar As Integer)
        Try
            Dim sSelect As String = ""
            Dim sFrom As String = ""
            Dim sWhere As String = ""
            Dim sGroupBy As String = ""
            Dim sHaving As String = ""
            Dim sOrderBy As String = ""
            Dim qry As String = ""

            ' optJR chooses the annual accounts date and work code group ID 1. Otherwise the
            ' income tax date is used, with the group named 'Inkomstenbelasting PD'.
            If optJR.IsChecked Then
                ' CONVERT style 105 formats dd-mm-yyyy, and char(5) keeps only the first five
                ' characters dd-mm, so dates of different years can share one entry.
                sSelect = " SELECT CONVERT(char(5), PlanDatumJaarrekening, 105) AS Plandatum" &
                            " FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID)" &
                            " LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode)" &
                            " LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode)" &
                            " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" &
                            " LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID)" &
                            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID)" &
                            " LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID)" &
                            " LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID"
                sWhere = " WHERE tblWerkcodegroepen.ID = 1 AND PlanDatumJaarrekening Is Not Null"
                ' Jaar is grouped only so the HAVING clause below can filter on
                ' it.
                sGroupBy = " Group BY MONTH(PlanDatumJaarrekening), CONVERT(char(5), PlanDatumJaarrekening, 105), tblProgress.Jaar"
                ' Months come newest first. Within a month the dd-mm text sorts like the day
                ' number, because the month part is equal.
                sOrderBy = " ORDER BY MONTH(PlanDatumJaarrekening) DESC, CONVERT(char(5), PlanDatumJaarrekening, 105) DESC"
            Else
                sSelect = " SELECT CONVERT(char(5), PlanDatumIBAangifte, 105) AS Plandatum" &
                            " FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID)" &
                            " LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode)" &
                            " LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode)" &
                            " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" &
                            " LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID)" &
                            " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID)" &
                            " LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID)" &
                            " LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID"
                sWhere = " WHERE tblWerkcodegroepen.Naam = 'Inkomstenbelasting PD' AND PlanDatumIBAangifte Is Not Null"
                sGroupBy = " Group BY MONTH(PlanDatumIBAangifte), CONVERT(char(5), PlanDatumIBAangifte, 105), tblProgress.Jaar"
                sOrderBy = " ORDER BY MONTH(PlanDatumIBAangifte) DESC, CONVERT(char(5), PlanDatumIBAangifte, 105) DESC"
            End If

            ' iJaar is an Integer, so only digits are concatenated into the HAVING clause.
            sHaving = " HAVING (tblProgress.Jaar=" & iJaar & ")"

            ' Klanten is LEFT JOINed, but this WHERE condition also drops progress rows that have
            ' no matching Klanten row, since NULL never equals 0.
            If Not pub_bToonInactieveKlanten Then sWhere &= " AND (Klanten.Vervallen=0)"

            ' sFrom stays empty because the FROM clause is already part of sSelect.
            qry = sSelect & sFrom & sWhere & sGroupBy & sHaving & sOrderBy

            Dim dt As DataTable

            dt = New DataTable

            PMdb.GetData(qry, dt)
            cmbPlandatums.DataContext = dt
            cmbPlandatums.DisplayMemberPath = dt.Columns("Plandatum").ToString
            cmbPlandatums.SelectedValuePath = dt.Columns("Plandatum").ToString
            ' Selects the first row, which is the latest plan date given the descending order.
            cmbPlandatums.SelectedIndex = 0

        Catch ex As Exception
            ' On a failure the combo is not rebound and keeps its previous content.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de plandatums!" &
                               Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub
    Private Sub CleanListViewKlanten()
        ' Empties the list bound to the GroupSource resource and disables the Excel button.
        CType(Me.Resources("GroupSource"), CollectionViewSource).Source = Nothing
        cmdExcel.IsEnabled = False
    End Sub

#End Region

#End Region

#Region "Tab 3, Tab 4 en tab 5"

#Region "Deadline"
    ''' <summary>
    ''' A date button in the rows of the work lists: opens the date picker for that deadline, as a single click on a
    ''' period button does.
    ''' </summary>
    Private Sub cmdDatumToevoegen_Click(sender As Object, e As RoutedEventArgs)
        ' "Click" takes the single-click branch of DeadlineAfvinken, which opens the date picker
        ' popup.
        DeadlineAfvinken(CType(sender, Button), "Click")
    End Sub

    ''' <summary>
    ''' Any sButton other than "MouseDoubleClick" opens the popup date picker instead of writing
    ''' today's date.
    ''' </summary>
    Private Sub DeadlineAfvinken(btn As Button, sButton As String)
        Dim sContent As String = ""
        Dim dtAfvinkdatum As Date = Date.MinValue
        Dim sDeadlineAfvinkdatum As String = ""
        Dim sVeldNaam As String = ""
        Dim iID As Integer = 0
        ' Stored first so the date picker handler knows which button and record to update.
        pub_SelectedDeadlineButton = btn
        ' Closing any open popup first keeps a double click from leaving the picker of an earlier
        ' click open.
        PopupDatePicker.StaysOpen = False
        PopupDatePicker.IsOpen = False
        Try
            If sButton = "MouseDoubleClick" Then
                dtAfvinkdatum = Date.Now
                sDeadlineAfvinkdatum = dtAfvinkdatum.ToString("dd-MM-yyyy")
                sContent = btn.Content.ToString
                ' Content that is empty or "..." means no date is recorded yet. Any other text is
                ' an earlier date, so the user is asked first; No leaves the Try without writing.
                If sContent <> "" AndAlso sContent <> "..." Then
                    'Afgevinkte deadline wordt niet gewist maar feitelijk vervangen. Eerst vragen.
                    If PMmisc.msgBoxInfo("Deze deadline is reeds afgevinkt." & Environment.NewLine & Environment.NewLine &
                                         "Weet u zeker, dat u " &
                                         "de afvinkdatum wilt vervangen door de huidige datum?", vbYesNo, Me) = System.Windows.Forms.DialogResult.No Then Exit Try

                End If
                Cursor = Cursors.Wait
                Mouse.OverrideCursor = Cursor

                ' Tag holds the tblProgress ID and Name holds the column to update, so each
                ' button's name must equal its column name.
                iID = CType(btn.Tag, Integer)
                sVeldNaam = btn.Name
                ' On tab index 6 a button showing "..." keeps that text.
                If tbCtrl.SelectedIndex <> 6 Then
                    btn.Content = sDeadlineAfvinkdatum
                Else
                    If sContent <> "..." Then
                        btn.Content = sDeadlineAfvinkdatum
                    End If
                End If
                Dim htWhereArguments As New Hashtable
                htWhereArguments.Add("ID", iID)
                Dim htUpdate As New Hashtable
                ' Writes Date.Now, including the time of day, while the button shows only the day.
                htUpdate.Add(If(sVeldNaam, ""), dtAfvinkdatum)
                PMdb.UpdateRecords("tblProgress", htUpdate, htWhereArguments)
                ' On a database error the old content is put back and the exception is shown by
                ' the Catch below.
                If PMdb.ErrorCount > 0 Then
                    btn.Content = sContent
                    Throw New Exception(PMdb.GetErrorText(1))
                End If

                btn.Style = CType(FindResource("PMPeriodeButtonDone"), Style)
                btn.Foreground = New SolidColorBrush(Colors.White)
                VerversVenster(sContent, dtAfvinkdatum, sDeadlineAfvinkdatum, iID, sVeldNaam)
            Else    ' = "Singleclick"
                ' The handler is detached while the picker is cleared, so clearing it does not
                ' write an empty date.
                RemoveHandler dpFactuurDatum.SelectedDateChanged, AddressOf dpFactuurDatum_SelectedDateChanged
                Me.dpFactuurDatum.SelectedDate = Nothing
                AddHandler dpFactuurDatum.SelectedDateChanged, AddressOf dpFactuurDatum_SelectedDateChanged

                ' The popup opens at the mouse and stays open until PopupDatePicker_MouseLeave
                ' closes it.
                PopupDatePicker.Placement = PlacementMode.MousePoint
                PopupDatePicker.StaysOpen = True
                PopupDatePicker.IsOpen = True
            End If
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van " &
                               "van de afhandeldatum!" & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        ' The cursor is reset after both the success path and the error path.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub PopupDatePicker_MouseLeave(sender As Object, e As MouseEventArgs)
        PopupDatePicker.StaysOpen = False
        PopupDatePicker.IsOpen = False
    End Sub

    Private Sub dpFactuurDatum_CalendarClosed(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Writes the picked date, or clears it for 1-1-1900, in the column and record of
    ''' pub_SelectedDeadlineButton.
    ''' </summary>
    Private Sub dpFactuurDatum_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim sContent As String = ""
        Dim sVeldnaam As String = ""
        Dim iID As Integer = 0
        Dim dtAfvinkdatum As Date = Date.MinValue
        Dim sDeadlineAfvinkdatum As String = ""
        Try
            ' SelectedDate is a nullable date. When it is empty the conversion throws, so the
            ' handler leaves without writing.
            dtAfvinkdatum = dpFactuurDatum.SelectedDate
        Catch ex As Exception

            Exit Sub
        End Try

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try
        ' Deze datakeuze was Nothing zetten. Als alternatief is deze gewijzigd in 1-1-1900, de laagst mogelijke waarde.
        If Date.Compare(dtAfvinkdatum, New Date(1900, 1, 1)) <> 0 Then
            sDeadlineAfvinkdatum = dtAfvinkdatum.ToString("dd-MM-yyyy")
            sContent = pub_SelectedDeadlineButton.Content.ToString
            iID = CType(pub_SelectedDeadlineButton.Tag, Integer)
            sVeldnaam = pub_SelectedDeadlineButton.Name
            ' On tab index 5 a button showing "..." keeps that text.
            If tbCtrl.SelectedIndex <> 5 Then
                pub_SelectedDeadlineButton.Content = sDeadlineAfvinkdatum
            Else
                'Als toch per ongeluk een deadline vinklok wordt dubbelgeklikt, wat er voor zorgt dat de datumkiezer opent, voorkomen
                'dat vinklok wordt vervangen door datum.
                If sContent <> "..." Then
                    pub_SelectedDeadlineButton.Content = sDeadlineAfvinkdatum
                End If
            End If
            Dim htWhereArguments As New Hashtable
            htWhereArguments.Add("ID", iID)
            Dim htUpdate As New Hashtable
            htUpdate.Add(If(sVeldnaam, ""), dtAfvinkdatum)
            PMdb.UpdateRecords("tblProgress", htUpdate, htWhereArguments)
            ' On failure the old content is restored, the cursor is reset and the error is shown,
            ' and VerversVenster is skipped.
            If PMdb.ErrorCount > 0 Then
                pub_SelectedDeadlineButton.Content = sContent
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de afhandeldatum!" & Environment.NewLine & Environment.NewLine &
                                   "SQL Server foutmelding: " & PMdb.GetErrorText(1), PMdb.GetErrorText(1), Me)
                Exit Sub
            End If
            ' With the week list checked, VulMainDataTable reloads the main data after the write.
            If chkActiveerDeactiveerWeeklijst.IsChecked Then VulMainDataTable()
            Dim style As Style = CType(FindResource("PMPeriodeButtonDone"), Style)
            pub_SelectedDeadlineButton.Style = style
            Dim b As SolidColorBrush = New SolidColorBrush(Colors.White)
            pub_SelectedDeadlineButton.Foreground = b
        Else
            ' The previous content is kept so it can be restored if clearing the column fails.
            Dim oVorigeInhoud As Object = pub_SelectedDeadlineButton.Content
            pub_SelectedDeadlineButton.Content = ""
            iID = CType(pub_SelectedDeadlineButton.Tag, Integer)
            sVeldnaam = pub_SelectedDeadlineButton.Name
            ' VerversVenster takes an empty date with the text "01-01-1900" as a cleared deadline.
            dtAfvinkdatum = Nothing
            sDeadlineAfvinkdatum = "01-01-1900"
            Dim htWhereArguments As New Hashtable
            htWhereArguments.Add("ID", iID)
            Dim htUpdate As New Hashtable
            htUpdate.Add(If(sVeldnaam, ""), Nothing)
            PMdb.UpdateRecords("tblProgress", htUpdate, htWhereArguments)
            If PMdb.ErrorCount > 0 Then
                pub_SelectedDeadlineButton.Content = oVorigeInhoud
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de afhandeldatum!" & Environment.NewLine & Environment.NewLine &
                                   "SQL Server foutmelding: " & PMdb.GetErrorText(1), PMdb.GetErrorText(1), Me)
                Exit Sub
            End If
            If chkActiveerDeactiveerWeeklijst.IsChecked Then VulMainDataTable()
            ' A cleared deadline gets the PMPeriodeButton style back in place of
            ' PMPeriodeButtonDone.
            pub_SelectedDeadlineButton.Style = CType(FindResource("PMPeriodeButton"), Style)
            pub_SelectedDeadlineButton.Foreground = New SolidColorBrush(Colors.White)
        End If
        ' Reached only after a successful write, because both failure paths leave early. The
        ' Finally block still resets the cursor on every path.
        VerversVenster(sContent, dtAfvinkdatum, sDeadlineAfvinkdatum, iID, sVeldnaam)
        Finally
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        End Try
    End Sub

#End Region

#End Region

#End Region
End Class
