' Shows and edits one staff-loan record from tblPersoneelEigenLeningen, held as a single row in
' PMdtLeninggegevens and bound to grdData. The constructor opens the database and fills the lender
' combo. Once content renders, the popup combos are filled and GetLeningGegevens loads the loan
' and attaches the handlers. Combo and date handlers write into that row, and Row_Changed enables
' the save buttons. OpslaanInDB writes a modified row by update or insert and then reloads it. The
' popup adds a new relation to tblNAW and selects it as lender, and closing asks about unsaved
' changes before refreshing the parent list.
#Region " Imports "

Imports ObviTra.clsFuncties

Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Imports PM.DatePicker
Imports BRANODEX.Controls.FilteredComboBox
Imports ObviTra.DocMakerInterface
Imports BRANODEX.Configuration
Imports System.ComponentModel

#End Region ' Imports
Partial Public Class LoanDetailsWindow

#Region " Class-level declarations "

    ''' <summary>
    ''' Built in the constructor from the configured ODBC connection string; every query, count,
    ''' insert and update in this window goes through it.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMmisc As New BRANODEX.Miscelaneous()
    Private ReadOnly FunctiesLocal As New clsFuncties()

    ''' <summary>
    ''' Holds the one loan row bound to the grid. GetLeningGegevens replaces it with a new table on
    ''' every load, so handlers attached to an old table stay with that table.
    ''' </summary>
    Private PMdtLeninggegevens As New DataTable
    ''' <summary>
    ''' Lender list behind cmbRelaties, rebuilt by each VulRelatieCombo call; OpslaanNieuweRelatie
    ''' scans it to find the index of a newly inserted relation.
    ''' </summary>
    Private PMdtRelatiesOverigen As New DataTable
    ''' <summary>
    ''' 0 means a new, unsaved loan. The caller may set it before the window renders, and
    ''' OpslaanInDB sets it to the new ID after a successful first insert.
    ''' </summary>
    Public pub_iLeningID As Int32 = 0
    ''' <summary>
    ''' An empty value stops btnRegistreren_Click before it opens the registration dialog.
    ''' </summary>
    Private pub_sDigDos As String = ""

    ''' <summary>
    ''' Row indexes of the default entity and of dossier schema 1 in their combos, found while
    ''' filling them. CleanPopUpFields restores these selections each time the popup opens.
    ''' </summary>
    Private pub_iPrimaireIndexEntiteiten As Integer = 0
    Private pub_iPrimaireDossierschemaas As Integer = 0

    ''' <summary>
    ''' Optional; when it is set and still loaded, the Closing handler refreshes its loan list and
    ''' reselects this loan.
    ''' </summary>
    Public parentFormLeningen As LoansWindow = Nothing

#End Region ' Class-level declarations 

    ''' <summary>
    ''' The lender list is filled here, before ContentRendered runs GetLeningGegevens, because that
    ''' method selects the stored lender by value and needs the list to be present.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Me.PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Me.pub_sDigDos = ConfigService.Current.DigitaalDossier

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        VulRelatieCombo()

        ' Keeps the date handlers off until GetLeningGegevens has built the loan table and bound
        ' the grid; it attaches them at its end, so no date is written into a row before the row
        ' exists.
        RemoveHandler dpIngangsdatum.SelectedDateChanged, AddressOf dpIngangsdatum_SelectedDateChanged
        RemoveHandler dpEinddatum.SelectedDateChanged, AddressOf dpEinddatum_SelectedDateChanged
    End Sub


#Region " Form- and control-events "

    ''' <summary>
    ''' Fills the popup's entity and dossier-schema combos first, then loads the loan, which also
    ''' attaches the change handlers.
    ''' </summary>
    Private Sub frmLeningDetails_ContentRendered(ByVal sender As Object, ByVal e As EventArgs)
        VulEntiteitenCombo()
        VulDossierschemaCombo()
        GetLeningGegevens()

        txtOmschrijving.Focus()
    End Sub


    ''' <summary>
    ''' Copies the chosen RelatieID into the KredietverstrekkerID of every loan row, which marks the
    ''' row Modified and so enables saving. Any failure while reading the selection leaves the rows
    ''' unchanged.
    ''' </summary>
    Private Sub cmbRelaties_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim iID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRelaties), "RelatieID"), Integer)

            For Each PMDataRow As DataRow In PMdtLeninggegevens.Rows
                PMDataRow("KredietverstrekkerID") = iID
            Next
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Opens the relation search dialog, filtered with IsOverigeOn, and moves the lender combo to
    ''' the chosen relation. Nothing happens when the dialog returns ID 0 or the relation already
    ''' selected.
    ''' </summary>
    Private Sub imgKlantZoeken_MouseLeftButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        Try
            Dim frmZoekRelatie As New BRANODEX.CompositeControls.ZoekRelatie(New BRANODEX.CompositeControls.ZoekRelatieFilter With {.IsOverigeOn = True})
            frmZoekRelatie.ShowInTaskbar = False

            ' An SEHException from the dialog is logged and shown. Any other exception is ignored,
            ' and the code still goes on to read CurrentRelatie.
            Try
                frmZoekRelatie.ShowDialog()
            Catch ex As System.Runtime.InteropServices.SEHException
                ' PReventing COM+ Services error

                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing

                BRANODEX.Services.LoggingService.Current.Log(ex)
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een systeemfout opgetreden.", ex.ToString, Nothing)
            Catch ex As Exception
            End Try

            If frmZoekRelatie.CurrentRelatie.ID() = 0 Then
                Exit Sub
            End If

            Dim iRelatieID As Integer = 0
            Try
                iRelatieID = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbRelaties), "RelatieID"), Integer)
            Catch ex As Exception
            End Try

            If frmZoekRelatie.CurrentRelatie.ID() = iRelatieID Then
                Exit Sub
            End If

            ' Setting SelectedValue raises cmbRelaties_SelectionChanged, which writes the new
            ' lender into the loan row.
            Me.cmbRelaties.SelectedValue = frmZoekRelatie.CurrentRelatie.ID()

            ' The list excludes customers, suppliers, advisers, KvK, inspection and
            ' trade-association relations and lapsed relations unless they are already a lender. A
            ' chosen relation outside it leaves the index at -1.
            If Me.cmbRelaties.SelectedIndex = -1 Then
                PMmisc.msgBoxInfo("De door u gekozen relatie komt niet voor in de relatielijst! U dient een andere keuze te maken (de relatie moet actief zijn).", MessageBoxButton.OK, Me)
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Opens the new-relation popup at the mouse position with cleared fields. Confirm stays
    ''' disabled until txtNaam_TextChanged and txtZoekcode_TextChanged find both name and search
    ''' code filled.
    ''' </summary>
    Private Sub cmdNweRelatie_Click(sender As Object, e As RoutedEventArgs)
        Me.PopupNieuweRelatie.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        Me.PopupNieuweRelatie.IsOpen = True
        Me.PopupNieuweRelatie.StaysOpen = True

        CleanPopUpFields()
        Me.txtNaam.Focus()
        Me.cmdBevestigen.IsEnabled = False
    End Sub


    Private Sub PopupNieuweRelatie_Opened(sender As Object, e As EventArgs)

    End Sub


    Private Sub cmdPopUpSluiten_Click(sender As Object, e As RoutedEventArgs)
        Me.PopupNieuweRelatie.IsOpen = False
    End Sub


    Private Sub PopupNieuweRelatie_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)

    End Sub


    Private Sub txtNaam_TextChanged(sender As Object, e As TextChangedEventArgs)
        CheckPopUpValues()
    End Sub


    Private Sub txtZoekcode_TextChanged(sender As Object, e As TextChangedEventArgs)
        CheckPopUpValues()
    End Sub


    Private Sub cmdBevestigen_Click(sender As Object, e As RoutedEventArgs)
        OpslaanNieuweRelatie()
    End Sub


    ''' <summary>
    ''' Stores the picked start date in the loan row, recomputes the term in txtLooptijd through
    ''' BerekenLooptijd and then the remaining term, which reads that text. If either picker is
    ''' empty, .Value throws and the term is set to "0".
    ''' </summary>
    Private Sub dpIngangsdatum_SelectedDateChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        For Each PMDataRow As DataRow In PMdtLeninggegevens.Rows
            PMDataRow("Ingangsdatum") = dpIngangsdatum.SelectedDate

            Try
                FunctiesLocal.BerekenLooptijd(dpIngangsdatum.SelectedDate.Value, dpEinddatum.SelectedDate.Value, Me.txtLooptijd)
            Catch ex As Exception
                Me.txtLooptijd.Text = "0"
            End Try

            BerekenResterendeLooptijd()
        Next
    End Sub


    ''' <summary>
    ''' Mirrors dpIngangsdatum_SelectedDateChanged for the end date, so that changing either date
    ''' refreshes both term fields.
    ''' </summary>
    Private Sub dpEinddatum_SelectedDateChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        For Each PMDataRow As DataRow In PMdtLeninggegevens.Rows
            PMDataRow("Einddatum") = dpEinddatum.SelectedDate

            Try
                FunctiesLocal.BerekenLooptijd(dpIngangsdatum.SelectedDate.Value, dpEinddatum.SelectedDate.Value, Me.txtLooptijd)
            Catch ex As Exception
                Me.txtLooptijd.Text = "0"
            End Try

            BerekenResterendeLooptijd()
        Next
    End Sub


    ''' <summary>
    ''' Sends focus back to txtOmschrijving whenever a control wired to this handler loses keyboard
    ''' focus.
    ''' </summary>
    Private Sub TextBox_LostKeyboardFocus(sender As Object, e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        Me.txtOmschrijving.Focus()
    End Sub


    ''' <summary>
    ''' Registers a contract document for a saved loan. It needs a digital-dossier path, a stored
    ''' loan ID and a chosen lender, and the lender ID is passed to the registration dialog.
    ''' </summary>
    Private Sub btnRegistreren_Click(sender As Object, e As RoutedEventArgs)
        Dim iRelatieID As Integer = 0

        If Me.pub_sDigDos = "" Then
            PMmisc.msgBoxInfo("Er is geen pad opgegeven voor het digitaal dossier!" & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        For Each PMDataRow As DataRow In PMdtLeninggegevens.Rows
            ' A row built by GetLeningGegevens for a new loan has ID 0 until OpslaanInDB inserts
            ' it and the reload brings back the real ID.
            If PMDataRow("ID").ToString = "0" Then
                PMmisc.msgBoxInfo("U hebt een nieuwe lening gegenereerd. Sla deze eerst op s.v.p.", MessageBoxButton.OK, Me)

                Exit Sub
            End If

            If PMDataRow("KredietverstrekkerID") Is DBNull.Value Then
                PMmisc.msgBoxInfo("U hebt nog geen kredietverstrekker gekozen. Doe dit eerst s.v.p.", MessageBoxButton.OK, Me)

                Exit Sub
            Else
                iRelatieID = CType(PMDataRow("KredietverstrekkerID"), Integer)
            End If
        Next

        Dim frmRegistratieControl As New BRANODEX.File.DocMaker.frmRegistratieControl

        frmRegistratieControl.pub_iDoorgegevenRelatieID = iRelatieID
        frmRegistratieControl.pub_bIsSourcePathReadOnly = False
        frmRegistratieControl.ShowDialog()

        Dim iNieuwDocID As Integer = frmRegistratieControl.pub_iNieuweDocID

        ' Only a nonzero document ID is stored in LeningDocID. OpslaanInDB runs in either case and
        ' writes any other pending edits too.
        If iNieuwDocID <> 0 Then
            For Each PMDataRow As DataRow In PMdtLeninggegevens.Rows
                PMDataRow("LeningDocID") = iNieuwDocID
            Next
        End If

        OpslaanInDB()
    End Sub


    ''' <summary>
    ''' Opens the loan's registered document. The path and file name come from tblDocs for the row's
    ''' LeningDocID and are joined with a backslash. A DBNull document ID makes the cast throw, and
    ''' the swallowed exception means nothing opens.
    ''' </summary>
    Private Sub btnToonPDF_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iDocID As Integer = 0
            Dim strDocPath As String = ""
            Dim strDocName As String = ""

            For Each PMDataRow As DataRow In PMdtLeninggegevens.Rows
                iDocID = CType(PMDataRow("LeningDocID"), Integer)
            Next

            strDocPath = PMdb.GetValue("Pad", "tblDocs", "Doc_id = " & iDocID & "").ToString
            strDocName = PMdb.GetValue("Naam", "tblDocs", "Doc_id = " & iDocID & "").ToString

            FunctiesLocal.OpenPDFinExterneViewer(strDocPath & "\" & strDocName)
        Catch ex As Exception
        End Try
    End Sub


#End Region ' Form- and control-events

#Region " Methods "

    ''' <summary>
    ''' Rebuilds the lender list and binds it to cmbRelaties, with RelatieID as the selected-value
    ''' path.
    ''' </summary>
    Private Sub VulRelatieCombo()
        ' Detached so that rebinding the list does not write a lender ID into the loan row;
        ' GetLeningGegevens and OpslaanNieuweRelatie attach it again.
        RemoveHandler Me.cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged

        Dim strSQL As String = ""
        Me.PMdtRelatiesOverigen = New DataTable

        strSQL = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam "
        strSQL += "FROM dbo.tblNAW "
        strSQL += "left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID "
        strSQL += "left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID "
        strSQL += "left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID "
        strSQL += "left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID "
        strSQL += "left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID "
        strSQL += "left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID "
        ' Keeps relations that have no row in any of the six joined category tables and
        ' OverigeVervallen=0, plus any relation already used as KredietverstrekkerID in a loan. A
        ' stored lender therefore stays selectable even after it lapses.
        strSQL += "WHERE (Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null AND OverigeVervallen=0) OR (tblNAW.RelatieID In (SELECT KredietverstrekkerID FROM tblPersoneelEigenLeningen WHERE KredietverstrekkerID = tblNAW.RelatieID)) "
        strSQL += "ORDER BY Zoekcode"

        Me.PMdb.GetData(strSQL, Me.PMdtRelatiesOverigen)

        Me.cmbRelaties.DataContext = Me.PMdtRelatiesOverigen
        Me.cmbRelaties.SelectedValuePath = PMdtRelatiesOverigen.Columns("RelatieID").ToString
    End Sub


    ''' <summary>
    ''' Binds all entities, with the default one labelled in SQL, and preselects the default row.
    ''' </summary>
    Private Sub VulEntiteitenCombo()
        Dim strSQL As String
        Dim dt As New DataTable

        strSQL = " SELECT tblEntiteiten.ID, CASE WHEN chkIsDefault = 0 THEN Entiteit ELSE Entiteit + ' (= primaire entiteit)' END AS Entiteit, tblEntiteiten.chkIsDefault FROM tblEntiteiten ORDER BY tblEntiteiten.Entiteit"

        Me.PMdb.GetData(strSQL, dt)

        Me.cmbEntiteit.DataContext = dt
        Me.cmbEntiteit.DisplayMemberPath = dt.Columns("Entiteit").ToString
        Me.cmbEntiteit.SelectedValuePath = dt.Columns("ID").ToString

        ' The counter follows the ORDER BY order, so the stored index matches the combo row. With
        ' several defaults the last one wins, and with none the field keeps its earlier value.
        Dim iIndex As Integer = -1

        For Each PMdr As DataRow In dt.Rows
            iIndex += 1

            ' The flag is converted to Integer and used as a condition, so any nonzero value
            ' counts as the default.
            If CType(PMdr("chkIsDefault"), Integer) Then
                pub_iPrimaireIndexEntiteiten = iIndex
            End If
        Next

        Me.cmbEntiteit.SelectedIndex = pub_iPrimaireIndexEntiteiten
    End Sub


    ''' <summary>
    ''' Binds all dossier schemas and preselects the one with DossierSchemaID 1, which the SQL also
    ''' labels as the primary schema.
    ''' </summary>
    Private Sub VulDossierschemaCombo()
        Dim strSQL As String
        Dim dt As New DataTable

        strSQL = " SELECT DossierSchemaID, CASE WHEN DossierSchemaID = 1 THEN DossierSchemaNaam + ' (= primaire schema niet-klant)' ELSE DossierSchemaNaam END AS DossierSchemaNaam FROM tblExplFoldersParent ORDER BY DossierSchemaNaam"

        Me.PMdb.GetData(strSQL, dt)

        Me.cmbDossierschema.DataContext = dt
        Me.cmbDossierschema.DisplayMemberPath = dt.Columns("DossierSchemaNaam").ToString
        Me.cmbDossierschema.SelectedValuePath = dt.Columns("DossierSchemaID").ToString

        Dim iIndex As Integer = -1

        For Each PMdr As DataRow In dt.Rows
            iIndex += 1

            If CType(PMdr("DossierSchemaID"), Integer) = 1 Then
                pub_iPrimaireDossierschemaas = iIndex
            End If
        Next

        Me.cmbDossierschema.SelectedIndex = pub_iPrimaireDossierschemaas
    End Sub


    ''' <summary>
    ''' Loads the loan into a new PMdtLeninggegevens and binds the rows whose ID equals
    ''' pub_iLeningID to the grid. When that ID is 0, it builds an empty row in memory instead of
    ''' querying.
    ''' </summary>
    Private Sub GetLeningGegevens()
        Dim strSQL As String = ""
        Dim iRelatieID As Integer = 0

        ' A reload after a save or Herstellen finds the handlers still attached; without them the
        ' rebinding below does not write into the fresh row, and the AddHandlers at the end do not
        ' attach them twice.
        RemoveHandler Me.cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged
        RemoveHandler dpIngangsdatum.SelectedDateChanged, AddressOf dpIngangsdatum_SelectedDateChanged
        RemoveHandler dpEinddatum.SelectedDateChanged, AddressOf dpEinddatum_SelectedDateChanged

        Me.PMdtLeninggegevens = New DataTable

        ' The columns follow those of the SELECT below, so grid bindings and OpslaanInDB see the
        ' same fields for new and existing loans.
        If Me.pub_iLeningID = 0 Then
            Me.PMdtLeninggegevens.Columns.Add("ID", Type.GetType("System.Int32"))
            Me.PMdtLeninggegevens.Columns.Add("KredietverstrekkerID", Type.GetType("System.Int32"))
            Me.PMdtLeninggegevens.Columns.Add("LeningDocID", Type.GetType("System.Int32"))
            Me.PMdtLeninggegevens.Columns.Add("Leningnummer", Type.GetType("System.String"))
            Me.PMdtLeninggegevens.Columns.Add("Hoofdsom", Type.GetType("System.Decimal"))
            Me.PMdtLeninggegevens.Columns.Add("Omschrijving", Type.GetType("System.String"))
            Me.PMdtLeninggegevens.Columns.Add("Opmerkingen", Type.GetType("System.String"))
            Me.PMdtLeninggegevens.Columns.Add("Looptijd", Type.GetType("System.Decimal"))
            Me.PMdtLeninggegevens.Columns.Add("Ingangsdatum", Type.GetType("System.DateTime"))
            Me.PMdtLeninggegevens.Columns.Add("Einddatum", Type.GetType("System.DateTime"))
            Me.PMdtLeninggegevens.Columns.Add("Termijnbedrag", Type.GetType("System.Decimal"))
            Me.PMdtLeninggegevens.Columns.Add("Rentepercentage", Type.GetType("System.Decimal"))
            Me.PMdtLeninggegevens.Columns.Add("RentevergoedingMaand", Type.GetType("System.Decimal"))
            Me.PMdtLeninggegevens.Columns.Add("AflossingMaand", Type.GetType("System.Decimal"))
            Me.PMdtLeninggegevens.Columns.Add("Grootboeknummer", Type.GetType("System.String"))
            Me.PMdtLeninggegevens.Columns.Add("Vervallen", Type.GetType("System.Boolean"))
            Me.PMdtLeninggegevens.Columns.Add("IsContractAanwezig", Type.GetType("System.Boolean"))
            Me.PMdtLeninggegevens.Columns.Add("PDFJN", Type.GetType("System.Boolean"))

            Dim PMDataRow As DataRow = Me.PMdtLeninggegevens.NewRow

            PMDataRow("ID") = 0
            PMDataRow("Vervallen") = 0
            PMDataRow("IsContractAanwezig") = 0
            PMDataRow("PDFJN") = 0

            Me.PMdtLeninggegevens.Rows.Add(PMDataRow)
            ' AcceptChanges makes the new row Unchanged, so later edits mark it Modified.
            ' OpslaanInDB saves only Modified rows, so a row still marked Added would never be
            ' inserted.
            Me.PMdtLeninggegevens.AcceptChanges()
        Else
            strSQL = " SELECT ID, KredietverstrekkerID, Leningnummer, Hoofdsom, Omschrijving, Looptijd, Ingangsdatum, Einddatum, Termijnbedrag, Rentepercentage, RentevergoedingMaand, AflossingMaand, Grootboeknummer, Vervallen, IsContractAanwezig, LeningDocID, Opmerkingen, CASE WHEN LeningDocID Is Null Or LeningDocID =0 THEN 'False' ELSE 'True' END AS PDFJN FROM tblPersoneelEigenLeningen WHERE ID=" & pub_iLeningID & ""

            ' The lender ID is read separately so the combo can be set below while its handler is
            ' still detached.
            iRelatieID = CType(Me.PMdb.GetValue("KredietverstrekkerID", "tblPersoneelEigenLeningen", "ID=" & pub_iLeningID & ""), Integer)

            Me.PMdb.GetData(strSQL, Me.PMdtLeninggegevens)
        End If

        Dim rows As DataRow() = Nothing
        ' For a new loan the filter is "ID=0", which matches the in-memory row built above.
        rows = Me.PMdtLeninggegevens.Select("ID=" & Me.pub_iLeningID & "")
        Me.grdData.DataContext = rows

        If Me.pub_iLeningID <> 0 Then
            Me.cmbRelaties.SelectedValue = iRelatieID
        End If

        BerekenResterendeLooptijd()

        AddHandler Me.cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged
        AddHandler dpIngangsdatum.SelectedDateChanged, AddressOf dpIngangsdatum_SelectedDateChanged
        AddHandler dpEinddatum.SelectedDateChanged, AddressOf dpEinddatum_SelectedDateChanged
        ' Attached to each new table. Row_Changed enables the Save, Save-and-close, Restore and
        ' Cancel buttons once the table has pending changes.
        AddHandler Me.PMdtLeninggegevens.RowChanged, AddressOf Row_Changed
    End Sub


    ''' <summary>
    ''' Writes the remaining term to txtResterendeLooptijd as the term in txtLooptijd minus the
    ''' months elapsed from the start date to today. Both dates must be set, although the end date
    ''' is not used in the arithmetic.
    ''' </summary>
    Private Sub BerekenResterendeLooptijd()
        If Me.dpIngangsdatum.SelectedDate Is Nothing OrElse Not Me.dpIngangsdatum.SelectedDate.HasValue Then
            Me.txtResterendeLooptijd.Text = "0"

            Exit Sub
        End If

        If Me.dpEinddatum.SelectedDate Is Nothing OrElse Not Me.dpEinddatum.SelectedDate.HasValue Then
            Me.txtResterendeLooptijd.Text = "0"

            Exit Sub
        End If

        Dim dtIngangsdatum As Date = Me.dpIngangsdatum.SelectedDate.Value
        Dim dtPeildatum As Date = Date.Now

        ' A start date that is today or in the future gives "0".
        If dtIngangsdatum >= dtPeildatum Then
            Me.txtResterendeLooptijd.Text = "0"

            Exit Sub
        End If

        If dtPeildatum.Day.ToString = "31" OrElse dtPeildatum.Day.ToString = "30" Then
            If dtIngangsdatum.Day.ToString = "1" Then
                ' Correctie indien stortings/ingangsdatum = 1e dag van de maand en einddatum = laatste dag van de maand

                dtPeildatum = dtPeildatum.AddDays(2)
            End If
        End If

        ' Whole calendar months between the two dates, from month plus year times 12. For example,
        ' start month 1 and current month 3 of the same year gives 2.
        Dim iMonths As Integer = (dtPeildatum.Month + (dtPeildatum.Year * 12)) - (dtIngangsdatum.Month + (dtIngangsdatum.Year * 12))
        ' The days from today to the same day next month, taken as today minus that date, so the
        ' value is negative. For example, -31 when that span is 31 days.
        Dim iDays As Double = (dtPeildatum - dtPeildatum.AddMonths(1)).Days
        ' Adjusts the month count by the day difference over that negative span. Start day 15 and
        ' today day 10 give 2 + 5 / -31, about 1.84, which rounds to 1.8 elapsed months.
        Dim dDecimal As Double = Math.Round(iMonths + (dtIngangsdatum.Day - dtPeildatum.Day) / iDays, 1)
        ' Parses txtLooptijd as a Double, so that field must already hold a number. A term of 12
        ' gives 12 - 1.8 = 10.2.
        Dim dResteind As Double = Math.Round((CType(Me.txtLooptijd.Text, Double) - dDecimal), 1)

        ' In het geval het om het verleden gaat, kunnen er nog steeds negatieve resterende looptijden verschijnen, omdat er dan niet wordt gekeken naar de werkelijke einddatum
        If dResteind < 0 Then
            dResteind = 0
        End If

        Me.txtResterendeLooptijd.Text = dResteind.ToString

    End Sub


    ''' <summary>
    ''' Resets the popup. Clearing the two text boxes raises their TextChanged handlers, and the
    ''' combos return to the remembered default indexes.
    ''' </summary>
    Private Sub CleanPopUpFields()
        Me.txtNaam.Text = ""
        Me.txtZoekcode.Text = ""
        Me.cmbEntiteit.SelectedIndex = pub_iPrimaireIndexEntiteiten
        Me.cmbDossierschema.SelectedIndex = pub_iPrimaireDossierschemaas
        Me.txtEmail.Text = ""
        Me.txtTelefoonnummer.Text = ""
    End Sub


    Private Sub CheckPopUpValues()
        If Me.txtNaam.Text <> "" AndAlso Me.txtZoekcode.Text <> "" Then
            Me.cmdBevestigen.IsEnabled = True
        Else
            Me.cmdBevestigen.IsEnabled = False
        End If
    End Sub


    ''' <summary>
    ''' Closing after the save runs the Closing handler. If the save left changes pending,
    ''' CheckWijzigingenJN asks again.
    ''' </summary>
    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)
        OpslaanInDB()

        Me.Close()
    End Sub


    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)
        OpslaanInDB()
    End Sub


    ''' <summary>
    ''' Discards edits by reloading from the database, or by rebuilding the empty row for a new
    ''' loan. The buttons are then disabled because the fresh table has no changes.
    ''' </summary>
    Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs)
        Try
            GetLeningGegevens()

            Me.cmdOpslaan.IsEnabled = False
            Me.cmdOpslaanEnSluiten.IsEnabled = False
            Me.cmdHerstellen.IsEnabled = False
            Me.cmdAnnuleren.IsEnabled = False

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' After RejectChanges the table has no pending changes, so the Closing handler closes without
    ''' asking.
    ''' </summary>
    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        Me.PMdtLeninggegevens.RejectChanges()

        Me.Close()
    End Sub


    ''' <summary>
    ''' The change check is needed because RowChanged also fires for AcceptChanges, after which
    ''' GetChanges returns Nothing and the buttons must stay as they are.
    ''' </summary>
    Private Sub Row_Changed(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        If Me.PMdtLeninggegevens.GetChanges IsNot Nothing Then
            Me.cmdOpslaan.IsEnabled = True
            Me.cmdOpslaanEnSluiten.IsEnabled = True
            Me.cmdHerstellen.IsEnabled = True
            Me.cmdAnnuleren.IsEnabled = True
        End If
    End Sub


    ''' <summary>
    ''' Returns True when the window may close. With no pending changes it returns True without
    ''' asking.
    ''' </summary>
    Private Function CheckWijzigingenJN() As Boolean
        Try
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            If Me.PMdtLeninggegevens?.GetChanges Is Nothing Then
                Return True
            End If

            Dim objResult As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in deze lening, maar (nog) niet in de database vastgelegd." & Environment.NewLine & Environment.NewLine & "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)

            ' Yes saves and lets the window close once the save succeeds, and No closes without
            ' saving. Cancel or a failed save keeps the window open.
            If objResult = Forms.DialogResult.Yes Then
                cmdOpslaan_Click(Nothing, Nothing)

                ' A save that stopped on a validation or database error keeps its changes pending,
                ' and that is detected here.
                If Me.PMdtLeninggegevens?.GetChanges IsNot Nothing Then
                    Return False
                End If
            ElseIf objResult = Forms.DialogResult.Cancel Then

                Return False
            End If

            Return True
        Finally
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Adds a relation to tblNAW from the popup fields and selects it as lender. It does nothing
    ''' unless name, search code, entity and dossier schema are all set, and it stops if the search
    ''' code already exists.
    ''' </summary>
    Private Sub OpslaanNieuweRelatie()
        If txtNaam.Text <> "" AndAlso txtZoekcode.Text <> "" AndAlso Me.cmbEntiteit.SelectedIndex <> -1 AndAlso Me.cmbDossierschema.SelectedIndex <> -1 Then
            ' Er worden al velden gevuld, dus we kunnen gaan checken
            ' Check Zoekcode nog even
            Dim iAantal As Integer = 0

            ' Single quotes are doubled so a search code containing a quote stays one SQL string
            ' literal.
            iAantal = PMdb.GetCount("Zoekcode", "tblNAW", "Zoekcode = '" & txtZoekcode.Text.Replace("'", "''") & "'")

            If iAantal > 0 Then
                PMmisc.msgBoxInfo("De ingevoerde zoekcode bestaat reeds!" & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            Dim hshRelatie As New Hashtable
            Dim iTeller As Integer = 0
            Dim strSqlFout As String
            Dim iNewID As Integer
            Dim iIndex As Integer
            Dim iRowIndex As Integer

            ' The keys are tblNaw column names, passed to InsertRecord together with the chosen
            ' entity ID and dossier schema ID.
            hshRelatie.Add("ZoekCode", txtZoekcode.Text)
            hshRelatie.Add("BedrijfsNaam", txtNaam.Text)

            iTeller = CType(PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromCombo(Me.cmbEntiteit), "ID"), Integer)
            hshRelatie.Add("Entiteit", iTeller)

            iTeller = CType(PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromCombo(Me.cmbDossierschema), "DossierSchemaID"), Integer)
            hshRelatie.Add("DossierSchemaNr", iTeller)

            hshRelatie.Add("E-Mail", txtEmail.Text)

            hshRelatie.Add("TelNr", txtTelefoonnummer.Text)

            iNewID = Me.PMdb.InsertRecord("tblNaw", hshRelatie)

            ' Only the first database error text is shown. The popup stays open so the input can
            ' be corrected.
            If PMdb.ErrorCount > 0 Then
                strSqlFout = PMdb.GetErrorText(1)

                Me.PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & strSqlFout, "", Me)
            Else
                ' Relatiecombo weer vullen met nieuwe en bestaande relaties
                VulRelatieCombo()

                ' Nieuwe relatie-ID in relatiecombo selecteren
                iIndex = -1
                ' If the new ID is not in the refreshed list, the index stays 0 and the first
                ' relation in the list is selected.
                iRowIndex = 0

                For Each csrow As DataRow In PMdtRelatiesOverigen.Rows
                    iIndex += 1

                    If CType(csrow("RelatieID"), Integer) = iNewID Then
                        iRowIndex = iIndex
                    End If
                Next

                ' VulRelatieCombo detached the handler, so it is attached exactly once here and
                ' before the selection changes. Selecting the new relation then writes its ID into
                ' the loan row.
                AddHandler Me.cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged

                Me.cmbRelaties.SelectedIndex = iRowIndex

                Me.PopupNieuweRelatie.IsOpen = False

                Me.cmbRelaties.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Writes the loan row when it is Modified. Existing loans are updated by ID and new ones are
    ''' inserted; after success the row is accepted and reloaded, and the buttons are disabled.
    ''' Validation and database failures return early with the changes still pending.
    ''' </summary>
    Private Sub OpslaanInDB()
        Try
            Dim strSqlFout As String
            Dim hshDetails As Hashtable

            ' With nothing changed it returns without reloading, and the buttons keep their state.
            If PMdtLeninggegevens.GetChanges Is Nothing Then

                Exit Sub
            Else
                For Each csrow As DataRow In PMdtLeninggegevens.GetChanges.Rows
                    If csrow.RowState = DataRowState.Modified Then
                        hshDetails = New Hashtable

                        For Each PMdc As DataColumn In PMdtLeninggegevens.Columns
                            ' PDFJN comes from a CASE in the SELECT and is not a table column. ID
                            ' is the key, used in the update or produced by the insert.
                            If PMdc.ColumnName <> "PDFJN" AndAlso PMdc.ColumnName <> "ID" Then
                                ' A missing lender stops the whole save, so nothing is written and
                                ' the row stays Modified.
                                If PMdc.ColumnName = "KredietverstrekkerID" Then
                                    ' Relatie-combobox

                                    If (csrow("KredietverstrekkerID") Is DBNull.Value) Then
                                        PMmisc.msgBoxError("U dient een kredietverstrekker te kiezen!", "", Me)

                                        Exit Sub
                                    Else
                                        hshDetails.Add(PMdc.ColumnName, csrow(PMdc.ColumnName & ""))
                                    End If
                                Else
                                    hshDetails.Add(PMdc.ColumnName, csrow(PMdc.ColumnName & ""))
                                End If
                            End If
                        Next

                        If Me.pub_iLeningID <> 0 Then
                            ' Bestaande lening updaten
                            Dim hshKeys As New Hashtable
                            hshKeys.Add("ID", Me.pub_iLeningID)

                            Me.PMdb.UpdateRecords("tblPersoneelEigenLeningen", hshDetails, hshKeys)
                        Else
                            ' Nieuwe lening toevoegen
                            Dim iNieuwID As Integer = Me.PMdb.InsertRecord("tblPersoneelEigenLeningen", hshDetails)
                            ' A failed insert gives no ID, so the next save inserts again.
                            If Me.PMdb.ErrorCount = 0 Then Me.pub_iLeningID = iNieuwID
                        End If

                        If Me.PMdb.ErrorCount > 0 Then
                            strSqlFout = Me.PMdb.GetErrorText(1)

                            Me.PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & strSqlFout, "", Me)

                            Exit Sub
                        End If
                    End If
                Next

                ' Marks the row as saved before the reload, so the old table holds no pending
                ' changes.
                PMdtLeninggegevens.AcceptChanges()

            End If

            ' Reloads by the possibly new pub_iLeningID, so after a first insert the grid shows
            ' the stored row with its real ID and PDFJN flag.
            Me.GetLeningGegevens()

            Me.cmdOpslaan.IsEnabled = False
            Me.cmdOpslaanEnSluiten.IsEnabled = False
            Me.cmdHerstellen.IsEnabled = False
            Me.cmdAnnuleren.IsEnabled = False

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)

        End Try
    End Sub


    Private Sub frmHelp()

    End Sub


    Private Sub frmClose()

        Me.Close()

    End Sub

#End Region ' Methods


    ''' <summary>
    ''' Cancels closing when CheckWijzigingenJN returns False. Otherwise a loaded parent window is
    ''' restored to full opacity, its list is reloaded and this loan is selected and scrolled into
    ''' view.
    ''' </summary>
    Private Sub frmLeningDetails_Closing(sender As Object, e As CancelEventArgs)
        If Not CheckWijzigingenJN() Then
            e.Cancel = True

            Exit Sub
        End If

        Try
            If Me.parentFormLeningen IsNot Nothing AndAlso Me.parentFormLeningen.IsLoaded Then
                Me.parentFormLeningen.Opacity = 1.0

                Me.parentFormLeningen.GetLeningLijst()

                If Me.parentFormLeningen.lvwLeningen.Items.Count > 0 Then
                    ' Uses the current loan ID, which is the inserted ID when a new loan was
                    ' saved. Any failure in the selection or scrolling is swallowed, so the close
                    ' goes ahead.
                    Me.PMmisc.SelectDataRowInListView(Me.parentFormLeningen.lvwLeningen, "ID", Me.pub_iLeningID.ToString)
                    Me.parentFormLeningen.lvwLeningen.ScrollIntoView(Me.parentFormLeningen.lvwLeningen.Items.Item(Me.parentFormLeningen.lvwLeningen.SelectedIndex))
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
End Class
