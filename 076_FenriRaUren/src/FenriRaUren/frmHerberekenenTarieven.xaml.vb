' Lists unbilled main day registrations whose stored unit price differs from the price that would
' be determined now, and writes the new unit price and amount back for the lines the user checks.
' There are two modes: hour lines chosen by tariff code, and article lines chosen by article. The
' constructor loads the tariff codes. ContentRendered then runs optUren_Click, which sets up the
' grid columns for the active mode and calls that mode's selection handler. The handlers read the
' chosen combo row and build SQL from the two shared fragment fields, then price each row with
' GetJuisteTariefcode or GetJuisteArtikelPrijs. Rows whose price would not change are dropped. The
' result lands in priv_PMdtGegevens, the single table behind lvwDagregels, and select-all,
' counting and HerberekenenTarieven all read and change that table.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX
Imports BRANODEX.Configuration

Namespace FenriRaUren
Partial Public Class TariffRecalcWindow
    Inherits Window

    ''' <summary>
    ''' Created in the constructor; every query and the final update go through this one connection
    ''' object.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly PMFuncties As New Functies
    ''' <summary>
    ''' Rows currently bound to lvwDagregels, replaced on every load in either mode.
    ''' CountSelectedRegels reads Rows.Count outside its Try, so it may only run after a load has
    ''' assigned this table.
    ''' </summary>
    Private priv_PMdtGegevens As DataTable
    ''' <summary>
    ''' Tariff codes with an open price period (no Einddatum). This fills cmbTariefcode and is also
    ''' the lookup table that turns a tariff code into its Uurtarief in GetRelevanteDagregelsUren.
    ''' </summary>
    Private priv_PMdtTariefCodes As DataTable
    Private priv_sDagregelID As String = ""
    Private priv_sDatum As String = ""
    ''' <summary>
    ''' Status text rebuilt by CountSelectedRegels and GetRelevanteDagregelsArtikelen and then
    ''' copied into lblInfo.
    ''' </summary>
    Private priv_sInfoText As String = ""

    ''' <summary>
    ''' Set after the first switch to article mode, so GetArtikelen and its progress window run only
    ''' once per window instance.
    ''' </summary>
    Private priv_bArtikelenAangekliktJN As Boolean = False
    ''' <summary>
    ''' Set to False when a query returns no rows. The constructor starts in article mode if no
    ''' tariff codes exist, and GetArtikelen closes the window when both flags are False.
    ''' </summary>
    Private priv_bRelevanteTariefcodesAanwezig As Boolean = True
    Private priv_bRelevanteArtikelenAanwezig As Boolean = True
    Public parentFormUrenregistratie As UrenRegistratieWindow = Nothing

    ''' <summary>
    ''' Shared SELECT fragment for both modes. It ends in a comma, so callers must append the
    ''' TariefNieuw/BedragNieuw columns before adding the FROM fragment. MainOrSubOrRegular is 1 or
    ''' 4 for a registration that has sub-registrations, 3 or 6 for a standalone one, and 2 or 5 for
    ''' a sub-registration; the lower or higher value is picked by whether WerkcodeID is empty. For
    ''' example, a standalone row with no WerkcodeID gives 6. Aangevinkt starts as the string
    ''' 'False', which CBool still reads as a boolean.
    ''' </summary>
    Private priv_sSQLRegelSelectBasis As String = " SELECT 'False' AS Aangevinkt, tblDagregistraties.ID,
                                                           Case When (Select COUNT(tblDagRegistraties_1.ID) FROM tblDagRegistraties As tblDagRegistraties_1 WHERE tblDagRegistraties_1.BasisregistratieID=tblDagRegistraties.ID)<>0 Then (Case When WerkcodeID Is Null Or WerkcodeID='' THEN 4 ELSE 1 END) ELSE (Case WHEN BasisregistratieID Is Null THEN (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 6 ELSE 3 END) ELSE (CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN 2 ELSE 5 END) END) END AS MainOrSubOrRegular,
                                                           tblDagRegistraties.Datum, tblDagRegistraties.IsPersoonsTarief,
                                                           tblEntiteiten.Entiteit, tblEntiteiten.IsWerkcodeTariefDefault,
                                                           CASE WHEN WerkcodeID Is Null THEN tblArtikelen.Code ELSE WerkcodeID END AS Code,
                                                           tblDagRegistraties.RelatieID, Zoekcode, KlantNr, BedrijfsNaam,
                                                           CASE WHEN WerkcodeID Is Null Or WerkcodeID='' THEN '-' ELSE tblWerkcodegroepen.Naam END AS Categorie,
                                                           tblDagRegistraties.PersoonID, tblPersoneelEigen.PersoneelsID,
                                                           CASE WHEN IsPersoonstarief Is Null THEN 'Eigen' ELSE (CASE WHEN IsPersoonstarief = 0 THEN 'Werkcode' ELSE 'Persoon' END) END AS Tariefsoort,
                                                           CASE WHEN WerkcodeID Is Null Or WerkcodeID='' THEN 'False' ELSE 'True' END AS UrenJN,
                                                           tblDagRegistraties.Aantal,
                                                           ArtikelID, CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN  CONVERT(VARCHAR, Code) ELSE '-' END AS ArtikelCode,
                                                           CASE WHEN AfspraakID Is Null Or AfspraakID=0 THEN '-' ELSE (CASE WHEN IsUItgeslotenVanAfspraak<>0 THEN '-' ELSE CONVERT(VARCHAR, AfspraakID) END) END AS AfspraakID,
                                                           Case WHEN AfspraakID Is Null Or AfspraakID=0 THEN '-' ELSE (CASE WHEN IsUItgeslotenVanAfspraak<>0 THEN '-' ELSE CONVERT(VARCHAR, tblFactuurafspraken.Naam) END) END AS AfspraakNaam,
                                                           tblDagRegistraties.Jaarcode, Toelichting,
                                                           CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN tblArtikelen.Omschrijving ELSE tblWerkcodes.Omschrijving END AS Omschrijving,
                                                           tblDagRegistraties.Aantal,
                                                           tblDagRegistraties.TariefcodeID, tblDagRegistraties.Eenheidsprijs AS TariefOud, tblDagRegistraties.Bedrag AS BedragOud,
                                                           '' AS AnalyseInfo,
                                                           CASE WHEN tblDagaccorderingen.Datum Is Null THEN 'False' ELSE (CASE WHEN tblDagaccorderingen.DatumPersoon Is Null AND tblDagaccorderingen.DatumManager Is Null THEN 'False' ELSE 'True' END) END AS GeaccordeerdJN,"
    ''' <summary>
    ''' Shared FROM fragment. The INNER JOINs on tblNAW, Klanten, tblEntiteiten and
    ''' tblPersoneelEigen drop any registration that lacks one of those records. tblFacturaties is
    ''' LEFT JOINed so the WHERE clauses can keep only lines without an invoice (tblFacturaties.ID
    ''' Is Null). Approvals are matched on person plus date.
    ''' </summary>
    Private priv_sSQLRegelsFromBasis As String = " FROM (((((((((tblDagRegistraties
                                                                 INNER JOIN tblNAW ON tblDagRegistraties.RelatieID = tblNAW.RelatieID)
                                                                 INNER JOIN Klanten ON tblDagRegistraties.RelatieID = Klanten.RelatieID)
                                                                 INNER JOIN tblEntiteiten ON tblDagRegistraties.EntiteitID=tblEntiteiten.ID)
                                                                 LEFT JOIN tblArtikelen ON tblDagRegistraties.ArtikelID = tblArtikelen.ID)
                                                                 LEFT JOIN tblFacturaties ON tblDagRegistraties.ID = tblFacturaties.DagregistratieID)
                                                                 INNER JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID)
                                                                 LEFT JOIN tblWerkcodes ON tblDagregistraties.WerkcodeID = tblWerkcodes.Werkcode)
                                                                 LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID)
                                                                 LEFT JOIN tblFactuurafspraken ON tblFactuurafspraken.ID = tblDagRegistraties.AfspraakID)
                                                                 LEFT JOIN tblDagaccorderingen ON tblDagregistraties.PersoonID=tblDagaccorderingen.PersoonID AND tblDagregistraties.Datum=tblDagaccorderingen.Datum"

    ''' <summary>
    ''' Connects, loads the tariff codes and picks the starting mode. Loading the grid itself waits
    ''' until the window has been rendered.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)
        ' Detaches the tariff combo handler while GetTariefcodes sets SelectedIndex to 0, so no
        ' registrations are queried during construction. ContentRendered attaches it again after
        ' the first load.
        RemoveHandler cmbTariefcode.SelectionChanged, AddressOf cmbTariefcode_SelectionChanged
        Me.GetTariefcodes()
        ' With no tariff code that has an open period, hour mode has nothing to show, so article
        ' mode is preselected. optUren_Click then takes the article branch.
        If Not priv_bRelevanteTariefcodesAanwezig Then
            optArtikelen.IsChecked = True
        End If
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Runs the first load only after the window is visible, so the progress windows appear over
    ''' it. It then attaches the tariff handler, so later combo changes reload the list.
    ''' </summary>
    Private Sub frmHerberekenenTarieven_ContentRendered(sender As Object, e As EventArgs)
        ' The sender and event arguments are not used by optUren_Click, so passing Nothing is
        ' enough to trigger a load for whichever radio button is checked.
        optUren_Click(Nothing, Nothing)
        AddHandler cmbTariefcode.SelectionChanged, AddressOf cmbTariefcode_SelectionChanged
    End Sub

    ''' <summary>
    ''' Shared by both mode radio buttons; the checked state of optUren decides the mode. The grid
    ''' is unbound first so the old mode's rows are not shown under the new column layout.
    ''' </summary>
    Private Sub optUren_Click(sender As Object, e As RoutedEventArgs)
        lvwDagregels.DataContext = Nothing
        If optUren.IsChecked = True Then
            Me.OpmaakVensterUren()
            ' Reloads for the tariff code already selected, because switching back to hours does
            ' not change the combo and so raises no SelectionChanged.
            Me.cmbTariefcode_SelectionChanged(Nothing, Nothing)
        Else
            Me.OpmaakVensterArtikelen()
            If priv_bArtikelenAangekliktJN = False Then
                ' The handler is detached while GetArtikelen sets SelectedIndex to 0. Without
                ' this, the first article would be loaded twice: once by the event and once by the
                ' explicit call below.
                RemoveHandler cmbArtikelen.SelectionChanged, AddressOf cmbArtikelen_SelectionChanged
                Me.GetArtikelen()
                AddHandler cmbArtikelen.SelectionChanged, AddressOf cmbArtikelen_SelectionChanged
                priv_bArtikelenAangekliktJN = True
            End If
            ' Always reloads for the current article, both on the first switch and on every later
            ' switch back to article mode.
            Me.cmbArtikelen_SelectionChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Takes the tariff code, the start date of its open price period and its hourly rate from the
    ''' selected combo row. If reading fails, for example because no row is selected, the exception
    ''' is caught and the list is left as it is.
    ''' </summary>
    Private Sub cmbTariefcode_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim sTariefcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "TariefcodeID").ToString
            Dim dStartdatum As Date = CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "Startdatum"))
            Dim dUurtarief = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "Uurtarief"))
            Me.GetRelevanteDagregelsUren(sGekozenTariefcode:=sTariefcode, dStartdatum:=dStartdatum, iGekozenTarief:=dUurtarief)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Takes the article ID and its open price period start date from the selected combo row. The
    ''' start date becomes the lower date bound for the registrations loaded.
    ''' </summary>
    Private Sub cmbArtikelen_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim sArtikelID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelen), "ID"))
            Dim dStartdatum As Date = CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelen), "Startdatum"))
            Me.GetRelevanteDagregelsArtikelen(iGekozenArtikelID:=sArtikelID, dGekozendatum:=dStartdatum)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the registration under the double-click. Walking up the visual tree from the clicked
    ''' element means only clicks inside a list item count; clicks on headers or empty space find no
    ''' ListViewItem and do nothing.
    ''' </summary>
    Private Sub lvwDagregels_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        If lvwDagregels.Items.Count = 0 Then
            Exit Sub
        End If

        Dim parent = TryCast(e.OriginalSource, DependencyObject)
        If parent Is Nothing Then
            Exit Sub
        End If

        Do While parent IsNot Nothing
            If TypeOf parent Is System.Windows.Controls.ListViewItem Then
                Try
                    Me.Cursor = Cursors.Wait
                    Mouse.OverrideCursor = Nothing
                    ' The ID comes from the list's selected row, not from the element that was
                    ' clicked. It is stored in App.RegistratieID before TimeRegistrationWindow is
                    ' created, and that is the only value handed to the new window here.
                    App.RegistratieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwDagregels), "ID"))

                    Dim frm As New TimeRegistrationWindow
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    frm.Show()
                    ' This counter is decremented in the Closing handler of this window. When it
                    ' reaches zero, that handler ends the process.
                    App.app_iNumberOfOpenedWindows += 1
                Catch ex As Exception
                End Try

                Exit Do
            End If
            parent = VisualTreeHelper.GetParent(parent)
        Loop
    End Sub

    ''' <summary>
    ''' Checks every row in the current table; the bound checkboxes follow the data.
    ''' CountSelectedRegels then enables the buttons and updates the status text.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            For Each row As DataRow In Me.priv_PMdtGegevens.Rows
                row("Aangevinkt") = True
            Next
        Catch ex As Exception
        End Try
        Me.CountSelectedRegels()
    End Sub

    ''' <summary>
    ''' Unchecks every row. CountSelectedRegels then sees zero selected and disables the deselect
    ''' and recalculate buttons.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            For Each row As DataRow In Me.priv_PMdtGegevens.Rows
                row("Aangevinkt") = False
            Next
        Catch ex As Exception
        End Try
        Me.CountSelectedRegels()
    End Sub

    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Each checkbox click recounts, so the recalculate button is enabled only while at least one
    ''' row is checked.
    ''' </summary>
    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        Me.CountSelectedRegels()
    End Sub

    Private Sub txtColExtraOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub cmdHerberekenen_Click(sender As Object, e As RoutedEventArgs)
        Me.HerberekenenTarieven()
    End Sub

    ''' <summary>
    ''' Unbinds the grid and disables all action buttons before a reload. CountSelectedRegels or
    ''' GetRelevanteDagregelsArtikelen turn them back on when rows are found.
    ''' </summary>
    Private Sub CleanWindow()
        lvwDagregels.DataContext = Nothing
        cmdSelectAll.IsEnabled = False
        cmdDeSelectAll.IsEnabled = False
        cmdHerberekenen.IsEnabled = False
        cmdExport.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Loads every tariff code amount whose price period has no end date. Tariefcode2 left-pads
    ''' codes of up to three characters to four with spaces, so the text sort gives numeric order.
    ''' For example, "7", "12" and "101" become "   7", "  12" and " 101" and sort as 7, 12, 101;
    ''' unpadded they would sort as 101, 12, 7. Codes of four or more characters are left unchanged.
    ''' </summary>
    Private Sub GetTariefcodes()
        Try
            priv_PMdtTariefCodes = New DataTable
            Dim sSQL = " SELECT DISTINCT tblTariefcodebedragen.TariefcodeID, CONVERT(DECIMAL(19,2), tblTariefcodebedragen.Uurtarief) AS Uurtarief, Startdatum,
                                       (CASE WHEN LEN(Tariefcode) = 3 Then ' ' + Tariefcode ELSE (CASE WHEN LEN(Tariefcode)=2 THEN '  ' + Tariefcode ELSE (CASE WHEN LEN(Tariefcode)=1 THEN '   ' + Tariefcode ELSE Tariefcode END) END) END)  AS Tariefcode2
                                       FROM(tblWnTarieven
                                       INNER JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID)
                                       INNER JOIN tblPrijsperiodes On tblTariefcodebedragen.PrijsperiodeID = tblPrijsperiodes.ID
                                       WHERE Einddatum Is Null"
            PMdb.GetData(sSQL, Me.priv_PMdtTariefCodes)
            If Me.priv_PMdtTariefCodes.Rows.Count = 0 Then
                priv_bRelevanteTariefcodesAanwezig = False
            End If
            Me.priv_PMdtTariefCodes.DefaultView.Sort = "Tariefcode2"
            cmbTariefcode.DataContext = Me.priv_PMdtTariefCodes.DefaultView
            cmbTariefcode.SelectedValuePath = Me.priv_PMdtTariefCodes.Columns("TariefcodeID").ToString
            ' Selecting the first entry gives the window a tariff code to load. The selection
            ' handler is detached at this point, so the load happens later.
            cmbTariefcode.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the unbilled main hour lines registered with the chosen tariff code since its price
    ''' period start. For each line it determines which tariff code should apply now and that code's
    ''' rate, then keeps only lines whose rate would change.
    ''' </summary>
    Private Sub GetRelevanteDagregelsUren(ByVal sGekozenTariefcode As String, ByVal dStartdatum As Date, ByVal iGekozenTarief As Decimal)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Me.CleanWindow()

        Dim frmMSG As New frmMsgBox
        frmMSG.txtProcedureInfo.Text = "Zoeken naar regels die geregistreerd zijn met tariefcode " + sGekozenTariefcode + "..."
        frmMSG.txtMsg.Text = "bezig met ophalen van alle regels met afwijkende tarieven. Een ogenblik geduld svp..."
        frmMSG.prgBar.Value = 0
        frmMSG.Show()
        ' Lets the progress window paint before the blocking query runs.
        PMmisc.DoEvents()

        Try
        ' TariefNieuw and BedragNieuw are computed here from the chosen rate, but the loop below
        ' overwrites both for every row. JuisteTariefcodeID starts empty and is filled per row.
        ' The WHERE clause keeps only main registrations that have no invoice and nothing written
        ' off.
        Dim sSQL = Me.priv_sSQLRegelSelectBasis +
                        " 0.0 As TariefNieuw, CONVERT(Decimal(19,2), (tblDagRegistraties.Aantal) * CONVERT(Decimal(19,2), " + CStr(iGekozenTarief) + ")) As BedragNieuw, '' AS JuisteTariefcodeID" +
                        Me.priv_sSQLRegelsFromBasis +
                        " WHERE (BasisregistratieID Is Null And tblFacturaties.ID Is Null And AantalAfgeboekt=0)"
        ' Restricts the list to lines dated on or after the start of the chosen code's open price
        ' period and still carrying that tariff code. Single quotes in the code are doubled for
        ' the SQL literal.
        sSQL = sSQL + String.Format(" And tblDagregistraties.Datum >= '{0: yyyy-MM-dd}' AND tblDagRegistraties.TariefcodeID='", dStartdatum) + Replace(sGekozenTariefcode, "'", "''") + "'
                             ORDER BY tblDagregistraties.Datum DESC"

        priv_PMdtGegevens = New DataTable
        PMdb.GetData(sSQL, Me.priv_PMdtGegevens)

        Dim iCount = Me.priv_PMdtGegevens.Rows.Count
        Dim iCounter = 0
        frmMSG.prgBar.Maximum = iCount

        For Each drRow As DataRow In Me.priv_PMdtGegevens.Rows
            Dim sNieuweTariefcodeID = ""
            Dim dNieuweTarief As Decimal = 0
            iCounter += 1
            frmMSG.prgBar.Value = iCounter
            frmMSG.txtMsg.Text = "Bezig met tariefcontrole voor regel " + iCounter.ToString + ". Een ogenblik geduld svp ..."
            PMmisc.DoEvents()
            ' Registrations with an IsPersoonsTarief value are re-derived through
            ' GetJuisteTariefcode: True uses the person rules, False the work code rules. Rows
            ' with Null (shown as 'Eigen') keep the tariff code they already have, and only its
            ' current rate is looked up.
            If drRow.Item("IsPersoonsTarief") IsNot DBNull.Value Then
                Dim sTariefWerkcodeOfPersoon = "Werkcode"
                If CBool(drRow.Item("IsPersoonsTarief")) Then
                    sTariefWerkcodeOfPersoon = "Persoon"
                End If
                sNieuweTariefcodeID = GetJuisteTariefcode(iRelatieID:=CInt(drRow.Item("RelatieID")), sWerkcode:=drRow.Item("Code").ToString, dGekozenDatum:=CDate(drRow.Item("Datum")), iPersoonID:=CInt(drRow.Item("PersoonID")), sTariefWerkcodeOfPersoon:=sTariefWerkcodeOfPersoon)
            Else
                If sNieuweTariefcodeID = "" Then
                    sNieuweTariefcodeID = drRow.Item("TariefcodeID").ToString
                End If
            End If
            If sNieuweTariefcodeID <> "" Then
                ' Looks up the rate in the open-period table loaded at startup. If several rows
                ' match, the last one's Uurtarief wins. If none match, dNieuweTarief stays 0.
                Dim drTarieven() = Me.priv_PMdtTariefCodes.Select("TariefcodeID='" + Replace(sNieuweTariefcodeID, "'", "''") + "'")
                If drTarieven.Length <> 0 Then
                    For Each rTarief As DataRow In drTarieven
                        dNieuweTarief = CDec(rTarief.Item("Uurtarief").ToString)
                    Next
                End If
                drRow.Item("JuisteTariefcodeID") = sNieuweTariefcodeID
            Else
                ' A marker text in the code column instead of an ID. The rate stays 0, so a row
                ' with an existing rate stays in the list showing amount 0.
                drRow.Item("JuisteTariefcodeID") = "Geen tarief gevonden!"
            End If
            drRow.Item("TariefNieuw") = dNieuweTarief
            ' For example, Aantal 2.5 at a new rate of 80.00 gives BedragNieuw 200.00.
            drRow.Item("BedragNieuw") = CDec(drRow.Item("Aantal")) * dNieuweTarief
            ' Als de huidige tarief en de nieuwe tarief identiek zijn, hoeft er niets bijgewerkt te worden en kan de regel uit de tabel verwijderd worden.
            If CDec(drRow.Item("TariefNieuw")) = CDec(drRow.Item("TariefOud")) Then
                ' Delete only marks the row, which keeps the For Each valid. The AcceptChanges
                ' call below removes all marked rows in one go, so only lines whose rate would
                ' change are bound.
                drRow.Delete()
            End If
        Next

        Me.priv_PMdtGegevens.AcceptChanges()

        lvwDagregels.DataContext = Me.priv_PMdtGegevens.DefaultView
        ' Enables the buttons and writes the row count and "(geen regels geselecteerd)" into
        ' lblInfo, since every loaded row starts unchecked.
        Me.CountSelectedRegels()
        Catch ex As Exception
            PMmisc.msgBoxInfo("Fout bij het ophalen van de urenregels: " + ex.Message, MessageBoxButton.OK, Me)
        End Try
        ' Closing the progress window and resetting the cursor happen after the Try block, so they
        ' also run when loading failed.
        frmMSG.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Works out which tariff code should apply to one registration. The person rules are tried
    ''' first, then the work code rules, each from most to least specific: client, then the client's
    ''' tariff group. A rule counts as not found when it yields an empty string. If neither chain
    ''' finds a code, the person's or the work code's general tariff codes are used. Returns "" when
    ''' nothing is found.
    ''' </summary>
    Private Function GetJuisteTariefcode(ByVal iRelatieID As Integer, ByVal sWerkcode As String, ByVal dGekozenDatum As Date, ByVal iPersoonID As Integer, ByVal sTariefWerkcodeOfPersoon As String) As String
        Dim sJuisteTariefcode = ""
        Dim sWerkcodeSQL = Replace(sWerkcode, "'", "''")

        ' Eerst de persoonsspecifieke check (klant, eventuele tariefgroep)
        Dim sTariefcodeKlantPersoon As String
        ' Most specific person rule: this client, this employee and this exact work code.
        sTariefcodeKlantPersoon = Me.PMdb.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "RelatieID=" + CStr(iRelatieID) + " AND PersoneelslidID=" + CStr(iPersoonID) + " AND WerkcodeID='" + sWerkcodeSQL + "'", "").ToString
        If sTariefcodeKlantPersoon = "" Then
            If iRelatieID <> 0 Then
                ' Client and employee rule that applies to any work code. It is stored with an
                ' empty or Null WerkcodeID.
                sTariefcodeKlantPersoon = Me.PMdb.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "RelatieID=" + CStr(iRelatieID) + " AND PersoneelslidID=" + CStr(iPersoonID) + " AND (WerkcodeID='' OR WerkcodeID Is Null)", "").ToString
            End If
        End If
        If sTariefcodeKlantPersoon = "" Then
            If iRelatieID <> 0 Then
                ' The client's tariff group stands in for the client when the client has no own
                ' rule. A TariefgroepID of 0 means no group, and the group lookups are skipped.
                Dim iTariefgroepID = CInt(Me.PMdb.GetValue("TariefgroepID", "Klanten", "RelatieID=" + CStr(iRelatieID) + "", 0))
                If iTariefgroepID <> 0 Then
                    If sWerkcode <> "" Then
                        sTariefcodeKlantPersoon = Me.PMdb.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "TariefgroepID=" + CStr(iTariefgroepID) + " AND PersoneelslidID=" + CStr(iPersoonID) + " AND WerkcodeID='" + sWerkcodeSQL + "'", "").ToString
                    End If
                    If sTariefcodeKlantPersoon = "" Then
                        sTariefcodeKlantPersoon = Me.PMdb.GetValue("TariefcodeID", "tblKlantPersoneelstarieven", "TariefgroepID=" + CStr(iTariefgroepID) + " AND PersoneelslidID=" + CStr(iPersoonID) + " AND (WerkcodeID='' OR WerkcodeID Is Null)", "").ToString
                    End If
                End If
            End If
        End If

        ' Vervolgens de werkcodespecifieke check (klant, eventuele tariefgroep)
        Dim sTariefcodeKlantWerkcode As String
        ' The work code chain starts with the same client, employee and work code combination,
        ' this time in tblKlantWerkcodetarieven.
        sTariefcodeKlantWerkcode = Me.PMdb.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "RelatieID=" + CStr(iRelatieID) + " AND PersoneelslidID=" + CStr(iPersoonID) + " AND WerkcodeID='" + sWerkcodeSQL + "'", "").ToString
        If sTariefcodeKlantWerkcode = "" Then
            If iRelatieID <> 0 Then
                If sWerkcode <> "" Then
                    ' Client-wide work code rule that applies to every employee; it is stored with
                    ' a Null PersoneelslidID.
                    sTariefcodeKlantWerkcode = Me.PMdb.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "RelatieID=" + CStr(iRelatieID) + " AND PersoneelslidID Is Null AND WerkcodeID='" + sWerkcodeSQL + "'", "").ToString
                End If
            End If
        End If
        If sTariefcodeKlantWerkcode = "" Then
            ' Tariff group fallback for the work code chain. The group rules are tried in this
            ' order: employee with the work code, employee with any work code, then the work code
            ' for any employee.
            Dim iTariefgroepID = CInt(Me.PMdb.GetValue("TariefgroepID", "Klanten", "RelatieID=" + CStr(iRelatieID) + "", 0))
            If iTariefgroepID <> 0 Then
                If sWerkcode <> "" Then
                    sTariefcodeKlantWerkcode = Me.PMdb.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "TariefgroepID=" + CStr(iTariefgroepID) + " AND PersoneelslidID=" + CStr(iPersoonID) + " AND WerkcodeID='" + sWerkcodeSQL + "'", "").ToString
                End If
                If sTariefcodeKlantWerkcode = "" Then
                    sTariefcodeKlantWerkcode = Me.PMdb.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "TariefgroepID=" + CStr(iTariefgroepID) + " AND PersoneelslidID=" + CStr(iPersoonID) + " AND (WerkcodeID='' OR WerkcodeID Is Null)", "").ToString
                End If
                If sTariefcodeKlantWerkcode = "" Then
                    sTariefcodeKlantWerkcode = Me.PMdb.GetValue("TariefcodeID", "tblKlantWerkcodetarieven", "TariefgroepID=" + CStr(iTariefgroepID) + " AND PersoneelslidID Is Null AND WerkcodeID='" + sWerkcodeSQL + "'", "").ToString
                End If
            End If
        End If

        ' opmaak tariefcode
        If sTariefcodeKlantPersoon <> "" Or sTariefcodeKlantWerkcode <> "" Then
            ' When both chains found a code, the registration's tariff kind picks one. For
            ' example, person code P1 and work code W1 with kind "Persoon" give P1; with kind
            ' "Werkcode" they give W1. When only one chain found a code, that code is used
            ' whatever the kind.
            If sTariefcodeKlantPersoon <> "" AndAlso sTariefcodeKlantWerkcode <> "" Then
                If sTariefWerkcodeOfPersoon = "Persoon" Then
                    sJuisteTariefcode = sTariefcodeKlantPersoon
                Else
                    sJuisteTariefcode = sTariefcodeKlantWerkcode
                End If
            ElseIf (sTariefcodeKlantPersoon <> "") And (sTariefcodeKlantWerkcode = "") Then
                sJuisteTariefcode = sTariefcodeKlantPersoon
            ElseIf sTariefcodeKlantPersoon = "" And (sTariefcodeKlantWerkcode <> "") Then
                sJuisteTariefcode = sTariefcodeKlantWerkcode
            End If
        End If

        ' Fallback when no client or tariff group rule applies. It uses the person's own tariff
        ' codes or the work code's default codes valid on the registration date.
        If sJuisteTariefcode = "" Then
            Dim sSQL = ""
            If sTariefWerkcodeOfPersoon = "Persoon" Then
                ' Among the person's tariff codes valid on that date, this picks the one with the
                ' highest Uurtarief. GetRecord supplies a single record, or Nothing when nothing
                ' matches.
                Dim sDatumRange = PMFuncties.sGetQueryDatumString(dGekozenDatum)
                sSQL = " SELECT Tariefcode FROM tblPersoneelTariefcodes " +
                            "LEFT JOIN tblWnTarieven ON tblWnTarieven.Tariefcode=tblPersoneelTariefcodes.TariefcodeID " +
                            "LEFT JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID " +
                            "WHERE PersoonID=" + CStr(iPersoonID) +
                                    " AND (StartDatum<='" + sDatumRange + "' AND (EindDatum Is Null OR EindDatum>='" + sDatumRange + "')) " +
                                    "AND tblTariefcodebedragen.Uurtarief=" +
                                    "(SELECT Max(tblTariefcodebedragen.Uurtarief) " +
                                          "FROM tblPersoneelTariefcodes " +
                                              "LEFT JOIN tblWnTarieven ON tblWnTarieven.Tariefcode=tblPersoneelTariefcodes.TariefcodeID " +
                                              "LEFT JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID " +
                                          "WHERE PersoonID=" + CStr(iPersoonID) + " AND (StartDatum<='" + sDatumRange + "' AND (EindDatum Is Null OR EindDatum>='" + sDatumRange + "')))"
                Dim dr = Me.PMdb.GetRecord(sSQL)
                If dr IsNot Nothing Then
                    sJuisteTariefcode = dr.Item("Tariefcode").ToString
                Else
                    sJuisteTariefcode = ""
                End If

            ElseIf sTariefWerkcodeOfPersoon = "Werkcode" Then
                ' Default tariff codes linked to the work code whose price period covers the
                ' registration date. A code is accepted only if exactly one distinct code is
                ' found. Zero or several candidates return "", which the caller shows as "Geen
                ' tarief gevonden!".
                sSQL = "SELECT DISTINCT tblWerkcodeTariefcodes.TariefcodeID
                              FROM (((tblWerkcodeTariefcodes 
                               LEFT JOIN tblWnTarieven ON tblWnTarieven.Tariefcode = tblWerkcodeTariefcodes.TariefcodeID)
                               LEFT JOIN tblTariefcodebedragen ON tblWnTarieven.Tariefcode = tblTariefcodebedragen.TariefcodeID)
                               LEFT JOIN tblPrijsperiodes ON tblTariefcodebedragen.PrijsperiodeID = tblPrijsperiodes.ID)
                               WHERE (tblWerkcodeTariefcodes.WerkcodeID='" + sWerkcodeSQL + "')"
                sSQL = sSQL + String.Format(" AND (tblPrijsperiodes.StartDatum<='{0:yyyy-MM-dd}' AND (tblPrijsperiodes.EindDatum>='{1:yyyy-MM-dd}' OR tblPrijsperiodes.EindDatum Is Null))", dGekozenDatum, dGekozenDatum)
                Dim dt As New DataTable
                Me.PMdb.GetData(sSQL, dt)
                If dt.Rows.Count = 1 Then
                    sJuisteTariefcode = dt.Rows(0).Item("TariefcodeID").ToString
                Else
                    sJuisteTariefcode = ""
                End If
            End If
        End If
        Return sJuisteTariefcode
    End Function

    ''' <summary>
    ''' Fills the article combo with articles that have an open price period with a unit price. Each
    ''' article must also have at least one unbilled, not written-off main registration dated on or
    ''' after that period's start. Startdatum is part of the DISTINCT, so an article can get one
    ''' entry per open period start date.
    ''' </summary>
    Private Sub GetArtikelen()
        Try
            Dim dt As New DataTable
            Dim dStartDatum As Date = Nothing

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing

            Dim frmMSG As New frmMsgBox
            frmMSG.txtProcedureInfo.Text = "Zoeken naar artikelen"
            frmMSG.txtMsg.Text = "bezig met ophalen artiekelen met afwijkende tarieven. Een ogenblik geduld svp..."
            frmMSG.Show()

            Dim sSQL = " Select DISTINCT tblArtikelen.ID, tblArtikelen.Code, tblArtikelen.Omschrijving, tblPrijsperiodes.Startdatum FROM (((tblArtikelen INNER JOIN tblArtikelPrijzen On tblArtikelPrijzen.ArtikelID = tblArtikelen.ID) INNER JOIN tblPrijsperiodes On tblArtikelprijzen.PrijsperiodeID = tblPrijsperiodes.ID) INNER JOIN tblDagregistraties On tblArtikelen.ID = tblDagregistraties.ArtikelID) LEFT JOIN tblFacturaties On tblDagRegistraties.ID = tblFacturaties.DagregistratieID WHERE tblPrijsperiodes.Einddatum Is Null And tblPrijsperiodes.Startdatum Is Not Null And tblArtikelprijzen.Eenheidsprijs Is Not Null And (BasisregistratieID Is Null And tblFacturaties.ID Is Null And AantalAfgeboekt=0) And tblDagregistraties.Datum >=tblPrijsperiodes.Startdatum ORDER BY tblArtikelen.Code"
            PMdb.GetData(sSQL, dt)
            If dt.Rows.Count = 0 Then
                ' This is the only place this flag is set. Together with the tariff code flag, it
                ' decides below whether the window is worth keeping open.
                priv_bRelevanteArtikelenAanwezig = False
            End If

            cmbArtikelen.DataContext = dt
            cmbArtikelen.SelectedValuePath = dt.Columns("ID").ToString
            cmbArtikelen.SelectedIndex = 0
            frmMSG.Close()
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            ' With no tariff codes and no articles, the window is hidden before the message box so
            ' it does not flash behind it, and then closed.
            If Not priv_bRelevanteTariefcodesAanwezig AndAlso Not priv_bRelevanteArtikelenAanwezig Then
                Me.Visibility = Visibility.Hidden
                PMmisc.DoEvents()
                PMmisc.msgBoxInfo("Geen relevante uren- en/Of artikelregels aangetroffen! Het venster wordt niet geopend.", MessageBoxButton.OK, Me)
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Article mode loader. The pricing is done in GetArtikelDataTable; this method only binds the
    ''' result and writes the info text. It does not call CountSelectedRegels, so after a load only
    ''' the export button is enabled until a checkbox or select-all triggers a recount.
    ''' </summary>
    Private Sub GetRelevanteDagregelsArtikelen(ByVal iGekozenArtikelID As Integer, ByVal dGekozendatum As Date)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Dim frmMSG As New frmMsgBox
        frmMSG.txtProcedureInfo.Text = "Zoeken naar regels"
        frmMSG.txtMsg.Text = "bezig met ophalen van alle regels met afwijkende tarieven. Een ogenblik geduld svp..."

        frmMSG.Show()
        Me.CleanWindow()
        PMmisc.DoEvents()

        ' Always returns a table, empty after an error, so binding DefaultView here cannot fail on
        ' Nothing.
        Me.priv_PMdtGegevens = Me.GetArtikelDataTable(iGekozenArtikelID, dGekozendatum)
        lvwDagregels.DataContext = Me.priv_PMdtGegevens.DefaultView
        If Me.priv_PMdtGegevens.Rows.Count > 0 Then
            Me.priv_sInfoText = "Aantal artikelregels in lijst: " + Me.priv_PMdtGegevens.Rows.Count.ToString + "." + System.Environment.NewLine + "Dubbelklik op een regel en u belandt in de betreffende dagregistratie. Aldaar kunt u eventueel tariefswijzigingen aanbrengen."
            cmdExport.IsEnabled = True
        Else
            Me.priv_sInfoText = "Geen relevante artikelregels aangetroffen."
        End If
        lblInfo.Text = Me.priv_sInfoText
        frmMSG.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Loads the unbilled main registrations for one article since the chosen price period start.
    ''' Each line is repriced with GetJuisteArtikelPrijs, and lines whose price would not change are
    ''' dropped. Each remaining line gets the article's current open-period prices as analysis text.
    ''' </summary>
    Private Function GetArtikelDataTable(ByVal iGekozenArtikelID As Integer, ByVal dGekozendatum As Date) As DataTable
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Me.CleanWindow()

        Dim frmMSG As New frmMsgBox
        frmMSG.txtProcedureInfo.Text = "Zoeken naar regels ..."
        frmMSG.txtMsg.Text = "bezig met ophalen van alle regels met afwijkende tarieven. Een ogenblik geduld svp..."
        frmMSG.prgBar.Value = 0
        frmMSG.Show()
        PMmisc.DoEvents()

        ' Article mode needs only placeholder TariefNieuw and BedragNieuw columns, filled per row
        ' below. Unlike hour mode, there is no JuisteTariefcodeID column.
        Dim sSQL = priv_sSQLRegelSelectBasis +
                   " 0.0 AS TariefNieuw, 0.0 AS BedragNieuw" +
                   priv_sSQLRegelsFromBasis +
                   " WHERE (BasisregistratieID Is Null AND tblFacturaties.ID Is Null AND AantalAfgeboekt=0)"
        ' Selects the article by its numeric ID, dated on or after the chosen period start, newest
        ' first.
        sSQL = sSQL & String.Format(" AND tblDagregistraties.Datum >= '{0: yyyy-MM-dd}'
                             AND tblDagregistraties.ArtikelID =", dGekozendatum) & CStr(iGekozenArtikelID) & "
                             ORDER BY tblDagregistraties.Datum DESC"

        Dim dt As New DataTable
        Try
        PMdb.GetData(sSQL, dt)

        Dim iCount = dt.Rows.Count
        Dim iCounter = 0
        frmMSG.prgBar.Maximum = iCount

        For Each drItem As DataRow In dt.Rows
            iCounter += 1
            frmMSG.prgBar.Value = iCounter
            frmMSG.txtMsg.Text = "Bezig met tariefcontrole voor regel " + iCounter.ToString + ". Een ogenblik geduld svp ..."
            PMmisc.DoEvents()

            Dim dJuisteTarief As Decimal = CDec(0)
            dJuisteTarief = Me.GetJuisteArtikelPrijs(iRelatieID:=CInt(drItem.Item("RelatieID")), iArtikelID:=CInt(drItem.Item("ArtikelID")), dGekozenDatum:=CDate(drItem.Item("Datum")), iPersoonID:=CInt(drItem.Item("PersoonID")))

            ' An unchanged price marks the row for deletion. The AcceptChanges after the loop
            ' removes it from the returned table.
            If CDec(drItem.Item("TariefOud")) = dJuisteTarief Then
                drItem.Delete()
            Else

                drItem.Item("TariefNieuw") = dJuisteTarief
                ' For example, Aantal 3 at a new price of 12.50 gives BedragNieuw 37.50.
                drItem.Item("BedragNieuw") = CDec(drItem.Item("Aantal")) * dJuisteTarief

                ' Lists every current price of the chosen article as context for the user. Rows(0)
                ' needs at least one open-period price row; if there is none, the exception is
                ' handled by the Catch below, which returns an empty table.
                sSQL = " SELECT tblArtikelPrijzen.Eenheidsprijs, IsActief FROM ((tblArtikelen INNER JOIN tblArtikelPrijzen ON tblArtikelPrijzen.ArtikelID = tblArtikelen.ID) INNER JOIN tblPrijsperiodes ON tblArtikelprijzen.PrijsperiodeID = tblPrijsperiodes.ID) WHERE tblPrijsperiodes.Einddatum Is Null AND tblPrijsperiodes.Startdatum Is Not Null AND tblArtikelprijzen.Eenheidsprijs Is Not Null AND tblArtikelen.ID=" + CStr(iGekozenArtikelID) + ""
                Dim dtArtikelprijzen As New DataTable
                PMdb.GetData(sSQL, dtArtikelprijzen)
                Dim sPrijzen = "Actuele tarieven:" + System.Environment.NewLine
                ' IsActief is read only from the first price row, and when it is false one warning
                ' line is added above the prices.
                If Not CBool(dtArtikelprijzen.Rows(0).Item("IsActief")) Then
                    sPrijzen = sPrijzen + "(let op: artikel is inmiddels vervallen!)" + System.Environment.NewLine
                End If
                For Each drRij As DataRow In dtArtikelprijzen.Rows
                    ' Each price is formatted with two decimals in the current culture, one per
                    ' line. For example, 12.5 becomes "12.50".
                    sPrijzen = sPrijzen + CDec(drRij.Item("Eenheidsprijs")).ToString("N2") + System.Environment.NewLine
                Next
                drItem.Item("AnalyseInfo") = sPrijzen
            End If
        Next

        dt.AcceptChanges()
        Catch ex As Exception
            PMmisc.msgBoxInfo("Fout bij het ophalen van de artikelregels: " + ex.Message, MessageBoxButton.OK, Me)
            ' A failed load yields an empty table, so the caller shows "Geen relevante
            ' artikelregels aangetroffen." instead of partial rows.
            dt = New DataTable
        End Try
        frmMSG.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        Return dt

    End Function

    ''' <summary>
    ''' Zoeken naar het artikeltarief voor een dagregistratie, houdt rekening met persoonlijke klant- en tariefgroep tarieven,
    ''' klantspecifieke tarieven incl. tariefgroep en anders 'algemeen' tarief.
    ''' </summary>
    Private Function GetJuisteArtikelPrijs(ByVal iRelatieID As Integer, ByVal iArtikelID As Integer, ByVal dGekozenDatum As Date, ByVal iPersoonID As Integer) As Decimal
        ' The price lookup order is client, employee and article first; then client and article;
        ' then the client's tariff group with the employee, and then without. The last resort is
        ' the article's default price valid on the registration date. At every step a price of 0
        ' counts as not found, and a failed lookup or conversion is caught and leaves the price at
        ' 0.
        Dim iTariefgroep = 0
        Dim iJuistePrijs As Decimal = CDec(0)
        Dim sSQLSpecificPrice As String
        sSQLSpecificPrice = ""

        Try
            iJuistePrijs = CDec(PMdb.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "RelatieID=" + CStr(iRelatieID) + " AND ArtikelID=" + CStr(iArtikelID) + " AND PersoneelslidID=" + CStr(iPersoonID) + ""))
        Catch ex As Exception
        End Try

        If iJuistePrijs = 0 Then
            If iRelatieID <> 0 Then
                Try
                    iJuistePrijs = CDec(PMdb.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "RelatieID=" + CStr(iRelatieID) + " AND ArtikelID=" + CStr(iArtikelID) + " AND PersoneelslidID Is Null"))
                Catch ex As Exception
                End Try
            End If
        End If

        If iJuistePrijs = 0 Then
            If iRelatieID <> 0 Then
                Try
                    ' A client without a tariff group, or one whose lookup fails, leaves
                    ' iTariefgroep at 0, and the group steps are skipped.
                    iTariefgroep = CInt(PMdb.GetValue("TariefgroepID", "Klanten", "RelatieID=" + CStr(iRelatieID) + ""))
                Catch ex As Exception
                End Try
                If iTariefgroep <> 0 Then
                    If iArtikelID <> 0 Then
                        Try
                            iJuistePrijs = CDec(PMdb.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "TariefgroepID=" + CStr(iTariefgroep) + " AND ArtikelID=" + CStr(iArtikelID) + " AND PersoneelslidID=" + CStr(iPersoonID) + ""))
                        Catch ex As Exception
                        End Try
                    End If
                    If iJuistePrijs = 0 Then
                        Try
                            iJuistePrijs = CDec(PMdb.GetValue("Eenheidsprijs", "tblKlantArtikelprijzen", "TariefgroepID=" + CStr(iTariefgroep) + " AND ArtikelID=" + CStr(iArtikelID) + " AND PersoneelslidID Is Null"))
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        End If

        ' The default price is taken only when exactly one distinct default price is valid on the
        ' date. For example, two valid prices of 10.00 and 12.00 give 0. A line with 0 stays
        ' listed only if its stored price is not 0.
        If iJuistePrijs = 0 Then
            sSQLSpecificPrice = " SELECT DISTINCT tblArtikelprijzen.Eenheidsprijs
                                FROM ((tblArtikelen 
                                LEFT JOIN tblArtikelprijzen ON tblArtikelPrijzen.ArtikelID = tblArtikelen.ID) 
                                LEFT JOIN tblPrijsperiodes ON tblArtikelprijzen.PrijsperiodeID = tblPrijsperiodes.ID) 
                                LEFT JOIN tblArtikeleenheden ON tblArtikelen.EenheidID = tblArtikeleenheden.ID
                                WHERE (tblArtikelen.ID=" + CStr(iArtikelID) + ") AND IsDefault<>0"
            sSQLSpecificPrice = sSQLSpecificPrice + String.Format(" AND (tblPrijsperiodes.StartDatum<='{0:yyyy-MM-dd}' AND (tblPrijsperiodes.EindDatum>='{1:yyyy-MM-dd}' OR tblPrijsperiodes.EindDatum Is Null))
                                ORDER BY Eenheidsprijs", dGekozenDatum, dGekozenDatum)
            Dim dtRelevantePrijzen As New DataTable
            Me.PMdb.GetData(sSQLSpecificPrice, dtRelevantePrijzen)
            If dtRelevantePrijzen.Rows.Count = 1 Then
                iJuistePrijs = CDec(dtRelevantePrijzen.Rows(0).Item("Eenheidsprijs"))
            Else
                iJuistePrijs = CDec(0)
            End If
        End If

        Return iJuistePrijs

    End Function

    ''' <summary>
    ''' Counts the checked rows and sets the buttons and status text from that count. For example, 5
    ''' rows with 2 checked give "Aantal urenregels in lijst: 5 (2 regels geselecteerd)." With none
    ''' checked, deselect and recalculate are disabled again.
    ''' </summary>
    Private Sub CountSelectedRegels()
        Dim iNumberOfRows As Integer, iNumberOfSelectedRows As Integer
        iNumberOfRows = priv_PMdtGegevens.Rows.Count
        iNumberOfSelectedRows = 0

        Try
            For Each dr As DataRow In Me.priv_PMdtGegevens.Rows
                ' Aangevinkt holds the loaded string 'False' or a Boolean set by the checkbox or
                ' select-all; CBool reads both.
                If CBool(dr.Item("Aangevinkt")) Then
                    iNumberOfSelectedRows += 1
                End If
            Next
        Catch ex As Exception
        End Try
        ' An empty table leaves every button as CleanWindow set it.
        If Me.priv_PMdtGegevens.Rows.Count <> 0 Then
            cmdSelectAll.IsEnabled = True
            cmdDeSelectAll.IsEnabled = True
            cmdHerberekenen.IsEnabled = True
            cmdExport.IsEnabled = True
        End If

        priv_sInfoText = "Aantal urenregels in lijst: " + iNumberOfRows.ToString

        If iNumberOfSelectedRows = 0 Then
            priv_sInfoText += " (geen regels geselecteerd)."
            cmdDeSelectAll.IsEnabled = False
            cmdHerberekenen.IsEnabled = False
        ElseIf iNumberOfSelectedRows > 1 Then
            priv_sInfoText += " (" + iNumberOfSelectedRows.ToString + " regels geselecteerd)."
        Else
            priv_sInfoText += " (1 regel geselecteerd)."
        End If
        lblInfo.Text = priv_sInfoText
    End Sub

    ''' <summary>
    ''' Hour mode layout: the article combo is dimmed and disabled, and columns are shown or hidden
    ''' by setting their width. Columns are found by header text, so renaming a header in the XAML
    ''' stops that column from being switched. The list's View must be a GridView, because gv is
    ''' used without a Nothing check.
    ''' </summary>
    Private Sub OpmaakVensterUren()
        lblArtikelcodes.Opacity = 0.5
        cmbArtikelen.IsEnabled = False
        lblTariefcodes.Opacity = 1
        cmbTariefcode.IsEnabled = True
        Dim gv = TryCast(lvwDagregels.View, GridView)
        For Each gvc As GridViewColumn In gv.Columns
            If gvc.Header.ToString = "Analyse" Then
                gvc.Width = 0
            End If
            If gvc.Header.ToString = "Tariefcode in registratie" Or gvc.Header.ToString = "Actuele tariefcode" Or gvc.Header.ToString = "Tariefsoort" Then
                gvc.Width = 80
            End If
        Next
    End Sub

    ''' <summary>
    ''' Article mode layout, the mirror of OpmaakVensterUren: the Analyse column is shown at width
    ''' 120 and the tariff code columns are hidden at width 0.
    ''' </summary>
    Private Sub OpmaakVensterArtikelen()
        lblArtikelcodes.Opacity = 1
        cmbArtikelen.IsEnabled = True
        lblTariefcodes.Opacity = 0.5
        cmbTariefcode.IsEnabled = False
        Dim gv = TryCast(lvwDagregels.View, GridView)
        For Each gvc As GridViewColumn In gv.Columns
            If gvc.Header.ToString = "Analyse" Then
                gvc.Width = 120
            End If
            If gvc.Header.ToString = "Tariefcode in registratie" Or gvc.Header.ToString = "Actuele tariefcode" Or gvc.Header.ToString = "Tariefsoort" Then
                gvc.Width = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes TariefNieuw and BedragNieuw of each checked row into Eenheidsprijs and Bedrag of
    ''' tblDagregistraties, keyed by the registration ID. The updates run row by row, so rows
    ''' written before a database error stay written, and the loop stops at that error.
    ''' </summary>
    Private Sub HerberekenenTarieven()
        Dim iID As Integer = 0
        Dim decNieuweTarief As Decimal = 0, decNieuwBedrag As Decimal = 0

        Try
            For Each row As DataRow In Me.priv_PMdtGegevens.Rows
                If CBool(row.Item("Aangevinkt")) Then
                    iID = CInt(row.Item("ID"))
                    decNieuweTarief = CDec(row.Item("TariefNieuw"))
                    decNieuwBedrag = CDec(row.Item("BedragNieuw"))

                    ' htField holds the key condition, matching on ID only; htValues holds the
                    ' columns to overwrite.
                    Dim htField As New Hashtable
                    htField.Add("ID", iID)

                    Dim htValues As New Hashtable
                    htValues.Add("Eenheidsprijs", decNieuweTarief)
                    htValues.Add("Bedrag", decNieuwBedrag)

                    Me.PMdb.UpdateRecords("tblDagregistraties", htValues, htField)
                    If Me.PMdb.ErrorCount > 0 Then
                        Me.PMdb.GetErrorText(1)
                        Exit Sub
                    End If
                    ' verwijder de herberekende regel uit de dataTable, omdat anders de gegevens bij een nieuwe opstart nog aanwezig zijn terwijl de regel
                    ' in de vensters UrenRegistratieWindow en TimeRegistrationWindow toch met het nieuwe tarief wordt getoond.
                    row.Delete()
                End If
            Next
            ' Removes the rows that were written and marked deleted. The recount then reflects
            ' only the unchecked rows that remain.
            Me.priv_PMdtGegevens.AcceptChanges()
            Me.CountSelectedRegels()
            PMmisc.msgBoxInfo("Geselecteerde regel(s) herberekend!", MessageBoxButton.OK, Me)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Paired with the increment made when a registration window is opened. When the shared count
    ''' reaches zero, the whole process is ended, not just this window.
    ''' </summary>
    Private Sub frmHerberekenenTarieven_Closing(sender As Object, e As ComponentModel.CancelEventArgs)
        App.app_iNumberOfOpenedWindows -= 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End If
    End Sub

    ''' <summary>
    ''' Opens the help page for correcting registrations through the shared help helper.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.welralor.nl/pm-record/time/handleiding-time/registraties-corrigeren")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub
End Class
End Namespace
