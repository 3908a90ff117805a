' Holds the state and the menu, tab and window handlers of a partial WPF window that edits a
' multi-tab financial report held in a typed DataSet. The report is split into general data,
' balance, profit and loss, accounting policies, notes and other data. Three flags, bVerzonden,
' bGecontroleerd and bVorigePeriode, drive the Zichtbaarheid routines that enable or hide grids,
' tabs, buttons and the previous-period checkbox. A tab's context menu first records which grid
' belongs to that tab in grdToEnable, and mnuVrijgeven_Click then unlocks that grid. The tab
' LostFocus and GotFocus handlers together save and restore each tab's scroll offset. Closing the
' window can hand a form name to PMfuncties so that another report year starts after this window
' closes.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Media
Imports BRANODEX
Imports BRANODEX.Miscelaneous
Imports BRANODEX.Accountancy
Imports BRANODEX.DataBase
Imports System.Windows.Controls
Imports System.Data.Odbc
Imports PM_KredietInsights_Algemeen
Imports BRANODEX.Extensions

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

#Region "Dataverbinding Namespaces"

    Private PMmisc As New Miscelaneous
    ''' <summary>
    ''' Each virtualPMdt field below reads a table from this DataSet instance in its initializer, so
    ''' the DataSet must be declared and created first; field initializers run in declaration order.
    ''' </summary>
    Private PMdsXbrl As New DataSetKredietrapportage2009
    Private WithEvents PMfuncties As clsFuncties

#End Region

#Region "DataTables"
    ''' <summary>
    ''' These fields refer to tables inside PMdsXbrl rather than to separate tables, so clearing
    ''' PMdsXbrl in OpschonenDataSet also empties what these fields expose.
    ''' </summary>
    Private virtualPMdtKrediet As DataTable = PMdsXbrl.virtualPMdtKrediet

    Private virtualPMdtAlgemeen As DataTable = PMdsXbrl.virtualPMdtAlgemeen

    Private virtualPMdtBalans As DataTable = PMdsXbrl.virtualPMdtBalans
    Private virtualPMdtWenv As DataTable = PMdsXbrl.virtualPMdtWenv

    Private virtualPMdtGrondslagen As DataTable = PMdsXbrl.virtualPMdtGrondslagen
    Private virtualPMdtToelichtingBalans As DataTable = PMdsXbrl.virtualPMdtToelichtingBalans
    Private virtualPMdtToelichtingWenv As DataTable = PMdsXbrl.virtualPMdtToelichtingWenv
    Private virtualPMdtOverigeToelichtingen As DataTable = PMdsXbrl.virtualPMdtOverigeToelichtingen
    Private virtualPMdtOverigeGegevens As DataTable = PMdsXbrl.virtualPMdtOverigeGegevens

    ''' <summary>
    ''' The VorigePeriode tables hold the previous-period figures that are shown when the window
    ''' switches to previous-period mode.
    ''' </summary>
    Private virtualPMdtBalansVorigePeriode As DataTable = PMdsXbrl.virtualPMdtBalansVorigePeriode
    Private virtualPMdtWenvVorigePeriode As DataTable = PMdsXbrl.virtualPMdtWenvVorigePeriode

    Private virtualPMdtGrondslagenMeervoudig As DataTable = PMdsXbrl.virtualPMdtGrondslagenMeervoudig
    Private virtualPMdtToelichtingBalansMeervoudig As DataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataTable =
            PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataTable =
            PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataTable =
            PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
    Private virtualPMdtToelichtingWenvMeervoudig As DataTable = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
    Private virtualPMdtOverigeToelichtingenMeervoudig As DataTable = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig
    Private virtualPMdtOverigeGegevensMeervoudig As DataTable = PMdsXbrl.virtualPMdtOverigeGegevensMeervoudig

    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode As DataTable =
            PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode As DataTable =
            PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode As DataTable =
            PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode

#End Region

#Region "Variables"

    Private sGrondslagenMeervoudigID As String = "" 'bevat de waarde van een dataveld 'Grootboekrekeningscode', waarvan de omschrijving en grootboekwaarde gekoppeld zijn aan de ListView-controls op deze form
    ''' <summary>
    ''' Like sGrondslagenMeervoudigID, each ID below selects the current entry for one multi-valued
    ''' list; the constructor sets only the policies and profit-and-loss IDs, so the rest start
    ''' empty.
    ''' </summary>
    Private sToelichtingBalansMeervoudigID As String = ""
    Private sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
    Private sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
    Private sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""
    Private sToelichtingWenvMeervoudigID As String = ""
    Private sOverigeToelichtingenMeervoudigID As String = ""
    Private sOverigeGegevensMeervoudigID As String = ""
    Private currentID As String = ""


    Private sTitel1 As String = ""
    Private sTitel2 As String = ""
    Private sKolommen As String = ""

    Private sAlgemeen As String = "Algemene gegevens"
    Private sBalans As String = "Balans"
    Private sWenv As String = "Winst-en-verliesrekening"
    Private sGrondslagen As String = "Grondslagen"
    Private sToelichtingBalans As String = "Toelichting op de balans"
    Private sToelichtingWenv As String = "Toelichting op de winst-en-verliesrekening"
    Private sOverigeToelichtingen As String = "Overige toelichtingen"
    Private sOverigeGegevens As String = "Overige gegevens"
    Private sInstanceXSD As String = "http://www.rapportageportaal.nl/BT2010.1/report/bank/rpt-bank-krediet-klein-2009.xsd"
    Private sBerichtsoort As String = "kredietklein"
    Private sBerichtsoortSBRManager As String = ""
    Private sEntitySchemeURL As String = "http://www.bank.nl/bank-id"
    Private sScenarioElementName As String = "bank-sc:bankScenario"
    Private sScenarioElementValueVastgesteld As String = "Vastgesteld"
    Private sScenarioElementValueNietVastgesteld As String = "Niet vastgesteld"
    Private sCurrency As String = "EUR"
    Private sPrefixDatabridge As String = "dbsx"
    ''' <summary>
    ''' The qualified element names are built from sPrefixDatabridge when the fields are
    ''' initialized, so changing the prefix changes all of them; the prefix must stay declared above
    ''' them.
    ''' </summary>
    Private sDatabridge As String = sPrefixDatabridge & ":DataBridge"
    Private sDatasource As String = sPrefixDatabridge & ":DataSource"
    Private sDatagroup As String = sPrefixDatabridge & ":DataGroup"
    Private sDatarow As String = sPrefixDatabridge & ":DataRow"
    Private sScenarioElement As String = sPrefixDatabridge & ":ScenarioElement"
    Private sAccountcode As String = sPrefixDatabridge & ":AccountCode"
    Private sAccountname As String = sPrefixDatabridge & ":AccountName"
    Private sAccountvalue As String = sPrefixDatabridge & ":AccountValue"
    Private sFinalize As String = sPrefixDatabridge & ":Finalize"
    Private sCommonURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-common-2008-03-31.xsd"
    Private sDatabridgeURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"
    Private sXsiURL As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private sSchemeURL As String =
                "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"

    Private sTekstCheckData As String = ""
    Private iTellerCheckData As Integer = 0
    Private sTekstCheckElfProef As String = ""
    Private sTekstCheckGelijkheid As String = ""
    Private sTekstOmschrijvingDataTypeFout As String = ""
    Private sModule As String = "RECXBRLKRED"
    Private iRapportageJaar As Integer = 2009
    Private sVolledigPadSemansysExportXML As String = ""
    Private sVolledigPadSemansysMapXML As String = ""
    ''' <summary>
    ''' Two date patterns are kept: sFormaatDatum puts the day first, while sXbrlDatum puts the year
    ''' first, as the XBRL output needs.
    ''' </summary>
    Private sFormaatDatum As String = "dd-MM-yyyy"
    Private sXbrlDatum As String = "yyyy-MM-dd"
    Private sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"
    Private iActieveRapportage As Integer = 0
    Private iActieveRelatieID As Integer = 0
    Private bVorigePeriodeOpnemen As Boolean = True
    Private bVorigePeriode As Boolean = False
    Private bGecontroleerd As Boolean = False
    ''' <summary>
    ''' Starts as True so that, until a report is loaded, the window behaves as a sent report: save
    ''' is disabled and the check and send buttons are hidden.
    ''' </summary>
    Private bVerzonden As Boolean = True
    Private sActieveRechtsvorm As String = ""
    Private sOpstartenAndereKredietrapportage As String = ""

    Private iTordeLixJaar As Integer = 0
    Private iTordeLixPeriode As Integer = 0
    Private iTordeLixJaarVorig As Integer = 0
    Private iTordeLixPeriodeVorig As Integer = 0
    ''' <summary>
    ''' These copies take the value 0 when the window is created; Integer is a value type, so later
    ''' changes to the iTordeLix fields do not reach them.
    ''' </summary>
    Private iJaarTemp As Integer = iTordeLixJaar
    Private iPeriodeTemp As Integer = iTordeLixPeriode
    Private iJaarVorigTemp As Integer = iTordeLixJaarVorig
    Private iPeriodeVorigTemp As Integer = iTordeLixPeriodeVorig

    ''' <summary>
    ''' Each offset stores the last vertical scroll position of one tab, written by
    ''' tabBalans_LostFocus and read back by tabBalans_GotFocus.
    ''' </summary>
    Private dScrollAlgemeen As Double = 0
    Private dScrollBalans As Double = 0
    Private dScrollWenv As Double = 0
    Private dScrollOverigeToelichtingen As Double = 0
    Private dScrollOverigeGegevens As Double = 0

#End Region

    Public Sub New()
        InitializeComponent()


        ' The database, accountancy helper and function library are created before any combo is
        ' filled, because the fill routines run right after; clsFuncties gets the reporting year
        ' 2009.
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMacc = New Accountancy(PMdb)
        PMfuncties = New clsFuncties(iRapportageJaar)

        VulComboosAlgemeen()

        sGrondslagenMeervoudigID = "ChangeAccountingPolicies"
        sToelichtingWenvMeervoudigID = "Operation"

        ' Only the policies list and the profit-and-loss activities list are bound here, to their
        ' multi-valued tables.
        lvwGrondslagen.DataContext = virtualPMdtGrondslagenMeervoudig
        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig

        ' ZichtbaarheidRapportageVerzenden runs while bVerzonden is still True, so it shows
        ' imgVrij; the lines below then collapse both lock images, so the window opens with
        ' neither image shown.
        ZichtbaarheidGrondslagen()
        ZichtbaarheidRapportageVerzenden()

        ' The tab control and the previous-period checkbox with its info text start hidden.
        tbCtrl.Visibility = Visibility.Hidden
        imgGeblokkeerd.Visibility = Visibility.Collapsed
        imgVrij.Visibility = Visibility.Collapsed

        chkVorigePeriodeOpnemen.Visibility = Visibility.Hidden
        txtInfoVorigePeriodeOpnemen.Visibility = Visibility.Hidden

    End Sub

    Private Sub ZichtbaarheidRapportageVerzenden()
        ' One visibility value drives every report info text and both buttons: a sent report hides
        ' them all, and an unsent report shows them.
        Dim etZichtbaar As System.Windows.Visibility = Visibility.Visible
        If bVerzonden Then
            etZichtbaar = Visibility.Hidden
            chkVorigePeriodeOpnemen.IsEnabled = False
            imgGeblokkeerd.Visibility = System.Windows.Visibility.Collapsed
            imgVrij.Visibility = System.Windows.Visibility.Visible
        Else
            ' The previous-period checkbox is enabled only while the current period is shown and
            ' the report has not been checked; otherwise its state is left unchanged.
            If bVorigePeriode = False And bGecontroleerd = False Then
                chkVorigePeriodeOpnemen.IsEnabled = True
            End If
            imgGeblokkeerd.Visibility = System.Windows.Visibility.Visible
            imgVrij.Visibility = System.Windows.Visibility.Collapsed
        End If

        txtInfoRapportage.Visibility = etZichtbaar
        txtInfoControleren.Visibility = etZichtbaar
        txtInfoVerzenden.Visibility = etZichtbaar

        cmdControleren.Visibility = etZichtbaar
        cmdVerzenden.Visibility = etZichtbaar
    End Sub

    Private Sub frmKrediet_ContentRendered(sender As Object, e As EventArgs)
        ' The client list is filled after the window has first rendered, not in the constructor.
        VulKlantenLijst(False, False)
    End Sub

    Private Sub frmKrediet_Closing(sender As Object, e As CancelEventArgs)
        ' The save prompt appears only for a report that is not sent. If CheckOpslaan returns
        ' False, closing is cancelled and any pending switch to another report year is dropped, so
        ' PMfuncties then gets an empty string.
        If CheckVerzonden(False) = False Then
            If CheckOpslaan() = False Then
                sOpstartenAndereKredietrapportage = ""
                e.Cancel = True
            End If
        End If
        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)
    End Sub
    Private Sub mnuKredietrapportage2010_Click(sender As Object, e As RoutedEventArgs)
        Dim mnuItemSender As MenuItem = DirectCast(sender, MenuItem)
        ' The target form name is "frmKrediet" plus the last four characters of the menu item
        ' name; for example, mnuKredietrapportage2010 gives "frmKrediet2010". Close then raises
        ' frmKrediet_Closing, which passes that name on.
        sOpstartenAndereKredietrapportage = "frmKrediet" & Right(mnuItemSender.Name, 4)
        Close()
    End Sub

    Private Sub OpschonenDataSet()
        ' Clears the company info text and every table in PMdsXbrl, which also empties all the
        ' virtualPMdt tables declared above.
        txtInfoBedrijf.Text = ""
        PMdsXbrl.Clear()
    End Sub

    Private Sub SelecteerActieveRij(sender As Object)
        Dim oListViewItem As ListViewItem
        Dim wisselObj As DependencyObject = CType(sender, DependencyObject)

        'Loop de DependencyObject omhoog totdat het aangemelde ListViewItem is gevonden. Dit is nodig voor Items waarbij
        'een datatemplate is gedefinieerd (en de DC Button op de eerste cel ziet ipv de eigenschap Content)
        Do Until TypeOf wisselObj Is ListViewItem Or wisselObj Is Nothing
            wisselObj = VisualTreeHelper.GetParent(wisselObj)
        Loop
        ' If no ListViewItem is found up the tree, wisselObj is Nothing, the second loop stops at
        ' once and activeListView stays Nothing, so nothing is selected.
        oListViewItem = DirectCast(wisselObj, ListViewItem)

        'Loop de DependencyObject omhoog totdat de bovenliggende LisVeiw is gevonden. Dit is nodig voor datatemplates.
        Do Until TypeOf wisselObj Is ListView Or wisselObj Is Nothing
            wisselObj = VisualTreeHelper.GetParent(wisselObj)
        Loop
        Dim activeListView As ListView = DirectCast(wisselObj, ListView)

        If Not activeListView Is Nothing Then
            activeListView.SelectedItem = oListViewItem.Content
        End If
    End Sub

    ''' <summary>
    ''' Searches only the direct children of the grid and returns the first TextBox whose name
    ''' matches after trimming and ignoring case. Nested controls and other control types are not
    ''' found, and any exception gives Nothing.
    ''' </summary>
    Public Function GetObjectFromName(ByRef grd As Grid, name As String) As Object
        Try
            For Each control In grd.Children
                If TypeOf (control) Is TextBox AndAlso control.Name.ToUpper.Trim = name.ToUpper.Trim Then

                    Return control
                End If
            Next
        Catch ex As Exception

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Fills sTekstCheckElfProef with the reason for a failure, and returns False when the value is
    ''' not numeric, has the wrong length or fails the check.
    ''' </summary>
    Private Function CheckElfProef(sWaarde As String, iMaxLengte As Integer) As Boolean
        Dim bCheck As Boolean = True
        Dim iC1 As Integer = 0
        Dim iC2 As Integer = 0
        Dim iC3 As Integer = 0
        Dim iC4 As Integer = 0
        Dim iC5 As Integer = 0
        Dim iC6 As Integer = 0
        Dim iC7 As Integer = 0
        Dim iC8 As Integer = 0
        Dim iC9 As Integer = 0
        Dim iControleNummer As Integer = 0

        sTekstCheckElfProef = ""
        If IsNumeric(sWaarde) = False Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            bCheck = False
        ElseIf sWaarde.Length <> iMaxLengte Then
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString &
                                  " cijfers. Wijzig dit eerst."
            bCheck = False
        Else
            ' Digits are weighted from the length down to 2, and the last digit is subtracted. For
            ' example, "123456" gives 6+10+12+12+10-6 = 44, which divides by 11, so it passes.
            If iMaxLengte = 6 Then
                iC1 = CDbl(sWaarde.Substring(0, 1)) * 6
                iC2 = CDbl(sWaarde.Substring(1, 1)) * 5
                iC3 = CDbl(sWaarde.Substring(2, 1)) * 4
                iC4 = CDbl(sWaarde.Substring(3, 1)) * 3
                iC5 = CDbl(sWaarde.Substring(4, 1)) * 2
                iC6 = CDbl(sWaarde.Substring(5, 1)) * 1
                iControleNummer = iC1 + iC2 + iC3 + iC4 + iC5 - iC6
            ElseIf iMaxLengte = 9 Then
                iC1 = CDbl(sWaarde.Substring(0, 1)) * 9
                iC2 = CDbl(sWaarde.Substring(1, 1)) * 8
                iC3 = CDbl(sWaarde.Substring(2, 1)) * 7
                iC4 = CDbl(sWaarde.Substring(3, 1)) * 6
                iC5 = CDbl(sWaarde.Substring(4, 1)) * 5
                iC6 = CDbl(sWaarde.Substring(5, 1)) * 4
                iC7 = CDbl(sWaarde.Substring(6, 1)) * 3
                iC8 = CDbl(sWaarde.Substring(7, 1)) * 2
                iC9 = CDbl(sWaarde.Substring(8, 1)) * 1
                iControleNummer = iC1 + iC2 + iC3 + iC4 + iC5 + iC6 + iC7 + iC8 - iC9
            End If

            ' For any length other than 6 or 9, iControleNummer stays 0 and 0 Mod 11 = 0, so a
            ' numeric value of that exact length passes.
            If iControleNummer Mod 11 <> 0 Then
                sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " _
                                      & iMaxLengte.ToString & " posities in."
                bCheck = False
            End If
        End If

        Return bCheck
    End Function

    Private Sub Menu_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        ' The menu state is worked out again each time the mouse enters the menu. Save and the
        ' period-data item are available only for an active, unsent report, and their tooltips are
        ' removed while they are disabled.
        If bVerzonden = True Or iActieveRapportage = 0 Then
            mnuOpslaan.IsEnabled = False
            mnuOpslaan.ToolTip = Nothing

            mnuTordeLixPeriode.IsEnabled = False
            mnuTordeLixPeriode.ToolTip = Nothing

        Else
            mnuOpslaan.IsEnabled = True
            mnuOpslaan.ToolTip = "Sla de huidige rapportage op in BRANODEX-Record."

            mnuTordeLixPeriode.IsEnabled = True
            mnuTordeLixPeriode.ToolTip =
                "Wijzig de periodegegevens van TordeLix ten behoeve van de import van financiële gegevens"
        End If
    End Sub

    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        ' With no active report, nothing is saved. Otherwise the form values are copied into the
        ' DataTables first, and then OpslaanDataXML is called with the report ID.
        If iActieveRapportage <> 0 Then
            OpslaanDataVanFormulierInDataTables()
            OpslaanDataXML(iActieveRapportage)
        End If
    End Sub
    Private Sub mnuVrijgeven_Click(sender As Object, e As RoutedEventArgs)

        ' grdToEnable is set by tabAlgemeen_ContextMenuOpening just before this menu item can be
        ' clicked. Unlocking a grid also clears bGecontroleerd, so the report has to be checked
        ' again.
        If Not grdToEnable Is Nothing Then
            If bVerzonden = False And bVorigePeriode = False Then
                ' The previous-period checkbox is enabled again only when the balance grid is
                ' unlocked for an unsent report in current-period mode.
                If grdToEnable.Name = grdBalans.Name Then
                    chkVorigePeriodeOpnemen.IsEnabled = True
                End If
            End If
            bGecontroleerd = False
            grdToEnable.IsEnabled = True
        End If
    End Sub

    Private Sub tabAlgemeen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        ' This handler is shared by every tab: it maps the clicked tab to its grid, and the first
        ' item of the tabContextMenu resource is enabled only while that grid is locked.
        Dim tabItemSource As TabItem = CType(sender, TabItem)

        grdToEnable = Nothing
        ' Giving the tab focus makes the tab under the cursor the active one before its grid is
        ' unlocked.
        tabItemSource.Focus()

        If tabItemSource.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf tabItemSource.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf tabItemSource.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf tabItemSource.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf tabItemSource.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf tabItemSource.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf tabItemSource.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf tabItemSource.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        Dim myContextMenu As ContextMenu = CType(FindResource("tabContextMenu"), ContextMenu)
        Dim myMenuItem As MenuItem = CType(myContextMenu.Items(0), MenuItem)

        If grdToEnable.IsEnabled = True Then
            myMenuItem.IsEnabled = False
        Else
            myMenuItem.IsEnabled = True
        End If

    End Sub

    Private Sub tabBalans_LostFocus(sender As Object, e As RoutedEventArgs)

        Dim objTabItem As TabItem = CType(sender, TabItem)

        ' Only five tabs keep a scroll offset; the policies and the two notes tabs have none to
        ' save.
        If objTabItem.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf objTabItem.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf objTabItem.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf objTabItem.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf objTabItem.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If

    End Sub

    Private Sub tabBalans_GotFocus(sender As Object, e As RoutedEventArgs)

        Dim objTabItem As TabItem = CType(sender, TabItem)

        ' currentTabItem limits the restore to a change of tab, so focus returning to the same tab
        ' does not move the user's scroll position.
        If currentTabItem Is Nothing OrElse objTabItem.Name <> currentTabItem.Name Then
            currentTabItem = objTabItem
            ' The empty branch skips the three tabs that have no saved scroll offset.
            If objTabItem.Name = tabGrondslagen.Name Or objTabItem.Name = tabToelichtingBalans.Name Or
               objTabItem.Name = tabToelichtingWenv.Name Then
            Else

                Dim sv As ScrollViewer = Nothing
                Dim dScroll As Double = 0
                If objTabItem.Name = tabAlgemeen.Name Then
                    dScroll = dScrollAlgemeen
                    sv = scrAlgemeen
                ElseIf objTabItem.Name = tabBalans.Name Then
                    dScroll = dScrollBalans
                    sv = scrBalans
                ElseIf objTabItem.Name = tabWenv.Name Then
                    dScroll = dScrollWenv
                    sv = scrWenv
                ElseIf objTabItem.Name = tabOverigeToelichtingen.Name Then
                    dScroll = dScrollOverigeToelichtingen
                    sv = scrOverigeToelichtingen
                ElseIf objTabItem.Name = tabOverigeGegevens.Name Then
                    dScroll = dScrollOverigeGegevens
                    sv = scrOverigeGegevens
                End If

                If Not sv Is Nothing Then
                    sv.ScrollToVerticalOffset(dScroll)
                End If

            End If
        End If

    End Sub

    Private Sub mnuSBRManager_Click(sender As Object, e As RoutedEventArgs)
        ' The KvK number of the current client, the SBRManager message type and the executable
        ' name are passed on; sBerichtsoortSBRManager starts empty.
        PMfuncties.OpstartenSBRManager(HaalKvknummer(), sBerichtsoortSBRManager, sBestandsnaamSBRManager)
    End Sub

    Private Sub chkVorigePeriodeOpnemen_Click(sender As Object, e As RoutedEventArgs)
        ' Without an active report the click is ignored, and the flag and panels keep their
        ' previous state.
        If iActieveRapportage <> 0 Then
            bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked.Value
            ZichtbaarheidStackpanelVorigePeriode()
        End If
    End Sub

    Private Sub ZichtbaarheidTabbladenVorigePeriode()

        ' In previous-period mode only the balance and profit-and-loss tabs stay usable; tabBalans
        ' and tabWenv are never disabled here.
        Dim bEnable As Boolean = True
        If bVorigePeriode = True Then
            bEnable = False
        End If

        tabAlgemeen.IsEnabled = bEnable
        tabGrondslagen.IsEnabled = bEnable
        tabToelichtingBalans.IsEnabled = bEnable
        tabToelichtingWenv.IsEnabled = bEnable
        tabOverigeToelichtingen.IsEnabled = bEnable
        tabOverigeGegevens.IsEnabled = bEnable

        'enablen dictionarykunnen alleen voor beslotenvennootschappen en naamloze vennootschappen
        'omdat in deze enabling de knop wordt verwacht. Bij andere rechtsvormen is deze niet beschikbaar
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            cmdBalansSpecificatieAndereWettelijkeReserves.IsEnabled = bEnable
            cmdBalansSpecificatieGestortEnOpgevraagdKapitaal.IsEnabled = bEnable
        End If

        ' The checkbox follows the mode only while the report is neither sent nor checked;
        ' otherwise its current state is kept.
        If bVerzonden = False And bGecontroleerd = False Then
            chkVorigePeriodeOpnemen.IsEnabled = bEnable
        End If

    End Sub

    Private Sub ZichtbaarheidGrids()

        Dim bEnable As Boolean = True
        ' A checked report locks all eight grids until one is unlocked through mnuVrijgeven_Click.
        If bGecontroleerd = True Then
            bEnable = False
        End If

        grdAlgemeen.IsEnabled = bEnable
        grdBalans.IsEnabled = bEnable
        grdWenv.IsEnabled = bEnable
        grdGrondslagen.IsEnabled = bEnable
        grdToelichtingBalans.IsEnabled = bEnable
        grdToelichtingWenv.IsEnabled = bEnable
        grdOverigeToelichtingen.IsEnabled = bEnable
        grdOverigeGegevens.IsEnabled = bEnable

        ' A sent report always disables the previous-period checkbox, whatever the checked state.
        If bVerzonden = True Then
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bEnable
        End If
    End Sub

    Private Sub ZichtbaarheidStackpanelVorigePeriode()
        ' Both period panels follow the include-previous-period choice, so unticking it disables
        ' the previous-period inputs on the balance and profit-and-loss tabs.
        stpBalansPeriode.IsEnabled = bVorigePeriodeOpnemen
        stpWenvPeriode.IsEnabled = bVorigePeriodeOpnemen
    End Sub

    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional bToonAlles As Boolean = False)
        Dim etZichtbaar As Visibility = Visibility.Visible
        ' The previous-year fields of the new-client popup are shown when bToonAlles is True or
        ' when the previous period is included. Hidden, unlike Collapsed, keeps their space in the
        ' layout.
        If bToonAlles = False AndAlso bVorigePeriodeOpnemen = False Then
            etZichtbaar = Visibility.Hidden
        End If

        txtInfoPopupNieuwKlantVorig.Visibility = etZichtbaar
        cmbPopupNieuwKlantJaarVorig.Visibility = etZichtbaar
        cmbPopupNieuwKlantPeriodeVorig.Visibility = etZichtbaar
    End Sub

End Class
End Namespace
