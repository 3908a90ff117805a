Imports FenriRaKrediet
Imports BRANODEX
Imports PM.DataBase
Imports PM.Miscelaneous
Imports PM.Accountancy
Imports System.ComponentModel
Imports System.Windows.Markup
Imports System.Xml.Serialization

Namespace FenriRaKrediet

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

#Region "Declarations"

    ''' <summary>
    ''' IComponentConnector and IStyleConnector are the interfaces through which the WPF XAML loader
    ''' hands named elements, and event hookups declared inside styles or templates, to this window.
    ''' Dropping either breaks those assignments. PropertyChanged is the member
    ''' INotifyPropertyChanged requires. A binding on this window refreshes only when the event is
    ''' raised with the exact property name, and a misspelt name fails silently.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Declared without an initializer, so it holds Nothing until some code assigns it. Instance
    ''' calls on it before then, such as Trim, Length or Equals, throw NullReferenceException.
    ''' String.IsNullOrEmpty and the VB Len function accept Nothing without throwing.
    ''' </summary>
    Dim sPersoneelsID As String

    ''' <summary>
    ''' pub_iPersoonID is a Long, while pub_GebruikerPersoonID above and sPersoneelsID are Strings.
    ''' Comparing across these needs an explicit conversion, and CLng throws InvalidCastException on
    ''' text that is not numeric.
    ''' </summary>
    Dim pub_iPersoonID As Long
    ''' <summary>
    ''' As a Long with no initializer it starts at 0. A stored 0 therefore looks the same as a field
    ''' that was never set, unless some other value records that an assignment took place.
    ''' </summary>
    Dim pub_iRelatiePickerRapportID As Long
    ''' <summary>
    ''' pub_iRelatiePickerVerzonden is an Integer, while bVerzonden below is a Boolean. The shared
    ''' stem does not mean the two hold the same kind of value.
    ''' </summary>
    Dim pub_iRelatiePickerVerzonden As Integer
    ''' <summary>
    ''' Starts False. As a plain Boolean it has only two states, unlike CheckBox.IsChecked, so
    ''' copying a three-state check box into it loses the indeterminate case.
    ''' </summary>
    Dim pub_bRelatiePickerVervallen As Boolean
    ''' <summary>
    ''' Like the field above, it starts False and has no third state. The two flags are independent:
    ''' setting one leaves the other as it is.
    ''' </summary>
    Dim pub_bRelatiePickerParticulieren As Boolean


    ''' <summary>
    ''' A plain Dim, not WithEvents, so no Handles clause can attach to the control stored here.
    ''' Assigning a ListView only copies the reference. Changes made through this field, such as
    ''' ItemsSource or SelectedItem, act on that same control on screen. It reads Nothing until
    ''' first assigned.
    ''' </summary>
    Dim currentListView As System.Windows.Controls.ListView
    ''' <summary>
    ''' Holds a reference to one DataTable at a time. Edits through it change the rows seen by every
    ''' DataView or binding built on that table. A row's field that holds DBNull.Value throws
    ''' InvalidCastException under CStr or CDec. Indexing a row with a column name the table lacks
    ''' throws ArgumentException.
    ''' </summary>
    Dim currentDataTable As DataTable
    ''' <summary>
    ''' Also a plain Dim, so the TextBox stored here gets no Handles-clause events through this
    ''' field. Comparing it against one of the named TextBox fields needs Is, because the = operator
    ''' on two TextBox references does not compile under Option Strict and compares values
    ''' otherwise.
    ''' </summary>
    Dim currentTextBox As System.Windows.Controls.TextBox


    ''' <summary>
    ''' This backing field starts as False and stays so until assigned.
    ''' </summary>
    Private _HasStatus500 As Boolean

#End Region ' Declarations

#Region "Controls"

    ''' <summary>
    ''' This field is typed as the window class itself. Being WithEvents, any Handles clause naming
    ''' it receives this window's own events once the field has been assigned.
    ''' </summary>
    Friend WithEvents frmKrediet2016 As CreditReportWindow
    ''' <summary>
    ''' Every control field here is Friend WithEvents, so any code in the assembly can reach it.
    ''' Assigning a different object to one of these fields moves every Handles-clause handler from
    ''' the old object to the new one. Assigning Nothing detaches them all, so a handler that should
    ''' keep firing must never see its field replaced.
    ''' </summary>
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    ''' <summary>
    ''' A MenuItem raises Click when chosen by mouse, keyboard or its access key. While IsEnabled is
    ''' False it raises no Click, so disabling the item is enough to block its handler.
    ''' </summary>
    Friend WithEvents mnuOpslaan As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' A separate MenuItem from mnuOpslaan. Disabling or collapsing one leaves the other as it was.
    ''' </summary>
    Friend WithEvents mnuRapportageVerwijderen As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' mnuRapportageTordeLix, mnuTordeLixPeriode and mnuTordeLix further down share the TordeLix
    ''' stem but are three separate MenuItem objects. Enabling, hiding or renaming one does not
    ''' touch the other two.
    ''' </summary>
    Friend WithEvents mnuRapportageTordeLix As System.Windows.Controls.MenuItem
    Friend WithEvents mnuTordeLixPeriode As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' mnuAndereKlant and mnuOorspronkelijkeKlant are declared as a pair. Any either/or display
    ''' between them, such as enabling one while disabling the other, needs both IsEnabled or
    ''' Visibility values set, since neither item changes the other.
    ''' </summary>
    Friend WithEvents mnuAndereKlant As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOorspronkelijkeKlant As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' The menu offers the credit reports for 2017 and for 2015 down to 2009. There is no 2016
    ''' item, matching this window's own frmKrediet2016 field and its DataSetKredietrapportage2016.
    ''' </summary>
    Friend WithEvents mnuKredietrapportage2017 As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' The year items are declared from newest to oldest. Field order in a class has no effect on
    ''' the order the items show in the menu, which follows the element tree the XAML loader builds.
    ''' </summary>
    Friend WithEvents mnuKredietrapportage2015 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2014 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2013 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2012 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2011 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2010 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2009 As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' From here to mnuSymbid the items share no stem with the year items above. Each is a separate
    ''' MenuItem with its own Click and IsEnabled.
    ''' </summary>
    Friend WithEvents mnuTordeLix As System.Windows.Controls.MenuItem
    Friend WithEvents mnuSBRManager As System.Windows.Controls.MenuItem
    Friend WithEvents mnuSymbid As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' A DockPanel lays out children by their DockPanel.Dock attached value. With LastChildFill at
    ''' its default of True, the last child takes all remaining space whatever its own Dock value.
    ''' Setting this panel's Visibility to Collapsed hides every child it contains.
    ''' </summary>
    Friend WithEvents SbrKnoppenPaneel As System.Windows.Controls.DockPanel
    ''' <summary>
    ''' An Image draws nothing while its Source is Nothing. Visibility Hidden keeps the space it
    ''' takes in layout, and Collapsed gives that space up, so switching between these moves
    ''' neighbouring controls.
    ''' </summary>
    Friend WithEvents imgSBR As System.Windows.Controls.Image
    ''' <summary>
    ''' imgGeblokkeerd and imgVrij are separate Image objects. Showing one does not hide the other,
    ''' so an either/or display needs both Visibility values set together.
    ''' </summary>
    Friend WithEvents imgGeblokkeerd As System.Windows.Controls.Image
    Friend WithEvents imgVrij As System.Windows.Controls.Image
    ''' <summary>
    ''' A TabControl places only the selected tab's content in the visual tree. Controls on other
    ''' tabs exist from the start but raise Loaded only when their tab is first shown. Before that,
    ''' layout values such as ActualWidth and ActualHeight read 0.
    ''' </summary>
    Friend WithEvents tbCtrl As System.Windows.Controls.TabControl
    ''' <summary>
    ''' The txt prefix does not tell the type. It is used for TextBox, for TextBlock (txtInfo
    ''' fields) and for PM.DatePicker (txtDateEstablishmentLegalEntity and others). Read the
    ''' declaration before casting or reading Text.
    ''' </summary>
    Friend WithEvents txtBusinessNames As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The venjbw2i_ segment also appears in txtvenjbw2i_ChamberOfCommerceRegistrationNumber. Code
    ''' that finds controls by name string, for example with FindName, must include it exactly,
    ''' because XAML names are case-sensitive.
    ''' </summary>
    Friend WithEvents txtvenjbw2i_LegalEntityName As System.Windows.Controls.TextBox
    ''' <summary>
    ''' TextBox.MaxLength defaults to 0, which means no limit. Text of any length is therefore
    ''' accepted here unless the XAML or code sets a limit.
    ''' </summary>
    Friend WithEvents txtPostalCodeLegalEntityRegisteredOffice As System.Windows.Controls.TextBox
    Friend WithEvents txtLegalEntityRegisteredOffice As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These date fields use PM.DatePicker, not the WPF DatePicker. Code written against the
    ''' standard control's members applies only where this type shares them.
    ''' </summary>
    Friend WithEvents txtDateEstablishmentLegalEntity As BRANODEX.DatePicker
    ''' <summary>
    ''' This DatePicker and txtDateEstablishmentLegalEntity above are independent controls. Nothing
    ''' in these two declarations keeps the change date after the establishment date.
    ''' </summary>
    Friend WithEvents txtDateChangeRegulationsLegalEntity As BRANODEX.DatePicker
    ''' <summary>
    ''' A ComboBox's SelectedItem and SelectedValue are Nothing while no entry is chosen, so calling
    ''' ToString on either then throws.
    ''' </summary>
    Friend WithEvents cmbLegalEntityLegalForm As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' SelectedIndex reads -1 while no entry is chosen. Indexing into the Items collection with it
    ''' then throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents cmbLegalSizeCriteriaClassification As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' The value stays text as typed. Converting it with CLng drops leading zeros, so "01234567"
    ''' becomes 1234567, and a later ToString does not bring the zero back. Text with spaces or
    ''' letters makes CLng throw InvalidCastException.
    ''' </summary>
    Friend WithEvents txtvenjbw2i_ChamberOfCommerceRegistrationNumber As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A CheckBox's IsChecked is Nullable(Of Boolean) and is Nothing in the indeterminate state
    ''' when IsThreeState is set. CBool on it throws in that state. Comparing with = True, or using
    ''' GetValueOrDefault, treats it as False instead.
    ''' </summary>
    Friend WithEvents chkAlgemeenPostbusAdres As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Checked and Unchecked are separate events, and a third, Indeterminate, fires in the
    ''' three-state case. A handler attached only to Checked misses the box being cleared.
    ''' </summary>
    Friend WithEvents chkAlgemeenBuitenlandsAdres As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Most txtInfo TextBlocks sit directly above a TextBox with the same stem, for example
    ''' txtInfoGoingConcernDisclosure above txtGoingConcernDisclosure. The Algemeen address blocks
    ''' (GewoonAdres, PostbusAdres, Locatieomschrijving) have no such partner.
    ''' </summary>
    Friend WithEvents txtInfoAlgemeenGewoonAdres As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Each address part comes as an NL and an Abroad TextBox, from street name down to country
    ''' name. chkAlgemeenBuitenlandsAdres and chkAlgemeenPostbusAdres above share the Algemeen stem
    ''' with these blocks.
    ''' </summary>
    Friend WithEvents txtStreetNameNL As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each NL box and its Abroad partner are separate TextBoxes. Text typed in one never shows in
    ''' the other, so code that reads one address form reads only the set that matches the chosen
    ''' form.
    ''' </summary>
    Friend WithEvents txtStreetNameAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAlgemeenPostbusAdres As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The PO box number, like the house number, is held as text, so a number typed with spaces or
    ''' a suffix stays exactly as typed until code parses it.
    ''' </summary>
    Friend WithEvents txtPOBoxNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPOBoxNumberAbroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The NL and Abroad postal code boxes are independent of each other and of
    ''' txtPostalCodeLegalEntityRegisteredOffice near the top. Filling one fills none of the others.
    ''' </summary>
    Friend WithEvents txtPostalCodeNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtNameRegionNL As System.Windows.Controls.TextBox
    Friend WithEvents txtNameRegionAbroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Country name is free text in both forms. cmdAlgemeenLandcode just below is a Button, and a
    ''' Button writes nothing into a TextBox except through a handler.
    ''' </summary>
    Friend WithEvents txtCountryNameNL As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryNameAbroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Button raises Click for a mouse click and also for Space or Enter while it has focus. It
    ''' raises nothing while IsEnabled is False.
    ''' </summary>
    Friend WithEvents cmdAlgemeenLandcode As System.Windows.Controls.Button
    ''' <summary>
    ''' The last of the three Algemeen TextBlocks, followed by its NL and Abroad location boxes. A
    ''' TextBlock is read-only on screen and raises no TextChanged event.
    ''' </summary>
    Friend WithEvents txtInfoAlgemeenLocatieomschrijving As System.Windows.Controls.TextBlock
    Friend WithEvents txtDescriptionLocationNL As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationAbroad As System.Windows.Controls.TextBox
    ''' <summary>
    ''' SelectedItem is an item object or Nothing, and SelectedValue depends on SelectedValuePath.
    ''' Reading one of them does not guarantee the other is set.
    ''' </summary>
    Friend WithEvents cmbContactType As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' The nlcd2_ segment belongs to both the first-name and family-name fields. Code that builds
    ''' control names from a stem must keep it.
    ''' </summary>
    Friend WithEvents txtnlcd2_FirstName As System.Windows.Controls.TextBox
    Friend WithEvents txtnlcd2_FamilyName As System.Windows.Controls.TextBox
    Friend WithEvents txtOrganisationName As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumber As System.Windows.Controls.TextBox
    Friend WithEvents txtEmailAddressFull As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Six TextBoxes up to txtEmailAddressIntermediary concern the intermediary. txtNameCompiler is
    ''' declared among them but lacks the Intermediary suffix, so a search on that stem misses it.
    ''' </summary>
    Friend WithEvents txtNameIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtDomicileIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtQualificationIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtNameCompiler As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The address is held as text only. A TextBox does not check its format, so any check on the
    ''' entered value happens in code.
    ''' </summary>
    Friend WithEvents txtEmailAddressIntermediary As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmbDestinationBank and txtBankName are separate controls. A choice in the ComboBox does not
    ''' fill txtBankName unless a handler copies it.
    ''' </summary>
    Friend WithEvents cmbDestinationBank As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' Account numbers stay as typed, including spaces and letters. Comparing two of them as
    ''' strings therefore fails when one was entered with spacing and the other without.
    ''' </summary>
    Friend WithEvents txtAccountNumberBank As System.Windows.Controls.TextBox
    Friend WithEvents txtBankName As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Numeric values here are text until parsed, and parsing follows culture. With Decimal.Parse,
    ''' "1.250" gives 1250 under nl-NL, where the dot groups thousands, but 1.25 under en-US.
    ''' Decimal.TryParse with an explicit culture avoids that ambiguity and avoids the exception on
    ''' bad input.
    ''' </summary>
    Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Held as text, so a code with leading zeros keeps them only as long as it is not converted to
    ''' a number.
    ''' </summary>
    Friend WithEvents txtSbiBusinessCode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Three ComboBoxes follow one another here. Each has its own selection, and none of them
    ''' narrows the entries of another unless code does so.
    ''' </summary>
    Friend WithEvents cmbAlgemeenGrondslagType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbFinancialStatementType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbReasonDelivery As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' The button shares the VorigePeriode stem with PopupVorigePeriode. A Button has no built-in
    ''' link to a Popup, so showing that popup means code sets its IsOpen to True.
    ''' </summary>
    Friend WithEvents cmdAlgemeenVorigePeriode As System.Windows.Controls.Button
    ''' <summary>
    ''' IsChecked is Nullable(Of Boolean). Reading it into a Boolean needs GetValueOrDefault or =
    ''' True.
    ''' </summary>
    Friend WithEvents chkExclusiveVAT As System.Windows.Controls.CheckBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' The CheckBox, its button and PopupAlgemeenRapportageperiodeAfwijkend share the
    ''' RapportageperiodeAfwijkend / PeriodDifferentThanAnnual stems. The popup's two TextBoxes
    ''' follow the FinancialReportingPeriodDifferentThanAnnual naming of this CheckBox.
    ''' </summary>
    Friend WithEvents chkFinancialReportingPeriodDifferentThanAnnualStatus As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' This button and its popup twin cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode are
    ''' separate controls, each with its own Click.
    ''' </summary>
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Button
    ''' <summary>
    ''' Start and end are two independent DatePicker controls. These declarations place no order
    ''' rule between them, so an end before the start is not blocked here.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    ''' <summary>
    ''' Creation date, adoption status and adoption date each have a VorigePeriode twin in
    ''' PopupVorigePeriode. The twins are separate controls with their own values.
    ''' </summary>
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatus As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The adoption date picker does not follow chkDocumentAdoptionStatus by itself. Enabling or
    ''' clearing it when the box changes takes a handler on the CheckBox events.
    ''' </summary>
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMergersAcquisitionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtMergersAcquisitionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoingConcernDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoingConcernDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike the txtInfo blocks around it, this one is not followed by a TextBox of the same stem.
    ''' The next field, txtSecuritiesOtherNoncurrent, starts the balance sheet controls.
    ''' </summary>
    Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesOtherNoncurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This button sits between txtSecuritiesOtherNoncurrent and txtFinancialFixedAssetsOther. Its
    ''' Click is the only link it has to either box.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverige As System.Windows.Controls.Button
    Friend WithEvents txtFinancialFixedAssetsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtFinancialAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Declared after the financial-asset boxes. Like every amount box it holds text, and nothing
    ''' in the declaration keeps it equal to any figure derived from the boxes above.
    ''' </summary>
    Friend WithEvents txtAssetsNoncurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Most balance sections open with a NaarGrondslagen and NaarToelichting button pair, as here
    ''' for inventories. The boxes follow, and the section's last TextBox, here txtInventories,
    ''' closes it.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenVoorraden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingVoorraden As System.Windows.Controls.Button
    Friend WithEvents txtWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoryRawMaterialsConsumables As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoryFinishedTradeGoods As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsInventories As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Declared after the four inventory part boxes. Any link between this box and those parts
    ''' exists only in code that reads or writes them.
    ''' </summary>
    Friend WithEvents txtInventories As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenOnderhandenProjecten As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingOnderhandenProjecten As System.Windows.Controls.Button
    Friend WithEvents txtConstructionContractsAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The receivables section has one button pair, then Specificatie buttons each declared just
    ''' before the TextBox of the same subject. Several boxes, such as txtDeferredTaxAssetsCurrent,
    ''' have no button.
    ''' </summary>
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
    ''' <summary>
    ''' Tallano is used as it stands in several names, including cmdBalansNaarGrondslagenTallano and
    ''' cmdBalansTerugNaarTallano. Code searching by that stem finds all of them.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenOverlopendeTallano As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingOverlopendeTallano As System.Windows.Controls.Button
    Friend WithEvents txtAccruedIncome As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Declared last in the receivables section, after txtAccruedIncome.
    ''' </summary>
    Friend WithEvents txtReceivables As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenEffecten As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingEffecten As System.Windows.Controls.Button
    Friend WithEvents txtSecurities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As System.Windows.Controls.Button
    ''' <summary>
    ''' Three cash boxes are declared before txtCashAndCashEquivalents, then txtAssetsCurrent and,
    ''' after one button, txtAssets. Each is an independent TextBox whose text changes only when a
    ''' user or code writes to it.
    ''' </summary>
    Friend WithEvents txtCashInHand As System.Windows.Controls.TextBox
    Friend WithEvents txtCreditBalancesOnBankAccounts As System.Windows.Controls.TextBox
    Friend WithEvents txtBillsExchangeCheques As System.Windows.Controls.TextBox
    Friend WithEvents txtCashAndCashEquivalents As System.Windows.Controls.TextBox
    Friend WithEvents txtAssetsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenTallano As System.Windows.Controls.Button
    Friend WithEvents txtAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' One of three Terug buttons, with cmdBalansTerugNaarTallano and cmdBalansTerugNaarPassiva
    ''' further down. Each has its own Click, and Handles clauses attach to them one by one.
    ''' </summary>
    Friend WithEvents cmdBalansPassivaTerugNaarTallano As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As System.Windows.Controls.Button
    Friend WithEvents txtInfoShareCapital As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Balance Specificatie buttons for share capital here and at
    ''' cmdToelichtingBalansAandelenkapitaal further down are separate objects. A Handles clause
    ''' naming one does not fire for the other.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As System.Windows.Controls.Button
    Friend WithEvents txtShareCapital As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityBusinessNaturalPersons As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As System.Windows.Controls.Button
    Friend WithEvents txtEquityBusinessNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtSharePremium As System.Windows.Controls.TextBox
    Friend WithEvents txtRevaluationReserve As System.Windows.Controls.TextBox
    Friend WithEvents txtStatutoryReserves As System.Windows.Controls.TextBox
    Friend WithEvents txtLegalReserves As System.Windows.Controls.TextBox
    Friend WithEvents txtReinvestmentReserve As System.Windows.Controls.TextBox
    Friend WithEvents txtReservesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtRetainedEarnings As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Declared between txtRetainedEarnings and txtResultForTheYear. A Button changes no TextBox
    ''' unless its Click handler writes the Text.
    ''' </summary>
    Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button
    Friend WithEvents txtResultForTheYear As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Equity closes its section after the reserve boxes and the result box.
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
    ''' <summary>
    ''' The provisions section has two boxes without buttons, one with a Specificatie button, then
    ''' txtProvisions.
    ''' </summary>
    Friend WithEvents txtProvisions As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As System.Windows.Controls.Button
    ''' <summary>
    ''' Five Specificatie buttons in this section each come just before the TextBox of their
    ''' subject. The pension and tax boxes have no button.
    ''' </summary>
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
    ''' <summary>
    ''' Closes the noncurrent liabilities section.
    ''' </summary>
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
    ''' The only KortlopendeSchulden Specificatie button without a further suffix. It is declared
    ''' before txtReceivedAdvancePaymentsWorkInProgress, and
    ''' PopupToelichtingBalansKortlopendeSchulden shares its stem.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents txtReceivedAdvancePaymentsWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionPayablesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtDividendsPayables As System.Windows.Controls.TextBox
    Friend WithEvents txtAccrualsAndDeferredIncomeCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverige As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtLiabilitiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenPassiva As System.Windows.Controls.Button
    ''' <summary>
    ''' Declared after txtLiabilitiesCurrent and one button. Like txtAssets, it is a plain TextBox,
    ''' so equality with the assets side is held only by code that checks both.
    ''' </summary>
    Friend WithEvents txtEquityAndLiabilities As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdBalansTerugNaarTallano and cmdBalansTerugNaarPassiva are declared side by side but are
    ''' separate buttons with separate Click events.
    ''' </summary>
    Friend WithEvents cmdBalansTerugNaarTallano As System.Windows.Controls.Button
    Friend WithEvents cmdBalansTerugNaarPassiva As System.Windows.Controls.Button
    Friend WithEvents txtNetResultAfterTax As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Calling BringIntoView on an element inside this viewer asks it to scroll that element into
    ''' sight. An element inside a collapsed Expander has no size, so there is nothing to scroll to
    ''' until it is expanded.
    ''' </summary>
    Friend WithEvents scrGrondslagen As System.Windows.Controls.ScrollViewer
    ''' <summary>
    ''' A vertical StackPanel inside a ScrollViewer is measured with unlimited height, so every
    ''' child is laid out even when off screen. Children show in element-tree order, not in the
    ''' order these fields are declared.
    ''' </summary>
    Friend WithEvents stpGrondslagen As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' An Expander's content is created even while it is collapsed. With IsExpanded False the
    ''' content is collapsed and takes no layout space, so its ActualHeight reads 0.
    ''' </summary>
    Friend WithEvents expGrondslagenAlgemeen As System.Windows.Controls.Expander
    ''' <summary>
    ''' Setting Text on a TextBlock replaces all its Inlines. Formatting built from Runs is lost
    ''' when code assigns Text directly.
    ''' </summary>
    Friend WithEvents txtInfoGeneralPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoChangeAccountingEstimates As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingEstimates As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Expanded and Collapsed fire both on a user click and when code sets IsExpanded. Handlers on
    ''' them therefore also run during programmatic setup.
    ''' </summary>
    Friend WithEvents expGrondslagenStelselwijzigingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoChangeAccountingPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoChangeAccountingPoliciesDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPoliciesDescription As System.Windows.Controls.TextBox
    Friend WithEvents expGrondslagenTallano As System.Windows.Controls.Expander
    Friend WithEvents txtInfoAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAssetsNoncurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsNoncurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIntangibleAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAssetsCurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsCurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInventoriesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoConstructionContractsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtConstructionContractsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoReceivablesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccruedIncomePolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSecuritiesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoCashAndCashEquivalentsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtCashAndCashEquivalentsPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Collapsing one Expander hides only its own content. Expanders listed one after another here
    ''' each keep their own IsExpanded.
    ''' </summary>
    Friend WithEvents expGrondslagenPassiva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityAndLiabilitiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionPensionObligationsDescription As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsValuationMethods As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionPensionObligationsValuationMethods As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionPensionObligationsActuarialAssumptions As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionPensionObligationsActuarialAssumptions As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLiabilitiesNoncurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLiabilitiesCurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesCurrentPolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Only the cash disclosure pair is declared between this Expander and
    ''' expToelichtingBalansPassiva. Declaration order does not decide which panel contains which
    ''' control.
    ''' </summary>
    Friend WithEvents expGrondslagenResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansPassiva As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The only txtInfo TextBlock here with a numeric suffix. It is followed by buttons, not by a
    ''' TextBox of the same stem.
    ''' </summary>
    Friend WithEvents txtInfoToelichtingBalans1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As System.Windows.Controls.Button
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
    Friend WithEvents txtInfoEquityWithheldPartResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityWithheldPartResult As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtDividendExceptParticipatingInterestDividend, txtPrivateIntakesNaturalPersons and
    ''' txtPrivateDepositesNaturalPersons each have a VorigePeriode twin in PopupVorigePeriode. A
    ''' value typed in one form does not appear in the other.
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
    ''' <summary>
    ''' Shares its stem with PopupToelichtingBalansOverigeVoorzieningen. A Button does not open a
    ''' Popup by itself, so the popup shows only when code sets IsOpen.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Six noncurrent Specification buttons follow. The fourth is named PayablesOtherParties, while
    ''' its current counterpart is PayablesOtherRelatedParties, so a search on one name misses the
    ''' other.
    ''' </summary>
    Friend WithEvents cmdSubordinatedLoansNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherPartiesNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdBankOverdraftsNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesOtherNoncurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdToelichtingBalansKortlopendeSchulden and cmdToelichtingBalansHandelscrediteuren share
    ''' stems with two popups declared further down. As with every Button here, any link is made in
    ''' code.
    ''' </summary>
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
    ''' <summary>
    ''' Two securities buttons, one for register-bound goods and one for the rest. Each has its own
    ''' Click.
    ''' </summary>
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdSecuritiesNotRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' Nubb is used as it stands in several Expander names below. Each of those Expanders keeps its
    ''' own IsExpanded.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubb As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentLiabilitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Declared right after the contingent liabilities disclosure box with no txtInfo TextBlock of
    ''' its own stem.
    ''' </summary>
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
    ''' <summary>
    ''' A Specification button followed by the TextBox of its subject. The operating-lease group
    ''' below repeats that pattern, with an extra txtNumberOperatingLeaseContracts box.
    ''' </summary>
    Friend WithEvents cmdRentContractsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtRentContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingLeasesCommitmentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingLeasesCommitmentsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdContractsOperatingLeaseSpecification As System.Windows.Controls.Button
    Friend WithEvents txtContractsOperatingLease As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A count held as text. CInt throws InvalidCastException on non-numeric text and
    ''' OverflowException above Integer.MaxValue, while Integer.TryParse returns False in both
    ''' cases.
    ''' </summary>
    Friend WithEvents txtNumberOperatingLeaseContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentAssetsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The second scrolling area, built the same way as scrGrondslagen with its own StackPanel.
    ''' Scrolling one leaves the other's offset unchanged.
    ''' </summary>
    Friend WithEvents scrToelichtingWenv As System.Windows.Controls.ScrollViewer
    Friend WithEvents stpToelichtingWenv As System.Windows.Controls.StackPanel
    Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoOperatingIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingIncomeDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' lvwToelichtingWenvActiviteiten has a counterpart with the VorigePeriode suffix inside
    ''' PopupVorigePeriode. Both use the SortableWPFGridView.SortableListView type.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' The field says Wenv and the popup says WenV. VB identifiers ignore case, so both spellings
    ''' reach the same field in code, but XAML names and FindName strings are case-sensitive.
    ''' </summary>
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtInfoPrivateUseOwnBusinessDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtPrivateUseOwnBusinessDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvBedrijfskosten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoOperatingExpensesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingExpensesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Five buttons, each with a popup declared further down. Two stems differ: LonenEnSalarissen
    ''' goes with PopupToelichtingWenVPersoneelskosten, and KostenOverigeWaardeveranderingIvaMva
    ''' with PopupToelichtingWenVOverigeWaardeveranderingIvaMva, without the Kosten part.
    ''' </summary>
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
    ''' <summary>
    ''' The last Expander in this scrolling area, holding three disclosure pairs in declaration
    ''' order.
    ''' </summary>
    Friend WithEvents expToelichtingWenvResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoNetResultAfterTaxDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtNetResultAfterTaxDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResultDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResultDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Totaal box declared before the first Popup, apart from the Totaal boxes that follow each
    ''' popup's part boxes. It shares its stem with cmdToelichtingBalansAandelenkapitaal.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Popup's Child is shown in a separate visual tree in its own window while IsOpen is True.
    ''' Walking the visual tree from LayoutRoot does not reach controls inside it, although the
    ''' named fields still reference them.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' Each popup here holds a Grid declared right after it, with the grdPopup prefix and the
    ''' popup's stem. The part boxes and the Totaal box follow it.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtNotOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
    ''' <summary>
    ''' Four age buckets of trade payables are declared in order of 30, 60, 90 and above 90 days,
    ''' ahead of txtToelichtingBalansHandelscrediteurenTotaal. Each bucket is an independent
    ''' TextBox.
    ''' </summary>
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Grid
    ''' <summary>
    ''' The KortlopendeSchulden popup has four groups. Each group has a ShortTermPart box, a
    ''' CurrentAccount box and its own Totaal1 to Totaal4, in the order shareholders, group
    ''' companies, other related parties, credit institutions.
    ''' </summary>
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
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid
    ''' <summary>
    ''' Three part boxes, then txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal.
    ''' </summary>
    Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox
    Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid
    ''' <summary>
    ''' Two part boxes, then txtToelichtingWenvKostenUitbesteedWerkTotaal.
    ''' </summary>
    Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox
    Friend WithEvents txtExternalCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Grid
    Friend WithEvents txtWagesSalaries As System.Windows.Controls.TextBox
    Friend WithEvents txtSocialSecurityContributions As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesSalariesSocialSecurityChargesOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The Personeelskosten popup splits the same costs two ways. Four boxes lead to Totaal1 and
    ''' two boxes lead to Totaal2.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtSalariesAndBenefitsManagingSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal2 As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
    ''' <summary>
    ''' Six boxes precede the total. txtDepreciationPropertyPlantEquipment comes after the four
    ''' specific depreciation boxes rather than at the head of the list.
    ''' </summary>
    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOtherDepreciation As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
    ''' <summary>
    ''' Two impairment boxes are followed by their two reversal boxes in the same order, intangible
    ''' first and then property, plant and equipment.
    ''' </summary>
    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentPropertyPlantEquipmentReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Grid
    ''' <summary>
    ''' Thirteen part boxes, from personnel-related expenses to txtCostOther, come before
    ''' txtToelichtingWenvOverigeBedrijfskostenTotaal. It is the largest popup group in this class.
    ''' </summary>
    Friend WithEvents txtPersonnelRelatedOtherExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtAccommodationCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtSalesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtCarAndTransportCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOperationalLeaseCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOfficeRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtGeneralExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtOperationalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtForeignCurrencyExchangeRateResults As System.Windows.Controls.TextBox
    Friend WithEvents txtExpensesResearchAndDevelopment As System.Windows.Controls.TextBox
    Friend WithEvents txtFranchiseFee As System.Windows.Controls.TextBox
    Friend WithEvents txtManagementFee As System.Windows.Controls.TextBox
    Friend WithEvents txtCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The only popup here whose content starts with a SortableListView rather than a Grid. Its two
    ''' title TextBlocks are declared after the list.
    ''' </summary>
    Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The controls in PopupVorigePeriode carry the names of their current-period counterparts with
    ''' a VorigePeriode suffix, for example txtStartDateForFinancialPeriod and
    ''' txtStartDateForFinancialPeriodVorigePeriode. They are separate controls, so a value in one
    ''' does not appear in the other unless code copies it.
    ''' </summary>
    Friend WithEvents PopupVorigePeriode As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupVorigePeriode As System.Windows.Controls.Grid
    ''' <summary>
    ''' The first of the current-period twins in this popup. Checking it leaves
    ''' chkFinancialReportingPeriodDifferentThanAnnualStatus on the main form as it was.
    ''' </summary>
    Friend WithEvents chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode As System.Windows.Controls.CheckBox
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode As System.Windows.Controls.Button
    Friend WithEvents txtStartDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDateVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatusVorigePeriode As System.Windows.Controls.CheckBox
    Friend WithEvents txtDocumentAdoptionDateVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtDividendExceptParticipatingInterestDividendVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateIntakesNaturalPersonsVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateDepositesNaturalPersonsVorigePeriode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Twin of lvwToelichtingWenvActiviteiten. The two lists have separate Items and selections, so
    ''' filling one leaves the other empty unless code fills both.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteitenVorigePeriode As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' The three AverageNumberEmployees boxes are declared only with the VorigePeriode suffix.
    ''' Unlike the other fields in this popup, no same-stem field without the suffix is declared in
    ''' this class.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlandsVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroadVorigePeriode As System.Windows.Controls.TextBox

#End Region ' Controls

End Class
End Namespace
