' Drives a selection window where a user filters audit work programmes, their instructions and
' their notes by year, client, responsible person and completion status, and opens the chosen item
' in a separate window. Startup reads the user's status code, locks filter controls to match, and
' fills the year combo; selecting a year loads the person, client, instruction and note-filter
' lists, and every later year change reloads them. The search button runs the query for the
' selected tab: a grouped programme list, a tree whose year nodes load their instructions on
' click, or a note list. Each search records the person and status it was built for, per tab, and
' double-clicks pass these on. Changing a filter clears all three result areas, and a shared
' counter of open windows ends the process when the last one closes.
Imports BRANODEX
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class SelectiesWindow

#Region "Variabelen"

#Region "Definitie van variabelen"

    ''' <summary>
    ''' Main connection for every query and update in this window; both connection objects are
    ''' created in the constructor from the same configured ODBC connection string.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMdb2 As BRANODEX.DataBase = Nothing 'Tweede database-instantie voor extra queries.
    ''' <summary>
    ''' Helper used throughout for message boxes, DoEvents, help pages and reading a column value
    ''' from the selected row of a combo or list.
    ''' </summary>
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Supplies the user's status code to the ContentRendered handler and generates the note report
    ''' in cmdAantekeningenRapport_Click.
    ''' </summary>
    Private ReadOnly FunctiesLocal As New ClsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    ''' <summary>
    ''' Tree helper that adds year and instruction nodes to the instructions tree and finds the node
    ''' under a mouse point; it reads its source tables from dsTreeView by table name.
    ''' </summary>
    Private PMtvRubrieken As New ClsTreeviewRubrieken
    ''' <summary>
    ''' Holds the named tables Klanten, Jaren and WPVerantwoordelijken after an instructions search,
    ''' plus SubSubRubrieken, SubSubOmschrijving and SubSubVerantwoordelijken after a year node is
    ''' loaded; each refresh removes the old table of the same name before adding the new one.
    ''' </summary>
    Private dsTreeView As New DataSet

    ''' <summary>
    ''' Kept as a field so CleanTabs can empty it, and so the grouped view resource stays bound to
    ''' its DefaultView between searches.
    ''' </summary>
    Private PMdtWPs As New DataTable 'Data table die wordt gevuld met selectie van werkprogramma's.
    Private PMdtInstructies As DataTable = Nothing 'Data table die wordt gevuld met selectie van instructies.
    ''' <summary>
    ''' Result of the last note search; it backs the note list and is passed unchanged to the
    ''' report, so the report holds exactly the rows of that search.
    ''' </summary>
    Private PMdtAantekeningen As DataTable = Nothing
    Private viewAantekeningen As CollectionViewSource

    ''' <summary>
    ''' Filter description for the notes tab, rebuilt from its header by VulAantekeningenLijst and
    ''' used both as the list tooltip and as the report subtitle.
    ''' </summary>
    Private priv_sTab3SelectieInfo As String = ""

    ' deze variabelen weerspiegelen de in de selectie-tool aangegeven gebruiker:
    Private bBeheerder As Boolean

    ''' <summary>
    ''' Person ID of the logged-in user, copied from App in the constructor and used to look up the
    ''' status code.
    ''' </summary>
    Private priv_iPersoonID As Long

    'Property voor Gebruikersstatus. Bijv. UV, CT, AW, ACN:
    Private priv_GebruikerStatus As String = ""

    ''' <summary>
    ''' Per tab, the person and status the last search on that tab was built for (Tab1 programmes,
    ''' Tab2 instructions, Tab3 notes); double-click handlers forward them to the work programme
    ''' window. Tabs 1 and 2 default to the logged-in user with their own status, the notes tab to
    ''' the user with ACN when no responsible option is ticked.
    ''' </summary>
    Private priv_iSelectedPersoonIDTab1 As Long
    Private priv_iSelectedPersoonIDTab2 As Long
    Private priv_iSelectedPersoonIDTab3 As Long
    Private priv_SelectedPersoonGebruikerStatusTab1 As String = ""
    Private priv_SelectedPersoonGebruikerStatusTab2 As String = ""
    Private priv_SelectedPersoonGebruikerStatusTab3 As String = ""

    'Datum-variabelen weerspiegelen de in de selectie-tool aangegeven rapportperiodes:
    Private priv_iVoorgaandGeselecteerdJaar As Integer = 0
    ''' <summary>
    ''' Selected year, with 0 meaning all years; every query adds a Jaar condition only when it is
    ''' non-zero. The previous value beside it lets the client and instruction checkboxes tell
    ''' whether their list was filled for a different year.
    ''' </summary>
    Private priv_iGeselecteerdJaar As Integer = 0

    Private sLaatsteWeek As String = String.Empty
    Private dBeginDatumWeek As DateTime = Nothing
    Private dEindDatumWeek As DateTime = Nothing

#End Region

#End Region

#Region "Properties"

#Region "Tab3: Aantekeningen"

    'Constants voor tabpagina Aantekeningen:
    Private Const priv_strFROM_Aantekeningen As String =
                                        " FROM dbo.tblAandachtspunten LEFT JOIN tblAandachtspuntenTypen ON" &
                                        " tblAandachtspunten.TypeID = tblAandachtspuntenTypen.ID INNER JOIN" &
                                        " tblGeleideAccContrRubrieken ON tblAandachtspunten.GekoppeldeInstructieID = tblGeleideAccContrRubrieken.IDRubr" &
                                        " INNER JOIN tblGeleideAccControle ON tblGeleideAccContrRubrieken.ID = tblGeleideAccControle.ID" &
                                        " INNER JOIN tblNAW ON tblNAW.RelatieID = tblAandachtspunten.RelatieID INNER JOIN Klanten ON" &
                                        " Klanten.RelatieID = tblNAW.RelatieID LEFT JOIN tblPersoneelEigen ON tblAandachtspunten.Door1 = tblPersoneelEigen.PersoonID" &
                                        " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblAandachtspunten.Door2 = tblPersoneelEigen_1.PersoonID"

#End Region

#Region "Tab2: Instructies"

    ''' <summary>
    ''' These query parts are fields because VulTreeViewInstructies fills the WHERE fragment and
    ''' both VulTreeViewKlantenLaag and the year-node click handler reuse it later, so instruction
    ''' queries run with the filters of the most recent search, not the current control state.
    ''' </summary>
    Private strSQLinstructies As String = ""
    Private strSelectinstructies As String = ""
    Private strWhereinstructies As String = ""
    Private strGroupByinstructies As String = ""
    Private strHavinginstructies As String = ""
    Private strOrderByinstructies As String = ""
    Private iJaarInstructies As Integer = 0
    ''' <summary>
    ''' Client of the last instructions search, or 0 for none; it narrows the programme-level
    ''' responsibles query.
    ''' </summary>
    Private iRelatieIDinstructies As Long = 0
    Private sInstructieIDinstructies As String = ""
    ''' <summary>
    ''' Filter description for the instructions tab, shown in the tree tooltip.
    ''' </summary>
    Private sTab2SelectieInfo As String = ""

#End Region

#End Region

#Region "Startup; venster en treeview laden"

    ''' <summary>
    ''' Creates both database objects and copies the user's person ID and administrator flag from
    ''' App; all status-dependent setup waits for frmSelecties_ContentRendered.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Database-verbindingen:
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        priv_iPersoonID = App.PersoonID
        bBeheerder = App.IsBeheerder

        'Reset de wachtcursors:
        Me.Cursor = Cursors.Arrow
        ' Mouse.OverrideCursor is application-wide, so any value still set would otherwise stay in
        ' force over this window.
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Runs once the window content is drawn: determines the status code, applies the control
    ''' restrictions and, unless the user is an administrator without status, loads the year list,
    ''' whose selection change in turn loads every other filter list.
    ''' </summary>
    Private Sub frmSelecties_ContentRendered(sender As Object, e As EventArgs)

        ' The status code (UV, CT, AW, ACN or empty) decides which responsible options remain; an
        ' empty status is only tolerated for administrators.
        priv_GebruikerStatus = FunctiesLocal.BepaalGebruikersStatus(PMdb, priv_iPersoonID)

        ' Must run before the loading below, since a non-administrator without status is
        ' terminated there and an administrator without status gets the reduced window.
        Call ConfigureerVensterOpBasisVanStatus()

        ' Administrators without status skip all loading, because their search controls were just
        ' disabled.
        If Not (priv_GebruikerStatus = "" And bBeheerder = True) Then

            'Toon een laadscherm mbt het inlezen van gegevens voor de Selecties bsv VulComboAPJaarlijst
            Dim frmWacht As New frmMsgBox

            frmWacht.txtProcedureInfo.Text = "Verzamelen van gegevens..."
            frmWacht.txtMsg.Text = "De applicatie verzamelt selectiecriteria. Een ogenblik geduld a.u.b."
            ' Shown non-modally, so the code below keeps running while it is visible; it is closed
            ' once the year list is filled.
            frmWacht.Show()

            ' cursor op "in afwachting"
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            ' The year-list fill below selects its first row, and that selection change loads the
            ' person, client, instruction and note-filter lists, so all initial loading happens
            ' behind this wait window.
            PMmisc.DoEvents()

            'Vul combo met jaren waarin werkprogramma's zijn aangemaakt
            Call VulComboAPJaarlijst()

            ' cursor op pijl
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            frmWacht.Close()

            'Wel even checken wat de staat is van APDocsVerbergen:
            If CBool(PMdb.GetValue("APDocsVerbergen", "Systeem", "ID=1")) = True Then
                ' Mirrors the system-wide setting held in row ID 1 of the Systeem table, the same
                ' field chkHideAPDocs_Click writes.
                chkHideAPDocs.IsChecked = True
            End If

            ' Only status AW or ACN, or an administrator, may change the hide setting; for anyone
            ' else the menu is disabled, though its check mark still shows the stored value.
            If priv_GebruikerStatus = "" OrElse (priv_GebruikerStatus <> "AW" And priv_GebruikerStatus <> "ACN" And bBeheerder = False) Then
                mnuHideAPDocs.IsEnabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Both expander handlers set a fixed Height, so collapsing must shrink it back to header size;
    ''' otherwise the collapsed expander would keep its open height.
    ''' </summary>
    Private Sub expLegenda_Collapsed(sender As Object, e As RoutedEventArgs)
        If expLegenda.IsExpanded = False Then
            expLegenda.Height = 32
        End If
    End Sub

    ''' <summary>
    ''' Restores the fixed height used while the legend is open.
    ''' </summary>
    Private Sub expLegenda_Expanded(sender As Object, e As RoutedEventArgs)
        If expLegenda.IsExpanded = True Then
            expLegenda.Height = 206.227
        End If
    End Sub

    ''' <summary>
    ''' Applies the status code to the controls. Checkboxes and the management menu are only ever
    ''' ticked or disabled here, never re-enabled, so calling this again after the rubric dialog
    ''' cannot widen access; only mnuKlanten, through AlternatievenBeheerder, can switch back on.
    ''' </summary>
    Private Sub ConfigureerVensterOpBasisVanStatus()

        'Beheer mag altijd:
        If priv_GebruikerStatus <> "ACN" And bBeheerder = False Then
            ' Rubric management stays available only to ACN users and administrators.
            mnuBeheer.IsEnabled = False
        End If

        ' A UV user can only search on their own executor role; every other responsible option is
        ' blocked.
        If priv_GebruikerStatus = "UV" Then
            chkUitvoerderIkke.IsChecked = True
            chkAlles.IsEnabled = False
            chkUitvoerderAnder.IsEnabled = False
            chkControleurIkke.IsEnabled = False
            chkControleurAnder.IsEnabled = False
            chkAfwikkelaarIkke.IsEnabled = False
            chkAfwikkelaarAnder.IsEnabled = False
        End If
        ' A CT user keeps own controller and both executor options; other controllers and both
        ' settler options are blocked.
        If priv_GebruikerStatus = "CT" Then
            chkControleurIkke.IsChecked = True
            chkAlles.IsEnabled = False
            chkControleurAnder.IsEnabled = False
            chkAfwikkelaarIkke.IsEnabled = False
            chkAfwikkelaarAnder.IsEnabled = False
        End If

        ' An AW user loses only the all option and the other-settler option.
        If priv_GebruikerStatus = "AW" Then
            chkAfwikkelaarIkke.IsChecked = True
            chkAlles.IsEnabled = False
            chkAfwikkelaarAnder.IsEnabled = False
        End If

        ' An administrator without status cannot search: all filters, the search button, the
        ' instruction and note tabs and the deadlines button are disabled, leaving the menus for
        ' setup work.
        If priv_GebruikerStatus = "" And bBeheerder = True Then

            chkAlles.IsChecked = False
            chkAlles.IsEnabled = False
            chkUitvoerderIkke.IsEnabled = False
            chkUitvoerderAnder.IsEnabled = False
            chkControleurIkke.IsEnabled = False
            chkControleurAnder.IsEnabled = False
            chkAfwikkelaarIkke.IsEnabled = False
            chkAfwikkelaarAnder.IsEnabled = False

            chkKlant.IsEnabled = False
            chkInstructie.IsEnabled = False
            cmdZoeken.IsEnabled = False
            tabInstructies.IsEnabled = False
            tabAantekeningen.IsEnabled = False
            cmdAPDeadlines.IsEnabled = False

            AlternatievenBeheerder()

        End If

        ' A non-administrator without status may not use the window; after the message the process
        ' is killed outright, so no Closing handler runs and the open-window counter is left as it
        ' is.
        If priv_GebruikerStatus = "" And bBeheerder = False Then

            ' Pauzeer venster
            Me.Hide()
            PMmisc.DoEvents()

            ' cursor op pijl
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            'Safety net; stuur melding
            PMmisc.msgBoxError("U heeft geen Audit Plan verantwoordelijkheidsstatus!" & Environment.NewLine _
            & Environment.NewLine & "Audit Plan kan niet worden geopend.", "", Nothing)
            Process.GetCurrentProcess.Kill()
        End If

    End Sub

    ''' <summary>
    ''' Treats the presence of any work programme code as proof that initial setup is done: with
    ''' none, the client menu is disabled and the user is sent to rubric management; with some, it
    ''' is enabled. Because the status setup is reapplied after the rubric dialog closes, codes
    ''' created there unlock the client menu without a restart, for an administrator without status.
    ''' </summary>
    Private Sub AlternatievenBeheerder()

        Dim PMcommand As String = ""
        Dim bTemplatesAanwezig As Boolean = False
        PMcommand = " SELECT Code FROM tblWerkprogrammaCodes"
        Dim PMdtCodes As New DataTable
        PMdb.GetData(PMcommand, PMdtCodes)
        ' Only the row count matters; the codes themselves are not used.
        If PMdtCodes.Rows.Count <> 0 Then
            'Er zijn werkprogrammacodes; Audit Plan is reeds ingericht:
            bTemplatesAanwezig = True

        End If

        If bTemplatesAanwezig = False Then
            'Blokkeer menu's die pas in gebruik worden genomen zodra aanvankelijke inrichting heeft plaatsgevonden:
            mnuKlanten.IsEnabled = False
            'Msg box tonen dat eerst rubrieken moeten worden aangemaakt:
            PMmisc.msgBoxInfo("PM Audit Plan is nog niet ingericht! Er zijn bijvoorbeeld nog geen werkprogrammasjablonen aangemaakt." & Environment.NewLine _
                   & Environment.NewLine & "Ga evt. naar het menu 'Rubriekenbeheer Audit Plan'.", MessageBoxButton.OK, Me)
        Else
            'Toegang namens beheerder tot alle opties
            mnuKlanten.IsEnabled = True
        End If

    End Sub

#End Region

#Region "Menubuttons handlen"
    ''' <summary>
    ''' Opens rubric management modally with this window as owner; ShowDialog blocks until it
    ''' closes, after which the status setup is reapplied.
    ''' </summary>
    Private Sub mnuRubriekenbeheer_Click(sender As Object, e As RoutedEventArgs)

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Set opacity
        Me.Opacity = 0.8
        'Nieuwe instantie van het rubriekenbeheer
        Dim frmRubrBeheer As New RubriekenBeheerWindow
        'Referentie naar onderliggend venster
        frmRubrBeheer.parentFormSelecties = Me
        'Set owner form; CenterOwner option will be applied
        frmRubrBeheer.Owner = Me
        Me.ShowInTaskbar = False
        ' Raised before showing; frmSelecties_Closing ends the process only when this shared
        ' counter drops to zero.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1

        'Form laden:
        frmRubrBeheer.ShowDialog()

        ' Reapplied because the dialog may have changed data the setup depends on, such as whether
        ' work programme codes exist.
        ConfigureerVensterOpBasisVanStatus()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        frmRubrBeheer.BringIntoView()

    End Sub

    ''' <summary>
    ''' Opens the client work programme window modally in the same way as rubric management, but
    ''' without reapplying the status setup afterwards.
    ''' </summary>
    Private Sub mnuKlanten_Click(sender As Object, e As RoutedEventArgs)

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Set opacity
        Me.Opacity = 0.8
        'Nieuwe instantie van het klantenvenster
        Dim frmKlantWPs As New ClientWorkProgramsWindow
        'Referentie naar onderliggend venster
        frmKlantWPs.parentFormSelecties = Me
        'Set owner form; CenterOwner option will be applied
        frmKlantWPs.Owner = Me

        Me.ShowInTaskbar = False
        ' Same shared open-window counter that frmSelecties_Closing checks before ending the
        ' process.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1

        'Form laden:
        frmKlantWPs.ShowDialog()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        frmKlantWPs.BringIntoView()

    End Sub

    ''' <summary>
    ''' Stores the hide setting as 1 or 0 in the Systeem row with ID 1; the confirmation appears
    ''' only when the database helper reports no errors, and users see the effect after restarting
    ''' the application.
    ''' </summary>
    Private Sub chkHideAPDocs_Click(sender As Object, e As RoutedEventArgs)

        Dim iHideAPDocs As Integer = 0
        If chkHideAPDocs.IsChecked = True Then iHideAPDocs = 1

        PMdb.ExecSQL("UPDATE systeem SET APDocsVerbergen=" & iHideAPDocs & " WHERE ID=1")

        If PMdb.ErrorCount = 0 Then
            PMmisc.msgBoxInfo("De wijziging is opgeslagen. Gebruikers zullen het effect merken als ze PM-Record opnieuw opstarten.", MessageBoxButton.OK, Nothing)
        End If

    End Sub

#End Region

#Region "Lijst Aanwezige jaren voor selectie me"

    ''' <summary>
    ''' Clears all results, converts the selected row to a year number, and only when that differs
    ''' from the previous year reloads the person lists, the client and instruction lists when their
    ''' filter is ticked, and the note author and type lists. Any exception ends the handler
    ''' silently.
    ''' </summary>
    Private Sub cmbAPjaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try

            'Selectie al in andere tabs toegepast via TabPage Aantekeningen?
            Call CleanTabs()

            'Onthoud jaarselectie vóór uitvoeren selectie
            priv_iVoorgaandGeselecteerdJaar = priv_iGeselecteerdJaar

            'Zet geselecteerde jaar om in de priv_-variabele:
            Dim sTemp As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAPjaar), "Jaar")
            ' Example: choosing "2023" stores 2023; choosing "Alle jaren" stores 0, which every
            ' query treats as no year filter.
            If sTemp <> "Alle jaren" Then priv_iGeselecteerdJaar = CInt(sTemp) Else priv_iGeselecteerdJaar = 0

            'Gewijzigd? Dan de verantwoordelijken ed. herladen:
            If priv_iGeselecteerdJaar <> priv_iVoorgaandGeselecteerdJaar Then
                'Jaarselectie is gewijzigd; de klanten- en instructielijst moeten dus (opnieuw) worden geladen:
                Call VulVerantwoordelijkenLijsten()

                ' Unticked lists are not reloaded now; their checkbox handlers reload them later
                ' because the year then differs from the previous one.
                If chkKlant.IsChecked = True Then
                    Call VulKlantenLijst()
                End If
                If chkInstructie.IsChecked = True Then
                    Call VulInstructiesLijst()
                End If

                'Aantekeningenlijst herladen nav jaarselectie
                Call VulComboBoxenAantekeningen()

            End If

        Catch ex As Exception
            'Stil grace
        End Try

    End Sub

    ''' <summary>
    ''' Fills the year combo with each distinct programme year, newest first, plus a final "Alle
    ''' jaren" row. Jaar is cast to VARCHAR so the column is text, can hold that row, and can be
    ''' read with Field(Of String) in the notes code. The handler is detached while the data is
    ''' replaced and reattached before selecting row 0, so only that final selection runs it: with
    ''' years 2024 and 2023 it picks 2024, unequal to the stored 0, and everything reloads; with no
    ''' years row 0 is "Alle jaren", equal to 0, and nothing reloads.
    ''' </summary>
    Public Sub VulComboAPJaarlijst()

        Dim strSQL As String = " SELECT CAST([Jaar] AS VARCHAR) AS Jaar FROM tblGeleideAccControle GROUP BY jaar HAVING jaar Is Not Null ORDER BY jaar DESC"

        Dim dtAPjaren As New DataTable
        PMdb.GetData(strSQL, dtAPjaren)

        'Optie "Alle jaren" toevoegen:
        If dtAPjaren.HasColumn("Jaar") = False Then dtAPjaren.Columns.Add("Jaar")
        Dim newrow As DataRow = dtAPjaren.NewRow()
        newrow("Jaar") = "Alle jaren"
        dtAPjaren.Rows.Add(newrow)
        dtAPjaren.AcceptChanges()

        'Datasource bindings:
        RemoveHandler cmbAPjaar.SelectionChanged, AddressOf cmbAPjaar_SelectionChanged
        cmbAPjaar.DataContext = dtAPjaren
        cmbAPjaar.DisplayMemberPath = dtAPjaren.Columns("Jaar").ToString
        cmbAPjaar.SelectedValuePath = dtAPjaren.Columns("Jaar").ToString
        AddHandler cmbAPjaar.SelectionChanged, AddressOf cmbAPjaar_SelectionChanged

        'Selecteer eerste regel:
        cmbAPjaar.SelectedIndex = 0

    End Sub
#End Region

#Region "Lijst Verantwoordelijken voor selectie"

    ''' <summary>
    ''' Refreshes the combos for other executors, controllers and settlers. One query returns
    ''' everyone except the logged-in user who holds a responsibility on a programme of the selected
    ''' year, with the role in Type; DISTINCT keeps one row per person and role. The table is copied
    ''' three times because each copy has its own DefaultView, letting each combo filter on its role
    ''' without overwriting another's filter.
    ''' </summary>
    Private Sub VulVerantwoordelijkenLijsten()

        'Huidige selectie van personen meenemen in refresh van de lijsten
        Dim iHuidigeUitvoerder As Integer = 0
        Dim iHuidigeControleur As Integer = 0
        Dim iHuidigeAfwikkelaar As Integer = 0

        ' A previous pick is remembered only for a ticked "other" option with a row selected; 0
        ' stands for no pick.
        If chkUitvoerderAnder.IsChecked Then
            If cmbUitvoerder.SelectedIndex > -1 Then
                iHuidigeUitvoerder = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoonID"))
            End If
        End If

        If chkControleurAnder.IsChecked Then
            If cmbControleur.SelectedIndex > -1 Then
                iHuidigeControleur = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoonID"))
            End If
        End If

        If chkAfwikkelaarAnder.IsChecked Then
            If cmbAfwikkelaar.SelectedIndex > -1 Then
                iHuidigeAfwikkelaar = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoonID"))
            End If
        End If

        'Populeer de combobox(en) die de namen van alle aangemelde personen bevatten
        Dim dtPersonen As DataTable = Nothing
        Dim strSQL As String = ""
        ' The logged-in user is left out; the "me" options select on their own ID.
        strSQL = " SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, Type FROM tblPersoneelEigen" &
                    " INNER JOIN tblGeleideAccControleVerantwoordelijken ON tblPersoneelEigen.PersoonID = tblGeleideAccControleVerantwoordelijken.PersoonID" &
                    " INNER JOIN tblGeleideAccControle ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
                    " WHERE tblGeleideAccControleVerantwoordelijken.PersoonID<>" & App.PersoonID

        ' Year 0 adds no condition, so all years are searched.
        If priv_iGeselecteerdJaar <> 0 Then
            strSQL &= " AND tblGeleideAccControle.Jaar = " & priv_iGeselecteerdJaar
        End If

        dtPersonen = New DataTable
        PMdb.GetData(strSQL, dtPersonen)

        'Uitvoerder
        Dim dtPersonenUitvoerders As New DataTable
        dtPersonenUitvoerders = dtPersonen.Copy()
        ' Example: rows (12, Uitvoerder) and (12, Controleur) put person 12 in both the executor
        ' and the controller combo.
        dtPersonenUitvoerders.DefaultView.RowFilter = "Type = 'Uitvoerder'"
        dtPersonenUitvoerders.DefaultView.Sort = "PersoneelsId"

        cmbUitvoerder.DataContext = dtPersonenUitvoerders.DefaultView
        cmbUitvoerder.SelectedValuePath = dtPersonenUitvoerders.Columns("PersoonID").ToString

        ' A ticked option gets its previous person back by PersoonID, or the first row when there
        ' was none; an unticked option gets no selection.
        If chkUitvoerderAnder.IsChecked Then
            If iHuidigeUitvoerder <> 0 Then
                cmbUitvoerder.SelectedValue = iHuidigeUitvoerder
            ElseIf iHuidigeUitvoerder = 0 Then
                cmbUitvoerder.SelectedIndex = 0  'Selecteer eerste regel
            End If
        Else
            cmbUitvoerder.SelectedIndex = -1  'Selecteer geen regel
        End If

        'Controleur
        Dim dtPersonenControleurs As New DataTable
        dtPersonenControleurs = dtPersonen.Copy()
        dtPersonenControleurs.DefaultView.RowFilter = "Type = 'Controleur'"
        dtPersonenControleurs.DefaultView.Sort = "PersoneelsId"

        cmbControleur.DataContext = dtPersonenControleurs.DefaultView
        cmbControleur.SelectedValuePath = dtPersonenControleurs.Columns("PersoonID").ToString

        If chkControleurAnder.IsChecked Then
            If iHuidigeControleur <> 0 Then
                cmbControleur.SelectedValue = iHuidigeControleur
            ElseIf iHuidigeControleur = 0 Then
                cmbControleur.SelectedIndex = 0  'Selecteer eerste regel
            End If
        Else
            cmbControleur.SelectedIndex = -1  'Selecteer geen regel
        End If

        'Afwikkelaar
        Dim dtPersonenAfwikkelaars As New DataTable
        dtPersonenAfwikkelaars = dtPersonen.Copy()
        dtPersonenAfwikkelaars.DefaultView.RowFilter = "Type = 'Afwikkelaar'"
        dtPersonenAfwikkelaars.DefaultView.Sort = "PersoneelsId"

        cmbAfwikkelaar.DataContext = dtPersonenAfwikkelaars.DefaultView
        cmbAfwikkelaar.SelectedValuePath = dtPersonenAfwikkelaars.Columns("PersoonID").ToString

        If chkAfwikkelaarAnder.IsChecked Then
            If iHuidigeAfwikkelaar <> 0 Then
                cmbAfwikkelaar.SelectedValue = iHuidigeAfwikkelaar
            ElseIf iHuidigeAfwikkelaar = 0 Then
                cmbAfwikkelaar.SelectedIndex = 0  'Selecteer eerste regel
            End If
        Else
            cmbAfwikkelaar.SelectedIndex = -1  'Selecteer geen regel
        End If
    End Sub

#End Region

#Region "Lijst Klanten voor selectie"

    ''' <summary>
    ''' Refills the client combo with every client having at least one instruction row on a
    ''' programme of the selected year; the inner join with the instruction table drops programmes
    ''' without instructions, and GROUP BY gives one row per client ordered by search code.
    ''' </summary>
    Private Sub VulKlantenLijst()  'Tab 2: Werkprogramma's & instructies

        'De huidige selectie uit de comboboxes onthouden, zodat na de wijziging de selectie weer kan worden teruggezet.
        Dim iHuidigeSelectieRelatieID As Integer = 0
        Try
            If TypeOf (cmbKlant.SelectedItem) Is DataRowView Then
                ' Field(Of Int32) requires a 32-bit integer column; any failure here just means no
                ' previous client is remembered.
                iHuidigeSelectieRelatieID = DirectCast(cmbKlant.SelectedItem, DataRowView).Row.Field(Of Int32)("RelatieID")
            End If
        Catch ex As Exception
            'Nothing
        End Try

        Dim strSQL As String = ""
        Dim strFrom As String = ""
        Dim strWhere As String = ""
        Dim strGroupBy As String = ""
        Dim strSelect As String = " SELECT tblGeleideAccControle.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam"
        strFrom = " FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                         " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)"
        If priv_iGeselecteerdJaar <> 0 Then
            strWhere = " WHERE tblGeleideAccControle.Jaar = " & priv_iGeselecteerdJaar
        End If
        strGroupBy = " GROUP BY tblGeleideAccControle.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam" &
                     " ORDER BY Zoekcode"
        Dim dtKlanten As New DataTable
        strSQL = strSelect & strFrom & strWhere & strGroupBy
        PMdb.GetData(strSQL, dtKlanten)
        cmbKlant.DataContext = dtKlanten
        cmbKlant.SelectedValuePath = dtKlanten.Columns("RelatieID").ToString
        ' With the client filter active, the previous client is selected again by RelatieID, or
        ' the first client when there was none; an empty result selects nothing.
        If chkKlant.IsChecked = True Then
            'Na afsluiting van de verzameling van gegevens; als er regels beschikbaar zijn, dan vorige selectie terugzetten of naar eerste regel.
            If dtKlanten.Rows.Count > 0 Then
                If iHuidigeSelectieRelatieID <> 0 Then
                    cmbKlant.SelectedValue = iHuidigeSelectieRelatieID
                Else
                    cmbKlant.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

#End Region

#Region "Lijst Instructies voor selectie"

    ''' <summary>
    ''' Refills the instruction combo with each distinct instruction code and description on
    ''' programmes of the selected year, ordered by code; with the filter active, the previous code
    ''' is selected again as text, otherwise the first row.
    ''' </summary>
    Private Sub VulInstructiesLijst()

        PMmisc.DoEvents()

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        'Onthoud selectie van combobox
        Dim sHuidigeSelectieInstructieID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbInstructie), "SubSubRubriekId").ToString

        Dim strSelect As String = ""

        strSelect = " SELECT DISTINCT tblGeleideAccContrRubrieken.SubSubRubriekId, SubSubRubriekOmschrijving" &
                         " FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                         " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)"
        If priv_iGeselecteerdJaar <> 0 Then
            strSelect &= " WHERE tblGeleideAccControle.Jaar = " & priv_iGeselecteerdJaar
        End If

        strSelect &= " ORDER BY tblGeleideAccContrRubrieken.SubSubRubriekId"

        Dim dtInstructies As New DataTable
        PMdb.GetData(strSelect, dtInstructies)
        cmbInstructie.DataContext = dtInstructies
        cmbInstructie.SelectedValuePath = dtInstructies.Columns("SubSubRubriekId").ToString
        If chkInstructie.IsChecked = True Then
            'Na afsluiting van de verzameling van gegevens; als er regels beschikbaar zijn, dan verwijs naar eerste regel.
            If dtInstructies.Rows.Count > 0 Then
                If sHuidigeSelectieInstructieID <> "" Then
                    'Huidige instructie aanhouden (als er één bestond).
                    cmbInstructie.SelectedValue = sHuidigeSelectieInstructieID
                Else
                    cmbInstructie.SelectedIndex = 0
                End If
            End If
        End If

        ' cursor op pijl
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

#Region "Wijzigen criteria"
    ''' <summary>
    ''' Checks all responsible options together: an all or "me" option clears and disables all three
    ''' person combos; otherwise only the combo of the ticked "other" option is enabled and set to
    ''' its first person, while the other two are cleared and disabled. Results are cleared
    ''' afterwards because they no longer match the criteria.
    ''' </summary>
    Private Sub chkAlles_Click(sender As Object, e As RoutedEventArgs)

        If chkAlles.IsChecked = True OrElse chkUitvoerderIkke.IsChecked = True OrElse
        chkControleurIkke.IsChecked = True OrElse chkAfwikkelaarIkke.IsChecked = True Then
            'Het meest extreem; "Niets van al het andere van toepassing"
            cmbUitvoerder.SelectedIndex = -1
            cmbUitvoerder.IsEnabled = False
            cmbControleur.SelectedIndex = -1
            cmbControleur.IsEnabled = False
            cmbAfwikkelaar.SelectedIndex = -1
            cmbAfwikkelaar.IsEnabled = False

        Else

            'Gedeeltelijk extreem; "Bij zijn/haar, ongeacht functie"
            If chkUitvoerderAnder.IsChecked = True Then
                cmbUitvoerder.IsEnabled = True
                ' Row 0 is the person with the lowest PersoneelsId, as sorted in
                ' VulVerantwoordelijkenLijsten.
                cmbUitvoerder.SelectedIndex = 0
                cmbControleur.SelectedIndex = -1
                cmbControleur.IsEnabled = False
                cmbAfwikkelaar.SelectedIndex = -1
                cmbAfwikkelaar.IsEnabled = False

            ElseIf chkControleurAnder.IsChecked = True Then
                cmbUitvoerder.SelectedIndex = -1
                cmbUitvoerder.IsEnabled = False
                cmbControleur.IsEnabled = True
                cmbControleur.SelectedIndex = 0
                cmbAfwikkelaar.SelectedIndex = -1
                cmbAfwikkelaar.IsEnabled = False

            ElseIf chkAfwikkelaarAnder.IsChecked = True Then
                cmbUitvoerder.SelectedIndex = -1
                cmbUitvoerder.IsEnabled = False
                cmbControleur.SelectedIndex = -1
                cmbControleur.IsEnabled = False
                cmbAfwikkelaar.IsEnabled = True
                cmbAfwikkelaar.SelectedIndex = 0
            End If
        End If

        'Eventuele selectie outputs uit andere Tabs weer wissen.
        Call CleanTabs()

    End Sub

    ''' <summary>
    ''' A status option change reruns the search for the current tab at once; cmdZoeken_Click
    ''' ignores its sender and arguments, so Nothing is passed.
    ''' </summary>
    Private Sub chkWPuitvOpen_Click(sender As Object, e As RoutedEventArgs)

        'Eventuele selectie outputs uit andere Tabs weer wissen.
        CleanTabs()

        'Nav status van icoon de selectie opnieuw uitvoeren met geactualiseerde lijsten.
        cmdZoeken_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' When ticked, the client list is loaded if it was never filled or the year differs from the
    ''' previous one. The previous year is only updated on a year change, so after any year change
    ''' every tick reloads the list, not just the first.
    ''' </summary>
    Private Sub chkKlant_Click(sender As Object, e As RoutedEventArgs)
        If chkKlant.IsChecked = True Then
            'Als de klantenlijst nog geen vulling heeft, laden dan.
            'Ook laden als jaarselectie is gewijzigd.
            If (cmbKlant.DataContext Is Nothing) OrElse priv_iGeselecteerdJaar <> priv_iVoorgaandGeselecteerdJaar Then Call VulKlantenLijst()
            ' Row 0 is chosen even when the reload just restored another client, so ticking always
            ' starts at the first client.
            cmbKlant.SelectedIndex = 0
            cmbKlant.IsEnabled = True
            cmbKlant.Focus()
        Else
            cmbKlant.SelectedIndex = -1
            cmbKlant.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the client checkbox, including the reload test and the forced first row.
    ''' </summary>
    Private Sub chkInstructie_Click(sender As Object, e As RoutedEventArgs)
        'Tab 2: Werkprogramma's & instructies
        If chkInstructie.IsChecked = True Then
            'Als de instructielijst nog geen vulling heeft, laden dan.
            'Ook laden als jaarselectie is gewijzigd.
            If (cmbInstructie.DataContext Is Nothing) OrElse priv_iGeselecteerdJaar <> priv_iVoorgaandGeselecteerdJaar Then Call VulInstructiesLijst()
            cmbInstructie.SelectedIndex = 0
            cmbInstructie.IsEnabled = True
            cmbInstructie.Focus()
        Else
            cmbInstructie.SelectedIndex = -1
            cmbInstructie.IsEnabled = False
        End If
    End Sub

#End Region

#Region "Uitvoer: Zoek knop -> vullen van telkens de treeview"
    ''' <summary>
    ''' Runs the search for the selected tab: index 0 the programme list, 1 the instruction tree, 2
    ''' the note list; other indexes do nothing.
    ''' </summary>
    Private Sub cmdZoeken_Click(sender As Object, e As RoutedEventArgs)

        If tbCtrl.SelectedIndex = 0 Then

            Call VulWPLijst_Tab1()

        ElseIf tbCtrl.SelectedIndex = 1 Then

            'Tab Instructies -------------------------------------------

            Call VulTreeViewInstructies()

        ElseIf tbCtrl.SelectedIndex = 2 Then

            'Tabpage ['Alle aantekeningen']#############################################

            Call VulAantekeningenLijst()

        End If

    End Sub

    ''' <summary>
    ''' Empties the results of all three tabs and resets their counts to "-" and their tooltips, so
    ''' a result built for earlier criteria is never shown or reported beside new ones. Clearing the
    ''' rows of PMdtWPs keeps the grouped view bound to the same table.
    ''' </summary>
    Private Sub CleanTabs()
        'Verwijder iedere selectie in alle tabs van oudere zittingen, zodat rapporten nooit fout worden gedraaid.
        'Werkprogramma's
        PMdtWPs.Rows.Clear()
        txtSelectieInfoTab1.Text = "-"
        lvwWPLijst.ToolTip = "Geen resultaten"
        'Instructies
        tvWerkinstructiesKlant.Items.Clear()
        txtSelectieInfoTab2.Text = "-"
        tvWerkinstructiesKlant.ToolTip = "Geen resultaten"
        'Aantekeningen
        lvwAantekeningenSingle.DataContext = Nothing
        If Not viewAantekeningen Is Nothing Then
            viewAantekeningen.Source = Nothing
        End If
        txtSelectieInfoTab3.Text = "-"
        lvwAantekeningenSingle.ToolTip = "Geen resultaten"
    End Sub

    ''' <summary>
    ''' Adapts the shared filter panel to the tab: the instruction filter works only on the
    ''' instructions tab (index 1) and is cleared and disabled elsewhere; tooltips are reworded for
    ''' programmes, instructions or notes; and the status options are hidden on the notes tab, whose
    ''' query does not read them.
    ''' </summary>
    Private Sub tbCtrl_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        If tbCtrl.SelectedIndex = 0 Then
            'Tab  [Werkprogramma's & instructies]
            chkInstructie.IsChecked = False
            chkInstructie.IsEnabled = False
            chkInstructie.Opacity = 0.5
            cmbInstructie.SelectedIndex = -1
            cmbInstructie.IsEnabled = False

            chkAlles.ToolTip = "Toon alle werkprogramma's, ongeacht de verantwoordelijkenaanwijzing"
            chkUitvoerderIkke.ToolTip = PMfuncties.SplitToolTip("Toon werkprogramma's met minimaal 1 instructie waarvoor ik ben aangewezen als verantwoordelijk uitvoerder")
            chkUitvoerderAnder.ToolTip = PMfuncties.SplitToolTip("Toon werkprogramma's met minimaal 1 instructie waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk uitvoerder")
            chkControleurIkke.ToolTip = PMfuncties.SplitToolTip("Toon werkprogramma's met minimaal 1 instructie waarvoor ik ben aangewezen als verantwoordelijk controleur")
            chkControleurAnder.ToolTip = PMfuncties.SplitToolTip("Toon werkprogramma's met minimaal 1 instructie waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk controleur")
            chkAfwikkelaarIkke.ToolTip = PMfuncties.SplitToolTip("Toon werkprogramma's met minimaal 1 instructie waarvoor ik ben aangewezen als verantwoordelijk afwikkelaar")
            chkAfwikkelaarAnder.ToolTip = PMfuncties.SplitToolTip("Toon werkprogramma's met minimaal 1 instructie waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk afwikkelaar")
            chkKlant.ToolTip = PMfuncties.SplitToolTip("Selecteer een specifieke klant waaraan een of meer werkprogramma's zijn toegewezen")
            chkInstructie.ToolTip = ""

            lblStackOptiesInstructieStatus.Visibility = Visibility.Visible
            stackOptiesInstructieStatus.Visibility = Visibility.Visible
            chkWPalles.ToolTip = PMfuncties.SplitToolTip("Alle werkprogramma's, ongeacht de afrondingstatus")
            chkWPuitvOpen.ToolTip = PMfuncties.SplitToolTip("Werkprogramma's met minimaal 1 instructie, waarvan de uitvoering nog niet is afgerond")
            chkWPcontrOpen.ToolTip = PMfuncties.SplitToolTip("Werkprogramma's met minimaal 1 instructie, waarvan de controle nog niet is afgerond")
            chkWPafwOpen.ToolTip = PMfuncties.SplitToolTip("Werkprogramma's met minimaal 1 instructie, waarvan de afwikkeling nog niet is afgerond")
            chkWPafgerond.ToolTip = PMfuncties.SplitToolTip("Werkprogramma's waarin álle instructies zijn afgerond (= de afwikkeling is afgerond)")

        ElseIf tbCtrl.SelectedIndex = 1 Then
            'Tab Instructies
            chkInstructie.ToolTip = "Baseer de resultatenlijst op 1 specifieke instructie"
            chkInstructie.IsEnabled = True
            chkInstructie.Opacity = 1

            chkAlles.ToolTip = "Toon alle instructies, ongeacht de verantwoordelijkenaanwijzing"
            chkUitvoerderIkke.ToolTip = PMfuncties.SplitToolTip("Toon alleen de instructies waarvoor ik ben aangewezen als verantwoordelijk uitvoerder")
            chkUitvoerderAnder.ToolTip = PMfuncties.SplitToolTip("Toon alleen de instructies waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk uitvoerder")
            chkControleurIkke.ToolTip = PMfuncties.SplitToolTip("Toon alleen de instructies waarvoor ik ben aangewezen als verantwoordelijk controleur")
            chkControleurAnder.ToolTip = PMfuncties.SplitToolTip("Toon alleen de instructies waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk controleur")
            chkAfwikkelaarIkke.ToolTip = PMfuncties.SplitToolTip("Toon alleen de instructies waarvoor ik ben aangewezen als verantwoordelijk afwikkelaar")
            chkAfwikkelaarAnder.ToolTip = PMfuncties.SplitToolTip("Toon alleen de instructies waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk afwikkelaar")
            chkKlant.ToolTip = PMfuncties.SplitToolTip("Selecteer een specifieke klant waaraan een of meer werkprogramma's zijn toegewezen")
            chkInstructie.ToolTip = "Baseer de resultatenlijst op 1 specifieke instructie"

            lblStackOptiesInstructieStatus.Visibility = Visibility.Visible
            stackOptiesInstructieStatus.Visibility = Visibility.Visible
            chkWPalles.ToolTip = PMfuncties.SplitToolTip("Alle instructies, ongeacht de afrondingstatus")
            chkWPuitvOpen.ToolTip = PMfuncties.SplitToolTip("Alleen die instructies, waarvan de uitvoering nog niet is afgerond")
            chkWPcontrOpen.ToolTip = PMfuncties.SplitToolTip("Alleen die instructies, waarvan de controle nog niet is afgerond")
            chkWPafwOpen.ToolTip = PMfuncties.SplitToolTip("Alleen die instructies, waarvan de afwikkeling nog niet is afgerond")
            chkWPafgerond.ToolTip = PMfuncties.SplitToolTip("Alleen de instructies die zijn afgerond (= de afwikkeling is afgerond)")

        ElseIf tbCtrl.SelectedIndex = 2 Then
            'Alle aantekeningen tab
            chkInstructie.IsChecked = False
            chkInstructie.IsEnabled = False
            chkInstructie.Opacity = 0.5
            cmbInstructie.SelectedIndex = -1
            cmbInstructie.IsEnabled = False

            chkAlles.ToolTip = "Toon alle aantekeningen, ongeacht de verantwoordelijkenaanwijzing"
            chkUitvoerderIkke.ToolTip = PMfuncties.SplitToolTip("Toon alleen aantekeningen uit instructies waarvoor ik ben aangewezen als verantwoordelijk uitvoerder")
            chkUitvoerderAnder.ToolTip = PMfuncties.SplitToolTip("Toon alleen aantekeningen uit instructies waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk uitvoerder")
            chkControleurIkke.ToolTip = PMfuncties.SplitToolTip("Toon alleen aantekeningen uit instructies waarvoor ik ben aangewezen als verantwoordelijk controleur")
            chkControleurAnder.ToolTip = PMfuncties.SplitToolTip("Toon alleen aantekeningen uit instructies waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk controleur")
            chkAfwikkelaarIkke.ToolTip = PMfuncties.SplitToolTip("Toon alleen aantekeningen uit instructies waarvoor ik ben aangewezen als verantwoordelijk afwikkelaar")
            chkAfwikkelaarAnder.ToolTip = PMfuncties.SplitToolTip("Toon alleen aantekeningen uit instructies waarvoor de geselecteerde persoon is aangewezen als verantwoordelijk afwikkelaar")

            chkKlant.ToolTip = PMfuncties.SplitToolTip("Selecteer een specifieke klant waaraan een of meer werkprogramma's zijn toegewezen")
            chkInstructie.ToolTip = ""
            ' Hidden rather than collapsed, so the layout keeps its space when the options
            ' disappear.
            lblStackOptiesInstructieStatus.Visibility = Visibility.Hidden
            stackOptiesInstructieStatus.Visibility = Visibility.Hidden

        End If

    End Sub

    ''' <summary>
    ''' Builds the programmes tab. The first query returns one row per programme with client, year
    ''' and counts of open and completed instructions per stage; the second appends staff codes of
    ''' all programme responsibles to the Uitvoerders, Controleurs and Afwikkelaars columns of the
    ''' matching row. Status and person filters are then applied as a RowFilter on the table's
    ''' DefaultView, which is sorted and given to the grouped view resource.
    ''' </summary>
    Private Sub VulWPLijst_Tab1()
        'Tab 1: Werkprogramma's

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Detached while rebuilding because SelectionChanged is a bubbling routed event: selecting
        ' a row in the list would otherwise reach the tab handler and reset the tab's controls. It
        ' is attached again at ToonResultaat.
        RemoveHandler tbCtrl.SelectionChanged, AddressOf tbCtrl_SelectionChanged

        Dim strSQL As String = ""
        Dim strSelect As String = ""
        Dim strWhere As String = ""
        Dim strGroupBy As String = ""
        Dim strHaving As String = ""
        Dim strOrderBy As String = ""

        Dim sHuidigeSelectie As String = "Huidige lijst toont: " & Environment.NewLine
        Dim iRelatieID As Integer = 0

        ' COUNT skips NULL, so each COUNT(CASE ...) counts only the rows where the CASE yields a
        ' value. Example: five instruction rows, two with UitvoerAfgerond=0, give
        ' AantalInstructies 5, AantalUitvoerOpenstaand 2 and AantalUitvoerAfgerond 3. The empty
        ' responsible columns are filled from the second query below.
        strSelect = " SELECT Zoekcode + ' - ' + BedrijfsNaam AS GroupItem, '' AS LegeKolom, tblGeleideAccControle.ID AS WPID, tblGeleideAccControle.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, tblGeleideAccControle.Jaar, COUNT(tblGeleideAccControle.ID) AS AantalInstructies, COUNT(CASE WHEN UitvoerAfgerond=0 THEN UitvoerAfgerond ELSE NULL END) AS AantalUitvoerOpenstaand, COUNT(CASE WHEN UitvoerAfgerond<>0 THEN UitvoerAfgerond ELSE NULL END) AS AantalUitvoerAfgerond, COUNT(CASE WHEN ControleAfgerond=0 THEN ControleAfgerond ELSE NULL END) AS AantalControleOpenstaand, COUNT(CASE WHEN ControleAfgerond<>0 THEN ControleAfgerond ELSE NULL END) AS AantalControleAfgerond, COUNT(CASE WHEN Afgerond=0 THEN Afgerond ELSE NULL END) AS AantalAfwikkelingOpenstaand, COUNT(CASE WHEN Afgerond<>0 THEN Afgerond ELSE NULL END) AS AantalAfwikkelingAfgerond, '' AS Uitvoerders, '' AS Controleurs, '' AS Afwikkelaars" &
                  " FROM (tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                            " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID"
        If priv_iGeselecteerdJaar <> 0 Then strWhere = " WHERE tblGeleideAccControle.Jaar = " & priv_iGeselecteerdJaar
        strHaving = " HAVING (COUNT(tblGeleideAccControle.ID)<>0)" 'Geen lege selecties tonen
        If chkKlant.IsChecked = True Then
            Try
                ' The client condition goes into HAVING on the grouped RelatieID; if no client can
                ' be read, the exception is swallowed and the list is built without a client
                ' filter.
                iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")
                strHaving &= " And tblGeleideAccControle.RelatieID=" & iRelatieID
                Dim sKlantInfo As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "Zoekcode").ToString
                sHuidigeSelectie = sHuidigeSelectie & " - Klant = " & sKlantInfo & Environment.NewLine
            Catch ex As Exception
            End Try
        End If
        strGroupBy = " GROUP BY tblGeleideAccControle.ID, tblGeleideAccControle.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, tblGeleideAccControle.Jaar"
        strOrderBy = " ORDER BY tblNAW.ZoekCode"
        ' WHERE filters instruction rows before grouping, while HAVING filters the grouped
        ' programmes.
        strSQL = strSelect & strWhere & strGroupBy & strHaving & strOrderBy

        ' Loaded into the field table that CleanTabs empties and the grouped view displays.
        PMdb.GetData(strSQL, PMdtWPs)

        If PMdtWPs.Rows.Count <> 0 Then

            '---------------------------------------------------------------------------------------
            'Create hashtable to optimize performance
            Dim ht As Hashtable = New Hashtable
            Dim sWPID As String = ""
            Dim sJaar As String = ""
            Dim sRelatieID As String = ""
            For Each rowWP As DataRow In PMdtWPs.Rows
                'Verzamel nodige info voor ID verantwoordelijken
                sWPID = rowWP("WPID").ToString
                sJaar = rowWP("Jaar").ToString
                sRelatieID = rowWP("RelatieID").ToString
                ' Example: WPID 57, year 2023 and client 812 give the key "57_2023_812". The
                ' responsibles loop builds the same key, so one lookup replaces searching the
                ' table for every responsible. A duplicate key makes Add throw and is skipped,
                ' keeping the first row.
                Dim sKey As String = sWPID & "_" & sJaar & "_" & sRelatieID
                Try
                    ht.Add(sKey, rowWP)
                Catch ex As Exception
                    'nothing
                End Try
            Next
            '---------------------------------------------------------------------------------------

            'Vullen van de verantwoordelijken op basis van gevonden werkprogramma's
            strSQL = " SELECT tblPersoneelEigen.PersoneelsId, tblGeleideAccControleVerantwoordelijken.WPID, Jaar, RelatieID, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid" &
                        " FROM ((tblGeleideAccControleVerantwoordelijken INNER JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)" &
                        " INNER JOIN tblGeleideAccControle ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                        " GROUP BY PersoneelsId, Type, tblGeleideAccControleVerantwoordelijken.WPID, Jaar, RelatieID"

            ' The responsibles query has no year or client filter; rows for programmes outside the
            ' current result find no key and are ignored.
            Dim dtVerantwoordelijken As New DataTable
            PMdb.GetData(strSQL, dtVerantwoordelijken)

            For Each rowVerantwoordelijken As DataRow In dtVerantwoordelijken.Rows

                'Verzamel nodige info voor ID verantwoordelijken
                sWPID = rowVerantwoordelijken("WPID").ToString
                sJaar = rowVerantwoordelijken("Jaar").ToString
                sRelatieID = rowVerantwoordelijken("RelatieID").ToString
                ' table.select was very slow!
                Dim sKey As String = sWPID & "_" & sJaar & "_" & sRelatieID
                Dim WPRow As DataRow = Nothing
                If ht.ContainsKey(sKey) Then
                    WPRow = TryCast(ht(sKey), DataRow)
                    ' Each staff code is appended as a line break, "- " and the code, so a column
                    ' reads line break "- ABC" line break "- DEF". The break before every entry is
                    ' what PersoonFilter relies on to match whole codes.
                    If rowVerantwoordelijken("Verantwoordelijkheid").ToString = "Uitvoerder" Then WPRow("Uitvoerders") = WPRow("Uitvoerders").ToString & Environment.NewLine & "- " & rowVerantwoordelijken("PersoneelsId").ToString
                    If rowVerantwoordelijken("Verantwoordelijkheid").ToString = "Controleur" Then WPRow("Controleurs") = WPRow("Controleurs").ToString & Environment.NewLine & "- " & rowVerantwoordelijken("PersoneelsId").ToString
                    If rowVerantwoordelijken("Verantwoordelijkheid").ToString = "Afwikkelaar" Then WPRow("Afwikkelaars") = WPRow("Afwikkelaars").ToString & Environment.NewLine & "- " & rowVerantwoordelijken("PersoneelsId").ToString
                End If

            Next
            PMdtWPs.AcceptChanges()

            ' The list reads programmes through this resource, whose Source is set further down to
            ' the filtered and sorted view.
            Dim dsGroup As CollectionViewSource = CType(Me.Resources("GroupSourceWPlijst"), CollectionViewSource)

            '---------------------------------------------------------------------------

            Dim sRowFilter As String = ""
            ' Status conditions use RowFilter syntax on the computed counts. A completed programme
            ' has no open settlement row, hence AantalAfwikkelingOpenstaand=0; the all option
            ' leaves the filter empty.
            If chkWPalles.IsChecked = True Then
                sHuidigeSelectie = sHuidigeSelectie & " - Alle werkprogramma's, ongefilterd" & Environment.NewLine
            ElseIf chkWPuitvOpen.IsChecked = True Then
                sRowFilter = "AantalUitvoerOpenstaand>0"
                sHuidigeSelectie = sHuidigeSelectie & " - Werkprogramma's met minimaal 1 instructie met onafgeronde uitvoering" & Environment.NewLine
            ElseIf chkWPcontrOpen.IsChecked = True Then
                sRowFilter = "AantalControleOpenstaand>0"
                sHuidigeSelectie = sHuidigeSelectie & " - Werkprogramma's met minimaal 1 instructie met onafgeronde controle" & Environment.NewLine
            ElseIf chkWPafwOpen.IsChecked = True Then
                sRowFilter = "AantalAfwikkelingOpenstaand>0"
                sHuidigeSelectie = sHuidigeSelectie & " - Werkprogramma's met minimaal 1 instructie met onafgeronde afwikkeling" & Environment.NewLine
            ElseIf chkWPafgerond.IsChecked = True Then 'Alleen afgeronde WPs
                sRowFilter = "AantalAfwikkelingOpenstaand=0"
                sHuidigeSelectie = sHuidigeSelectie & " - Afgeronde werkprogramma's (= alle instructies zijn afgewikkeld)" & Environment.NewLine
            End If
            ' The joiner is added in every case; the cleanup below removes it when one side stays
            ' empty. Example: "AantalUitvoerOpenstaand>0 AND " with no person filter becomes
            ' "AantalUitvoerOpenstaand>0", and " AND " alone becomes empty.
            sRowFilter &= " AND "

            ' Defaults for when no person option applies: the logged-in user with their own
            ' status.
            priv_iSelectedPersoonIDTab1 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab1 = priv_GebruikerStatus

            If chkUitvoerderIkke.IsChecked = True Then
                priv_iSelectedPersoonIDTab1 = App.PersoonID
                priv_SelectedPersoonGebruikerStatusTab1 = "UV"
                ' The "me" options match the user's staff code (PersoneelsID), because the
                ' responsible columns hold staff codes, not person IDs.
                sRowFilter &= PersoonFilter("Uitvoerders", App.PersoneelsID)
                sHuidigeSelectie &= " - Uitvoerder = " & App.PersoneelsID & Environment.NewLine
            ElseIf chkControleurIkke.IsChecked = True Then
                priv_iSelectedPersoonIDTab1 = App.PersoonID
                priv_SelectedPersoonGebruikerStatusTab1 = "CT"
                sRowFilter &= PersoonFilter("Controleurs", App.PersoneelsID)
                sHuidigeSelectie &= " - Controleur = " & App.PersoneelsID & Environment.NewLine
            ElseIf chkAfwikkelaarIkke.IsChecked = True Then
                priv_iSelectedPersoonIDTab1 = App.PersoonID
                priv_SelectedPersoonGebruikerStatusTab1 = "AW"
                sRowFilter &= PersoonFilter("Afwikkelaars", App.PersoneelsID)
                sHuidigeSelectie &= " - Afwikkelaar = " & App.PersoneelsID & Environment.NewLine

            ElseIf chkUitvoerderAnder.IsChecked = True Then
                Dim sPersoneelsID As String
                Try
                    ' If no other executor can be read, the filter and the new data source are
                    ' skipped and only the count and tooltip are refreshed; the controller and
                    ' settler branches below do the same.
                    priv_iSelectedPersoonIDTab1 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoonID")
                Catch ex As Exception
                    GoTo ToonResultaat
                End Try
                priv_SelectedPersoonGebruikerStatusTab1 = "UV"
                sPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoneelsId").ToString
                sRowFilter &= PersoonFilter("Uitvoerders", sPersoneelsID)
                sHuidigeSelectie &= " - Uitvoerder = " & sPersoneelsID & Environment.NewLine
            ElseIf chkControleurAnder.IsChecked = True Then
                Dim sPersoneelsID As String
                Try
                    priv_iSelectedPersoonIDTab1 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoonID")
                Catch ex As Exception
                    GoTo ToonResultaat
                End Try
                priv_SelectedPersoonGebruikerStatusTab1 = "CT"
                sPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoneelsId").ToString
                sRowFilter &= PersoonFilter("Controleurs", sPersoneelsID)
                sHuidigeSelectie &= " - Controleur = " & sPersoneelsID & Environment.NewLine
            ElseIf chkAfwikkelaarAnder.IsChecked = True Then
                Dim sPersoneelsID As String
                Try
                    priv_iSelectedPersoonIDTab1 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoonID")
                Catch ex As Exception
                    GoTo ToonResultaat
                End Try
                priv_SelectedPersoonGebruikerStatusTab1 = "AW"

                sPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoneelsId").ToString
                sRowFilter &= PersoonFilter("Afwikkelaars", sPersoneelsID)
                sHuidigeSelectie &= " - Afwikkelaar = " & sPersoneelsID & Environment.NewLine
            End If

            'Haal eventueel overgebleven dangling " AND " operators overbodig geworden door niet-ingevulde criteria weg:
            If sRowFilter.StartsWith(" AND ") Then sRowFilter = sRowFilter.Replace(" AND ", "")
            If sRowFilter.EndsWith(" AND ") Then sRowFilter = sRowFilter.Replace(" AND ", "")

            PMdtWPs.DefaultView.RowFilter = sRowFilter
            ' Search code first, then newest year, so a client's programmes sit together.
            PMdtWPs.DefaultView.Sort = "Zoekcode, Jaar DESC"

            RemoveHandler tbCtrl.SelectionChanged, AddressOf tbCtrl_SelectionChanged

            ' Setting Source points the resource's view at the filtered table view.
            dsGroup.Source = PMdtWPs.DefaultView

            'Selecteer eerste regel in de lijst
            lvwWPLijst.SelectedIndex = 0

        End If

ToonResultaat:
        ' Counts come from the list, so they reflect the row filter, not the number of rows
        ' fetched.
        If lvwWPLijst.Items.Count = 0 Then
            txtSelectieInfoTab1.Text = "Op basis van uw selectie: geen werkprogramma's gevonden"
        ElseIf lvwWPLijst.Items.Count = 1 Then
            txtSelectieInfoTab1.Text = "Op basis van uw selectie: 1 werkprogramma gevonden"
        Else
            txtSelectieInfoTab1.Text = "Op basis van uw selectie: " & lvwWPLijst.Items.Count.ToString & " werkprogramma's gevonden"
        End If
        If lvwWPLijst.HasItems Then
            lvwWPLijst.ToolTip = sHuidigeSelectie.TrimEnd & Environment.NewLine & Environment.NewLine & "Dubbelklik op een regel om het betreffende werkprogramma te openen"
        Else
            lvwWPLijst.ToolTip = "Geen resultaten"
        End If

        ' Reattached on every path, including the jumps to ToonResultaat.
        AddHandler tbCtrl.SelectionChanged, AddressOf tbCtrl_SelectionChanged

        ' cursor terug naar arrow
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Matches a whole "- code" entry in the responsibility text, either followed by a line
    ''' break or at the end of the text.
    ''' </summary>
    Private Function PersoonFilter(sKolom As String, sCode As String) As String
        ' Example for column Uitvoerders and code ABC: the first LIKE finds line break "- ABC"
        ' line break anywhere, the second finds line break "- ABC" at the very end. A value with
        ' entries ABD then ABC matches the second pattern, while searching for "AB" matches
        ' neither, because the code must be followed by a break or the end.
        Return "(" & sKolom & " Like '%" & Environment.NewLine & "- " & sCode & Environment.NewLine & "%' OR " &
               sKolom & " Like '%" & Environment.NewLine & "- " & sCode & "')"
    End Function

    ''' <summary>
    ''' Opens the programme of the clicked row. Walking up the visual tree from the clicked element
    ''' stops at the first ListViewItem, so double-clicks on headers or empty space do nothing.
    ''' Values are read from the list's selected row, which the first click has selected;
    ''' instruction and note IDs are passed as 0.
    ''' </summary>
    Private Sub lvwWPLijst_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        If lvwWPLijst.Items.Count = 0 Then Exit Sub

        Dim dep As DependencyObject = TryCast(e.OriginalSource, DependencyObject)

        If dep IsNot Nothing Then
            While dep IsNot Nothing
                If TypeOf dep Is ListViewItem Then
                    'Directe opening van het werkprogramma
                    Try

                        ' Results are converted implicitly to Integer; a missing selection or
                        ' value shows up as an exception and is reported below.
                        Dim Relatieid As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPLijst), "RelatieID")
                        Dim APJaar As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPLijst), "Jaar")
                        Dim ZoekCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPLijst), "Zoekcode").ToString
                        Dim BedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWPLijst), "BedrijfsNaam").ToString

                        SelectWPInfrmAuditPlan(Relatieid, ZoekCode, BedrijfsNaam, APJaar, 0, 0, priv_iSelectedPersoonIDTab1, priv_SelectedPersoonGebruikerStatusTab1)

                    Catch ex As Exception
                        PMmisc.msgBoxError("Het werkprogramma kon niet worden geopend." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                    End Try
                    Exit While
                End If
                dep = VisualTreeHelper.GetParent(dep)
            End While
        End If

    End Sub
#End Region

#Region "Vullen Tab Instructies (Treeview)"

    ''' <summary>
    ''' Collects the instructions-tab filters into strWhereinstructies as fragments that each start
    ''' with " AND ", because they are appended after a WHERE clause that already holds a condition.
    ''' The same fragment is reused when a year node is expanded, and the person and status stored
    ''' for Tab2 go to the tree helper and the opened window.
    ''' </summary>
    Private Sub VulTreeViewInstructies()

        'Tab 2: Instructies

        'Wis alle items in de lijst
        tvWerkinstructiesKlant.Items.Clear()

        ' The description starts afresh for each search and gains one line per active filter.
        sTab2SelectieInfo = "Huidige lijst toont: " & Environment.NewLine

        ' Resets all search state so nothing from the previous search remains in the shared
        ' fragment.
        strWhereinstructies = ""
        iJaarInstructies = 0
        iRelatieIDinstructies = 0
        sInstructieIDinstructies = ""
        If chkKlant.IsChecked = True Then
            Try
                iRelatieIDinstructies = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")
                ' An unreadable client selection skips the client condition silently;
                ' iRelatieIDinstructies then stays 0.
                strWhereinstructies &= " AND tblGeleideAccControle.RelatieID=" & iRelatieIDinstructies
                Dim sKlantInfo As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "Zoekcode").ToString
                sTab2SelectieInfo &= " - Klant = " & sKlantInfo & Environment.NewLine
            Catch ex As Exception
            End Try
        End If

        If chkInstructie.IsChecked = True Then
            Try
                sInstructieIDinstructies = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbInstructie), "SubSubRubriekId").ToString
                If sInstructieIDinstructies <> "" Then
                    ' Single quotes are doubled because the code becomes a text literal in the
                    ' SQL.
                    strWhereinstructies &= " AND SubSubRubriekId='" & sInstructieIDinstructies.Replace("'", "''") & "'"
                    sTab2SelectieInfo &= " - Instructie = " & sInstructieIDinstructies & Environment.NewLine
                End If
            Catch ex As Exception
            End Try
        End If

        priv_iSelectedPersoonIDTab2 = App.PersoonID
        priv_SelectedPersoonGebruikerStatusTab2 = priv_GebruikerStatus

        If chkUitvoerderIkke.IsChecked = True Then
            priv_iSelectedPersoonIDTab2 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab2 = "UV"

            ' The condition tests the LEFT JOINed responsibles table, so only programmes with a
            ' matching responsible row remain.
            strWhereinstructies &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab2 & " AND Type='Uitvoerder'"
            sTab2SelectieInfo &= " - Uitvoerder = " & App.PersoneelsID & Environment.NewLine

        ElseIf chkControleurIkke.IsChecked = True Then
            priv_iSelectedPersoonIDTab2 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab2 = "CT"

            strWhereinstructies &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab2 & " AND Type='Controleur'"
            sTab2SelectieInfo &= " - Controleur = " & App.PersoneelsID & Environment.NewLine

        ElseIf chkAfwikkelaarIkke.IsChecked = True Then
            priv_iSelectedPersoonIDTab2 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab2 = "AW"

            strWhereinstructies &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab2 & " AND Type='Afwikkelaar'"
            sTab2SelectieInfo &= " - Afwikkelaar = " & App.PersoneelsID & Environment.NewLine

        ElseIf chkUitvoerderAnder.IsChecked = True Then
            priv_iSelectedPersoonIDTab2 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoonID")
            priv_SelectedPersoonGebruikerStatusTab2 = "UV"

            strWhereinstructies &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab2 & " AND Type='Uitvoerder'"

            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoneelsId").ToString
            sTab2SelectieInfo &= " - Uitvoerder = " & sPersoneelsID & Environment.NewLine
        ElseIf chkControleurAnder.IsChecked = True Then
            priv_iSelectedPersoonIDTab2 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoonID")
            priv_SelectedPersoonGebruikerStatusTab2 = "CT"

            strWhereinstructies &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab2 & " AND Type='Controleur'"

            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoneelsId").ToString
            sTab2SelectieInfo &= " - Controleur = " & sPersoneelsID & Environment.NewLine
        ElseIf chkAfwikkelaarAnder.IsChecked = True Then
            priv_iSelectedPersoonIDTab2 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoonID")
            priv_SelectedPersoonGebruikerStatusTab2 = "AW"

            strWhereinstructies &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab2 & " AND Type='Afwikkelaar'"

            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoneelsId").ToString
            sTab2SelectieInfo &= " - Afwikkelaar = " & sPersoneelsID & Environment.NewLine
        End If

        ' Unlike the programmes tab, status is applied per instruction row in SQL, e.g. the
        ' open-execution option keeps only rows with UitvoerAfgerond=0.
        If chkWPalles.IsChecked = True Then
            sTab2SelectieInfo &= " - Alle instructies, ongeacht status" & Environment.NewLine
        ElseIf chkWPuitvOpen.IsChecked = True Then
            strWhereinstructies &= " AND UitvoerAfgerond=0"
            sTab2SelectieInfo &= " - Instructies met onafgeronde uitvoering" & Environment.NewLine
        ElseIf chkWPcontrOpen.IsChecked = True Then
            strWhereinstructies &= " AND ControleAfgerond=0"
            sTab2SelectieInfo &= " - Instructies met onafgeronde controle" & Environment.NewLine
        ElseIf chkWPafwOpen.IsChecked = True Then
            strWhereinstructies &= " AND Afgerond=0"
            sTab2SelectieInfo &= " - Instructies met onafgeronde afwikkeling" & Environment.NewLine
        ElseIf chkWPafgerond.IsChecked = True Then
            strWhereinstructies &= " AND Afgerond<>0"
            sTab2SelectieInfo &= " - Afgewikkelde instructies" & Environment.NewLine
        End If

        ' Runs the queries and builds the tree with the fragment just assembled.
        VulTreeViewKlantenLaag()

    End Sub

    ''' <summary>
    ''' Builds the top two tree levels. Three queries fetch the clients, one row per programme per
    ''' client and year, and programme-level responsibles (InstructieID=0). The tables replace
    ''' everything in dsTreeView, a client node is added per client row with a search code, and the
    ''' helper adds that client's year nodes. The year nodes are then counted for the summary.
    ''' </summary>
    Private Sub VulTreeViewKlantenLaag()
        'Aanmaken van een scherm om een update van text te bieden
        Dim frmWacht As New frmMsgBox

        frmWacht.txtProcedureInfo.Text = "Verzamelen van werkprogramma's..."
        frmWacht.txtMsg.Text = "De applicatie verzamelt en analyseert de gewenste werkprogramma's. Een ogenblik geduld a.u.b."
        frmWacht.Show()
        PMmisc.DoEvents()

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Eerste query: de klanten
        strSelectinstructies = " SELECT Zoekcode + ' - ' + BedrijfsNaam  AS GroupItem, tblGeleideAccControle.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam" &
                                " FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                                 " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
                                 " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
                                " WHERE BedrijfsNaam<>''"
        ' Appended to the shared fragment itself, so the year also applies to the programme query
        ' and later year-node expansions; VulTreeViewInstructies reset the fragment, so it appears
        ' only once.
        If priv_iGeselecteerdJaar <> 0 Then strWhereinstructies &= " AND tblGeleideAccControle.Jaar = " & priv_iGeselecteerdJaar
        strGroupByinstructies = " GROUP BY tblGeleideAccControle.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam"
        strOrderByinstructies = " ORDER BY tblNAW.ZoekCode"
        strSQLinstructies = strSelectinstructies & strWhereinstructies & strGroupByinstructies & strOrderByinstructies
        ' Named, because dsTreeView and the tree helper look tables up by name.
        Dim dtKlanten As New DataTable("Klanten")
        PMdb.GetData(strSQLinstructies, dtKlanten)

        'Tweede query: jaren ophalen
        strSelectinstructies = " SELECT Jaar, tblGeleideAccControle.ID AS WPID, tblGeleideAccControle.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam" &
                                " FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                                " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
                                " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
                                " WHERE BedrijfsNaam<>''"
        strGroupByinstructies = " GROUP BY Jaar, tblGeleideAccControle.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, tblGeleideAccControle.ID"
        strOrderByinstructies = " ORDER BY Jaar DESC"
        strSQLinstructies = strSelectinstructies & strWhereinstructies & strGroupByinstructies & strOrderByinstructies
        Dim dtJaren As New DataTable("Jaren")
        ' One row per programme with client and year; the year-node handler selects from this
        ' table by client and year to find programme IDs.
        PMdb.GetData(strSQLinstructies, dtJaren)

        'Volgende query betreft de tabel met verantwoordelijken op werkprogrammaniveau.
        strSelectinstructies = " SELECT tblGeleideAccControle.ID AS WPID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid" &
                                " FROM ((tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID)" &
                                     " LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)" &
                                " WHERE tblGeleideAccControleVerantwoordelijken.InstructieID=0"
        ' Programme-level responsibles ignore strWhereinstructies; only client and year narrow
        ' them.
        strGroupByinstructies = " GROUP BY tblGeleideAccControle.ID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblGeleideAccControleVerantwoordelijken.Type"

        If iRelatieIDinstructies <> 0 Then
            strSelectinstructies &= " And RelatieID=" & iRelatieIDinstructies
        End If

        If priv_iGeselecteerdJaar <> 0 Then
            strSelectinstructies &= " AND tblGeleideAccControle.Jaar = " & priv_iGeselecteerdJaar
        End If

        strSQLinstructies = strSelectinstructies & strGroupByinstructies
        Dim dtWPVerantwoordelijken As New DataTable("WPVerantwoordelijken")
        PMdb.GetData(strSQLinstructies, dtWPVerantwoordelijken)

        'Verwijder oude tabellen
        While dsTreeView.Tables.Count > 0
            ' Removes tables from the front until none remain, so the names are free for the
            ' additions below.
            Dim dtSubSub As DataTable = dsTreeView.Tables(0)
            If dsTreeView.Tables.CanRemove(dtSubSub) Then dsTreeView.Tables.Remove(dtSubSub)
        End While

        'Populeren van de dataset
        dsTreeView.Tables.Add(dtKlanten)
        dsTreeView.Tables.Add(dtJaren)
        dsTreeView.Tables.Add(dtWPVerantwoordelijken)

        'De uiteindelijke populeer-methode, met de hulpobject-methode.
        Try

            ' Client rows with a null search code get no node.
            For Each rowklant As DataRow In dsTreeView.Tables("Klanten").Rows
                If rowklant("Zoekcode") IsNot DBNull.Value Then
                    'Maken van eerste treeLaag (klantniveau)
                    Dim tviKlant As New TreeViewItem()
                    tviKlant.Header = rowklant("GroupItem").ToString
                    ' A client node's Tag is "1 - " followed by the RelatieID; the expand handler reads
                    ' it back from the parent of a year node.
                    tviKlant.Tag = "1 - " & rowklant("RelatieID").ToString
                    tviKlant.IsExpanded = False
                    ' FindResource throws when the style is missing; the surrounding Catch then
                    ' reports it as a data error.
                    Dim tvStyle As Style = CType(Me.FindResource("PMTreeViewItemRubrieken_KlantenStyle"), Style)
                    tviKlant.Style = tvStyle
                    'add tree item and its style to treeview
                    tvWerkinstructiesKlant.Items.Add(tviKlant)
                    ' The helper receives the whole data set and the client's search code to
                    ' attach that client's year nodes.
                    PMtvRubrieken.PopulateTreeJaren(tvWerkinstructiesKlant, dsTreeView, tviKlant, rowklant("Zoekcode").ToString)
                End If
            Next

            Dim iTel As Integer = 0
            Try
                ' Counts the year nodes under all clients and reports that number as work
                ' programmes.
                For Each tviKlantItem As TreeViewItem In tvWerkinstructiesKlant.Items
                    If tviKlantItem.HasItems Then
                        For Each child As TreeViewItem In tviKlantItem.Items
                            'Tellen van de werkprogramma's (jaarregels).
                            iTel += 1
                        Next
                    End If
                Next
            Catch ex As Exception

            End Try

            If iTel <> 0 Then
                If iTel = 1 Then
                    txtSelectieInfoTab2.Text = "Op basis van uw selectie: 1 werkprogramma gevonden"
                Else
                    txtSelectieInfoTab2.Text = "Op basis van uw selectie: " & iTel.ToString & " werkprogramma's gevonden"
                End If
                tvWerkinstructiesKlant.ToolTip = sTab2SelectieInfo.TrimEnd & Environment.NewLine & Environment.NewLine & "Dubbelklik op de jaarregel óf een specifieke instructie om het betreffende werkprogramma te openen"
            Else
                txtSelectieInfoTab2.Text = "Op basis van uw selectie: geen werkprogramma's gevonden"
                tvWerkinstructiesKlant.ToolTip = "Geen resultaten"
            End If

        Catch ex As Exception
            ' The cursor is reset before the message; the wait window is closed after the Try in
            ' either case.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine &
                               "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        frmWacht.Close()

        'Setting cursor to pijl
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Right-click selects and focuses the node under the pointer, located by position; any error
    ''' is ignored.
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            'Bepalen welke knoop is aangeklikt en die selecteren
            Dim clickedPoint As Point = e.GetPosition(tvWerkinstructiesKlant)
            Dim tviNieuw As New TreeViewItem
            Dim PMtvIitm As TreeViewItem = PMtvRubrieken.GetTreeViewItem(tvWerkinstructiesKlant, clickedPoint)
            PMtvIitm.IsSelected = True

            Dim sSelectedRubrType As String = PMtvIitm.Tag.ToString.Substring(0, 1)
            PMtvIitm.Focus()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads instructions on demand. A press on a collapsed year node (Tag starting with "2") that
    ''' has fewer than two children fetches instruction rows, their texts and their per-instruction
    ''' responsibles for that client and year, combined with the filters of the last search. The
    ''' tables replace their predecessors in dsTreeView, and the helper adds every matching
    ''' programme's instructions under the node.
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        'Bij de jaarlaag van de treeview worden de instructies van het werkprogramma ingelezen.

        If tvWerkinstructiesKlant.Items.Count <> 0 Then

            'Populeren van gegevens voor uitklapbaar.
            Dim frmWacht As New frmMsgBox
            ' Found by pointer position, since in this preview event the tree has not yet handled
            ' the click.
            Dim PMtvIitm As TreeViewItem = PMtvRubrieken.GetTreeViewItem(Me.tvWerkinstructiesKlant, e.GetPosition(Me.tvWerkinstructiesKlant))
            If PMtvIitm IsNot Nothing Then
                If PMtvIitm.Tag.ToString.Substring(0, 1) = "2" Then 'Jaarlaag
                    frmWacht.txtProcedureInfo.Text = "Verzamelen van instructielijst..."
                    frmWacht.txtMsg.Text = "De applicatie verzamelt en analyseert de gewenste instructies. Een ogenblik geduld a.u.b."
                    frmWacht.Show()
                    PMmisc.DoEvents()

                    ' cursor op "in afwachting"
                    Me.Cursor = Cursors.Wait
                    Mouse.OverrideCursor = Me.Cursor

                    Try

                        ' Skips nodes that are expanded or already hold two or more children, so a
                        ' filled year is not queried again.
                        If PMtvIitm.IsExpanded = False AndAlso PMtvIitm.Items.Count < 2 Then
                            Dim parentPMtvIitm As TreeViewItem = TryCast(PMtvIitm.Parent, TreeViewItem)
                            ' A year node's Header is the year itself. Its parent is the client
                            ' node, whose Tag holds "1 - " followed by the RelatieID.
                            Dim iSelectedRubrHeader As Integer = CInt(PMtvIitm.Header.ToString)
                            ' Example: a client Tag "1 - 812" gives 812 from position 4, and a
                            ' header "2023" gives the year, so the condition reads RelatieID=812
                            ' AND Jaar=2023.
                            Dim iSelectedRubrTag As Long = CLng(parentPMtvIitm.Tag.ToString.Substring(4))
                            Dim strWhere As String = " AND tblGeleideAccControle.RelatieID=" & iSelectedRubrTag & " AND Jaar=" & iSelectedRubrHeader
                            strSelectinstructies = " SELECT tblNAW.Zoekcode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID AS WPID, RubriekSjabloon, IDRubr, CASE WHEN SubRubriekId Is Null THEN '' ELSE SubRubriekId END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekId Is Null OR SubRubriekId='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond" &
                                                    " FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                                                    " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
                                                    " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
                                                    " WHERE Zoekcode<>''"
                            strGroupByinstructies = " GROUP BY tblNAW.ZoekCode, tblGeleideAccControle.Jaar, tblGeleideAccControle.ID, RubriekSjabloon, IDRubr, SubRubriekId, SubRubriekOmschrijving, SubSubRubriekId, UitvoerAfgerond, ControleAfgerond, Afgerond"
                            strOrderByinstructies = " ORDER BY SubSubRubriekId"
                            ' strWhereinstructies follows WHERE Zoekcode<>'' here, so its " AND "
                            ' fragments fit directly.
                            strSQLinstructies = strSelectinstructies & strWhereinstructies & strWhere & strGroupByinstructies & strOrderByinstructies
                            Dim dtSubSubRubrieken As New DataTable("SubSubRubrieken")
                            PMdb.GetData(strSQLinstructies, dtSubSubRubrieken)

                            'SubSubOmschrijving
                            strSelectinstructies = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID" &
                                                    " FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)" &
                                                    " INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)" &
                                                    " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID" &
                                                    " WHERE IDRubr<>0"
                            strSQLinstructies = strSelectinstructies & strWhereinstructies & strWhere
                            Dim dtSubSubOmschrijving As New DataTable("SubSubOmschrijving")
                            PMdb.GetData(strSQLinstructies, dtSubSubOmschrijving)

                            'SubSubVerantwoordelijken
                            strSelectinstructies = " SELECT RubriekSjabloon, IDRubr, Instructie AS SubSubOmschrijving, InstructieID, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekId AS SubSubRubriekID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.PersoonID, tblPersoneelEigen.NaamPersoneel, tblGeleideAccControleVerantwoordelijken.Type AS Verantwoordelijkheid" &
                                                    " FROM (((tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID) " &
                                                            " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccContrRubrieken.IDRubr = tblGeleideAccControleVerantwoordelijken.InstructieID)" &
                                                            " LEFT JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID)" &
                                                    " WHERE IDRubr<>0"
                            ' This query joins responsibles on the instruction ID, not the
                            ' programme ID, so the person condition in strWhereinstructies applies
                            ' to instruction-level responsibles here, while the other two queries
                            ' test rows joined by programme ID.
                            strSQLinstructies = strSelectinstructies & strWhereinstructies & strWhere
                            Dim dtSubSubVerantwoordelijken As New DataTable("SubSubVerantwoordelijken")
                            PMdb.GetData(strSQLinstructies, dtSubSubVerantwoordelijken)

                            Try ' remove old layer 3 table
                                ' Tables(name) returns Nothing for an absent name and CanRemove is
                                ' then false, so the first expansion after a search removes
                                ' nothing.
                                Dim OldtableL3 = dsTreeView.Tables("SubSubRubrieken")
                                If dsTreeView.Tables.CanRemove(OldtableL3) Then
                                    dsTreeView.Tables.Remove(OldtableL3)
                                End If
                                Dim OldtableL4 = dsTreeView.Tables("SubSubOmschrijving")
                                If dsTreeView.Tables.CanRemove(OldtableL4) Then
                                    dsTreeView.Tables.Remove(OldtableL4)
                                End If
                                Dim OldtableP15 = dsTreeView.Tables("SubSubVerantwoordelijken")
                                If dsTreeView.Tables.CanRemove(OldtableP15) Then
                                    dsTreeView.Tables.Remove(OldtableP15)
                                End If
                            Catch ex As Exception
                            End Try

                            dsTreeView.Tables.Add(dtSubSubRubrieken)
                            dsTreeView.Tables.Add(dtSubSubOmschrijving)
                            dsTreeView.Tables.Add(dtSubSubVerantwoordelijken)

                            Dim iSelectedLevel3Header As Integer = PMtvIitm.Tag.ToString.Substring(4)
                            Dim iParentJaar As Integer = PMtvIitm.Header

                            frmWacht.txtMsg.Text = "De applicatie verzamelt en analyseert de gewenste instructies. Een ogenblik geduld a.u.b."
                            frmWacht.Show()
                            PMmisc.DoEvents()

                            ' cursor op "in afwachting"
                            Me.Cursor = Cursors.Wait
                            Mouse.OverrideCursor = Me.Cursor

                            ' Several programmes can share client and year, so each matching
                            ' programme ID is passed to the helper, each adding its instructions
                            ' under the same year node.
                            Dim dwiArr_WP() As DataRow = dsTreeView.Tables("Jaren").Select("RelatieID=" & iSelectedRubrTag & " AND Jaar=" & iSelectedRubrHeader & "")

                            For j As Integer = 0 To dwiArr_WP.Length - 1

                                Dim iWPID As Long = dwiArr_WP(j).Item("WPID")
                                Call PMtvRubrieken.PopulateTreeSubSubRubriekenAPSelecties(tvWerkinstructiesKlant, dsTreeView, PMtvIitm, iWPID, priv_iSelectedPersoonIDTab2, priv_SelectedPersoonGebruikerStatusTab2)
                            Next

                        End If

                    Catch ex As Exception
                        'Stil grace
                    End Try

                End If
            End If
            ' Closed, and the cursor reset, after every press on a non-empty tree, whether or not
            ' a year node was loaded.
            frmWacht.Close()

            ' cursor op pijl
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Opens a programme from the tree. Client nodes ("1") and type "3" nodes do nothing; a year
    ''' node ("2") opens the programme for the client ID in its Tag and the year in its Header; an
    ''' instruction node ("4") looks up that instruction's year and client and passes its ID. Any
    ''' error, such as no selected node, ends the handler silently.
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        'Verzamelen gegevens
        Try

            Dim tvwItem As TreeViewItem = tvWerkinstructiesKlant.SelectedItem
            Select Case tvwItem.Tag.ToString.Substring(0, 1)
                Case "1", "3"
                    Exit Try
                Case "2"

                    Dim iSelectedAPJaar As Integer = tvwItem.Header
                    Dim iSelectedKlantID As Integer = tvwItem.Tag.ToString.Substring(4)
                    Dim sZoekcode As String = PMdb.GetValue("Zoekcode", "tblNAW", "RelatieID=" & iSelectedKlantID).ToString
                    Dim sBedrijfsNaam As String = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iSelectedKlantID).ToString
                    SelectWPInfrmAuditPlan(iSelectedKlantID, sZoekcode, sBedrijfsNaam, iSelectedAPJaar, 0, 0, priv_iSelectedPersoonIDTab2, priv_SelectedPersoonGebruikerStatusTab2)

                Case "4"
                    'Directe opening van het werkprogramma bij de instructie
                    Dim iSelectedInstructieID As Integer = tvwItem.Tag.ToString.Substring(4)
                    ' The instruction ID is the IDRubr taken from position 4 of the Tag.
                    Dim iSelectedAPJaar As Integer = PMdb.GetValue("Jaar", "vwAuditPlanInstructies", "IDRubr=" & iSelectedInstructieID)
                    Dim iSelectedKlantID As Integer = PMdb.GetValue("RelatieID", "vwAuditPlanInstructies", "IDRubr=" & iSelectedInstructieID)
                    Dim sZoekcode As String = PMdb.GetValue("Zoekcode", "tblNAW", "RelatieID=" & iSelectedKlantID).ToString
                    Dim sBedrijfsNaam As String = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iSelectedKlantID).ToString
                    SelectWPInfrmAuditPlan(iSelectedKlantID, sZoekcode, sBedrijfsNaam, iSelectedAPJaar, iSelectedInstructieID, 0, priv_iSelectedPersoonIDTab2, priv_SelectedPersoonGebruikerStatusTab2)

            End Select

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "Vullen Tab Aantekeningen (Listview)"

    ''' <summary>
    ''' Refills the notes tab's author and type combos from notes joined as in
    ''' priv_strFROM_Aantekeningen, limited to the selected year unless "Alle jaren" is chosen. Each
    ''' combo keeps its previous pick when the new list has rows, the author by PersoonID and the
    ''' type by name; an empty list disables the combo.
    ''' </summary>
    Private Sub VulComboBoxenAantekeningen()

        Dim sSQL As String = ""
        Dim sSELECT As String = ""
        Dim sWHERE As String = ""
        Dim sGROUPBY As String = ""
        Dim sHAVING As String = ""
        Dim sORDERBY As String = ""

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Push huidige selectie van Auteur:
        Dim iDoorAantekeningID As Integer = Nothing
        If TypeOf (cmbAPauteur.SelectedItem) Is DataRowView Then
            iDoorAantekeningID = DirectCast(cmbAPauteur.SelectedItem, DataRowView).Row.Field(Of Int32)("DoorAantekeningID")
        End If

        cmbAPauteur.IsEnabled = True
        sSELECT = " SELECT tblPersoneelEigen.PersoonID AS DoorAantekeningID, tblPersoneelEigen.PersoneelsId AS DoorAantekening"

        sGROUPBY = " GROUP BY tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId"
        sHAVING = " HAVING tblPersoneelEigen.PersoonID Is Not Null"
        sORDERBY = " ORDER BY tblPersoneelEigen.PersoneelsId"

        Try
            If TypeOf (cmbAPjaar.SelectedItem) Is System.Data.DataRowView Then
                ' Compared as text because the year column is a VARCHAR; the formatted value
                ' becomes a numeric literal in the WHERE clause.
                If DirectCast(cmbAPjaar.SelectedItem, System.Data.DataRowView).Row.Field(Of String)("Jaar") <> "Alle jaren" Then
                    sWHERE = String.Format(" WHERE (tblAandachtspunten.Jaar = {0})", DirectCast(cmbAPjaar.SelectedItem, DataRowView).Row.Field(Of String)("Jaar"))
                    ' Anything appended here is discarded when VulAantekeningenLijst restarts the
                    ' description.
                    priv_sTab3SelectieInfo &= String.Format("{0} - AP jaar: {1}", Environment.NewLine, DirectCast(cmbAPjaar.SelectedItem, DataRowView).Row.Field(Of String)("Jaar"))
                End If
            End If
        Catch ex As Exception
        End Try

        sSQL = sSELECT & priv_strFROM_Aantekeningen & sWHERE & sGROUPBY & sHAVING & sORDERBY

        Try
            Dim dtAPauteur As New DataTable
            PMdb.GetData(sSQL, dtAPauteur)
            cmbAPauteur.DataContext = dtAPauteur
            cmbAPauteur.DisplayMemberPath = dtAPauteur.Columns("DoorAantekening").ToString
            cmbAPauteur.SelectedValuePath = dtAPauteur.Columns("DoorAantekeningID").ToString
            ' Cleared first, so an author missing from the new list does not stay selected.
            cmbAPauteur.SelectedIndex = -1

            'Al of geen items, selectie hetzelfde houden
            If dtAPauteur.Rows.Count > 0 Then
                If iDoorAantekeningID <> Nothing Then
                    cmbAPauteur.SelectedValue = iDoorAantekeningID
                Else
                    cmbAPauteur.SelectedIndex = -1
                End If
            Else
                'Geen auteurs: filter uitschakelen.
                cmbAPauteur.SelectedIndex = -1
                cmbAPauteur.IsEnabled = False
            End If

        Catch ex As Exception
            'stil grace
        End Try

        ' Read as text before rebinding; an empty string means no type was selected.
        Dim sSoort As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAPtype), "Soort").ToString
        cmbAPtype.IsEnabled = True
        sSELECT = " SELECT tblAandachtspuntenTypen.Type AS Soort"
        sGROUPBY = " GROUP BY tblAandachtspuntenTypen.Type"
        sHAVING = " HAVING tblAandachtspuntenTypen.Type Is Not Null"
        sORDERBY = " ORDER BY tblAandachtspuntenTypen.Type"
        sSQL = sSELECT & priv_strFROM_Aantekeningen & sWHERE & sGROUPBY & sHAVING & sORDERBY
        Try
            Dim dtAPtype As New DataTable
            PMdb.GetData(sSQL, dtAPtype)
            cmbAPtype.DataContext = dtAPtype
            cmbAPtype.DisplayMemberPath = dtAPtype.Columns("Soort").ToString
            cmbAPtype.SelectedValuePath = dtAPtype.Columns("Soort").ToString

            'zelfde methode
            If dtAPtype.Rows.Count > 0 Then
                If sSoort <> "" Then
                    cmbAPtype.SelectedValue = sSoort
                Else
                    cmbAPtype.SelectedIndex = -1
                End If
            Else
                cmbAPtype.IsEnabled = False
                cmbAPtype.SelectedIndex = -1
            End If

        Catch ex As Exception
            'stil grace
        End Try

        ' cursor op pijl
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Clears author, type and text filters without searching; the list only changes at the next
    ''' search.
    ''' </summary>
    Private Sub cmdFilterResetten_Click(sender As Object, e As RoutedEventArgs)
        cmbAPauteur.SelectedIndex = -1
        cmbAPtype.SelectedIndex = -1
        txtAPZoekTekst.Text = ""
    End Sub

    ''' <summary>
    ''' Builds and runs the note query. With a responsible option ticked, the FROM clause adds a
    ''' LEFT JOIN to programme responsibles and a person and role condition; otherwise the shared
    ''' FROM constant without that join is used, so notes are not repeated per responsible row.
    ''' Year, client, author, type and text conditions follow as " AND " fragments.
    ''' </summary>
    Private Sub VulAantekeningenLijst()

        'Tabpage ['Alle aantekeningen']#############################################
        Dim sSQL As String = ""
        Dim sSELECT As String = ""
        Dim sWHERE As String = ""
        Dim sGROUPBY As String = ""
        Dim sAPjaar As String = ""
        Dim sKlant As String = ""
        Dim sAPauteur As String = ""
        Dim sHAVING As String = ""
        Dim sAPsoort As String = ""
        Dim sAPzoekParameter As String = ""
        Dim sVerantwoordelijke As String = ""
        Dim sFROM As String = ""
        Dim sORDERBY As String = ""

        priv_sTab3SelectieInfo = "Huidige lijst toont: " & Environment.NewLine

        sORDERBY = " ORDER BY DatumAantekening DESC, ZoekCode"

        sSELECT = " SELECT tblAandachtspunten.Aand_id AS ID, tblAandachtspunten.GekoppeldeInstructieID, tblGeleideAccContrRubrieken.IDRubr," _
                  & " (CASE WHEN dbo.tblAandachtspunten.Voltooid <>0 THEN 'x' ELSE '-' END) AS Voltooid," _
                  & " tblAandachtspuntenTypen.Type AS Soort," _
                  & " tblAandachtspunten.Datum AS DatumAantekening," _
                  & " tblAandachtspunten.Jaar AS APjaar, tblAandachtspunten.RelatieID," _
                  & " tblNAW.ZoekCode," _
                  & " tblNAW.BedrijfsNaam, Klanten.KlantNr, tblPersoneelEigen.PersoneelsId AS DoorAantekening," _
                  & " CASE WHEN tblAandachtspunten.Notitie Is Null THEN '' ELSE CONVERT(Varchar(500), tblAandachtspunten.Notitie) END AS Aantekening," _
                  & " CASE WHEN tblAandachtspunten.Reactie Is Null THEN '' ELSE CONVERT(Varchar(500), tblAandachtspunten.Reactie) END AS Reactie," _
                  & " tblPersoneelEigen_1.PersoneelsId AS DoorReactie," _
                  & " tblAandachtspunten.Datum2 AS DatumReactie," _
                  & " tblGeleideAccContrRubrieken.RubriekSjabloon AS RubriekSchema," _
                  & " tblGeleideAccContrRubrieken.HoofdRubriekId," _
                  & " tblGeleideAccContrRubrieken.SubRubriekId," _
                  & " tblGeleideAccContrRubrieken.SubSubRubriekId AS InstructieID," _
                  & " CASE WHEN tblGeleideAccContrRubrieken.Instructie Is Null THEN '' ELSE CONVERT(Varchar(500), tblGeleideAccContrRubrieken.Instructie) END AS Instructie"

        sFROM = " FROM dbo.tblAandachtspunten LEFT JOIN tblAandachtspuntenTypen ON" _
            & " tblAandachtspunten.TypeID = tblAandachtspuntenTypen.ID INNER JOIN" _
            & " tblGeleideAccContrRubrieken ON tblAandachtspunten.GekoppeldeInstructieID = tblGeleideAccContrRubrieken.IDRubr" _
            & " INNER JOIN tblGeleideAccControle ON tblGeleideAccContrRubrieken.ID = tblGeleideAccControle.ID" _
            & " INNER JOIN tblNAW ON tblNAW.RelatieID = tblAandachtspunten.RelatieID INNER JOIN Klanten ON" _
            & " Klanten.RelatieID = tblNAW.RelatieID LEFT JOIN tblPersoneelEigen ON tblAandachtspunten.Door1 = tblPersoneelEigen.PersoonID" _
            & " LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblAandachtspunten.Door2 = tblPersoneelEigen_1.PersoonID" _
            & " LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID"

        ' A condition every joined note meets, letting each later filter start with " AND ".
        sWHERE = " WHERE tblAandachtspunten.Aand_id Is Not Null"

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Nothing on a Long gives 0; the branches below set the real value.
        priv_iSelectedPersoonIDTab3 = Nothing
        priv_SelectedPersoonGebruikerStatusTab3 = ""
        If chkUitvoerderIkke.IsChecked = True Then
            priv_iSelectedPersoonIDTab3 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab3 = "UV"
            ' Kept in its own variable and appended last, after the other filters.
            sVerantwoordelijke &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab3 & " AND tblGeleideAccControleVerantwoordelijken.Type='Uitvoerder'"
            priv_sTab3SelectieInfo &= " - Uitvoerder = " & App.PersoneelsID & Environment.NewLine
        ElseIf chkControleurIkke.IsChecked = True Then
            priv_iSelectedPersoonIDTab3 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab3 = "CT"
            sVerantwoordelijke &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab3 & " AND tblGeleideAccControleVerantwoordelijken.Type='Controleur'"
            priv_sTab3SelectieInfo &= " - Controleur = " & App.PersoneelsID & Environment.NewLine
        ElseIf chkAfwikkelaarIkke.IsChecked = True Then
            priv_iSelectedPersoonIDTab3 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab3 = "AW"
            sVerantwoordelijke &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab3 & " AND tblGeleideAccControleVerantwoordelijken.Type='Afwikkelaar'"
            priv_sTab3SelectieInfo &= " - Afwikkelaar = " & App.PersoneelsID & Environment.NewLine
        ElseIf chkUitvoerderAnder.IsChecked = True Then
            priv_iSelectedPersoonIDTab3 = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoonID"))
            priv_SelectedPersoonGebruikerStatusTab3 = "UV"
            sVerantwoordelijke &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab3 & " AND tblGeleideAccControleVerantwoordelijken.Type='Uitvoerder'"
            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoneelsId").ToString
            priv_sTab3SelectieInfo &= " - Uitvoerder = " & sPersoneelsID & Environment.NewLine
        ElseIf chkControleurAnder.IsChecked = True Then
            priv_iSelectedPersoonIDTab3 = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoonID"))
            priv_SelectedPersoonGebruikerStatusTab3 = "CT"
            sVerantwoordelijke &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab3 & " AND tblGeleideAccControleVerantwoordelijken.Type='Controleur'"
            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoneelsId").ToString
            priv_sTab3SelectieInfo &= " - Controleur = " & sPersoneelsID & Environment.NewLine
        ElseIf chkAfwikkelaarAnder.IsChecked = True Then
            priv_iSelectedPersoonIDTab3 = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoonID"))
            priv_SelectedPersoonGebruikerStatusTab3 = "AW"
            sVerantwoordelijke &= " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & priv_iSelectedPersoonIDTab3 & " AND tblGeleideAccControleVerantwoordelijken.Type='Afwikkelaar'"
            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoneelsId").ToString
            priv_sTab3SelectieInfo &= " - Afwikkelaar = " & sPersoneelsID & Environment.NewLine

        Else
            'Geen verantwoordelijke: alle aantekeningen, zonder koppeling met de verantwoordelijken
            sFROM = priv_strFROM_Aantekeningen

            ' Without a responsible filter, the opened window gets the logged-in user with status
            ' ACN.
            priv_iSelectedPersoonIDTab3 = App.PersoonID
            priv_SelectedPersoonGebruikerStatusTab3 = "ACN"
            priv_sTab3SelectieInfo &= " - Alle aantekeningen, ongefilterd op verantwoordelijke" & Environment.NewLine

        End If

        'Selectie combobox Audit Plan Jaar
        Try
            ' CInt fails for "Alle jaren" and the Catch leaves no year filter; "2023" yields " AND
            ' (tblAandachtspunten.Jaar=2023)".
            Dim iTimeSelection As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAPjaar), "Jaar"))
            sAPjaar = " AND (tblAandachtspunten.Jaar=" & iTimeSelection & ")"
            priv_sTab3SelectieInfo &= Environment.NewLine & " - AP jaar: " & iTimeSelection.ToString
        Catch ex As Exception
            sAPjaar = ""
        End Try

        'Selectie combobox Klant
        Try
            If TypeOf (cmbKlant.SelectedItem) Is DataRowView Then
                ' Uses whatever client the combo holds; with the client filter off it has no
                ' selection, and no condition is added.
                sKlant = String.Format(" AND (tblAandachtspunten.RelatieID = {0})", DirectCast(cmbKlant.SelectedItem, DataRowView).Row.Field(Of Int32)("RelatieID"))
                priv_sTab3SelectieInfo &= String.Format("{0} - Klant: {1}", Environment.NewLine, DirectCast(cmbKlant.SelectedItem, DataRowView).Row.Field(Of String)("ZoekCode"))
            End If
        Catch ex As Exception
            sKlant = ""
        End Try

        'Selectie combobox Auteur
        Try
            If TypeOf (cmbAPauteur.SelectedItem) Is DataRowView Then
                sAPauteur = String.Format(" AND (tblPersoneelEigen.PersoonID = {0})", DirectCast(cmbAPauteur.SelectedItem, DataRowView).Row.Field(Of Int32)("DoorAantekeningID"))
                priv_sTab3SelectieInfo &= String.Format("{0} - Auteur: {1}", Environment.NewLine, DirectCast(cmbAPauteur.SelectedItem, DataRowView).Row.Field(Of String)("DoorAantekening"))
            End If
        Catch ex As Exception
        End Try

        'Selectie combobox Type
        Try
            ' Empty type names are skipped, and quotes in the type are doubled for the SQL
            ' literal.
            If TypeOf (cmbAPtype.SelectedItem) Is DataRowView AndAlso DirectCast(cmbAPtype.SelectedItem, DataRowView).Row.Field(Of String)("Soort") <> "" Then
                sAPsoort = String.Format(" AND (tblAandachtspuntenTypen.Type = '{0}')", DirectCast(cmbAPtype.SelectedItem, DataRowView).Row.Field(Of String)("Soort").Replace("'", "''"))
                priv_sTab3SelectieInfo &= String.Format("{0} - Soort: {1}", Environment.NewLine, DirectCast(cmbAPtype.SelectedItem, DataRowView).Row.Field(Of String)("Soort"))
            End If
        Catch ex As Exception
        End Try

        'Zoekopdracht
        If txtAPZoekTekst.Text.Trim.Length >= 4 Then
            ' At least four non-space characters are needed; quotes are doubled and the text is
            ' matched anywhere in note or reaction with LIKE.
            Dim sZoekTekstSql As String = txtAPZoekTekst.Text.Replace("'", "''")
            sAPzoekParameter = " AND ( tblAandachtspunten.Notitie Like '%" & sZoekTekstSql & "%' OR tblAandachtspunten.Reactie Like '%" & sZoekTekstSql & "%')"
            priv_sTab3SelectieInfo &= Environment.NewLine & " - Bevat de aantekening- of reactietekst: '" & txtAPZoekTekst.Text & "'"
        ElseIf txtAPZoekTekst.Text.Trim.Length > 0 Then
            'gebruiker waarschuwen parameters aanpassen
            txtAPZoekTekst.Text &= " - voer minimaal 4 tekens in!"
            ' For one to three characters the hint is appended to the text and the search stops
            ' before any query, leaving the previous result on screen.
            txtAPZoekTekst.Focus()
            txtAPZoekTekst.SelectAll()
            GoTo HerstelCursor
        End If

        ' sGROUPBY and sHAVING are still empty, so the parts join into SELECT, FROM, a WHERE with
        ' its AND conditions, and ORDER BY, with the responsible condition last before the
        ' ordering.
        sSQL = sSELECT & sFROM & sGROUPBY & sWHERE & sAPjaar & sKlant & sAPauteur & sHAVING & sAPsoort & sAPzoekParameter & sVerantwoordelijke & sORDERBY

        Try

            ' A new table per search, so list and report always share the rows of this search.
            PMdtAantekeningen = New DataTable

            PMdb.GetData(sSQL, PMdtAantekeningen)

            PMdtAantekeningen.DefaultView.Sort = "DatumAantekening DESC"
            lvwAantekeningenSingle.DataContext = PMdtAantekeningen.DefaultView
            lvwAantekeningenSingle.ToolTip = priv_sTab3SelectieInfo & Environment.NewLine & Environment.NewLine & "Dubbelklik op een aantekening om het betreffende werkprogramma te openen"

            'Verwijder eventuele selectie
            lvwAantekeningenSingle.SelectedIndex = -1

            'Vul records bericht in:
            Select Case PMdtAantekeningen.Rows.Count

                ' With no rows, the filter description in the tooltip is replaced by "Geen
                ' resultaten".
                Case 0
                    txtSelectieInfoTab3.Text = "Geen aantekeningen gevonden"
                    lvwAantekeningenSingle.ToolTip = "Geen resultaten"
                Case 1
                    txtSelectieInfoTab3.Text = "1 aantekening gevonden"
                Case Else
                    txtSelectieInfoTab3.Text = PMdtAantekeningen.Rows.Count.ToString & " aantekeningen gevonden"
            End Select

        Catch ex As Exception
            'stil grace
        End Try

HerstelCursor:
        ' cursor op pijl
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Passes the rows of the last note search and its filter description to the report generator;
    ''' nothing happens when the list is empty.
    ''' </summary>
    Private Sub cmdAantekeningenRapport_Click(sender As Object, e As RoutedEventArgs)
        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        If lvwAantekeningenSingle.Items.Count <> 0 Then

            FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblAantekeningen", "dsRubrieken_tblAantekeningen",
                                "rptAantekeningen_NoGroup", "Overzicht aantekeningen, gesorteerd op datum",
                                priv_sTab3SelectieInfo, "", PMdtAantekeningen)

        End If

        ' cursor op pijl
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Finds the ListViewItem above the clicked element like the programme list does, but stops
    ''' first at a TextBox, so double-clicking inside a text field in a row does not open anything.
    ''' The opened window also receives the linked instruction ID and the note ID.
    ''' </summary>
    Private Sub lvwAantekeningenSingle_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        If lvwAantekeningenSingle.Items.Count <> 0 Then

            Dim dep As DependencyObject = TryCast(e.OriginalSource, DependencyObject)

            If dep IsNot Nothing Then
                While dep IsNot Nothing
                    If TypeOf dep Is TextBox Then
                        Exit While
                    ElseIf TypeOf dep Is ListViewItem Then
                        'Directe opening van het werkprogramma bij de aantekening
                        Try

                            Dim Relatieid As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAantekeningenSingle), "RelatieID")
                            Dim APJaar As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAantekeningenSingle), "APJaar")
                            Dim ZoekCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAantekeningenSingle), "Zoekcode").ToString
                            Dim BedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAantekeningenSingle), "BedrijfsNaam").ToString
                            Dim InstructieID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAantekeningenSingle), "GekoppeldeInstructieID")
                            Dim aantekeningID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAantekeningenSingle), "ID")

                            SelectWPInfrmAuditPlan(Relatieid, ZoekCode, BedrijfsNaam, APJaar, InstructieID, aantekeningID, priv_iSelectedPersoonIDTab3, priv_SelectedPersoonGebruikerStatusTab3)

                        Catch ex As Exception
                            PMmisc.msgBoxError("Het werkprogramma kon niet worden geopend." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                        End Try
                        Exit While
                    End If
                    dep = VisualTreeHelper.GetParent(dep)
                End While
            End If

        End If
    End Sub

    'Hulproutine voor het openklappen van de bomen.
    Private Sub ExpandToTop(ByVal tvi As TreeViewItem)
        ' Collects the node and its TreeViewItem ancestors, then expands them outermost first. The
        ' climb ends when a parent is not a TreeViewItem: CType then throws, and the Catch treats
        ' that as reaching the top, so the TreeView itself is never added.
        If tvi IsNot Nothing Then
            Dim trd As New ArrayList()
            trd.Add(tvi)
            Try
                While tvi IsNot Nothing AndAlso tvi.Parent IsNot Nothing
                    tvi = CType(tvi.Parent, TreeViewItem)
                    trd.Add(tvi)
                End While
            Catch ex As Exception
                'nothing; top/root is bereikt
            End Try

            ' Walking the list backwards expands the root first and the given node last.
            For i As Integer = trd.Count - 1 To 0 Step -1
                Dim tvz As TreeViewItem = CType(trd(i), TreeViewItem)
                If tvz IsNot Nothing Then
                    tvz.IsExpanded = True
                End If
            Next
        End If
    End Sub

#End Region

#Region "Knoppen beheren"

    ''' <summary>
    ''' Opens the deadlines window non-modally and adds it to the shared counter that
    ''' frmSelecties_Closing checks before ending the process.
    ''' </summary>
    Private Sub cmdAPDeadlines_Click(sender As Object, e As RoutedEventArgs)

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Form oproepen:
        Dim frmDeadlines As New DeadlinesWindow
        Me.ShowInTaskbar = True
        frmDeadlines.ShowInTaskbar = True
        frmDeadlines.Show()
        frmDeadlines.BringIntoView()
        App.app_iNumberOfOpenedWindows += 1 'Counter for number of opened windows/documents, so app can figure out when to shut down

        ' cursor op pijl
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Common opener for every double-click: creates a work programme window, hands it client,
    ''' year, instruction and note IDs (0 when absent), search code, company name, the client number
    ''' read from Klanten, and the person and status of the tab's last search, then shows it
    ''' non-modally. The counter rises only after Show succeeds; the Finally resets the cursor and
    ''' exceptions still reach the caller.
    ''' </summary>
    Private Sub SelectWPInfrmAuditPlan(iSelectedRelatieID As Integer, sSelectedZoekCode As String, sSelectedBedrijfsNaam As String,
                                       iSelectedJaar As Integer,
                                       iSelectedInstructieID As Integer, iSelectedAantekeningsID As Integer,
                                       iSelectedPersoonID As Integer,
                                       pub_sGebruikerStatus As String)

        ' cursor op "in afwachting"
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            Dim frmSelWP As New AuditPlanWindow
            frmSelWP.parentFormSelecties = Me
            frmSelWP.pub_iRelatieID = iSelectedRelatieID
            frmSelWP.pub_iSelectieJaar = iSelectedJaar
            frmSelWP.pub_iInstructieID = iSelectedInstructieID
            frmSelWP.pub_iAantekeningsID = iSelectedAantekeningsID
            frmSelWP.pub_sZoekCode = sSelectedZoekCode
            frmSelWP.pub_sKlantNr = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & iSelectedRelatieID).ToString
            frmSelWP.pub_sBedrijfsNaam = sSelectedBedrijfsNaam
            frmSelWP.pub_GebruikerStatus = pub_sGebruikerStatus
            frmSelWP.pub_GebruikerPersoonID = iSelectedPersoonID
            Me.ShowInTaskbar = True
            frmSelWP.Show()
            frmSelWP.BringIntoView()
            App.app_iNumberOfOpenedWindows += 1 'Counter for number of opened windows/documents, so app can figure out when to shut down

        Finally
            ' cursor op pijl, ook als het openen mislukt
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Focusing a text box inside a row selects that row: the walk climbs to the enclosing
    ''' ListViewItem, then on to its ListView, and sets the row's content as selected item. The
    ''' double-click handlers read the selected row, so this keeps them in step with the clicked
    ''' row. Any failure, such as a box outside a list, is ignored.
    ''' </summary>
    Private Sub txtColUitvOpen_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim parent As DependencyObject = CType(sender, DependencyObject)
            While parent IsNot Nothing AndAlso Not (TypeOf parent Is ListViewItem)
                parent = VisualTreeHelper.GetParent(parent)
            End While
            Dim listviewitem As ListViewItem = CType(parent, ListViewItem)
            While parent IsNot Nothing AndAlso Not (TypeOf parent Is ListView)
                parent = VisualTreeHelper.GetParent(parent)
            End While

            CType(parent, ListView).SelectedItem = listviewitem.Content
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the help page for this window.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/pm-record/audit-plan/handleiding-auditplan/werkprogrammas/selectievenster")
    End Sub

    ''' <summary>
    ''' Closing goes through frmSelecties_Closing, which updates the window counter.
    ''' </summary>
    Private Sub frmClose()
        Me.Close()
    End Sub

#End Region

#Region "Form afsluiten en Procedeerblokken voor deelvensters"

    ''' <summary>
    ''' Each window opened from here adds one to the shared counter; closing this one subtracts one,
    ''' and when the count reaches 0 the process is killed outright rather than shut down normally.
    ''' </summary>
    Private Sub frmSelecties_Closing(sender As Object, e As CancelEventArgs)
        App.app_iNumberOfOpenedWindows -= 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            Process.GetCurrentProcess.Kill()  'Shut down application
        End If
    End Sub

#End Region

End Class
