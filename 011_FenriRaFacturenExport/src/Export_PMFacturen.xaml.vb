' A window for choosing invoices to export, and the filter controls it uses to build that
' selection. The constructor opens the database connection and runs a one-time widening of the
' export tables. It then makes sure four finance-package rows exist and requires default revenue
' and VAT ledger accounts. It also sets up the grouped list views and restores the
' Zoekcode/KlantNr choice. The entity handler is detached while the window is built, then
' reattached and fired once in ContentRendered so tab 1 is filled after rendering. The remaining
' handlers keep from/to pairs consistent and step year/period selections. Closing saves the
' Zoekcode/KlantNr choice back and ends the process.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports BRANODEX
Imports BRANODEX.Configuration
Partial Public Class InvoiceExportWindow
    Inherits Window

    Private PMmisc As New Miscelaneous
    Private PMlvwCustomizeColumns As New clsCustomizeListViewColumnOrder
    Private PMdt As DataTable = Nothing
    ''' <summary>
    ''' Gets its single column, Factuurnummer, when the window's content is first rendered.
    ''' </summary>
    Private virtualPMdtFacturen As New DataTable
    Private sTab1SelectieInfo As String = ""
    Private pub_iEntiteitID As Integer = 0
    Private sGroupItemOud As String = "Datum"
    Private sVariabelItem1Oud As String = "Zoekcode"
    Private sVariabelItem2Oud As String = "Klantnummer"
    Private sVariabelItem3Oud As String = "Entiteit"
    Private sVariabelItem4Oud As String = "Declarant"
    Private blnExportWarning As Boolean = False
    Private blnExport As Boolean = False
    Private blnExportDone As Boolean = False
    Private iFinPakket As Int64 = -1
    Private iFinPakketDb As Int64 = -1
    Private sDagboekcode As String = ""
    Private sDagboeknummer As String = ""
    Private sBoekjaar As String = ""
    Private sBoekperiode As String = ""
    Private sVervaltermijn As String = ""
    Private iVervaltermijn As Integer = 0
    Private bBoekperiodePerFactuur As Boolean = False
    Private sOmschrijving As String = ""
    Private iExtraOmschrijvingPerFactuur As Integer = 0
    Private bNettoBedragen As Boolean = False
    Private sAantalPerioden As String = "12"
    Private sAdministratiecode As String = ""
    Private sImporteur As String = ""
    Private sPadExport As String = ""
    Private sBestandsnaam As String = ""
    Private iOmrekenfactorFactuur As Integer = 1
    Private iMaxLengteOmschrijving As Integer = 250
    Private cBTWCode As String = ""
    Private bDebiteurGegevens As Boolean = False
    Private iFactuurAantal As Integer = 0
    Private iBatchID As Int64 = 0
    Private sPad As String = ""
    Private sVolledigPad As String = ""
    Private sVolledigPad2 As String = ""
    Private sVolledigBestand As String = ""
    Private sVolledigBestand2 As String = ""
    Private sKlaarMelding As String = ""
    ''' <summary>
    ''' Used as the highest week number when stepping periods in week mode, and as the to-week when
    ''' the to-year changes. It is text because it is written straight into the week combos.
    ''' </summary>
    Private sLaatsteWeek As String = String.Empty
    Private strSQLrapport As String = ""
    Private sRapportSelectieInfo As String = ""

    Public Sub New()
        InitializeComponent()
        ' Deze methode is vereist voor de ontwerpfunctie.
        ' Voeg de initialisatie toe na de aanroep van InitializeComponent().
        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)
        PMfuncties = New clsFuncties(PMdb)
        ' Runs before anything else here touches the export tables, so the FaktuurNr widening is
        ' in place before they are used.
        AanpassenDB()
        Dim sOmzetGrbID As String
        Dim sBTWgrbID As String

        ' Each of the four blocks looks a package up by name; an empty result means the row is
        ' missing, and it is then inserted with Exportmod set to True. Rows that already exist are
        ' skipped, so running this on every start adds each package at most once.
        If CStr(PMdb.GetValue("Finpakket", "tblFinPakket", "Finpakket='Twinfield'", "")) = "" Then
            Dim ht As New Hashtable
            ht.Add("Finpakket", "Twinfield")
            ht.Add("Exportmod", True)
            ht.Add("Omschrijving", "Export PM-Record")
            PMdb.InsertRecord("tblFinPakket", ht)
        End If
        If CStr(PMdb.GetValue("Finpakket", "tblFinPakket", "Finpakket='Microstar'", "")) = "" Then
            Dim ht As New Hashtable
            ht.Add("Finpakket", "Microstar")
            ht.Add("Exportmod", True)
            ht.Add("Omschrijving", "Export PM-Record")
            PMdb.InsertRecord("tblFinPakket", ht)
        End If
        If CStr(PMdb.GetValue("Finpakket", "tblFinPakket", "Finpakket='Asperion'", "")) = "" Then
            Dim ht As New Hashtable
            ht.Add("Finpakket", "Asperion")
            ht.Add("Exportmod", True)
            ht.Add("Omschrijving", "Export PM-Record")
            PMdb.InsertRecord("tblFinPakket", ht)
        End If
        If CStr(PMdb.GetValue("Finpakket", "tblFinPakket", "Finpakket='UNIT4'", "")) = "" Then
            Dim ht As New Hashtable
            ht.Add("Finpakket", "UNIT4")
            ht.Add("Exportmod", True)
            ht.Add("Omschrijving", "Export PM-Record")
            PMdb.InsertRecord("tblFinPakket", ht)
        End If
        ' Both defaults are required. If either lookup returns empty, the message shows each value
        ' or "geen waarde bekend" in its place; for example, with only the BTW id missing it shows
        ' the Omzet id and that phrase for BTW.
        sOmzetGrbID = PMdb.GetValue("Omzet_id", "tblGrbOmzet", "[Default] = 1", "").ToString
        sBTWgrbID = PMdb.GetValue("BTW_id", "tblGrbBTWs", "[Default] = 1", "").ToString
        If sOmzetGrbID = "" Or sBTWgrbID = "" Then
            Dim strMessage As String
            strMessage = "Om Export Facturen te kunnen gebruiken dient er voor zowel 'Omzet' als 'BTW', een standaard grootboekrekening vast te liggen." &
                Environment.NewLine & Environment.NewLine & "Dit is nog niet het geval." & Environment.NewLine & Environment.NewLine &
                "Omzet" & vbTab & IIf(sOmzetGrbID = "", "geen waarde bekend", sOmzetGrbID) & Environment.NewLine &
                "BTW" & vbTab & IIf(sBTWgrbID = "", "geen waarde bekend", sBTWgrbID) & Environment.NewLine &
                Environment.NewLine & "Vul de standaardwaarden eerst in via 'Beheer / Facturering'. Export Facturen wordt nu afgesloten."
            PMmisc.Information(strMessage, Nothing)
            Me.Close()
        End If

        viewTab1LijstFacturen = CType(Me.Resources("GroupSourceTab1LijstFacturen"), CollectionViewSource)
        viewTab2Export = CType(Me.Resources("GroupSourceTab2Export"), CollectionViewSource)
        ' Kolombreedtes listview ophalen
        PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwTab1FacturenLijst, "Datum")
        ' Zoekcode of KlantNr obv geheugeninstelling vullen
        If ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString = "Zoekcode" Then
            chkZoekcode.IsChecked = True
        Else
            chkKlantNr.IsChecked = True
        End If
        ' The same call chkViaDatum_Click makes, so the window starts in date mode;
        ' chkViaJaar_Click passes the two values the other way round.
        ZichtbaarheidDatumJaar(Visibility.Hidden, Visibility.Visible)
        SealenExportFacturen()
        ' Detached so GetEntiteiten cannot trigger it during construction;
        ' frmExport_ContentRendered reattaches it and calls it once.
        RemoveHandler cmbEntiteit.SelectionChanged, AddressOf cmbEntiteit_SelectionChanged
        GetEntiteiten()
    End Sub
    ''' <summary>
    ''' Adds the column and sets up the export tab before reattaching the entity handler. It then
    ''' calls that handler directly with a Nothing argument, which it never reads, so tab 1 is
    ''' filled for the entity already selected.
    ''' </summary>
    Private Sub frmExport_ContentRendered(sender As Object, e As EventArgs)
        virtualPMdtFacturen.Columns.Add("Factuurnummer")
        ZetObjectenTabExporteren()
        AddHandler cmbEntiteit.SelectionChanged, AddressOf cmbEntiteit_SelectionChanged
        cmbEntiteit_SelectionChanged(sender, Nothing)
    End Sub
    Private Sub AanpassenDB()
        ' in gebruik gebracht op 20150810 (i.v.m. probleem UNIT4 sinv12)
        Dim sSQL As String = ""
        ' ExecSQL throws nothing: it keeps the error (ErrorCount). Every step still runs, and the
        ' steps that failed are named in one message at the end.
        Dim sFouten As String = ""
        ' The lambda reads sSQL when it runs, so each call executes whatever statement was
        ' assigned just before it. The error check after each call is what adds that statement and
        ' its error text to sFouten.
        Dim uitvoeren = Sub()
                            PMdb.ExecSQL(sSQL)
                            If PMdb.ErrorCount > 0 Then sFouten &= Environment.NewLine & sSQL & Environment.NewLine & PMdb.GetErrorText(1) & Environment.NewLine
                        End Sub
        ' One-time upgrade that widens FaktuurNr to nvarchar(100) in tblExportCalcKop and
        ' tblExportCalcSub. The length check below is what keeps it one-time: once the column is
        ' 100 wide, later starts skip the whole block. Any exception stops the remaining steps
        ' and is shown in a message, after which the window opens normally.
        Try
            ' controleren of het nog niet eerder is uitgevoerd
            If CInt(PMdb.GetValue("CHARACTER_MAXIMUM_LENGTH", "INFORMATION_SCHEMA.COLUMNS", "TABLE_NAME = 'tblExportCalcKop' AND COLUMN_NAME = 'FaktuurNr'")) < 100 Then
                ' eenmalige upgrade naar 100
                ' afhaken van tabellen die verwijzen naar tblExportCalcKop
                sSQL = " TRUNCATE TABLE tblExportCalcSub"
                ' Both tables are emptied, so any rows they hold are lost by the upgrade.
                ' tblExportCalcSub goes first because it is the table that refers to
                ' tblExportCalcKop.
                uitvoeren()
                sSQL = " TRUNCATE TABLE tblExportCalcKop"
                uitvoeren()
                ' aflassen v.d. overgebleven keys en constraints die verwijzen naar tblExportCalcKop
                sSQL = " ALTER TABLE tblExportCalcKop DROP CONSTRAINT aaaaatblExportCalcKop_PK"
                uitvoeren()
                sSQL = " ALTER TABLE tblExportCalcKop DROP CONSTRAINT DF__tblExport__Faktu__76969D2E"
                uitvoeren()
                sSQL = " ALTER TABLE tblExportCalcSub DROP CONSTRAINT DF__tblExport__Faktu__6E01572D"
                uitvoeren()
                ' disable alle constraints
                sSQL = " EXEC sp_msforeachtable @command1='ALTER TABLE tblExportCalcSub NOCHECK CONSTRAINT all'"
                uitvoeren()
                sSQL = " EXEC sp_msforeachtable @command1='ALTER TABLE tblExportCalcKop NOCHECK CONSTRAINT all'"
                uitvoeren()
                ' wijzigen van de velden in de een na laatste tabel
                sSQL = " ALTER TABLE tblExportCalcSub ALTER COLUMN FaktuurNr [nvarchar] (100) NOT NULL"
                uitvoeren()
                ' wijzigen van de velden in de laatste tabel
                sSQL = " ALTER TABLE tblExportCalcKop ALTER COLUMN FaktuurNr [nvarchar] (100) NOT NULL"
                uitvoeren()
                ' The key is recreated under a new name, PK_tblExportCalcKop, rather than the one
                ' dropped above. On the new 100-wide column it restores FaktuurNr as the unique,
                ' clustered key.
                sSQL = " ALTER TABLE tblExportCalcKop ADD CONSTRAINT [PK_tblExportCalcKop] PRIMARY KEY CLUSTERED ([FaktuurNr]) ON [PRIMARY]"
                uitvoeren()
                ' enable alle constraints
                sSQL = " exec sp_msforeachtable @command1='ALTER TABLE tblExportCalcSub WITH CHECK CHECK CONSTRAINT all'"
                uitvoeren()
                sSQL = " exec sp_msforeachtable @command1='ALTER TABLE tblExportCalcKop WITH CHECK CHECK CONSTRAINT all'"
                uitvoeren()
                ' Failed steps are reported together in one message, only after every step has
                ' been tried.
                If sFouten <> "" Then PMmisc.Information("De eenmalige aanpassing van de exporttabellen is mislukt bij de opdracht:" & Environment.NewLine & sFouten, Nothing)
            End If
        Catch ex As Exception
            ' sSQL holds the last statement assigned before the exception. If the length lookup
            ' itself fails, it is still empty and the message shows no statement.
            PMmisc.Information("De eenmalige aanpassing van de exporttabellen is mislukt bij de opdracht:" &
                Environment.NewLine & sSQL & Environment.NewLine & Environment.NewLine & ex.Message, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The choice is saved first because Kill ends the process at once; no code after it runs,
    ''' including anything that would normally follow closing.
    ''' </summary>
    Private Sub frmExport_Closing(sender As Object, e As CancelEventArgs)
        Dim sZoekcodeOfKlantnr As String = "Zoekcode"
        If chkKlantNr.IsChecked = True Then sZoekcodeOfKlantnr = "KlantNr"
        ConfigService.Current.SetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", sZoekcodeOfKlantnr)
        ' And then close the BackGround Worker(s).
        System.Diagnostics.Process.GetCurrentProcess().Kill()
    End Sub
    ''' <summary>
    ''' Both check boxes refill the customer range combos through the same call.
    ''' </summary>
    Private Sub chkZoekcode_Click(sender As Object, e As RoutedEventArgs)
        VulKlantComboos()
    End Sub
    Private Sub chkKlantNr_Click(sender As Object, e As RoutedEventArgs)
        VulKlantComboos()
    End Sub
    ''' <summary>
    ''' Both handlers are detached so that setting SelectedIndex here does not re-enter either one;
    ''' they are reattached at the end. With the from-combo empty it copies the to-index; for
    ''' example, picking index 5 as "to" with no "from" sets "from" to 5 as well.
    ''' </summary>
    Private Sub cmbKlantTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        RemoveHandler cmbKlantVan.SelectionChanged, AddressOf cmbKlantVan_SelectionChanged
        RemoveHandler cmbKlantTot.SelectionChanged, AddressOf cmbKlantTot_SelectionChanged
        If cmbKlantVan.SelectedIndex <> -1 Then
            CheckVolgordeVanTot(cmbKlantVan, cmbKlantTot, False)
        Else
            cmbKlantVan.SelectedIndex = cmbKlantTot.SelectedIndex
        End If
        AddHandler cmbKlantVan.SelectionChanged, AddressOf cmbKlantVan_SelectionChanged
        AddHandler cmbKlantTot.SelectionChanged, AddressOf cmbKlantTot_SelectionChanged
    End Sub
    ''' <summary>
    ''' Mirror of cmbKlantTot_SelectionChanged: with the to-combo empty it copies the from-index,
    ''' otherwise the pair goes to CheckVolgordeVanTot.
    ''' </summary>
    Private Sub cmbKlantVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        RemoveHandler cmbKlantVan.SelectionChanged, AddressOf cmbKlantVan_SelectionChanged
        RemoveHandler cmbKlantTot.SelectionChanged, AddressOf cmbKlantTot_SelectionChanged
        If cmbKlantTot.SelectedIndex <> -1 Then
            CheckVolgordeVanTot(cmbKlantVan, cmbKlantTot, False)
        Else
            cmbKlantTot.SelectedIndex = cmbKlantVan.SelectedIndex
        End If
        AddHandler cmbKlantVan.SelectionChanged, AddressOf cmbKlantVan_SelectionChanged
        AddHandler cmbKlantTot.SelectionChanged, AddressOf cmbKlantTot_SelectionChanged
    End Sub
    ''' <summary>
    ''' Both handlers stay attached here, so each reset passes through them. Once the second combo
    ''' is cleared, the from-combo is already -1, so the pair ends with both at -1.
    ''' </summary>
    Private Sub cmdCleanKlant_Click(sender As Object, e As RoutedEventArgs)
        cmbKlantVan.SelectedIndex = -1
        cmbKlantTot.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' If chkTab1Entiteit was the checked one, chkTab1Datum takes over before the box is collapsed,
    ''' so a hidden box is never the checked choice. With no selection the box comes back and index
    ''' 0 is selected, which raises this handler again.
    ''' </summary>
    Private Sub cmbEntiteit_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If cmbEntiteit.SelectedIndex <> -1 Then
            If chkTab1Entiteit.IsChecked = True Then
                chkTab1Datum.IsChecked = True
            End If
            chkTab1Entiteit.Visibility = Visibility.Collapsed
            pub_iEntiteitID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID"))
            ' tabje 1
            VulComboosInTab1()
        Else
            chkTab1Entiteit.Visibility = Visibility.Visible
            cmbEntiteit.SelectedIndex = 0
        End If
    End Sub
    Private Sub cmdCleanDeclarant_Click(sender As Object, e As RoutedEventArgs)
        cmbDeclarant.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Same rule as for the entity: a checked chkTab1Declarant hands over to chkTab1Datum before it
    ''' is collapsed, and clearing the declarant shows it again.
    ''' </summary>
    Private Sub cmbDeclarant_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If cmbDeclarant.SelectedIndex <> -1 Then
            If chkTab1Declarant.IsChecked = True Then
                chkTab1Datum.IsChecked = True
            End If
            chkTab1Declarant.Visibility = Visibility.Collapsed
        Else
            chkTab1Declarant.Visibility = Visibility.Visible
        End If
    End Sub
    Private Sub cmdCleanBatch_Click(sender As Object, e As RoutedEventArgs)
        cmbBatch.SelectedIndex = -1
    End Sub
    Private Sub cmdCleanFactuurnummer_Click(sender As Object, e As RoutedEventArgs)
        cmbFactuurNrVan.SelectedIndex = -1
        cmbFactuurNrTot.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Runs on LostFocus rather than SelectionChanged and passes True to CheckVolgordeVanTot. When
    ''' the to-combo is empty, it takes the from-index.
    ''' </summary>
    Private Sub cmbFactuurNrVan_LostFocus(sender As Object, e As RoutedEventArgs)
        If cmbFactuurNrTot.SelectedIndex <> -1 Then
            CheckVolgordeVanTot(cmbFactuurNrVan, cmbFactuurNrTot, True)
        Else
            cmbFactuurNrTot.SelectedIndex = cmbFactuurNrVan.SelectedIndex
        End If
    End Sub
    Private Sub cmbFactuurNrTot_LostFocus(sender As Object, e As RoutedEventArgs)
        If cmbFactuurNrVan.SelectedIndex <> -1 Then
            CheckVolgordeVanTot(cmbFactuurNrVan, cmbFactuurNrTot, True)
        Else
            cmbFactuurNrVan.SelectedIndex = cmbFactuurNrTot.SelectedIndex
        End If
    End Sub
    Private Sub cmbFactuurNrVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub
    Private Sub cmbFactuurNrTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub
    ''' <summary>
    ''' Only in week mode is the week list rebuilt for the chosen year; the from-week then starts at
    ''' 1.
    ''' </summary>
    Private Sub cmbJaarVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If chkWeek.IsChecked = True Then
            VulWeekLijst(cmbJaarVan, cmbWeekVan)
            cmbWeekVan.Text = "1"
        End If
    End Sub
    ''' <summary>
    ''' The to-week is set to sLaatsteWeek as it stands when this runs.
    ''' </summary>
    Private Sub cmbJaarTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If chkWeek.IsChecked = True Then
            VulWeekLijst(cmbJaarTot, cmbWeekTot)
            cmbWeekTot.Text = sLaatsteWeek
        End If
    End Sub
    Private Sub chkViaDatum_Click(sender As Object, e As RoutedEventArgs)
        ZichtbaarheidDatumJaar(Visibility.Hidden, Visibility.Visible)
    End Sub
    ''' <summary>
    ''' The year list is loaded only once, on the first switch; an empty cmbWeekVan is what marks it
    ''' as not yet loaded. The wait cursor is shown while it loads.
    ''' </summary>
    Private Sub chkViaJaar_Click(sender As Object, e As RoutedEventArgs)
        If cmbWeekVan.Items.Count = 0 Then
            PMmisc.SetCursor(Me, True)
            VulJaarLijst()
            PMmisc.SetCursor(Me, False)
        End If
        ZichtbaarheidDatumJaar(Visibility.Visible, Visibility.Hidden)
    End Sub
    Private Sub chkTab1Klant_Click(sender As Object, e As RoutedEventArgs)
        ' tabel1                Laden
        If lvwTab1FacturenLijst.HasItems Then
            viewTab1LijstFacturen.Source = Nothing
            Tab1BerekenTotalen()
        End If
    End Sub
    ''' <summary>
    ''' Week, month and quarter all take the same path: the labels are set first, then the lists are
    ''' refilled.
    ''' </summary>
    Private Sub chkWeek_Click(sender As Object, e As RoutedEventArgs)
        ZetPeriodeLabels()
        VulWeekMaandKwartaalLijsten()
    End Sub
    Private Sub chkMaand_Click(sender As Object, e As RoutedEventArgs)
        ZetPeriodeLabels()
        VulWeekMaandKwartaalLijsten()
    End Sub
    Private Sub chkKwartaal_Click(sender As Object, e As RoutedEventArgs)
        ZetPeriodeLabels()
        VulWeekMaandKwartaalLijsten()
    End Sub
    ''' <summary>
    ''' Steps the from-period back by one. At period 1 it moves to the last period of the previous
    ''' year, but never before the year of the earliest invoice date. For example, in month mode at
    ''' year N, period 1, with the earliest invoice in year N-1, it goes to N-1, period 12. If the
    ''' earliest invoice is in year N, nothing changes.
    ''' </summary>
    Private Sub btnVorige_Click(sender As Object, e As RoutedEventArgs)
        Dim jaarVan As Integer = CInt(cmbJaarVan.Text)
        Dim weekVan As Integer = CInt(cmbWeekVan.Text)
        Dim j As Integer = Year(PMdb.GetMin("Datum", "tblFacturen"))
        If weekVan <> 1 Then
            weekVan -= 1
            cmbWeekVan.Text = CStr(weekVan)
        Else
            If jaarVan > j Then
                cmbJaarVan.Text = CStr(jaarVan - 1)
                If chkWeek.IsChecked = True Then
                    cmbWeekVan.Text = sLaatsteWeek
                ElseIf chkMaand.IsChecked = True Then
                    cmbWeekVan.Text = "12"
                ElseIf chkKwartaal.IsChecked = True Then
                    cmbWeekVan.Text = "4"
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The last period is sLaatsteWeek in week mode, 12 for months and 4 for quarters. At that
    ''' period it moves to period 1 of the next year, but never past the year of the latest invoice.
    ''' For example, in quarter mode at year N, quarter 4, with invoices in year N+1, it goes to
    ''' N+1, quarter 1.
    ''' </summary>
    Private Sub btnVolgende_Click(sender As Object, e As RoutedEventArgs)
        Dim jaarVan As Integer = CInt(cmbJaarVan.Text)
        Dim weekVan As Integer = CInt(cmbWeekVan.Text)
        Dim weekmax As Integer
        Dim j As Integer = Year(PMdb.GetMax("Datum", "tblFacturen"))
        If chkWeek.IsChecked = True Then
            weekmax = CInt(sLaatsteWeek)
        ElseIf chkMaand.IsChecked = True Then
            weekmax = 12
        ElseIf chkKwartaal.IsChecked = True Then
            weekmax = 4
        End If
        If weekVan <> weekmax Then
            weekVan += 1
            cmbWeekVan.Text = CStr(weekVan)
        Else
            If jaarVan < j Then
                cmbJaarVan.Text = CStr(jaarVan + 1)
                cmbWeekVan.Text = "1"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same stepping rules as btnVorige_Click, applied to the to-year and to-period combos.
    ''' </summary>
    Private Sub btnVorigeTM_Click(sender As Object, e As RoutedEventArgs)
        Dim jaarTot As Integer = CInt(cmbJaarTot.Text)
        Dim weekTot As Integer = CInt(cmbWeekTot.Text)
        Dim j As Integer = Year(PMdb.GetMin("Datum", "tblFacturen"))
        If weekTot <> 1 Then
            weekTot -= 1
            cmbWeekTot.Text = CStr(weekTot)
        Else
            If jaarTot > j Then
                cmbJaarTot.Text = CStr(jaarTot - 1)
                If chkWeek.IsChecked = True Then
                    cmbWeekTot.Text = sLaatsteWeek
                ElseIf chkMaand.IsChecked = True Then
                    cmbWeekTot.Text = "12"
                ElseIf chkKwartaal.IsChecked = True Then
                    cmbWeekTot.Text = "4"
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same stepping rules as btnVolgende_Click, applied to the to-year and to-period combos.
    ''' </summary>
    Private Sub btnVolgendeTM_Click(sender As Object, e As RoutedEventArgs)
        Dim jaarTot As Integer = CInt(cmbJaarTot.Text)
        Dim weekTot As Integer = CInt(cmbWeekTot.Text)
        Dim weekmax As Integer
        Dim j As Integer = Year(PMdb.GetMax("Datum", "tblFacturen"))
        If chkWeek.IsChecked = True Then
            weekmax = CInt(sLaatsteWeek)
        ElseIf chkMaand.IsChecked = True Then
            weekmax = 12
        ElseIf chkKwartaal.IsChecked = True Then
            weekmax = 4
        End If
        If weekTot <> weekmax Then
            weekTot += 1
            cmbWeekTot.Text = CStr(weekTot)
        Else
            If jaarTot < j Then
                cmbJaarTot.Text = CStr(jaarTot + 1)
                cmbWeekTot.Text = "1"
            End If
        End If
    End Sub
End Class
