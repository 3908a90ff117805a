' Drives part of an audit-plan window. It finds search matches among instructions and selects them
' in a tree, and it shows and edits the execution (Uitvoering), control (Controle) and completion
' (Afwikkeling) stages of one rubric. VulUitvoeringControleAfwikkeling fills labels, checkboxes
' and comment boxes. It also keeps priv_PMdtAfrondingsDeadlines, the table the grid binds to; the
' calendar, reset and confirm handlers all read its row 0. A date change runs CheckDeadline
' against priv_PMdtDeadline, which turns that stage's confirm and reset buttons on or off.
' Confirming writes one column to the database and accepts only that column in the row. Comment
' boxes add a user and time stamp on focus and save only when text was added.
Imports BRANODEX.CompositeControls
Imports Colors = System.Windows.Media.Colors
Imports System.Windows.Threading
Imports PM_Main.ChangeVarsModule
Imports PM_Assistent
Imports EvvoZa.WindowEditInstructie
Imports PM_Main.MainModule
Imports PM_Main.App
Imports PM_Main.InstructiesModule
Imports BRANODEX.Controls
Imports System.Windows.Markup
Imports PM.Functions
Imports PM.Misc
Imports PM.Base
Imports PM.ToDo
Imports PM.Entities
Imports BRANODEX.File.DigiRecord
Imports PM.References
Imports BRANODEX.File.Registration
Imports PM.DFR
Imports BRANODEX.Configuration
Imports EvvoZa.WindowVoortgang
Imports PM.Word

Partial Public Class AuditPlanWindow
	Inherits Window

	''' <summary>
	''' Picks the priv_iMatchTeller-th row (1-based) of virtualPMdt that matches
	''' priv_sWHEREtextSearch, sorted by DisplayField, and selects its instruction in the tree. The
	''' previous and next buttons show where the counter stands among the matches.
	''' </summary>
	Private Sub ZoekInstructieMatch()
		' Both navigation buttons start enabled and are turned off below only at the edges, so
		' each call works their state out again.
		btnVorige.IsEnabled = True
		btnVolgende.IsEnabled = True
		' Stays 0 when no row is picked, and the final branch treats 0 as "not found".
		Dim iInstructieID As Int64 = 0
		Try
            ' Appending "" turns a Nothing filter into an empty string, which Select treats as no
            ' filter, so every row matches.
            Dim matchrows() As DataRow = virtualPMdt.Select(priv_sWHEREtextSearch & "", "DisplayField ASC")
            Dim count As Integer = matchrows.Length
            Dim i As Integer = 0
			If count > 0 Then
				For Each row As DataRow In matchrows
					i = i + 1
					' A counter of 1 takes the first row. Any other value is compared with the
					' running 1-based index i: a counter of 3 with five matches stops on the third
					' row. A counter above the match count leaves the ID at 0.
					If priv_iMatchTeller = 1 Then
						iInstructieID = row("ID")
						Exit For
					ElseIf priv_iMatchTeller = i Then
						iInstructieID = row("ID")
						Exit For
					End If
				Next
			End If
			' With no matches both buttons are off. On the first match Vorige is off, and on the
			' last match Volgende is off. With one match and a counter of 1, both end up off.
			If count = 0 Then
				btnVorige.IsEnabled = False
				btnVolgende.IsEnabled = False
			End If
			If priv_iMatchTeller = 1 Then
				btnVorige.IsEnabled = False
			End If
			If priv_iMatchTeller = count Then
				btnVolgende.IsEnabled = False
			End If
		Catch ex As Exception

		End Try

        If iInstructieID <> 0 Then
            Try
                PopupZoeken.IsOpen = False
                ' Instruction items in the tree are found by the text "4 - " followed by the ID.
                Dim sTreeTextInstructie As String = "4 - " & iInstructieID.ToString
                Dim tviItemInstructie As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, sTreeTextInstructie, True)
                tviItemInstructie.IsSelected = True
                ' The parent is scrolled into view before the item itself. If the item or the
                ' parent is missing, execution jumps to the Catch and skips the remaining scroll
                ' steps.
                Dim tvi As TreeViewItem = TryCast(tviItemInstructie.Parent, TreeViewItem)
                tvi.BringIntoView()
                tviItemInstructie.BringIntoView()
            Catch ex As Exception
            End Try
            PopupZoeken.IsOpen = False
        Else
            ' When nothing matches, a marker is appended and the whole search text is selected, so
            ' new typing replaces both the old query and the marker.
            txtZoekTekst.Text &= ": NIET GEVONDEN!"
            txtZoekTekst.Focus()
            txtZoekTekst.SelectAll()
        End If
	End Sub
	
	''' <summary>
	''' Fills the three stage panels for the rubric with IDRubr = iID, then loads the same query
	''' into priv_PMdtAfrondingsDeadlines for the grid.
	''' </summary>
	Private Sub VulUitvoeringControleAfwikkeling(iID As Long)
        ' Three LEFT JOINs on tblPersoneelEigen, one alias per role, resolve the PersoneelsId of
        ' the person for each stage. A missing person gives NULL, which ToString turns into "",
        ' and the label then shows "-". iID is formatted straight into the SQL text.
        Dim sqlStringVulGrd = String.Format(" SELECT tblGeleideAccContrRubrieken.IDRubr,
                                  tblGeleideAccContrRubrieken.UitgevoerdDoor, tblPersoneelEigen.PersoneelsId As Uitvoerder,
                                  tblGeleideAccContrRubrieken.UitgevoerdOp,
                                  tblGeleideAccContrRubrieken.CommentaarUitgevoerd,
                                  tblGeleideAccContrRubrieken.UitgevoerdDeadline,
                                  tblGeleideAccContrRubrieken.UitvoerAfgerond,
                                  tblGeleideAccContrRubrieken.GecontroleerdDoor, tblPersoneelEigen_1.PersoneelsId As Controleur,
                                  tblGeleideAccContrRubrieken.GecontroleerdOp,
                                  tblGeleideAccContrRubrieken.CommentaarGecontroleerd,
                                  tblGeleideAccContrRubrieken.GecontroleerdDeadline,
                                  tblGeleideAccContrRubrieken.ControleAfgerond,
                                  tblGeleideAccContrRubrieken.AfgewikkeldDoor, tblPersoneelEigen_2.PersoneelsId As Afwikkelaar,
                                  tblGeleideAccContrRubrieken.AfgewikkeldOp,
                                  tblGeleideAccContrRubrieken.CommentaarAfgewikkeld,
                                  tblGeleideAccContrRubrieken.AfgewikkeldDeadline,
                                  tblGeleideAccContrRubrieken.Afgerond
                                  FROM (((tblGeleideAccControle
                                    INNER JOIN tblGeleideAccContrRubrieken On tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID) 
                                    LEFT JOIN tblPersoneelEigen On tblGeleideAccContrRubrieken.UitgevoerdDoor = tblPersoneelEigen.PersoonID) 
                                    LEFT JOIN tblPersoneelEigen As tblPersoneelEigen_1 On tblGeleideAccContrRubrieken.GecontroleerdDoor = tblPersoneelEigen_1.PersoonID) 
                                    LEFT JOIN tblPersoneelEigen As tblPersoneelEigen_2 On tblGeleideAccContrRubrieken.AfgewikkeldDoor = tblPersoneelEigen_2.PersoonID
                                  WHERE IDRubr={0}", iID)
        Dim oDr As Odbc.OdbcDataReader = _database.GetReader(sqlStringVulGrd)
        Try
            Do While oDr.Read()


                ' Each stage gets the same handling: a name or "-", a completed checkbox, and a
                ' deadline picker that stops reacting to the mouse once the stage is completed.
                If oDr("Uitvoerder").ToString <> "" Then
                    txtUitvoeringDoor.Text = "Door: " & oDr("Uitvoerder").ToString
                Else
                    txtUitvoeringDoor.Text = "Door: -"
                End If
                ' A NULL completed flag makes CBool throw. The Catch below then ends the reading
                ' loop, leaving the remaining controls as they were.
                If CBool(oDr("UitvoerAfgerond")) = True Then
                    chkUitvoeringAfgerond.IsChecked = True
                    dpWPDeadlineUitgevoerd.IsHitTestVisible = False
                Else
                    chkUitvoeringAfgerond.IsChecked = False
                    dpWPDeadlineUitgevoerd.IsHitTestVisible = True
                End If
                If oDr("UitgevoerdOp") IsNot DBNull.Value Then
                    Dim dUitvoerDt = CDate(oDr("UitgevoerdOp"))
                    txtUitvoeringsDatum.Text = "Op: " & dUitvoerDt.ToString("dd-MM-yyyy")
                Else
                    txtUitvoeringsDatum.Text = "Op: -"
                End If
                ' A comment overwrites its box only when it is non-empty. An empty column leaves
                ' whatever text the box already held, such as a placeholder.
                If oDr("CommentaarUitgevoerd").ToString <> "" Then
                    txtUitvoeringCommentaar.Text = oDr("CommentaarUitgevoerd").ToString
                End If

                If oDr("Controleur").ToString <> "" Then
                    txtControleDoor.Text = "Door: " & oDr("Controleur").ToString
                Else
                    txtControleDoor.Text = "Door: -"
                End If
                If CBool(oDr("ControleAfgerond")) = True Then
                    chkControleAfgerond.IsChecked = True
                    dpWPDeadlineGecontroleerd.IsHitTestVisible = False
                Else
                    chkControleAfgerond.IsChecked = False
                    dpWPDeadlineGecontroleerd.IsHitTestVisible = True
                End If
                If oDr("GecontroleerdOp") IsNot DBNull.Value Then
                    Dim dControleDt = CDate(oDr("GecontroleerdOp"))
                    txtControleDatum.Text = "Op: " & dControleDt.ToString("dd-MM-yyyy")
                Else
                    txtControleDatum.Text = "Op: -"
                End If
                If oDr("CommentaarGecontroleerd").ToString <> "" Then
                    txtControleCommentaar.Text = oDr("CommentaarGecontroleerd").ToString
                End If

                If oDr("Afwikkelaar").ToString <> "" Then
                    txtAfwikkelingDoor.Text = "Door: " & oDr("Afwikkelaar").ToString
                Else
                    txtAfwikkelingDoor.Text = "Door: -"
                End If
                If CBool(oDr("Afgerond")) = True Then
                    chkAfwikkelingAfgerond.IsChecked = True
                    dpWPDeadlineAfgewikkeld.IsHitTestVisible = False
                Else
                    chkAfwikkelingAfgerond.IsChecked = False
                    dpWPDeadlineAfgewikkeld.IsHitTestVisible = True
                End If
                If oDr("AfgewikkeldOp") IsNot DBNull.Value Then
                    Dim dAfwikkelDt = CDate(oDr("AfgewikkeldOp"))
                    txtAfwikkelingsDatum.Text = "Op: " & dAfwikkelDt.ToString("dd-MM-yyyy")
                Else
                    txtAfwikkelingsDatum.Text = "Op: -"
                End If
                If oDr("CommentaarAfgewikkeld").ToString <> "" Then
                    txtAfwikkelingCommentaar.Text = oDr("CommentaarAfgewikkeld").ToString
                End If
            Loop
        Catch ex As Exception
        End Try
        ' The deadline handlers are detached before a new DataContext is given to the grid. This
        ' keeps CheckDeadline from running for dates that only arrive from the database.
        oDr.Close()
        RemoveHandler dpWPDeadlineUitgevoerd.SelectedDateChanged, AddressOf dpWPDeadlineUitgevoerd_SelectedDateChanged
        RemoveHandler dpWPDeadlineGecontroleerd.SelectedDateChanged, AddressOf dpWPDeadlineGecontroleerd_SelectedDateChanged
        RemoveHandler dpWPDeadlineAfgewikkeld.SelectedDateChanged, AddressOf dpWPDeadlineAfgewikkeld_SelectedDateChanged
        ' The new table holds the rubric's row at index 0, which the calendar, reset and confirm
        ' handlers all read.
        priv_PMdtAfrondingsDeadlines = New DataTable
        _database.GetData(sqlStringVulGrd, priv_PMdtAfrondingsDeadlines)
        grdInstructie.DataContext = priv_PMdtAfrondingsDeadlines
        AddHandler dpWPDeadlineUitgevoerd.SelectedDateChanged, AddressOf dpWPDeadlineUitgevoerd_SelectedDateChanged
        AddHandler dpWPDeadlineGecontroleerd.SelectedDateChanged, AddressOf dpWPDeadlineGecontroleerd_SelectedDateChanged
        AddHandler dpWPDeadlineAfgewikkeld.SelectedDateChanged, AddressOf dpWPDeadlineAfgewikkeld_SelectedDateChanged
        ' Checkbox locking depends on the checkbox states set in the loop above, so it must run
        ' after it.
        CheckAvailabilityCheckBoxes()
	End Sub

	''' <summary>
	''' When a picker's calendar opens on an empty deadline, it shows today's month. A deadline
	''' already filled in leaves DisplayDate unchanged. Expects the table to hold at least one row.
	''' </summary>
	Private Sub SetDefaultDateCalendar_Deadlines(ByVal dt As DataTable, dp As BRANODEX.DatePicker, sFieldName As String)
		Dim dr As DataRow = dt.Rows(0)
		If Not dr Is Nothing Then
			With dr
                If .Item(sFieldName & "") Is DBNull.Value Then
                    dp.DisplayDate = Today
                End If
            End With
		End If
	End Sub
	
	''' <summary>
	''' The three SelectedDateChanged handlers differ only in which picker and which confirm/reset
	''' button pair they pass to CheckDeadline.
	''' </summary>
	Private Sub dpWPDeadlineUitgevoerd_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
		CheckDeadline(dpWPDeadlineUitgevoerd, cmdBevestigDeadlineUitgevoerd, cmdResetDeadlineUitgevoerd)
	End Sub
	
	Private Sub dpWPDeadlineGecontroleerd_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
		CheckDeadline(dpWPDeadlineGecontroleerd, cmdBevestigDeadlineGecontroleerd, cmdResetDeadlineGecontroleerd)
    End Sub

    Private Sub dpWPDeadlineAfgewikkeld_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
        CheckDeadline(dpWPDeadlineAfgewikkeld, cmdBevestigDeadlineAfgewikkeld, cmdResetDeadlineAfgewikkeld)
    End Sub

	''' <summary>
	''' Each CalendarOpened handler passes the deadline column that belongs to its picker.
	''' </summary>
	Private Sub dpWPDeadlineUitgevoerd_CalendarOpened(sender As Object, e As RoutedEventArgs)
		SetDefaultDateCalendar_Deadlines(priv_PMdtAfrondingsDeadlines, dpWPDeadlineUitgevoerd, "UitgevoerdDeadline")
	End Sub
	
	Private Sub dpWPDeadlineGecontroleerd_CalendarOpened(sender As Object, e As RoutedEventArgs)
		SetDefaultDateCalendar_Deadlines(priv_PMdtAfrondingsDeadlines, dpWPDeadlineGecontroleerd, "GecontroleerdDeadline")
	End Sub

    Private Sub dpWPDeadlineAfgewikkeld_CalendarOpened(sender As Object, e As RoutedEventArgs)
        SetDefaultDateCalendar_Deadlines(priv_PMdtAfrondingsDeadlines, dpWPDeadlineAfgewikkeld, "AfgewikkeldDeadline")
    End Sub

    ''' <summary>
    ''' Each reset handler restores its own deadline column and disables its own button pair.
    ''' </summary>
    Private Sub cmdResetDeadlineUitgevoerd_Click(sender As Object, e As RoutedEventArgs)
        ResetDeadlines(priv_PMdtAfrondingsDeadlines, "UitgevoerdDeadline", cmdBevestigDeadlineUitgevoerd, cmdResetDeadlineUitgevoerd)
    End Sub

    Private Sub cmdResetDeadlineGecontroleerd_Click(sender As Object, e As RoutedEventArgs)
        ResetDeadlines(priv_PMdtAfrondingsDeadlines, "GecontroleerdDeadline", cmdBevestigDeadlineGecontroleerd, cmdResetDeadlineGecontroleerd)
    End Sub

    Private Sub cmdResetDeadlineAfgewikkeld_Click(sender As Object, e As RoutedEventArgs)
        ResetDeadlines(priv_PMdtAfrondingsDeadlines, "AfgewikkeldDeadline", cmdBevestigDeadlineAfgewikkeld, cmdResetDeadlineAfgewikkeld)
    End Sub

    ''' <summary>
    ''' All three confirm handlers write to tblGeleideAccContrRubrieken keyed by IDRubr, each for
    ''' its own deadline column.
    ''' </summary>
    Private Sub cmdBevestigDeadlineUitgevoerd_Click(sender As Object, e As RoutedEventArgs)
        OpslaanDeadlines(priv_PMdtAfrondingsDeadlines, "tblGeleideAccContrRubrieken", "IDRubr", "UitgevoerdDeadline", cmdBevestigDeadlineUitgevoerd, cmdResetDeadlineUitgevoerd)
    End Sub

    Private Sub cmdBevestigDeadlineGecontroleerd_Click(sender As Object, e As RoutedEventArgs)
        OpslaanDeadlines(priv_PMdtAfrondingsDeadlines, "tblGeleideAccContrRubrieken", "IDRubr", "GecontroleerdDeadline", cmdBevestigDeadlineGecontroleerd, cmdResetDeadlineGecontroleerd)
    End Sub

    Private Sub cmdBevestigDeadlineAfgewikkeld_Click(sender As Object, e As RoutedEventArgs)
        OpslaanDeadlines(priv_PMdtAfrondingsDeadlines, "tblGeleideAccContrRubrieken", "IDRubr", "AfgewikkeldDeadline", cmdBevestigDeadlineAfgewikkeld, cmdResetDeadlineAfgewikkeld)
    End Sub

	''' <summary>
	''' Compares a picked stage deadline with Gepland in row 0 of priv_PMdtDeadline. A later date
	''' shows a warning and disables both confirm and reset. Every other case enables both,
	''' including a cleared picker or a NULL Gepland. A date two days after Gepland is refused; the
	''' same day passes, because only strictly later dates fail.
	''' </summary>
	Private Sub CheckDeadline(ByVal dpDatePicker As BRANODEX.DatePicker, cmd As Button, cmd2 As Button)
		If dpDatePicker.SelectedDate IsNot Nothing Then
			Dim dtNieuweDatum As DateTime = dpDatePicker.SelectedDate.Value
			'--- check op WP-deadline
			Dim drDeadline As DataRow = priv_PMdtDeadline.Rows(0)
			If Not drDeadline Is Nothing Then
				If drDeadline("Gepland") IsNot DBNull.Value Then
					Dim dtGeplandeDatum As Date = drDeadline("Gepland")
					If dtGeplandeDatum < dtNieuweDatum Then
                        PMmisc.msgBoxInfo($"De door u ingevoerde wekkerdatum ligt verder in de tijd dan de algemene deadline voor dit werkprogramma! Kies een andere datum s.v.p.", MessageBoxButton.OK, Me)
                        cmd.IsEnabled = False
						cmd2.IsEnabled = False
					Else
						cmd.IsEnabled = True
						cmd2.IsEnabled = True
					End If
				Else
					cmd.IsEnabled = True
					cmd2.IsEnabled = True
				End If
			Else
				cmd.IsEnabled = True
				cmd2.IsEnabled = True
			End If
		Else
			cmd.IsEnabled = True
			cmd2.IsEnabled = True
		End If
	End Sub

	''' <summary>
	''' Returns False, after showing a message, when dDate is earlier than the latest stage deadline
	''' of any rubric for pub_iSelectieJaar and pub_iRelatieID. Otherwise it returns True.
	''' </summary>
	Private Function CheckDeadlineOverall(dDate As Date) As Boolean
        ' Each UNION branch yields the maximum of one deadline column, giving up to three rows.
        ' The same year and relation pair is passed three times to fill placeholders {0} to {5}.
        Dim sqlString As String = String.Format(" SELECT Max(UitgevoerdDeadline) AS DeadlineDate
                                  FROM tblGeleideAccContrRubrieken 
                                  INNER JOIN tblGeleideAccControle ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID
                                  WHERE Jaar = {0}
                                  AND tblGeleideAccControle.RelatieID={1}
                                  UNION
                                  SELECT Max(GecontroleerdDeadline) AS DeadlineDate
                                  FROM tblGeleideAccContrRubrieken 
                                  INNER JOIN tblGeleideAccControle ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID
                                  WHERE Jaar = {2}
                                  AND tblGeleideAccControle.RelatieID={3}
                                  UNION
                                  SELECT Max(AfgewikkeldDeadline) AS DeadlineDate
                                  FROM tblGeleideAccContrRubrieken 
                                  INNER JOIN tblGeleideAccControle ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID
                                  WHERE Jaar = {4}
                                  AND tblGeleideAccControle.RelatieID={5}", pub_iSelectieJaar, pub_iRelatieID, pub_iSelectieJaar, pub_iRelatieID, pub_iSelectieJaar, pub_iRelatieID)
        Dim dt As New DataTable
        _database.GetData(sqlString, dt)
        Dim dDeadline As DateTime
		' Starts at the default Date, so when every maximum is NULL nothing is larger and any
		' dDate passes. With maxima a, NULL and c, where c is latest, c becomes the bound; a dDate
		' equal to c passes because the test is strict.
		Dim dDeadlineOverall As Date
		For Each dr As DataRow In dt.Rows
			If dr("DeadlineDate") IsNot DBNull.Value Then
				dDeadline = dr("DeadlineDate")
				If dDeadline > dDeadlineOverall Then
					dDeadlineOverall = dDeadline
				End If
			End If
		Next
		If dDate < dDeadlineOverall Then
			PMmisc.msgBoxInfo($"De door u ingevoerde deadline ligt vroeger in de tijd dan een of meer van de instructie-wekkers in het werkprogramma! " &
					   $"De laatste instructie-wekker heeft de datum: {dDeadlineOverall.ToShortDateString}. " &
					   $"Kies een andere datum s.v.p.", MessageBoxButton.OK, Nothing)
			Return False
		End If
		Return True
	End Function

	''' <summary>
	''' Undoes an unconfirmed deadline edit by copying the column's Original value back into row 0,
	''' then disables the stage's confirm and reset buttons. A Nothing or empty table changes
	''' nothing, including the buttons.
	''' </summary>
	Private Sub ResetDeadlines(ByVal dt As DataTable, sFieldName As String, cmd As Button, cmd2 As Button)
		If Not dt Is Nothing Then
			If dt.Rows.Count <> 0 Then
				Dim dr As DataRow = dt.Rows(0)
				If Not dr Is Nothing Then
					With dr
                        ' Equals compares boxed values, so two DBNull values count as equal and an
                        ' unchanged NULL is not written back.
                        If (.Item(sFieldName & "", DataRowVersion.Original)).Equals(.Item(sFieldName & "")) = False Then
                            .Item(sFieldName & "") = .Item(sFieldName & "", DataRowVersion.Original)
                        End If
                    End With
					cmd.IsEnabled = False
					cmd2.IsEnabled = False
				End If
			End If
		End If
    End Sub

    ''' <summary>
    ''' Writes one deadline column of row 0 to sTableName, keyed by the row's sIDfield value, only
    ''' when its current value differs from Original. An unchanged column leaves the buttons as they
    ''' are.
    ''' </summary>
    Private Sub OpslaanDeadlines(ByVal dt As DataTable, sTableName As String, sIDfield As String, sFieldName As String, cmd As Button, cmd2 As Button)
        Dim dr As DataRow = dt.Rows(0)
        If Not dr Is Nothing Then
            With dr
                If (.Item(sFieldName & "", DataRowVersion.Original)).Equals(.Item(sFieldName & "")) = False Then
                    ' The update set holds only this column, as a Date or as DBNull to clear it,
                    ' so other pending deadline edits in the same row are not sent.
                    Dim sqlValuesToUpdate As New Hashtable
                    If (.Item(sFieldName & "", DataRowVersion.Original)).Equals(.Item(sFieldName & "")) = False Then
                        If .Item(sFieldName & "") IsNot DBNull.Value Then
                            sqlValuesToUpdate.Add(sFieldName & "", CDate(.Item(sFieldName & "")))
                        Else
                            sqlValuesToUpdate.Add(sFieldName & "", DBNull.Value)
                        End If
                    End If

                    Dim sqlWhereValues As New Hashtable
                    ' CInt needs the key to fit the Integer range.
                    sqlWhereValues.Add(sIDfield & "", CInt(.Item(sIDfield & "")))

                    _database.UpdateRecords(sTableName, sqlValuesToUpdate, sqlWhereValues)
                    ' Only an error-free update accepts the column. Otherwise the column keeps
                    ' differing from Original and is sent again on the next confirm. The buttons
                    ' are turned off in both cases.
                    If _database.ErrorCount = 0 Then AccepteerVeld(dr, sFieldName & "")
                    cmd.IsEnabled = False
                    cmd2.IsEnabled = False
                End If
            End With
        End If
    End Sub

	Private Sub AccepteerVeld(dr As DataRow, sFieldName As String)
		' Makes the saved value of this column the new Original; pending edits in other columns stay pending.
		RemoveHandler dpWPDeadlineUitgevoerd.SelectedDateChanged, AddressOf dpWPDeadlineUitgevoerd_SelectedDateChanged
		RemoveHandler dpWPDeadlineGecontroleerd.SelectedDateChanged, AddressOf dpWPDeadlineGecontroleerd_SelectedDateChanged
		RemoveHandler dpWPDeadlineAfgewikkeld.SelectedDateChanged, AddressOf dpWPDeadlineAfgewikkeld_SelectedDateChanged
		' AcceptChanges commits every column at once, so every other changed column is parked
		' first. Its current value is remembered and replaced by Original, the row is committed,
		' and the value is written back. For example, if UitgevoerdDeadline is saved while
		' GecontroleerdDeadline holds an unsaved date, that date is reverted, the commit runs, and
		' the date returns still differing from Original.
		Dim lstKolommen As New List(Of DataColumn)
		Dim lstWaarden As New List(Of Object)
		For Each col As DataColumn In dr.Table.Columns
			' Equals on boxed values treats two DBNull values as equal, so columns that are NULL
			' in both versions are not parked.
			If col.ColumnName <> sFieldName AndAlso Not dr(col, DataRowVersion.Original).Equals(dr(col)) Then
				lstKolommen.Add(col)
				lstWaarden.Add(dr(col))
				dr(col) = dr(col, DataRowVersion.Original)
			End If
		Next
		dr.AcceptChanges()
		For i As Integer = 0 To lstKolommen.Count - 1
			dr(lstKolommen(i)) = lstWaarden(i)
		Next
		' The handlers were detached for the whole shuffle and are attached again only once the
		' row holds its final values.
		AddHandler dpWPDeadlineUitgevoerd.SelectedDateChanged, AddressOf dpWPDeadlineUitgevoerd_SelectedDateChanged
		AddHandler dpWPDeadlineGecontroleerd.SelectedDateChanged, AddressOf dpWPDeadlineGecontroleerd_SelectedDateChanged
		AddHandler dpWPDeadlineAfgewikkeld.SelectedDateChanged, AddressOf dpWPDeadlineAfgewikkeld_SelectedDateChanged
	End Sub

	''' <summary>
	''' Locks a stage's completed checkbox once the next stage is also completed. Execution locks
	''' when control is done, and control locks when completion is done; the completion box is never
	''' locked here. IsChecked is nullable, and an indeterminate state counts as not checked.
	''' </summary>
	Private Sub CheckAvailabilityCheckBoxes()
		If chkUitvoeringAfgerond.IsChecked = True And chkControleAfgerond.IsChecked = True Then
			chkUitvoeringAfgerond.IsHitTestVisible = False
			chkUitvoeringAfgerond.Focusable = False
		Else
			chkUitvoeringAfgerond.IsHitTestVisible = True
			chkUitvoeringAfgerond.Focusable = True
		End If
		If chkControleAfgerond.IsChecked = True And chkAfwikkelingAfgerond.IsChecked = True Then
			chkControleAfgerond.IsHitTestVisible = False
			chkControleAfgerond.Focusable = False
		Else
			chkControleAfgerond.IsHitTestVisible = True
			chkControleAfgerond.Focusable = True
		End If
	End Sub

    ''' <summary>
    ''' The first click into an unfocused comment box is marked handled and only gives the box
    ''' focus. This keeps the box's own click handling from moving the caret that the GotFocus
    ''' handler places near the stamp. The handler uses sender, so it works for any TextBox it is
    ''' attached to.
    ''' </summary>
    Private Sub txtUitvoeringCommentaar_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Dim cComment As TextBox = TryCast(sender, TextBox)
        If cComment.IsKeyboardFocusWithin = False Then
            e.Handled = True
            cComment.Focus()
        End If
    End Sub
	
	''' <summary>
	''' On focus, the box saves its earlier text, placeholder included, in
	''' priv_sOorspronkelijkeTekstUitvoering and drops the placeholder. It then adds a stamp in
	''' front with App.PersoneelsID and the current time, followed by three line breaks.
	''' </summary>
	Private Sub txtUitvoeringCommentaar_GotFocus(sender As Object, e As RoutedEventArgs)
		priv_sOorspronkelijkeTekstUitvoering = txtUitvoeringCommentaar.Text
		If txtUitvoeringCommentaar.Text = "Commentaar bij uitvoering..." Then
			txtUitvoeringCommentaar.Text = ""
		End If
		Dim stxt As String = "Door " & App.PersoneelsID & " d.d. " & DateTime.Now.ToString() & ": "
		' The caret goes to the stamp length plus one, so a 40-character stamp gives
		' SelectionStart 41.
		Dim iCurs As Integer = (stxt.Length) + 1
		txtUitvoeringCommentaar.Text = stxt & System.Environment.NewLine & System.Environment.NewLine &
			System.Environment.NewLine & txtUitvoeringCommentaar.Text
		txtUitvoeringCommentaar.SelectionStart = iCurs
		' The stamped text is kept so that LostKeyboardFocus can tell whether anything was typed.
		priv_sAangevuldeTekstUitvoering = txtUitvoeringCommentaar.Text
	End Sub

	''' <summary>
	''' If the stamped text is unchanged, nothing was added: the text from before focus, placeholder
	''' included, is put back and nothing is saved. Any edit saves the whole text, stamp and earlier
	''' comments included, under CommentaarUitgevoerd.
	''' </summary>
	Private Sub txtUitvoeringCommentaar_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
		If txtUitvoeringCommentaar.Text = priv_sAangevuldeTekstUitvoering Then
			txtUitvoeringCommentaar.Text = priv_sOorspronkelijkeTekstUitvoering
		Else
			OpslaanCommentaar("CommentaarUitgevoerd", "Uitgevoerd", txtUitvoeringCommentaar.Text)
		End If
	End Sub

	''' <summary>
	''' Same flow as the execution box but for control; here the stamp ends in ":" with no trailing
	''' space.
	''' </summary>
	Private Sub txtControleCommentaar_GotFocus(sender As Object, e As RoutedEventArgs)
		priv_sOorspronkelijkeTekstControle = txtControleCommentaar.Text
		If txtControleCommentaar.Text = "Commentaar bij controle..." Then
			txtControleCommentaar.Text = ""
		End If
		Dim stxt As String = "Door " & App.PersoneelsID & " d.d. " & DateTime.Now.ToString() & ":"
		Dim iCurs As Integer = (stxt.Length) + 1
		txtControleCommentaar.Text = stxt & System.Environment.NewLine & System.Environment.NewLine &
			System.Environment.NewLine & txtControleCommentaar.Text
		txtControleCommentaar.SelectionStart = iCurs
		priv_sAangevuldeTekstControle = txtControleCommentaar.Text
	End Sub

	''' <summary>
	''' Same compare-then-save rule, writing to CommentaarGecontroleerd.
	''' </summary>
	Private Sub txtControleCommentaar_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
		If txtControleCommentaar.Text = priv_sAangevuldeTekstControle Then
			txtControleCommentaar.Text = priv_sOorspronkelijkeTekstControle
		Else
			OpslaanCommentaar("CommentaarGecontroleerd", "Gecontroleerd", txtControleCommentaar.Text)
		End If
	End Sub
	
	''' <summary>
	''' Same stamping for the completion box, with its before and after texts kept in the
	''' Afwikkeling fields.
	''' </summary>
	Private Sub txtAfwikkelingCommentaar_GotFocus(sender As Object, e As RoutedEventArgs)
		priv_sOorspronkelijkeTekstAfwikkeling = txtAfwikkelingCommentaar.Text
		If txtAfwikkelingCommentaar.Text = "Commentaar bij afwikkeling..." Then
			txtAfwikkelingCommentaar.Text = ""
		End If
		Dim stxt As String = "Door " & App.PersoneelsID & " d.d. " & DateTime.Now.ToString() & ":"
		Dim iCurs As Integer = (stxt.Length) + 1
		txtAfwikkelingCommentaar.Text = stxt & System.Environment.NewLine & System.Environment.NewLine &
			System.Environment.NewLine & txtAfwikkelingCommentaar.Text
		txtAfwikkelingCommentaar.SelectionStart = iCurs
		priv_sAangevuldeTekstAfwikkeling = txtAfwikkelingCommentaar.Text
	End Sub

End Class
