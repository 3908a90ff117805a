' Manages a fleet of vehicles. The vehicle list is loaded into the shared table PMdtgegevens, and
' the query also works out today's active status and whether each vehicle is currently leased or
' owned. The list is filtered on the active checkbox, and the selected row is bound to the detail
' grids. The selected vehicle's ID is kept in _vehicleId and reused by the queries for usage
' periods, documents, linked personnel and period numbers. Those queries only run for saved
' vehicles, so an ID of "0" or "" collapses the dependent tabs. The lease and ownership type and
' date fields are only unlocked when the vehicle has no periods yet, or after the user confirms
' the warning behind grdAllowEdit.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Microsoft.Win32
Imports System.Windows.Media.Animation
Imports PM.PM_DOCUMENTS.DocMaker


Partial Public Class CompanyCarWindow
    Inherits Window


#Region "Declaraties"
    ''' <summary>
    ''' Created in the constructor from the configured ODBC connection string and used for every
    ''' query here. Several callers check its ErrorCount after GetData and turn a failure into an
    ''' exception carrying GetErrorText(1).
    ''' </summary>
    Private _database As BRANODEX.DataBase = Nothing
    Dim PMmisc As New BRANODEX.Miscelaneous
#End Region

#Region "Class overloads"
    ' PM Functies
    Dim PMFuncties As New BRANODEX.Functies
    ' lokale Functies
    Dim FunctiesLocal As New clsFuncties
    ' lokale Foto module
    Dim PMfoto As New clsFotoos
#End Region

#Region "Public variables"
    ''' <summary>
    ''' Text ID of the selected vehicle. "0" marks an unsaved row, which is then found by TempID,
    ''' and "" means nothing has been selected yet. FilterLijst only forces the first row to be
    ''' selected while this is "".
    ''' </summary>
    Public _vehicleId As String = ""
    ''' <summary>
    ''' TempID of the selected unsaved row, used to find it in PMdtgegevens because its ID is 0.
    ''' Rows loaded from the database all carry '0' here.
    ''' </summary>
    Public pub_sTempID As String = ""
    Public pub_bNieuwDocument As Boolean = False
    Public pub_sPeriodeID As String = ""
    Public pub_iBijtellingsbedragBerijder As Decimal = 0
    Public pub_iBijtellingsBTW As Decimal = 0
    Public pub_dEindDate As Date = Nothing
    Public pub_iAfschrijvingPerMaand As Decimal = 0
    Public iTempID As Integer = 0
    ''' <summary>
    ''' Set once when the window is created. GetAutoLijst compares end dates against this value, so
    ''' a refresh reuses the same date rather than the current time.
    ''' </summary>
    Public pub_dToday As Date = Date.Now
    ''' <summary>
    ''' Stays "" when reading the configuration fails, because the constructor swallows that
    ''' exception.
    ''' </summary>
    Public pub_sPersDosPad As String = ""
    Public pub_iJaarrapportType As Integer = 0
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The tab handler is attached only in GetAutoLijst, after the vehicle table exists.
        ' RemoveHandler does nothing if the handler is not attached.
        RemoveHandler tabCtrl.SelectionChanged, AddressOf tabCtrl_SelectionChanged

        _database = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Stays hidden until GetAutoRecord finds at least one row in the vehicle table.
        tabCtrl.Visibility = Windows.Visibility.Hidden

        Try
            pub_sPersDosPad = BRANODEX.Configuration.ConfigService.Current.PersoneelsDossier
        Catch ex As Exception
        End Try

        ' toon onzichtbare button die uitlegt hoe gegevens worden gewijzigd
        grdAllowEdit.Visibility = Windows.Visibility.Hidden
        ' Same warning as the click message in grdAllowEdit_MouseLeftButtonUp, but without the
        ' follow-up instructions.
        grdAllowEdit.ToolTip = PMFuncties.SplitToolTip("Er zijn reeds gebruikersperiodes aangemaakt voor dit voertuig!" & Environment.NewLine &
                               "Indien u het gebruikstype of de begin- en einddatums van lease- of eigendomsperiode wijzigt, zullen de periodekenmerken niet meer juist of aansluitend zijn. De applicatie kan dit niet automatisch corrigeren." & Environment.NewLine &
                               "Met deze knop geeft u uzelf toestemming deze gegevens te wijzigen.")

        ' Setting Mouse.OverrideCursor to Nothing lets the element cursor set here take effect.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Loads the vehicle list only after the window content has rendered, so the window is visible
    ''' before the query runs.
    ''' </summary>
    Private Sub frmWagenparkbeheer_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)

        GetAutoLijst()

    End Sub

    ''' <summary>
    ''' Re-applies the row filter to the table already loaded; no new query is sent.
    ''' </summary>
    Private Sub chkActief_Click(sender As Object, e As RoutedEventArgs)

        FilterLijst()

    End Sub

    ''' <summary>
    ''' Reloads everything from the database, and active status is recomputed against pub_dToday.
    ''' </summary>
    Private Sub grdRefresh_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)

        GetAutoLijst()

    End Sub

    ''' <summary>
    ''' After the warning, only hit-testing is restored on the six lease and ownership controls;
    ''' their values and bindings are not touched.
    ''' </summary>
    Private Sub grdAllowEdit_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)

        PMmisc.msgBoxInfo("Er zijn reeds gebruikersperiodes aangemaakt voor dit voertuig!" & Environment.NewLine &
                               "Indien u het gebruikstype of de begin- en einddatums van lease- of eigendomsperiode wijzigt, zullen de periodekenmerken niet meer juist of aansluitend zijn. De applicatie kan dit niet automatisch corrigeren." & Environment.NewLine &
                               "Controleer daarom na de wijziging zorgvuldig elke periode en pas de gegevens aan." & Environment.NewLine &
                               Environment.NewLine &
                               "De betreffende velden zijn nu geactiveerd." & Environment.NewLine &
                               Environment.NewLine &
                               "Noot: indien er nog geen periodes zijn aangelegd krijgt u deze waarschuwing niet; u kunt de gegevens dan zonder consequenties wijzigen.",
                               MessageBoxButton.OK,
                               Me)

        chkLease.IsHitTestVisible = True
        chkEigen.IsHitTestVisible = True
        dpIngangsdatumLease.IsHitTestVisible = True
        dpEinddatumLease.IsHitTestVisible = True
        dpBegindatumEigendom.IsHitTestVisible = True
        dpEinddatumEigendom.IsHitTestVisible = True

    End Sub

    ''' <summary>
    ''' Any tab change closes the documentation assignment popup. Index 4 is the documentation tab;
    ''' its list is queried only when it has no DataContext yet, so switching back to it does not
    ''' query again.
    ''' </summary>
    Private Sub tabCtrl_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If PopupToewijzingDocumentatie IsNot Nothing Then
            PopupToewijzingDocumentatie.IsOpen = False
        End If

        Select Case tabCtrl.SelectedIndex

            Case 4
                ' tabblad Documentatie
                If lvwDocumentatie.DataContext Is Nothing Then
                    GetDocumentatieLijst()
                End If

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Loads every vehicle with its derived columns into a new PMdtgegevens, applies the filter,
    ''' and then (re)subscribes the combo and tab handlers exactly once each. Any failure is shown
    ''' in a message and stops the handler wiring.
    ''' </summary>
    Private Sub GetAutoLijst()

        ' Today's date formatted by PMFuncties so it can be embedded as a literal in the CASE
        ' comparisons below.
        Dim sToday As String = PMFuncties.sGetQueryDatumString(pub_dToday)

        Try


            ' Null end dates count as open-ended, and an end date equal to today is already
            ' Inactief because the test is strictly greater. A null LeaseJN falls through to the
            ' lease branch. For example, a lease that ended before today with EigendomNaLeaseJN=1
            ' and no EinddatumEigendom gives 'Actief' and 'Eigendom'. The same lease with
            ' EigendomNaLeaseJN=0 gives 'Inactief' and 'Lease'. LEFT JOINs keep vehicles without a
            ' loan or insurance, and the Doc JN columns are text 'True'/'False'.
            Dim strQuery As String = " SELECT tblPersoneelEigenWagenparkbeheer.ID, '0' AS TempID, Foto, LeverancierID, LeningID, VerzekeringID, Kenteken, Voertuigtype, Merk, Model, " &
                    "Uitvoering, Accessoires, Kleur, Brandstof, Bouwjaar, Besteldatum, Consumentenprijs, Cataloguswaarde, BPM, BPMMnd, " &
                    "KilometersPerJaar, TankpasJN, LeaseJN, EigendomNaLeaseJN, IngangsdatumLease, EinddatumLease, ContractnummerLease, " &
                    "MaandbedragLease, MaxKilometersLease, MeerprijsKilometersLease, MinderprijsKilometersLease, VoorschotBrandstofLease, " &
                    "BegindatumEigendom, EinddatumEigendom, BeginwaardeEigendom, RestwaardeEigendom, OnderhoudskostenEigendom, BrandstofkostenEigendom, " &
                    "tblPersoneelEigenWagenparkbeheer.Opmerkingen, " &
                    "CASE WHEN LeaseJN=0 THEN " &
                         " (CASE WHEN (EinddatumEigendom >'" & sToday & "' OR EinddatumEigendom Is Null) THEN 'Actief' ELSE 'Inactief' END) " &
                    "ELSE " &
                         "(CASE WHEN (EinddatumLease >'" & sToday & "' OR EinddatumLease Is Null) " &
                         "THEN 'Actief' " &
                         "ELSE " &
                         "(CASE WHEN EigendomNaLeaseJN =0 " &
                         "THEN 'Inactief' " &
                         "ELSE " &
                         "(CASE WHEN (EinddatumEigendom >'" & sToday & "' OR EinddatumEigendom Is Null) THEN 'Actief' ELSE 'Inactief' END)" &
                         " END) " &
                         "END) " &
                    "END AS VandaagActiefJN, " &
                    "CASE WHEN LeaseJN=0 " &
                         "THEN 'Eigendom' " &
                         "ELSE " &
                         "(CASE WHEN (EinddatumLease >'" & sToday & "' OR EinddatumLease Is Null) " &
                         "THEN 'Lease' " &
                         "ELSE " &
                         "(CASE WHEN EigendomNaLeaseJN =0 " &
                         "THEN 'Lease' " &
                         "ELSE " &
                         "'Eigendom' " &
                         "END) " &
                         "END) " &
                    "END AS LeaseOfEigendom, " &
                    "LeningDocID, " &
                    "CASE WHEN LeningDocID Is Null THEN 'False' ELSE 'True' END AS LeningDocJN, " &
                    "VerzekeringDocID, " &
                    "CASE WHEN VerzekeringDocID Is Null THEN 'False' ELSE 'True' END AS VerzekeringDocJN " &
                    "FROM tblPersoneelEigenWagenparkbeheer " &
                    "LEFT JOIN tblPersoneelEigenLeningen " &
                    "ON tblPersoneelEigenWagenparkbeheer.LeningID = tblPersoneelEigenLeningen.ID " &
                    "LEFT JOIN tblPersoneelEigenVerzekeringen " &
                    "ON tblPersoneelEigenWagenparkbeheer.VerzekeringID = tblPersoneelEigenVerzekeringen.ID " &
                    "ORDER BY Merk"

            ' A new table is created on every load, so handlers attached to the previous table do
            ' not carry over.
            PMdtgegevens = New DataTable
            _database.GetData(strQuery, PMdtgegevens)
            ' GetData reports problems through ErrorCount instead of throwing. Throwing here skips
            ' the handler wiring below and shows the first error text.
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))

            ' filter op actief of inactief
            FilterLijst()

            ' Remove followed by Add keeps exactly one subscription per combo, because this method
            ' runs on every refresh.
            RemoveHandler cmbLeveranciers.SelectionChanged, AddressOf cmbLeveranciers_SelectionChanged
            RemoveHandler cmbLeningEigendom.SelectionChanged, AddressOf cmbLeningEigendom_SelectionChanged
            RemoveHandler cmbVerzekeringEigendom.SelectionChanged, AddressOf cmbVerzekeringEigendom_SelectionChanged
            AddHandler cmbLeveranciers.SelectionChanged, AddressOf cmbLeveranciers_SelectionChanged
            AddHandler cmbLeningEigendom.SelectionChanged, AddressOf cmbLeningEigendom_SelectionChanged
            AddHandler cmbVerzekeringEigendom.SelectionChanged, AddressOf cmbVerzekeringEigendom_SelectionChanged

            RemoveHandler tabCtrl.SelectionChanged, AddressOf tabCtrl_SelectionChanged
            AddHandler tabCtrl.SelectionChanged, AddressOf tabCtrl_SelectionChanged

            ' The handlers are called directly with Nothing to sync dependent state with the
            ' current selections, so they must not rely on sender or e.
            cmbLeveranciers_SelectionChanged(Nothing, Nothing)
            cmbLeningEigendom_SelectionChanged(Nothing, Nothing)
            cmbVerzekeringEigendom_SelectionChanged(Nothing, Nothing)

        Catch ex As Exception
            PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter on the derived VandaagActiefJN column. Errors are swallowed,
    ''' leaving the list as it was.
    ''' </summary>
    Private Sub FilterLijst()

        Try
            Dim strFilter As String = ""

            ' IsChecked is a nullable Boolean; Nothing counts as False here and selects the
            ' 'Inactief' rows.
            If chkActief.IsChecked Then
                strFilter &= " AND VandaagActiefJN='Actief'"
            Else
                strFilter &= " AND VandaagActiefJN='Inactief'"
            End If

            If Not strFilter = "" Then
                ' Each condition starts with " AND ", and Substring(4) strips " AND". For example,
                ' " AND VandaagActiefJN='Actief'" becomes " VandaagActiefJN='Actief'"; the leading
                ' space is accepted by RowFilter.
                strFilter = strFilter.Substring(4)
                PMdtgegevens.DefaultView.RowFilter = strFilter
            Else
                PMdtgegevens.DefaultView.RowFilter = strFilter
            End If

            ' The list binds to the filtered DefaultView, so hidden rows cannot be selected.
            lvwWagenpark.DataContext = PMdtgegevens.DefaultView
            If _vehicleId = "" Then
                lvwWagenpark.SelectedIndex = 0
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows a wait form, reads the selected list row, binds the detail grids to the matching
    ''' vehicle rows, sets control states, then loads periods and documents. Errors are shown in a
    ''' message, and the wait form and cursor are reset in every case.
    ''' </summary>
    Private Sub GetAutoRecord()

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Een ogenblik geduld a.u.b..."
        frm.txtProcedureInfo.Text = "Verzamelen van voertuiggegevens..."
        frm.Show()
        ' Gives the wait form a chance to paint before the blocking queries below.
        PMmisc.DoEvents()

        CleanAutoRecord()

        Try

            ' ID column of the selected list row; it is "0" for rows not yet saved.
            _vehicleId = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWagenpark), "ID").ToString

            Dim drViews As DataRow()

            If _vehicleId <> "0" Then
                ' bestaand record
                drViews = PMdtgegevens.Select("ID=" & _vehicleId & "" & "")
            Else
                ' nieuw record
                pub_sTempID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWagenpark), "TempID").ToString
                drViews = PMdtgegevens.Select("TempID='" & pub_sTempID & "'")
                ' An unsaved vehicle cannot have periods yet, so the lease and ownership fields
                ' are unlocked and the allow-edit button is hidden.
                chkLease.IsHitTestVisible = True
                chkEigen.IsHitTestVisible = True
                dpIngangsdatumLease.IsHitTestVisible = True
                dpEinddatumLease.IsHitTestVisible = True
                dpBegindatumEigendom.IsHitTestVisible = True
                dpEinddatumEigendom.IsHitTestVisible = True
                grdAllowEdit.Visibility = Windows.Visibility.Hidden
            End If
            ' All four detail grids share the same array of matching rows.
            grdImage.DataContext = drViews
            grdVast.DataContext = drViews
            grdLease.DataContext = drViews
            grdEigendom.DataContext = drViews

            ' Calls the click handlers with Nothing so that the lease and fuel-card dependent
            ' controls follow the newly bound record.
            chkLease_Click(Nothing, Nothing)
            chkTankpasJa_Click(Nothing, Nothing)

            ' Counts the whole table, not the filtered view, so the controls stay enabled whenever
            ' any vehicle exists.
            If PMdtgegevens.Rows.Count = 0 Then
                grdVerwijderen.Opacity = 0.5
                grdVerwijderen.IsEnabled = False

                expRapportages.IsEnabled = False

                tabCtrl.Visibility = Windows.Visibility.Hidden

                grdAllowEdit.Visibility = Windows.Visibility.Hidden

            Else
                grdVerwijderen.Opacity = 1
                grdVerwijderen.IsEnabled = True

                expRapportages.IsEnabled = True

                tabCtrl.Visibility = Windows.Visibility.Visible

                ' Shown here for every vehicle when the table has rows; GetPeriodeGegevens, called
                ' below, hides it again when the vehicle has no periods.
                grdAllowEdit.Visibility = Windows.Visibility.Visible

            End If

            ' Row_Changed receives RowChanged events from the vehicle table.
            AddHandler PMdtgegevens.RowChanged, AddressOf Row_Changed

            GetMonthsInUse()

            cmbLeveranciers_SelectionChanged(Nothing, Nothing)
            cmbLeningEigendom_SelectionChanged(Nothing, Nothing)
            cmbVerzekeringEigendom_SelectionChanged(Nothing, Nothing)

            ' False loads the real periods only, without the placeholder row.
            GetPeriodeGegevens(False)
            ' GetPeriodeGegevens has no catch of its own, so its query errors and CInt failures
            ' surface in this method's catch.
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))

            GetDocumentatieLijst()
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))

        Catch ex As Exception
            PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
        End Try

        ' Placed after the Try block so the wait form closes on both success and error.
        frm.Close()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

    ''' <summary>
    ''' Loads the usage periods of the current vehicle into a new PMdtPeriodegegevens bound to
    ''' dgPeriodes. With bNulRecords a placeholder row is unioned in and deleted again afterwards,
    ''' so in both cases the table ends with only the real periods. Periods also decide whether the
    ''' edit lock is released.
    ''' </summary>
    Private Sub GetPeriodeGegevens(bNulRecords As Boolean)

        ' Cleared first, so an early exit leaves no periods of a previously selected vehicle in
        ' the grid.
        PMdtPeriodegegevens = Nothing

        dgPeriodes.DataContext = Nothing

        ' There are no periods for an unsaved or missing vehicle; the tab is collapsed and
        ' PMdtPeriodegegevens stays Nothing.
        If _vehicleId = "0" OrElse _vehicleId = "" Then
            tabPeriode.Visibility = Windows.Visibility.Collapsed
            Exit Sub
        Else
            tabPeriode.Visibility = Windows.Visibility.Visible
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        PMmisc.DoEvents()

        Dim strSQL As String = ""

        If bNulRecords Then
            ' Column names come from the first SELECT of the UNION. The placeholder has TempID 'X'
            ' and the real rows have '', so UNION's duplicate removal cannot merge them. The two
            ' Mnd columns are always 0 from the query.
            strSQL = " SELECT 0 AS ID, 0 AS VoertuigID, 0 AS PersoonID, 'X' AS TempID, " &
                     "0 AS Bijtellingspercentage, 0 AS BijtellingsBedragBerijder, 0 AS EigenBijdrageBerijder, " &
                     "0 AS BijtellingsBedragBerijderEffectief, " &
                     "0 AS EigenBijdrageBerijderMnd, " &
                     "0 AS BijtellingsBedragBerijderEffectiefMnd, " &
                     "0 AS BTWPercentageOverPrivegebruik, " &
                     "0 AS BTWBijtellingsBedragOverPrivegebruik, " &
                     "0 AS BedragHouderschapsbelasting, " &
                     "0 AS GeredenKilometers, " &
                     "0 AS Brandstofkosten, " &
                     "0 AS Onderhoudskosten, " &
                     "'True' AS BijtellingJN, " &
                     "'False' AS KilometerregistratieJN, " &
                     "'True' AS LeasePeriodeJN, " &
                     "'' AS Opmerkingen, " &
                     "NULL AS BeginDatum, " &
                     "NULL AS EindDatum, " &
                     "0 AS Periode, " &
                     "0 AS AantalDagenPeriode, " &
                     "0 AS AantalMaandenPeriode " &
                     "UNION SELECT tblPersoneelEigenWagenparkbeheerPeriodes.ID, VoertuigID, PersoonID, '' AS TempID, " &
                     "Bijtellingspercentage, " &
                     "BijtellingsBedragBerijder, " &
                     "EigenBijdrageBerijder, " &
                     "BijtellingsBedragBerijderEffectief, " &
                     "0 AS EigenBijdrageBerijderMnd, " &
                     "0 AS BijtellingsBedragBerijderEffectiefMnd, " &
                     "BTWPercentageOverPrivegebruik, " &
                     "BTWBijtellingsBedragOverPrivegebruik, " &
                     "BedragHouderschapsbelasting, " &
                     "GeredenKilometers, " &
                     "Brandstofkosten, " &
                     "Onderhoudskosten, " &
                     "BijtellingJN, " &
                     "KilometerregistratieJN, " &
                     "LeasePeriodeJN, " &
                     "CONVERT(VarChar(999), Opmerkingen) AS Opmerkingen, " &
                     "BeginDatum, " &
                     "EindDatum, " &
                     "Periode, " &
                     "AantalDagenPeriode, " &
                     "AantalMaandenPeriode " &
                     "FROM tblPersoneelEigenWagenparkbeheerPeriodes " &
                     "WHERE VoertuigID=" & CInt(_vehicleId) & "" &
                     " ORDER BY Periode DESC"
        Else
            strSQL = " SELECT tblPersoneelEigenWagenparkbeheerPeriodes.ID, VoertuigID, PersoonID, '' AS TempID, " &
                     "Bijtellingspercentage, " &
                     "BijtellingsBedragBerijder, " &
                     "EigenBijdrageBerijder, " &
                     "BijtellingsBedragBerijderEffectief, " &
                     "0 AS EigenBijdrageBerijderMnd, " &
                     "0 AS BijtellingsBedragBerijderEffectiefMnd, " &
                     "BTWPercentageOverPrivegebruik, " &
                     "BTWBijtellingsBedragOverPrivegebruik, " &
                     "BedragHouderschapsbelasting, " &
                     "GeredenKilometers, " &
                     "Brandstofkosten, " &
                     "Onderhoudskosten, " &
                     "BijtellingJN, " &
                     "KilometerregistratieJN, " &
                     "LeasePeriodeJN, " &
                     "CONVERT(VarChar(999), Opmerkingen) AS Opmerkingen, " &
                     "BeginDatum, " &
                     "EindDatum, " &
                     "Periode, " &
                     "AantalDagenPeriode, " &
                     "AantalMaandenPeriode " &
                     "FROM tblPersoneelEigenWagenparkbeheerPeriodes " &
                     "WHERE VoertuigID=" & CInt(_vehicleId) & "" &
                     " ORDER BY Periode DESC"
        End If

        ' ErrorCount is not checked here; GetAutoRecord checks it after this method returns.
        PMdtPeriodegegevens = New DataTable
        _database.GetData(strSQL, PMdtPeriodegegevens)

        ' The grid shows periods newest BeginDatum first, whatever the ORDER BY Periode of the
        ' query returned.
        PMdtPeriodegegevens.DefaultView.Sort = "BeginDatum DESC"

        dgPeriodes.DataContext = PMdtPeriodegegevens.DefaultView

        ' Removes the 'X' placeholder row; AcceptChanges then drops the deletion, so Rows.Count
        ' below counts only real periods.
        If bNulRecords Then
            For Each dr As DataRow In PMdtPeriodegegevens.Rows
                If dr.Item("TempID").ToString = "X" Then dr.Delete()
            Next
            PMdtPeriodegegevens.AcceptChanges()
        End If

        ' With no periods, changing the type or dates cannot break any period, so the fields are
        ' unlocked without the warning.
        If PMdtPeriodegegevens.Rows.Count = 0 Then
            chkLease.IsHitTestVisible = True
            chkEigen.IsHitTestVisible = True
            dpIngangsdatumLease.IsHitTestVisible = True
            dpEinddatumLease.IsHitTestVisible = True
            dpBegindatumEigendom.IsHitTestVisible = True
            dpEinddatumEigendom.IsHitTestVisible = True
            grdAllowEdit.Visibility = Windows.Visibility.Hidden
        Else
            grdAllowEdit.Visibility = Windows.Visibility.Visible
        End If

        ' Each load creates a new table, so this attaches Row_Changed once per table.
        AddHandler PMdtPeriodegegevens.RowChanged, AddressOf Row_Changed

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Loads documents linked to the selected vehicle, but only while the documentation tab (index
    ''' 4) is selected. Tab visibility is still updated first. Errors are swallowed, leaving the
    ''' previous list bound.
    ''' </summary>
    Private Sub GetDocumentatieLijst()

        If _vehicleId = "0" OrElse _vehicleId = "" Then
            tabDocumentatie.Visibility = Windows.Visibility.Collapsed
            Exit Sub
        Else
            tabDocumentatie.Visibility = Windows.Visibility.Visible
        End If

        If tabCtrl.SelectedIndex <> 4 Then Exit Sub

        Try

            ' Re-reads the ID from the list selection instead of trusting _vehicleId, and updates
            ' _vehicleId with it.
            _vehicleId = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWagenpark), "ID").ToString

            If _vehicleId <> "0" AndAlso _vehicleId <> "" Then

                ' Documents are linked through VoertuigID and joined to personnel by DossierVan =
                ' PersoonID; the newest registration comes first.
                Dim strQuery As String = " SELECT * " _
                                             & "FROM tblDocsPersoneel " _
                                             & "LEFT JOIN tblPersoneelEigen " _
                                             & "ON tblDocsPersoneel.DossierVan=tblPersoneelEigen.PersoonID " _
                                             & "WHERE VoertuigID=" & CInt(_vehicleId) & "" _
                                             & " ORDER BY DatumRegistratie DESC"

                PMdtDocumentatiegegevens = New DataTable
                _database.GetData(strQuery, PMdtDocumentatiegegevens)

                ' Bound to the table itself, not to a view.
                lvwDocumentatie.DataContext = PMdtDocumentatiegegevens

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills both contact-person combos with the active contacts of the supplier selected in
    ''' cmbLeveranciers. Errors are swallowed.
    ''' </summary>
    Private Sub GetContactpersonen()

        Try

            ' CInt of a Nothing SelectedValue gives 0, so with no supplier selected the query
            ' filters on RelatieID=0.
            Dim iLeverancierID As Integer = CInt(cmbLeveranciers.SelectedValue)

            Dim strQuery As String

            ' Primair is '* ' for the default contact, and DESC orders '* ' before '', so
            ' SelectedIndex 0 below picks the default contact when there is one.
            strQuery = " SELECT tblRelatieContactpersonen.PersoonID, VolledigeNaam, Roepnaam, TelefoonDirect, " &
                       " tblRelatieContactpersonen.Mobiel, tblRelatieContactpersonen.Email, CASE WHEN IsDefault=0 THEN '' ELSE '* ' END AS Primair" &
                       " FROM (tblRelatieContactpersonen INNER JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID = tblPersonen.ID)" &
                       " WHERE RelatieID=" & iLeverancierID & " AND IsVervallen = 0" &
                       " ORDER BY Primair DESC, VolledigeNaam"

            Dim dt As New DataTable
            _database.GetData(strQuery, dt)

            cmbContactpersonen.DataContext = dt
            cmbContactpersonen.SelectedValuePath = "PersoonID"
            cmbContactpersonen.SelectedIndex = 0

            ' Both combos share the same DataTable.
            cmbContactpersonenEigendom.DataContext = dt
            cmbContactpersonenEigendom.SelectedValuePath = "PersoonID"
            cmbContactpersonenEigendom.SelectedIndex = 0


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lists each person linked to the vehicle's periods, with GROUP BY giving one row per person,
    ''' and adds their photo for the personnel popup combo. Errors are swallowed.
    ''' </summary>
    Private Sub GetPersoneelGekoppeldAanPeriodes()

        Try
            Dim strSQL As String = " SELECT tblPersoneelEigenWagenparkbeheerPeriodes.PersoonID, PersoneelsId, NaamPersoneel " &
                                   "FROM (tblPersoneelEigenWagenparkbeheerPeriodes INNER JOIN tblPersoneelEigen ON tblPersoneelEigenWagenparkbeheerPeriodes.PersoonID = tblPersoneelEigen.PersoonID) " &
                                   "WHERE tblPersoneelEigenWagenparkbeheerPeriodes.VoertuigID=" & CInt(_vehicleId) & "" &
                                   " GROUP BY tblPersoneelEigenWagenparkbeheerPeriodes.PersoonID, PersoneelsId, NaamPersoneel" &
                                   " ORDER BY PersoneelsId"
            Dim dt As New DataTable
            _database.GetData(strSQL, dt)

            If dt.Rows.Count <> 0 Then
                ' voeg een kolom 'foto' toe aan de datatable dt
                Dim OleDBCol As New DataColumn("foto")
                ' Resolves to the byte-array type, so the column can hold the value returned for
                ' foto.
                OleDBCol.DataType = Type.GetType("System.Byte[]")
                OleDBCol.AllowDBNull = True
                dt.Columns.Add(OleDBCol)
                ' Runs one extra query per person; single quotes in PersoneelsId are doubled so
                ' the value stays inside the SQL string literal.
                For Each dr As DataRow In dt.Rows
                    Dim sPersoneelsID As String = dr("PersoneelsId").ToString
                    dr("foto") = _database.GetValue("foto", "tblPersoneelEigen", "PersoneelsId='" & sPersoneelsID.Replace("'", "''") & "'")
                Next
            End If

            dt.DefaultView.Sort = "PersoneelsId"
            cmbPersoneelPopUp.DataContext = dt.DefaultView
            cmbPersoneelPopUp.SelectedValuePath = "PersoonID"
            ' -1 leaves nothing preselected.
            cmbPersoneelPopUp.SelectedIndex = -1


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the period popup combo with the vehicle's period numbers, newest first; with no
    ''' DISTINCT, a repeated number appears once per row.
    ''' </summary>
    Private Sub GetPeriodes()
        Try
            Dim strSQL As String = " SELECT Periode FROM tblPersoneelEigenWagenparkbeheerPeriodes " &
                                   "WHERE VoertuigID=" & CInt(_vehicleId) & "" &
                                   " ORDER BY Periode DESC"
            Dim dt As New DataTable
            _database.GetData(strSQL, dt)

            cmbPeriodePopUp.DataContext = dt
            cmbPeriodePopUp.DisplayMemberPath = "Periode"
            cmbPeriodePopUp.SelectedValuePath = "Periode"
            cmbPeriodePopUp.SelectedIndex = -1

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the lease, ownership, fuel-card and ownership-after-lease controls and related tabs
    ''' from the selected saved vehicle row. Unsaved rows (ID "0") are left untouched, and errors
    ''' are swallowed.
    ''' </summary>
    Private Sub SelecteerJuisteWaardenInRadioButtons()

        Try

            _vehicleId = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWagenpark), "ID").ToString
            If _vehicleId <> "0" Then
                Dim drViews As DataRow()
                drViews = PMdtgegevens.Select("ID=" & _vehicleId & "" & "")
                For Each datarow As DataRow In drViews

                    If datarow.Item("LeaseJN") Is DBNull.Value Then chkLease.IsChecked = True

                    ' A null LeaseJN counts as lease, matching the CASE in GetAutoLijst. For an
                    ' owned vehicle the ownership-after-lease option is dimmed and disabled.
                    If datarow.Item("LeaseJN") Is DBNull.Value OrElse CBool(datarow.Item("LeaseJN")) Then
                        '  lease
                        chkLease.IsChecked = True
                        txtLeverancier.Text = "Leasemaatschappij"
                        cmbLeveranciers.ToolTip = "Leasemaatschappij"
                        txtEigendomNaLeaseJN.Opacity = 1
                        chkEigendomNaLeaseJN.IsEnabled = True
                        tabEigendom.Visibility = Windows.Visibility.Collapsed
                        tabLease.Visibility = Windows.Visibility.Visible
                    Else
                        '  eigendom
                        chkEigen.IsChecked = True
                        txtLeverancier.Text = "Leverancier"
                        cmbLeveranciers.ToolTip = "Leverancier"
                        txtEigendomNaLeaseJN.Opacity = 0.5
                        chkEigendomNaLeaseJN.IsEnabled = False
                        tabEigendom.Visibility = Windows.Visibility.Visible
                        tabLease.Visibility = Windows.Visibility.Collapsed
                    End If

                    If datarow.Item("TankpasJN") Is DBNull.Value Then chkTankpasNee.IsChecked = True

                    ' Only an explicit true TankpasJN enables the fuel advance field; null and
                    ' false both select "no".
                    If datarow.Item("TankpasJN") IsNot DBNull.Value AndAlso CBool(datarow.Item("TankpasJN")) Then
                        chkTankpasJa.IsChecked = True
                        lblVoorschotPerMaand.Opacity = 1
                        txtVoorschotBrandstofLease.Opacity = 1
                        txtVoorschotBrandstofLease.IsEnabled = True

                    Else
                        chkTankpasNee.IsChecked = True
                        lblVoorschotPerMaand.Opacity = 0.5
                        txtVoorschotBrandstofLease.Opacity = 0.5
                        txtVoorschotBrandstofLease.IsEnabled = False
                    End If

                    If datarow.Item("EigendomNaLeaseJN") Is DBNull.Value Then chkEigendomNaLeaseJN.IsChecked = False

                    If datarow.Item("EigendomNaLeaseJN") IsNot DBNull.Value AndAlso CBool(datarow.Item("EigendomNaLeaseJN")) Then
                        chkEigendomNaLeaseJN.IsChecked = True
                        ' This block runs after the lease/ownership block, so for a lease it decides
                        ' the final visibility of the ownership tab.
                        tabEigendom.Visibility = Windows.Visibility.Visible
                    Else
                        chkEigendomNaLeaseJN.IsChecked = False
                        ' For an owned vehicle tabLease is already collapsed, so tabEigendom stays
                        ' visible.
                        If tabLease.Visibility = Windows.Visibility.Visible Then tabEigendom.Visibility = Windows.Visibility.Collapsed
                    End If

                Next
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
