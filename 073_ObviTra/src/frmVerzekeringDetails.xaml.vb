' Edits one row of tblPersoneelEigenVerzekeringen in a WPF window. The row is new when
' pub_iVerzekeringID is 0; otherwise it is the row with that ID. GetVerzekeringGegevens loads the
' row into PMdtVerzekeringgegevens and binds it to grdData, and only then attaches the combo,
' date-picker and RowChanged handlers, so loading never counts as an edit. Edits flow into the
' DataTable, Row_Changed enables the save buttons, and OpslaanInDB turns the pending changes into
' an update or an insert and then reloads. A popup can insert a new tblNAW relation and select it,
' btnRegistreren links a registered document to the record, and closing asks about unsaved changes
' before refreshing the parent list.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports BRANODEX.File.DocMaker
Imports BRANODEX.Configuration

Class VerzekeringDetailsForm

    ''' <summary>
    ''' Created in the constructor from the configured ODBC connection string. Every query, insert
    ''' and update in this form goes through it, and its ErrorCount is read after each write to
    ''' detect failure.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties

    ''' <summary>
    ''' Edit buffer holding the one record being edited. GetVerzekeringGegevens replaces it with a
    ''' new table on every load, which is why RowChanged is attached there each time.
    ''' </summary>
    Private PMdtVerzekeringgegevens As New DataTable
    Private PMdtRelatiesOverigen As New DataTable

    ''' <summary>
    ''' Set by the caller before the window is shown; 0 means a new record. OpslaanInDB replaces it
    ''' with the inserted ID after a first successful insert, so later saves become updates.
    ''' </summary>
    Public pub_iVerzekeringID As Integer = 0
    ''' <summary>
    ''' Digital dossier path from configuration; when it is empty, btnRegistreren stops before doing
    ''' anything.
    ''' </summary>
    Private pub_sDigDos As String = ""

    ''' <summary>
    ''' Row indexes of the default entity and the default schema in their combos. They are computed
    ''' when the combos are filled and reused by CleanPopUpFields to reset the popup.
    ''' </summary>
    Private pub_iPrimaireIndexEntiteiten As Integer = 0
    Private pub_iPrimaireDossierschemaas As Integer = 0

    ''' <summary>
    ''' Parent list window that the Closing handler restores, reloads and reselects.
    ''' </summary>
    Public parentFormVerzekeringen As InsuranceWindow = Nothing

#Region "(basic) form actions"

    Public Sub New()

        InitializeComponent()

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        pub_sDigDos = ConfigService.Current.DigitaalDossier

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        VulRelatieCombo()

        ' The date pickers start with no write-back handlers. GetVerzekeringGegevens attaches them
        ' only after the record is bound, so showing the initial dates does not mark the row
        ' changed. Removing a handler that is not attached does nothing.
        RemoveHandler dpIngangsdatum.SelectedDateChanged, AddressOf dpIngangsdatum_SelectedDateChanged
        RemoveHandler dpEinddatum.SelectedDateChanged, AddressOf dpEinddatum_SelectedDateChanged

    End Sub

    Private Sub frmVerzekeringDetails_ContentRendered(sender As Object, e As EventArgs)

        ' The popup combos are filled before the record is loaded, so their default indexes exist
        ' before CleanPopUpFields can use them.
        VulEntiteitenCombo()
        VulDossierschemaCombo()

        GetVerzekeringGegevens()

        txtOmschrijving.Focus()

    End Sub


#End Region


    Private Sub cmbRelaties_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Try
            ' Copies the chosen RelatieID into VerzekeraarID of every buffer row; that change
            ' raises RowChanged and enables saving. Any failure, such as having no selected row,
            ' is ignored and leaves the buffer unchanged.
            Dim iNieuweRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRelaties), "RelatieID")

            For Each row As DataRow In PMdtVerzekeringgegevens.Rows
                row("VerzekeraarID") = iNieuweRelatieID
            Next

        Catch ex As Exception
            'doe niets
        End Try

    End Sub


#Region "Toevoegen nieuwe relatie"


    Private Sub imgKlantZoeken_MouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs)

        Try

            ' Opens the relation search dialog with IsOverigeOn set. After it closes,
            ' CurrentRelatie holds the picked relation, and ID 0 means nothing was picked.
            Dim zRelatie As New BRANODEX.CompositeControls.ZoekRelatie(New BRANODEX.CompositeControls.ZoekRelatieFilter With {.IsOverigeOn = True}) With {
                .ShowInTaskbar = False
            }

            Try
                zRelatie.ShowDialog()

            Catch ex2 As System.Runtime.InteropServices.SEHException
                ' nood oplossing voor crash in Telerik (sluiten dialoog scherm)
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing

                ' The failure is logged and reported, and execution then continues to the
                ' CurrentRelatie check below.
                LoggingService.Current.Log(ex2)
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een systeemfout opgetreden.", ex2.ToString, Nothing)

            Catch ex As Exception

            End Try

            If zRelatie.CurrentRelatie.ID <> 0 Then

                Dim iHuidigeRlIDVerzekering As Integer = 0
                Try
                    iHuidigeRlIDVerzekering = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRelaties), "RelatieID")
                Catch ex As Exception

                End Try

                ' Picking the relation that is already selected leaves the buffer untouched, so
                ' the row is not marked changed.
                If zRelatie.CurrentRelatie.ID = iHuidigeRlIDVerzekering Then
                    'doe niets
                    Exit Sub
                End If

                ' Setting SelectedValue raises SelectionChanged, whose handler writes the new ID
                ' into VerzekeraarID. If the ID is not among the rows loaded by VulRelatieCombo,
                ' the combo ends with no selection (index -1) and the user is asked to choose
                ' again.
                cmbRelaties.SelectedValue = zRelatie.CurrentRelatie.ID

                If cmbRelaties.SelectedIndex = -1 Then
                    PMmisc.msgBoxInfo("De door u gekozen relatie komt niet voor in de relatielijst! U dient een andere keuze te maken (de relatie moet actief zijn).", MessageBoxButton.OK, Me)
                End If

            End If

        Catch ex As Exception
            ' doe niets
        End Try

    End Sub


    Private Sub cmdNweRelatie_Click(sender As Object, e As RoutedEventArgs)

        'toon popup waar gekeken wordt of de nieuwe relatie nog niet bestaat

        PopupNieuweRelatie.Placement = Primitives.PlacementMode.Mouse
        ' With StaysOpen the popup does not close when focus moves away. It closes when IsOpen is
        ' set to False, as cmdPopUpSluiten_Click and OpslaanNieuweRelatie do.
        PopupNieuweRelatie.IsOpen = True
        PopupNieuweRelatie.StaysOpen = True
        CleanPopUpFields()
        txtNaam.Focus()

        ' Clearing the text boxes already runs CheckPopUpValues through TextChanged. This line
        ' also covers boxes that were already empty, where no TextChanged fires.
        cmdBevestigen.IsEnabled = False

    End Sub

    Private Sub PopupNieuweRelatie_Opened(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdPopUpSluiten_Click(sender As Object, e As RoutedEventArgs)

        PopupNieuweRelatie.IsOpen = False

    End Sub

    Private Sub PopupNieuweRelatie_MouseLeave(sender As Object, e As Input.MouseEventArgs)
    End Sub

    Private Sub txtNaam_TextChanged(sender As Object, e As TextChangedEventArgs)
        ' Each keystroke in either required box re-evaluates whether cmdBevestigen may be enabled.
        CheckPopUpValues()
    End Sub

    Private Sub txtZoekcode_TextChanged(sender As Object, e As TextChangedEventArgs)
        CheckPopUpValues()
    End Sub

    Private Sub cmdBevestigen_Click(sender As Object, e As RoutedEventArgs)

        OpslaanNieuweRelatie()

    End Sub


#End Region


#Region "Edit Verzekering"

    Private Sub dpIngangsdatum_SelectedDateChanged(sender As Object, e As Controls.SelectionChangedEventArgs)

        Dim row As DataRow
        For Each row In PMdtVerzekeringgegevens.Rows
            ' Writes the picked date into the buffer, which raises RowChanged, and then recomputes
            ' the term from both pickers.
            row("Ingangsdatum") = dpIngangsdatum.SelectedDate

            Try
                ' BerekenLooptijd writes the term into txtLooptijd. If either picker has no date,
                ' .Value throws and the term falls back to "0". BerekenResterendeLooptijd reads
                ' that text next, so this order matters.
                FunctiesLocal.BerekenLooptijd(dpIngangsdatum.SelectedDate.Value, dpEinddatum.SelectedDate.Value, txtLooptijd)
            Catch ex As Exception
                txtLooptijd.Text = "0"
            End Try
            BerekenResterendeLooptijd()

        Next
    End Sub

    Private Sub dpEinddatum_SelectedDateChanged(sender As Object, e As Controls.SelectionChangedEventArgs)

        Dim row As DataRow
        For Each row In PMdtVerzekeringgegevens.Rows
            ' Mirrors the start-date handler, for Einddatum.
            row("Einddatum") = dpEinddatum.SelectedDate

            Try
                FunctiesLocal.BerekenLooptijd(dpIngangsdatum.SelectedDate.Value, dpEinddatum.SelectedDate.Value, txtLooptijd)
            Catch ex As Exception
                txtLooptijd.Text = "0"
            End Try
            BerekenResterendeLooptijd()

        Next

    End Sub

    Private Sub TextBox_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        ' A text box wired to this handler hands keyboard focus back to txtOmschrijving when it
        ' loses it.
        txtOmschrijving.Focus()
    End Sub

    Private Sub btnRegistreren_Click(sender As Object, e As RoutedEventArgs)

        ' Filled from the buffer row's VerzekeraarID and passed to frmRegistratieControl as
        ' pub_iDoorgegevenRelatieID.
        Dim iDocRelatieID As Integer = 0 'bepalen op basis van 'VerzekeraarID'

        If pub_sDigDos = "" Then
            PMmisc.msgBoxInfo("Er is geen pad opgegeven voor het digitaal dossier!" & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        For Each row As DataRow In PMdtVerzekeringgegevens.Rows

            ' An unsaved new record still has ID 0. After a first save, the reload gives the row
            ' its database ID, and this check passes.
            If row.Item("ID").ToString = "0" Then
                PMmisc.msgBoxInfo("U hebt een nieuwe lening gegenereerd. Sla deze eerst op s.v.p.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            If row.Item("VerzekeraarID") Is DBNull.Value Then
                PMmisc.msgBoxInfo("U hebt nog geen verzekeringsmaatschappij gekozen. Doe dit eerst s.v.p.", MessageBoxButton.OK, Me)
                Exit Sub
            Else
                iDocRelatieID = row.Item("VerzekeraarID")
            End If

        Next

        Dim frmRegistratieControl As New frmRegistratieControl
        With frmRegistratieControl
            .pub_iDoorgegevenRelatieID = iDocRelatieID
            .pub_bIsSourcePathReadOnly = False
        End With
        ' The dialog is modal. On return, pub_iNieuweDocID holds the new document ID, or 0 when
        ' nothing was registered.
        frmRegistratieControl.ShowDialog()

        Dim lNewDocID As Integer = frmRegistratieControl.pub_iNieuweDocID

        If lNewDocID <> 0 Then
            For Each row As DataRow In PMdtVerzekeringgegevens.Rows
                ' Setting VerzekeringDocID marks the row modified, so the OpslaanInDB call below
                ' writes the link at once. When no document was created, OpslaanInDB still saves
                ' any other pending edits.
                row("VerzekeringDocID") = lNewDocID
            Next
        End If

        'huidige gegevens wegschrijven naar de database
        OpslaanInDB()


    End Sub

    Private Sub btnToonPDF_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim iDocID As Integer = 0
            Dim sDocPad As String = ""
            Dim sDocNaam As String = ""

            For Each row As DataRow In PMdtVerzekeringgegevens.Rows
                ' The document ID comes from the buffer row. A DBNull value fails the conversion,
                ' and the handler then silently does nothing, as it does on any other failure.
                iDocID = row.Item("VerzekeringDocID")
            Next

            ' Path and file name are read separately from tblDocs and joined with a backslash
            ' before being passed to the external viewer.
            sDocPad = PMdb.GetValue("Pad", "tblDocs", "Doc_id = " & iDocID & "").ToString
            sDocNaam = PMdb.GetValue("Naam", "tblDocs", "Doc_id = " & iDocID & "").ToString

            FunctiesLocal.OpenPDFinExterneViewer(sDocPad & "\" & sDocNaam)

        Catch ex As Exception
            ' doe niets
        End Try

    End Sub
#End Region


    Private Sub VulRelatieCombo()
        ' The handler is detached while the combo's source is replaced, so rebinding does not
        ' write into the buffer. GetVerzekeringGegevens or OpslaanNieuweRelatie reattach it.
        RemoveHandler cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged

        'vul de relatielijst met de diverse verzekeringsmaatschappijen 

        Dim sDedSql As String = ""
        PMdtRelatiesOverigen = New DataTable

        ' Lists tblNAW relations that appear in none of the six joined tables (Klanten through
        ' tblBedrijfsverenigingen). It also lists any relation already used as VerzekeraarID in
        ' tblPersoneelEigenVerzekeringen. Results are sorted by Zoekcode.
        sDedSql = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam " &
                                        "FROM dbo.tblNAW " &
                                        "left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID " &
                                        "WHERE (Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null) OR (tblNAW.RelatieID In (SELECT VerzekeraarID FROM tblPersoneelEigenVerzekeringen WHERE VerzekeraarID = tblNAW.RelatieID)) ORDER BY Zoekcode"

        PMdb.GetData(sDedSql, PMdtRelatiesOverigen)

        cmbRelaties.DataContext = PMdtRelatiesOverigen

        ' Selection is matched by RelatieID, which both SelectedValue assignments rely on.
        cmbRelaties.SelectedValuePath = PMdtRelatiesOverigen.Columns("RelatieID").ToString

    End Sub

    Private Sub VulEntiteitenCombo()

        Dim sDedSql As String

        ' The default entity gets a suffix in its label so it stands out in the list.
        sDedSql = " SELECT tblEntiteiten.ID, CASE WHEN chkIsDefault = 0 THEN Entiteit ELSE Entiteit + ' (= primaire entiteit)' END AS Entiteit, tblEntiteiten.chkIsDefault " &
                                        "FROM tblEntiteiten ORDER BY tblEntiteiten.Entiteit"

        Dim ldt As New DataTable
        PMdb.GetData(sDedSql, ldt)

        cmbEntiteit.DataContext = ldt
        cmbEntiteit.DisplayMemberPath = ldt.Columns("Entiteit").ToString
        cmbEntiteit.SelectedValuePath = ldt.Columns("ID").ToString

        'bepaal index primaire entiteit (default en disabled)
        Dim row As DataRow
        ' Finds the row index of the default entity. If several rows are marked default, the last
        ' one wins; if none is, the index keeps its starting value 0. For example, rows A(0),
        ' B(1), C(0) give index 1.
        Dim iIndex As Integer = -1
        For Each row In ldt.Rows
            iIndex = iIndex + 1
            If CInt(row("chkIsDefault")) <> 0 Then pub_iPrimaireIndexEntiteiten = iIndex
        Next

        cmbEntiteit.SelectedIndex = pub_iPrimaireIndexEntiteiten

    End Sub

    Private Sub VulDossierschemaCombo()

        ' DossierSchemaID 1 is the schema treated as primary and labelled that way.
        Dim strSQL As String = " SELECT DossierSchemaID, CASE WHEN DossierSchemaID = 1 THEN DossierSchemaNaam + ' (= primaire schema niet-klant)' ELSE DossierSchemaNaam END AS DossierSchemaNaam " &
                                        "FROM tblExplFoldersParent ORDER BY DossierSchemaNaam"

        Dim ldt As New DataTable
        PMdb.GetData(strSQL, ldt)

        cmbDossierschema.DataContext = ldt
        cmbDossierschema.DisplayMemberPath = ldt.Columns("DossierSchemaNaam").ToString
        cmbDossierschema.SelectedValuePath = ldt.Columns("DossierSchemaID").ToString

        'bepaal index primaire schema (default en disabled)
        Dim row As DataRow
        ' Uses the same index search as for entities, keyed on DossierSchemaID = 1. With no such
        ' row, the first entry (index 0) is selected.
        Dim iIndex As Integer = -1
        For Each row In ldt.Rows
            iIndex = iIndex + 1
            If CInt(row("DossierSchemaID")) = 1 Then pub_iPrimaireDossierschemaas = iIndex
        Next

        cmbDossierschema.SelectedIndex = pub_iPrimaireDossierschemaas

    End Sub

    Private Sub GetVerzekeringGegevens()

        Dim sSql As String = "" : Dim row As DataRow
        Dim iSelRelID As Integer = 0

        ' All three handlers are detached while the buffer and controls are rebuilt. This way,
        ' binding values into the controls neither writes back nor flags the row as changed.
        RemoveHandler cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged
        RemoveHandler dpIngangsdatum.SelectedDateChanged, AddressOf dpIngangsdatum_SelectedDateChanged
        RemoveHandler dpEinddatum.SelectedDateChanged, AddressOf dpEinddatum_SelectedDateChanged

        PMdtVerzekeringgegevens = New DataTable

        ' A new record gets a hand-built schema that matches the columns read for an existing
        ' record.
        If pub_iVerzekeringID = 0 Then

            PMdtVerzekeringgegevens.Columns.Add("ID", Type.GetType("System.Int32"))
            PMdtVerzekeringgegevens.Columns.Add("VerzekeraarID", Type.GetType("System.Int32"))
            PMdtVerzekeringgegevens.Columns.Add("VerzekeringDocID", Type.GetType("System.Int32"))
            PMdtVerzekeringgegevens.Columns.Add("Polisnummer", Type.GetType("System.String"))
            PMdtVerzekeringgegevens.Columns.Add("VerzekerdBedrag", Type.GetType("System.Decimal"))
            PMdtVerzekeringgegevens.Columns.Add("Verzekering", Type.GetType("System.String"))
            PMdtVerzekeringgegevens.Columns.Add("Opmerkingen", Type.GetType("System.String"))
            PMdtVerzekeringgegevens.Columns.Add("Looptijd", Type.GetType("System.Decimal"))
            PMdtVerzekeringgegevens.Columns.Add("Ingangsdatum", Type.GetType("System.DateTime"))
            PMdtVerzekeringgegevens.Columns.Add("Einddatum", Type.GetType("System.DateTime"))
            PMdtVerzekeringgegevens.Columns.Add("Jaarpremie", Type.GetType("System.Decimal"))
            PMdtVerzekeringgegevens.Columns.Add("Grootboeknummer", Type.GetType("System.String"))
            PMdtVerzekeringgegevens.Columns.Add("Vervallen", Type.GetType("System.Boolean"))
            PMdtVerzekeringgegevens.Columns.Add("IsContractAanwezig", Type.GetType("System.Boolean"))
            PMdtVerzekeringgegevens.Columns.Add("PDFJN", Type.GetType("System.Boolean"))

            ' add row with initial values
            Dim emptyRow As DataRow = PMdtVerzekeringgegevens.NewRow
            emptyRow.Item("ID") = (0)
            emptyRow.Item("Vervallen") = (0)
            emptyRow.Item("IsContractAanwezig") = (0)
            emptyRow.Item("PDFJN") = (0)
            PMdtVerzekeringgegevens.Rows.Add(emptyRow)
            ' AcceptChanges leaves the blank row Unchanged, so the first edit makes it Modified
            ' rather than Added. OpslaanInDB handles only Modified rows and chooses between insert
            ' and update from pub_iVerzekeringID.
            PMdtVerzekeringgegevens.AcceptChanges()

        Else

            ' PDFJN is computed as the text 'True' or 'False', depending on whether a document ID
            ' is set. OpslaanInDB leaves it out when saving.
            sSql = " SELECT ID, VerzekeraarID, Polisnummer, VerzekerdBedrag, Verzekering, Looptijd, Ingangsdatum, Einddatum, Jaarpremie, Grootboeknummer, Vervallen, IsContractAanwezig, VerzekeringDocID, Opmerkingen, " &
            "CASE WHEN VerzekeringDocID Is Null Or VerzekeringDocID =0 THEN 'False' ELSE 'True' END AS PDFJN FROM tblPersoneelEigenVerzekeringen WHERE ID=" & pub_iVerzekeringID & ""

            ' The relation ID is read separately so the combo can be positioned while its handler
            ' is still detached.
            iSelRelID = PMdb.GetValue("VerzekeraarID", "tblPersoneelEigenVerzekeringen", "ID=" & pub_iVerzekeringID & "")
            PMdb.GetData(sSql, PMdtVerzekeringgegevens)

        End If

        Dim selectRows() As DataRow : selectRows = Nothing

        ' Binds only the row whose ID matches; for a new record that is the blank row with ID 0.
        selectRows = PMdtVerzekeringgegevens.Select("ID=" & pub_iVerzekeringID & "")
        grdData.DataContext = selectRows

        If pub_iVerzekeringID <> 0 Then
            ' Set while SelectionChanged is detached, so positioning the combo does not rewrite
            ' VerzekeraarID.
            cmbRelaties.SelectedValue = iSelRelID
        End If

        BerekenResterendeLooptijd()

        AddHandler cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged
        AddHandler dpIngangsdatum.SelectedDateChanged, AddressOf dpIngangsdatum_SelectedDateChanged
        AddHandler dpEinddatum.SelectedDateChanged, AddressOf dpEinddatum_SelectedDateChanged

        ' Attached to the freshly created table, so each loaded table has a single RowChanged
        ' subscription.
        AddHandler PMdtVerzekeringgegevens.RowChanged, AddressOf Row_Changed

    End Sub

    ''' <summary>
    ''' Computes the remaining term in months. It takes the elapsed months from Ingangsdatum to
    ''' today, rounded to one decimal, and subtracts them from the total in txtLooptijd, never going
    ''' below 0. Einddatum only has to be set; the end point used is today.
    ''' </summary>
    Private Sub BerekenResterendeLooptijd()

        If dpIngangsdatum.SelectedDate.HasValue = False Then
            txtResterendeLooptijd.Text = "0"
            Exit Sub
        End If

        If dpEinddatum.SelectedDate.HasValue = False Then
            txtResterendeLooptijd.Text = "0"
            Exit Sub
        End If

        Dim datStart As Date = dpIngangsdatum.SelectedDate.Value
        Dim datEnd As Date = Date.Now

        If datStart >= datEnd Then
            txtResterendeLooptijd.Text = "0"
            Exit Sub
        End If

        ' When today is the 30th or 31st and the start is on the 1st, two days are added to today.
        ' For example, start 1 Jan and today 31 Mar give an end of 2 Apr: 3 months plus (1-2)/-30,
        ' so elapsed is 3.0.
        Dim sLast As String : sLast = datEnd.AddDays(0).Day.ToString
        If sLast = "31" OrElse sLast = "30" Then
            'corrigeer met twee dagen
            Dim sFirst As String = datStart.AddDays(0).Day.ToString
            If sFirst = "1" Then datEnd = datEnd.AddDays(2)
        End If

        ' Example: start 15 Jan 2020 and today 10 Mar 2024 give iMonths 50. totalDays is the span
        ' from one month after today back to today, here -31, so the day part is (15-10)/-31 =
        ' -0.16 and elapsed rounds to 49.8. With a term of 60, the remaining term shown is 10.2.
        Dim iMonths As Integer = datEnd.Month + datEnd.Year * 12 - (datStart.Month + datStart.Year * 12)
        Dim totalDays As Double = (datEnd - datEnd.AddMonths(1)).Days
        Dim dRestLoopt As Double = Math.Round(iMonths + (datStart.Day - datEnd.Day) / totalDays, 1)

        ' txtLooptijd is expected to hold a number; the date handlers set it through
        ' BerekenLooptijd or to "0".
        Dim dEindLoopt As Double = Math.Round((CDbl(txtLooptijd.Text) - dRestLoopt), 1)
        If dEindLoopt < 0 Then dEindLoopt = 0

        txtResterendeLooptijd.Text = (dEindLoopt).ToString

    End Sub

    Private Sub CleanPopUpFields()

        txtNaam.Text = ""
        txtZoekcode.Text = ""
        ' Relies on the default indexes computed when the combos were filled after rendering.
        cmbEntiteit.SelectedIndex = pub_iPrimaireIndexEntiteiten
        cmbDossierschema.SelectedIndex = pub_iPrimaireDossierschemaas
        txtEmail.Text = ""
        txtTelefoonnummer.Text = ""

    End Sub

    Private Sub CheckPopUpValues()

        ' bevestigingsbutton enablen als alle verplichte velden zijn ingevuld
        If txtNaam.Text <> "" AndAlso txtZoekcode.Text <> "" Then
            ' Only name and Zoekcode drive this button; OpslaanNieuweRelatie also requires an
            ' entity and a schema selection.
            cmdBevestigen.IsEnabled = True
        Else
            cmdBevestigen.IsEnabled = False
        End If

    End Sub


#Region "Opslaan, sluiten, herstellen,..."

    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)

        ' OpslaanInDB reports its own failures but returns nothing, so the window closes anyway.
        ' The Closing handler then finds any changes still pending and asks again.
        OpslaanInDB()
        Close()

    End Sub

    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)

        OpslaanInDB()

    End Sub

    Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs)

        Try

            ' Reloading from the database replaces the buffer and discards every unsaved edit. The
            ' new table has no pending changes, so all four buttons are disabled.
            GetVerzekeringGegevens()

            cmdOpslaan.IsEnabled = False
            cmdOpslaanEnSluiten.IsEnabled = False
            cmdHerstellen.IsEnabled = False
            cmdAnnuleren.IsEnabled = False

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)

        ' RejectChanges clears the pending changes, so the Closing handler closes without asking.
        PMdtVerzekeringgegevens.RejectChanges()
        Close()

    End Sub


    Private Sub Row_Changed(sender As Object, e As DataRowChangeEventArgs)

        ' The four action buttons are enabled once the buffer has pending changes; a save or a
        ' reload disables them again.
        If PMdtVerzekeringgegevens.GetChanges IsNot Nothing Then
            cmdOpslaan.IsEnabled = True
            cmdOpslaanEnSluiten.IsEnabled = True
            cmdHerstellen.IsEnabled = True
            cmdAnnuleren.IsEnabled = True
        End If

    End Sub

    Private Function CheckWijzigingenJN() As Boolean

        Try

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' Returns True when closing may go on. Yes saves, and refuses if changes remain, for
            ' example after a missing insurer or a write error. No discards the changes, and
            ' Cancel refuses.
            If PMdtVerzekeringgegevens?.GetChanges IsNot Nothing Then

                Dim answer = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in deze lening, maar (nog) niet in de database vastgelegd." & Environment.NewLine & Environment.NewLine &
                                               "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)
                If answer = System.Windows.Forms.DialogResult.Yes Then
                    cmdOpslaan_Click(Nothing, Nothing)
                    If PMdtVerzekeringgegevens.GetChanges IsNot Nothing Then Return False

                ElseIf answer = System.Windows.Forms.DialogResult.Cancel Then
                    Return False

                End If
            End If

            Return True

        Finally

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        End Try

    End Function

    Private Sub OpslaanNieuweRelatie()

        If txtNaam.Text <> "" AndAlso txtZoekcode.Text <> "" AndAlso cmbEntiteit.SelectedIndex <> -1 AndAlso cmbDossierschema.SelectedIndex <> -1 Then

            'check op bestaande relatie
            If PMdb.GetCount("Zoekcode", "tblNAW", "Zoekcode = '" & txtZoekcode.Text.Replace("'", "''") & "'") > 0 Then
                ' A Zoekcode that already exists in tblNAW stops the insert. Doubling the quotes
                ' keeps the typed text inside the SQL string literal of the count query.
                PMmisc.msgBoxInfo("De ingevoerde zoekcode bestaat reeds!" & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' Keys are tblNAW column names for InsertRecord. Entity and schema store the IDs
            ' behind the selected combo rows, not their labels.
            Dim htNewRecord As New Hashtable

            htNewRecord.Add("ZoekCode", txtZoekcode.Text)
            htNewRecord.Add("BedrijfsNaam", txtNaam.Text)
            Dim iVal As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")
            htNewRecord.Add("Entiteit", iVal)
            iVal = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDossierschema), "DossierSchemaID")
            htNewRecord.Add("DossierSchemaNr", iVal)
            htNewRecord.Add("E-Mail", txtEmail.Text)
            htNewRecord.Add("TelNr", txtTelefoonnummer.Text)

            ' The return value is used as the new RelatieID when selecting the relation in the
            ' combo below.
            Dim iRelID As Integer = PMdb.InsertRecord("tblNaw", htNewRecord)

            'error MessageBox
            If PMdb.ErrorCount > 0 Then

                Dim strErrorText As String = PMdb.GetErrorText(1)
                PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                                "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine &
                                                Environment.NewLine & "SQL Server foutmelding: " & strErrorText, "", Me)
                Exit Sub
            End If

            ' VulRelatieCombo detaches the handler and this line reattaches it. As a result, the
            ' SelectedIndex assignment below writes the new RelatieID into VerzekeraarID and flags
            ' the record as changed.
            VulRelatieCombo()
            AddHandler cmbRelaties.SelectionChanged, AddressOf cmbRelaties_SelectionChanged
            ' bepaal selected item
            Dim iIndex As Integer = -1
            Dim iNewIndex As Integer = 0
            ' Locates the new relation by ID. If it is not in the reloaded list, iNewIndex stays 0
            ' and the first relation is selected.
            For Each row As DataRow In PMdtRelatiesOverigen.Rows
                iIndex = iIndex + 1
                If CInt(row("RelatieID")) = iRelID Then
                    iNewIndex = iIndex
                End If
            Next

            cmbRelaties.SelectedIndex = iNewIndex

            PopupNieuweRelatie.IsOpen = False
            cmbRelaties.Focus()

        End If

    End Sub


    Private Sub OpslaanInDB()

        Try

            ' GetChanges returns Nothing when nothing is pending, so saving without edits does
            ' nothing, not even a reload.
            If PMdtVerzekeringgegevens.GetChanges IsNot Nothing Then
                Dim RowToSave As DataRow
                ' Iterates a copy that holds only the changed rows. Because a new record's blank
                ' row was accepted on load, its edits show as Modified and reach this branch.
                For Each RowToSave In PMdtVerzekeringgegevens.GetChanges.Rows
                    If RowToSave.RowState = DataRowState.Modified Then

                        Dim htUpdRecord As New Hashtable

                        For Each Column As DataColumn In PMdtVerzekeringgegevens.Columns
                            ' ID is the key and PDFJN is computed, so neither is written. Every
                            ' other column goes into the update or insert under its own name.
                            If Column.ColumnName <> "PDFJN" AndAlso Column.ColumnName <> "ID" Then
                                If Column.ColumnName = "VerzekeraarID" Then
                                    If RowToSave.Item("VerzekeraarID") Is DBNull.Value Then
                                        PMmisc.msgBoxError("U dient een verzekeringsmaatschappij te kiezen!", "", Me)
                                        ' Leaves before writing, so the changes stay pending and
                                        ' CheckWijzigingenJN keeps the window open after a Yes.
                                        Exit Sub
                                    Else
                                        htUpdRecord.Add(Column.ColumnName, RowToSave.Item(Column.ColumnName & ""))
                                    End If
                                Else
                                    htUpdRecord.Add(Column.ColumnName, RowToSave.Item(Column.ColumnName & ""))
                                End If

                            End If
                        Next

                        ' The stored form ID, not the row's ID column, decides between update and
                        ' insert.
                        If pub_iVerzekeringID <> 0 Then
                            Dim htWhere As New Hashtable
                            htWhere.Add("ID", pub_iVerzekeringID)
                            PMdb.UpdateRecords("tblPersoneelEigenVerzekeringen", htUpdRecord, htWhere)
                        Else

                            'opslaan nieuwe record
                            Dim iNieuwID As Integer = PMdb.InsertRecord("tblPersoneelEigenVerzekeringen", htUpdRecord)
                            ' A failed insert gives no ID, so the next save inserts again.
                            If PMdb.ErrorCount = 0 Then pub_iVerzekeringID = iNieuwID

                        End If

                        'error MessageBox
                        If PMdb.ErrorCount > 0 Then
                            Dim strErrorText As String = PMdb.GetErrorText(1)
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                                                               "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." &
                                                               Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & strErrorText, "", Me)
                            Exit Sub
                        End If

                    End If
                Next

                ' Once all rows are written, the buffer is accepted and reloaded so the grid shows
                ' the database state, including the new ID after an insert.
                PMdtVerzekeringgegevens.AcceptChanges()
                GetVerzekeringGegevens()

                cmdOpslaan.IsEnabled = False
                cmdOpslaanEnSluiten.IsEnabled = False
                cmdHerstellen.IsEnabled = False
                cmdAnnuleren.IsEnabled = False

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' An exception before AcceptChanges leaves the changes pending, so closing will still
            ' prompt.
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
        End Try

    End Sub

#End Region


    Private Sub frmHelp()

    End Sub

    Private Sub frmClose()

        Me.Close()

    End Sub

    Private Sub frmVerzekeringDetails_Closing(sender As Object, e As CancelEventArgs)

        ' check wijzigingen
        If CheckWijzigingenJN() = False Then
            ' The window stays open when the user chose Cancel, or when a save attempt left
            ' changes pending.
            e.Cancel = True : Exit Sub
        End If

        Try
            ' Restores the parent to full opacity, reloads its list, and reselects and scrolls to
            ' the edited record by ID. Any failure here, including a missing parent, is ignored,
            ' and the window still closes.
            If parentFormVerzekeringen.IsLoaded Then
                parentFormVerzekeringen.Opacity = 1

                parentFormVerzekeringen.GetVerzekeringenLijst()
                'reset selected item
                If parentFormVerzekeringen.lvwVerzekeringen.Items.Count > 0 Then
                    PMmisc.SelectDataRowInListView(parentFormVerzekeringen.lvwVerzekeringen, "ID", pub_iVerzekeringID.ToString)
                    parentFormVerzekeringen.lvwVerzekeringen.ScrollIntoView(parentFormVerzekeringen.lvwVerzekeringen.Items(parentFormVerzekeringen.lvwVerzekeringen.SelectedIndex))
                End If

            End If

        Catch ex As Exception
            ' doe niks...
        End Try

    End Sub

End Class
