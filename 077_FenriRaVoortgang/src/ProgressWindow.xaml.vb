' Manages which work codes take part in progress tracking. SQL queries fill one list view with
' codes not yet included and another with codes that are included. The user moves codes between
' them by drag-and-drop, a context menu or a button. Adding a code inserts a row into
' tblVoortgangscontrole and then sets its period count; removing a code deletes it from three
' tables. After either change both lists are reloaded and cmbSjablonen_SelectionChanged is re-run
' so the dependent views match. The mouse handlers share drag-state fields, and a popup offers
' eligible staff as monitors for the selected code.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

    ' ==========
    ' Datalogic
    ' ==========
    Public PMmisc As New BRANODEX.Miscelaneous
    Public PMfuncties As New BRANODEX.Functies

    ''' <summary>
    ''' Replaced by a new table on every VulSelecteerbareWerkcodes call, so a reference taken
    ''' earlier keeps pointing at the old, stale rows.
    ''' </summary>
    Public pub_PMdtSelecteerbareWerkcodes As DataTable = Nothing
    ''' <summary>
    ''' Replaced by a new table on every VulGeselecteerdeWerkcodes call. The same table feeds the
    ''' grouped view, the list view and cmbNieuweWerkcode.
    ''' </summary>
    Public pub_PMdtGeselecteerdeWerkcodes As DataTable = Nothing
    Public pub_PMdtKlanten As New DataTable
    ''' <summary>
    ''' Loaded from configuration in the constructor; it stays False when that read fails.
    ''' </summary>
    Public pub_bToonInactieveKlanten As Boolean = False
    Public pub_sDefaultJaar As String = ""

    ''' <summary>
    ''' Query-formatted form of today's date, computed once in the constructor. The monitor query
    ''' uses it, so a window left open past midnight keeps filtering staff against the earlier day.
    ''' </summary>
    Private priv_sDagDatum As String = ""
    Friend parentFormMijnVoortgang As FenriRaVoortgang.ProgressWindow2 = Nothing

    ''' <summary>
    ''' The database objects must exist before the Vul* calls below, because those methods query
    ''' _mainDatabase straight away.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _mainDatabase = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        _secondaryDatabase = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        priv_sDagDatum = PMfuncties.sGetQueryDatumString(Date.Today)

        VulSelecteerbareWerkcodes()
        VulGeselecteerdeWerkcodes()
        VulSjablonen()

        Try
            ' The String result is converted to Boolean on assignment. "0" gives False and a
            ' nonzero numeric string gives True. A value that cannot be converted throws, and the
            ' empty Catch leaves the flag False.
            pub_bToonInactieveKlanten = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0")
        Catch ex As Exception

        End Try
        If pub_bToonInactieveKlanten = True Then
            chkToonInactieveKlanten.IsChecked = True
        End If

        ' When CountOudeJaren returns False, the cleanup menu item is disabled.
        If CountOudeJaren() = False Then
            mnuOpschonenWPs.IsEnabled = False
        End If
        ' Each setup step has its own Try, so a failure in one is reported and the remaining steps
        ' still run.
        Try
            VulVoortgangsKlanten()
        Catch ex As Exception
            PMmisc.msgBoxError("VulVoortgangsKlanten." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, "", Me)
        End Try
        Try
            AddClickEventToAllCheckBoxes()
        Catch ex As Exception
            PMmisc.msgBoxError("AddClickEventToAllCheckBoxes." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, "", Me)
        End Try

        Try
            ' Offers the previous, current and next year as Integer contents. Index 1 preselects
            ' the current year.
            Dim oItem As System.Windows.Controls.ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year - 1}
            cmbKopieerAlleJarenNaar.Items.Add(oItem)
            oItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year}
            cmbKopieerAlleJarenNaar.Items.Add(oItem)
            oItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year + 1}
            cmbKopieerAlleJarenNaar.Items.Add(oItem)
            cmbKopieerAlleJarenNaar.SelectedIndex = 1

            ' Offers five years, from three years back to next year, and index 3 preselects the
            ' current year. That entry's Content is a String while the others are Integers, so
            ' code reading Content should compare by text.
            Dim vItem As System.Windows.Controls.ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year - 3}
            NewYearComboBox.Items.Add(vItem)
            vItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year - 2}
            NewYearComboBox.Items.Add(vItem)
            vItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year - 1}
            NewYearComboBox.Items.Add(vItem)
            vItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year.ToString}
            NewYearComboBox.Items.Add(vItem)
            vItem = New System.Windows.Controls.ComboBoxItem With {.Content = Date.Now.Year + 1}
            NewYearComboBox.Items.Add(vItem)
            NewYearComboBox.SelectedIndex = 3

        Catch ex As Exception
            PMmisc.msgBoxError("VulJaarlijstjes." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, "", Me)
        End Try

        cmdBevestigen.ToolTip = "Bevestig het door u gewijzigde aantal periodes, gewijzigde periode-deadlines en/of aangepaste teksten." _
            & Environment.NewLine & "WEES VOORZICHTIG: bij bevestiging worden ONMIDDELLIJK de deadlines van evt. monitoren en uitvoerders herberekend!" _
            & Environment.NewLine & "Indien u wilt experimenteren, gebruik dan de knop 'Kalender herberekenen'."

        cmdBevestigenPlanDatumJaarrekening.ToolTip = "Bevestig de gewijzigde plandatum voor de jaarrekening van deze klant (let op: het jaar is hier irrelevant)." _
            & Environment.NewLine & "WEES VOORZICHTIG: bij bevestiging worden ONMIDDELLIJK de deadlines van evt. monitoren en uitvoerders herberekend!"

        cmdBevestigenAlleJarenKopieren.ToolTip = "Bevestig het kopiëren van de meest recente voortgangscontrole van alle klanten naar het geselecteerde jaar." _
            & Environment.NewLine & "LET OP: dit geldt alleen als klanten nog géén geregistreerde voortgangscontrole hebben voor dat jaar!"

        lvwVoortgangsKlanten.ToolTip = _
                "Lijst met alle klanten die vanaf 3 jaar terug in de voortgangscontrole zijn opgenomen." _
                & Environment.NewLine & "Gebruik uw rechtermuisknop voor een contextmenu."

        lvwJaarWerkzaamheden.ToolTip = _
                "Werkzaamheden, die in het hierboven gekozen jaar in de voortgangscontrole van de geselecteerde klant zijn opgenomen." _
                & Environment.NewLine & "Gebruik uw rechtermuisknop voor een contextmenu."

        lvwBeschikbareWerkcodes.ToolTip = _
                "Deze lijst toont alle beschikbare werkzaamheden, die nog niet in het rechts geselecteerde sjabloon zijn opgenomen." _
                & Environment.NewLine & "Sleep een werkzaamheid naar de rechterlijst om toe te voegen," _
                & Environment.NewLine & "óf gebruik het menu onder uw rechtermuisknop," _
                & Environment.NewLine & "óf selecteer de werkzaamheid en gebruik de knop onderaan de lijst."

        lvwSelecteerbareWerkcodes.ToolTip = _
                "Lijst met alle beschikbare (directe) werkcodes, die (nog) niet in de voortgangscontrole zijn opgenomen." _
                & Environment.NewLine & "Sleep een werkzaamheid naar de rechterlijst om toe te voegen," _
                & Environment.NewLine & "óf gebruik het menu onder uw rechtermuisknop," _
                & Environment.NewLine & "óf selecteer de werkzaamheid en gebruik de knop onderaan de lijst."

        lvwGeselecteerdeWerkcodes.ToolTip = _
                "Lijst met werkzaamheden die in de voortgangscontrole zijn opgenomen." _
                & Environment.NewLine & "Let op: u kunt gebruikte werkzaamheden niet meer verwijderen!" _
                & Environment.NewLine & "Gebruik uw rechtermuisknop om een nog niet gebruikte werkzaamheid uit de voortgang te verwijderen."

    End Sub

    ''' <summary>
    ''' Resets both the window cursor and the global override once rendering finishes, ending the
    ''' wait cursor shown during loading.
    ''' </summary>
    Private Sub frmMain_ContentRendered(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' The LEFT JOIN with "Is Null" keeps only codes that have no row yet in tblVoortgangscontrole.
    ''' Both branches of the Direct/Indirect test require Indirect=0. The group join is also LEFT,
    ''' so codes without a group still appear with an empty Categorie.
    ''' </summary>
    Private Sub VulSelecteerbareWerkcodes()
        Dim sSQL As String
        sSQL = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam AS Categorie" _
                & " FROM ((tblWerkcodes LEFT JOIN tblVoortgangscontrole ON tblWerkcodes.Werkcode = tblVoortgangscontrole.Werkcode)" _
                & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" _
                & " WHERE ((tblWerkcodes.Direct<>0 AND tblWerkcodes.Indirect=0) OR (tblWerkcodes.Direct=0 AND tblWerkcodes.Indirect=0)) AND (tblVoortgangscontrole.Werkcode Is Null)" _
                & " ORDER BY tblWerkcodes.Werkcode"

        ' Creating a fresh table and assigning it as DataContext makes the list rebind, instead of
        ' appending to the previous rows.
        pub_PMdtSelecteerbareWerkcodes = New System.Data.DataTable

        _mainDatabase.GetData(sSQL, pub_PMdtSelecteerbareWerkcodes)

        lvwSelecteerbareWerkcodes.DataContext = pub_PMdtSelecteerbareWerkcodes
    End Sub

    ''' <summary>
    ''' The RIGHT JOIN starts from tblVoortgangsControle, so every included code is listed. The LEFT
    ''' JOIN to tblProgress makes Gebruikt 'Ja' when any progress row names the code. GROUP BY
    ''' collapses several progress rows into one row per code. Categorie and GroupItem both carry
    ''' the group name, and results are ordered by group name, then code.
    ''' </summary>
    Sub VulGeselecteerdeWerkcodes()
        Dim sSQL As String
        sSQL = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam AS Categorie" _
                & ", tblWerkcodegroepen.Naam AS GroupItem, tblWerkcodegroepen.IsPlandatum" _
                & ", CASE WHEN tblProgress.Werkzaamheid Is Null THEN 'Nee' ELSE 'Ja' END As Gebruikt" _
                & " FROM (((tblWerkcodes" _
                & " RIGHT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode)" _
                & " LEFT JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid)" _
                & " LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)" _
                & " WHERE (tblVoortgangsControle.Werkcode Is Not Null)" _
                & " GROUP BY tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblVoortgangsControle.Werkcode, tblProgress.Werkzaamheid, tblWerkcodegroepen.Naam, tblWerkcodegroepen.IsPlandatum" _
                & " HAVING (tblVoortgangsControle.Werkcode Is Not Null)" _
                & " ORDER BY tblWerkcodegroepen.Naam, tblWerkcodes.Werkcode"

        pub_PMdtGeselecteerdeWerkcodes = New System.Data.DataTable

        _mainDatabase.GetData(sSQL, pub_PMdtGeselecteerdeWerkcodes)

        ' The CollectionViewSource resource gets the new table as its source, so its view reflects
        ' the reload.
        CType(Me.Resources("GroupSource"), CollectionViewSource).Source = pub_PMdtGeselecteerdeWerkcodes
        lvwGeselecteerdeWerkcodes.DataContext = pub_PMdtGeselecteerdeWerkcodes

        cmbNieuweWerkcode.DataContext = pub_PMdtGeselecteerdeWerkcodes
        ' DataColumn.ToString returns the column name, so this sets the path to "Werkcode".
        ' SelectedIndex -1 then clears any earlier choice.
        cmbNieuweWerkcode.SelectedValuePath = pub_PMdtGeselecteerdeWerkcodes.Columns.Item("Werkcode").ToString
        cmbNieuweWerkcode.SelectedIndex = -1
    End Sub

    Private Sub TabItem_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Drag state shared between the preview handlers and frmMain_MouseMove. The Tab1 pair belongs
    ''' to lvwSelecteerbareWerkcodes; the Tab2 item is read and cleared in frmMain_MouseMove.
    ''' </summary>
    Private pub_StartpointdraggedItemTab1 As Windows.Point
    Private pub_draggedItemTab1 As ListViewItem = Nothing
    Private pub_StartpointdraggedItemTab2 As Windows.Point
    Private pub_draggedItemTab2 As ListViewItem = Nothing
    Private priv_iCountAangevinkt As Integer = 0

    ''' <summary>
    ''' Records the press point relative to the window and clears any earlier dragged item, so a
    ''' plain click never starts a drag.
    ''' </summary>
    Private Sub lvwSelecteerbareWerkcodes_PreviewMouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        pub_draggedItemTab1 = Nothing
        pub_StartpointdraggedItemTab1 = e.GetPosition(Nothing)
    End Sub

    Private Sub lvwSelecteerbareWerkcodes_PreviewMouseMove(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs)
        Dim pubMousePosition As Windows.Point = e.GetPosition(Nothing)
        ' Example: press at (100,50), pointer now at (103,50), gives diff.X = -3. A drag candidate
        ' is taken only when the absolute X or Y offset exceeds the system minimum drag distance.
        Dim diff = pub_StartpointdraggedItemTab1 - pubMousePosition
        If e.LeftButton = MouseButtonState.Pressed AndAlso (Math.Abs(diff.X) > SystemParameters.MinimumHorizontalDragDistance OrElse Math.Abs(diff.Y) > SystemParameters.MinimumVerticalDragDistance) Then
            ' The original source is usually an element inside a cell. Walking up finds its
            ' ListViewItem, or Nothing when the pointer is over empty list space.
            pub_draggedItemTab1 = FindAncestor(Of ListViewItem)(CType(e.OriginalSource, DependencyObject))
        End If
    End Sub

    ''' <summary>
    ''' Walks the visual tree upward, testing the start element itself first. It returns the first
    ''' element of type T, or Nothing once the root's parent is reached.
    ''' </summary>
    Private Shared Function FindAncestor(Of T As DependencyObject)(ByVal current As DependencyObject) As T
        Do
            If TypeOf current Is T Then
                Return CType(current, T)
            End If
            current = VisualTreeHelper.GetParent(current)
        Loop While current IsNot Nothing
        Return Nothing
    End Function

    Private Sub lvwSelecteerbareWerkcodes_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

    ''' <summary>
    ''' The actual drag starts here at window level. Releasing the left button clears both
    ''' candidates, so a stale item cannot start a drag on a later move.
    ''' </summary>
    Private Sub frmMain_MouseMove(sender As Object, e As MouseEventArgs)
        If e.LeftButton <> MouseButtonState.Pressed Then
            pub_draggedItemTab1 = Nothing
            pub_draggedItemTab2 = Nothing
            Exit Sub
        End If
        If pub_draggedItemTab1 IsNot Nothing OrElse pub_draggedItemTab2 IsNot Nothing Then
            Dim target As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
            If target IsNot Nothing Then

                ' The drag starts only when the pointer is over some ListViewItem. The walk exits
                ' after the first one found.
                Dim item As DependencyObject = target
                Do
                    If TypeOf item Is ListViewItem Then
                        If pub_draggedItemTab1 IsNot Nothing Then
                            ' The payload is the ListViewItem itself. The drop handler does not
                            ' read it and uses the list's selected row instead.
                            Dim data As New DataObject(pub_draggedItemTab1)
                            If data IsNot Nothing Then
                                Dim effects As DragDropEffects = DragDropEffects.Copy
                                ' Holding the right button as well widens the allowed effects from
                                ' Copy to All.
                                If e.RightButton = MouseButtonState.Pressed Then
                                    effects = DragDropEffects.All
                                End If
                                ' DoDragDrop blocks until the drop finishes or is cancelled.
                                DragDrop.DoDragDrop(lvwSelecteerbareWerkcodes, data, effects)
                            End If
                        End If
                        If pub_draggedItemTab2 IsNot Nothing AndAlso TypeOf item Is ListViewItem Then
                            Dim data As New DataObject(pub_draggedItemTab2)
                            If data IsNot Nothing Then
                                Dim effects As DragDropEffects = DragDropEffects.Copy
                                If e.RightButton = MouseButtonState.Pressed Then
                                    effects = DragDropEffects.All
                                End If
                                DragDrop.DoDragDrop(lvwBeschikbareWerkcodes, data, effects)
                            End If
                        End If
                        Exit Sub
                    Else
                        item = VisualTreeHelper.GetParent(item)
                    End If
                Loop While item IsNot Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' The add controls are usable only while a row is selected; half opacity shows the disabled
    ''' state.
    ''' </summary>
    Private Sub lvwSelecteerbareWerkcodes_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        If lvwSelecteerbareWerkcodes.SelectedIndex > -1 Then
            grdWerkcodeToevoegen.IsEnabled = True
            grdWerkcodeToevoegen.Opacity = 1
        Else
            grdWerkcodeToevoegen.IsEnabled = False
            grdWerkcodeToevoegen.Opacity = 0.5
        End If
    End Sub

    ''' <summary>
    ''' Only drags that started from lvwSelecteerbareWerkcodes get an allowed effect; anything else
    ''' shows the no-drop cursor.
    ''' </summary>
    Private Sub lvwGeselecteerdeWerkcodes_DragOver(sender As Object, e As DragEventArgs)
        If pub_draggedItemTab1 Is Nothing Then
            e.Effects = DragDropEffects.None
            Exit Sub
        End If

        e.Effects = DragDropEffects.All
    End Sub


    ''' <summary>
    ''' Takes the code from the source list's selected row, which the initial press selected, rather
    ''' than from the drag data.
    ''' </summary>
    Private Sub lvwGeselecteerdeWerkcodes_Drop(sender As Object, e As DragEventArgs)
        If pub_draggedItemTab1 IsNot Nothing Then
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwSelecteerbareWerkcodes), "Werkcode")
            DO_WerkcodeToevoegen(sWerkcode)
        End If
    End Sub

    ''' <summary>
    ''' Any exception, such as no selected row, is swallowed and nothing is added.
    ''' </summary>
    Private Sub mnuWerkcodeToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwSelecteerbareWerkcodes), "Werkcode")
            DO_WerkcodeToevoegen(sWerkcode)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds in two steps: insert the code, then set its Periodes. Both lists and the template view
    ''' are then reloaded, and the new code is reselected in both code lists.
    ''' </summary>
    Private Sub DO_WerkcodeToevoegen(sWerkcode As String)
        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        Try
            Dim sSQL As String
            ' Inserting via SELECT from tblWerkcodes adds a row only if the code exists there.
            ' Single quotes are doubled, so O'Brien becomes O''Brien inside the literal.
            sSQL = " INSERT INTO tblVoortgangscontrole ( WerkCode ) SELECT tblWerkcodes.Werkcode FROM tblWerkcodes WHERE tblWerkcodes.Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
            _mainDatabase.ExecSQL(sSQL)
            ' ExecSQL reports failure through ErrorCount rather than throwing. The first error
            ' text is turned into an exception so the Catch below shows it.
            If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))

            ' Twelve periods remain the default if reading the system setting fails.
            Dim iStandaardPeriodes As Integer = 12
            Try
                iStandaardPeriodes = _mainDatabase.GetValue("AantalPeriodenProgress", "Systeem", "ID=1")
            Catch ex As Exception

            End Try
            sSQL = " UPDATE tblVoortgangsControle " _
                & "SET Periodes =" & iStandaardPeriodes _
                & " WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
            _mainDatabase.ExecSQL(sSQL)
            If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))

            ' The Vul* methods rebuild both lists. The template handler is then called with
            ' Nothing for sender and e, so it must work without them.
            VulSelecteerbareWerkcodes()
            VulGeselecteerdeWerkcodes()
            cmbSjablonen_SelectionChanged(Nothing, Nothing)

            ' ScrollIntoView uses whatever SelectedIndex the selection helper left, to bring the
            ' new code into view.
            If lvwGeselecteerdeWerkcodes.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwGeselecteerdeWerkcodes, "Werkcode", sWerkcode)
                lvwGeselecteerdeWerkcodes.ScrollIntoView(lvwGeselecteerdeWerkcodes.Items(lvwGeselecteerdeWerkcodes.SelectedIndex))
            End If
            If lvwWerkcodes.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwWerkcodes, "Werkcode", sWerkcode)
                lvwWerkcodes.ScrollIntoView(lvwWerkcodes.Items(lvwWerkcodes.SelectedIndex))
            End If

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het toevoegen van de werkcode." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)

        End Try
        ' Placed after the Try block, so the cursor is restored on both success and failure.
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Removes the code from the progress, person and template tables, then reloads. ExecSQL errors
    ''' are not checked here, and exceptions are swallowed. Used codes are kept from this path by
    ''' the button and context-menu checks.
    ''' </summary>
    Private Sub mnuWerkcodeVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        Try


            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeselecteerdeWerkcodes), "Werkcode")

            Dim sSQL As String
            ' The same quote doubling as in the insert keeps codes containing apostrophes valid in
            ' each DELETE.
            sSQL = " Delete FROM tblVoortgangscontrole WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
            _mainDatabase.ExecSQL(sSQL)
            sSQL = " Delete FROM tblVoortgangscontrolePersonen WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
            _mainDatabase.ExecSQL(sSQL)
            sSQL = " Delete FROM tblVoortgangsControleSjablonenWerkcodes WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
            _mainDatabase.ExecSQL(sSQL)
            VulSelecteerbareWerkcodes()
            VulGeselecteerdeWerkcodes()
            cmbSjablonen_SelectionChanged(Nothing, Nothing)
            If lvwSelecteerbareWerkcodes.Items.Count > 0 Then
                PMmisc.SelectDataRowInListView(lvwSelecteerbareWerkcodes, "Werkcode", sWerkcode)
                lvwSelecteerbareWerkcodes.ScrollIntoView(lvwSelecteerbareWerkcodes.Items(lvwSelecteerbareWerkcodes.SelectedIndex))
            End If
            ' The removed code is gone from this list, so the first item is selected instead.
            If lvwWerkcodes.Items.Count > 0 Then
                lvwWerkcodes.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' A code with Gebruikt "Ja" already has progress rows, so its delete button stays disabled.
    ''' </summary>
    Private Sub lvwGeselecteerdeWerkcodes_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        If lvwGeselecteerdeWerkcodes.SelectedIndex > -1 Then
            Dim sVal As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeselecteerdeWerkcodes), "Gebruikt").ToString
            If sVal = "Ja" Then
                cmdWerkcodeVerwijderen.IsEnabled = False
            Else
                cmdWerkcodeVerwijderen.IsEnabled = True
            End If
        Else
            cmdWerkcodeVerwijderen.IsEnabled = False
        End If
    End Sub


    ''' <summary>
    ''' The menu is cancelled when the list is empty or when reading the selected row throws, for
    ''' example with no selection.
    ''' </summary>
    Private Sub lvwSelecteerbareWerkcodes_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        Dim cm = CType(Me.FindResource("ListViewContextMenuWerkcodeToevoegen"), System.Windows.Controls.ContextMenu)
        If lvwSelecteerbareWerkcodes.Items.Count = 0 Then
            e.Handled = True
            Return
        Else
            Try
                PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwSelecteerbareWerkcodes), "Werkcode").ToString()
                CType(cm.Items(0), MenuItem).IsEnabled = True
            Catch ex As Exception
                e.Handled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The menu resource is shared, so the item is re-enabled on each opening and then disabled
    ''' when the selected code is already used.
    ''' </summary>
    Private Sub lvwGeselecteerdeWerkcodes_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        Dim cm = CType(Me.FindResource("ListViewContextMenuWerkcodeVerwijderen"), System.Windows.Controls.ContextMenu)
        If lvwGeselecteerdeWerkcodes.Items.Count = 0 Then
            e.Handled = True
            Return
        Else
            Try
                PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeselecteerdeWerkcodes), "Werkcode").ToString()
                CType(cm.Items(0), MenuItem).IsEnabled = True
            Catch ex As Exception
                e.Handled = True
                Return
            End Try
        End If
        Dim sVal As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGeselecteerdeWerkcodes), "Gebruikt").ToString
        If sVal = "Ja" Then
            CType(cm.Items(0), MenuItem).IsEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' Selecting all text on focus lets typing replace the old value.
    ''' </summary>
    Private Sub txtTekstOntvangen_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtTekstOntvangen.SelectAll()
    End Sub

    Private Sub txtDagenNaOntvangen_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtDagenNaOntvangen.SelectAll()
    End Sub

    Private Sub txtDagenNaOntvangen_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
    End Sub

    Private Sub txtTekstBespreken_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtTekstBespreken.SelectAll()
    End Sub

    Private Sub txtDagenNaBespreken_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtDagenNaBespreken.SelectAll()
    End Sub
    Private Sub txtTekstBehandelen_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtTekstBehandelen.SelectAll()
    End Sub

    Private Sub txtDagenNaBehandelen_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtDagenNaBehandelen.SelectAll()
    End Sub

    Private Sub txtTekstVerzenden_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtTekstVerzenden.SelectAll()
    End Sub

    Private Sub txtDagenNaVerzenden_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtDagenNaVerzenden.SelectAll()
    End Sub

    ''' <summary>
    ''' Closes the monitor popup, reloads the deadline fields for the newly selected code, then
    ''' moves focus to the first text box.
    ''' </summary>
    Private Sub lvwWerkcodes_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        PopupMonitoren.IsOpen = False
        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        VulDeadlineGegevens()

        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        txtTekstOntvangen.Focus()
    End Sub

    ''' <summary>
    ''' Lists staff who are still employed, meaning no exit date or one after today, and not yet
    ''' linked to this code as a person. For the "Audit Plan" category only staff with
    ''' responsibility code 'CT' qualify. The combo starts disabled.
    ''' </summary>
    Private Sub cmdMonitoren_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        cmbNieuweMonitor.IsEnabled = False
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Werkcode").ToString()
        Dim sSQL As String
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodes), "Categorie").ToString <> "Audit Plan" Then
            sSQL = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel FROM tblPersoneelEigen" _
                    & " WHERE (DatumUitDienst Is Null Or (DatumUitDienst >'" & priv_sDagDatum & "'))" _
                    & " AND (" _
                    & "(" _
                    & "( tblPersoneelEigen.PersoonID) Not In (SELECT PersoonID FROM tblVoortgangscontrolePersonen WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "')" _
                    & "))" _
                    & " ORDER BY NaamPersoneel"

        Else
            sSQL = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel FROM tblPersoneelEigen" _
                    & " INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID" _
                    & " WHERE (DatumUitDienst Is Null Or (DatumUitDienst >'" & priv_sDagDatum & "'))" _
                    & " AND Verantwoordelijken.Code = 'CT'" _
                    & " AND (" _
                    & "(" _
                    & "( tblPersoneelEigen.PersoonID) Not In (SELECT PersoonID FROM tblVoortgangscontrolePersonen WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "')" _
                    & "))" _
                    & " ORDER BY NaamPersoneel"
        End If
        Dim dtNew = New DataTable

        _mainDatabase.GetData(sSQL, dtNew)
        cmbNieuweMonitor.DataContext = dtNew
        ' Combo selections yield PersoonID, the key used in tblVoortgangscontrolePersonen.
        cmbNieuweMonitor.SelectedValuePath = dtNew.Columns("PersoonID").ToString
        cmbNieuweMonitor.SelectedIndex = -1
        ' The popup opens at the mouse. StaysOpen False lets a click outside it close the popup.
        PopupMonitoren.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupMonitoren.IsOpen = True
        PopupMonitoren.StaysOpen = False
    End Sub
End Class
