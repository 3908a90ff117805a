' Manages the progress-control templates and the client list shown in this part of the window.
' Templates from tblVoortgangsControleSjablonen fill cmbSjablonen. Picking one fills
' lvwWerkcodesSjabloon with its linked work codes first, then lvwBeschikbareWerkcodes with the
' remaining codes. Each add or remove shown here writes to tblVoortgangsControleSjablonenWerkcodes
' and reloads both lists in that order. The client part builds pub_PMdtKlanten from tblProgress,
' marks the years with progress from two years back to next year, and keeps a count of ticked
' rows. pub_draggedItemTab2 links the mouse handlers to the drop handler, and
' pub_bToonInactieveKlanten feeds the client query.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Configuration

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

#Region "Declare"

#Region ""

#End Region

#End Region


#Region "Sub Routines"
    ''' <summary>
    ''' Maps 1 to 11 to Dutch month names; every other value, including 0, negative numbers and 13,
    ''' falls to Case Else, so GetMonthName(0) returns "December".
    ''' </summary>
    Private Function GetMonthName(ByVal x As Integer) As String
        Select Case x
            Case 1 : Return "Januari"
            Case 2 : Return "Februari"
            Case 3 : Return "Maart"
            Case 4 : Return "April"
            Case 5 : Return "Mei"
            Case 6 : Return "Juni"
            Case 7 : Return "Juli"
            Case 8 : Return "Augustus"
            Case 9 : Return "September"
            Case 10 : Return "Oktober"
            Case 11 : Return "November"
            Case Else : Return "December"
        End Select
    End Function
    Private Sub chkMaLin1_Click(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Loads all templates sorted by name and binds them to the combo. Setting SelectedIndex to 0
    ''' can raise cmbSjablonen_SelectionChanged, which fills both work-code lists for the first
    ''' template.
    ''' </summary>
    Private Sub VulSjablonen()
        Dim sSQL As String = " SELECT * FROM tblVoortgangsControleSjablonen ORDER BY SjabloonNaam"
        Dim PMdt As New DataTable
        _mainDatabase.GetData(sSQL, PMdt)
        cmbSjablonen.DataContext = PMdt
        ' DataColumn.ToString yields the column name, so these paths become "SjabloonNaam" and
        ' "SjabloonID".
        cmbSjablonen.DisplayMemberPath = PMdt.Columns("SjabloonNaam").ToString
        cmbSjablonen.SelectedValuePath = PMdt.Columns("SjabloonID").ToString
        cmbSjablonen.SelectedIndex = 0
        ' With no templates there is nothing to add codes to, so the available list and its label
        ' are hidden.
        If PMdt.Rows.Count = 0 Then
            lvwBeschikbareWerkcodes.Visibility = Visibility.Hidden
            lblBeschikbareWerkzaamheden.Visibility = Visibility.Hidden
        Else
            lvwBeschikbareWerkcodes.Visibility = Visibility.Visible
            lblBeschikbareWerkzaamheden.Visibility = Visibility.Visible
        End If
    End Sub

    Private Sub cmbSjablonen_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            ' An ID of 0 is treated as no usable selection. Any error from reading the selected
            ' row is swallowed, which leaves the lists as they were.
            Dim iSjabloonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjablonen), "SjabloonID")
            If iSjabloonID = 0 Then Return

            VulGekozenWerkcodesSjablonen(iSjabloonID)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the template's own code list, then the available list. The second query excludes
    ''' exactly the codes this one shows, so both must run for the same ID.
    ''' </summary>
    Private Sub VulGekozenWerkcodesSjablonen(ByVal iSjabloonID As Integer)
        Try
            ' The nested CASE takes the first non-zero flag in the fixed order Jaarrekening,
            ' Controle, Administratie, Aangiftes, Salarisverwerking, Trust, AuditPlan, else '-'. A
            ' code with both Jaarrekening and Trust set shows as 'Jaarrekening' with Periodes '1'.
            ' The RIGHT JOIN to the link table keeps linked rows even when tblWerkcodes has no
            ' match.
            Dim sSQL As String = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, " &
                             "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE " &
                             "(CASE WHEN Controle<>0 THEN 'Accountantscontrole' ELSE " &
                             "(CASE WHEN Administratie<>0 THEN 'Administratie' ELSE " &
                             "(CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE " &
                             "(CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' ELSE " &
                             "(CASE WHEN Trust<>0 THEN 'Trust' ELSE " &
                             "(CASE WHEN AuditPlan<>0 THEN 'Audit Plan' ELSE '-' END) " &
                             "END) END) END) END) END) END AS Categorie, " &
                             "CASE WHEN Jaarrekening<>0 THEN '1' ELSE tblVoortgangsControle.Periodes END AS Periodes " &
                             "FROM (tblWerkcodes RIGHT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode) " &
                             "RIGHT JOIN tblVoortgangsControleSjablonenWerkcodes ON tblWerkcodes.Werkcode = tblVoortgangsControleSjablonenWerkcodes.Werkcode " &
                             "WHERE GekoppeldeSjabloonID=" & iSjabloonID &
                             " ORDER BY tblWerkcodes.Werkcode"
            Dim PMdt As New DataTable
            _mainDatabase.GetData(sSQL, PMdt)
            lvwWerkcodesSjabloon.DataContext = PMdt
            lvwWerkcodesSjabloon.SelectedIndex = 0
        Catch ex As Exception
            _mainDatabase.CloseConnection()
            Return
        End Try
        If iSjabloonID = 0 Then Return
        VulBeschikbareWerkcodesSjablonen(iSjabloonID)
    End Sub

    ''' <summary>
    ''' Lists codes from tblVoortgangsControle whose Werkcode is not in the template's link rows. It
    ''' uses the same Categorie and Periodes rules as the template list.
    ''' </summary>
    Private Sub VulBeschikbareWerkcodesSjablonen(ByVal iSjabloonID As Integer)
        Dim sSQL As String = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, " &
                             "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE " &
                             "(CASE WHEN Controle<>0 THEN 'Accountantscontrole' ELSE " &
                             "(CASE WHEN Administratie<>0 THEN 'Administratie' ELSE " &
                             "(CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE " &
                             "(CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' ELSE " &
                             "(CASE WHEN Trust<>0 THEN 'Trust' ELSE " &
                             "(CASE WHEN AuditPlan<>0 THEN 'Audit Plan' ELSE '-' END) " &
                             "END) END) END) END) END) END AS Categorie, " &
                             "CASE WHEN Jaarrekening<>0 THEN '1' ELSE tblVoortgangsControle.Periodes END AS Periodes " &
                             "FROM (tblWerkcodes RIGHT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode) " &
                             "WHERE (((tblVoortgangsControle.Werkcode) Not In " &
                             "(SELECT Werkcode FROM tblVoortgangsControleSjablonenWerkcodes WHERE GekoppeldeSjabloonID=" & iSjabloonID & "))) " &
                             "ORDER BY tblWerkcodes.Werkcode"
        Dim PMdt As New DataTable
        _mainDatabase.GetData(sSQL, PMdt)
        lvwBeschikbareWerkcodes.DataContext = PMdt
        ' Index -1 leaves nothing selected, which through lvwBeschikbareWerkcodes_SelectionChanged
        ' dims the add controls until the user picks a row.
        lvwBeschikbareWerkcodes.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Cancels the menu when the list is empty. Reading the selected row's Werkcode throws when no
    ''' row is selected, so sTemp exists only to reach the Catch, which also cancels.
    ''' </summary>
    Private Sub lvwBeschikbareWerkcodes_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim cmLijst As ContextMenu = DirectCast(Me.FindResource("ListViewContextMenuSjabloonWerkcodeToevoegen"), ContextMenu)
        If lvwBeschikbareWerkcodes.Items.Count = 0 Then
            e.Handled = True
            Return
        End If
        Try
            Dim sTemp As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwBeschikbareWerkcodes), "Werkcode").ToString
            DirectCast(cmLijst.Items.Item(0), MenuItem).IsEnabled = True
        Catch ex As Exception
            e.Handled = True
        End Try
    End Sub

    ''' <summary>
    ''' Each left press clears the earlier drag item and records the start point relative to the
    ''' window.
    ''' </summary>
    Private Sub lvwBeschikbareWerkcodes_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        pub_draggedItemTab2 = Nothing
        pub_StartpointdraggedItemTab2 = e.GetPosition(Nothing)
    End Sub

    ''' <summary>
    ''' A drag starts only while the button is held and the mouse has moved past the system minimum
    ''' drag distance on either axis. FindAncestor climbs from the element under the mouse to its
    ''' ListViewItem.
    ''' </summary>
    Private Sub lvwBeschikbareWerkcodes_PreviewMouseMove(sender As Object, e As MouseEventArgs)
        Dim mousePos = e.GetPosition(Nothing)
        Dim diff = pub_StartpointdraggedItemTab2 - mousePos

        If e.LeftButton = MouseButtonState.Pressed AndAlso (Math.Abs(diff.X) > SystemParameters.MinimumHorizontalDragDistance OrElse Math.Abs(diff.Y) > SystemParameters.MinimumVerticalDragDistance) Then
            ' Get the dragged ListViewItem
            pub_draggedItemTab2 = FindAncestor(Of ListViewItem)(CType(e.OriginalSource, DependencyObject))
        End If
    End Sub

    ''' <summary>
    ''' The template list accepts a drop only while a dragged item was recorded.
    ''' </summary>
    Private Sub lvwWerkcodesSjabloon_DragOver(sender As Object, e As DragEventArgs)
        If pub_draggedItemTab2 Is Nothing Then
            e.Effects = DragDropEffects.None
        Else
            e.Effects = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' The selected row of the available list is added, not the dragged item itself. A press on a
    ''' row normally selects it first, so the two usually match.
    ''' </summary>
    Private Sub lvwWerkcodesSjabloon_Drop(sender As Object, e As DragEventArgs)
        If pub_draggedItemTab2 Is Nothing Then Return
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwBeschikbareWerkcodes), "Werkcode")
        Dim iSjabloonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjablonen), "SjabloonID")
        DO_Werkcode_aan_Sjabloon_Toevoegen(sWerkcode, iSjabloonID)
    End Sub

    ''' <summary>
    ''' The add controls are only usable while an available code is selected; opacity 0.5 shows the
    ''' disabled state.
    ''' </summary>
    Private Sub lvwBeschikbareWerkcodes_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwBeschikbareWerkcodes.SelectedIndex > -1 Then
            grdWerkcodeToevoegenAanSjabloon.IsEnabled = True
            grdWerkcodeToevoegenAanSjabloon.Opacity = 1
        Else
            grdWerkcodeToevoegenAanSjabloon.IsEnabled = False
            grdWerkcodeToevoegenAanSjabloon.Opacity = 0.5
        End If
    End Sub

    ''' <summary>
    ''' Errors from a missing selection are swallowed, so the click then does nothing.
    ''' </summary>
    Private Sub mnuSjabloonWerkcodeToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwBeschikbareWerkcodes), "Werkcode")
            Dim iSjabloonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjablonen), "SjabloonID")
            DO_Werkcode_aan_Sjabloon_Toevoegen(sWerkcode, iSjabloonID)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one link row, reloads both lists and selects the new code in the template list. The
    ''' wait cursor is set through Mouse.OverrideCursor for the whole window and is restored
    ''' afterwards in every case, because all exceptions are caught.
    ''' </summary>
    Private Sub DO_Werkcode_aan_Sjabloon_Toevoegen(ByVal sWerkcode As String, ByVal iSjabloonID As Integer)
        Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
        Try
            Dim sSQL As String
            ' Single quotes in the code are doubled, so O'Brien is stored as O''Brien in the SQL
            ' text.
            sSQL = " INSERT INTO tblVoortgangsControleSjablonenWerkcodes (GekoppeldeSjabloonID, Werkcode) VALUES (" & iSjabloonID & ", '" & Replace(sWerkcode, "'", "''") & "')"
            _mainDatabase.ExecSQL(sSQL)
            ' Database errors are counted rather than thrown; turning the first into an exception
            ' routes it to the error box below.
            If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))

            VulGekozenWerkcodesSjablonen(iSjabloonID)
            VulBeschikbareWerkcodesSjablonen(iSjabloonID)
            If lvwWerkcodesSjabloon.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwWerkcodesSjabloon, "Werkcode", sWerkcode)
                ' If the code is not found, SelectedIndex stays -1 and Items.Item(-1) throws
                ' ArgumentOutOfRangeException. That exception is caught silently below.
                lvwWerkcodesSjabloon.ScrollIntoView(lvwWerkcodesSjabloon.Items.Item(lvwWerkcodesSjabloon.SelectedIndex))
            End If

        Catch ex As ArgumentOutOfRangeException
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het toevoegen van de werkcode aan het sjabloon." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Same guard as the add menu: the menu is cancelled on an empty list or when no row is
    ''' selected.
    ''' </summary>
    Private Sub lvwWerkcodesSjabloon_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim cmLijst As ContextMenu = DirectCast(Me.FindResource("ListViewContextMenuSjabloonWerkcodeVerwijderen"), ContextMenu)
        If lvwWerkcodesSjabloon.Items.Count = 0 Then
            e.Handled = True
            Return
        End If
        Try
            Dim sTemp As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesSjabloon), "Werkcode").ToString
            DirectCast(cmLijst.Items.Item(0), MenuItem).IsEnabled = True
        Catch ex As Exception
            e.Handled = True
        End Try
    End Sub

    ''' <summary>
    ''' Removal is only offered while a template code is selected.
    ''' </summary>
    Private Sub lvwWerkcodesSjabloon_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If lvwWerkcodesSjabloon.SelectedIndex > -1 Then
            cmdWerkcodeVerwijderenUitSjabloon.IsEnabled = True
            cmdWerkcodeVerwijderenUitSjabloon.Opacity = 1
        Else
            cmdWerkcodeVerwijderenUitSjabloon.IsEnabled = False
            cmdWerkcodeVerwijderenUitSjabloon.Opacity = 0.5
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected template by ID, then reloads the combo, which selects the first
    ''' remaining template.
    ''' </summary>
    Private Sub cmdVerwijderenSjabloon_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
        Try
            Dim iSjabloonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjablonen), "SjabloonID")
            Dim sSQL As String = " Delete FROM tblVoortgangsControleSjablonen WHERE SjabloonID=" & iSjabloonID & ""
            _mainDatabase.ExecSQL(sSQL)
            If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))
            VulSjablonen()
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het verwijderen van het sjabloon." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Removes one link row and reloads both lists. The removed code then sits in the available
    ''' list, so it is selected and scrolled to there.
    ''' </summary>
    Private Sub mnuSjabloonWerkcodeVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
        Try
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesSjabloon), "Werkcode")
            Dim iSjabloonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjablonen), "SjabloonID")
            Dim sSQL As String = " Delete FROM tblVoortgangsControleSjablonenWerkcodes " &
                                 "WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "' AND GekoppeldeSjabloonID=" & iSjabloonID & ""
            _mainDatabase.ExecSQL(sSQL)
            If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))
            VulGekozenWerkcodesSjablonen(iSjabloonID)
            VulBeschikbareWerkcodesSjablonen(iSjabloonID)
            If lvwBeschikbareWerkcodes.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwBeschikbareWerkcodes, "Werkcode", sWerkcode)
                lvwBeschikbareWerkcodes.ScrollIntoView(lvwBeschikbareWerkcodes.Items.Item(lvwBeschikbareWerkcodes.SelectedIndex))
            End If
        Catch ex As ArgumentOutOfRangeException
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het verwijderen van de werkcode uit het sjabloon." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' The popup opens at the mouse. With StaysOpen False it closes when the user clicks outside
    ''' it.
    ''' </summary>
    Private Sub cmdToevoegenSjabloon_Click(sender As Object, e As RoutedEventArgs)
        txtNieuwVoortgangsSjabloon.Text = ""
        PopupSjabloonToevoegen.Placement = Primitives.PlacementMode.Mouse
        PopupSjabloonToevoegen.IsOpen = True
        PopupSjabloonToevoegen.StaysOpen = False
        txtNieuwVoortgangsSjabloon.Focus()
        txtNieuwVoortgangsSjabloon.SelectAll()
    End Sub

    ''' <summary>
    ''' Names that are empty or shorter than 4 characters are ignored silently. The length check
    ''' uses the untrimmed text, so "  ab" passes but is stored as "ab". An existing name inserts
    ''' nothing and only closes the popup.
    ''' </summary>
    Private Sub cmdOpslaanNieuwSjabloon_Click(sender As Object, e As RoutedEventArgs)
        If txtNieuwVoortgangsSjabloon.Text = "" Then Return
        If txtNieuwVoortgangsSjabloon.Text.Length < 4 Then Return
        Dim sSQL1 As String = " SELECT * FROM tblVoortgangsControleSjablonen WHERE SjabloonNaam='" & Replace(txtNieuwVoortgangsSjabloon.Text.Trim, "'", "''") & "'"
        Dim PMdt1 As New DataTable
        _mainDatabase.GetData(sSQL1, PMdt1)
        If PMdt1.Rows.Count = 0 Then
            sSQL1 = " INSERT INTO tblVoortgangsControleSjablonen (SjabloonNaam) VALUES ('" & Replace(txtNieuwVoortgangsSjabloon.Text.Trim, "'", "''") & "')"
            _mainDatabase.ExecSQL(sSQL1)
            VulSjablonen()
            ' After the reload the combo is given the new name as its text, and the entry box is
            ' cleared.
            cmbSjablonen.Text = txtNieuwVoortgangsSjabloon.Text.Trim
            cmbSjablonen.Focus() : txtNieuwVoortgangsSjabloon.Text = ""
        End If
        PopupSjabloonToevoegen.IsOpen = False
        _mainDatabase.CloseConnection()
    End Sub

    ''' <summary>
    ''' Stores the choice as "-1" or "0" under PM-Voortgang/Alleforms, then rebuilds the client list
    ''' with the new filter.
    ''' </summary>
    Private Sub chkToonInactieveKlanten_Click(sender As Object, e As RoutedEventArgs)
        If chkToonInactieveKlanten.IsChecked = True Then
            pub_bToonInactieveKlanten = True
            ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "-1")
        Else
            pub_bToonInactieveKlanten = False
            ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0")
        End If
        VulVoortgangsKlanten()
    End Sub

    ''' <summary>
    ''' Builds one row per client with progress from two years back, then marks which of four years
    ''' have progress. In 2025 the columns stand for 2023, 2024, 2025 and 2026.
    ''' </summary>
    Public Sub VulVoortgangsKlanten()
        pub_PMdtKlanten.Clear()
        Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
        Dim iHuidigeJaar As Integer = Date.Now.Year
        Dim JaarMin2 As String = (iHuidigeJaar - 2).ToString
        Dim JaarMin1 As String = (iHuidigeJaar - 1).ToString
        Dim JaarNu As String = iHuidigeJaar.ToString
        Dim JaarPlus1 As String = (iHuidigeJaar + 1).ToString
        Dim sInactieveKlant As String = ""
        ' The filter tests a column of the LEFT JOINed Klanten table, so clients without a Klanten
        ' row are left out as well.
        If pub_bToonInactieveKlanten = False Then
            sInactieveKlant = " AND (Klanten.Vervallen=0)"
        End If
        ' GROUP BY gives one row per client. The year columns start as '-' and Aangevinkt starts
        ' as the string 'False'.
        Dim sSQL As String = " SELECT 'False' AS Aangevinkt, tblProgress.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, '-' AS JaarMin2, " &
                             "'-' AS JaarMin1, '-' AS JaarNu, '-' AS JaarPlus1, PlanDatumIBAangifte as PlanDatumIB, PlanDatumJaarrekening as PlanDatum " &
                             "FROM (tblProgress INNER JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) " &
                             "LEFT JOIN Klanten ON tblProgress.RelatieID = Klanten.RelatieID " &
                             "WHERE Jaar>=" & iHuidigeJaar - 2 & sInactieveKlant & " " &
                             "GROUP BY tblProgress.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, Klanten.PlanDatumJaarrekening, Klanten.PlanDatumIBAangifte " &
                             "ORDER BY ZoekCode"
        pub_PMdtKlanten = New DataTable
        _mainDatabase.GetData(sSQL, pub_PMdtKlanten)

        ' Indexes rows by RelatieID so the year pass can find them. A duplicate key fails to add
        ' and is skipped, so the first row wins.
        Dim PMhtKlanten As New Hashtable
        For Each PMdrData As DataRow In pub_PMdtKlanten.Rows
            Dim sKey As String = PMdrData("RelatieID").ToString
            Try
                PMhtKlanten.Add(sKey, PMdrData)
            Catch ex As Exception
            End Try
        Next

        ' Noteer voor de laatste drie jaren de gemaakte voortgangen
        sSQL = " SELECT tblProgress.RelatieID, Jaar FROM tblProgress WHERE Jaar>=" & iHuidigeJaar - 2 & ""
        Dim PMdt As New DataTable
        _mainDatabase.GetData(sSQL, PMdt)
        ' Each progress row writes its year into the matching column. A client with only 2023 gets
        ' JaarMin2 "2023" and keeps '-' elsewhere; years past JaarPlus1 match nothing and are
        ' ignored.
        For Each PMdrData As DataRow In PMdt.Rows
            Dim sKey As String = PMdrData("RelatieID").ToString
            If PMhtKlanten.ContainsKey(sKey) Then
                Dim PMdrKlanten As DataRow = TryCast(PMhtKlanten(sKey), DataRow)
                If PMdrData("Jaar").ToString = JaarMin2 Then
                    PMdrKlanten("JaarMin2") = PMdrData("Jaar")
                ElseIf PMdrData("Jaar").ToString = JaarMin1 Then
                    PMdrKlanten("JaarMin1") = PMdrData("Jaar")
                ElseIf PMdrData("Jaar").ToString = JaarNu Then
                    PMdrKlanten("JaarNu") = PMdrData("Jaar")
                ElseIf PMdrData("Jaar").ToString = JaarPlus1 Then
                    PMdrKlanten("JaarPlus1") = PMdrData("Jaar")
                End If
            End If
        Next
        ' AcceptChanges makes the filled-in years part of the row state, so they no longer count
        ' as pending changes.
        pub_PMdtKlanten.AcceptChanges()
        lvwVoortgangsKlanten.DataContext = pub_PMdtKlanten
        cmbKlantenKiezer.DataContext = pub_PMdtKlanten
        ' Zoekcode is the selection key used by cmbKlantenKiezer_SelectionChanged to find the
        ' matching list row.
        cmbKlantenKiezer.SelectedValuePath = pub_PMdtKlanten.Columns("Zoekcode").ToString
        cmbKlantenKiezer.SelectedIndex = 0

        CountSelectedKlanten()
        Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
    End Sub


    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        CountSelectedKlanten()
    End Sub

    ''' <summary>
    ''' Sets every row's tick. Aangevinkt holds strings from the query, and CountSelectedKlanten
    ''' reads them back through CBool.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            For Each Row As DataRow In pub_PMdtKlanten.Rows
                Row("Aangevinkt") = True
            Next
        Catch
        End Try
        CountSelectedKlanten()
    End Sub

    ''' <summary>
    ''' Clears every tick and refreshes the count.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            For Each Row As DataRow In pub_PMdtKlanten.Rows
                Row("Aangevinkt") = False
            Next
        Catch
        End Try
        CountSelectedKlanten()
    End Sub

    ''' <summary>
    ''' Select() with no filter returns all rows. CBool parses the "True"/"False" values, and a
    ''' value that fails to parse ends the loop with a partial count. The text is "Geen klanten
    ''' aangevinkt" for 0, "1 klant aangevinkt" for 1, and "3 klanten aangevinkt" for 3.
    ''' </summary>
    Private Sub CountSelectedKlanten()
        priv_iCountAangevinkt = 0
        Dim strAangevinkt As String = ""
        Try
            For Each Row As DataRow In pub_PMdtKlanten.Select
                If CBool(Row("Aangevinkt")) = True Then priv_iCountAangevinkt += 1
            Next
        Catch

        End Try
        If priv_iCountAangevinkt = 0 Then
            strAangevinkt = strAangevinkt & "Geen klanten aangevinkt"
        ElseIf priv_iCountAangevinkt > 1 Then
            strAangevinkt = strAangevinkt & priv_iCountAangevinkt.ToString & " klanten aangevinkt"
        Else
            strAangevinkt = strAangevinkt & "1 klant aangevinkt"
        End If
        txtCountSelected.Text = strAangevinkt
    End Sub


    ''' <summary>
    ''' Selects and scrolls to the list row with the same Zoekcode as the combo choice. When no row
    ''' matches, index -1 makes ScrollIntoView fail and the error is swallowed.
    ''' </summary>
    Private Sub cmbKlantenKiezer_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
        Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantenKiezer), "Zoekcode").ToString
        Try
            If lvwVoortgangsKlanten.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwVoortgangsKlanten, "Zoekcode", sZoekcode)
                lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items.Item(lvwVoortgangsKlanten.SelectedIndex))
            End If
        Catch
        End Try
        Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
    End Sub



#End Region

End Class
