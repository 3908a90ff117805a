' Handles a manager's approval of employees' daily registrations from the per-day tab, the period
' button and the select-all buttons. Every per-person write goes through SchrijfNaarDB. It loads
' the person's approval rows for the current week or one date into _approvalTable, then inserts,
' stamps or clears the manager approval in tblDagaccorderingen. The click handlers then copy the
' new state into the in-memory tables PMdtDagStatussenTab1 (per-person rows with one flag column
' per weekday) and PMdtDagStatussenTab2 (one flag per person for the selected day). They call
' AcceptChanges so these tables keep no pending edits. The week bounds priv_dBeginDatumWeek and
' priv_dEindDatumWeek decide whether a change for a single day also appears in the week table.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.CompositeControls
Imports BRANODEX.Services
Imports BRANODEX.Domain
Imports WinForms = System.Windows.Forms
Imports System.Windows.Threading
Imports System.Windows.Controls.DataVisualization.Charting


Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits Window


    ''' <summary>
    ''' Approval rows loaded by the latest SchrijfNaarDB call; each call replaces the table, so its
    ''' contents only describe the person and range of that call.
    ''' </summary>
    Private _approvalTable As DataTable


#Region "Tab 2"

    ''' <summary>
    ''' Stores or withdraws the manager's approval for the person selected in lvwDagStatus, on the
    ''' date selected in lvwDagen, according to the checkbox's new state.
    ''' </summary>
    Private Sub chkAccorderingManagerJNTab2_Click(sender As Object, e As RoutedEventArgs)
        ' A failure before the approval is stored, such as a missing selection or a failed write,
        ' undoes the click and shows a message.
        Dim bOpgeslagen As Boolean = False
        Try
            Dim theCheckBox As CheckBox
            theCheckBox = TryCast(e.OriginalSource, CheckBox)

            Dim iPersoonID As Integer
            Dim sDay As String
            ' Throws when no day is selected, which lands in the catch and reverts the checkbox.
            Dim dDate As Date = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")

            ' Turns the weekday into the two-letter prefix of the week table's columns, e.g. a
            ' Wednesday gives "Wo" and so the column WoAccorderingManagerJN.
            sDay = dDate.DayOfWeek.ToString
            Select Case sDay.ToLower
                Case "monday", "maandag"
                    sDay = "Ma"
                Case "tuesday", "dinsdag"
                    sDay = "Di"
                Case "wednesday", "woensdag"
                    sDay = "Wo"
                Case "thursday", "donderdag"
                    sDay = "Do"
                Case "friday", "vrijdag"
                    sDay = "Vr"
                Case "saturday", "zaterdag"
                    sDay = "Za"
                Case "sunday", "zondag"
                    sDay = "Zo"
            End Select

            iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagStatus), "PersoonID")

            ' If the event source is not a CheckBox, this throws; the catch then reports the error
            ' and has nothing to revert.
            If theCheckBox.IsChecked = True Then
                ' Passing a date limits the write to that one day; False selects the manager stamp
                ' rather than DatumPersoon.
                SchrijfNaarDB(2, iPersoonID, False, True, dDate)
            Else
                SchrijfNaarDB(2, iPersoonID, False, False, dDate)
            End If
            ' SchrijfNaarDB does not throw on database errors itself, so the error count is
            ' checked here to force the revert path.
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))
            bOpgeslagen = True

            ' The week table only covers the current week, so a date outside it has no column to
            ' update.
            If dDate >= priv_dBeginDatumWeek AndAlso dDate <= priv_dEindDatumWeek Then
                Dim theRows() As DataRow
                theRows = PMdtDagStatussenTab1.Select("PersoonID='" & iPersoonID & "'")
                For Each Row As DataRow In theRows
                    If theCheckBox.IsChecked = True Then
                        Row(sDay & "AccorderingManagerJN") = 1
                    Else
                        Row(sDay & "AccorderingManagerJN") = 0
                    End If
                Next Row
                ' The change is already stored, so the rows are marked unchanged rather than left
                ' pending.
                PMdtDagStatussenTab1.AcceptChanges()
            End If

        Catch ex As Exception
            If Not bOpgeslagen Then
                Dim chkBron As CheckBox = TryCast(e.OriginalSource, CheckBox)
                ' Inverts the new state to restore what the checkbox showed before the click.
                If chkBron IsNot Nothing Then chkBron.IsChecked = Not (chkBron.IsChecked = True)
                PMmisc.msgBoxError("Fout bij het opslaan van de accordering." & System.Environment.NewLine & System.Environment.NewLine & _
                                   ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Opens the time registration window for this tab, giving it a reference back to this window;
    ''' does nothing while the person list is empty.
    ''' </summary>
    Private Sub mnuDagregistratieMedewerkerTab2_Click(sender As Object, e As RoutedEventArgs)
        If lvwDagStatus.HasItems Then
            Dim newForm As New TimeRegistrationWindow
            newForm.parentFormDagaccorderingenTab2 = Me
            ' Clears any wait cursor left by earlier work before the new window appears.
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            newForm.Show()
            ' Counts the window in the application-wide tally of open windows.
            App.app_iNumberOfOpenedWindows += 1
        End If
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the context menu from opening over an empty list.
    ''' </summary>
    Private Sub lvwDagStatus_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        If lvwDagStatus.Items.Count = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the time registration window only when the double click landed inside a list row.
    ''' </summary>
    Private Sub lvwDagStatus_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        If lvwDagStatus.Items.Count = 0 Then Return
        Dim dep As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
        If dep IsNot Nothing Then
            ' Walks up the visual tree from the clicked element; reaching the root without a
            ' ListViewItem means a header, scrollbar or empty area was clicked.
            Do Until dep Is Nothing
                If TypeOf dep Is ListViewItem Then
                    ' The menu handler does not read its arguments, so Nothing is passed for both.
                    mnuDagregistratieMedewerkerTab2_Click(Nothing, Nothing)
                    Exit Sub
                Else
                    dep = VisualTreeHelper.GetParent(dep)
                End If
            Loop
        End If
    End Sub


#End Region

#Region "Click"

    ''' <summary>
    ''' Creates a manager approval row for each registration in the chosen date range that has none
    ''' yet. It reports progress in a message window and refreshes the lists when anything was
    ''' added.
    ''' </summary>
    Private Sub cmdAccordeerPeriode_Click(sender As Object, e As RoutedEventArgs)
        Dim frmCircularProgress = New frmMsgBox
        Dim sSelect As String = ""
        Dim MyData As DataTable = Nothing
        Dim iAantal As Integer = 0
        Dim dDateTmp As Date
        Dim sDateTmp As String = ""
        Dim dDateVan, dDateTot As Date

        Try
            ' An empty date picker makes the conversion to Date throw; the handler then returns
            ' quietly, before the progress window is shown.
            Try
                dDateVan = FromDatePicker.SelectedDate
                dDateTot = ToDatePicker.SelectedDate
            Catch ex As Exception
                Exit Sub
            End Try

            frmCircularProgress.txtProcedureInfo.Text = "De applicatie zoekt registraties"
            frmCircularProgress.txtMsg.Text = "Bezig met zoeken naar registraties..."
            frmCircularProgress.Show()
            PMmisc.DoEvents()
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor

            ' Set initial date back 1 days as we need to adjust it
            dDateTmp  = dDateVan.AddDays(-1)

            ' The date is advanced before use, so the range is inclusive: from the 3rd to the 5th
            ' starts at the 2nd and processes the 3rd, 4th and 5th. Equal dates process one day,
            ' and a from-date after the to-date processes none.
            Do Until dDateTmp >= dDateTot
                dDateTmp = dDateTmp.AddDays(1)
                sDateTmp = PMFuncties.sGetQueryDatumString(dDateTmp)

                ' The left join pairs each person's registrations for the day with their approval
                ' rows; a null MAX of the approval date means that person has no approval row for
                ' that day.
                sSelect = " SELECT tblDagregistraties.Datum AS RegistratieDatum, MAX(tblDagaccorderingen.Datum) AS AccorderingsDatum, tblDagregistraties.PersoonID AS RegistratiePersoonID FROM tblDagregistraties LEFT JOIN tblDagaccorderingen ON tblDagregistraties.Datum = tblDagaccorderingen.Datum AND tblDagregistraties.PersoonID = tblDagaccorderingen.PersoonID GROUP BY tblDagregistraties.Datum, tblDagregistraties.PersoonID HAVING (tblDagregistraties.Datum = '" & sDateTmp & "') ORDER BY tblDagregistraties.PersoonID"

                MyData = New DataTable
                _database.GetData(sSelect, MyData)

                If MyData.Rows.Count <> 0 Then
                    For Each row As DataRow In MyData.Rows
                        ' Only registrations without any approval row get one; an existing row is
                        ' left as it is, even if its manager stamp is empty.
                        If row("AccorderingsDatum") Is DBNull.Value Then
                            Dim theValues As New Hashtable
                            theValues.Add("Datum", dDateTmp)
                            theValues.Add("PersoonID", CInt(row("RegistratiePersoonID")))
                            theValues.Add("DatumManager", Date.Now)
                            theValues.Add("ManagerID", App.PersoonID)
                            _database.InsertRecord("tblDagaccorderingen", theValues)
                            iAantal += 1
                            frmCircularProgress.txtMsg.Text = "Controleren van " & dDateTmp.ToShortDateString & " - aanleggen accordering nr " & iAantal.ToString & "..."
                            ' Showing the window again and pumping events lets the progress text
                            ' repaint while the loop runs.
                            frmCircularProgress.Show()
                            PMmisc.DoEvents()
                        End If
                    Next row
                Else
                    frmCircularProgress.txtMsg.Text = "Controleren van " & dDateTmp.ToShortDateString & "..."
                    frmCircularProgress.Show()
                    PMmisc.DoEvents()
                End If
            Loop

            frmCircularProgress.Close()

            ' The lists are reloaded only when rows were added; otherwise the progress window just
            ' closes without a message.
            If iAantal <> 0 Then
                VulDagLijst()
                VulStatussenDagLijst()
                VulStatussenWeekLijst()
                PMmisc.msgBoxInfo("Procedure voltooid." & System.Environment.NewLine & System.Environment.NewLine & "Aantal accorderingsregels aangemaakt: " & iAantal.ToString, MessageBoxButton.OK, Me)
            End If
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        Catch ex As Exception
            frmCircularProgress.Close()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het accorderen van de periode." & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads both status lists so they follow the show-all-employees option.
    ''' </summary>
    Private Sub chkToonAlleMedewerkersJN_Click(sender As Object, e As RoutedEventArgs)
        VulStatussenDagLijst()
        VulStatussenWeekLijst()
    End Sub

    ''' <summary>
    ''' Approves everything in the current view. On the first tab that is all seven days of the week
    ''' for every listed person; on the other tab it is the selected day for every person in the day
    ''' list.
    ''' </summary>
    Private Sub cmdSelectAllDezeWeek_Click(sender As Object, e As RoutedEventArgs)
        If PMdtDagStatussenTab1 Is Nothing Then Exit Sub

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        If MainTabs.SelectedIndex = 0 Then
            For Each row As DataRow In PMdtDagStatussenTab1.Rows
                row("MaAccorderingManagerJN") = 1
                row("DiAccorderingManagerJN") = 1
                row("WoAccorderingManagerJN") = 1
                row("DoAccorderingManagerJN") = 1
                row("VrAccorderingManagerJN") = 1
                row("ZaAccorderingManagerJN") = 1
                row("ZoAccorderingManagerJN") = 1

                ' With no date given, SchrijfNaarDB covers the whole week from
                ' priv_dBeginDatumWeek to priv_dEindDatumWeek.
                SchrijfNaarDB(1, row("PersoonID"), False, True)
            Next row
            PMdtDagStatussenTab1.AcceptChanges()
            ' The day list is reloaded only if its selected day lies in this week; with no day
            ' selected the lookup throws and the refresh is skipped.
            Try
                Dim dDate As Date = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")
                If dDate >= priv_dBeginDatumWeek AndAlso dDate <= priv_dEindDatumWeek Then
                    VulStatussenDagLijst()
                End If
            Catch ex As Exception

            End Try
        Else
            Try
            ' Without a selected day this throws, and the error message appears before any write.
            Dim dDate As Date = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")
            Dim sDay As String
            sDay = dDate.DayOfWeek.ToString
            Select Case sDay.ToLower
                Case "monday", "maandag"
                    sDay = "Ma"
                Case "tuesday", "dinsdag"
                    sDay = "Di"
                Case "wednesday", "woensdag"
                    sDay = "Wo"
                Case "thursday", "donderdag"
                    sDay = "Do"
                Case "friday", "vrijdag"
                    sDay = "Vr"
                Case "saturday", "zaterdag"
                    sDay = "Za"
                Case "sunday", "zondag"
                    sDay = "Zo"
            End Select

            ' Each person gets a single-day write for the selected date.
            For Each row As DataRow In PMdtDagStatussenTab2.Rows
                row("AccorderingManagerJN") = 1
                Dim iPersoonID = row("PersoonID")
                SchrijfNaarDB(2, iPersoonID, False, True, dDate)
            Next row
            PMdtDagStatussenTab2.AcceptChanges()

            ' Copies the approval into that weekday's column of the week table when the date falls
            ' in the current week.
            If dDate >= priv_dBeginDatumWeek AndAlso dDate <= priv_dEindDatumWeek Then
                For Each row As DataRow In PMdtDagStatussenTab1.Rows
                    row(sDay & "AccorderingManagerJN") = 1
                Next row
                PMdtDagStatussenTab1.AcceptChanges()
            End If
            Catch ex As Exception
                ' The cursor is reset before the message box so the wait cursor does not stay over
                ' it.
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het accorderen van de dag." & System.Environment.NewLine & System.Environment.NewLine & _
                                   ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        End If

        ' Lets pending UI work run before the cursor is reset; this runs after both success and a
        ' handled error.
        PMmisc.DoEvents()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Counterpart of cmdSelectAllDezeWeek_Click that withdraws the manager's approval instead,
    ''' with the same split by tab and the same copying into the week table.
    ''' </summary>
    Private Sub cmdDeSelectAllDezeWeek_Click(sender As Object, e As RoutedEventArgs)
        If PMdtDagStatussenTab1 Is Nothing Then Exit Sub

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        If MainTabs.SelectedIndex = 0 Then
            For Each row As DataRow In PMdtDagStatussenTab1.Rows
                row("MaAccorderingManagerJN") = 0
                row("DiAccorderingManagerJN") = 0
                row("WoAccorderingManagerJN") = 0
                row("DoAccorderingManagerJN") = 0
                row("VrAccorderingManagerJN") = 0
                row("ZaAccorderingManagerJN") = 0
                row("ZoAccorderingManagerJN") = 0

                ' Clears the manager stamp on each existing approval row of this person in the
                ' week; days without a row stay without one.
                SchrijfNaarDB(1, row("PersoonID"), False, False)
            Next row
            PMdtDagStatussenTab1.AcceptChanges()
            Try
                Dim dDate As Date = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")
                If dDate >= priv_dBeginDatumWeek AndAlso dDate <= priv_dEindDatumWeek Then
                    VulStatussenDagLijst()
                End If
            Catch ex As Exception

            End Try
        Else
            Try
            ' Without a selected day this throws, and the error message appears before any
            ' approval is withdrawn.
            Dim dDate As Date = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagen), "Datum")
            Dim sDay As String
            sDay = dDate.DayOfWeek.ToString
            Select Case sDay.ToLower
                Case "monday", "maandag"
                    sDay = "Ma"
                Case "tuesday", "dinsdag"
                    sDay = "Di"
                Case "wednesday", "woensdag"
                    sDay = "Wo"
                Case "thursday", "donderdag"
                    sDay = "Do"
                Case "friday", "vrijdag"
                    sDay = "Vr"
                Case "saturday", "zaterdag"
                    sDay = "Za"
                Case "sunday", "zondag"
                    sDay = "Zo"
            End Select

            For Each row As DataRow In PMdtDagStatussenTab2.Rows
                row("AccorderingManagerJN") = 0

                Dim iPersoonID = row("PersoonID")
                SchrijfNaarDB(2, iPersoonID, False, False, dDate)
            Next row
            PMdtDagStatussenTab2.AcceptChanges()

            ' Clears that weekday's flag in the week table only when the date falls in the current
            ' week.
            If dDate >= priv_dBeginDatumWeek AndAlso dDate <= priv_dEindDatumWeek Then
                For Each row As DataRow In PMdtDagStatussenTab1.Rows
                    row(sDay & "AccorderingManagerJN") = 0
                Next row
                PMdtDagStatussenTab1.AcceptChanges()
            End If
            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het intrekken van de accordering." & System.Environment.NewLine & System.Environment.NewLine & _
                                   ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        End If

        PMmisc.DoEvents()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#Region "Helperfuncties ten behoeve van de accorderingen"

    ''' <summary>
    ''' Makes one person's approval rows match bAccoord, either for the week (no date given) or for
    ''' one date. bDatumPersoon chooses the person's own stamp DatumPersoon instead of the manager
    ''' stamp DatumManager with ManagerID. Database errors are not raised here, so callers read
    ''' _database.ErrorCount afterwards.
    ''' </summary>
    Private Sub SchrijfNaarDB(ByVal iTabIndex As Integer, _
                          ByVal iPersoonID As Integer, _
                          ByVal bDatumPersoon As Boolean, _
                          ByVal bAccoord As Boolean, _
                          Optional ByVal dSelectedDate As Date = Nothing, _
                          Optional ByVal dSelectedTotDate As Date = Nothing)


        Dim sSelect As String = ""
        Dim sDateTmp As String = ""
        Dim sDateTo As String = ""
        Dim dDateTmp As Date
        Dim dDateTo As Date

        ' Nothing for a Date is its default value, so an omitted date selects the week range.
        If dSelectedDate = Nothing Then
            dDateTmp = priv_dBeginDatumWeek
            dDateTo = priv_dEindDatumWeek
        Else
            dDateTmp = dSelectedDate
            dDateTo = dSelectedDate
        End If

        sDateTmp = PMFuncties.sGetQueryDatumString(dDateTmp)
        sDateTo = PMFuncties.sGetQueryDatumString(dDateTo)

        ' Loads the person's existing approval rows in the range; whether any exist decides
        ' between the insert-only path and the per-day path.
        sSelect = " SELECT * FROM tblDagaccorderingen WHERE (tblDagaccorderingen.Datum BETWEEN '" & sDateTmp & "' AND '" & sDateTo & "') AND (PersoonID=" & iPersoonID & ")"

        _approvalTable = New DataTable

        _database.GetData(sSelect, _approvalTable)

        Dim dDateDummy As New Date

        ' With no rows at all, approving inserts fresh rows and withdrawing has nothing to do.
        If _approvalTable.Rows.Count = 0 Then
            If bAccoord = True Then
                If dSelectedDate = Nothing Then
                    ' Seven inserts from the week start: a week starting on the 1st gives rows for
                    ' the 1st through the 7th.
                    For hulp As Integer = 0 To 6
                        dDateDummy = dDateTmp.AddDays(hulp)
                        Dim theValues As New Hashtable
                        theValues.Add("Datum", dDateDummy)
                        theValues.Add("PersoonID", iPersoonID)
                        If bDatumPersoon = True Then
                            theValues.Add("DatumPersoon", Date.Now)
                        Else
                            theValues.Add("DatumManager", Date.Now)
                            theValues.Add("ManagerID", App.PersoonID)
                        End If
                        _database.InsertRecord("tblDagaccorderingen", theValues)
                    Next hulp
                Else
                    dDateDummy = dDateTmp
                    Dim theValues As New Hashtable
                    theValues.Add("Datum", dDateDummy)
                    theValues.Add("PersoonID", iPersoonID)
                    If bDatumPersoon = True Then
                        theValues.Add("DatumPersoon", Date.Now)
                    Else
                        theValues.Add("DatumManager", Date.Now)
                        theValues.Add("ManagerID", App.PersoonID)
                    End If
                    _database.InsertRecord("tblDagaccorderingen", theValues)
                End If
            End If
        Else
            ' Seven passes: across the week one per day, or for a single date the same day each
            ' time.
            For hulp As Integer = 0 To 6
                If dSelectedDate = Nothing Then
                    dDateDummy = dDateTmp.AddDays(hulp)
                Else
                    dDateDummy = dDateTmp
                End If
                ' Picks the loaded rows for this day by comparing their Datum with the day's
                ' string form.
                Dim myRow() As DataRow = _approvalTable.Select("Datum='" & dDateDummy & "'")
                If myRow.Length > 0 Then
                    For Each row As DataRow In myRow
                        Dim iID As Integer = row("ID")
                        If bDatumPersoon = True Then
                            ' Approving only stamps a row whose stamp is still empty, so an
                            ' existing approval keeps its original time. The in-memory row is
                            ' stamped too, so a later pass over the same day skips it.
                            If bAccoord = True AndAlso row("DatumPersoon") Is DBNull.Value Then
                                Dim theKeys As New Hashtable
                                theKeys.Add("ID", iID)
                                Dim theValues As New Hashtable
                                row("DatumPersoon") = Date.Now
                                theValues.Add("DatumPersoon", Date.Now)
                                _database.UpdateRecords("tblDagaccorderingen", theValues, theKeys)
                                ' The error text is read but not raised; the error count stays set
                                ' for the caller.
                                If _database.ErrorCount > 0 Then
                                    _database.GetErrorText(1)
                                End If
                            ElseIf bAccoord = False AndAlso row("DatumPersoon") IsNot DBNull.Value Then
                                Dim theKeys As New Hashtable
                                theKeys.Add("ID", iID)
                                Dim theValues As New Hashtable
                                row("DatumPersoon") = DBNull.Value
                                theValues.Add("DatumPersoon", DBNull.Value)
                                _database.UpdateRecords("tblDagaccorderingen", theValues, theKeys)
                                If _database.ErrorCount > 0 Then
                                    _database.GetErrorText(1)
                                End If
                            End If
                        Else
                            ' Same rule for the manager stamp: set only when empty, and recorded
                            ' together with the current manager's ID.
                            If bAccoord = True AndAlso row("DatumManager") Is DBNull.Value Then
                                Dim theKeys As New Hashtable
                                theKeys.Add("ID", iID)
                                Dim theValues As New Hashtable
                                row("DatumManager") = Date.Now
                                theValues.Add("DatumManager", Date.Now)
                                theValues.Add("ManagerID", App.PersoonID)
                                _database.UpdateRecords("tblDagaccorderingen", theValues, theKeys)
                                If _database.ErrorCount > 0 Then
                                    _database.GetErrorText(1)
                                End If
                            ElseIf bAccoord = False AndAlso row("DatumManager") IsNot DBNull.Value Then
                                Dim theKeys As New Hashtable
                                theKeys.Add("ID", iID)
                                Dim theValues As New Hashtable
                                row("DatumManager") = DBNull.Value
                                theValues.Add("DatumManager", DBNull.Value)
                                ' ManagerID is cleared together with the manager stamp.
                                theValues.Add("ManagerID", Nothing)
                                _database.UpdateRecords("tblDagaccorderingen", theValues, theKeys)
                                If _database.ErrorCount > 0 Then
                                    _database.GetErrorText(1)
                                End If
                            End If
                        End If
                    Next row
                Else
                    ' A day in range without a row gets one only when approving, and that row
                    ' always carries the manager stamp.
                    If bAccoord = True Then
                        Dim theValues As New Hashtable
                        theValues.Add("Datum", dDateDummy)
                        theValues.Add("PersoonID", iPersoonID)
                        theValues.Add("DatumManager", Date.Now)
                        theValues.Add("ManagerID", App.PersoonID)
                        _database.InsertRecord("tblDagaccorderingen", theValues)
                        If _database.ErrorCount > 0 Then
                            _database.GetErrorText(1)
                        End If
                    End If
                End If
            Next hulp
        End If
    End Sub


#End Region

End Class
End Namespace
