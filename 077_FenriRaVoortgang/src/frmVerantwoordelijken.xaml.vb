' Lets a user view and reassign who monitors progress work codes and who carries out individual
' progress rows, over two tabs that share one database object. Tab 1 lists people linked to work
' codes in tblVoortgangscontrolePersonen, plus a constant PersoonID 0 entry for unassigned codes.
' Choosing an entry refills the work code list, and the context menu opens a popup of active staff
' whose confirmation inserts or updates the link. Tab 2 does the same for the Verantw1/Verantw2
' columns of tblProgress, with an optional year filter and a checkbox column. The checkbox values
' live in PMdtToegewezenUItvoerders, which the select-all, counting and bulk update code all read.
' The constructor must create PMdb before any list is filled; the executor list is filled only
' after the content has rendered.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Linq
Imports BRANODEX

Partial Public Class ResponsibilityWindow
    'db-object is gedeclareerd
    Private PMdb As DataBase = Nothing
    Private ReadOnly PMmisc As Miscelaneous = New Miscelaneous()
    Private bBeheerder As Boolean
    Private ReadOnly PMfuncties As Functies = New Functies()
    ''' <summary>
    ''' Rows of the tab 2 list, replaced on each VulVoortgangslijst call. The "Aangevinkt" column of
    ''' this table is the only record of which rows are checked. While it is still Nothing, the
    ''' loops that read it throw, and their catches swallow the error.
    ''' </summary>
    Private PMdtToegewezenUItvoerders As DataTable = Nothing

    ''' <summary>
    ''' Today's date in the query format produced by PMfuncties, set once at construction. Both
    ''' replacement popups use it to keep staff whose DatumUitDienst is empty or later than this
    ''' date.
    ''' </summary>
    Private priv_sDagDatum As String = ""
    ''' <summary>
    ''' Assigned by the opening code and read only in frmVerantwoordelijken_Closing.
    ''' </summary>
    Public parentFormKlantenBeheerVoortgang As ProgressWindow = Nothing

    ''' <summary>
    ''' Order matters: controls must exist before the lists bind to them, and PMdb must exist before
    ''' VulMonitorenLijst queries. Setting index 0 there gives the monitor combo a current entry for
    ''' the first work code list.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'db-object wordt geïnitialiseerd.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        priv_sDagDatum = PMfuncties.sGetQueryDatumString(DateTime.Today)

        VulMonitorenLijst()

        'Set cursor back to normal after opening form
        Me.Cursor = Cursors.Arrow
        ' Clears any application-wide cursor override, so the wait cursor shown while this window
        ' was being built does not persist.
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Loading the executor tab here rather than in the constructor lets the window appear before
    ''' those queries run.
    ''' </summary>
    Private Sub frmVerantwoordelijken_ContentRendered(sender As Object, e As EventArgs)
        VulUitvoerdersLijst()
    End Sub



#Region "tab 1 = monitoren"
    ''' <summary>
    ''' The first SELECT yields the same constant row once per personnel record; UNION (without ALL)
    ''' collapses these into one row. The leading space in ' Zonder monitor' sorts it ahead of real
    ''' PersoneelsId values, so index 0 is the "without monitor" entry. If tblPersoneelEigen has no
    ''' rows, that entry does not appear at all.
    ''' </summary>
    Private Sub VulMonitorenLijst()
        Try
            Dim sqlstring As String = " SELECT 0 AS PersoonID, ' Zonder monitor' AS PersoneelsId, '' AS NaamPersoneel FROM tblPersoneelEigen" _
                & " UNION SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" _
                & " FROM tblPersoneelEigen INNER JOIN tblVoortgangscontrolePersonen ON tblPersoneelEigen.PersoonID = tblVoortgangscontrolePersonen.PersoonID"
            sqlstring = sqlstring & " ORDER BY PersoneelsId"
            Dim tbl As DataTable = New DataTable
            'gegevens ophalen
            PMdb.GetData(sqlstring, tbl)
            cmbMonitoren.DataContext = tbl
            'Vul padnamen met info uit query
            cmbMonitoren.SelectedValuePath = tbl.Columns("PersoonID").ToString
            cmbMonitoren.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmbMonitoren_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulWerkzaamhedenlijst()
    End Sub
    ''' <summary>
    ''' Lists work codes under progress control for the chosen monitor. Joining tblProgress repeats
    ''' a work code once per progress row, and the GROUP BY folds those repeats back into one row
    ''' per code and person. For example, a code used by three progress rows gives three joined
    ''' rows, grouped into one with Gebruikt = 'Ja'. A code with no progress rows keeps a null
    ''' Werkzaamheid and shows 'Nee'.
    ''' </summary>
    Private Sub VulWerkzaamhedenlijst()
        Try
            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbMonitoren), "PersoonID")
            Dim sqlstring_select As String = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblVoortgangscontrolePersonen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblWerkcodegroepen.Naam AS Categorie" _
                & ", CASE WHEN tblProgress.Werkzaamheid Is Null THEN 'Nee' ELSE 'Ja' END As Gebruikt"
            Dim sqlstring_from As String = " FROM ((((tblWerkcodes RIGHT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode)" _
                & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" _
                & " LEFT JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid)" _
                & " LEFT JOIN tblVoortgangscontrolePersonen ON tblVoortgangsControle.Werkcode = tblVoortgangscontrolePersonen.Werkcode)" _
                & " LEFT JOIN tblPersoneelEigen ON tblVoortgangscontrolePersonen.PersoonID = tblPersoneelEigen.PersoonID"

            Dim sqlstring_where As String = ""
            ' PersoonID 0 is the constant entry; it selects codes where the left join to
            ' tblVoortgangscontrolePersonen found no link row.
            If iPersoonID = 0 Then
                txtMonitorenToegewezenAan.Text = "Voortgangswerkzaamheden waaraan geen monitor is toegewezen"
                sqlstring_where = " WHERE (tblVoortgangsControle.Werkcode Is Not Null) AND (tblVoortgangscontrolePersonen.PersoonID Is Null)"
            Else
                txtMonitorenToegewezenAan.Text = "Als monitor toegewezen aan..."
                sqlstring_where = " WHERE (tblVoortgangsControle.Werkcode Is Not Null) AND (tblVoortgangscontrolePersonen.PersoonID=" & iPersoonID & ")"
            End If
            Dim sqlstring_group As String = " GROUP BY tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblVoortgangsControle.Werkcode, tblProgress.Werkzaamheid" _
                & ", tblVoortgangscontrolePersonen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, tblWerkcodegroepen.Naam"
            Dim sqlstring_having As String = " HAVING (tblVoortgangsControle.Werkcode Is Not Null)"
            Dim sqlstring_order As String = " ORDER BY tblWerkcodes.Werkcode"
            Dim sqlstring As String = sqlstring_select & sqlstring_from & sqlstring_where & sqlstring_group & sqlstring_having & sqlstring_order

            'lijst wordt gevuld
            Dim tblToegewezenMonitoren As DataTable = New DataTable
            PMdb.GetData(sqlstring, tblToegewezenMonitoren)

            lvwToegewezenWerkcodes.DataContext = tblToegewezenMonitoren
            ' Selecting the first row gives the context menu a current row to read its Werkcode
            ' from.
            lvwToegewezenWerkcodes.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Suppresses the menu on an empty list. Otherwise the first item is enabled only when the
    ''' selected row carries a non-empty Werkcode. Any failure while reading the row disables it
    ''' instead.
    ''' </summary>
    Private Sub lvwToegewezenWerkcodes_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
        Dim item As MenuItem = Me.FindResource("ListViewContextMenuTab1").Items(0)
        If lvwToegewezenWerkcodes.Items.Count = 0 Then
            e.Handled = True
        Else
            Try
                Dim dr As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwToegewezenWerkcodes)
                Dim value As Object = PMmisc.GetValueFromSelectedRow(dr, "Werkcode")
                If value.ToString = "" Then
                    item.IsEnabled = False
                Else
                    item.IsEnabled = True
                End If
            Catch ex As Exception
                item.IsEnabled = False
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Fills the replacement popup with staff still employed today, leaving out the currently
    ''' selected monitor and the Admin login. With the "Zonder monitor" entry selected, the id 0 is
    ''' compared instead.
    ''' </summary>
    Private Sub mnuWijzigVerantwoordelijke_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbMonitoren), "PersoonID")

            Dim sqlstring As String = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" _
                & " FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null Or (DatumUitDienst >'" & priv_sDagDatum & "')) AND PersoonID<>" & iPersoonID _
                & " AND Inlognaam<>'Admin'" _
                & " ORDER BY tblPersoneelEigen.PersoneelsID"

            Dim tbl As DataTable = New DataTable
            PMdb.GetData(sqlstring, tbl)

            'popup-combo, object-refresh en show
            cmbWijzigMonitor.DataContext = tbl
            cmbWijzigMonitor.SelectedValuePath = tbl.Columns("PersoonID").ToString
            cmbWijzigMonitor.SelectedIndex = 0
            ' The popup opens at the mouse position. Setting StaysOpen to False lets a click
            ' elsewhere close it without confirming.
            PopupWijzigMonitor.Placement = Primitives.PlacementMode.Mouse
            PopupWijzigMonitor.IsOpen = True
            PopupWijzigMonitor.StaysOpen = False

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Answering No returns before anything is written. On Yes the popup closes, then the link for
    ''' the selected work code is written.
    ''' </summary>
    Private Sub cmdBevestigenMonitorWijzigen_Click(sender As Object, e As RoutedEventArgs)
        If PMmisc.msgBoxInfo("U staat op het punt de monitor te wijzigen voor de geselecteerde werkzaamheid." _
                          & Environment.NewLine & Environment.NewLine _
                          & "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Exit Sub
        PopupWijzigMonitor.IsOpen = False
        Try
            ' The extra "0" argument is passed for the two PersoonID reads, so the "Zonder
            ' monitor" entry maps to the insert branch below.
            Dim iOrigineleMonitor As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbMonitoren), "PersoonID", "0")
            Dim iNieuweMonitor As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWijzigMonitor), "PersoonID", "0")
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwToegewezenWerkcodes), "Werkcode").ToString
            ' Doubling single quotes keeps a work code containing an apostrophe inside the SQL
            ' string literal.
            Dim sWerkcodeSql As String = sWerkcode.Replace("'", "''")
            Dim sqlstring As String = ""
            ' A current monitor of 0 means no link row exists for this code yet, so one is
            ' inserted. Otherwise the existing row of the old monitor for this code is repointed
            ' to the new person.
            If iOrigineleMonitor = 0 Then
                'originele monitor is 0 (zonder monitor). Dan alleen nieuwe monitor toevoegen
                sqlstring = " INSERT INTO tblVoortgangsControlePersonen (Werkcode, PersoonID)" _
                    & " VALUES ('" & sWerkcodeSql & "', " & iNieuweMonitor & ")"
            Else
                sqlstring = " UPDATE tblVoortgangsControlePersonen" _
                  & " SET PersoonID=" & iNieuweMonitor _
                  & " WHERE PersoonID=" & iOrigineleMonitor _
                  & " AND Werkcode='" & sWerkcodeSql & "'"
            End If

            PMdb.ExecSQL(sqlstring)
            'Vulwerkcodelijst
            VulMonitorenLijst()
            ' After the reload, the new monitor has a link row and appears in the combo. Selecting
            ' them by PersoonID shows the tab with the changed work code in it.
            cmbMonitoren.SelectedValue = iNieuweMonitor
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "tab 2 = uitvoerders"
    ''' <summary>
    ''' The three SELECTs are unioned: the constant "Zonder uitvoerder" row, people found in
    ''' Verantw1 and people found in Verantw2. A person in both columns therefore appears once. The
    ''' leading space again puts the constant entry first under the ordering.
    ''' </summary>
    Private Sub VulUitvoerdersLijst()
        Try
            Dim sqlstring As String = " SELECT 0 AS PersoonID, ' Zonder uitvoerder' AS PersoneelsId, '' AS NaamPersoneel FROM tblPersoneelEigen" _
               & " UNION SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" _
               & " FROM tblProgress INNER JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID" _
               & " UNION SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" _
               & " FROM tblProgress INNER JOIN tblPersoneelEigen ON tblProgress.Verantw2 = tblPersoneelEigen.PersoonID" _
               & " GROUP BY tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel"

            sqlstring &= " ORDER BY PersoneelsId, NaamPersoneel"
            Dim tbl As DataTable = New DataTable
            'gegevens ophalen
            PMdb.GetData(sqlstring, tbl)
            cmbUitvoerders.DataContext = tbl
            'Vul padnamen met info uit query
            cmbUitvoerders.SelectedValuePath = tbl.Columns("PersoonID").ToString
            cmbUitvoerders.SelectedIndex = 0

            'Vul ook jaren-combo
            sqlstring = " SELECT DISTINCT tblProgress.Jaar" _
                    & " FROM tblProgress"

            ' Distinct years, newest first. Index -1 leaves the year combo empty, and
            ' VulVoortgangslijst then reads 0 and adds no year condition.
            sqlstring &= " ORDER BY tblProgress.Jaar DESC"
            Dim tblJaren As DataTable = New DataTable
            'gegevens ophalen
            PMdb.GetData(sqlstring, tblJaren)
            cmbUitvoerdersJaar.DataContext = tblJaren
            'Vul padnamen met info uit query
            cmbUitvoerdersJaar.DisplayMemberPath = tblJaren.Columns("Jaar").ToString
            cmbUitvoerdersJaar.SelectedValuePath = tblJaren.Columns("Jaar").ToString
            cmbUitvoerdersJaar.SelectedIndex = -1

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears only the year selection; the executor list is not requeried here.
    ''' </summary>
    Private Sub cmdCleanJaar_Click(sender As Object, e As RoutedEventArgs)
        cmbUitvoerdersJaar.SelectedIndex = -1
    End Sub
    Private Sub cmbUitvoerders_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulVoortgangslijst()
    End Sub
    ''' <summary>
    ''' Builds one row per progress row, not grouped, so each row can be checked and reassigned on
    ''' its own. tblPersoneelEigen is joined twice, with the alias for Verantw2. Every row starts
    ''' with Aangevinkt as the text 'False'. A work code without progress rows still yields one row
    ''' with a null ID.
    ''' </summary>
    Private Sub VulVoortgangslijst()
        Try
            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "PersoonID", "0")
            Dim iJaar As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerdersJaar), "Jaar", "0")
            Dim sqlstring_select As String = " SELECT 'False' AS Aangevinkt, tblProgress.ID, tblVoortgangsControle.Werkcode, tblWerkcodes.Omschrijving, tblProgress.Jaar" _
                & ", tblNAW.RelatieID, tblNAW.BedrijfsNaam, tblNAW.Zoekcode, tblPersoneelEigen.PersoonID AS Verantw1ID, tblPersoneelEigen_1.PersoonID AS Verantw2ID" _
                & ", tblWerkcodegroepen.Naam AS Categorie"
            Dim sqlstring_from As String = " FROM (((((tblWerkcodes RIGHT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode)" _
                & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" _
                & " LEFT JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid)" _
                & " LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID)" _
                & " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID)" _
                & " LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID"

            Dim sqlstring_where As String = ""
            ' With 0, only rows where neither responsible person resolves to a personnel record
            ' are shown. Otherwise a row matches if either column holds the person. For example, a
            ' row with Verantw1 = 5 and Verantw2 empty appears under person 5 and not under
            ' "Zonder uitvoerder".
            If iPersoonID = 0 Then
                sqlstring_where = " WHERE (tblVoortgangsControle.Werkcode Is Not Null) AND (tblPersoneelEigen.PersoonID Is Null AND tblPersoneelEigen_1.PersoonID Is Null)"
            Else
                sqlstring_where = " WHERE (tblVoortgangsControle.Werkcode Is Not Null) AND (tblPersoneelEigen.PersoonID=" & iPersoonID & " OR tblPersoneelEigen_1.PersoonID=" & iPersoonID & ")"
            End If
            If iJaar <> 0 Then sqlstring_where &= " AND tblProgress.Jaar=" & iJaar

            Dim sqlstring_order As String = " ORDER BY tblProgress.Jaar DESC, tblWerkcodes.Werkcode ASC, tblNAW.Zoekcode ASC"

            Dim sqlstring As String = sqlstring_select & sqlstring_from & sqlstring_where & sqlstring_order

            'lijst wordt gevuld
            PMdtToegewezenUItvoerders = New DataTable
            PMdb.GetData(sqlstring, PMdtToegewezenUItvoerders)

            lvwToegewezenUitvoerders.DataContext = PMdtToegewezenUItvoerders
            lvwToegewezenUitvoerders.SelectedIndex = 0

            ' Refreshes the row and selection counts shown for the new list.
            CountSelectedPersoneel()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)

    End Sub
    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        CountSelectedPersoneel()
    End Sub
    ''' <summary>
    ''' Checks every row in the table, then recounts. The recount runs even when the loop failed
    ''' because no list was loaded yet.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim CDR As DataRow
            For Each CDR In PMdtToegewezenUItvoerders.Rows
                CDR.Item("Aangevinkt") = True
            Next
        Catch ex As Exception
        End Try
        CountSelectedPersoneel()
    End Sub

    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim CDR As DataRow
            For Each CDR In PMdtToegewezenUItvoerders.Rows
                CDR.Item("Aangevinkt") = False
            Next
        Catch ex As Exception
        End Try
        CountSelectedPersoneel()
    End Sub
    ''' <summary>
    ''' Counts all rows and checked rows, writes a two-line summary to txtCountSelected and returns
    ''' the checked count. Aangevinkt may hold the SQL text 'False' or a Boolean set by the buttons;
    ''' VB's implicit conversion turns both into Boolean. For example, 4 rows with 2 checked give
    ''' "Aantal regels in lijst: 4", then "2 regels geselecteerd".
    ''' </summary>
    Private Function CountSelectedPersoneel() As Integer
        Dim iCountRecord As Integer = 0
        Dim iCountSelected As Integer = 0
        Dim sMelding As String = ""
        Try
            Dim CDR As DataRow
            For Each CDR In PMdtToegewezenUItvoerders.Rows
                iCountRecord += 1
                If CDR.Item("Aangevinkt") Then
                    iCountSelected += 1
                End If
            Next
        Catch ex As Exception
        End Try
        'txtCountSelected
        sMelding = "Aantal regels in lijst: " & iCountRecord.ToString & Environment.NewLine
        If iCountSelected = 0 Then
            sMelding &= "Geen regels geselecteerd"
        ElseIf iCountSelected > 1 Then
            sMelding &= iCountSelected.ToString & " regels geselecteerd"
        Else
            sMelding &= "1 regel geselecteerd"
        End If
        txtCountSelected.Text = sMelding
        Return iCountSelected
    End Function


    ''' <summary>
    ''' Items 0 and 2 of the tab 2 menu are handled here. The first is enabled only when the count
    ''' text does not report zero selected rows, so it depends on CountSelectedPersoneel having run.
    ''' Reading the selected row's ID is a check only: if it fails, both items are disabled.
    ''' </summary>
    Private Sub lvwToegewezenUitvoerders_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
        Dim cMenu As ContextMenu = Me.FindResource("ListViewContextMenuTab2")
        Dim menuitem1 As MenuItem = cMenu.Items(0)
        Dim menuitem2 As MenuItem = cMenu.Items(2)
        If lvwToegewezenUitvoerders.Items.Count = 0 Then
            e.Handled = True
        Else
            Try
                Dim iID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwToegewezenUitvoerders), "ID")
                If txtCountSelected.Text.Contains("Geen regels geselecteerd") Then
                    menuitem1.IsEnabled = False
                Else
                    menuitem1.IsEnabled = True
                End If
                menuitem2.IsEnabled = True
            Catch ex As Exception
                menuitem1.IsEnabled = False
                menuitem2.IsEnabled = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same replacement lookup as tab 1, excluding the currently chosen executor. The popup text
    ''' takes its number from a fresh CountSelectedPersoneel call.
    ''' </summary>
    Private Sub mnuWijzigUitvoerders_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "PersoonID")


            Dim sqlstring As String = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" _
                & " FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null Or (DatumUitDienst >'" & priv_sDagDatum & "')) AND PersoonID<>" & iPersoonID _
                & " AND Inlognaam<>'Admin'" _
                & " ORDER BY tblPersoneelEigen.PersoneelsID"

            Dim tbl As DataTable = New DataTable
            PMdb.GetData(sqlstring, tbl)

            'popup-combo, object-refresh en show
            cmbWijzigUitvoerders.DataContext = tbl
            cmbWijzigUitvoerders.SelectedValuePath = tbl.Columns("PersoonID").ToString
            cmbWijzigUitvoerders.SelectedIndex = 0
            txtAllesOfEen.Text = "Wijzigen uitvoerder voor " & CountSelectedPersoneel().ToString & " voortgangsregel(s)"
            PopupWijzigUitvoerder.Placement = Primitives.PlacementMode.Mouse
            PopupWijzigUitvoerder.IsOpen = True
            PopupWijzigUitvoerder.StaysOpen = False

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Updates only checked rows that have an ID, which skips the null-ID rows of work codes
    ''' without progress rows. With original 0, Verantw1 is set directly. Otherwise each column is
    ''' changed only where it holds the original person. Example: ID 17 with Verantw1 = 3 and
    ''' Verantw2 = 8, original 8 and new 5: the first UPDATE matches nothing and the second sets
    ''' Verantw2 to 5.
    ''' </summary>
    Private Sub cmdBevestigenUitvoerderWijzigen_Click(sender As Object, e As RoutedEventArgs)
        If PMmisc.msgBoxInfo("U staat op het punt de uitvoerder te wijzigen voor één of meer voortgangsregels." _
                          & Environment.NewLine & Environment.NewLine _
                          & "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Exit Sub
        PopupWijzigUitvoerder.IsOpen = False

        Try
            Dim iOrigineleUitvoerder As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "PersoonID")
            Dim iNieuweUitvoerder As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWijzigUitvoerders), "PersoonID")

            Dim iID As Integer = 0
            Dim sqlstring As String = ""
            For Each drw As DataRow In PMdtToegewezenUItvoerders.[Select]("Aangevinkt=True AND ID IS NOT NULL")
                iID = drw("ID")
                If iOrigineleUitvoerder = 0 Then
                    sqlstring = " UPDATE tblProgress SET Verantw1=" & iNieuweUitvoerder & " WHERE ID=" & iID & ""
                    PMdb.ExecSQL(sqlstring)
                Else
                    sqlstring = " UPDATE tblProgress SET Verantw1=" & iNieuweUitvoerder & " WHERE Verantw1=" & iOrigineleUitvoerder & " AND ID=" & iID & ""
                    PMdb.ExecSQL(sqlstring)
                    sqlstring = " UPDATE tblProgress SET Verantw2=" & iNieuweUitvoerder & " WHERE Verantw2=" & iOrigineleUitvoerder & " AND ID=" & iID & ""
                    PMdb.ExecSQL(sqlstring)
                End If
                ' Checked after each row's statements, so database errors are picked up for each
                ' row in turn.
                If PMdb.ErrorCount <> 0 Then
                    PMdb.GetErrorMessages()
                End If
            Next

            'Vulwerkcodelijst
            VulUitvoerdersLijst()
            ' Reloads both tab 2 combos and selects the new executor by PersoonID, so the changed
            ' rows show under their new owner.
            cmbUitvoerders.SelectedValue = iNieuweUitvoerder
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens the relation info window modally for the RelatieID of the selected progress row. Rows
    ''' without a relation fail the read, and the error is caught.
    ''' </summary>
    Private Sub mnuKlantenInfo_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwToegewezenUitvoerders), "RelatieID")
            Dim newForm As New BRANODEX.frmRelatieInfo
            newForm.pub_iRelatieID = iRelatieID
            newForm.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Makes the parent window visible and usable again if it is still loaded. When no parent was
    ''' assigned, the property access throws and the catch ignores it.
    ''' </summary>
    Private Sub frmVerantwoordelijken_Closing(sender As Object, e As CancelEventArgs)
        ' When the form starts to close, check if the parent-form is already loaded again.
        Try
            If parentFormKlantenBeheerVoortgang.IsLoaded Then
                ' The parent-form is already loaded. Enable the usage.
                parentFormKlantenBeheerVoortgang.ShowInTaskbar = True
                parentFormKlantenBeheerVoortgang.Opacity = 1
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
