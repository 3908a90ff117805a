' Drives a WPF window for entering a 2010 credit report. One typed DataSet, PMdsXbrl, owns every
' table that the tab pages and list views edit, and the class fields hold references into it.
' Saving copies form values into those tables and then writes them to XML through OpslaanDataXML.
' Closing runs send and save checks that can cancel the close before another report window may be
' started. A tab context menu records in grdToEnable which grid the unlock item later enables, tab
' focus events save and restore scroll offsets per tab, and helpers walk the element trees, apply
' an eleven-check to numbers and open external programs or a zoom dialog.
Imports System.Security.Principal
Imports System.ServiceModel
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports System.Windows.Media

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim PMacc As BRANODEX.Accountancy = Nothing

    ''' <summary>
    ''' Single typed DataSet that owns all report tables; the table fields below are references into
    ''' it, so clearing it empties them without replacing them.
    ''' </summary>
    Dim PMdsXbrl As New DataSetKredietrapportage2010
    Dim virtualPMdtKrediet As DataSetKredietrapportage2010.virtualPMdtKredietDataTable = PMdsXbrl.virtualPMdtKrediet
    Dim virtualPMdtAlgemeen As DataSetKredietrapportage2010.virtualPMdtAlgemeenDataTable = PMdsXbrl.virtualPMdtAlgemeen
    Dim virtualPMdtBalans As DataSetKredietrapportage2010.virtualPMdtBalansDataTable = PMdsXbrl.virtualPMdtBalans
    Dim virtualPMdtWenv As DataSetKredietrapportage2010.virtualPMdtWenvDataTable = PMdsXbrl.virtualPMdtWenv
    Dim virtualPMdtGrondslagen As DataSetKredietrapportage2010.virtualPMdtGrondslagenDataTable = PMdsXbrl.virtualPMdtGrondslagen
    Dim virtualPMdtToelichtingBalans As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansDataTable = PMdsXbrl.virtualPMdtToelichtingBalans
    Dim virtualPMdtToelichtingWenv As DataSetKredietrapportage2010.virtualPMdtToelichtingWenvDataTable = PMdsXbrl.virtualPMdtToelichtingWenv
    Dim virtualPMdtOverigeToelichtingen As DataSetKredietrapportage2010.virtualPMdtOverigeToelichtingenDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingen
    Dim virtualPMdtOverigeGegevens As DataSetKredietrapportage2010.virtualPMdtOverigeGegevensDataTable = PMdsXbrl.virtualPMdtOverigeGegevens

    ''' <summary>
    ''' Tables for the preceding period, parallel to the current-period tables above.
    ''' </summary>
    Dim virtualPMdtBalansVorigePeriode As DataSetKredietrapportage2010.virtualPMdtBalansVorigePeriodeDataTable = PMdsXbrl.virtualPMdtBalansVorigePeriode
    Dim virtualPMdtWenvVorigePeriode As DataSetKredietrapportage2010.virtualPMdtWenvVorigePeriodeDataTable = PMdsXbrl.virtualPMdtWenvVorigePeriode
    Dim virtualPMdtToelichtingBalansVorigePeriode As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansVorigePeriodeDataTable = PMdsXbrl.virtualPMdtToelichtingBalansVorigePeriode
    Dim virtualPMdtToelichtingWenvVorigePeriode As DataSetKredietrapportage2010.virtualPMdtToelichtingWenvVorigePeriodeDataTable = PMdsXbrl.virtualPMdtToelichtingWenvVorigePeriode

    ''' <summary>
    ''' Tables whose names end in Meervoudig hold repeating rows; the constructor binds two of them
    ''' to list views.
    ''' </summary>
    Dim virtualPMdtGrondslagenMeervoudig As DataSetKredietrapportage2010.virtualPMdtGrondslagenMeervoudigDataTable = PMdsXbrl.virtualPMdtGrondslagenMeervoudig
    Dim virtualPMdtToelichtingBalansMeervoudig As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
    Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
    Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
    Dim virtualPMdtToelichtingWenvMeervoudig As DataSetKredietrapportage2010.virtualPMdtToelichtingWenvMeervoudigDataTable = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
    Dim virtualPMdtOverigeToelichtingenMeervoudig As DataSetKredietrapportage2010.virtualPMdtOverigeToelichtingenMeervoudigDataTable = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig
    Dim virtualPMdtOverigeGegevensMeervoudig As DataSetKredietrapportage2010.virtualPMdtOverigeGegevensMeervoudigDataTable = PMdsXbrl.virtualPMdtOverigeGegevensMeervoudig
  
    ''' <summary>
    ''' Repeating tables for the preceding period, matching the repeating current-period tables
    ''' above.
    ''' </summary>
    Dim virtualPMdtToelichtingBalansMeervoudigVorigePeriode As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudigVorigePeriode
    Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
    Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
    Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode As DataSetKredietrapportage2010.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode

    ''' <summary>
    ''' Keys for the repeating tables; only sGrondslagenMeervoudigID and
    ''' sToelichtingWenvMeervoudigID get a value in the constructor, the others keep their initial
    ''' value here.
    ''' </summary>
    Dim sGrondslagenMeervoudigID As String = ""
    Dim sToelichtingBalansMeervoudigID As String = ""
    Dim sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
    Dim sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""
    Dim sToelichtingWenvMeervoudigID As String = ""
    Dim sOverigeToelichtingenMeervoudigID As String = ""
    Dim sOverigeGegevensMeervoudigID As String = ""

    ''' <summary>
    ''' Shared selection state: grdToEnable is written by tabAlgemeen_ContextMenuOpening and read by
    ''' mnuVrijgeven_Click, so the context menu must open before the unlock item can act.
    ''' </summary>
    Dim currentID As String = ""
    Dim currentListView As ListView = Nothing
    Dim currentDataTable As DataTable = Nothing
    Dim currentTabItem As TabItem = Nothing
    Dim grdToEnable As Grid = Nothing

    Dim sTitel1 As String = ""
    Dim sTitel2 As String = ""
    Dim sKolommen As String = ""
    ''' <summary>
    ''' Section titles matching the tab pages of the window.
    ''' </summary>
    Dim sAlgemeen As String = "Algemene gegevens"
    Dim sBalans As String = "Balans"
    Dim sWenv As String = "Winst-en-verliesrekening"
    Dim sGrondslagen As String = "Grondslagen"
    Dim sToelichtingBalans As String = "Toelichting op de balans"
    Dim sToelichtingWenv As String = "Toelichting op de winst-en-verliesrekening"
    Dim sOverigeToelichtingen As String = "Overige toelichtingen"
    Dim sOverigeGegevens As String = "Overige gegevens"

    ''' <summary>
    ''' Constants for the XBRL export: entry-point schemas, entity scheme, scenario element and its
    ''' two values, currency and element names.
    ''' </summary>
    Dim sInstanceXSD_R As String = "http://www.rapportageportaal.nl/BT2011/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-2010.xsd"
    Dim sInstanceXSD_N As String = "http://www.rapportageportaal.nl/BT2011/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-np-2010.xsd"
    Dim sBerichtsoort As String = "kredietklein"
    Dim sBerichtsoortSBRManager As String = ""
    Dim sEntitySchemeURL As String = "http://www.bank.nl/bank-id"
    Dim sScenarioElementName As String = "bank-sc:bankScenario"
    Dim sScenarioElementValueVastgesteld As String = "Vastgesteld"
    Dim sScenarioElementValueNietVastgesteld As String = "Niet vastgesteld"
    Dim sCurrency As String = "EUR"
    Dim sPrefixDatabridge As String = "dbsx"
    ''' <summary>
    ''' Qualified names built from sPrefixDatabridge; field initializers run in declaration order,
    ''' so the prefix is set before these and changing it renames them all.
    ''' </summary>
    Dim sDatabridge As String = sPrefixDatabridge & ":DataBridge"
    Dim sDatasource As String = sPrefixDatabridge & ":DataSource"
    Dim sDatagroup As String = sPrefixDatabridge & ":DataGroup"
    Dim sDatarow As String = sPrefixDatabridge & ":DataRow"
    Dim sScenarioElement As String = sPrefixDatabridge & ":ScenarioElement"
    Dim sAccountcode As String = sPrefixDatabridge & ":AccountCode"
    Dim sAccountname As String = sPrefixDatabridge & ":AccountName"
    Dim sAccountvalue As String = sPrefixDatabridge & ":AccountValue"
    Dim sFinalize As String = sPrefixDatabridge & ":Finalize"
    Dim sCommonURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-common-2008-03-31.xsd"
    Dim sDatabridgeURL As String = "http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"
    Dim sXsiURL As String = "http://www.w3.org/2001/XMLSchema-instance"

    Dim sSchemeURL As String = "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"
    ''' <summary>
    ''' Message buffers filled by checks; CheckElfProef writes sTekstCheckElfProef for the caller to
    ''' show after a False result.
    ''' </summary>
    Dim sTekstCheckData As String = ""
    Dim iTellerCheckData As Integer = 0
    Dim sTekstCheckElfProef As String = ""
    Dim sTekstCheckGelijkheid As String = ""
    Dim sTekstOmschrijvingDataTypeFout As String = ""

    Dim sModule As String = "RECXBRLKRED"
    Dim iRapportageJaar As Integer = 2010
    Dim sVolledigPadSemansysExportXML As String = ""
    Dim sVolledigPadSemansysMapXML As String = ""
    ''' <summary>
    ''' Display format versus the year-first order used in XBRL dates, e.g. 31-12-2010 is written as
    ''' 2010-12-31.
    ''' </summary>
    Dim sFormaatDatum As String = "dd-MM-yyyy"
    Dim sXbrlDatum As String = "yyyy-MM-dd"

    Dim sToolTipTordeLixElement As String = ""
    Dim sOmschrijvingTordeLixElement As String = ""
    Dim sBestandsnaamSBRManager = "BRANODEX-SBRManager.exe"
    Dim sBestandsnaamTordeLix As String = "PM_TordeLix.exe"
    ''' <summary>
    ''' iActieveRapportage = 0 means no report is loaded; the menu handlers and the external-program
    ''' arguments test for it.
    ''' </summary>
    Dim iActieveRapportage As Integer = 0
    Dim iActieveRelatieID As Integer = 0
    Dim bVorigePeriodeOpnemen As Boolean = True
    Dim bVorigePeriode As Boolean = False
    Dim bGecontroleerd As Boolean = False
    ''' <summary>
    ''' bVerzonden starts True, so until it changes ZichtbaarheidRapportageVerzenden hides the check
    ''' and send controls and disables the previous-period option.
    ''' </summary>
    Dim bVerzonden As Boolean = True
    Dim bRechtsvormGewijzigdVorigePeriodeNogNiet As Boolean = False
    Dim sActieveRechtsvorm As String = ""
    Dim sOpstartenAndereKredietrapportage As String = ""
    Dim iTordeLixJaar As Integer = 0
    Dim iTordeLixPeriode As Integer = 0
    Dim iTordeLixJaarVorig As Integer = 0
    Dim iTordeLixPeriodeVorig As Integer = 0
    ''' <summary>
    ''' These copies are taken when the object is built, while the four fields above are still 0, so
    ''' they start at 0 as well.
    ''' </summary>
    Dim iJaarTemp As Integer = iTordeLixJaar
    Dim iPeriodeTemp As Integer = iTordeLixPeriode
    Dim iJaarVorigTemp As Integer = iTordeLixJaarVorig
    Dim iPeriodeVorigTemp As Integer = iTordeLixPeriodeVorig

    ''' <summary>
    ''' Vertical scroll offsets saved per tab on LostFocus and restored on GotFocus.
    ''' </summary>
    Dim dScrollAlgemeen As Double = 0
    Dim dScrollBalans As Double = 0
    Dim dScrollWenv As Double = 0
    Dim dScrollOverigeToelichtingen As Double = 0
    Dim dScrollOverigeGegevens As Double = 0

    ''' <summary>
    ''' Controls exist only after InitializeComponent and PMacc is built on PMdb, so this order has
    ''' to stay; clsFuncties receives the report year.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMacc = New BRANODEX.Accountancy(PMdb)
        PMfuncties = New clsFuncties(iRapportageJaar)
        VulComboosAlgemeen()
        sGrondslagenMeervoudigID = "ChangeAccountingPoliciesSpecification"
        sToelichtingWenvMeervoudigID = "OperationSpecification"
        ' The activities list view is bound to the repeating notes table in the same way as the
        ' accounting-policies list view.
        lvwGrondslagen.DataContext = virtualPMdtGrondslagenMeervoudig

        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig
        ZichtbaarheidGrondslagen()
        ZichtbaarheidOverigeGegevens()
        ZichtbaarheidRapportageVerzenden()
        ' The tab control, both lock images and the previous-period option start hidden.
        tbCtrl.Visibility = Windows.Visibility.Hidden
        imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
        imgVrij.Visibility = Windows.Visibility.Collapsed
        chkVorigePeriodeOpnemen.Visibility = Windows.Visibility.Hidden
        txtInfoVorigePeriodeOpnemen.Visibility = Windows.Visibility.Hidden

        ' Marking the first tab as current keeps tabBalans_GotFocus from treating the initial
        ' focus as a tab switch.
        currentTabItem = tabAlgemeen
    End Sub

    ''' <summary>
    ''' Shows the check and send controls only while the report is unsent. A sent report hides them,
    ''' disables the previous-period option and shows imgVrij; an unsent one shows imgGeblokkeerd
    ''' and enables the option only when neither previous-period mode nor a completed check applies,
    ''' otherwise leaving its enabled state unchanged.
    ''' </summary>
    Private Sub ZichtbaarheidRapportageVerzenden()
        Dim vis As System.Windows.Visibility = Windows.Visibility.Visible
        If bVerzonden Then
            vis = Windows.Visibility.Hidden
            chkVorigePeriodeOpnemen.IsEnabled = False
            imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
            imgVrij.Visibility = Windows.Visibility.Visible
        Else
            If Not bVorigePeriode And Not bGecontroleerd Then
                chkVorigePeriodeOpnemen.IsEnabled = True
            End If
            imgGeblokkeerd.Visibility = Windows.Visibility.Visible
            imgVrij.Visibility = Windows.Visibility.Collapsed
        End If
        txtInfoRapportage.Visibility = vis
        txtInfoControleren.Visibility = vis
        txtInfoVerzenden.Visibility = vis
        cmdControleren.Visibility = vis
        cmdVerzenden.Visibility = vis
    End Sub

    ''' <summary>
    ''' The client list is loaded only after the window content has rendered, so the window is
    ''' visible first.
    ''' </summary>
    Private Sub frmKrediet_ContentRendered(sender As Object, e As System.EventArgs)
        VulKlantenLijst(False, False)
    End Sub

    ''' <summary>
    ''' The close is cancelled only when both CheckVerzonden(False) and CheckOpslaan return False;
    ''' the call below runs either way, so clearing the stored window name first means a cancelled
    ''' close passes an empty name.
    ''' </summary>
    Private Sub frmKrediet_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
        If CheckVerzonden(False) = False Then
            If CheckOpslaan() = False Then
                sOpstartenAndereKredietrapportage = ""
                e.Cancel = True
            End If
        End If

        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)
    End Sub

    ''' <summary>
    ''' Builds the target window name from the last four characters of the menu item name, e.g.
    ''' mnuKredietrapportage2009 gives frmKrediet2009, then closes so the Closing handler can pass
    ''' it on.
    ''' </summary>
    Private Sub mnuKredietrapportage2009_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim mnu As MenuItem = DirectCast(sender, MenuItem)
        sOpstartenAndereKredietrapportage = "frmKrediet" & Right(mnu.Name, 4)
        Me.Close()
    End Sub

    ''' <summary>
    ''' DataSet.Clear removes the rows of every table but keeps the tables, so the table fields of
    ''' this class stay valid.
    ''' </summary>
    Private Sub OpschonenDataSet()
        'Schoon eventueel vorig opgehaald balans base bedrijf op
        txtInfoBedrijf.Text = ""

        'Schoon dataset op
        PMdsXbrl.Clear()
    End Sub

    ''' <summary>
    ''' Selects the list row that owns a clicked element: the visual tree is walked up to the
    ''' ListViewItem, then the walk continues from that item to its ListView, so the ListView found
    ''' is the one that holds the item.
    ''' </summary>
    Private Sub SelecteerActieveRij(ByVal sender As Object)
        ' Find the ListViewItem that contains the element being clicked
        Dim tempDependancyObject As DependencyObject = sender
        While (Not tempDependancyObject Is Nothing AndAlso Not TypeOf tempDependancyObject Is ListViewItem)
            tempDependancyObject = VisualTreeHelper.GetParent(tempDependancyObject)
        End While
        ' When no item is found, the second walk starts from Nothing, lvw stays Nothing and no
        ' selection is made.
        Dim lvwi As ListViewItem = tempDependancyObject

        ' Find the ItemsControl parent by walking up the visual tree
        While (Not tempDependancyObject Is Nothing AndAlso Not TypeOf tempDependancyObject Is ListView)
            tempDependancyObject = VisualTreeHelper.GetParent(tempDependancyObject)
        End While
        Dim lvw As ListView = tempDependancyObject

        ' Update the SelectedItem of the ItemsControl
        If Not lvw Is Nothing Then
            ' SelectedItem is set to the item's Content, the bound data object, not to the
            ' ListViewItem container.
            lvw.SelectedItem = lvwi.Content
        End If
    End Sub

    ''' <summary>
    ''' Walks the logical tree because popup content is hosted in its own visual root; the sender
    ''' itself counts, and Nothing is returned when no Popup is found.
    ''' </summary>
    Private Function HaalParentPopup(ByVal sender As Object) As Primitives.Popup
        Dim tempDependancyObject As DependencyObject = sender

        While (Not tempDependancyObject Is Nothing AndAlso Not TypeOf tempDependancyObject Is Primitives.Popup)
            tempDependancyObject = LogicalTreeHelper.GetParent(tempDependancyObject)
        End While

        If TypeOf tempDependancyObject Is Primitives.Popup Then
            Dim pp As Primitives.Popup = tempDependancyObject
            Return pp
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Same logical-tree walk, returning the nearest Grid, which may be the sender itself, or
    ''' Nothing.
    ''' </summary>
    Private Function HaalParentGrid(ByVal sender As Object) As Grid
        Dim tempDependancyObject As DependencyObject = sender

        While (Not tempDependancyObject Is Nothing AndAlso Not TypeOf tempDependancyObject Is Grid)
            tempDependancyObject = LogicalTreeHelper.GetParent(tempDependancyObject)
        End While

        If TypeOf tempDependancyObject Is Grid Then
            Dim grid As Grid = tempDependancyObject
            Return grid
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Searches only the direct children of grd and matches TextBoxes by name without regard to
    ''' case or surrounding spaces, e.g. " TXTOMZET" matches txtOmzet; nested controls are not found
    ''' and any exception yields Nothing.
    ''' </summary>
    Public Function GetObjectFromName(ByRef grd As System.Windows.Controls.Grid, name As String) As Object
        Try
            For Each o In grd.Children
                If TypeOf o Is TextBox AndAlso o.Name.ToUpper().Trim() = name.ToUpper().Trim() Then
                    Return o
                End If
            Next
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Eleven-check for 6- or 9-digit numbers: weights run from the length down to 2, the last
    ''' digit is subtracted, and the total must be divisible by 11. Example: 123456 gives
    ''' 6+10+12+12+10-6 = 44, which passes.
    ''' </summary>
    Private Function CheckElfProef(ByVal sWaarde As String, ByVal iMaxLengte As Integer) As Boolean
        Dim bElfProefGoed As Boolean = True
        sTekstCheckElfProef = ""
        ' IsNumeric also accepts signs, decimal points and spaces; the regex limits the value to
        ' digits only.
        If Not IsNumeric(sWaarde) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(sWaarde, "^[0-9]*$") Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            bElfProefGoed = False
        Else
            ' The length is checked before any digit is read, so the Substring calls below never
            ' run past the end.
            If sWaarde.Length <> iMaxLengte Then
                sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
                bElfProefGoed = False
            Else
                Dim tweede As Integer = 0
                Dim derde As Integer = 0
                Dim vierde As Integer = 0
                Dim vijfde As Integer = 0
                Dim zesde As Integer = 0
                Dim zevende As Integer = 0
                Dim achtste As Integer = 0
                Dim negende As Integer = 0
                Dim totaal As Integer = 0

                ' Each one-character string is converted implicitly to a number before it is
                ' multiplied. For any length other than 6 or 9, totaal stays 0 and the check
                ' passes.
                If iMaxLengte = 6 Then
                    Dim eerste As Integer = sWaarde.Substring(0, 1) * 6
                    tweede = sWaarde.Substring(1, 1) * 5
                    derde = sWaarde.Substring(2, 1) * 4
                    vierde = sWaarde.Substring(3, 1) * 3
                    vijfde = sWaarde.Substring(4, 1) * 2
                    zesde = sWaarde.Substring(5, 1) * 1
                    totaal = eerste + tweede + derde + vierde + vijfde - zesde
                ElseIf iMaxLengte = 9 Then
                    ' Example: 111222333 gives 9+8+7+12+10+8+9+6-3 = 66, divisible by 11, so it
                    ' passes.
                    Dim eerste As Integer = sWaarde.Substring(0, 1) * 9
                    tweede = sWaarde.Substring(1, 1) * 8
                    derde = sWaarde.Substring(2, 1) * 7
                    vierde = sWaarde.Substring(3, 1) * 6
                    vijfde = sWaarde.Substring(4, 1) * 5
                    zesde = sWaarde.Substring(5, 1) * 4
                    zevende = sWaarde.Substring(6, 1) * 3
                    achtste = sWaarde.Substring(7, 1) * 2
                    negende = sWaarde.Substring(8, 1) * 1
                    totaal = eerste + tweede + derde + vierde + vijfde + zesde + zevende + achtste - negende
                End If
                If totaal Mod 11 <> 0 Then
                    sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                    bElfProefGoed = False
                End If
            End If
        End If

        Return bElfProefGoed
    End Function

    ''' <summary>
    ''' Refreshes the Save and period items each time the pointer enters the menu: both are
    ''' disabled, without tooltip, when the report is sent or no report is active.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        If bVerzonden Or iActieveRapportage = 0 Then
            mnuOpslaan.IsEnabled = False
            mnuOpslaan.ToolTip = Nothing
            mnuTordeLixPeriode.IsEnabled = False
            mnuTordeLixPeriode.ToolTip = Nothing
        Else
            mnuOpslaan.IsEnabled = True
            mnuOpslaan.ToolTip = "Sla de huidige rapportage op in BRANODEX-Record."
            mnuTordeLixPeriode.IsEnabled = True
            mnuTordeLixPeriode.ToolTip = "Wijzig de periodegegevens van TordeLix ten behoeve van de import van financiële gegevens"
        End If
    End Sub
    ''' <summary>
    ''' Form values must reach the tables before the XML write; in the other order the file would
    ''' get the previous table contents.
    ''' </summary>
    Private Sub mnuOpslaan_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If iActieveRapportage <> 0 Then
            'Opslaan van het formulier naar de datatable, dan uit de datatable naar het XML-bestand
            OpslaanDataVanFormulierInDataTables()
            OpslaanDataXML(iActieveRapportage)
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the grid recorded when the tab context menu opened and clears the checked flag;
    ''' without a recorded grid nothing happens.
    ''' </summary>
    Private Sub mnuVrijgeven_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If Not grdToEnable Is Nothing Then
            bGecontroleerd = False
            grdToEnable.IsEnabled = True
            ' Balance and profit-and-loss grids unlock in groups: any of these four unlocks the
            ' balance grid and its notes, and only the profit-and-loss pair also unlocks the
            ' profit-and-loss grids. Unlocking Balans leaves Wenv locked, but unlocking Wenv also
            ' frees Balans.
            If grdToEnable.Name = grdBalans.Name Or grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingBalans.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                ' The previous-period option is enabled again only for an unsent report outside
                ' previous-period mode.
                If bVerzonden = False And bVorigePeriode = False Then
                    chkVorigePeriodeOpnemen.IsEnabled = True
                End If
                grdBalans.IsEnabled = True
                grdToelichtingBalans.IsEnabled = True
                If grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                    grdWenv.IsEnabled = True
                    grdToelichtingWenv.IsEnabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focuses the right-clicked tab and records its grid for mnuVrijgeven_Click.
    ''' </summary>
    Private Sub tabAlgemeen_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        Dim ti As TabItem = sender
        grdToEnable = Nothing

        ti.Focus()
        If ti.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf ti.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf ti.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf ti.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf ti.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf ti.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf ti.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf ti.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        ' The first item of the shared tabContextMenu resource is offered only when the recorded
        ' grid is disabled.
        Dim mnu As MenuItem = DirectCast(Me.FindResource("tabContextMenu"), ContextMenu).Items(0)
        If grdToEnable.IsEnabled = True Then
            mnu.IsEnabled = False
        Else
            mnu.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the scroll offset of the tab losing focus; the policies and the two notes tabs have no
    ''' stored offset.
    ''' </summary>
    Private Sub tabBalans_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim ti As TabItem = sender
        If ti.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf ti.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf ti.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf ti.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf ti.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If
    End Sub

    ''' <summary>
    ''' GotFocus also reaches the tab when focus moves between controls inside it, so the comparison
    ''' with currentTabItem restores the stored offset only on a real tab switch.
    ''' </summary>
    Private Sub tabBalans_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim ti As TabItem = sender
        If currentTabItem Is Nothing OrElse ti.Name <> currentTabItem.Name Then
            currentTabItem = ti
            'Geen actie vereist voor de volgende tabs
            If Not (ti.Name = tabGrondslagen.Name Or ti.Name = tabToelichtingBalans.Name Or ti.Name = tabToelichtingWenv.Name) Then
                Dim scr As ScrollViewer = Nothing
                Dim scrValue As Double = 0
                If ti.Name = tabAlgemeen.Name Then
                    scrValue = dScrollAlgemeen
                    scr = scrAlgemeen
                ElseIf ti.Name = tabBalans.Name Then
                    scrValue = dScrollBalans
                    scr = scrBalans
                ElseIf ti.Name = tabWenv.Name Then
                    scrValue = dScrollWenv
                    scr = scrWenv
                ElseIf ti.Name = tabOverigeToelichtingen.Name Then
                    scrValue = dScrollOverigeToelichtingen
                    scr = scrOverigeToelichtingen
                ElseIf ti.Name = tabOverigeGegevens.Name Then
                    scrValue = dScrollOverigeGegevens
                    scr = scrOverigeGegevens
                End If
                If Not scr Is Nothing Then
                    scr.ScrollToVerticalOffset(scrValue)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts the external executable expected beside this assembly, passing client, user and
    ''' period when a report is active, and shows a short waiting message.
    ''' </summary>
    Private Sub mnuTordeLix_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim psFullPath As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' TordeLix is expected in the same folder as this assembly.
        Dim fullPathTordeLix As String = psFullPath & "\" & sBestandsnaamTordeLix
        If Not IO.File.Exists(fullPathTordeLix) Then
            PMmisc.Information("Het programma " & sBestandsnaamTordeLix & " kan niet worden gevonden in de map '" & psFullPath & "'." & System.Environment.NewLine & System.Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
        Else
            Dim oP As New Process
            oP.StartInfo.FileName = fullPathTordeLix
            ' Without an active report, TordeLix is started without arguments.
            If iActieveRapportage <> 0 Then
                Dim sPeriode As String = ""
                'Eerst vorige periode, dan huidige periode
                If bVorigePeriode Then
                    If iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then
                        sPeriode = " -j " & iTordeLixJaarVorig.ToString() & " -p " & iTordeLixPeriodeVorig.ToString()
                    End If
                End If

                If sPeriode = "" Then
                    If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                        sPeriode = " -j " & iTordeLixJaar.ToString() & " -p " & iTordeLixPeriode.ToString()
                    End If
                End If

                'Als bovenstaande geen resultaat opleveren, de default periode tonen
                If sPeriode = "" Then
                    sPeriode = " -j " & iRapportageJaar.ToString()
                End If

                Dim sUser As String = " -u " & Application.PersoonID.ToString()

                'Klant selecteren die op dit jaar voorkomt
                oP.StartInfo.Arguments = "-r " & iActieveRelatieID.ToString & sUser & sPeriode
            End If
            ' The wait cursor is set before the process starts and is not reset in this method.
            Input.Mouse.OverrideCursor = Input.Cursors.Wait
            oP.Start()
            Dim frm As New frmMsgBox()
            frm.txtMsg.Text = "Opstarten BRANODEX-TordeLix..."
            frm.txtProcedureInfo.Text = "De applicatie start BRANODEX-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
            frm.Show()
            frm.SluitNa(3)
        End If
    End Sub

    Private Sub mnuSBRManager_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' HaalKvknummer supplies the first argument; message type and executable name come from
        ' the fields of this class.
        PMfuncties.OpstartenSBRManager(HaalKvknummer(), sBerichtsoortSBRManager, sBestandsnaamSBRManager)
    End Sub

    ''' <summary>
    ''' Opens a modal zoom dialog on the text of myTextBox, labelled from its info text, and writes
    ''' the dialog text back afterwards.
    ''' </summary>
    Private Sub ToonZoomVenster(ByVal myTextBox As TextBox, Optional ByVal pPopup As System.Windows.Controls.Primitives.Popup = Nothing)
        Dim celInfo As String = ""
        Try
            ' The label is found by name, e.g. txtOmzet maps to txtInfoOmzet; Replace changes
            ' every "txt" in the name. When no such label exists, reading Text throws and the
            ' catch falls back to the name without its first three characters.
            celInfo = DirectCast(Me.FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            ' Drops the middle part of combined captions, e.g. "X, bedrag en toelichting" becomes
            ' "X, toelichting".
            celInfo = celInfo.Replace(", bedrag en ", ", ")
            celInfo = celInfo.Replace(", aantal en ", ", ")
            celInfo = celInfo.Replace(", specificatie en ", ", ")
        Catch ex As Exception
            celInfo = myTextBox.Name.Substring(3)
        End Try

        ' A label that exists but is empty gets the same fallback as a missing one.
        If celInfo = "" Then
            celInfo = myTextBox.Name.Substring(3)
        End If

        ' Keeping the popup open stops it from closing while the modal dialog has focus; it is set
        ' back to False only after the dialog returns.
        If Not pPopup Is Nothing Then
            pPopup.StaysOpen = True
        End If
        Dim frmZoom As New ZoomWindow
        frmZoom.txtWaarde.Text = myTextBox.Text
        frmZoom.txtInfoNaam.Text = celInfo
        ' The window is dimmed only while the dialog is shown, since ShowDialog blocks until it
        ' closes.
        Me.Opacity = 0.8
        frmZoom.ShowDialog()
        Me.Opacity = 1
        ' The dialog text is copied back unconditionally, so the box always ends up with whatever
        ' the dialog holds.
        myTextBox.Text = frmZoom.txtWaarde.Text
        myTextBox.Focus()
        ' Puts the caret at the start with nothing selected.
        myTextBox.Select(0, 0)
        If Not pPopup Is Nothing Then
            pPopup.StaysOpen = False
        End If
    End Sub

End Class
End Namespace
