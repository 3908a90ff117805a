Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

#Region "Class variables"
#Region "Supporting variables"
    ''' <summary>
    ''' WPF bindings subscribe to this event. Raising it with a property name refreshes only the
    ''' bindings on that name, and raising it with an empty name refreshes all of them.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' sPersoneelsID has no initializer, so it is Nothing until code assigns it. VB's = operator
    ''' treats a Nothing string as equal to "", but String.Equals returns False for the same pair,
    ''' and instance calls such as Trim or Length throw a NullReferenceException.
    ''' String.IsNullOrEmpty covers both states in one test.
    ''' </summary>
    Private sPersoneelsID As String
    ''' <summary>
    ''' PMdb is declared As BRANODEX.DataBase without New, so no object exists until one is
    ''' assigned, and any member call through it before then throws a NullReferenceException. Being
    ''' Private, it can be assigned only from code inside CreditReportWindow2, in any of its partial
    ''' parts.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase
    ''' <summary>
    ''' Like PMdb, PMfuncties is declared without New and stays Nothing until assigned. Calls
    ''' through it therefore depend on the code that sets it having run first.
    ''' </summary>
    Private PMfuncties As clsFuncties
#End Region
#Region "VBA variables"
    ''' <summary>
    ''' The pub_ prefix on this field and on the others in this region does not make them public.
    ''' Each one is declared Private, so none of them can be reached from outside
    ''' CreditReportWindow2. The company name starts as Nothing.
    ''' </summary>
    Private pub_sBedrijfsNaam As String
    ''' <summary>
    ''' The user's person ID is held as a String here, while the person ID on the next line is an
    ''' Int64. Comparing the two needs an explicit conversion; a direct comparison mixes text and a
    ''' number.
    ''' </summary>
    Private pub_GebruikerPersoonID As String
    ''' <summary>
    ''' Being an Int64 value type, pub_iPersoonID reads 0 before anything is stored, never Nothing.
    ''' An unset field and a stored ID of 0 therefore look the same, and telling them apart needs a
    ''' separate flag. Int64 holds values up to 9,223,372,036,854,775,807, so any Integer ID widens
    ''' into it without loss.
    ''' </summary>
    Private pub_iPersoonID As Int64
    ''' <summary>
    ''' pub_iRelatiePickerRapportID has the same Int64 type as pub_iPersoonID and likewise starts at
    ''' 0. An unassigned report ID cannot be told apart from a report ID of 0 by its value alone.
    ''' </summary>
    Private pub_iRelatiePickerRapportID As Int64
    ''' <summary>
    ''' This flag starts as False, like pub_bRelatiePickerVervallen and
    ''' pub_bRelatiePickerParticulieren below. A Boolean has no unset state, so False stands both
    ''' for "never set" and for "set to False".
    ''' </summary>
    Private pub_bRelatiePickerKlantenMet As Boolean
    ''' <summary>
    ''' The year is an Integer that starts at 0. If it is passed as the year to New Date(year,
    ''' month, day) while still 0, the constructor throws ArgumentOutOfRangeException, because
    ''' DateTime years run from 1 to 9999.
    ''' </summary>
    Private pub_iRelatiePickerJaar As Integer
    ''' <summary>
    ''' Unlike the Boolean picker flags around it, this is an Integer, so it can hold more than two
    ''' states. It starts at 0.
    ''' </summary>
    Private pub_iRelatiePickerVerzonden As Integer
    ''' <summary>
    ''' pub_bRelatiePickerVervallen is a plain Boolean with the usual False start. It does not
    ''' follow the Integer form used for pub_iRelatiePickerVerzonden, so the two cannot be assigned
    ''' to each other without a conversion.
    ''' </summary>
    Private pub_bRelatiePickerVervallen As Boolean
    Private pub_bRelatiePickerParticulieren As Boolean
#End Region
#Region "Module-level variables"
    ''' <summary>
    ''' sModule is Nothing until assigned. Under VB's default Option Compare Binary, = compares
    ''' strings case-sensitively, so "Krediet" and "krediet" count as different values unless Option
    ''' Compare Text is in effect.
    ''' </summary>
    Private sModule As String
    ''' <summary>
    ''' iActieveRapportage is an Integer that starts at 0, so it reads 0 before any report has been
    ''' chosen. If it drives a Select Case, the value 0 falls through to Case Else unless there is
    ''' an explicit Case 0.
    ''' </summary>
    Private iActieveRapportage As Integer
    ''' <summary>
    ''' These are two separate flags with different names. They are not interchangeable, and both
    ''' start as False.
    ''' </summary>
    Private bVorigePeriodeOpnemen As Boolean
    ''' <summary>
    ''' bVerzonden is a Boolean, while pub_iRelatiePickerVerzonden is an Integer. Conversions
    ''' between them follow VB rules: CInt(True) gives -1, not 1, and CBool gives True for any
    ''' nonzero Integer. So 1, -1 and 2 all become True and only 0 becomes False, and an Integer 1
    ''' passed through this field comes back as -1.
    ''' </summary>
    Private bVerzonden As Boolean
    ''' <summary>
    ''' This flag starts as False and is a field of its own. Setting bVorigePeriodeOpnemen or
    ''' chkVorigePeriodeOpnemen does not touch it, so code that needs them in step has to write each
    ''' one.
    ''' </summary>
    Private bKeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean
    ''' <summary>
    ''' sActieveRechtsvorm, sActieveJaarrekeningType and sActieveGrondslagType are three independent
    ''' Strings, each Nothing until assigned. Writing one never updates the others, and under the
    ''' default Option Compare Binary, checks against them with = are case-sensitive.
    ''' </summary>
    Private sActieveRechtsvorm As String
    Private sActieveJaarrekeningType As String
    Private sActieveGrondslagType As String
    ''' <summary>
    ''' sOpstartenAndereKredietrapportage is a String, not a Boolean, so a test on it compares text.
    ''' It is Nothing until assigned.
    ''' </summary>
    Private sOpstartenAndereKredietrapportage As String
    ''' <summary>
    ''' This is a single Boolean, so the basis can only be in one of two states. The commercieel and
    ''' fiscaal scenario values declared below are the matching pair of strings.
    ''' </summary>
    Private bTordeLixGrondslagFiscaal As Boolean
    ''' <summary>
    ''' The Temp fields are separate variables, so writing to them never changes the TordeLix
    ''' fields above. A pending choice therefore stays apart from the committed one until it is
    ''' copied across. The new-client popup further down has the same five inputs: basis type,
    ''' current year and period, and previous year and period.
    ''' </summary>
    Private iJaarTemp As Integer
    ''' <summary>
    ''' iPeriodeTemp starts at 0 like the other Temp integers. Copying the Temp values across before
    ''' anything has been written to them carries 0 into the destination.
    ''' </summary>
    Private iPeriodeTemp As Integer
    ''' <summary>
    ''' iJaarVorigTemp is independent of iJaarTemp. Nothing in these declarations keeps the previous
    ''' year below or equal to the current year; any such rule must be checked where the values are
    ''' set.
    ''' </summary>
    Private iJaarVorigTemp As Integer
    ''' <summary>
    ''' iPeriodeVorigTemp pairs with iJaarVorigTemp in the same way that iPeriodeTemp pairs with
    ''' iJaarTemp. All four start at 0.
    ''' </summary>
    Private iPeriodeVorigTemp As Integer
    ''' <summary>
    ''' Because bGrondslagFiscaalTemp is a Boolean value type, assigning it to
    ''' bTordeLixGrondslagFiscaal copies the value. Later changes to either one do not affect the
    ''' other.
    ''' </summary>
    Private bGrondslagFiscaalTemp As Boolean
#End Region

#Region "XBRL"

    ''' <summary>
    ''' The typed DataSet is declared here but not created. It stays Nothing until assigned, and any
    ''' table access through it before then throws.
    ''' </summary>
    Private PMdsXbrl As DataSetKredietrapportage2014

#Region "Data tables"

    ''' <summary>
    ''' All sixteen tables are declared here but none is created, so each one is Nothing until it is
    ''' assigned. Reading Rows or Columns before then throws a NullReferenceException. Seven of them
    ''' carry the Meervoudig suffix, and their IDs are declared in the next statement.
    ''' </summary>
    Private virtualPMdtKrediet, virtualPMdtAlgemeen, virtualPMdtBalans, virtualPMdtWenv, virtualPMdtGrondslagen, virtualPMdtToelichtingBalans, virtualPMdtToelichtingWenv,
        virtualPMdtOverigeToelichtingen, virtualPMdtOverigeGegevens, virtualPMdtToelichtingBalansMeervoudig,
        virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig,
        virtualPMdtToelichtingBalansBancairVorderingenMeervoudig,
        virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig,
        virtualPMdtGrondslagenMeervoudig,
        virtualPMdtToelichtingWenvMeervoudig,
        virtualPMdtOverigeToelichtingenMeervoudig As DataTable

    ''' <summary>
    ''' There is one ID for each Meervoudig table above, matched by name: seven tables and seven
    ''' IDs. If a Meervoudig table is added or removed, add or remove its ID here too so the two
    ''' lists keep corresponding. All seven are Nothing until assigned.
    ''' </summary>
    Private sToelichtingBalansMeervoudigID, sToelichtingBalansBancairRegistergoederenMeervoudigID, sToelichtingBalansBancairVorderingenMeervoudigID,
        sToelichtingBalansBancairVerplichtingenMeervoudigID, sToelichtingWenvMeervoudigID, sGrondslagenMeervoudigID, sOverigeToelichtingenMeervoudigID As String
#End Region

#Region "Current items"

    ''' <summary>
    ''' currentListView is not declared WithEvents, so no Handles clause can name it. Handlers for
    ''' the list it points at must be attached with AddHandler. Reassigning the field does not
    ''' detach them, so RemoveHandler on the old list is needed first, or that list keeps calling
    ''' the same handlers.
    ''' </summary>
    Private currentListView As System.Windows.Controls.ListView
    ''' <summary>
    ''' currentTextBox holds a reference to a TextBox, not a copy, so writing currentTextBox.Text
    ''' changes whichever box the field currently points at. While the field is Nothing, that write
    ''' throws.
    ''' </summary>
    Private currentTextBox As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Setting IsSelected to True on the TabItem held here selects it in its TabControl and clears
    ''' the previous selection. While the field is Nothing, the same call throws a
    ''' NullReferenceException.
    ''' </summary>
    Private currentTabItem As System.Windows.Controls.TabItem
    ''' <summary>
    ''' IsEnabled on a WPF Grid flows down to its descendants. Setting it to False on the grid held
    ''' here disables every control inside it, and setting it back to True re-enables only those
    ''' whose own IsEnabled is still True.
    ''' </summary>
    Private grdToEnable As System.Windows.Controls.Grid

#End Region

#Region "XBRL strings"
    ''' <summary>
    ''' Eight of these strings carry the same section names as eight of the data tables above and
    ''' the eight tab items below: Algemeen, Balans, Wenv, Grondslagen, ToelichtingBalans,
    ''' ToelichtingWenv, OverigeToelichtingen and OverigeGegevens. A new section therefore needs an
    ''' entry in all three places. sTitel1, sTitel2 and sKolommen have no table or tab of their own.
    ''' </summary>
    Private sTitel1, sTitel2, sKolommen, sAlgemeen, sBalans, sWenv, sGrondslagen, sToelichtingBalans, sToelichtingWenv, sOverigeToelichtingen, sOverigeGegevens As String
#End Region
#Region "XBRL SBR instance values"
    ''' <summary>
    ''' There are five schema references, each held in its own string. All are Nothing until
    ''' assigned.
    ''' </summary>
    Private sInstanceXSD_R_F As String
    ''' <summary>
    ''' Four of the five schema strings form two pairs that differ only by the _CNS suffix, and
    ''' sInstanceXSD_N has no such partner. Choosing among five values takes more than one Boolean,
    ''' so a single flag such as bTordeLixGrondslagFiscaal cannot select among them on its own.
    ''' </summary>
    Private sInstanceXSD_R_F_CNS As String
    Private sInstanceXSD_R_C As String
    Private sInstanceXSD_R_C_CNS As String
    Private sInstanceXSD_N As String
    ''' <summary>
    ''' sBerichtsoortSBRManager is Nothing until assigned. It is a separate field from
    ''' sBestandsnaamSBRManager further down, and the two can hold unrelated text.
    ''' </summary>
    Private sBerichtsoortSBRManager As String
    ''' <summary>
    ''' sEntitySchemeURL is a plain String, so no URI parsing or normalisation happens when it is
    ''' stored. Two spellings of the same address stay different values, as noted for the mapping
    ''' URLs further down.
    ''' </summary>
    Private sEntitySchemeURL As String
    ''' <summary>
    ''' The scenario element name and its possible values live in separate fields. Changing
    ''' sScenarioElementName leaves the four value strings below unchanged.
    ''' </summary>
    Private sScenarioElementName As String
    ''' <summary>
    ''' Each of the two scenario dimensions declared here has exactly two values: commercieel or
    ''' fiscaal for the basis, and enkelvoudig or geconsolideerd for the type. These fields can
    ''' therefore express at most four combinations.
    ''' </summary>
    Private sScenarioElementValueGrondslagCommercieel As String
    ''' <summary>
    ''' Nothing in these declarations makes the fiscaal value differ from the commercieel one. Both
    ''' are independent Strings that are Nothing until assigned, so any difference between them
    ''' comes only from what code stores there.
    ''' </summary>
    Private sScenarioElementValueGrondslagFiscaal As String
    Private sScenarioElementValueTypeEnkelvoudig As String
    Private sScenarioElementValueTypeGeconsolideerd As String
    ''' <summary>
    ''' sDimensionElementName has two value fields, named Grondslag and Type after the two scenario
    ''' dimensions above. Unlike the scenario values, these names carry no commercieel/fiscaal or
    ''' enkelvoudig/geconsolideerd split.
    ''' </summary>
    Private sDimensionElementName As String
    Private sDimensionElementValueGrondslag As String
    Private sDimensionElementValueType As String
    ''' <summary>
    ''' sCurrency is a single String that is Nothing until assigned. It is the only currency field
    ''' in the class, so one value covers the whole report.
    ''' </summary>
    Private sCurrency As String
#End Region
#Region "XBRL Semansys values"
    ''' <summary>
    ''' sPrefixDatabridge and sDatabridge are kept as separate fields. If they feed
    ''' XmlWriter.WriteStartElement(prefix, localName, ns), they must go in as separate arguments: a
    ''' local name containing a colon is rejected, so a joined "prefix:name" string cannot be used
    ''' as the local name.
    ''' </summary>
    Private sPrefixDatabridge As String
    Private sDatabridge As String
    Private sDatasource As String
    Private sDatagroup As String
    ''' <summary>
    ''' sDatarow follows sDatabridge, sDatasource and sDatagroup in declaration order. All four are
    ''' Nothing until assigned and have no link to each other beyond their names.
    ''' </summary>
    Private sDatarow As String
    ''' <summary>
    ''' sScenarioElement is a different field from sScenarioElementName above. The two can hold
    ''' different text, and setting one leaves the other unchanged.
    ''' </summary>
    Private sScenarioElement As String
    ''' <summary>
    ''' sAccountcode, sAccountname and sAccountvalue are three separate names. XML element and
    ''' attribute names are case-sensitive, so "accountcode" and "AccountCode" would not match each
    ''' other if these are used as names.
    ''' </summary>
    Private sAccountcode As String
    Private sAccountname As String
    Private sAccountvalue As String
    ''' <summary>
    ''' sFinalize is an ordinary String field. Its name has no connection to Object.Finalize: it
    ''' overrides nothing and runs no code, and it is Nothing until assigned.
    ''' </summary>
    Private sFinalize As String
#Region "XBRL Semansys XML Mapping schema values"
    ''' <summary>
    ''' If these four values are used as XML namespace names, they are compared character by
    ''' character. A change in case, scheme or a trailing slash then creates a different namespace,
    ''' and elements written or read under the old one stop matching. Change them only together with
    ''' whatever produces or consumes the same XML.
    ''' </summary>
    Private sCommonURL As String
    Private sDatabridgeURL As String
    Private sXsiURL As String
    Private sSchemeURL As String
#End Region
#End Region
#Region "XBRL Miscellaneous variables"
    ''' <summary>
    ''' The counter starts at 0 and is independent of the text on the line above. Nothing in these
    ''' declarations resets it.
    ''' </summary>
    Private sTekstCheckData As String
    ''' <summary>
    ''' VB checks Integer arithmetic for overflow by default, so incrementing this counter past
    ''' 2,147,483,647 throws an OverflowException unless overflow checks are switched off for the
    ''' project.
    ''' </summary>
    Private iTellerCheckData As Integer
    ''' <summary>
    ''' sTekstCheckData, sTekstCheckElfProef and sTekstCheckGelijkheid are three independent texts.
    ''' Appending to one with &amp;= leaves the others as they are. Because VB's &amp; treats
    ''' Nothing as an empty string, the first append to a Nothing field yields just the appended
    ''' text.
    ''' </summary>
    Private sTekstCheckElfProef As String
    Private sTekstCheckGelijkheid As String
    Private sTekstOmschrijvingDataTypeFout As String
    ''' <summary>
    ''' If either path is built with System.IO.Path.Combine, a rooted second argument replaces the
    ''' first one entirely. File calls on a path whose folder does not exist throw
    ''' DirectoryNotFoundException. The export path and the map path are independent, so setting one
    ''' does not derive the other.
    ''' </summary>
    Private sVolledigPadSemansysExportXML As String
    Private sVolledigPadSemansysMapXML As String
    ''' <summary>
    ''' If this value is used as a .NET custom date format, its letters are case-sensitive. MM means
    ''' month and mm means minutes, so changing the case silently changes the output.
    ''' </summary>
    Private sFormaatDatum As String
    ''' <summary>
    ''' If a date is rendered into sXbrlDatum with a custom format, the "/" and ":" characters in
    ''' that format are replaced by the current culture's separators. The same format can therefore
    ''' give different text on machines with different regional settings unless
    ''' CultureInfo.InvariantCulture is passed.
    ''' </summary>
    Private sXbrlDatum As String
    ''' <summary>
    ''' In WPF, a control's ToolTip property is typed Object. Assigning this String shows it as
    ''' plain text, and assigning Nothing removes the tooltip.
    ''' </summary>
    Private sToolTipTordeLixElement As String
    Private sOmschrijvingTordeLixElement As String
    ''' <summary>
    ''' If this name or sBestandsnaamTordeLix is used to create a file, any character from
    ''' Path.GetInvalidFileNameChars in it makes the file call throw. The two names are independent
    ''' fields.
    ''' </summary>
    Private sBestandsnaamSBRManager As String
    Private sBestandsnaamTordeLix As String
#End Region

#End Region
#End Region
#Region "Scroll variables"
    ''' <summary>
    ''' These are Doubles because WPF ScrollViewer offsets are Doubles. They start at 0, which is
    ''' the top, so restoring a position before one has been saved scrolls to the top. Only five
    ''' tabs have a stored offset here. The Grondslagen, ToelichtingBalans and ToelichtingWenv
    ''' scroll viewers have no field in this list.
    ''' </summary>
    Private dScrollAlgemeen, dScrollBalans, dScrollWenv, dScrollOverigeToelichtingen, dScrollOverigeGegevens As Double
#End Region

    ''' <summary>
    ''' A Boolean field, so it starts as False until it is set.
    ''' </summary>
    Private _HasStatus500 As Boolean

#Region "XAML Elements"
    ''' <summary>
    ''' Every control field in this region is declared WithEvents, so Handles clauses attach through
    ''' the field and not through a fixed object. Assigning a new object to the field moves those
    ''' handlers onto it and detaches them from the previous one. While a field is Nothing, none of
    ''' its handlers run. This first field is typed as the window class itself, so Handles clauses
    ''' on it receive the window's own events once it has been assigned. Friend makes all of these
    ''' fields visible to the whole assembly, not just this class.
    ''' </summary>
    Friend WithEvents frmKrediet2014 As FenriRaKrediet.CreditReportWindow2
    ''' <summary>
    ''' Children of a WPF Grid that set no Grid.Row or Grid.Column attached value are placed in row
    ''' 0 and column 0. Elements added to LayoutRoot without those values therefore stack on top of
    ''' each other.
    ''' </summary>
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader
    ''' <summary>
    ''' When a MenuItem's IsEnabled is False, it shows greyed out, does not raise Click and disables
    ''' its child items as well. Disabling mnuOpslaan is therefore enough to stop a Handles
    ''' mnuOpslaan.Click handler from running.
    ''' </summary>
    Friend WithEvents mnuOpslaan As System.Windows.Controls.MenuItem
    Friend WithEvents mnuRapportageVerwijderen As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' mnuRapportageTordeLix, mnuTordeLixPeriode and mnuTordeLix further down are three separate
    ''' MenuItems. A Handles clause on one of them does not fire for the others, even though their
    ''' names overlap.
    ''' </summary>
    Friend WithEvents mnuRapportageTordeLix As System.Windows.Controls.MenuItem
    Friend WithEvents mnuTordeLixPeriode As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' mnuAndereKlant and mnuOorspronkelijkeKlant are two separate items. Enabling or hiding one
    ''' has no effect on the other unless code changes both.
    ''' </summary>
    Friend WithEvents mnuAndereKlant As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOorspronkelijkeKlant As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' Eight report-year menu items follow, from mnuKredietrapportage2017 down to
    ''' mnuKredietrapportage2009. None of them carries the 2014 suffix that appears on
    ''' frmKrediet2014 and on the DataSetKredietrapportage2014 type.
    ''' </summary>
    Friend WithEvents mnuKredietrapportage2017 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2016 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2015 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2013 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2012 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2011 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2010 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2009 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuTordeLix As System.Windows.Controls.MenuItem
    Friend WithEvents mnuSBRManager As System.Windows.Controls.MenuItem
    Friend WithEvents mnuSymbid As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' A DockPanel's LastChildFill defaults to True, so its last child takes all remaining space.
    ''' Children without a DockPanel.Dock value dock Left by default.
    ''' </summary>
    Friend WithEvents SbrKnoppenPaneel As System.Windows.Controls.DockPanel
    ''' <summary>
    ''' Of the three images in this panel, one set to Visibility.Hidden still keeps its space in the
    ''' DockPanel, while one set to Collapsed gives that space up. Switching between imgGeblokkeerd
    ''' and imgVrij therefore shifts the layout only when Collapsed is used.
    ''' </summary>
    Friend WithEvents imgSBR As System.Windows.Controls.Image
    Friend WithEvents imgGeblokkeerd As System.Windows.Controls.Image
    Friend WithEvents imgVrij As System.Windows.Controls.Image
    ''' <summary>
    ''' SelectionChanged is a bubbling routed event. When a ComboBox or ListView inside any tab
    ''' changes its selection, the event reaches tbCtrl as well. A Handles tbCtrl.SelectionChanged
    ''' handler therefore also runs for those changes unless it checks that e.OriginalSource is
    ''' tbCtrl.
    ''' </summary>
    Friend WithEvents tbCtrl As System.Windows.Controls.TabControl
    ''' <summary>
    ''' Selecting tabAlgemeen, through IsSelected or through tbCtrl.SelectedItem, deselects
    ''' whichever tab was selected before, because a TabControl allows one selected item at a time.
    ''' </summary>
    Friend WithEvents tabAlgemeen As System.Windows.Controls.TabItem
    ''' <summary>
    ''' A ScrollViewer's VerticalOffset is read-only. Restoring a value saved in dScrollAlgemeen
    ''' takes ScrollToVerticalOffset. Requests beyond ScrollableHeight are clamped, so a saved 900
    ''' on content that now scrolls only 600 ends up at 600.
    ''' </summary>
    Friend WithEvents scrAlgemeen As System.Windows.Controls.ScrollViewer
    ''' <summary>
    ''' grdAlgemeen is typed System.Windows.Controls.Grid, the same type as grdToEnable, so it can
    ''' be assigned to that field directly.
    ''' </summary>
    Friend WithEvents grdAlgemeen As System.Windows.Controls.Grid
    Friend WithEvents txtNameBusiness As System.Windows.Controls.TextBox
    Friend WithEvents txtStatutoryNameEntity As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A WPF TextBox's MaxLength defaults to 0, which means no limit. Any length check on postal
    ''' codes must be set on the control or done in code.
    ''' </summary>
    Friend WithEvents txtPostalCodeStatutoryPlaceOfResidence As System.Windows.Controls.TextBox
    Friend WithEvents txtStatutoryPlaceOfResidence As System.Windows.Controls.TextBox
    Friend WithEvents txtDateEstablishmentEntity As BRANODEX.DatePicker
    Friend WithEvents txtDateChangeRegulationsEntity As BRANODEX.DatePicker
    ''' <summary>
    ''' A WPF ComboBox with no selection has SelectedIndex -1 and SelectedItem Nothing. Code reading
    ''' it must handle that before using the value.
    ''' </summary>
    Friend WithEvents cmbLegalForm As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' A TextBox does not validate its content. The text in this box is whatever was typed, so any
    ''' check on the address format must be done in code.
    ''' </summary>
    Friend WithEvents txtEmailAddressFull As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The lower-case bankcd_ part belongs to the name as declared. VB identifiers are
    ''' case-insensitive, so any casing of this name in code refers to the same field.
    ''' </summary>
    Friend WithEvents txtbankcd_RegistrationChamberOfCommerce As System.Windows.Controls.TextBox
    ''' <summary>
    ''' WPF CheckBox.IsChecked is a nullable Boolean. On a three-state checkbox it can be Nothing,
    ''' so reading it as a plain Boolean needs a default for that case.
    ''' </summary>
    Friend WithEvents chkAlgemeenPostbusAdres As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' These two address checkboxes are CheckBoxes, not RadioButtons, so both can be checked at the
    ''' same time. Nothing in their types makes them exclusive the way the chkBalans pair is.
    ''' </summary>
    Friend WithEvents chkAlgemeenBuitenlandsAdres As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Despite the txt prefix, every txtInfo field in this class is a TextBlock. It shows text but
    ''' cannot be edited, and it sits beside a TextBox or group of controls.
    ''' </summary>
    Friend WithEvents txtInfoAlgemeenGewoonAdres As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' From here down to the location description, every address field exists twice, once with an
    ''' NL suffix and once with Abroad, giving nine pairs in total. When an address field is added,
    ''' add both halves so the pairs stay complete.
    ''' </summary>
    Friend WithEvents txtStreetNameNL As System.Windows.Controls.TextBox
    Friend WithEvents txtStreetNameAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAlgemeenPostbusAdres As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The PO-box fields keep the NL/Abroad pairing. txtPOBoxNumberNL and txtPOBoxNumberAbroad are
    ''' separate TextBoxes, so text typed into one is not copied to the other.
    ''' </summary>
    Friend WithEvents txtPOBoxNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPOBoxNumberAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtNameRegionNL As System.Windows.Controls.TextBox
    Friend WithEvents txtNameRegionAbroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Only the country pair spells its suffix with an underscore, as _NL and _Abroad. Code that
    ''' finds the address controls by a name pattern must allow for that difference.
    ''' </summary>
    Friend WithEvents txtCountryName_NL As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryName_Abroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Button's Click also fires from the keyboard, with Space or Enter while it has focus, so a
    ''' Click handler for cmdAlgemeenLandcode cannot assume the mouse was used.
    ''' </summary>
    Friend WithEvents cmdAlgemeenLandcode As System.Windows.Controls.Button
    Friend WithEvents txtInfoAlgemeenLocatieomschrijving As System.Windows.Controls.TextBlock
    Friend WithEvents txtDescriptionLocationNL As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationAbroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The intermediary group runs from txtNameIntermediary to txtEmailAddressIntermediary and
    ''' includes the chkHTCovenantIntermediary CheckBox. txtNameCompiler is declared inside this run
    ''' without the Intermediary suffix, so a search by that suffix would skip it.
    ''' </summary>
    Friend WithEvents txtNameIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtDomicileIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents chkHTCovenantIntermediary As System.Windows.Controls.CheckBox
    Friend WithEvents txtQualificationIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtNameCompiler As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtEmailAddressIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtAccountNumberBank As System.Windows.Controls.TextBox
    Friend WithEvents txtCreditCode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' With IsEditable at its default of False, a ComboBox's Text reflects the selected item. If
    ''' IsEditable is set to True, Text can hold typed text that matches no item, and SelectedIndex
    ''' stays -1.
    ''' </summary>
    Friend WithEvents cmbBankName As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' Numeric boxes such as this one hold Strings. Decimal.Parse is culture-sensitive: "1.234"
    ''' parses as 1234 under a Dutch culture, where the dot is a group separator, but as 1.234 under
    ''' an English one. Empty or non-numeric text makes Parse throw, while TryParse returns False.
    ''' </summary>
    Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox
    ''' <summary>
    ''' If this code is converted to an Integer, leading zeros are lost: "0111" becomes 111. Keep it
    ''' as text wherever the exact digits matter.
    ''' </summary>
    Friend WithEvents txtSbiBusinessCode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmbAlgemeenGrondslagType, cmbFinancialStatementType and cmbReasonDelivery have the same
    ''' no-selection state as cmbLegalForm, so each one needs its own check before its value is
    ''' read.
    ''' </summary>
    Friend WithEvents cmbAlgemeenGrondslagType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbFinancialStatementType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbReasonDelivery As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' chkVorigePeriodeOpnemen and the bVorigePeriodeOpnemen field share a name but not their
    ''' state. Checking the box changes only the control, and the field changes only when code
    ''' copies the state across.
    ''' </summary>
    Friend WithEvents chkVorigePeriodeOpnemen As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' cmdAlgemeenVorigePeriode shares its name stem with PopupVorigePeriode. Opening a WPF Popup
    ''' means setting IsOpen to True, which defaults to False.
    ''' </summary>
    Friend WithEvents cmdAlgemeenVorigePeriode As System.Windows.Controls.Button
    Friend WithEvents chkExclusiveVAT As System.Windows.Controls.CheckBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' chkFinancialPeriodDifferentThanAnnualStatus, cmdAlgemeenRapportageperiodeAfwijkend and
    ''' PopupAlgemeenRapportageperiodeAfwijkend share a theme. The reason and impact text boxes for
    ''' a deviating period are declared inside that popup, not on the general tab.
    ''' </summary>
    Friend WithEvents chkFinancialPeriodDifferentThanAnnualStatus As System.Windows.Controls.CheckBox
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Button
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    ''' <summary>
    ''' The adoption status checkbox and txtDocumentAdoptionDate are separate controls. Checking one
    ''' does not set or clear the other.
    ''' </summary>
    Friend WithEvents chkDocumentAdoptionStatus As System.Windows.Controls.CheckBox
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    ''' <summary>
    ''' From here on, most disclosure TextBoxes are preceded by a TextBlock of the same name with
    ''' Info after txt. The pairing rests only on names and declaration order, so adding a
    ''' disclosure means adding both halves.
    ''' </summary>
    Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMergersAcquisitionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtMergersAcquisitionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The misspelling "Entiy" is part of these two identifiers as declared. Code and XAML must use
    ''' that spelling to reach them.
    ''' </summary>
    Friend WithEvents txtInfoGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Five consolidation specification buttons follow. They are Buttons with their own Click
    ''' events; the shown fields do not link them to a popup or list.
    ''' </summary>
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As System.Windows.Controls.Button
    ''' <summary>
    ''' The balance tab's content falls into an assets half and a liabilities half, with four
    ''' buttons for moving between them: cmdBalansTallanoNaarPassiva,
    ''' cmdBalansPassivaTerugNaarTallano, cmdBalansTerugNaarTallano and cmdBalansTerugNaarPassiva.
    ''' </summary>
    Friend WithEvents tabBalans As System.Windows.Controls.TabItem
    ''' <summary>
    ''' Despite the chk prefix, these are RadioButtons. RadioButtons that share a parent or a
    ''' GroupName are mutually exclusive, so checking one clears the other.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As System.Windows.Controls.RadioButton
    Friend WithEvents chkBalansVorige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' txtInfoBalansFiscComm and txtInfoWenvFiscComm further down are separate TextBlocks. Text set
    ''' on one does not appear on the other.
    ''' </summary>
    Friend WithEvents txtInfoBalansFiscComm As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' scrBalans has a saved offset in dScrollBalans. Restoring it follows the same
    ''' ScrollToVerticalOffset route and clamping as scrAlgemeen.
    ''' </summary>
    Friend WithEvents scrBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents cmdBalansTallanoNaarPassiva As System.Windows.Controls.Button
    ''' <summary>
    ''' Most balance groups have a cmdBalansNaarGrondslagen and a cmdBalansNaarToelichting button.
    ''' Tallano and Passiva have only the Grondslagen one, while AandeelDerden and Groepsvermogen
    ''' have only the Toelichting one. Code that expects the buttons to come in pairs must allow for
    ''' those four.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenIva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingIva As System.Windows.Controls.Button
    Friend WithEvents txtCostsIncorporationShareIssue As System.Windows.Controls.TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As System.Windows.Controls.TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtGoodwill As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleFixedAssetsOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtIntangibleAssets is declared right after the six intangible-asset boxes. Its content is
    ''' text, so a sum over those boxes needs each one parsed, and a box holding non-numeric text
    ''' breaks a Parse-based sum.
    ''' </summary>
    Friend WithEvents txtIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieInvesteringenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingMva As System.Windows.Controls.Button
    Friend WithEvents txtBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLand As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieGebouwen As System.Windows.Controls.Button
    ''' <summary>
    ''' txtLandAndBuildings follows txtBuildings and txtLand, with cmdBalansSpecificatieGebouwen
    ''' declared between them. It sits inside the property, plant and equipment run that ends with
    ''' txtPropertyPlantEquipment.
    ''' </summary>
    Friend WithEvents txtLandAndBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLesseesInvestments As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentProperty As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As System.Windows.Controls.Button
    Friend WithEvents txtAircraftsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieSchepen As System.Windows.Controls.Button
    Friend WithEvents txtShipsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents txtMachinery As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtCarsAndOtherTransportMeans As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdBalansSpecificatieVasteBedrijfsmiddelen, cmdToelichtingBalansVasteBedrijfsmiddelen and
    ''' PopupToelichtingBalansVasteBedrijfsmiddelen share a suffix. The same three-way naming recurs
    ''' for InvesteringenMva, OverigeEffecten, Handelsvorderingen, Aandelenkapitaal,
    ''' OverigeVoorzieningen, Handelscrediteuren and KortlopendeSchulden.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieVasteBedrijfsmiddelen As System.Windows.Controls.Button
    Friend WithEvents txtConstructionInProgressPrepaymentsPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsNotUsedInOperations As System.Windows.Controls.TextBox
    Friend WithEvents txtPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesGroupCompaniesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieDeelnemingen As System.Windows.Controls.Button
    Friend WithEvents txtInvestmentsGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsOtherRelatedParties As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsOther As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeEffecten As System.Windows.Controls.Button
    Friend WithEvents txtSecuritiesOtherNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverige As System.Windows.Controls.Button
    Friend WithEvents txtFinancialFixedAssetsOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtFinancialAssets closes the financial fixed assets run, and txtAssetsNoncurrent follows
    ''' directly after it. The three fixed-asset groups end in txtIntangibleAssets,
    ''' txtPropertyPlantEquipment and txtFinancialAssets.
    ''' </summary>
    Friend WithEvents txtFinancialAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingVoorraden As System.Windows.Controls.Button
    Friend WithEvents txtWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoryRawMaterialsConsumables As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoryFinishedTradeGoods As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsInventories As System.Windows.Controls.TextBox
    Friend WithEvents txtInventories As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOnderhandenProjecten As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingOnderhandenProjecten As System.Windows.Controls.Button
    Friend WithEvents txtConstructionContractsAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVorderingen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingVorderingen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieHandelsvorderingen As System.Windows.Controls.Button
    Friend WithEvents txtTradeReceivables As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesShareholdersParticipatingInterestsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesGroupCompaniesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesOtherRelatedPartiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOverige As System.Windows.Controls.Button
    Friend WithEvents txtReceivablesOtherCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtDeferredTaxAssetsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCalledUpShareCapital As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionReceivables As System.Windows.Controls.TextBox
    Friend WithEvents txtTaxReceivables As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountManagingSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As System.Windows.Controls.Button
    Friend WithEvents txtAccruedIncome As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtReceivables comes after the receivables run, including txtAccruedIncome. The
    ''' current-asset group boxes txtInventories, txtConstructionContractsAssets, txtReceivables,
    ''' txtSecurities and txtCashAndCashEquivalents come before txtAssetsCurrent and then txtAssets.
    ''' </summary>
    Friend WithEvents txtReceivables As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenEffecten As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingEffecten As System.Windows.Controls.Button
    Friend WithEvents txtSecurities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As System.Windows.Controls.Button
    Friend WithEvents txtBankCredits As System.Windows.Controls.TextBox
    Friend WithEvents txtBalanceGBankAccounts As System.Windows.Controls.TextBox
    Friend WithEvents txtLiquidAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtCashAndCashEquivalents As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenTallano As System.Windows.Controls.Button
    Friend WithEvents txtAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdBalansPassivaTerugNaarTallano and cmdBalansTerugNaarTallano are two different Buttons
    ''' with different names, so a Handles clause on one does not fire for the other.
    ''' </summary>
    Friend WithEvents cmdBalansPassivaTerugNaarTallano As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As System.Windows.Controls.Button
    Friend WithEvents txtInfoShareCapital As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As System.Windows.Controls.Button
    ''' <summary>
    ''' Share capital and equity of natural persons each have their own Info TextBlock and
    ''' specification button. Only cmdBalansSpecificatieAandelenkapitaal has a matching popup,
    ''' PopupToelichtingBalansAandelenkapitaal.
    ''' </summary>
    Friend WithEvents txtShareCapital As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityBusinessNaturalPersons As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As System.Windows.Controls.Button
    Friend WithEvents txtEquityBusinessNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtSharePremium As System.Windows.Controls.TextBox
    Friend WithEvents txtRevaluationReserve As System.Windows.Controls.TextBox
    Friend WithEvents txtStatutoryReserves As System.Windows.Controls.TextBox
    Friend WithEvents txtLegalReserves As System.Windows.Controls.TextBox
    Friend WithEvents txtReinvestmentReserve As System.Windows.Controls.TextBox
    Friend WithEvents txtFiscalReservesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtReservesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtRetainedEarnings As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdBalansVerwerkenResultaat is declared between txtRetainedEarnings and txtResultForTheYear.
    ''' It is a plain Button, and its effect depends entirely on its Click handler.
    ''' </summary>
    Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button
    Friend WithEvents txtResultForTheYear As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtEquity follows the equity components, then come the noncontrolling interest and
    ''' txtEquityGroup. The liabilities side goes on with txtProvisions, txtLiabilitiesNoncurrent
    ''' and txtLiabilitiesCurrent, and ends with txtEquityAndLiabilities.
    ''' </summary>
    Friend WithEvents txtEquity As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNoncontrollingInterest As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As System.Windows.Controls.Button
    Friend WithEvents txtNoncontrollingInterest As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityGroup As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As System.Windows.Controls.Button
    Friend WithEvents txtEquityGroup As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents txtProvisionPensionObligations As System.Windows.Controls.TextBox
    Friend WithEvents txtProvisionTaxLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents txtProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtProvisions As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As System.Windows.Controls.Button
    Friend WithEvents txtSubordinatedLoansNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesGroupCompaniesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesCreditInstitutionsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionPayablesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverige As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieHandelscrediteuren As System.Windows.Controls.Button
    Friend WithEvents txtTradePayablesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtConstructionContractsLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde As System.Windows.Controls.Button
    Friend WithEvents txtSubordinatedLoansCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesGroupCompaniesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherRelatedPartiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesCreditInstitutionsCurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdBalansSpecificatieKortlopendeSchulden matches PopupToelichtingBalansKortlopendeSchulden
    ''' by name. It is declared next to txtReceivedAdvancePaymentsWorkInProgress, not at the head of
    ''' the current-liabilities run.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionPayablesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtDividendsPayables As System.Windows.Controls.TextBox
    Friend WithEvents txtAccrualsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As System.Windows.Controls.Button
    Friend WithEvents txtEquityAndLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansTerugNaarTallano As System.Windows.Controls.Button
    Friend WithEvents cmdBalansTerugNaarPassiva As System.Windows.Controls.Button
    ''' <summary>
    ''' The profit and loss tab reuses the balance tab's layout: a Huidige/Vorige RadioButton pair,
    ''' a FiscComm TextBlock, a ScrollViewer with a saved offset in dScrollWenv, and Naar and
    ''' Specificatie buttons beside the amount boxes.
    ''' </summary>
    Friend WithEvents tabWenv As System.Windows.Controls.TabItem
    ''' <summary>
    ''' These are RadioButtons as well, with the same mutual exclusion as the pair on the balance
    ''' tab.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As System.Windows.Controls.RadioButton
    Friend WithEvents chkWenvVorige As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoWenvFiscComm As System.Windows.Controls.TextBlock
    Friend WithEvents scrWenv As System.Windows.Controls.ScrollViewer
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtNetRevenue As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtCapitalisedProductionCosts As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtOperatingIncomeOther As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As System.Windows.Controls.Button
    Friend WithEvents txtPrivateUseOwnBusiness As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtOperatingIncome follows the operating income items, txtOperatingExpenses follows the cost
    ''' items, and txtOperatingResult comes right after both.
    ''' </summary>
    Friend WithEvents txtOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtCostsRawMaterialsConsumables As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The staff-cost specification buttons are named LonenEnSalarissen, but the popup is named
    ''' PopupToelichtingWenVPersoneelskosten. A lookup that builds popup names from button names
    ''' will not find it.
    ''' </summary>
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As System.Windows.Controls.Button
    Friend WithEvents txtEmployeeBenefitsExpenses As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As System.Windows.Controls.Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The balance-side button is cmdWenvSpecificatieOverigeWaardeveranderingIvaMva, the notes-side
    ''' one is cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva with an extra Kosten, and the
    ''' popup drops Kosten again. Name-based matching must allow for this.
    ''' </summary>
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtChangesInValueIntangibleTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentCurrentAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtOperatingExpensesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingResult As System.Windows.Controls.TextBox
    Friend WithEvents txtIncomeReceivablesNoncurrentSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentPropertyRevaluations As System.Windows.Controls.TextBox
    Friend WithEvents txtRevaluationReserveRelease As System.Windows.Controls.TextBox
    Friend WithEvents txtGovernmentGrants As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentebaten As System.Windows.Controls.Button
    Friend WithEvents txtInterestIncomeRelatedIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentelasten As System.Windows.Controls.Button
    Friend WithEvents txtInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesValueReceivablesNoncurrentSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtForeignCurrencyExchangeDifferences As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Result lines from txtResultBeforeTaxOrdinaryActivities down to txtTotalResult mostly come
    ''' with Info TextBlocks. txtShareInResultsPartners, txtResultAfterTaxExtraordinaryItems and
    ''' txtResultExtraordinaryItems have none.
    ''' </summary>
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen As System.Windows.Controls.Button
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsPartners As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As System.Windows.Controls.Button
    Friend WithEvents txtShareInResultsParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As System.Windows.Controls.Button
    Friend WithEvents txtResultAfterTaxOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoonResultaat As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneBaten As System.Windows.Controls.Button
    Friend WithEvents txtExtraordinaryIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneLasten As System.Windows.Controls.Button
    Friend WithEvents txtExtraordinaryExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIncomeTaxExpenseExtraordinaryItems As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseExtraordinaryItems As System.Windows.Controls.TextBox
    Friend WithEvents txtResultAfterTaxExtraordinaryItems As System.Windows.Controls.TextBox
    Friend WithEvents txtResultExtraordinaryItems As System.Windows.Controls.TextBox
    Friend WithEvents txtResultAfterTax As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As System.Windows.Controls.Button
    Friend WithEvents txtResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNetResultAfterTax As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As System.Windows.Controls.Button
    Friend WithEvents txtNetResultAfterTax As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResult As System.Windows.Controls.TextBox
    ''' <summary>
    ''' No TabItem or ScrollViewer field carries the ToelichtingBalans name. stpToelichtingBalans
    ''' and its expanders are declared after the tabGrondslagen controls and before
    ''' tabToelichtingWenv.
    ''' </summary>
    Friend WithEvents tabGrondslagen As System.Windows.Controls.TabItem
    Friend WithEvents scrGrondslagen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdGrondslagen As System.Windows.Controls.Grid
    ''' <summary>
    ''' A vertical StackPanel measures its children with unlimited height. A ListView placed
    ''' directly inside stpGrondslagen or a similar panel therefore grows to fit all its rows and
    ''' does not scroll by itself; scrolling comes from the surrounding ScrollViewer.
    ''' </summary>
    Friend WithEvents stpGrondslagen As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' An Expander's IsExpanded defaults to False. Its content controls still exist and can be read
    ''' and written in code while the expander is collapsed.
    ''' </summary>
    Friend WithEvents expGrondslagenAlgemeen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoGeneralPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccountingPoliciesBalanceSheet As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccountingPoliciesBalanceSheet As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoChangeAccountingEstimates As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingEstimates As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBox
    Friend WithEvents stpToelichtingBalans As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' expToelichtingBalansTallano is declared with no controls of its own before
    ''' expToelichtingBalansIva. expToelichtingBalansPassiva is followed directly by
    ''' expToelichtingBalansEigenVermogen in the same way.
    ''' </summary>
    Friend WithEvents expToelichtingBalansTallano As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansIva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoIntangibleAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIntangibleAssetsLimitedOwnership As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsLimitedOwnership As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansMva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoPropertyPlantEquipmentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentLimitedOwnership As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentLimitedOwnership As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansInvesteringenMva As System.Windows.Controls.Button
    ''' <summary>
    ''' These notes-side buttons use English names ending in Specification, while the balance-side
    ''' buttons use a Dutch Specificatie prefix. The two naming schemes do not map onto each other
    ''' mechanically.
    ''' </summary>
    Friend WithEvents cmdLandAndBuildingsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdAircraftsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdShipsSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansFva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoFinancialAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialAssetsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoParticipatingInterestsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtParticipatingInterestsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdParticipatingInterestsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansOverigeEffecten As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdFinancialFixedAssetsOtherNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansVoorraden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtProvisionUnmarketableInventories has no Info TextBlock, unlike its neighbours. The same
    ''' goes for txtReceivablesMaturityExceedingOneYearDisclosure, txtContingentLiabilitiesOther,
    ''' txtRentContracts, txtContractsOperatingLease and txtNumberOperatingLeaseContracts.
    ''' </summary>
    Friend WithEvents txtProvisionUnmarketableInventories As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriod As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansOnderhandenProjecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoConstructionContractsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtConstructionContractsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVorderingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoReceivablesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccruedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansEffecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoSecuritiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansLiquideMiddelen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansPassiva As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtInfoToelichtingBalans1 is a TextBlock with no TextBox of the same name after it.
    ''' txtInfoOverigeToelichtingen1 on the other-notes tab is the same kind of standalone text.
    ''' </summary>
    Friend WithEvents txtInfoToelichtingBalans1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As System.Windows.Controls.Button
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
    Friend WithEvents txtInfoEquityWithheldPartResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityWithheldPartResult As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The dividend and private intake and deposit boxes follow the withheld-result pair without
    ''' Info TextBlocks of their own.
    ''' </summary>
    Friend WithEvents txtDividendExceptParticipatingInterestDividend As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateIntakesNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateDepositesNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNoncontrollingInterestDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtNoncontrollingInterestDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityGroupDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityGroupDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVoorzieningen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoProvisionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdSubordinatedLoansNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherPartiesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdBankOverdraftsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansHandelscrediteuren As System.Windows.Controls.Button
    Friend WithEvents cmdSubordinatedLoansCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesGroupCompaniesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdBankOverdraftsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansFinancieleInstrumenten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoFinancialInstrumentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialInstrumentsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansZekerheden As System.Windows.Controls.Expander
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdSecuritiesNotRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' The Nubb expanders are declared in this order: expToelichtingBalansNubb, then
    ''' Voorwaardelijke, NietVerwerkte, Meerjarige and NietOpgenomenTallano. Each has its own
    ''' IsExpanded state, starting as False.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubb As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentLiabilitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtContingentLiabilitiesOther As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbVoorwaardelijke As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentLiabilitiesLiabilityClaim As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesLiabilityClaim As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoContingentLiabilitiesPurchaseCommitments As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesPurchaseCommitments As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoContingentLiabilitiesGuarantees As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesGuarantees As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbNietVerwerkte As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesPurchaseCommitments As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesPurchaseCommitments As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoArrangementsNotCompletedDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtArrangementsNotCompletedDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbMeerjarige As System.Windows.Controls.Expander
    Friend WithEvents txtInfoRentalObligationDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtRentalObligationDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdRentContractsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtRentContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingLeasesCommitmentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingLeasesCommitmentsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdContractsOperatingLeaseSpecification As System.Windows.Controls.Button
    Friend WithEvents txtContractsOperatingLease As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberOperatingLeaseContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentAssetsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' tabToelichtingWenv has its own ScrollViewer, grid and StackPanel, like tabGrondslagen. It
    ''' also has a cmdToelichtingWenvVervers button declared before its ScrollViewer.
    ''' </summary>
    Friend WithEvents tabToelichtingWenv As System.Windows.Controls.TabItem
    Friend WithEvents cmdToelichtingWenvVervers As System.Windows.Controls.Button
    Friend WithEvents scrToelichtingWenv As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdToelichtingWenv As System.Windows.Controls.Grid
    Friend WithEvents stpToelichtingWenv As System.Windows.Controls.StackPanel
    Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoOperatingIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingIncomeDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' If a ListView has its ItemsSource set, adding to its Items collection throws
    ''' InvalidOperationException. Rows must then go through the bound source, and the same holds
    ''' for the other SortableListView fields if they follow ListView behaviour.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As SortableWPFGridView.SortableListView
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtInfoPrivateUseOwnBusinessDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtPrivateUseOwnBusinessDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvBedrijfskosten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoOperatingExpensesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingExpensesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingWenvKostenUitbesteedWerk As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvLonenEnSalarissen As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvAfschrijvingenIvaMva As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInterestExpensesInterestCapitalisedDuringPeriodDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestExpensesInterestCapitalisedDuringPeriodDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultAfterTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvBuitengewoonResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoResultAfterTaxExtraordinaryItemsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultAfterTaxExtraordinaryItemsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoNetResultAfterTaxDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtNetResultAfterTaxDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResultDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResultDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' tabOverigeGegevens is declared before tabOverigeToelichtingen, the reverse of the order of
    ''' the matching table fields and XBRL strings. Declaration order says nothing about which tab
    ''' appears first.
    ''' </summary>
    Friend WithEvents tabOverigeGegevens As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeGegevens As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeGegevens As System.Windows.Controls.Grid
    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultsAppropriation As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultsAppropriation As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultsAppropriationProposal As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultsAppropriationProposal As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSubsequentEvents As System.Windows.Controls.TextBlock
    Friend WithEvents txtSubsequentEvents As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmbIntermediaryReportType is declared next to the intermediary report TextBox. As with
    ''' cmbLegalForm, it can have no selection, and that case needs handling before its value is
    ''' read.
    ''' </summary>
    Friend WithEvents cmbIntermediaryReportType As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoIntermediaryReport As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntermediaryReport As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As System.Windows.Controls.TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRights As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoBranchOffices As System.Windows.Controls.TextBlock
    Friend WithEvents txtBranchOffices As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInformationOther As System.Windows.Controls.TextBlock
    Friend WithEvents txtInformationOther As System.Windows.Controls.TextBox
    Friend WithEvents tabOverigeToelichtingen As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeToelichtingen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeToelichtingen As System.Windows.Controls.Grid
    Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The three employee counts are separate TextBoxes. Nothing in these declarations ties
    ''' txtAverageNumberEmployees to the sum of the Netherlands and abroad boxes; any such check
    ''' must be done in code.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlands As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOverigeToelichtingen1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The directors, partners and loan specification buttons on this tab are plain Buttons. Their
    ''' names do not match a dedicated popup field.
    ''' </summary>
    Friend WithEvents cmdManagingSupervisoryDirectorsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBusinessPartnersSpecification As System.Windows.Controls.Button
    Friend WithEvents txtNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A WPF Popup renders in its own top-level window. It does not follow the main window when the
    ''' window is moved unless it is repositioned.
    ''' </summary>
    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' chkPopupBestaand is a CheckBox inside PopupNieuw. Its IsChecked must be read through the
    ''' nullable rule noted for chkAlgemeenPostbusAdres.
    ''' </summary>
    Friend WithEvents chkPopupBestaand As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoPopupNieuwKlant As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantGrondslagType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' cmdPopupNieuwBevestigen is the confirm button of PopupNieuw. A Popup stays open after a
    ''' click inside it until IsOpen is set to False, because StaysOpen defaults to True only for
    ''' clicks outside, and clicks inside do not close it.
    ''' </summary>
    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button
    ''' <summary>
    ''' The deviating-period popup holds the reason and impact-on-comparatives pairs, each an Info
    ''' TextBlock followed by a TextBox, inside grdPopupAlgemeenRapportageperiodeAfwijkend.
    ''' </summary>
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Grid
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The list popups PopupToelichtingBalans, the three Bancair ones and PopupOverigeToelichtingen
    ''' each pair a SortableListView with Titel1 and Titel2 TextBlocks. These names echo the sTitel1
    ''' and sTitel2 strings, but the fields themselves are unrelated until code copies text across.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalans As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The three Bancair popups carry the Registergoederen, Vorderingen and Verplichtingen
    ''' suffixes, which also appear on three of the Meervoudig tables and their ID strings.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVorderingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A popup with two detail boxes followed by a total box. The other specification popups below
    ''' follow the same pattern of details and then a total.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Grid
    Friend WithEvents txtConstructionInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' In the InvesteringenMva popup the last box, txtPurchasePropertyPlantAndEquipment, has no
    ''' Totaal suffix, unlike the final boxes of most other specification popups. A search for
    ''' Totaal will not find it.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansInvesteringenMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansInvesteringenMva As System.Windows.Controls.Grid
    Friend WithEvents txtReplacementPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtExpansionPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Grid
    Friend WithEvents txtSecuritiesOtherNotListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtSecuritiesOtherListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Grid
    ''' <summary>
    ''' In this popup the total suffixes do not follow declaration order. Totaal1 and Totaal3 come
    ''' right after the nominal, intercompany and bad-debt provision boxes, and Totaal2 comes after
    ''' the ageing boxes. Go by the name, not by position.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesNominal As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesIntercompany As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesProvisionBadDebts As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal3 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' There are four ageing boxes: thirty, sixty, ninety and above ninety days. The trade payables
    ''' popup further down uses the same four buckets under matching names, followed by a single
    ''' total.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The share capital popup holds three share classes, ordinary, priority and preferent,
    ''' followed by txtToelichtingBalansAandelenkapitaalTotaal.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Grid
    Friend WithEvents txtOrdinaryShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPriorityShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPreferentShares As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtNotOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This popup has four groups of two boxes, each followed by its own numbered total. Totaal1
    ''' belongs to shareholders and participating interests, Totaal2 to group companies, Totaal3 to
    ''' other related parties and Totaal4 to credit institutions. The numbering follows that order.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Grid
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountShareholdersParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal2 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountOtherRelatedParties As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal3 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountCreditInstitutions As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal4 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These popups spell WenV with a capital V, while the matching buttons use Wenv. VB
    ''' identifiers ignore case, so code compiles either way. XAML names looked up as strings, for
    ''' example through FindName, are compared exactly and do not match across the two spellings.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid
    Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox
    Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid
    Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox
    Friend WithEvents txtExternalCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The staff-cost popup declares four cost boxes, Totaal1, the director and employee boxes,
    ''' then Totaal2, all in one grid.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Grid
    Friend WithEvents txtWagesSalaries As System.Windows.Controls.TextBox
    Friend WithEvents txtSocialSecurityContributions As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtEmployeeBenefitsExpensesOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The staff cost popup has two totals. Totaal1 follows the four boxes for wages, social
    ''' security, pension and other costs. Totaal2 follows the two boxes for directors and for
    ''' employees.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtSalariesAndBenefitsManagingSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The depreciation popup has six detail boxes, from amortisation of intangible assets to
    ''' txtDepreciationTangibleAssets, followed by one total,
    ''' txtToelichtingWenvAfschrijvingenIvaMvaTotaal.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOtherDepreciation As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The impairment popup lists two impairment boxes and then two reversal boxes, for intangible
    ''' and tangible assets, before its total.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The other operating costs popup has eleven detail boxes, from txtOperationalExpenses to
    ''' txtCostOther, followed by txtToelichtingWenvOverigeBedrijfskostenTotaal.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtExpensesResearchAndDevelopment As System.Windows.Controls.TextBox
    Friend WithEvents txtCarAndTransportCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOperationalLeaseCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtAdministrationCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtAccommodationCostsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtSalesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtFranchiseFee As System.Windows.Controls.TextBox
    Friend WithEvents txtManagementFee As System.Windows.Controls.TextBox
    Friend WithEvents txtCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The controls in this popup are declared in this order: transition text, commercial equity,
    ''' four adjustment lines, tax impact and fiscal equity.
    ''' </summary>
    Friend WithEvents PopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' Only the transition text in this popup has an Info TextBlock. The commercial equity,
    ''' adjustment, tax impact and fiscal equity boxes have none.
    ''' </summary>
    Friend WithEvents grdPopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Grid
    Friend WithEvents txtInfoChangeAccountingPoliciesTransitionCommercialFiscal As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPoliciesTransitionCommercialFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesCommercialEquity As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesChangeValuationMethodParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesCommercialFiscalAdjustmentsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesTaxImpactAdjustments As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesFiscalEquity As System.Windows.Controls.TextBox
    ''' <summary>
    ''' PopupOverigeToelichtingen shares its name stem with the OverigeToelichtingenMeervoudig table
    ''' and its ID string. Its list and titles follow the same layout as PopupToelichtingBalans.
    ''' </summary>
    Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The controls in this popup repeat current-period controls under a VorigePeriode suffix. The
    ''' start, end, creation and adoption dates correspond to the date pickers on the general tab,
    ''' and the adoption status checkbox to its counterpart there. The activities list corresponds
    ''' to lvwToelichtingWenvActiviteiten, and the three employee counts to the fields on the
    ''' other-notes tab. A control added to one side has no counterpart on the other until it is
    ''' added there as well.
    ''' </summary>
    Friend WithEvents PopupVorigePeriode As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' grdPopupVorigePeriode contains the previous-period activities list and the three
    ''' employee-count boxes. Data in lvwToelichtingWenvActiviteitenVorigePeriode is held separately
    ''' from the current-period list, so neither list sees rows added to the other.
    ''' </summary>
    Friend WithEvents grdPopupVorigePeriode As System.Windows.Controls.Grid
    Friend WithEvents lvwToelichtingWenvActiviteitenVorigePeriode As SortableWPFGridView.SortableListView
    Friend WithEvents txtAverageNumberEmployeesVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlandsVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroadVorigePeriode As System.Windows.Controls.TextBox
#End Region
End Class
End Namespace
