' Keeps the progress-control settings for the work code selected in lvwWerkcodes, on two tabs. Tab
' 1 keeps the list of people who monitor that work code: it inserts and deletes rows in
' tblVoortgangscontrolePersonen and then reloads the list. Tab 2 loads deadline texts, day limits
' and a period count from tblVoortgangsControle, checks what the user changed and writes it back.
' It then refreshes the month and deadline calendars. Each handler reads the work code from the
' current row of lvwWerkcodes, and VulDeadlineGegevens is the load path that fills tab 2 and then
' the monitor list.
Imports System.Security.Permissions
Imports BRANODEX.Configuration
Imports BRANODEX.Services
Imports BRANODEX.CompositeControls
Imports Microsoft.Win32
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Partial Public Class ProgressWindow
    Inherits System.Windows.Window

#Region "Tab1 monitoring"

#Region "Routines voor context menu van listview"

    ''' <summary>
    ''' Sets which items of the monitor list's context menu are enabled, based on whether the
    ''' selected row has a person name. Item 0 is only ever switched on here, never off. Item 1 is
    ''' disabled when the name is empty. It is also disabled when the lookup throws, for example
    ''' when no row is selected.
    ''' </summary>
    Private Sub lvwMonitoren_ContextMenuOpening(ByVal sender As Object, ByVal e As Controls.ContextMenuEventArgs)
        'Conditionals which menu items in the popup menu of the Listview Monitoren to enable.
        Dim cm As ContextMenu = Me.FindResource("ListViewContextMenuMonitoren")
        Try
            Dim sVal As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMonitoren), "NaamPersoneel").ToString
            If sVal = "" Then
                CType(cm.Items.Item(1), MenuItem).IsEnabled = False
            Else
                CType(cm.Items.Item(0), MenuItem).IsEnabled = True
                CType(cm.Items.Item(1), MenuItem).IsEnabled = True
            End If
        Catch ex As Exception
            'If nothing is selected then disable the menu item
            CType(cm.Items.Item(1), MenuItem).IsEnabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Enables the grid that acts as the delete button only when a row is selected and that row has
    ''' a non-empty NaamPersoneel. Opacity 0.5 dims the grid so it looks disabled, and opacity 1
    ''' restores it.
    ''' </summary>
    Private Sub lvwMonitoren_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        If lvwMonitoren.SelectedIndex > -1 Then
            Dim sVal As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMonitoren), "NaamPersoneel").ToString
            If sVal = "" Then
                'disable verwijder button
                grdVerwijderMonitor.IsEnabled = False
                grdVerwijderMonitor.Opacity = 0.5
            Else
                'enable verwijder button
                grdVerwijderMonitor.IsEnabled = True
                grdVerwijderMonitor.Opacity = 1
            End If
        Else
            grdVerwijderMonitor.IsEnabled = False
            grdVerwijderMonitor.Opacity = 0.5
        End If
    End Sub

    ''' <summary>
    ''' Starts adding a monitor by enabling the person combo and opening its drop-down. Picking an
    ''' entry then raises cmbNieuweMonitor_SelectionChanged, which does the insert.
    ''' </summary>
    Private Sub mnuMonitorToevoegen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        cmbNieuweMonitor.IsEnabled = True
        cmbNieuweMonitor.Focus()
        cmbNieuweMonitor.IsDropDownOpen = True
    End Sub

    ''' <summary>
    ''' Inserts the chosen person as a monitor of the selected work code, reloads the list and
    ''' selects the new person in it.
    ''' </summary>
    Private Sub cmbNieuweMonitor_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        ' The IsEnabled guard means a selection change only inserts after
        ' mnuMonitorToevoegen_Click has enabled the combo; while the combo is disabled, selection
        ' changes do nothing here.
        If cmbNieuweMonitor.IsEnabled Then

            Dim iPersoonID As Integer = 0
            ' If the combo row cannot be read, the exception is swallowed and iPersoonID keeps its
            ' initial value of 0.
            Try
                iPersoonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweMonitor), "PersoonID")
            Catch ex As Exception
            End Try

            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Werkcode").ToString

            ' Single quotes in the work code are doubled so that they stay inside the SQL string
            ' literal.
            Dim sSQL = " INSERT INTO tblVoortgangscontrolePersonen (Werkcode, PersoonID) VALUES ('" & sWerkcode.Replace("'", "''") & "', " & iPersoonID & ")"
            _mainDatabase.ExecSQL(sSQL)
            ' The list is rebound before the new person is searched for, so that the row for the
            ' new person is present when SelectDataRowInListView runs.
            VulMonitoren(sWerkcode)
            cmdMonitoren_Click(Nothing, Nothing)
            'select new user in listview
            If lvwMonitoren.Items.Count > 0 Then
                ' The new row is found by its PersoonID, and ScrollIntoView uses the resulting
                ' SelectedIndex to bring that row into view.
                PMmisc.SelectDataRowInListView(lvwMonitoren, "PersoonID", iPersoonID.ToString)
                lvwMonitoren.ScrollIntoView(lvwMonitoren.Items.Item(lvwMonitoren.SelectedIndex))
            End If

        End If
        ' Restores the normal cursor and clears the application-wide override that was set at the
        ' start.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the link between the selected monitor and the selected work code, then reloads the
    ''' list. Any exception, such as having no monitor row selected, is swallowed, and the cursor is
    ''' still restored afterwards.
    ''' </summary>
    Private Sub mnuMonitorVerwijderen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Try

            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMonitoren), "PersoonID")
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Werkcode").ToString

            ' The delete matches on both Werkcode and PersoonID, so the same person stays a
            ' monitor of every other work code.
            Dim sSQL = " Delete FROM tblVoortgangscontrolePersonen WHERE Werkcode='" & sWerkcode.Replace("'", "''") & "' AND PersoonID=" & iPersoonID & "" & ""
            _mainDatabase.ExecSQL(sSQL)
            VulMonitoren(sWerkcode)

            cmdMonitoren_Click(Nothing, Nothing)

        Catch ex As Exception
            'do not any action
        End Try
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#End Region

#Region "Tab2 Deadlinebepaling"

    ''' <summary>
    ''' Reloads the deadline settings from the database and throws away any unsaved edits in tab 2.
    ''' Focus then returns to the first text field.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        VulDeadlineGegevens()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        txtTekstOntvangen.Focus()
    End Sub
    ''' <summary>
    ''' Rebuilds the calendars from the values currently shown, without saving them. The deadline
    ''' calendars are skipped when the Categorie column is "Jaarrekening". That check uses the
    ''' category text, while VulDeadlineGegevens uses the IsPlandatum column.
    ''' </summary>
    Private Sub cmdBerekenen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Eerst kalenders vullen
        VulMaandKalenders()
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Categorie").ToString <> "Jaarrekening" Then VulDeadlineKalenders() 'Behalve bij werkcodeGroep Jaarrekening ; die bestaat alleen op klant!) 
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        txtTekstOntvangen.Focus()

    End Sub
    ''' <summary>
    ''' Saves tab 2 for the selected work code, but only if CheckValues accepts the input. Because
    ''' of that check, the CInt calls below get whole numbers or "0". After saving, the calendars
    ''' and the yearly work per client are refreshed.
    ''' </summary>
    Private Sub cmdBevestigen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        'First check values entered by user
        If CheckValues() Then

            Me.Cursor = System.Windows.Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Werkcode").ToString
            Dim primaryKeysTable As New Hashtable
            primaryKeysTable.Add("Werkcode", sWerkcode)

            Dim fieldsTable As New Hashtable

            ' Turns the combo text into the number of periods per year that is stored. "per 4
            ' weken" gives 13, because 52 weeks divided by 4 is 13. Any other text leaves the
            ' value at 0. VulDeadlineGegevens turns the number back into text using the same list.
            Dim Periodes As Integer = 0
            If cmbPeriodes.Text = "per jaar" Then
                Periodes = 1
            ElseIf cmbPeriodes.Text = "per half jaar" Then
                Periodes = 2
            ElseIf cmbPeriodes.Text = "per kwartaal" Then
                Periodes = 4
            ElseIf cmbPeriodes.Text = "per maand" Then
                Periodes = 12
            ElseIf cmbPeriodes.Text = "per 4 weken" Then
                Periodes = 13
            End If

            fieldsTable.Add("Periodes", Periodes)
            ' Each description text goes through PMfuncties.LimitString with a limit of 254 before
            ' it is written.
            fieldsTable.Add("tekstDatumOntvangen", PMfuncties.LimitString(txtTekstOntvangen.Text, 254))
            fieldsTable.Add("tekstDatumBespreken", PMfuncties.LimitString(txtTekstBespreken.Text, 254))
            fieldsTable.Add("tekstDatumBehandelen", PMfuncties.LimitString(txtTekstBehandelen.Text, 254))
            fieldsTable.Add("tekstDatumVerzenden", PMfuncties.LimitString(txtTekstVerzenden.Text, 254))
            fieldsTable.Add("LimietDatumOntvangen", CInt(txtDagenNaOntvangen.Text))
            fieldsTable.Add("LimietDatumBespreken", CInt(txtDagenNaBespreken.Text))
            fieldsTable.Add("LimietDatumBehandelen", CInt(txtDagenNaBehandelen.Text))
            fieldsTable.Add("LimietDatumVerzenden", CInt(txtDagenNaVerzenden.Text))

            ' Only the row whose Werkcode matches the key in primaryKeysTable is updated.
            _mainDatabase.UpdateRecords("tblVoortgangsControle", fieldsTable, primaryKeysTable)

            ' When the database layer reports errors, the text of error 1 is shown to the user.
            ' The calendar refresh below still runs whether or not the save worked.
            If _mainDatabase.ErrorCount > 0 Then
                Dim sErrormessage As String = _mainDatabase.GetErrorText(1)
                PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine &
                                                         Environment.NewLine &
                                                         "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine &
                                                         Environment.NewLine &
                                                         "SQL Server foutmelding: " & sErrormessage, "", Me)
            End If

            'refresh maandkalenders
            VulMaandKalenders()

            If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Categorie").ToString <> "Jaarrekening" Then VulDeadlineKalenders() 'Behalve bij de werkcodeGroep Jaarrekening omdat die alleen bij klanten voorkomt

            VulJaarWerkzaamhedenPerKlant()

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            txtTekstOntvangen.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Fills every tab 2 control from the tblVoortgangsControle row for the selected work code. It
    ''' then sets the layout for plan-date categories, rebuilds the calendars and loads the
    ''' monitors. If no row matches, the text boxes keep their old contents and iPeriodes stays 0.
    ''' </summary>
    Private Sub VulDeadlineGegevens()
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Werkcode").ToString

        Dim sSQL As String
        sSQL = " SELECT * FROM tblVoortgangsControle WHERE Werkcode='" & sWerkcode.Replace("'", "''") & "'"

        Dim iPeriodes As Integer = 0
        Dim dt As New DataTable
        _mainDatabase.GetData(sSQL, dt)
        ' Only one row is expected per work code. If there were several, the values of the last
        ' row would be the ones left on screen.
        For Each dr As DataRow In dt.Rows

            txtTekstOntvangen.Text = dr.Item("tekstDatumOntvangen").ToString
            txtTekstBespreken.Text = dr.Item("tekstDatumBespreken").ToString
            txtTekstBehandelen.Text = dr.Item("tekstDatumBehandelen").ToString
            txtTekstVerzenden.Text = dr.Item("tekstDatumVerzenden").ToString

            ' A missing day limit is shown as "0". CheckValues also treats 0 as a deadline that is
            ' not used.
            If dr.Item("LimietDatumOntvangen") IsNot DBNull.Value Then
                txtDagenNaOntvangen.Text = dr.Item("LimietDatumOntvangen").ToString
            Else
                txtDagenNaOntvangen.Text = "0"
            End If
            If dr.Item("LimietDatumBespreken") IsNot DBNull.Value Then
                txtDagenNaBespreken.Text = dr.Item("LimietDatumBespreken").ToString
            Else
                txtDagenNaBespreken.Text = "0"
            End If
            If dr.Item("LimietDatumBehandelen") IsNot DBNull.Value Then
                txtDagenNaBehandelen.Text = dr.Item("LimietDatumBehandelen").ToString
            Else
                txtDagenNaBehandelen.Text = "0"
            End If
            If dr.Item("LimietDatumVerzenden") IsNot DBNull.Value Then
                txtDagenNaVerzenden.Text = dr.Item("LimietDatumVerzenden").ToString
            Else
                txtDagenNaVerzenden.Text = "0"
            End If

            If dr.Item("Periodes") IsNot DBNull.Value Then
                ' The value is converted to Integer implicitly. A missing value defaults to 13,
                ' which is four-week periods.
                iPeriodes = dr.Item("Periodes")
            Else
                iPeriodes = 13 '13= per 4 weken
            End If

        Next

        lblWerkcode1.Text = sWerkcode
        lblOmschrijving1.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Omschrijving").ToString
        Dim sCategorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Categorie").ToString
        Dim isPlandatum As Boolean = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "IsPlandatum")
        lblCategorie.Text = sCategorie
#Region "Categorie WerkcodeGroep"
        lblWerkcodeGroep.Text = getWerkcodeGroepOmschrijving(sCategorie)
#End Region
#Region "Categorie plandatum"
        ' A plan-date work code has one period, and its deadlines count back from a date stored
        ' per client. Because of that, recalculating is disabled, the calendar and its checkboxes
        ' are hidden, and an explanation is shown in their place.
        If isPlandatum Then '=Jaarrekening
            ' This is set before the mapping below, so the combo always shows "per jaar" for
            ' plan-date work codes.
            iPeriodes = 1 'forceer naar jaarafsluiting
            cmbPeriodes.IsEnabled = False
            cmdBerekenen.IsEnabled = False
            lblDeadlineTekstOntvangen.Text = "dagen vóór plandatum"
            lblDeadlineTekstBespreken.Text = "dagen vóór plandatum"
            lblDeadlineTekstBehandelen.Text = "dagen vóór plandatum"
            lblDeadlineTekstVerzenden.Text = "dagen vóór plandatum"
            scrollKalender.Visibility = Windows.Visibility.Hidden
            Dim sInfotekst As String = "De door u geselecteerde werkzaamheid valt onder de categorie  '" & sCategorie.ToLower() & "'. Deze categorie kent maar 1 periode en de deadlines worden bepaald door de 'Plandatum " & sCategorie.ToLower() & "', welke op klantenniveau wordt vastgelegd (zie de Tab 'Voortgangs-klanten').  De kalender kan dus niet worden gevuld voor deze categorie werkzaamheden, omdat voor elke klant afzonderlijk een deadline-berekening dient te worden gemaakt."
            lblInfoTekstJaarrekening.Text = sInfotekst
            lblInfoTekstJaarrekening.Visibility = Windows.Visibility.Visible
            chkToonOntvangen.Visibility = Windows.Visibility.Hidden
            chkToonBespreken.Visibility = Windows.Visibility.Hidden
            chkToonBehandelen.Visibility = Windows.Visibility.Hidden
            chkToonVerzenden.Visibility = Windows.Visibility.Hidden
            chkVoorbeeldOntvangen.Visibility = Windows.Visibility.Hidden
            chkVoorbeeldBespreken.Visibility = Windows.Visibility.Hidden
            chkVoorbeeldBehandelen.Visibility = Windows.Visibility.Hidden
            chkVoorbeeldVerzenden.Visibility = Windows.Visibility.Hidden
        Else
            cmbPeriodes.IsEnabled = True
            cmdBerekenen.IsEnabled = True
            lblDeadlineTekstOntvangen.Text = "dagen na het einde van elke periode"
            lblDeadlineTekstBespreken.Text = "dagen na het einde van elke periode"
            lblDeadlineTekstBehandelen.Text = "dagen na het einde van elke periode"
            lblDeadlineTekstVerzenden.Text = "dagen na het einde van elke periode"
            scrollKalender.Visibility = Windows.Visibility.Visible
            lblInfoTekstJaarrekening.Visibility = Visibility.Hidden ' Hidden ipv Collapsed, want UI stortte in op lblInfoTekstJaarrekening.Text = sInfotekst
            chkToonOntvangen.Visibility = Windows.Visibility.Visible
            chkToonBespreken.Visibility = Windows.Visibility.Visible
            chkToonBehandelen.Visibility = Windows.Visibility.Visible
            chkToonVerzenden.Visibility = Windows.Visibility.Visible
            chkVoorbeeldOntvangen.Visibility = Windows.Visibility.Visible
            chkVoorbeeldBespreken.Visibility = Windows.Visibility.Visible
            chkVoorbeeldBehandelen.Visibility = Windows.Visibility.Visible
            chkVoorbeeldVerzenden.Visibility = Windows.Visibility.Visible
        End If
#End Region

        ' Turns the stored period count back into combo text. Any value outside 1, 2, 4, 12 and 13
        ' leaves the combo text as it was.
        If iPeriodes = 1 Then
            cmbPeriodes.Text = "per jaar"
        ElseIf iPeriodes = 2 Then
            cmbPeriodes.Text = "per half jaar"
        ElseIf iPeriodes = 4 Then
            cmbPeriodes.Text = "per kwartaal"
        ElseIf iPeriodes = 12 Then
            cmbPeriodes.Text = "per maand"
        ElseIf iPeriodes = 13 Then
            cmbPeriodes.Text = "per 4 weken"
        End If

        VulMaandKalenders()
        ' The month calendars are always rebuilt, but the deadline calendars are filled only for
        ' work codes without a plan date.
        If Not isPlandatum Then VulDeadlineKalenders() 'behalve bij jaarrekening

        VulMonitoren(sWerkcode)
    End Sub

    ''' <summary>
    ''' Loads the people linked to the work code through tblVoortgangscontrolePersonen, sorted by
    ''' name, and sets the DataTable as the list's DataContext. The delete handler and the selection
    ''' logic depend on the PersoonID and NaamPersoneel columns this query returns.
    ''' </summary>
    Private Sub VulMonitoren(ByVal sWerkcode As String)

        Dim sSQL As String
        sSQL = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsID, tblPersoneelEigen.NaamPersoneel FROM tblPersoneelEigen INNER JOIN tblVoortgangscontrolePersonen ON tblPersoneelEigen.PersoonID = tblVoortgangscontrolePersonen.PersoonID WHERE Werkcode='" & sWerkcode.Replace("'", "''") & "' ORDER BY NaamPersoneel"

        Dim dt As New DataTable
        _mainDatabase.GetData(sSQL, dt)
        lvwMonitoren.DataContext = dt 'bind the sorted lv to datacontext

        lblMonitoren.Text = "Monitor(en) t.b.v. werkcode " & sWerkcode


    End Sub

    ''' <summary>
    ''' Gives the description of a work-code group. Known categories get fixed texts, and "Aangifte"
    ''' and "Aangiftes" share the same text. Any other category is looked up as the Omschrijving
    ''' column in tblWerkcodegroepen, matched on Naam.
    ''' </summary>
    Private Function getWerkcodeGroepOmschrijving(ByVal sCategorie As String) As String
        Dim retstr As String
        Select Case sCategorie
            Case "Jaarrekening"
                retstr = "Werkzaamheden voor het samenstellen van de jaarrekening"
            Case "Controle"
                retstr = "Het verzorgen van de controle"
            Case "Administratie"
                retstr = "Het verzorgen van de administratie"
            Case "Aangifte"
                retstr = "Het verzorgen van de aangifte"
            Case "Aangiftes"
                retstr = "Het verzorgen van de aangifte"
            Case "Salarisverwerking"
                retstr = "Het verzorgen van de salarisverwerking"
            Case "Trust"
                retstr = "Het uitvoeren van trust"
            Case "Advies"
                retstr = "Het verrichten van advieswerkzaamheden"
            Case "Audit Plan"
                retstr = "Werkzaamheden voor het Audit Plan"
            Case "Geen"
                retstr = "Overige werkzaamheden"
            Case Else
                retstr = _mainDatabase.GetValue("Omschrijving", "tblWerkcodegroepen", "Naam='" & sCategorie.Replace("'", "''") & "'").ToString
        End Select
        Return retstr
    End Function

    ''' <summary>
    ''' Checks the four day-limit boxes and returns True only when no message was collected. Error
    ''' messages are added to the front, so the last problem found is listed first. Each problem
    ''' puts focus on the first box.
    ''' </summary>
    Private Function CheckValues() As Boolean
        Dim errMsg = ""

        ' Blank boxes are turned into "0" here, so the later conversions and the all-zero check
        ' see a number.
        If txtDagenNaOntvangen.Text.Trim = "" Then
            txtDagenNaOntvangen.Text = "0"
        End If
        If txtDagenNaBespreken.Text.Trim = "" Then
            txtDagenNaBespreken.Text = "0"
        End If
        If txtDagenNaBehandelen.Text.Trim = "" Then
            txtDagenNaBehandelen.Text = "0"
        End If
        If txtDagenNaVerzenden.Text.Trim = "" Then
            txtDagenNaVerzenden.Text = "0"
        End If

#Region "replace potential . by , in case of nl-NL"
        ' Under nl-NL a dot is rewritten as a comma, so that "2.5" and "2,5" are both caught by
        ' the whole-number check below. The text boxes themselves keep the rewritten text.
        If System.Globalization.CultureInfo.CurrentCulture.ToString = "nl-NL" Then
            txtDagenNaOntvangen.Text = txtDagenNaOntvangen.Text.Replace(".", ",")
            txtDagenNaBespreken.Text = txtDagenNaBespreken.Text.Replace(".", ",")
            txtDagenNaBehandelen.Text = txtDagenNaBehandelen.Text.Replace(".", ",")
            txtDagenNaVerzenden.Text = txtDagenNaVerzenden.Text.Replace(".", ",")
        End If
#End Region

        ' A comma means a decimal number was entered. In that case the other checks are skipped,
        ' and only the whole-number message is shown.
        If txtDagenNaOntvangen.Text.Contains(",") Or txtDagenNaBespreken.Text.Contains(",") Or txtDagenNaBehandelen.Text.Contains(",") Or txtDagenNaVerzenden.Text.Contains(",") Then
            errMsg = "- Gebruik alleen hele getallen!" & Environment.NewLine & errMsg
            txtDagenNaOntvangen.Focus()
            txtDagenNaOntvangen.SelectAll()
        Else

            ' This test only checks that every box converts with CInt. If one does not, the next
            ' two Try blocks also fail, and they swallow their exceptions silently.
            Try
                Dim iTest As Integer = CInt(txtDagenNaOntvangen.Text)
                iTest = CInt(txtDagenNaBespreken.Text)
                iTest = CInt(txtDagenNaBehandelen.Text)
                iTest = CInt(txtDagenNaVerzenden.Text)

            Catch ex As Exception
                errMsg = "- Een of meer van de deadline-velden bevat een onjuiste getalsnotatie!" & Environment.NewLine & errMsg
                txtDagenNaOntvangen.Focus()
                txtDagenNaOntvangen.SelectAll()
            End Try

            Try
                'Check if all deadline fields have 0 values
                If CInt(txtDagenNaOntvangen.Text) = 0 And CInt(txtDagenNaBespreken.Text) = 0 And CInt(txtDagenNaBehandelen.Text) = 0 And CInt(txtDagenNaVerzenden.Text) = 0 Then
                    errMsg = "- Geen van de deadline-velden bevat een waarde!" & Environment.NewLine & errMsg
                    txtDagenNaOntvangen.Focus()
                    txtDagenNaOntvangen.SelectAll()
                End If
            Catch ex As Exception
            End Try

            'check whether 2 or more deadlines end at same date
            Try
                Dim iOntvangen As Integer = CInt(txtDagenNaOntvangen.Text)
                Dim iBespreken As Integer = CInt(txtDagenNaBespreken.Text)
                Dim iBehandelen As Integer = CInt(txtDagenNaBehandelen.Text)
                Dim iVerzenden As Integer = CInt(txtDagenNaVerzenden.Text)
                ' Only positive values are compared, so unused deadlines set to 0 may repeat. For
                ' example, 5, 5, 0, 0 is rejected because Ontvangen equals Bespreken, while 0, 0,
                ' 10, 20 is accepted.
                Dim bDubbeling As Boolean = False

                If iOntvangen > 0 And iBespreken > 0 AndAlso iOntvangen = iBespreken Then bDubbeling = True
                If iOntvangen > 0 And iBehandelen > 0 AndAlso iOntvangen = iBehandelen Then bDubbeling = True
                If iOntvangen > 0 And iVerzenden > 0 AndAlso iOntvangen = iVerzenden Then bDubbeling = True

                If iBespreken > 0 And iBehandelen > 0 AndAlso iBespreken = iBehandelen Then bDubbeling = True
                If iBespreken > 0 And iVerzenden > 0 AndAlso iBespreken = iVerzenden Then bDubbeling = True

                If iBehandelen > 0 And iVerzenden > 0 AndAlso iBehandelen = iVerzenden Then bDubbeling = True

                If bDubbeling Then
                    errMsg = "- Het heeft geen zin twee of meer deadlines van dezelfde werkzaamheid op dezelfde datum te laten eindigen; voer geen dubbele waarden in!" & Environment.NewLine & errMsg
                    txtDagenNaOntvangen.Focus()
                    txtDagenNaOntvangen.SelectAll()
                End If
            Catch
            End Try

        End If

        If errMsg <> "" Then
            PMmisc.msgBoxInfo(errMsg & Environment.NewLine & Environment.NewLine & "Vul correcte waarden in en probeert u het daarna opnieuw.", MessageBoxButton.OK, Me)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Attaches chkMaJan1_Click to each CheckBox found in the WrapPanels of the Grids inside
    ''' grdMaanden. Every child of such a WrapPanel must be a CheckBox, because the loop casts each
    ''' one. Calling this method twice would attach the handler twice, and the two reversals would
    ''' then cancel each other out.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes()
        Dim child, oWrappanel
        Dim grd As Grid = Nothing
        For Each child In grdMaanden.Children
            If TypeOf child Is Grid Then
                grd = CType(child, Grid)
                For Each oWrappanel In grd.Children
                    If TypeOf oWrappanel Is Windows.Controls.WrapPanel Then
                        Dim oWP As Windows.Controls.WrapPanel = CType(oWrappanel, Windows.Controls.WrapPanel)
                        For Each oCheckbox As CheckBox In oWP.Children
                            AddHandler oCheckbox.Click, AddressOf chkMaJan1_Click
                        Next
                    End If
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' A WPF CheckBox changes its own IsChecked state before it raises Click. Setting the value
    ''' back the other way here therefore leaves the box as it was, so a user's click does not
    ''' change the calendar checkboxes.
    ''' </summary>
    Private Sub chkMaJan1_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim clickedCheckbox As CheckBox = TryCast(e.OriginalSource, CheckBox)
        ' uncheck checkbox.
        If clickedCheckbox.IsChecked <> True Then
            clickedCheckbox.IsChecked = True
        ElseIf clickedCheckbox.IsChecked = True Then
            clickedCheckbox.IsChecked = False
        End If
    End Sub
#End Region

End Class
