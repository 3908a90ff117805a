' Declares the state of a WPF Window: references to BRANODEX objects, a typed dataset and helper
' object, DataTables per tab, and strings, integers, Booleans and Doubles for the active report,
' periods, checks, XBRL export and scroll positions. The Controls region lists every tab's
' TextBoxes, Buttons, Expanders, ListViews and Popups as Friend WithEvents fields, so a Handles
' clause naming one wires that control's events, and assigning a new instance moves the wiring to
' it. Nothing is initialised here, so each field holds its type default (Nothing, 0, False or 0.0)
' until assigned, and reading one earlier sees that default.
Imports System.Windows.Controls
Imports SortableWPFGridView

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

#Region "Module variables"


    ''' <summary>
    ''' PMmisc, PMacc and _database are typed as BRANODEX classes and get no New, so each stays
    ''' Nothing until a reference is assigned; calling a member on one before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private PMmisc As BRANODEX.Miscelaneous
    Private PMacc As BRANODEX.Accountancy
    ''' <summary>
    ''' A String field starts as Nothing, not an empty string; String.IsNullOrEmpty treats both the
    ''' same, but Equals and Length do not.
    ''' </summary>
    Private sPersoneelsID As String
    Private _database As BRANODEX.DataBase
    ''' <summary>
    ''' PMfuncties is typed as clsFuncties, so it can only hold an instance of that class or of a
    ''' type derived from it.
    ''' </summary>
    Private PMfuncties As clsFuncties
    ''' <summary>
    ''' Typed as DataSetKredietrapportage2011 rather than the general DataSet, so its typed tables
    ''' are reachable through the field without casts, and any DataSet of another type cannot be
    ''' assigned.
    ''' </summary>
    Private PMdsXbrl As DataSetKredietrapportage2011

    ' Data Tables behorende bij scherm:
    Private virtualPMdtKrediet As DataTable
    ''' <summary>
    ''' Apart from virtualPMdtKrediet, each table here shares its suffix with one of the eight tab
    ''' fields in the Controls region (Algemeen, Balans, Wenv, Grondslagen, ToelichtingBalans,
    ''' ToelichtingWenv, OverigeToelichtingen, OverigeGegevens). A DataTable is a reference type, so
    ''' if one instance is assigned to two fields, row changes made through either field show in
    ''' both.
    ''' </summary>
    Private virtualPMdtAlgemeen As DataTable
    ''' <summary>
    ''' Balans and Wenv are also the only two tabs whose controls include a Huidige/Vorige
    ''' RadioButton pair (chkBalansHuidige/chkBalansVorige and chkWenvHuidige/chkWenvVorige).
    ''' </summary>
    Private virtualPMdtBalans As DataTable
    Private virtualPMdtWenv As DataTable
    Private virtualPMdtGrondslagen As DataTable
    Private virtualPMdtToelichtingBalans As DataTable
    Private virtualPMdtToelichtingWenv As DataTable
    Private virtualPMdtOverigeToelichtingen As DataTable
    Private virtualPMdtOverigeGegevens As DataTable

    ' Balanstotalen vorige periode
    Private virtualPMdtBalansVorigePeriode As DataTable
    ''' <summary>
    ''' Only four of the current-period tables have a VorigePeriode twin: Balans, Wenv,
    ''' ToelichtingBalans and ToelichtingWenv; Algemeen, Grondslagen, OverigeToelichtingen,
    ''' OverigeGegevens and Krediet have none.
    ''' </summary>
    Private virtualPMdtWenvVorigePeriode As DataTable
    Private virtualPMdtToelichtingBalansVorigePeriode As DataTable
    ''' <summary>
    ''' Each VorigePeriode field is separate storage; assigning one leaves its current-period twin
    ''' pointing at whatever table it held before.
    ''' </summary>
    Private virtualPMdtToelichtingWenvVorigePeriode As DataTable

    ' Data Tables (meervoudig verdiepingsscherm balanstoelichting)
    Private virtualPMdtToelichtingBalansMeervoudig As DataTable
    ''' <summary>
    ''' The four balance-disclosure Meervoudig tables share their middle names with the four list
    ''' Popups in the Controls region: PopupToelichtingBalans and the three
    ''' PopupToelichtingBalansBancair... popups, each of which declares its own SortableListView.
    ''' </summary>
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataTable
    ''' <summary>
    ''' These four tables are the only Meervoudig ones with VorigePeriode twins; the Wenv and
    ''' OverigeToelichtingen Meervoudig tables have no prior-period counterpart.
    ''' </summary>
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataTable

    ' Data Tables (meervoudig verdiepingsscherm WenV toelichting)
    Private virtualPMdtToelichtingWenvMeervoudig As DataTable

    ' Data Tables (meervoudig verdiepingsscherm Overige toelichtingen)
    Private virtualPMdtOverigeToelichtingenMeervoudig As DataTable

    ' Data Tables (meervoudig verdiepingsscherm vorige periode)
    Private virtualPMdtToelichtingBalansMeervoudigVorigePeriode As DataTable
    ''' <summary>
    ''' Name for name these mirror the four current-period balance Meervoudig tables, adding only
    ''' the VorigePeriode suffix, so a change to how one current table is declared has a twin here
    ''' to keep in step.
    ''' </summary>
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode As DataTable
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode As DataTable
    ''' <summary>
    ''' As with the other table fields, the four prior-period Meervoudig tables get no New and are
    ''' Nothing until assigned.
    ''' </summary>
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode As DataTable

    ' Module variables
    Private sToelichtingBalansMeervoudigID As String
    ''' <summary>
    ''' The six ID strings each carry the name of one of the six current-period Meervoudig tables
    ''' (four balance, one Wenv, one OverigeToelichtingen); no ID string exists for the prior-period
    ''' Meervoudig tables.
    ''' </summary>
    Private sToelichtingBalansBancairRegistergoederenMeervoudigID As String
    Private sToelichtingBalansBancairVorderingenMeervoudigID As String
    Private sToelichtingBalansBancairVerplichtingenMeervoudigID As String
    Private sToelichtingWenvMeervoudigID As String
    ''' <summary>
    ''' Like every String field here these start as Nothing, so code comparing an ID with a value
    ''' gets False against Nothing unless it treats Nothing and an empty string alike, as VB's =
    ''' operator on strings does.
    ''' </summary>
    Private sOverigeToelichtingenMeervoudigID As String

    ''' <summary>
    ''' currentID and the four current... fields below each hold a single reference, so whatever
    ''' assigned them last replaces the earlier value; they cannot track two list views, tables or
    ''' tab items at once.
    ''' </summary>
    Private currentID As String
    ''' <summary>
    ''' Declared with the full WPF ListView type; a SortableListView such as lvwToelichtingBalans
    ''' can be stored here only if that type derives from System.Windows.Controls.ListView.
    ''' </summary>
    Private currentListView As System.Windows.Controls.ListView
    ''' <summary>
    ''' currentDataTable and currentListView are independent fields, so nothing in their
    ''' declarations keeps the table and the list view showing it paired; each must be set on its
    ''' own.
    ''' </summary>
    Private currentDataTable As DataTable
    ''' <summary>
    ''' TextBox resolves to System.Windows.Controls.TextBox through the Imports at the top, the same
    ''' type as every txt... TextBox field in the Controls region.
    ''' </summary>
    Private currentTextBox As TextBox
    ''' <summary>
    ''' TabItem likewise resolves to the WPF type; the tab fields it can hold are tabAlgemeen,
    ''' tabBalans, tabWenv, tabGrondslagen, tabToelichtingBalans, tabToelichtingWenv,
    ''' tabOverigeGegevens and tabOverigeToelichtingen.
    ''' </summary>
    Private currentTabItem As TabItem

    ''' <summary>
    ''' grdToEnable holds one Grid reference; the grd... fields it can point to include each tab's
    ''' main Grid and the Grids inside several popups.
    ''' </summary>
    Private grdToEnable As Grid

    ' Variabelen van te bewerken XML bestand
    Private sTitel1 As String
    ''' <summary>
    ''' sTitel1 and sTitel2 share their suffixes with the Titel1/Titel2 TextBlock pairs that the
    ''' five list popups declare (PopupToelichtingBalans, the three Bancair popups and
    ''' PopupOverigeToelichtingen).
    ''' </summary>
    Private sTitel2 As String
    Private sKolommen As String
    ''' <summary>
    ''' sAlgemeen through sOverigeGegevens use the same eight suffixes as the tab DataTables above,
    ''' one String per tab; sKolommen, sTitel1 and sTitel2 have no matching table.
    ''' </summary>
    Private sAlgemeen As String
    Private sBalans As String
    Private sWenv As String
    Private sGrondslagen As String
    Private sToelichtingBalans As String
    Private sToelichtingWenv As String
    Private sOverigeToelichtingen As String
    Private sOverigeGegevens As String

    ' Variabelen van XBRL export
    Private sInstanceXSD_R As String
    ''' <summary>
    ''' The three sInstanceXSD strings are separate fields told apart by suffix (_R, _R_CNS, _N);
    ''' setting one leaves the other two unchanged.
    ''' </summary>
    Private sInstanceXSD_R_CNS As String
    Private sInstanceXSD_N As String
    Private sBerichtsoort As String
    Private sBerichtsoortSBRManager As String
    ''' <summary>
    ''' Five fields in this group end in URL (sEntitySchemeURL, sCommonURL, sDatabridgeURL, sXsiURL,
    ''' sSchemeURL); all are plain Strings, so nothing in their type checks that a value is a
    ''' well-formed URI.
    ''' </summary>
    Private sEntitySchemeURL As String
    ''' <summary>
    ''' sScenarioElementName is followed by three value strings (one ...Grondslag, two ...Type...),
    ''' and sDimensionElementName further on by two (...Grondslag and ...Type); the two groups are
    ''' declared independently of each other.
    ''' </summary>
    Private sScenarioElementName As String
    Private sScenarioElementValueGrondslag As String
    Private sScenarioElementValueTypeVennootschappelijk As String
    Private sScenarioElementValueTypeGeconsolideerd As String
    Private sDimensionElementName As String
    Private sDimensionElementValueGrondslag As String
    Private sDimensionElementValueType As String
    ''' <summary>
    ''' sCurrency is a String like the rest of the group, so the currency is kept as text rather
    ''' than as a numeric or enum code.
    ''' </summary>
    Private sCurrency As String
    ''' <summary>
    ''' sPrefixDatabridge through sFinalize are eleven more Strings in the same group; as Strings
    ''' they start as Nothing, and concatenating Nothing with &amp; yields the other operand
    ''' unchanged.
    ''' </summary>
    Private sPrefixDatabridge As String
    Private sDatabridge As String
    Private sDatasource As String
    Private sDatagroup As String
    Private sDatarow As String
    Private sScenarioElement As String
    Private sAccountcode As String
    Private sAccountname As String
    Private sAccountvalue As String
    Private sFinalize As String
    Private sCommonURL As String
    Private sDatabridgeURL As String
    Private sXsiURL As String
    Private sSchemeURL As String

    ' Variabelen voor uitvoeren algemene check
    Private sTekstCheckData As String
    ''' <summary>
    ''' iTellerCheckData is an Integer paired by name with sTekstCheckData; it starts at 0, and
    ''' under VB's default checked arithmetic adding past 2,147,483,647 raises an OverflowException
    ''' instead of wrapping.
    ''' </summary>
    Private iTellerCheckData As Integer
    ''' <summary>
    ''' The check texts are held in separate String fields, so text for one check (ElfProef,
    ''' Gelijkheid, DataTypeFout) does not mix with sTekstCheckData unless code copies it across.
    ''' </summary>
    Private sTekstCheckElfProef As String
    Private sTekstCheckGelijkheid As String
    Private sTekstOmschrijvingDataTypeFout As String

    ' Variabelen voor uitvoeren SBR checks met B-rapporten
    Private sModule As String
    ''' <summary>
    ''' iRapportageJaar is an Integer and reads 0 until assigned, so a year test such as
    ''' iRapportageJaar &gt;= 2015 is False before the field is set.
    ''' </summary>
    Private iRapportageJaar As Integer
    ''' <summary>
    ''' Both paths are kept as full-path Strings; Nothing, empty and relative values are all
    ''' accepted by the field type.
    ''' </summary>
    Private sVolledigPadSemansysExportXML As String
    Private sVolledigPadSemansysMapXML As String
    ''' <summary>
    ''' sFormaatDatum and sXbrlDatum are Strings, not DateTime, so whatever format they hold is only
    ''' checked where code parses them.
    ''' </summary>
    Private sFormaatDatum As String
    Private sXbrlDatum As String

    ' Variabelen voor vullen van de balans
    Private sToolTipTordeLixElement As String
    ''' <summary>
    ''' sToolTipTordeLixElement and sOmschrijvingTordeLixElement are a pair of independent Strings;
    ''' setting the tooltip text leaves the description as it was.
    ''' </summary>
    Private sOmschrijvingTordeLixElement As String

    ' Variabelen voor uitvoeren SBR checks op periodieke XBRL rapportage
    Private sBestandsnaamSBRManager As String
    ''' <summary>
    ''' The two file-name Strings are separate from the full paths held in
    ''' sVolledigPadSemansysExportXML and sVolledigPadSemansysMapXML.
    ''' </summary>
    Private sBestandsnaamTordeLix As String

    ' Actieve rapportage, primaire sleutel uit cliëntbestand
    Private iActieveRapportage As Integer

    ' Actieve klant, primaire sleutel uit klantenbestand
    Private iActieveRelatieID As Integer

    ''' <summary>
    ''' bVorigePeriodeOpnemen shares its name with the chkVorigePeriodeOpnemen CheckBox; the
    ''' declarations do not bind them, so the Boolean and the CheckBox state only match when code
    ''' copies one to the other.
    ''' </summary>
    Private bVorigePeriodeOpnemen As Boolean
    ''' <summary>
    ''' bVorigePeriode is a separate flag from bVorigePeriodeOpnemen; both start False.
    ''' </summary>
    Private bVorigePeriode As Boolean
    ''' <summary>
    ''' bGecontroleerd and bVerzonden share names with the cmdControleren and cmdVerzenden buttons;
    ''' as Booleans they begin False until assigned.
    ''' </summary>
    Private bGecontroleerd As Boolean
    Private bVerzonden As Boolean
    ''' <summary>
    ''' Starts False like the other flags here.
    ''' </summary>
    Private bRechtsvormGewijzigdVorigePeriodeNogNiet As Boolean

    ' Actieve rechtsvorm
    Private sActieveRechtsvorm As String

    ' Actieve jaarrekeningtype
    Private sActieveJaarrekeningType As String

    ''' <summary>
    ''' sOpstartenAndereKredietrapportage is a String; the year menu items (mnuKredietrapportage2009
    ''' through 2017) are separate MenuItem fields and do not set it by declaration.
    ''' </summary>
    Private sOpstartenAndereKredietrapportage As String

    ' TordeLix jaar
    Private iTordeLixJaar As Integer
    ''' <summary>
    ''' iTordeLixJaar and iTordeLixPeriode form the current pair and iTordeLixJaarVorig and
    ''' iTordeLixPeriodeVorig the prior pair; all four start at 0. PopupNieuw declares four
    ''' ComboBoxes in the same shape: JaarHuidig, PeriodeHuidig, JaarVorig, PeriodeVorig.
    ''' </summary>
    Private iTordeLixPeriode As Integer
    Private iTordeLixJaarVorig As Integer
    ''' <summary>
    ''' The Vorig pair is stored apart from the current pair, so a prior period of year 2015, period
    ''' 4 next to a current period of year 2016, period 1 is held as four separate integers with no
    ''' link between them.
    ''' </summary>
    Private iTordeLixPeriodeVorig As Integer
    ''' <summary>
    ''' The Temp pairs are separate storage. Writing them leaves iTordeLixJaar,
    ''' iTordeLixPeriode and the Vorig pair unchanged until the values are copied across.
    ''' </summary>
    Private iJaarTemp As Integer
    Private iPeriodeTemp As Integer
    Private iJaarVorigTemp As Integer
    Private iPeriodeVorigTemp As Integer

    ' TordeLix scrolvenster
    Private dScrollAlgemeen As Double
    ''' <summary>
    ''' The five scroll fields are Doubles, the same type WPF ScrollViewer uses for its offsets, and
    ''' each shares its suffix with one of the ScrollViewers below (scrAlgemeen, scrBalans, scrWenv,
    ''' scrOverigeToelichtingen, scrOverigeGegevens).
    ''' </summary>
    Private dScrollBalans As Double
    Private dScrollWenv As Double
    Private dScrollOverigeToelichtingen As Double
    ''' <summary>
    ''' scrGrondslagen, scrToelichtingBalans and scrToelichtingWenv have no dScroll field of their
    ''' own; all five fields start at 0.0.
    ''' </summary>
    Private dScrollOverigeGegevens As Double

#End Region

#Region "Controls"

    ' Controls and objects in XAML
    Friend WithEvents frmKrediet2011 As CreditReportWindow4

    ' Main
    Friend WithEvents LayoutRoot As Grid
    ''' <summary>
    ''' The header control is typed from the BRANODEX.CompositeControls namespace rather than from
    ''' WPF.
    ''' </summary>
    Friend WithEvents pmWindowHeader As BRANODEX.CompositeControls.WindowHeader

    ' Klantgegevens
    Friend WithEvents PopupKlantGegevens As Primitives.Popup
    ''' <summary>
    ''' PopupKlantGegevens is a Primitives.Popup, which resolves through the imported
    ''' System.Windows.Controls namespace to System.Windows.Controls.Primitives.Popup; a WPF Popup
    ''' shows its content only while its IsOpen property is True.
    ''' </summary>
    Friend WithEvents txtKlantNaam As TextBlock
    Friend WithEvents imgExport4 As Image
    Friend WithEvents txtKlantInfo As TextBox
    ''' <summary>
    ''' txtRelatieID1 is a TextBlock, whose Text is a String, while iActieveRelatieID is an Integer,
    ''' so showing the ID means converting it to text.
    ''' </summary>
    Friend WithEvents txtRelatieID1 As TextBlock

    ' Menuitems
    Friend WithEvents mnuOpslaan As MenuItem

    ''' <summary>
    ''' mnuTordeLixPeriode, the eight mnuKredietrapportage year items, mnuTordeLix and mnuSBRManager
    ''' are each separate MenuItem fields, so a Handles clause has to name each item it reacts to.
    ''' </summary>
    Friend WithEvents mnuTordeLixPeriode As MenuItem
    Friend WithEvents mnuKredietrapportage2017 As MenuItem
    Friend WithEvents mnuKredietrapportage2016 As MenuItem
    Friend WithEvents mnuKredietrapportage2015 As MenuItem
    Friend WithEvents mnuKredietrapportage2014 As MenuItem
    Friend WithEvents mnuKredietrapportage2013 As MenuItem
    Friend WithEvents mnuKredietrapportage2012 As MenuItem
    Friend WithEvents mnuKredietrapportage2010 As MenuItem
    Friend WithEvents mnuKredietrapportage2009 As MenuItem
    Friend WithEvents mnuTordeLix As MenuItem
    Friend WithEvents mnuSBRManager As MenuItem

    ' Status 
    Friend WithEvents imgGeblokkeerd As Image
    ''' <summary>
    ''' imgGeblokkeerd and imgVrij are two separate Image controls; the declarations do not tie
    ''' their Visibility together.
    ''' </summary>
    Friend WithEvents imgVrij As Image

    ' ListView ribbon
    Friend WithEvents lvwKlanten As SortableListView
    ''' <summary>
    ''' chkToonAlle, chkToonNietVerzonden and chkToonVerzonden are RadioButtons despite the chk
    ''' prefix; WPF makes RadioButtons exclusive only within the same GroupName or parent panel.
    ''' </summary>
    Friend WithEvents chkToonAlle As RadioButton
    Friend WithEvents chkToonNietVerzonden As RadioButton
    Friend WithEvents chkToonVerzonden As RadioButton
    ''' <summary>
    ''' The txtInfo... fields throughout this class are TextBlocks, which are read-only display,
    ''' while the plain txt... fields are mostly editable TextBoxes.
    ''' </summary>
    Friend WithEvents txtInfoRapportage As TextBlock

    ' Checkfase ribbon
    Friend WithEvents txtInfoControleren As TextBlock
    ''' <summary>
    ''' cmdControleren and cmdVerzenden each sit beside an info TextBlock (txtInfoControleren,
    ''' txtInfoVerzenden) in the Checkfase group.
    ''' </summary>
    Friend WithEvents cmdControleren As Button
    Friend WithEvents txtInfoVerzenden As TextBlock
    Friend WithEvents cmdVerzenden As Button

    ' Vorige periode ribbon
    Friend WithEvents txtInfoBedrijf As TextBlock
    ''' <summary>
    ''' chkVorigePeriodeOpnemen is a CheckBox, whose IsChecked is a Nullable(Of Boolean) in WPF, so
    ''' copying it into the Boolean bVorigePeriodeOpnemen has to decide what Nothing maps to.
    ''' </summary>
    Friend WithEvents chkVorigePeriodeOpnemen As CheckBox
    Friend WithEvents txtInfoVorigePeriodeOpnemen As TextBlock

    ' Tabcontrol
    Friend WithEvents tbCtrl As TabControl

    ' Tab Algemeen
    Friend WithEvents tabAlgemeen As TabItem
    ''' <summary>
    ''' Each main tab follows the same pattern of TabItem, ScrollViewer and Grid (here tabAlgemeen,
    ''' scrAlgemeen, grdAlgemeen).
    ''' </summary>
    Friend WithEvents scrAlgemeen As ScrollViewer
    Friend WithEvents grdAlgemeen As Grid

    Friend WithEvents txtNamebusiness As TextBox
    Friend WithEvents txtStatutoryNameEntity As TextBox
    ''' <summary>
    ''' Both date fields use BRANODEX.DatePicker; the explicit namespace picks that type, because
    ''' WPF also has a DatePicker in the imported System.Windows.Controls namespace.
    ''' </summary>
    Friend WithEvents txtDateEstablishmentEntity As BRANODEX.DatePicker
    Friend WithEvents txtDateChangeRegulationsEntity As BRANODEX.DatePicker
    ''' <summary>
    ''' cmbLegalForm and the other cmb... fields are WPF ComboBoxes, whose SelectedItem is Nothing
    ''' and SelectedIndex is -1 when nothing is selected.
    ''' </summary>
    Friend WithEvents cmbLegalForm As ComboBox
    Friend WithEvents txtAlgemeenKvknummer As TextBox

    ''' <summary>
    ''' chkAlgemeenVestigingsAdres and chkAlgemeenStatutairAdres are RadioButtons, while
    ''' chkAlgemeenBuitenlandsAdres just below is a CheckBox, so only the first two can exclude each
    ''' other.
    ''' </summary>
    Friend WithEvents chkAlgemeenVestigingsAdres As RadioButton
    Friend WithEvents chkAlgemeenStatutairAdres As RadioButton

    Friend WithEvents txtInfoAlgemeenBuitenlandsAdres As TextBlock
    Friend WithEvents chkAlgemeenBuitenlandsAdres As CheckBox

    ''' <summary>
    ''' The address fields come in nine triplets (street, house number, addition, postal code,
    ''' place, location description, PO box, region, country code), each with an NL_Stat, an NL and
    ''' an Abroad TextBox; the triplets are independent fields, so filling one set leaves the other
    ''' two untouched.
    ''' </summary>
    Friend WithEvents txtStreetNameNL_Stat As TextBox
    Friend WithEvents txtStreetNameNL As TextBox
    Friend WithEvents txtStreetNameAbroad As TextBox

    Friend WithEvents txtHouseNumberNL_Stat As TextBox
    Friend WithEvents txtHouseNumberNL As TextBox
    Friend WithEvents txtHouseNumberAbroad As TextBox

    Friend WithEvents txtHouseNumberAdditionNL_Stat As TextBox
    Friend WithEvents txtHouseNumberAdditionNL As TextBox
    Friend WithEvents txtHouseNumberAdditionAbroad As TextBox

    Friend WithEvents txtPostalCodeNL_Stat As TextBox
    Friend WithEvents txtPostalCodeNL As TextBox
    Friend WithEvents txtPostalCodeAbroad As TextBox

    Friend WithEvents txtPlaceOfResidenceNL_Stat As TextBox
    Friend WithEvents txtPlaceOfResidenceNL As TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As TextBox

    Friend WithEvents txtDescriptionLocationNL_Stat As TextBox
    Friend WithEvents txtDescriptionLocationNL As TextBox
    Friend WithEvents txtDescriptionLocationAbroad As TextBox

    Friend WithEvents txtPOBoxNumberNL_Stat As TextBox
    Friend WithEvents txtPOBoxNumberNL As TextBox
    Friend WithEvents txtPOBoxNumberAbroad As TextBox

    Friend WithEvents txtNameRegionNL_Stat As TextBox
    Friend WithEvents txtNameRegionNL As TextBox
    Friend WithEvents txtNameRegionAbroad As TextBox

    Friend WithEvents txtCountryNameISO_NL_Stat As TextBox
    Friend WithEvents txtCountryNameISO_NL As TextBox
    Friend WithEvents txtCountryNameISO_Abroad As TextBox
    ''' <summary>
    ''' cmdAlgemeenLandcode is declared directly after the three country-code TextBoxes of the last
    ''' triplet.
    ''' </summary>
    Friend WithEvents cmdAlgemeenLandcode As Button

    Friend WithEvents txtNameIntermediary As TextBox
    Friend WithEvents txtDomicileIntermediary As TextBox
    Friend WithEvents txtQualificationIntermediary As TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As TextBox
    Friend WithEvents txtNameCompiler As TextBox
    Friend WithEvents txtAccountNumberBank As TextBox
    ''' <summary>
    ''' txtCreditCode is a TextBox and cmbBankName a ComboBox, so one field holds typed text and the
    ''' other a selection.
    ''' </summary>
    Friend WithEvents txtCreditCode As TextBox
    Friend WithEvents cmbBankName As ComboBox
    ''' <summary>
    ''' txtSquareMeterSalesSurface and txtNumberLocations are TextBoxes, so their numbers arrive as
    ''' Strings and need parsing before any arithmetic.
    ''' </summary>
    Friend WithEvents txtSquareMeterSalesSurface As TextBox
    Friend WithEvents txtNumberLocations As TextBox
    Friend WithEvents txtSbiBusinessCode As TextBox
    ''' <summary>
    ''' cmbFinancialStatementType and cmbBalanceSheetBeforeAfterAppropriationResults are ComboBoxes,
    ''' with SelectedIndex -1 until a choice is made.
    ''' </summary>
    Friend WithEvents cmbFinancialStatementType As ComboBox
    Friend WithEvents txtInfoDocumentInformation As TextBlock
    Friend WithEvents txtDocumentInformation As TextBox
    ''' <summary>
    ''' chkExclusiveVAT, chkInterimReport, chkFinancialPeriodDifferentThanAnnualStatus and
    ''' chkDocumentAdoptionStatus are CheckBoxes, each with a Nullable(Of Boolean) IsChecked.
    ''' </summary>
    Friend WithEvents chkExclusiveVAT As CheckBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As ComboBox
    Friend WithEvents chkInterimReport As CheckBox
    Friend WithEvents chkFinancialPeriodDifferentThanAnnualStatus As CheckBox
    ''' <summary>
    ''' Shares its name suffix with PopupAlgemeenRapportageperiodeAfwijkend, the popup holding the
    ''' reason and comparatives TextBoxes for a deviating reporting period.
    ''' </summary>
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As Button
    ''' <summary>
    ''' Start, end, creation and adoption dates all use BRANODEX.DatePicker, like the two
    ''' establishment dates above.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatus As CheckBox
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    Friend WithEvents txtInfoManagementReport As TextBlock
    Friend WithEvents txtManagementReport As TextBox
    Friend WithEvents txtInfoFutureBusinessDevelopmentsInformation As TextBlock
    Friend WithEvents txtFutureBusinessDevelopmentsInformation As TextBox
    Friend WithEvents txtGroupStructureUltimateParentName As TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As TextBox
    Friend WithEvents txtInfoMergersAcquisitions As TextBlock
    Friend WithEvents txtMergersAcquisitions As TextBox
    ''' <summary>
    ''' The five cmdAlgemeenSpecificatie... buttons cover full, partial and three kinds of
    ''' non-consolidation; each is its own WithEvents field.
    ''' </summary>
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As Button

    ' Tab Balans
    Friend WithEvents tabBalans As TabItem
    ''' <summary>
    ''' stpBalansPeriode holds the chkBalansHuidige/chkBalansVorige RadioButtons; stpWenvPeriode on
    ''' the WenV tab is built the same way.
    ''' </summary>
    Friend WithEvents stpBalansPeriode As StackPanel
    Friend WithEvents chkBalansHuidige As RadioButton
    Friend WithEvents chkBalansVorige As RadioButton
    Friend WithEvents scrBalans As ScrollViewer
    Friend WithEvents grdBalans As Grid

    ''' <summary>
    ''' cmdBalansTallanoNaarPassiva, together with cmdBalansPassivaTerugNaarTallano,
    ''' cmdBalansTerugNaarTallano and cmdBalansTerugNaarPassiva further on, are the Balans tab's
    ''' navigation buttons between its two halves.
    ''' </summary>
    Friend WithEvents cmdBalansTallanoNaarPassiva As Button
    ''' <summary>
    ''' Each asset group opens with a cmdBalansNaarGrondslagen... and a cmdBalansNaarToelichting...
    ''' button whose suffix matches the group (Iva, Mva, Fva, Voorraden and so on).
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenIva As Button
    Friend WithEvents cmdBalansNaarToelichtingIva As Button
    Friend WithEvents txtCostsIncorporationShareIssue As TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As TextBox
    Friend WithEvents txtGoodwill As TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As TextBox
    Friend WithEvents txtOtherIntangibleFixedAssets As TextBox
    ''' <summary>
    ''' txtIntangibleAssets comes after its component TextBoxes, the order every balance group in
    ''' this tab follows: parts first, then the box named for the group.
    ''' </summary>
    Friend WithEvents txtIntangibleAssets As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenMva As Button
    Friend WithEvents cmdBalansNaarToelichtingMva As Button
    Friend WithEvents txtBusinessPremises As TextBox
    Friend WithEvents txtLand As TextBox
    ''' <summary>
    ''' The cmdBalansSpecificatie... buttons sit just before the TextBox they share a name with
    ''' (Gebouwen, Vliegtuigen, Schepen, VasteBedrijfsmiddelen).
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieGebouwen As Button
    Friend WithEvents txtLandAndBuildings As TextBox
    Friend WithEvents txtLesseesInvestments As TextBox
    Friend WithEvents txtInvestmentProperty As TextBox
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As Button
    Friend WithEvents txtAircraftsBalanceSheetValue As TextBox
    Friend WithEvents cmdBalansSpecificatieSchepen As Button
    Friend WithEvents txtShipsBalanceSheetValue As TextBox
    Friend WithEvents txtMachinery As TextBox
    Friend WithEvents txtTangibleAssetsOther As TextBox
    Friend WithEvents txtFixturesAndFittings As TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As TextBox
    Friend WithEvents cmdBalansSpecificatieVasteBedrijfsmiddelen As Button
    Friend WithEvents txtConstructionInProgressPrepaymentsPropertyPlantEquipment As TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As TextBox
    Friend WithEvents txtOtherTangibleFixedAssets As TextBox
    ''' <summary>
    ''' txtPropertyPlantEquipment closes the Mva group in the same parts-then-group order.
    ''' </summary>
    Friend WithEvents txtPropertyPlantEquipment As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenFva As Button
    Friend WithEvents cmdBalansNaarToelichtingFva As Button
    ''' <summary>
    ''' cmdBalansSpecificatieParticipantenEnMaatschappijen1 to 4 share their numbers with
    ''' txtToelichtingBalansParticipantenEnMaatschappijenTotaal1 to 4 in the participants popup: 1
    ''' non-current receivables, 2 current receivables, 3 non-current payables, 4 current payables.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieParticipantenEnMaatschappijen1 As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen As Button
    Friend WithEvents txtReceivablesGroupCompaniesNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen As Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieDeelnemingen As Button
    Friend WithEvents txtInvestmentsGroupCompanies As TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As Button
    Friend WithEvents txtSecuritiesOtherNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverige As Button
    Friend WithEvents txtOtherFinancialFixedAssets As TextBox
    Friend WithEvents txtFinancialAssets As TextBox
    ''' <summary>
    ''' txtAssetsNonCurrent follows the intangible, tangible and financial group boxes.
    ''' </summary>
    Friend WithEvents txtAssetsNonCurrent As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorraden As Button
    Friend WithEvents txtWorkInProgress As TextBox
    Friend WithEvents txtInventoryRawMaterialsConsumables As TextBox
    Friend WithEvents txtInventoryFinishedTradeGoods As TextBox
    Friend WithEvents txtPrepaymentsInventories As TextBox
    ''' <summary>
    ''' The Voorraden group ends with txtInventories after four component boxes.
    ''' </summary>
    Friend WithEvents txtInventories As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenOnderhandenProjecten As Button
    Friend WithEvents cmdBalansNaarToelichtingOnderhandenProjecten As Button
    ''' <summary>
    ''' Onderhanden projecten has a single amount box, txtConstructionContractsAssets, with its own
    ''' Grondslagen and Toelichting buttons.
    ''' </summary>
    Friend WithEvents txtConstructionContractsAssets As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenVorderingen As Button
    Friend WithEvents cmdBalansNaarToelichtingVorderingen As Button
    Friend WithEvents cmdBalansSpecificatieHandelsvorderingen As Button
    Friend WithEvents txtTradeReceivables As TextBox
    Friend WithEvents cmdBalansSpecificatieParticipantenEnMaatschappijen2 As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenParticipanten As Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen As Button
    Friend WithEvents txtReceivablesGroupCompaniesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen As Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesCurrent As TextBox
    ''' <summary>
    ''' The three ShortTermPartLongTerm... receivables boxes are separate fields from the
    ''' non-current receivables boxes of the Fva group.
    ''' </summary>
    Friend WithEvents txtShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermReceivablesGroupCompanies As TextBox
    Friend WithEvents txtShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents txtTaxReceivables As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As Button
    Friend WithEvents txtAccruedIncome As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverige As Button
    Friend WithEvents txtOtherReceivables As TextBox
    ''' <summary>
    ''' txtReceivables follows all the Vorderingen and Overlopende boxes.
    ''' </summary>
    Friend WithEvents txtReceivables As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenEffecten As Button
    Friend WithEvents cmdBalansNaarToelichtingEffecten As Button
    Friend WithEvents txtSecurities As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As Button
    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As Button
    Friend WithEvents txtBankCredits As TextBox
    Friend WithEvents txtBalanceGBankAccounts As TextBox
    Friend WithEvents txtOtherLiquidAssets As TextBox
    ''' <summary>
    ''' txtCashAndCashEquivalents follows txtBankCredits, txtBalanceGBankAccounts and
    ''' txtOtherLiquidAssets.
    ''' </summary>
    Friend WithEvents txtCashAndCashEquivalents As TextBox
    Friend WithEvents txtAssetsCurrent As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenTallano As Button
    ''' <summary>
    ''' txtAssets is the last asset TextBox, after txtAssetsCurrent.
    ''' </summary>
    Friend WithEvents txtAssets As TextBox

    Friend WithEvents cmdBalansPassivaTerugNaarTallano As Button
    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As Button
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As Button

    Friend WithEvents txtInfoShareCapital As TextBlock
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As Button
    ''' <summary>
    ''' txtShareCapital and txtEquityBusinessNaturalPersons below each have an info TextBlock and a
    ''' specification button.
    ''' </summary>
    Friend WithEvents txtShareCapital As TextBox

    Friend WithEvents txtInfoEquityBusinessNaturalPersons As TextBlock
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As Button
    Friend WithEvents txtEquityBusinessNaturalPersons As TextBox

    Friend WithEvents txtSharePremium As TextBox
    Friend WithEvents txtRevaluationReserve As TextBox
    Friend WithEvents txtStatutoryReserves As TextBox

    Friend WithEvents txtLegalReserves As TextBox
    Friend WithEvents txtReinvestmentReserve As TextBox
    Friend WithEvents txtProfitReserve As TextBox
    Friend WithEvents txtFiscalReservesOther As TextBox
    Friend WithEvents txtReservesOther As TextBox
    Friend WithEvents txtRetainedEarnings As TextBox
    ''' <summary>
    ''' cmdBalansVerwerkenResultaat is declared just before txtResultForTheYear.
    ''' </summary>
    Friend WithEvents cmdBalansVerwerkenResultaat As Button
    Friend WithEvents txtResultForTheYear As TextBox
    ''' <summary>
    ''' txtEquity follows the reserves boxes; txtNonControllingInterest and txtEquityGroup come
    ''' after it with their own Toelichting buttons.
    ''' </summary>
    Friend WithEvents txtEquity As TextBox
    Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As Button
    Friend WithEvents txtNonControllingInterest As TextBox

    Friend WithEvents txtInfoEquityGroup As TextBlock
    Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As Button
    Friend WithEvents txtEquityGroup As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As Button
    Friend WithEvents txtProvisionPensionObligations As TextBox
    Friend WithEvents txtProvisionTaxLiabilities As TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeVoorzieningen As Button
    Friend WithEvents txtProvisionsOther As TextBox
    ''' <summary>
    ''' txtProvisions follows the pension, tax and other provision boxes.
    ''' </summary>
    Friend WithEvents txtProvisions As TextBox

    ''' <summary>
    ''' txtConstructionContractsLiabilities has no Grondslagen or Toelichting button of its own.
    ''' </summary>
    Friend WithEvents txtConstructionContractsLiabilities As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As Button

    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As Button
    Friend WithEvents txtSubordinatedLoansNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieParticipantenEnMaatschappijen3 As Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents txtPayablesGroupCompaniesNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen As Button
    Friend WithEvents txtPayablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen As Button
    Friend WithEvents txtPayablesCreditInstitutionsNonCurrent As TextBox
    Friend WithEvents txtPensionPayablesNonCurrent As TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableNonCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverige As Button
    Friend WithEvents txtOtherLongTermPayables As TextBox
    ''' <summary>
    ''' txtLiabilitiesNonCurrent follows the eight non-current payables boxes.
    ''' </summary>
    Friend WithEvents txtLiabilitiesNonCurrent As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As Button
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As Button

    Friend WithEvents cmdBalansSpecificatieHandelscrediteuren As Button
    Friend WithEvents txtTradePayablesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde As Button
    Friend WithEvents txtSubordinatedLoansCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieParticipantenEnMaatschappijen4 As Button
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenParticipanten As Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen As Button
    Friend WithEvents txtPayablesGroupCompaniesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen As Button
    Friend WithEvents txtPayablesOtherRelatedPartiesCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen As Button
    Friend WithEvents txtPayablesCreditInstitutionsCurrent As TextBox

    ''' <summary>
    ''' The four ShortTermPartLongTerm... payables boxes are separate from the non-current payables
    ''' boxes above.
    ''' </summary>
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesGroupCompanies As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As TextBox

    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As TextBox
    Friend WithEvents txtPensionPayablesCurrent As TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableCurrent As TextBox
    Friend WithEvents txtDividendsPayables As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenOverlopendePassiva As Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendePassiva As Button

    Friend WithEvents txtAccrualsCurrent As TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As Button
    Friend WithEvents txtPayablesOtherCurrent As TextBox
    ''' <summary>
    ''' txtLiabilitiesCurrent closes the current liabilities, and txtEquityAndLiabilities follows as
    ''' the last Passiva box.
    ''' </summary>
    Friend WithEvents txtLiabilitiesCurrent As TextBox

    Friend WithEvents cmdBalansNaarGrondslagenPassiva As Button
    Friend WithEvents txtEquityAndLiabilities As TextBox

    Friend WithEvents cmdBalansTerugNaarTallano As Button
    Friend WithEvents cmdBalansTerugNaarPassiva As Button

    ' Tab WenV
    Friend WithEvents tabWenv As TabItem
    ''' <summary>
    ''' The WenV tab repeats the Balans period layout: stpWenvPeriode with chkWenvHuidige and
    ''' chkWenvVorige RadioButtons, then scrWenv and grdWenv.
    ''' </summary>
    Friend WithEvents stpWenvPeriode As StackPanel
    Friend WithEvents chkWenvHuidige As RadioButton
    Friend WithEvents chkWenvVorige As RadioButton
    Friend WithEvents scrWenv As ScrollViewer
    Friend WithEvents grdWenv As Grid

    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As Button
    Friend WithEvents txtNetRevenue As TextBox
    Friend WithEvents txtChangesInventoriesFinishedGoodsWorkProgress As TextBox
    Friend WithEvents txtCapitalisedProductionCosts As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As Button
    Friend WithEvents txtOtherOperatingIncome As TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As Button
    Friend WithEvents txtPrivateUseOwnBusiness As TextBox
    ''' <summary>
    ''' txtOperatingIncome follows its five revenue boxes, including txtPrivateUseOwnBusiness.
    ''' </summary>
    Friend WithEvents txtOperatingIncome As TextBox

    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As Button
    Friend WithEvents txtCostsRawMaterialsConsumables As TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As TextBox
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As Button
    Friend WithEvents txtWagesSalaries As TextBox
    Friend WithEvents txtSocialSecurityContributions As TextBox
    Friend WithEvents txtPensionCosts As TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As Button
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As Button
    Friend WithEvents txtImpairmentIntangibleAssetsTangibleAssets As TextBox
    Friend WithEvents txtImpairmentCurrentAssets As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As Button
    Friend WithEvents txtOperatingExpensesOther As TextBox
    Friend WithEvents txtOperatingExpenses As TextBox
    ''' <summary>
    ''' txtOperatingResult follows txtOperatingExpenses.
    ''' </summary>
    Friend WithEvents txtOperatingResult As TextBox

    Friend WithEvents txtIncomeReceivablesNonCurrentSecurities As TextBox
    Friend WithEvents txtInvestmentPropertyRevaluations As TextBox
    Friend WithEvents txtRevaluationReserveRelease As TextBox
    Friend WithEvents txtGovernmentGrants As TextBox
    Friend WithEvents cmdWenvSpecificatieRentebaten As Button
    Friend WithEvents txtInterestIncomeRelatedIncome As TextBox
    Friend WithEvents cmdWenvSpecificatieRentelasten As Button
    Friend WithEvents txtInterestExpensesRelatedExpenses As TextBox
    ''' <summary>
    ''' The financial income and expense boxes run from txtIncomeReceivablesNonCurrentSecurities to
    ''' txtRevaluationFinancialAssetsSecurities.
    ''' </summary>
    Friend WithEvents txtRevaluationFinancialAssetsSecurities As TextBox

    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As TextBlock
    ''' <summary>
    ''' The result boxes from here on each carry an info TextBlock of the same name, so showing or
    ''' hiding a result may mean handling both fields.
    ''' </summary>
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen As Button

    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As TextBox

    Friend WithEvents txtShareInResultsPartners As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As Button
    Friend WithEvents cmdWenvSpecificatieAandeelResultaatDeelnemingen As Button
    Friend WithEvents txtShareInResultsParticipatingInterests As TextBox

    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivities As TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As Button
    Friend WithEvents txtResultAfterTaxOrdinaryActivities As TextBox

    Friend WithEvents txtInfoResultOrdinaryActivities As TextBlock
    ''' <summary>
    ''' txtResultOrdinaryActivities is followed by the extraordinary income and expense boxes and
    ''' their tax box.
    ''' </summary>
    Friend WithEvents txtResultOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoonResultaat As Button
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneBaten As Button
    Friend WithEvents txtExtraordinaryIncome As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneLasten As Button
    Friend WithEvents txtExtraordinaryExpenses As TextBox

    Friend WithEvents txtInfoIncomeTaxExpenseExtraordinaryItems As TextBlock
    Friend WithEvents txtIncomeTaxExpenseExtraordinaryItems As TextBox

    Friend WithEvents txtResultAfterTaxExtraordinaryItems As TextBox
    ''' <summary>
    ''' txtResultAfterTaxExtraordinaryItems and txtResultExtraordinaryItems are separate TextBoxes.
    ''' </summary>
    Friend WithEvents txtResultExtraordinaryItems As TextBox

    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As Button
    Friend WithEvents txtResultAttributableNonControllingInterest As TextBox

    Friend WithEvents txtInfoNetResultAfterTax As TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As Button
    ''' <summary>
    ''' txtNetResultAfterTax and txtTotalResult each pair with an info TextBlock.
    ''' </summary>
    Friend WithEvents txtNetResultAfterTax As TextBox

    Friend WithEvents txtInfoTotalResult As TextBlock
    Friend WithEvents txtTotalResult As TextBox

    ' Tab Grondslagen
    Friend WithEvents tabGrondslagen As TabItem
    Friend WithEvents scrGrondslagen As ScrollViewer
    Friend WithEvents grdGrondslagen As Grid
    ''' <summary>
    ''' The Grondslagen tab stacks five Expanders in stpGrondslagen: Algemeen, Stelselwijzigingen,
    ''' Tallano, Passiva and Resultaat.
    ''' </summary>
    Friend WithEvents stpGrondslagen As StackPanel
    Friend WithEvents expGrondslagenAlgemeen As Expander

    ''' <summary>
    ''' Each policy on this tab is an info TextBlock plus TextBox pair with a shared name.
    ''' </summary>
    Friend WithEvents txtInfoGeneralPolicies As TextBlock
    Friend WithEvents txtGeneralPolicies As TextBox

    Friend WithEvents txtInfoAccountingPoliciesBalanceSheet As TextBlock
    Friend WithEvents txtAccountingPoliciesBalanceSheet As TextBox

    Friend WithEvents txtInfoGeneralPoliciesGoingConcern As TextBlock
    Friend WithEvents txtGeneralPoliciesGoingConcern As TextBox

    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As TextBox

    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As TextBox

    Friend WithEvents expGrondslagenStelselwijzigingen As Expander

    Friend WithEvents txtInfoChangeAccountingPolicies As TextBlock
    Friend WithEvents txtChangeAccountingPolicies As TextBox

    ''' <summary>
    ''' Shares its suffix with PopupGrondslagenStelselwijzigingCommercieelFiscaal, which holds the
    ''' commercial-to-fiscal adjustment boxes.
    ''' </summary>
    Friend WithEvents cmdGrondslagenStelselwijzigingCommercieelFiscaal As Button

    Friend WithEvents expGrondslagenTallano As Expander

    Friend WithEvents txtInfoAssetsPolicy As TextBlock
    Friend WithEvents txtAssetsPolicy As TextBox

    Friend WithEvents txtInfoIntangibleAssetsPolicy As TextBlock
    Friend WithEvents txtIntangibleAssetsPolicy As TextBox

    Friend WithEvents txtInfoPropertyPlantEquipmentPolicy As TextBlock
    Friend WithEvents txtPropertyPlantEquipmentPolicy As TextBox

    Friend WithEvents txtInfoFinancialAssetsPolicy As TextBlock
    Friend WithEvents txtFinancialAssetsPolicy As TextBox

    Friend WithEvents txtInfoInventoriesPolicy As TextBlock
    Friend WithEvents txtInventoriesPolicy As TextBox

    Friend WithEvents txtInfoConstructionContractsPolicy As TextBlock
    Friend WithEvents txtConstructionContractsPolicy As TextBox

    Friend WithEvents txtInfoReceivablesPolicy As TextBlock
    Friend WithEvents txtReceivablesPolicy As TextBox

    Friend WithEvents txtInfoAccruedIncomePolicy As TextBlock
    Friend WithEvents txtAccruedIncomePolicy As TextBox

    Friend WithEvents txtInfoSecuritiesPolicy As TextBlock
    Friend WithEvents txtSecuritiesPolicy As TextBox

    Friend WithEvents txtInfoCashAndCashEquivalentsPolicy As TextBlock
    Friend WithEvents txtCashAndCashEquivalentsPolicy As TextBox

    Friend WithEvents expGrondslagenPassiva As Expander

    Friend WithEvents txtInfoEquityAndLiabilitiesPolicy As TextBlock
    Friend WithEvents txtEquityAndLiabilitiesPolicy As TextBox

    Friend WithEvents txtInfoEquityPolicy As TextBlock
    Friend WithEvents txtEquityPolicy As TextBox

    Friend WithEvents txtInfoProvisionsPolicy As TextBlock
    Friend WithEvents txtProvisionsPolicy As TextBox

    Friend WithEvents txtInfoLiabilitiesNonCurrentPolicy As TextBlock
    Friend WithEvents txtLiabilitiesNonCurrentPolicy As TextBox

    Friend WithEvents txtInfoLiabilitiesCurrentPolicy As TextBlock
    Friend WithEvents txtLiabilitiesCurrentPolicy As TextBox

    Friend WithEvents txtInfoAccrualsCurrentPolicy As TextBlock
    Friend WithEvents txtAccrualsCurrentPolicy As TextBox

    Friend WithEvents expGrondslagenResultaat As Expander

    Friend WithEvents txtInfoAccountingPoliciesIncomeStatement As TextBlock
    Friend WithEvents txtAccountingPoliciesIncomeStatement As TextBox

    Friend WithEvents txtInfoOperatingIncomePolicy As TextBlock
    Friend WithEvents txtOperatingIncomePolicy As TextBox

    Friend WithEvents txtInfoOperatingExpensesPolicy As TextBlock
    Friend WithEvents txtOperatingExpensesPolicy As TextBox

    Friend WithEvents txtInfoShareInResultsParticipatingInterestsPolicy As TextBlock
    Friend WithEvents txtShareInResultsParticipatingInterestsPolicy As TextBox

    Friend WithEvents txtInfoExtraordinaryIncomePolicy As TextBlock
    Friend WithEvents txtExtraordinaryIncomePolicy As TextBox

    Friend WithEvents txtInfoExtraordinaryExpensesPolicy As TextBlock
    Friend WithEvents txtExtraordinaryExpensesPolicy As TextBox

    ''' <summary>
    ''' cmdGrondslagenVervers, cmdToelichtingBalansVervers and cmdToelichtingWenvVervers give three
    ''' tabs a button of the same kind.
    ''' </summary>
    Friend WithEvents cmdGrondslagenVervers As Button

    ' Tab Toelichting balans
    Friend WithEvents tabToelichtingBalans As TabItem
    Friend WithEvents cmdToelichtingBalansVervers As Button
    Friend WithEvents scrToelichtingBalans As ScrollViewer
    Friend WithEvents grdToelichtingBalans As Grid
    Friend WithEvents stpToelichtingBalans As StackPanel

    Friend WithEvents expToelichtingBalansTallano As Expander

    ''' <summary>
    ''' In the Toelichting balans tab, expToelichtingBalansTallano and expToelichtingBalansPassiva
    ''' are declared before their sub-expanders. The Nubb expanders at the end each hold their own
    ''' group of TextBoxes.
    ''' </summary>
    Friend WithEvents expToelichtingBalansIva As Expander
    Friend WithEvents txtInfoIntangibleAssetsDisclosure As TextBlock
    Friend WithEvents txtIntangibleAssetsDisclosure As TextBox

    Friend WithEvents expToelichtingBalansMva As Expander

    Friend WithEvents txtInfoPropertyPlantEquipmentDisclosure As TextBlock
    Friend WithEvents txtPropertyPlantEquipmentDisclosure As TextBox
    ''' <summary>
    ''' Shares its suffix with PopupToelichtingBalansVasteBedrijfsmiddelen, which holds two
    ''' component boxes and a Totaal box.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As Button

    ''' <summary>
    ''' These three ...Specification buttons cover business premises with soil, aircraft and ships.
    ''' </summary>
    Friend WithEvents cmdBusinessPremisesWithSoilSpecification As Button
    Friend WithEvents cmdAircraftsSpecification As Button
    Friend WithEvents cmdShipsSpecification As Button

    Friend WithEvents expToelichtingBalansFva As Expander
    Friend WithEvents txtInfoFinancialAssetsDisclosure As TextBlock
    Friend WithEvents txtFinancialAssetsDisclosure As TextBox

    Friend WithEvents txtInfoParticipatingInterestsOverview As TextBlock
    Friend WithEvents txtParticipatingInterestsOverview As TextBox
    ''' <summary>
    ''' txtParticipatingInterestsOverview has its own specification button beside it.
    ''' </summary>
    Friend WithEvents cmdParticipatingInterestsDisclosureSpecification As Button

    Friend WithEvents cmdToelichtingBalansParticipantenEnMaatschappijen1 As Button
    Friend WithEvents cmdToelichtingBalansOverigeEffecten As Button

    ''' <summary>
    ''' The four non-current receivable specification buttons mirror the four current ones in the
    ''' Vorderingen expander.
    ''' </summary>
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNonCurrentSpecification As Button
    Friend WithEvents cmdReceivablesGroupCompaniesNonCurrentSpecification As Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesNonCurrentSpecification As Button
    Friend WithEvents cmdOtherFinancialFixedAssetsNonCurrentSpecification As Button

    Friend WithEvents expToelichtingBalansVoorraden As Expander
    Friend WithEvents txtInfoInventoriesDisclosure As TextBlock
    Friend WithEvents txtInventoriesDisclosure As TextBox
    ''' <summary>
    ''' txtInventoriesInterestCapitalisedDuringPeriodAmount is a separate TextBox from the
    ''' inventories disclosure text.
    ''' </summary>
    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriodAmount As TextBox

    Friend WithEvents expToelichtingBalansOnderhandenProjecten As Expander
    Friend WithEvents txtInfoConstructionContractsDisclosure As TextBlock
    Friend WithEvents txtConstructionContractsDisclosure As TextBox

    Friend WithEvents expToelichtingBalansVorderingen As Expander
    Friend WithEvents txtInfoReceivablesDisclosure As TextBlock
    Friend WithEvents txtReceivablesDisclosure As TextBox
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As TextBox

    Friend WithEvents cmdToelichtingBalansParticipantenEnMaatschappijen2 As Button

    Friend WithEvents txtInfoAccruedIncomeDisclosure As TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As TextBox

    ''' <summary>
    ''' Shares its suffix with PopupToelichtingBalansHandelsvorderingen.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As Button

    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As Button
    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As Button
    Friend WithEvents cmdOtherReceivablesCurrentSpecification As Button

    Friend WithEvents expToelichtingBalansEffecten As Expander
    Friend WithEvents txtInfoSecuritiesDisclosure As TextBlock
    Friend WithEvents txtSecuritiesDisclosure As TextBox

    Friend WithEvents expToelichtingBalansLiquideMiddelen As Expander
    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As TextBlock
    Friend WithEvents txtCashAndCashEquivalentsDisclosure As TextBox

    Friend WithEvents expToelichtingBalansPassiva As Expander
    Friend WithEvents expToelichtingBalansEigenVermogen As Expander
    Friend WithEvents txtInfoEquityDisclosure As TextBlock
    Friend WithEvents txtEquityDisclosure As TextBox
    ''' <summary>
    ''' txtInfoToelichtingBalans1 is a numbered TextBlock with no TextBox of the same name.
    ''' </summary>
    Friend WithEvents txtInfoToelichtingBalans1 As TextBlock

    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As Button
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As Button

    Friend WithEvents txtInfoEquityWithheldPartResult As TextBlock
    Friend WithEvents txtEquityWithheldPartResult As TextBox

    Friend WithEvents txtCurrencyDifferences As TextBox
    Friend WithEvents txtDividendExceptParticipatingInterestDividend As TextBox
    ''' <summary>
    ''' txtCurrencyDifferences, txtDividendExceptParticipatingInterestDividend and
    ''' txtPrivateIntakesAndDepositsNaturalPersons are plain TextBoxes without info TextBlocks.
    ''' </summary>
    Friend WithEvents txtPrivateIntakesAndDepositsNaturalPersons As TextBox

    Friend WithEvents txtInfoNonControllingInterestDisclosure As TextBlock
    Friend WithEvents txtNonControllingInterestDisclosure As TextBox

    Friend WithEvents txtInfoEquityGroupDisclosure As TextBlock
    Friend WithEvents txtEquityGroupDisclosure As TextBox

    Friend WithEvents expToelichtingBalansVoorzieningen As Expander
    Friend WithEvents txtInfoProvisionsDisclosure As TextBlock
    Friend WithEvents txtProvisionsDisclosure As TextBox

    ''' <summary>
    ''' Shares its suffix with PopupToelichtingBalansOverigeVoorzieningen.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As Button

    Friend WithEvents expToelichtingBalansLanglopendeSchulden As Expander
    Friend WithEvents txtInfoLiabilitiesNonCurrentDisclosure As TextBlock
    Friend WithEvents txtLiabilitiesNonCurrentDisclosure As TextBox
    Friend WithEvents cmdToelichtingBalansParticipantenEnMaatschappijen3 As Button

    Friend WithEvents cmdSubordinatedLoansNonCurrentSpecification As Button

    Friend WithEvents txtRentContracts As TextBox

    Friend WithEvents txtInfoOperatingLeasesCommitmentsDisclosure As TextBlock
    Friend WithEvents txtOperatingLeasesCommitmentsDisclosure As TextBox
    Friend WithEvents cmdContractsOperatingLeaseSpecification As Button
    Friend WithEvents txtContractsOperatingLease As TextBox
    ''' <summary>
    ''' txtNumberOperatingLeaseContracts is a TextBox, so the count arrives as text.
    ''' </summary>
    Friend WithEvents txtNumberOperatingLeaseContracts As TextBox

    Friend WithEvents txtInfoOtherMultiannualFinancialLiabilitiesDisclosure As TextBlock
    Friend WithEvents txtOtherMultiannualFinancialLiabilitiesDisclosure As TextBox

    Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As Expander
    Friend WithEvents txtInfoContingentAssetsDisclosure As TextBlock
    Friend WithEvents txtContingentAssetsDisclosure As TextBox

    Friend WithEvents txtInfoContingentAssetsInformationPracticallyNotFeasible As TextBlock
    Friend WithEvents txtContingentAssetsInformationPracticallyNotFeasible As TextBox

    ' Tab Toelichting Wenv
    Friend WithEvents tabToelichtingWenv As TabItem
    Friend WithEvents cmdToelichtingWenvVervers As Button
    Friend WithEvents scrToelichtingWenv As ScrollViewer
    Friend WithEvents grdToelichtingWenv As Grid
    Friend WithEvents stpToelichtingWenv As StackPanel

    Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As Expander
    Friend WithEvents txtInfoOperatingIncomeDisclosure As TextBlock
    Friend WithEvents txtOperatingIncomeDisclosure As TextBox
    ''' <summary>
    ''' lvwToelichtingWenvActiviteiten is the only SortableListView placed directly on a tab; the
    ''' others sit in popups.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As SortableListView

    ''' <summary>
    ''' The WenV disclosure buttons share suffixes with the PopupToelichtingWenV... popups further
    ''' down.
    ''' </summary>
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfsopbrengsten As Button

    Friend WithEvents txtInfoPrivateUseOwnBusinessDisclosure As TextBlock
    Friend WithEvents txtPrivateUseOwnBusinessDisclosure As TextBox

    Friend WithEvents expToelichtingWenvBedrijfskosten As Expander
    Friend WithEvents txtInfoOperatingExpensesDisclosure As TextBlock
    Friend WithEvents txtOperatingExpensesDisclosure As TextBox
    Friend WithEvents cmdToelichtingWenvKostenUitbesteedWerk As Button
    Friend WithEvents cmdToelichtingWenvLonenEnSalarissen As Button
    Friend WithEvents cmdToelichtingWenvAfschrijvingenIvaMva As Button
    Friend WithEvents cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva As Button
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfskosten As Button

    ''' <summary>
    ''' The ResultaatUitGewoneBedrijfsuitoefening expander holds the interest and
    ''' participating-interest buttons along with three result disclosures.
    ''' </summary>
    Friend WithEvents expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening As Expander
    Friend WithEvents cmdToelichtingWenvRentebaten As Button
    Friend WithEvents cmdToelichtingWenvRentelasten As Button
    Friend WithEvents cmdToelichtingWenvAandeelResultaatDeelnemingen As Button
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivitiesDisclosure As TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivitiesDisclosure As TextBox

    Friend WithEvents txtInfoResultOrdinaryActivitiesDisclosure As TextBlock
    Friend WithEvents txtResultOrdinaryActivitiesDisclosure As TextBox

    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivitiesDisclosure As TextBlock
    Friend WithEvents txtResultAfterTaxOrdinaryActivitiesDisclosure As TextBox

    Friend WithEvents expToelichtingWenvBuitengewoonResultaat As Expander
    Friend WithEvents txtInfoResultAfterTaxExtraordinaryItemsDisclosure As TextBlock
    Friend WithEvents txtResultAfterTaxExtraordinaryItemsDisclosure As TextBox

    ''' <summary>
    ''' The Resultaat expander groups the net, total and non-controlling-interest result
    ''' disclosures.
    ''' </summary>
    Friend WithEvents expToelichtingWenvResultaat As Expander
    Friend WithEvents txtInfoNetResultAfterTaxDisclosure As TextBlock
    Friend WithEvents txtNetResultAfterTaxDisclosure As TextBox

    Friend WithEvents txtInfoTotalResultDisclosure As TextBlock
    Friend WithEvents txtTotalResultDisclosure As TextBox

    Friend WithEvents txtInfoResultAttributableNonControllingInterestDisclosure As TextBlock
    Friend WithEvents txtResultAttributableNonControllingInterestDisclosure As TextBox

    ' Tab Overige gegevens
    Friend WithEvents tabOverigeGegevens As TabItem
    ''' <summary>
    ''' Overige gegevens follows the tab pattern of ScrollViewer plus Grid but without expanders.
    ''' </summary>
    Friend WithEvents scrOverigeGegevens As ScrollViewer
    Friend WithEvents grdOverigeGegevens As Grid

    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As TextBlock
    ''' <summary>
    ''' Each field on this tab is paired with an info TextBlock of the same name.
    ''' </summary>
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As TextBox
    Friend WithEvents txtInfoResultsAppropriation As TextBlock
    Friend WithEvents txtResultsAppropriation As TextBox
    Friend WithEvents txtInfoResultsAppropriationProposal As TextBlock
    Friend WithEvents txtResultsAppropriationProposal As TextBox

    Friend WithEvents txtInfoSubsequentEvents As TextBlock
    Friend WithEvents txtSubsequentEvents As TextBox
    Friend WithEvents txtInfoAuditorsReport As TextBlock
    Friend WithEvents txtAuditorsReport As TextBox

    Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As TextBox
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRights As TextBox

    Friend WithEvents txtInfoBranchOffices As TextBlock
    Friend WithEvents txtBranchOffices As TextBox

    Friend WithEvents txtInfoInformationOther As TextBlock
    Friend WithEvents txtInformationOther As TextBox

    ' Tab Overige toelichtingen
    Friend WithEvents tabOverigeToelichtingen As TabItem
    Friend WithEvents scrOverigeToelichtingen As ScrollViewer
    Friend WithEvents grdOverigeToelichtingen As Grid

    ' Meervoudig toelichting personeel
    Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As TextBlock
    ''' <summary>
    ''' The average employee count is split into total, Netherlands and abroad TextBoxes, all plain
    ''' text.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesDisclosure As TextBox
    Friend WithEvents txtAverageNumberEmployees As TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlands As TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroad As TextBox

    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As TextBlock
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As TextBox
    Friend WithEvents txtInfoOverigeToelichtingen1 As TextBlock

    Friend WithEvents txtInfoNumberOfDirectorsInFTEs As TextBlock
    ''' <summary>
    ''' cmdDirectorsSupervisoryDirectorsSpecification, cmdPartnersSpecification and
    ''' cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification each sit next to their TextBox.
    ''' </summary>
    Friend WithEvents cmdDirectorsSupervisoryDirectorsSpecification As Button
    Friend WithEvents txtNumberOfDirectorsInFTEs As TextBox

    Friend WithEvents txtInfoNumberOfPartnersInFTEs As TextBlock
    Friend WithEvents cmdPartnersSpecification As Button
    Friend WithEvents txtNumberOfPartnersInFTEs As TextBox

    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As TextBlock
    Friend WithEvents cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification As Button
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As TextBox

    Friend WithEvents txtInfoRemunerationManagingDirectorsCurrentFormer As TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsCurrentFormer As TextBox

    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsCurrentFormer As TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsCurrentFormer As TextBox

    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemption As TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemption As TextBox

    ' Popup nieuwe klant
    Friend WithEvents PopupNieuw As Primitives.Popup
    ''' <summary>
    ''' PopupNieuw holds a client ComboBox and four year/period ComboBoxes, matching the four
    ''' iTordeLix... integers in shape.
    ''' </summary>
    Friend WithEvents txtInfoPopupNieuwKlantKiesKlant As TextBlock
    Friend WithEvents cmbPopupNieuwKlant As ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As ComboBox
    ''' <summary>
    ''' cmdPopupNieuwBevestigen is the popup's only Button.
    ''' </summary>
    Friend WithEvents cmdPopupNieuwBevestigen As Button

    ' Popup algemeen rapportageperiode
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As Primitives.Popup
    ''' <summary>
    ''' This popup's Grid holds two info/TextBox pairs for the reason and the impact on
    ''' comparatives.
    ''' </summary>
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As Grid
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualReason As TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualReason As TextBox
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualImpactComparatives As TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualImpactComparatives As TextBox

    ' Popup toelichting balans
    Friend WithEvents PopupToelichtingBalans As Primitives.Popup
    ''' <summary>
    ''' Each list popup pairs one SortableListView with Titel1 and Titel2 TextBlocks; the same
    ''' pattern repeats for the three Bancair popups and PopupOverigeToelichtingen.
    ''' </summary>
    Friend WithEvents lvwToelichtingBalans As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As TextBlock

    ' Popup toelichting balans bancair registergoederen
    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As Primitives.Popup
    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As TextBlock

    ' Popup toelichting balans bancair vorderingen
    Friend WithEvents PopupToelichtingBalansBancairVorderingen As Primitives.Popup
    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As TextBlock

    ' Popup toelichting balans bancair verplichtingen
    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As Primitives.Popup
    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As TextBlock

    ' Popup toelichting balans vaste bedrijfsmiddelen
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As Grid
    Friend WithEvents txtConstructionInProgress As TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As TextBox
    ''' <summary>
    ''' The amount popups from here on put component TextBoxes first and a ...Totaal TextBox last.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As TextBox

    ' Popup toelichting overige effecten
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As Grid
    Friend WithEvents txtOtherSecuritiesNotListedOnStockMarket As TextBox
    Friend WithEvents txtOtherSecuritiesListedOnStockMarket As TextBox
    ''' <summary>
    ''' Two components, listed and unlisted, then the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As TextBox

    ' Popup toelichting balans participanten en groepsmaatschappijen

    Friend WithEvents PopupToelichtingBalansParticipantenEnMaatschappijen As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansParticipantenEnMaatschappijen As Grid
    Friend WithEvents txtReceivablesShareholdersNonCurrent As TextBox
    Friend WithEvents txtReceivablesParticipatingInterestsNonCurrent As TextBox
    ''' <summary>
    ''' The twelve boxes form four groups of two components and one numbered Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal1 As TextBox
    Friend WithEvents txtReceivablesShareholdersCurrent As TextBox
    Friend WithEvents txtReceivablesParticipatingInterestsCurrent As TextBox
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal2 As TextBox

    Friend WithEvents txtPayablesToReceivablesShareholdersNonCurrent As TextBox
    Friend WithEvents txtPayablesParticipatingInterestsNonCurrent As TextBox
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal3 As TextBox
    Friend WithEvents txtPayablesToReceivablesShareholdersCurrent As TextBox
    Friend WithEvents txtPayablesParticipatingInterestsCurrent As TextBox
    Friend WithEvents txtToelichtingBalansParticipantenEnMaatschappijenTotaal4 As TextBox

    ' Popup toelichting balans handelsvorderingen

    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As Grid
    Friend WithEvents txtTradeReceivablesThirtyDays As TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As TextBox
    Friend WithEvents txtTradeReceivablesNominal As TextBox
    Friend WithEvents txtIntercompanyTradeReceivables As TextBox
    Friend WithEvents txtProvisionsTradeReceivables As TextBox
    ''' <summary>
    ''' Seven components come before the Totaal box: four age buckets plus nominal, intercompany and
    ''' provisions.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal As TextBox

    ' Popup toelichting balans Aandelenkapitaal

    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As Grid
    Friend WithEvents txtOrdinaryShares As TextBox
    Friend WithEvents txtPriorityShares As TextBox
    Friend WithEvents txtPreferentShares As TextBox
    ''' <summary>
    ''' Three share classes before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As TextBox

    ' Popup toelichting balans overige voorzieningen

    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As Grid
    Friend WithEvents txtOtherOperationalProvisions As TextBox
    Friend WithEvents txtOtherNotOperationalProvisions As TextBox
    ''' <summary>
    ''' Operational and non-operational provisions before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As TextBox

    ' Popup toelichting balans handelscrediteuren

    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As Grid
    Friend WithEvents txtTradePayablesThirtyDays As TextBox
    Friend WithEvents txtTradePayablesSixtyDays As TextBox
    Friend WithEvents txtTradePayablesNinetyDays As TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As TextBox
    ''' <summary>
    ''' Four age buckets before the Totaal box, like the trade receivables popup minus its last
    ''' three fields.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As TextBox

    ' Popup toelichting WenV overige bedrijfsopbrengsten

    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As Grid
    Friend WithEvents txtRevenuesConstructionContracts As TextBox
    Friend WithEvents txtRentalRevenues As TextBox
    Friend WithEvents txtRemainingOperatingIncome As TextBox
    ''' <summary>
    ''' Three components before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As TextBox

    ' Popup toelichting WenV kosten uitbesteed werk

    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As Grid
    Friend WithEvents txtOutsourcedWork As TextBox
    Friend WithEvents txtOtherExternalCosts As TextBox
    ''' <summary>
    ''' Outsourced work and other external costs before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As TextBox

    ' Popup toelichting WenV lonen en salarissen

    Friend WithEvents PopupToelichtingWenVLonenEnSalarissen As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVLonenEnSalarissen As Grid
    Friend WithEvents txtSalariesAndBenefitsDirectors As TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As TextBox
    ''' <summary>
    ''' Director and employee wages before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvLonenEnSalarissenTotaal As TextBox

    ' Popup toelichting WenV afschrijvingen IVA en MVA
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As Grid
    Friend WithEvents txtAmortisationIntangibleAssets As TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As TextBox
    Friend WithEvents txtOtherDepreciationsTangibleAssets As TextBox
    Friend WithEvents txtDepreciationTangibleAssets As TextBox
    ''' <summary>
    ''' txtDepreciationTangibleAssets follows the four tangible depreciation boxes and precedes the
    ''' Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As TextBox

    ' Popup toelichting WenV overige waardeveranderingen op immateriële en materiële vaste tallano
    ' (IVA en MVA)
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As Grid
    Friend WithEvents txtImpairmentIntangibleAssets As TextBox
    Friend WithEvents txtImpairmentTangibleAssets As TextBox
    Friend WithEvents txtImpairmentIntangibleAssetsReversal As TextBox
    Friend WithEvents txtImpairmentTangibleAssetsReversal As TextBox
    ''' <summary>
    ''' Two impairments and two reversals before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As TextBox

    ' Popup toelichting WenV overige bedrijfskosten
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As Grid
    Friend WithEvents txtOperationalExpenses As TextBox
    Friend WithEvents txtExpensesResearchAndDevelopment As TextBox
    Friend WithEvents txtCarAndTransportCosts As TextBox
    Friend WithEvents txtOperationalLeaseCosts As TextBox
    Friend WithEvents txtAdministrationCosts As TextBox
    Friend WithEvents txtRentalCosts As TextBox
    Friend WithEvents txtOtherAccommodationCosts As TextBox
    Friend WithEvents txtSalesRelatedExpenses As TextBox
    Friend WithEvents txtFranchiseFee As TextBox
    Friend WithEvents txtManagementFee As TextBox
    Friend WithEvents txtEmployeeBenefitsOther As TextBox
    Friend WithEvents txtOtherCosts As TextBox
    ''' <summary>
    ''' Twelve component boxes come before the Totaal box, the most of any popup.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As TextBox

    ' Popup toelichting WenV rente baten

    Friend WithEvents PopupToelichtingWenVRentebaten As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVRentebaten As Grid
    Friend WithEvents txtInfoInterestIncomeRelatedIncomeDisclosure As TextBlock
    Friend WithEvents txtInterestIncomeRelatedIncomeDisclosure As TextBox
    Friend WithEvents txtInterestIncomeRelatedIncomeGroupCompanies As TextBox
    Friend WithEvents txtOtherInterestSimilarIncome As TextBox
    ''' <summary>
    ''' The disclosure text box comes first, then two amounts and the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvRentebatenTotaal As TextBox

    ' Popup toelichting WenV rentelasten

    Friend WithEvents PopupToelichtingWenVRentelasten As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVRentelasten As Grid
    Friend WithEvents txtInterestExpensesRelatedExpensesGroupCompanies As TextBox
    Friend WithEvents txtInterestExpensesRelatedExpensesShareholdersParticipatingInterests As TextBox
    Friend WithEvents txtOtherInterestExpensesRelatedExpenses As TextBox
    ''' <summary>
    ''' Three components before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvRentelastenTotaal As TextBox

    ' Popup toelichting WenV aandeel resultaat deelnemingen

    Friend WithEvents PopupToelichtingWenVAandeelResultaatDeelnemingen As Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAandeelResultaatDeelnemingen As Grid
    Friend WithEvents txtShareInResultsGroupCompanies As TextBox
    Friend WithEvents txtShareInResultsOtherParticipatingInterests As TextBox
    Friend WithEvents txtShareInResultsOtherRelatedParties As TextBox
    ''' <summary>
    ''' Three components before the Totaal box.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvAandeelResultaatDeelnemingenTotaal As TextBox

    ' Popup Grondslagen Wijziging boekhouden commercieel en fiscaal

    Friend WithEvents PopupGrondslagenStelselwijzigingCommercieelFiscaal As Primitives.Popup
    Friend WithEvents grdPopupGrondslagenStelselwijzigingCommercieelFiscaal As Grid
    Friend WithEvents txtInfoChangeAccountingPoliciesTransitionCommercialFiscal As TextBlock
    Friend WithEvents txtChangeAccountingPoliciesTransitionCommercialFiscal As TextBox

    Friend WithEvents txtChangeAccountingPoliciesCommercialEquity As TextBox
    Friend WithEvents txtChangeAccountingPoliciesChangeValuationMethodParticipatingInterests As TextBox
    Friend WithEvents txtChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears As TextBox
    Friend WithEvents txtChangeAccountingPoliciesCommercialFiscalAdjustmentsOther As TextBox
    Friend WithEvents txtChangeAccountingPoliciesTaxImpactAdjustments As TextBox
    ''' <summary>
    ''' The boxes run from commercial equity through the adjustments to fiscal equity.
    ''' </summary>
    Friend WithEvents txtChangeAccountingPoliciesFiscalEquity As TextBox

    ' Popup Overige toelichtingen (tab Grondslagen/waarderingsgrondslagen; tab Toelichting balans;
    ' tab Toelichting WenV; tab Overige toelichtingen)

    Friend WithEvents PopupOverigeToelichtingen As Primitives.Popup
    ''' <summary>
    ''' This popup's ListView and title TextBlocks follow the same pattern as
    ''' PopupToelichtingBalans.
    ''' </summary>
    Friend WithEvents lvwOverigeToelichtingen As SortableListView
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As TextBlock

#End Region

End Class
End Namespace
