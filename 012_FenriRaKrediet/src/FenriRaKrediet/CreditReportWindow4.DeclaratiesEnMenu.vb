' Holds the declarations, shared state and menu, tab and button handlers of a WPF window for a
' credit report. The constructor connects to the database, fills the general combo boxes and hides
' the tabs until a report is loaded. The fields iActieveRapportage, bVerzonden, bVorigePeriode and
' bGecontroleerd are shared by the handlers and decide which menus, buttons and grids are enabled.
' A tab's context menu sets grdToEnable, and the release menu item then enables that grid and the
' grids that depend on it. Scroll offsets are saved when a tab loses focus and restored when it is
' selected again.
Imports System.IO
Imports System.Reflection
Imports System.Printing
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Media
Imports System.Windows.Shapes
Imports System.Windows.Ink
Imports System.Windows.Input
Imports System.Windows.Media.Effects

Imports BRANODEX
Imports BRANODEX.Database
Imports BRANODEX.Utils

Imports FenriRaKrediet


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

#Region "Declaraties"

    'Declaraties programma
    Public PMmisc As New Miscelaneous
    ''' <summary>
    ''' Created in the constructor from the database connection; Nothing until then.
    ''' </summary>
    Private PMacc As BRANODEX.Accountancy = Nothing
    ''' <summary>
    ''' Field initializers run in declaration order, so iRapportageJaar is still 0 here; the
    ''' constructor builds this object again once all initializers have run.
    ''' </summary>
    Private PMfuncties As New clsFuncties(iRapportageJaar)

    ''' <summary>
    ''' One dataset whose tables are exposed through the virtualPMdt fields below, so
    ''' OpschonenDataSet clears all of them in one call.
    ''' </summary>
    Private PMdsXbrl As New DataSetKredietrapportage2011

    ''' <summary>
    ''' Fields declared without an As clause are typed Object, so member access on these table
    ''' references is late-bound.
    ''' </summary>
    Private virtualPMdtKrediet = PMdsXbrl.virtualPMdtKrediet
    Private virtualPMdtAlgemeen = PMdsXbrl.virtualPMdtAlgemeen
    Private virtualPMdtBalans = PMdsXbrl.virtualPMdtBalans
    Private virtualPMdtWenv = PMdsXbrl.virtualPMdtWenv
    Private virtualPMdtGrondslagen = PMdsXbrl.virtualPMdtGrondslagen
    Private virtualPMdtToelichtingBalans = PMdsXbrl.virtualPMdtToelichtingBalans
    Private virtualPMdtToelichtingWenv = PMdsXbrl.virtualPMdtToelichtingWenv
    Private virtualPMdtOverigeToelichtingen = PMdsXbrl.virtualPMdtOverigeToelichtingen
    Private virtualPMdtOverigeGegevens = PMdsXbrl.virtualPMdtOverigeGegevens
    Private virtualPMdtBalansVorigePeriode = PMdsXbrl.virtualPMdtBalansVorigePeriode
    Private virtualPMdtWenvVorigePeriode = PMdsXbrl.virtualPMdtWenvVorigePeriode
    Private virtualPMdtToelichtingBalansVorigePeriode = PMdsXbrl.virtualPMdtToelichtingBalansVorigePeriode
    Private virtualPMdtToelichtingWenvVorigePeriode = PMdsXbrl.virtualPMdtToelichtingWenvVorigePeriode
    Private virtualPMdtToelichtingBalansMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudig
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
    Private virtualPMdtToelichtingWenvMeervoudig = PMdsXbrl.virtualPMdtToelichtingWenvMeervoudig
    Private virtualPMdtOverigeToelichtingenMeervoudig = PMdsXbrl.virtualPMdtOverigeToelichtingenMeervoudig
    Private virtualPMdtToelichtingBalansMeervoudigVorigePeriode = PMdsXbrl.virtualPMdtToelichtingBalansMeervoudigVorigePeriode
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode = PMdsXbrl.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode = PMdsXbrl.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode = PMdsXbrl.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode

    ''' <summary>
    ''' Identifiers for the multi-row explanation tables; they stay empty until code sets them, as
    ''' the constructor does for sToelichtingWenvMeervoudigID.
    ''' </summary>
    Private sToelichtingBalansMeervoudigID As String = ""
    Private sToelichtingBalansBancairRegistergoederenMeervoudigID As String = ""
    Private sToelichtingBalansBancairVorderingenMeervoudigID As String = ""
    Private sToelichtingBalansBancairVerplichtingenMeervoudigID As String = ""
    Private sToelichtingWenvMeervoudigID As String = ""
    Private sOverigeToelichtingenMeervoudigID As String = ""

    Private currentID As String = ""
    Private currentTabItem As TabItem = Nothing

    ''' <summary>
    ''' Set by the tab context-menu handler to the grid behind the clicked tab, and read by
    ''' mnuVrijgeven_Click; Nothing when no known tab was matched.
    ''' </summary>
    Private grdToEnable As Grid = Nothing

    Private sTitel1 As String = ""
    Private sTitel2 As String = ""
    Private sKolommen As String = ""

    ''' <summary>
    ''' Section titles as Dutch display text, one per tab of the report.
    ''' </summary>
    Private sAlgemeen As String = "Algemene gegevens"
    Private sBalans As String = "Balans"
    Private sWenv As String = "Winst-en-verliesrekening"
    Private sGrondslagen As String = "Grondslagen"
    Private sToelichtingBalans As String = "Toelichting op de balans"
    Private sToelichtingWenv As String = "Toelichting op de winst-en-verliesrekening"
    Private sOverigeToelichtingen As String = "Overige toelichtingen"
    Private sOverigeGegevens As String = "Overige gegevens"

    ''' <summary>
    ''' Fixed schema references whose suffixes _R, _R_CNS and _N keep three report variants apart.
    ''' </summary>
    Private sInstanceXSD_R As String = "http://www.rapportageportaal.nl/BT2012/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-2011.xsd"
    Private sInstanceXSD_R_CNS As String = "http://www.rapportageportaal.nl/BT2012/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-cns-2011.xsd"
    Private sInstanceXSD_N As String = "http://www.rapportageportaal.nl/BT2012/report/bank/entrypoints/rpt-bank-krediet-kl-fisc-np-2011.xsd"
    Private sBerichtsoort As String = "kredietklein"
    Private sBerichtsoortSBRManager As String = ""

    Private sEntitySchemeURL As String = "http://www.bank.nl/bank-id"

    ''' <summary>
    ''' Scenario and dimension names come in pairs: each value below belongs to the axis named in
    ''' the matching sDimensionElementValue field.
    ''' </summary>
    Private sScenarioElementName As String = "xbrldi:explicitMember"
    Private sScenarioElementValueGrondslag As String = "bank-dm-bop:FiscalMember"
    Private sScenarioElementValueTypeVennootschappelijk As String = "bank-dm-fst:SeparateMember"
    Private sScenarioElementValueTypeGeconsolideerd As String = "bank-dm-fst:ConsolidatedMember"

    Private sDimensionElementName As String = "xbrldi:explicitMember/@xbrldi:dimension"
    Private sDimensionElementValueGrondslag As String = "bank-kr-dim:BasisOfPreparationAxis"
    Private sDimensionElementValueType As String = "bank-kr-dim:FinancialStatementsTypeAxis"
    Private sCurrency As String = "EUR"

    ''' <summary>
    ''' Every element name below is built from this prefix, so changing it renames all of them
    ''' together.
    ''' </summary>
    Private sPrefixDatabridge As String = "dbsx"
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
    ''' <summary>
    ''' Holds a namespace and a schema location separated by one space, the pair form used by the
    ''' xsi:schemaLocation attribute.
    ''' </summary>
    Private sSchemeURL As String = "http://www.semansys.com/xbrl/databridge/v2.1/2008-03-31 http://xbrlone.com/xbrl/xsd/2008/semansys-databridge-2008-03-31.xsd"

    ''' <summary>
    ''' Message buffers for the validation routines; CheckElfProef clears and fills
    ''' sTekstCheckElfProef on each call.
    ''' </summary>
    Private sTekstCheckData As String = ""
    Private iTellerCheckData As Integer = 0
    Private sTekstCheckElfProef As String = ""
    Private sTekstCheckGelijkheid As String = ""
    Private sTekstOmschrijvingDataTypeFout As String = ""

    Private sModule As String = "RECXBRLKRED"
    Private iRapportageJaar As Integer = 2011

    Private sVolledigPadSemansysExportXML As String = ""
    Private sVolledigPadSemansysMapXML As String = ""

    ''' <summary>
    ''' Format strings for .NET date formatting: day-month-year for display and year-month-day for
    ''' the XBRL values.
    ''' </summary>
    Private sFormaatDatum As String = "dd-MM-yyyy"
    Private sXbrlDatum As String = "yyyy-MM-dd"

    Private sToolTipTordeLixElement As String = ""
    Private sOmschrijvingTordeLixElement As String = ""

    Private sBestandsnaamSBRManager As String = "BRANODEX-SBRManager.exe"
    Private sBestandsnaamTordeLix As String = "PM_TordeLix.exe"

    ''' <summary>
    ''' Zero means no report is loaded; mnuOpslaan_Click, Menu_MouseEnter and mnuTordeLix_Click all
    ''' test for that.
    ''' </summary>
    Private iActieveRapportage As Integer = 0
    Private iActieveRelatieID As Integer = 0
    Private bVorigePeriodeOpnemen As Boolean = True
    Private bVorigePeriode As Boolean = False
    Private bGecontroleerd As Boolean = False
    ''' <summary>
    ''' Starts True, so saving stays disabled and the check and send controls stay hidden until a
    ''' report is loaded.
    ''' </summary>
    Private bVerzonden As Boolean = True
    Private bRechtsvormGewijzigdVorigePeriodeNogNiet As Boolean = False
    Private sActieveRechtsvorm As String = ""
    Private sActieveJaarrekeningType As String = ""

    Private sOpstartenAndereKredietrapportage As String = ""

    Private iTordeLixJaar As Integer = 0
    Private iTordeLixPeriode As Integer = 0

    Private iTordeLixJaarVorig As Integer = 0
    Private iTordeLixPeriodeVorig As Integer = 0

    ''' <summary>
    ''' These copy the TordeLix values at construction, when all of them are still 0. Later
    ''' changes to the originals do not reach these fields.
    ''' </summary>
    Private iJaarTemp As Integer = iTordeLixJaar
    Private iPeriodeTemp As Integer = iTordeLixPeriode
    Private iJaarVorigTemp As Integer = iTordeLixJaarVorig
    Private iPeriodeVorigTemp As Integer = iTordeLixPeriodeVorig

    ''' <summary>
    ''' Vertical scroll offsets saved per tab by tabBalans_LostFocus and restored by
    ''' tabBalans_GotFocus.
    ''' </summary>
    Private dScrollAlgemeen As Double = 0
    Private dScrollBalans As Double = 0
    Private dScrollWenv As Double = 0
    Private dScrollOverigeToelichtingen As Double = 0
    Private dScrollOverigeGegevens As Double = 0

#End Region

#Region "Procedures en Functions"

    Sub New()

        InitializeComponent()

        ' Uses the ODBC connection string of the current configuration; the Accountancy object on
        ' the next line shares this connection.
        _database = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMacc = New BRANODEX.Accountancy(_database)
        ' Built again here, after all field initializers have run, so it receives the set value of
        ' iRapportageJaar.
        PMfuncties = New clsFuncties(iRapportageJaar)

        VulComboosAlgemeen()

        sToelichtingWenvMeervoudigID = "OperationSpecification"
        ' Binds the activity list to the multi-row table, so rows in that table show up in the
        ' list without further code.
        lvwToelichtingWenvActiviteiten.DataContext = virtualPMdtToelichtingWenvMeervoudig

        ' The visibility routines run before the lines below, which then hide the tab control and
        ' both lock images until a report is chosen.
        ZichtbaarheidAlgemeenVastgesteldEnAfwijkendePeriode()
        ZichtbaarheidRapportageVerzenden()

        tbCtrl.Visibility = Visibility.Collapsed
        imgGeblokkeerd.Visibility = Visibility.Hidden
        imgVrij.Visibility = Visibility.Hidden

        chkVorigePeriodeOpnemen.Visibility = Visibility.Collapsed
        txtInfoVorigePeriodeOpnemen.Visibility = Visibility.Collapsed

        ' Starting with the general tab as current means that first focus on it does not trigger a
        ' scroll restore in tabBalans_GotFocus.
        currentTabItem = tabAlgemeen

    End Sub

    ''' <summary>
    ''' Shows or hides the check and send controls from bVerzonden: a report that has been sent
    ''' hides them, disables the previous-period check box and shows imgVrij; otherwise
    ''' imgGeblokkeerd is shown.
    ''' </summary>
    Private Sub ZichtbaarheidRapportageVerzenden()

        Dim visibility_rapp_verz As Visibility = Visibility.Visible

        If bVerzonden = True Then

            visibility_rapp_verz = Visibility.Hidden
            chkVorigePeriodeOpnemen.IsEnabled = False
            imgGeblokkeerd.Visibility = Visibility.Hidden
            imgVrij.Visibility = Visibility.Visible

        Else

            ' The check box is enabled only when neither the previous period is active nor the
            ' report has been checked; in other cases its current state is left as it is.
            If (bVorigePeriode = False) And (bGecontroleerd = False) Then chkVorigePeriodeOpnemen.IsEnabled = True
            imgGeblokkeerd.Visibility = Visibility.Visible
            imgVrij.Visibility = Visibility.Hidden

        End If

        txtInfoRapportage.Visibility = visibility_rapp_verz
        txtInfoControleren.Visibility = visibility_rapp_verz
        txtInfoVerzenden.Visibility = visibility_rapp_verz
        cmdControleren.Visibility = visibility_rapp_verz
        cmdVerzenden.Visibility = visibility_rapp_verz

    End Sub

    ''' <summary>
    ''' The customer list is filled only once the window has rendered, not in the constructor.
    ''' </summary>
    Private Sub frmKrediet_ContentRendered(sender As Object, e As System.EventArgs)

        VulKlantenLijst(False, False)

    End Sub

    Private Sub frmKrediet_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

        ' Closing is cancelled only when both checks return False; in that case the pending name
        ' of another report is cleared, so the call below gets an empty string.
        If CheckVerzonden(False) = False Then
            If CheckOpslaan() = False Then
                sOpstartenAndereKredietrapportage = ""
                e.Cancel = True
            End If
        End If
        PMfuncties.EventueelOpstartenAnderJaar(sOpstartenAndereKredietrapportage)

    End Sub

    Private Sub mnuKredietrapportage2009_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Dim objMenuItem As MenuItem = CType(sender, MenuItem)

        ' Takes the last four characters of the menu item's name; for an item named
        ' mnuKredietrapportage2009 this gives frmKrediet2009, which is used by the closing
        ' handler.
        sOpstartenAndereKredietrapportage = "frmKrediet" & Right(objMenuItem.Name, 4)
        Close()

    End Sub

    ''' <summary>
    ''' Clears every table of the shared dataset together with the company info text.
    ''' </summary>
    Private Sub OpschonenDataSet()

        txtInfoBedrijf.Text = ""
        PMdsXbrl.Clear()

    End Sub

    ''' <summary>
    ''' Walks up the visual tree from the clicked element to its ListViewItem, then further up to
    ''' the ListView, and selects that row. When no ListViewItem is found, both walks end at Nothing
    ''' and no row is selected.
    ''' </summary>
    Private Sub SelecteerActieveRij(sender As Object)

        Dim visParent As DependencyObject = CType(sender, DependencyObject)

        While (visParent IsNot Nothing) AndAlso (Not TypeOf visParent Is ListViewItem)
            visParent = VisualTreeHelper.GetParent(visParent)
        End While

        Dim rowItem As ListViewItem = CType(visParent, ListViewItem)

        While (visParent IsNot Nothing) AndAlso (Not TypeOf visParent Is ListView)
            visParent = VisualTreeHelper.GetParent(visParent)
        End While

        Dim listView As ListView = CType(visParent, ListView)

        'Activeer rij van listview
        If listView IsNot Nothing Then

            listView.SelectedItem = rowItem.Content

        End If

    End Sub

    ''' <summary>
    ''' Walks up the logical tree, not the visual tree, and returns the first Popup above the
    ''' sender, or Nothing when there is none.
    ''' </summary>
    Private Function HaalParentPopup(sender As Object) As Popup

        Dim visParent As DependencyObject = CType(sender, DependencyObject)

        While (visParent IsNot Nothing) AndAlso (Not TypeOf visParent Is Popup)
            visParent = LogicalTreeHelper.GetParent(visParent)
        End While

        If TypeOf visParent Is Popup Then
            Return CType(visParent, Popup)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Same logical-tree walk as HaalParentPopup, stopping at the nearest Grid; returns Nothing
    ''' when no Grid lies above the sender.
    ''' </summary>
    Private Function HaalParentGrid(sender As Object) As Grid

        Dim visParent As DependencyObject = CType(sender, DependencyObject)

        While (visParent IsNot Nothing) AndAlso (Not TypeOf visParent Is Grid)
            visParent = LogicalTreeHelper.GetParent(visParent)
        End While

        If TypeOf visParent Is Grid Then
            Return CType(visParent, Grid)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Looks only at the direct children of the grid and matches only TextBoxes, comparing names
    ''' without regard to case or surrounding spaces. Any exception is swallowed, and the result is
    ''' then Nothing.
    ''' </summary>
    Function GetObjectFromName(ByRef grd As Grid, name As String) As Object

        Try

            For Each o In grd.Children

                If TypeOf (o) Is TextBox Then

                    If o.Name.ToUpper.Trim = name.ToUpper.Trim Then Return o

                End If

            Next

        Catch ex As Exception

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Checks that the value has exactly iMaxLengte digits and passes the eleven-test, and leaves
    ''' the reason for a failure in sTekstCheckElfProef.
    ''' </summary>
    Private Function CheckElfProef(ByVal sWaarde As String, ByVal iMaxLengte As Integer) As Boolean

        'Indien true dan voldoet de waarde aan de elfproef
        CheckElfProef = True

        'Initialisatie
        sTekstCheckElfProef = ""

        ' IsNumeric alone accepts signs, decimal points and spaces; the Like pattern rejects any
        ' character that is not a digit. An empty string fails IsNumeric and gets the not-a-number
        ' message.
        If Not IsNumeric(sWaarde) OrElse sWaarde Like "*[!0-9]*" Then

            'De ingegeven waarde is geen nummer
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            CheckElfProef = False

        ElseIf sWaarde.Length <> iMaxLengte Then

            'De ingegeven waarde bestaat niet uit het juist aantal getallen
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
            CheckElfProef = False

        Else

            'Voer de elfproef uit
            Dim iAantal_1, iAantal_2, iAantal_3, iAantal_4, iAantal_5, iAantal_6, iAantal_7, iAantal_8, iAantal_9, iTotaal As Integer

            iAantal_1 = 0
            iAantal_2 = 0
            iAantal_3 = 0
            iAantal_4 = 0
            iAantal_5 = 0
            iAantal_6 = 0
            iAantal_7 = 0
            iAantal_8 = 0
            iAantal_9 = 0

            ' The weights fall from the length down to 2, and the last digit is subtracted. For
            ' 123456 this gives 6+10+12+12+10-6 = 44, which is divisible by 11, so the value
            ' passes.
            If iMaxLengte = 6 Then

                iAantal_1 = CInt(CDbl(sWaarde.Substring(0, 1)) * 6)
                iAantal_2 = CInt(CDbl(sWaarde.Substring(1, 1)) * 5)
                iAantal_3 = CInt(CDbl(sWaarde.Substring(2, 1)) * 4)
                iAantal_4 = CInt(CDbl(sWaarde.Substring(3, 1)) * 3)
                iAantal_5 = CInt(CDbl(sWaarde.Substring(4, 1)) * 2)
                iAantal_6 = CInt(CDbl(sWaarde.Substring(5, 1)) * 1)
                iTotaal = iAantal_1 + iAantal_2 + iAantal_3 + iAantal_4 + iAantal_5 - iAantal_6

            ElseIf iMaxLengte = 9 Then

                ' Nine-digit example: 123456782 gives 9+16+21+24+25+24+21+16 = 156, minus 2 = 154
                ' = 14 × 11, so it passes.
                iAantal_1 = CInt(CDbl(sWaarde.Substring(0, 1)) * 9)
                iAantal_2 = CInt(CDbl(sWaarde.Substring(1, 1)) * 8)
                iAantal_3 = CInt(CDbl(sWaarde.Substring(2, 1)) * 7)
                iAantal_4 = CInt(CDbl(sWaarde.Substring(3, 1)) * 6)
                iAantal_5 = CInt(CDbl(sWaarde.Substring(4, 1)) * 5)
                iAantal_6 = CInt(CDbl(sWaarde.Substring(5, 1)) * 4)
                iAantal_7 = CInt(CDbl(sWaarde.Substring(6, 1)) * 3)
                iAantal_8 = CInt(CDbl(sWaarde.Substring(7, 1)) * 2)
                iAantal_9 = CInt(CDbl(sWaarde.Substring(8, 1)) * 1)
                iTotaal = iAantal_1 + iAantal_2 + iAantal_3 + iAantal_4 + iAantal_5 + iAantal_6 + iAantal_7 + iAantal_8 - iAantal_9

            End If

            If iTotaal Mod 11 <> 0 Then

                'De ingegeven waarde voldoet niet aan de elfproef
                sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                CheckElfProef = False

            End If

        End If

    End Function

    ''' <summary>
    ''' Evaluated on every hover because bVerzonden and iActieveRapportage change while the window
    ''' is open; without an active or editable report, saving and the period menu are disabled.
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


#End Region

#Region "Menu"

    Private Sub mnuOpslaan_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        If iActieveRapportage = 0 Then Exit Sub

        ' The form values must first be written into the data tables, since the XML is saved from
        ' those tables.
        OpslaanDataVanFormulierInDataTables()
        OpslaanDataXML(iActieveRapportage)

    End Sub

    ''' <summary>
    ''' Uses the grid chosen by the tab context menu and marks the report as no longer checked.
    ''' </summary>
    Private Sub mnuVrijgeven_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        If grdToEnable Is Nothing = False Then

            bGecontroleerd = False

            grdToEnable.IsEnabled = True

            ' Enabling a balance or profit-and-loss grid also enables the balance pair. For
            ' example, releasing grdToelichtingWenv enables grdBalans, grdToelichtingBalans,
            ' grdWenv and grdToelichtingWenv, and also cmdToelichtingWenvVervers further on.
            If grdToEnable.Name() = grdBalans.Name() Or grdToEnable.Name() = grdWenv.Name() Or grdToEnable.Name() = grdToelichtingBalans.Name() Or grdToEnable.Name() = grdToelichtingWenv.Name() Then

                If (bVerzonden = False) And (bVorigePeriode = False) Then chkVorigePeriodeOpnemen.IsEnabled = True

                grdBalans.IsEnabled = True
                grdToelichtingBalans.IsEnabled = True

                If grdToEnable.Name() = grdWenv.Name() Or grdToEnable.Name() = grdToelichtingWenv.Name() Then

                    grdWenv.IsEnabled = True
                    grdToelichtingWenv.IsEnabled = True

                End If

            End If

            If grdToEnable.Name() = grdToelichtingBalans.Name() Then

                cmdToelichtingBalansVervers.IsEnabled = True

            End If

            If grdToEnable.Name() = grdToelichtingWenv.Name() Then

                cmdToelichtingWenvVervers.IsEnabled = True

            End If

            If grdToEnable.Name() = grdGrondslagen.Name() Then

                cmdGrondslagenVervers.IsEnabled = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Maps the right-clicked tab to its grid and sets the first item of the shared tabContextMenu
    ''' resource to enabled only when that grid is currently disabled.
    ''' </summary>
    Private Sub tabAlgemeen_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)

        Dim vTabItem As TabItem = CType(sender, TabItem)

        grdToEnable = Nothing
        vTabItem.Focus()

        If vTabItem.Name() = tabAlgemeen.Name() Then

            grdToEnable = grdAlgemeen

        ElseIf vTabItem.Name() = tabBalans.Name() Then

            grdToEnable = grdBalans

        ElseIf vTabItem.Name() = tabWenv.Name() Then

            grdToEnable = grdWenv

        ElseIf vTabItem.Name() = tabGrondslagen.Name() Then

            grdToEnable = grdGrondslagen

        ElseIf vTabItem.Name() = tabToelichtingBalans.Name() Then

            grdToEnable = grdToelichtingBalans

        ElseIf vTabItem.Name() = tabToelichtingWenv.Name() Then

            grdToEnable = grdToelichtingWenv

        ElseIf vTabItem.Name() = tabOverigeToelichtingen.Name() Then

            grdToEnable = grdOverigeToelichtingen

        ElseIf vTabItem.Name() = tabOverigeGegevens.Name() Then

            grdToEnable = grdOverigeGegevens

        End If

        Dim vMenuItem As MenuItem = CType(CType(FindResource("tabContextMenu"), ContextMenu).Items(0), MenuItem)

        If grdToEnable.IsEnabled = True Then

            vMenuItem.IsEnabled = False

        Else

            vMenuItem.IsEnabled = True

        End If

    End Sub


    ''' <summary>
    ''' Saves the scroll position of the tab that is losing focus; tabs with no ScrollViewer of
    ''' their own are left out.
    ''' </summary>
    Private Sub tabBalans_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)

        Dim vTabItem As TabItem = CType(sender, TabItem)

        If vTabItem.Name() = tabAlgemeen.Name() Then

            dScrollAlgemeen = scrAlgemeen.VerticalOffset

        ElseIf vTabItem.Name() = tabBalans.Name() Then

            dScrollBalans = scrBalans.VerticalOffset

        ElseIf vTabItem.Name() = tabWenv.Name() Then

            dScrollWenv = scrWenv.VerticalOffset

        ElseIf vTabItem.Name() = tabOverigeToelichtingen.Name() Then

            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset

        ElseIf vTabItem.Name() = tabOverigeGegevens.Name() Then

            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset

        End If

    End Sub


    Private Sub tabBalans_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)

        Dim vTabItem As TabItem = CType(sender, TabItem)

        ' Restores only on a real tab switch, so repeated focus events on the same tab do not
        ' reset the user's scroll position.
        If (currentTabItem Is Nothing = True) OrElse (vTabItem.Name <> currentTabItem.Name) Then

            currentTabItem = vTabItem

            ' The Grondslagen and the two explanation tabs have no saved offset, so they are
            ' skipped.
            If (vTabItem.Name() = tabGrondslagen.Name() Or vTabItem.Name() = tabToelichtingBalans.Name() Or vTabItem.Name() = tabToelichtingWenv.Name()) = False Then

                Dim vScrollViewer As ScrollViewer = Nothing
                Dim dOffset As Double = 0

                If vTabItem.Name() = tabAlgemeen.Name() Then

                    dOffset = dScrollAlgemeen
                    vScrollViewer = scrAlgemeen

                ElseIf vTabItem.Name() = tabBalans.Name() Then

                    dOffset = dScrollBalans
                    vScrollViewer = scrBalans

                ElseIf vTabItem.Name() = tabWenv.Name() Then

                    dOffset = dScrollWenv
                    vScrollViewer = scrWenv

                ElseIf vTabItem.Name() = tabOverigeToelichtingen.Name() Then

                    dOffset = dScrollOverigeToelichtingen
                    vScrollViewer = scrOverigeToelichtingen

                ElseIf vTabItem.Name() = tabOverigeGegevens.Name() Then

                    dOffset = dScrollOverigeGegevens
                    vScrollViewer = scrOverigeGegevens

                End If

                If Not (vScrollViewer Is Nothing) Then

                    vScrollViewer.ScrollToVerticalOffset(dOffset)

                End If

            End If

        End If

    End Sub


#End Region

#Region "Acties van de knoppen"

    Private Sub mnuTordeLix_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Dim sDirectory As String = String.Empty
        Dim sFileFullPath As String = String.Empty

        ' The TordeLix program is expected in the same folder as this assembly.
        sDirectory = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        sFileFullPath = sDirectory & "\" & sBestandsnaamTordeLix

        If Not System.IO.File.Exists(sFileFullPath) Then

            PMmisc.Information("Het programma " & sBestandsnaamTordeLix & " kan niet worden gevonden in de map '" & sDirectory & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)

        Else

            Dim procInfo As New Process
            procInfo.StartInfo.FileName = sFileFullPath

            ' Without an active report, TordeLix is started without arguments. Otherwise the
            ' example relation 42, person 7, year 2011, period 12 gives "-r 42 -u 7 -j 2011 -p
            ' 12".
            If iActieveRapportage <> 0 Then

                Dim sJaarPeriode As String = ""

                ' Argument preference: previous-period year and period when bVorigePeriode is set
                ' and both are nonzero, otherwise the current ones when both are nonzero,
                ' otherwise only the report year.
                If bVorigePeriode = True Then
                    If iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then sJaarPeriode = " -j " & iTordeLixJaarVorig.ToString & " -p " & iTordeLixPeriodeVorig.ToString
                End If
                If sJaarPeriode = "" Then
                    If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then sJaarPeriode = " -j " & iTordeLixJaar.ToString & " -p " & iTordeLixPeriode.ToString
                End If
                If sJaarPeriode = "" Then
                    sJaarPeriode = " -j " & iRapportageJaar.ToString
                End If
                Dim sPersoonID As String = " -u " & Application.PersoonID.ToString
                procInfo.StartInfo.Arguments = "-r " & iActieveRelatieID.ToString & sPersoonID & sJaarPeriode

            End If

            Mouse.OverrideCursor = Cursors.Wait
            procInfo.Start()
            ' Disposing frees the Process object here; the started program keeps running.
            procInfo.Dispose()

            Dim objMsgBox As New frmMsgBox
            objMsgBox.txtMsg.Text = "Opstarten BRANODEX-TordeLix..."
            objMsgBox.txtProcedureInfo.Text = "De applicatie start BRANODEX-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
            objMsgBox.Show()

            ' The start message is shown for three seconds without blocking the UI thread.
            objMsgBox.SluitNa(3)

        End If

    End Sub

    Private Sub mnuSBRManager_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        ' Passes the number from HaalKvknummer and the message type field to the shared helper
        ' that starts the external program.
        PMfuncties.OpstartenSBRManager(HaalKvknummer(), sBerichtsoortSBRManager, sBestandsnaamSBRManager)

    End Sub

    ''' <summary>
    ''' Opens a modal editor for a text box's value, labelled from its matching info TextBlock, and
    ''' writes the edited text back into the box.
    ''' </summary>
    Private Sub ToonZoomVenster(myTextBox As TextBox, Optional pPopup As Popup = Nothing)

        Dim sToelichting As String = ""

        Try
            ' The label is looked up by name, so a text box named txtOmzet uses the TextBlock
            ' txtInfoOmzet; the listed phrases are shortened to a comma.
            sToelichting = CType(Me.FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            sToelichting = sToelichting.Replace(", bedrag en ", ", ")
            sToelichting = sToelichting.Replace(", aantal en ", ", ")
            sToelichting = sToelichting.Replace(", specificatie en ", ", ")
        Catch ex As Exception
            ' If no such TextBlock exists the cast gives Nothing and reading Text throws, so the
            ' name without its first three characters is used instead.
            sToelichting = myTextBox.Name.Substring(3)
        End Try

        If sToelichting = "" Then sToelichting = myTextBox.Name.Substring(3)

        ' Keeps an owning popup open while the modal dialog takes focus; it is set back to closing
        ' normally at the end.
        If Not (pPopup Is Nothing) Then pPopup.StaysOpen = True

        Dim dialogWindow As New ZoomWindow

        dialogWindow.txtWaarde.Text = myTextBox.Text
        dialogWindow.txtInfoNaam.Text = sToelichting

        ' Dims the window for as long as the modal dialog is open.
        Me.Opacity = 0.8
        dialogWindow.ShowDialog()
        Me.Opacity = 1

        ' The dialog text is always copied back, and the caret is put at the start of the box.
        myTextBox.Text = dialogWindow.txtWaarde.Text
        myTextBox.Focus()
        myTextBox.Select(0, 0)

        If Not (pPopup Is Nothing) Then pPopup.StaysOpen = False

    End Sub

#End Region

End Class
End Namespace
