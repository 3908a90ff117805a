Imports System.Xml
Imports System.Windows
Imports System.Windows.Controls
Imports System.Data
Imports PM.XbrlTordeLix
Imports System.ComponentModel
Imports PM.Extensions
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Windows.Markup
Imports BRANODEX.CompositeControls
Imports FenriRaKrediet.Extensions
Imports SortableWPFGridView


Namespace FenriRaKrediet
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class BalanceSheetNotesWindow
        Inherits System.Windows.Window
        Implements INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

        ''' <summary>
        ''' Implements INotifyPropertyChanged, so WPF bindings to this window subscribe here. A
        ''' property change raised without its exact property name leaves the bound controls showing
        ''' the old value.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' sPersoneelsID is a String, while pub_iPersoonID is a Long. Comparing them needs an
        ''' explicit conversion. Compared as strings, "10" sorts before "9".
        ''' </summary>
        Private sPersoneelsID As String


        ' Fields voor multiples 

        ' Fields voor het naar XML exporteren

        ' Teksten uit SBR-code

        ''' <summary>
        ''' Typed as this window's own class and Nothing until the markup connects it. Handles
        ''' clauses on it only start firing after that.
        ''' </summary>
        Friend WithEvents frmKrediet2017 As FenriRaKrediet.BalanceSheetNotesWindow
        ''' <summary>
        ''' Through IComponentConnector.Connect, the loaded markup assigns each element that has a
        ''' matching x:Name to the field of that name. A field with no such element stays Nothing.
        ''' Renaming one of these fields therefore needs the same rename in the markup.
        ''' </summary>
        Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
        ''' <summary>
        ''' MenuItem.Click is a bubbling routed event, so a Click handler attached to a MenuItem
        ''' that has child items also runs when one of those children is clicked. Comparing
        ''' e.OriginalSource with the field tells the item itself apart from a child, and setting
        ''' e.Handled stops the event from reaching further parents.
        ''' </summary>
        Friend WithEvents mnuOpslaan As System.Windows.Controls.MenuItem
        ''' <summary>
        ''' Being WithEvents, this field is wrapped in a property. Assigning another MenuItem to it
        ''' moves every Handles-clause handler from the old item to the new one. Assigning Nothing
        ''' detaches them, and the old item then stays visible in the menu but no longer responds.
        ''' </summary>
        Friend WithEvents mnuRapportageVerwijderen As System.Windows.Controls.MenuItem
        Friend WithEvents mnuRapportageTordeLix As System.Windows.Controls.MenuItem
        Friend WithEvents mnuTordeLixPeriode As System.Windows.Controls.MenuItem
        ''' <summary>
        ''' mnuAndereKlant and mnuOorspronkelijkeKlant are independent MenuItems. A MenuItem with
        ''' IsEnabled set to False raises no Click, and disabling one of these leaves the other
        ''' untouched, so any rule that only one is available at a time has to be kept by the code
        ''' that sets them.
        ''' </summary>
        Friend WithEvents mnuAndereKlant As System.Windows.Controls.MenuItem
        Friend WithEvents mnuOorspronkelijkeKlant As System.Windows.Controls.MenuItem
        ''' <summary>
        ''' mnuKredietrapportage2016 down to mnuKredietrapportage2009 are eight separate fields with
        ''' no array or collection joining them. Code that enables, hides or checks them as a group
        ''' must name each one. Adding a year needs a new field here, a matching element in the
        ''' markup and an entry in any such group.
        ''' </summary>
        Friend WithEvents mnuKredietrapportage2016 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuKredietrapportage2015 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuKredietrapportage2014 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuKredietrapportage2013 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuKredietrapportage2012 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuKredietrapportage2011 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuKredietrapportage2010 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuKredietrapportage2009 As System.Windows.Controls.MenuItem
        Friend WithEvents mnuTordeLix As System.Windows.Controls.MenuItem
        Friend WithEvents mnuSBRManager As System.Windows.Controls.MenuItem
        Friend WithEvents mnuSymbid As System.Windows.Controls.MenuItem
        ''' <summary>
        ''' A DockPanel lays out its children in declaration order, and with the default
        ''' LastChildFill of True the last child takes all the space left over. Adding an element at
        ''' the end of this panel therefore changes which element stretches, while the docked ones
        ''' keep their own size.
        ''' </summary>
        Friend WithEvents SbrKnoppenPaneel As System.Windows.Controls.DockPanel
        ''' <summary>
        ''' imgSBR, imgGeblokkeerd and imgVrij are plain Image elements, and an Image whose Source
        ''' is Nothing draws nothing. Hiding one with Visibility.Hidden keeps its layout space,
        ''' whereas Visibility.Collapsed releases it and can shift its neighbours in the panel.
        ''' </summary>
        Friend WithEvents imgSBR As System.Windows.Controls.Image
        Friend WithEvents imgGeblokkeerd As System.Windows.Controls.Image
        Friend WithEvents imgVrij As System.Windows.Controls.Image
        ''' <summary>
        ''' A SelectionChanged handler on this TabControl also receives the bubbling
        ''' SelectionChanged of every ComboBox and ListView inside its tabs. Check that
        ''' e.OriginalSource is tbCtrl before treating the event as a tab switch.
        ''' </summary>
        Friend WithEvents tbCtrl As System.Windows.Controls.TabControl
        ''' <summary>
        ''' TextBox.Text defaults to an empty string, not Nothing, so reading a box the user never
        ''' touched needs no Nothing check. Text made only of spaces still passes a plain emptiness
        ''' test unless it is trimmed or checked with String.IsNullOrWhiteSpace first.
        ''' </summary>
        Friend WithEvents txtBusinessNames As System.Windows.Controls.TextBox
        ''' <summary>
        ''' A TextBox has no length limit unless the markup sets MaxLength, whose default of 0 means
        ''' unlimited. A long name typed here reaches the code that reads Text in full, so any
        ''' length limit on the stored or exported value has to be enforced there.
        ''' </summary>
        Friend WithEvents txtvenjbw2i_LegalEntityName As System.Windows.Controls.TextBox
        ''' <summary>
        ''' A TextBox accepts any characters, so nothing in this declaration keeps the postal code
        ''' in a fixed shape. Spaces, lower-case letters and extra characters all arrive in Text as
        ''' typed, and they have to be normalised or rejected by the code or by a binding validation
        ''' rule.
        ''' </summary>
        Friend WithEvents txtPostalCodeLegalEntityRegisteredOffice As System.Windows.Controls.TextBox
        Friend WithEvents txtLegalEntityRegisteredOffice As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Despite the txt prefix, this field and the other date fields are PM.DatePicker, not
        ''' TextBox. A loop that handles only TextBox controls passes over them.
        ''' </summary>
        Friend WithEvents txtDateEstablishmentLegalEntity As BRANODEX.DatePicker
        Friend WithEvents txtDateChangeRegulationsLegalEntity As BRANODEX.DatePicker
        ''' <summary>
        ''' With nothing selected, ComboBox.SelectedIndex is -1 and SelectedItem and SelectedValue
        ''' are Nothing. That is the state of a fresh window before any value is loaded, so code
        ''' reading this selection must handle it rather than cast SelectedItem directly.
        ''' </summary>
        Friend WithEvents cmbLegalSizeCriteriaClassification As System.Windows.Controls.ComboBox
        ''' <summary>
        ''' The registration number is held as text, which keeps leading zeros. Converting it to a
        ''' number would drop them: 01234567 would come back as 1234567 and no longer have the eight
        ''' digits that were typed.
        ''' </summary>
        Friend WithEvents txtvenjbw2i_ChamberOfCommerceRegistrationNumber As System.Windows.Controls.TextBox
        ''' <summary>
        ''' CheckBox.IsChecked is a Nullable(Of Boolean). Reading .Value throws when it is Nothing,
        ''' which can only happen when IsThreeState is on. Comparing with = True treats Nothing as
        ''' not checked.
        ''' </summary>
        Friend WithEvents chkAlgemeenPostbusAdres As System.Windows.Controls.CheckBox
        ''' <summary>
        ''' chkAlgemeenPostbusAdres and chkAlgemeenBuitenlandsAdres are two CheckBoxes, not
        ''' RadioButtons, so both can be checked at the same time. Nothing in the control types
        ''' makes them exclusive, so any such rule has to live in their handlers.
        ''' </summary>
        Friend WithEvents chkAlgemeenBuitenlandsAdres As System.Windows.Controls.CheckBox
        ''' <summary>
        ''' A TextBlock such as this one is display-only. It has no TextChanged event and the user
        ''' cannot type into it, so the txtInfo fields carry no input to validate and change only
        ''' when code or a binding sets their Text.
        ''' </summary>
        Friend WithEvents txtInfoAlgemeenGewoonAdres As System.Windows.Controls.TextBlock
        ''' <summary>
        ''' Each address part has an NL and an Abroad TextBox of the same type. Adding or removing a
        ''' part means doing it on both sides so the pairs stay matched.
        ''' </summary>
        Friend WithEvents txtStreetNameNL As System.Windows.Controls.TextBox
        Friend WithEvents txtStreetNameAbroad As System.Windows.Controls.TextBox
        Friend WithEvents txtHouseNumberNL As System.Windows.Controls.TextBox
        Friend WithEvents txtHouseNumberAbroad As System.Windows.Controls.TextBox
        Friend WithEvents txtHouseNumberAdditionNL As System.Windows.Controls.TextBox
        Friend WithEvents txtHouseNumberAdditionAbroad As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoAlgemeenPostbusAdres As System.Windows.Controls.TextBlock
        Friend WithEvents txtPOBoxNumberNL As System.Windows.Controls.TextBox
        Friend WithEvents txtPOBoxNumberAbroad As System.Windows.Controls.TextBox
        Friend WithEvents txtPostalCodeNL As System.Windows.Controls.TextBox
        Friend WithEvents txtPostalCodeAbroad As System.Windows.Controls.TextBox
        Friend WithEvents txtPlaceOfResidenceNL As System.Windows.Controls.TextBox
        Friend WithEvents txtPlaceOfResidenceAbroad As System.Windows.Controls.TextBox
        Friend WithEvents txtNameRegionNL As System.Windows.Controls.TextBox
        Friend WithEvents txtNameRegionAbroad As System.Windows.Controls.TextBox
        Friend WithEvents txtCountryNameNL As System.Windows.Controls.TextBox
        Friend WithEvents txtCountryNameAbroad As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Button.Click also bubbles. One handler may list several buttons in its Handles clause,
        ''' and then sender is the button whose click reached it. Code that branches on sender has
        ''' to compare it with each field, and a button added to the list without its own branch
        ''' falls through to the default path.
        ''' </summary>
        Friend WithEvents cmdAlgemeenLandcode As System.Windows.Controls.Button
        Friend WithEvents txtInfoAlgemeenLocatieomschrijving As System.Windows.Controls.TextBlock
        Friend WithEvents txtDescriptionLocationNL As System.Windows.Controls.TextBox
        Friend WithEvents txtDescriptionLocationAbroad As System.Windows.Controls.TextBox
        ''' <summary>
        ''' A ComboBox raises SelectionChanged when code sets SelectedIndex or SelectedItem, not
        ''' only when the user makes a choice. Loading saved data into this box therefore runs its
        ''' handler too, which matters when that handler changes other fields.
        ''' </summary>
        Friend WithEvents cmbContactType As System.Windows.Controls.ComboBox
        Friend WithEvents txtnlcd2_FirstName As System.Windows.Controls.TextBox
        Friend WithEvents txtnlcd2_FamilyName As System.Windows.Controls.TextBox
        Friend WithEvents txtOrganisationName As System.Windows.Controls.TextBox
        Friend WithEvents txtTelephoneNumber As System.Windows.Controls.TextBox
        Friend WithEvents txtEmailAddressFull As System.Windows.Controls.TextBox
        Friend WithEvents txtNameIntermediary As System.Windows.Controls.TextBox
        Friend WithEvents txtDomicileIntermediary As System.Windows.Controls.TextBox
        Friend WithEvents txtQualificationIntermediary As System.Windows.Controls.TextBox
        Friend WithEvents txtNameCompiler As System.Windows.Controls.TextBox
        Friend WithEvents txtTelephoneNumberIntermediary As System.Windows.Controls.TextBox
        Friend WithEvents txtEmailAddressIntermediary As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Account numbers are kept exactly as typed. Spaces that users put between digit groups
        ''' stay in Text, so an entry with spaces and the same number without them compare as
        ''' different strings unless the spaces are removed first.
        ''' </summary>
        Friend WithEvents txtAccountNumberBank As System.Windows.Controls.TextBox
        Friend WithEvents txtBankName As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Counts and areas arrive as strings. Integer.Parse throws on empty or non-numeric text,
        ''' whereas Integer.TryParse returns False and sets its result to 0. A blank box therefore
        ''' reads as 0 with TryParse but stops the code with Parse.
        ''' </summary>
        Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox
        Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox
        Friend WithEvents txtSbiBusinessCode As System.Windows.Controls.TextBox
        Friend WithEvents cmbReasonDelivery As System.Windows.Controls.ComboBox
        Friend WithEvents cmdAlgemeenVorigePeriode As System.Windows.Controls.Button
        ''' <summary>
        ''' Checked and Unchecked are separate routed events. A handler for Checked alone does not
        ''' run when the box is cleared, so any state that follows this box needs a handler for
        ''' Unchecked as well.
        ''' </summary>
        Friend WithEvents chkExclusiveVAT As System.Windows.Controls.CheckBox
        Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As System.Windows.Controls.ComboBox
        ''' <summary>
        ''' Setting IsChecked from code raises Checked or Unchecked just as a click does. Loading
        ''' stored values into this box therefore runs those handlers as well.
        ''' </summary>
        Friend WithEvents chkFinancialReportingPeriodDifferentThanAnnualStatus As System.Windows.Controls.CheckBox
        Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Button
        ''' <summary>
        ''' The start and end dates are two independent DatePicker fields. Nothing in their
        ''' declarations keeps the start before the end, so code that works with the period has to
        ''' handle an end date that is earlier than, or equal to, the start date.
        ''' </summary>
        Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
        Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
        Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
        Friend WithEvents chkDocumentAdoptionStatus As System.Windows.Controls.CheckBox
        Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
        ''' <summary>
        ''' From here the layout declares a txtInfo TextBlock followed by a TextBox with the same
        ''' base name, for example txtInfoGoingConcernDisclosure and txtGoingConcernDisclosure. The
        ''' fields hold no reference to each other, so the pairing exists by name only.
        ''' </summary>
        Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBlock
        ''' <summary>
        ''' Disclosure boxes take free text. A TextBox inserts a line break on Enter only when
        ''' AcceptsReturn is set in the markup; without it, Enter does not add a new line to the
        ''' text.
        ''' </summary>
        Friend WithEvents txtDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoMergersAcquisitionsDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtMergersAcquisitionsDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoGoingConcernDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtGoingConcernDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBlock
        ''' <summary>
        ''' Amounts from here on are plain TextBoxes, so converting them depends on culture. "1.250"
        ''' parses to 1250 under a Dutch culture, where the dot groups thousands, but to 1.25 under
        ''' an English culture. Text from stored data therefore needs an explicit CultureInfo to
        ''' parse the same way on every machine.
        ''' </summary>
        Friend WithEvents txtSecuritiesOtherNoncurrent As System.Windows.Controls.TextBox
        Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOverige As System.Windows.Controls.Button
        Friend WithEvents txtFinancialFixedAssetsOther As System.Windows.Controls.TextBox
        Friend WithEvents txtFinancialAssets As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Totals such as txtAssetsNoncurrent are TextBoxes too. Unless the markup sets IsReadOnly,
        ''' the user can type over a total, and the total and the sum of its parts can then differ
        ''' until code writes the total again.
        ''' </summary>
        Friend WithEvents txtAssetsNoncurrent As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Each balance group has a Grondslagen button and a Toelichting button, declared as
        ''' separate fields. A handler shared by several of them receives as sender the button it is
        ''' attached to, so comparing sender with each field is how it tells the groups apart.
        ''' </summary>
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
        Friend WithEvents txtReceivables As System.Windows.Controls.TextBox
        Friend WithEvents cmdBalansNaarGrondslagenEffecten As System.Windows.Controls.Button
        Friend WithEvents cmdBalansNaarToelichtingEffecten As System.Windows.Controls.Button
        Friend WithEvents txtSecurities As System.Windows.Controls.TextBox
        Friend WithEvents cmdBalansNaarGrondslagenLiquideMiddelen As System.Windows.Controls.Button
        Friend WithEvents cmdBalansNaarToelichtingLiquideMiddelen As System.Windows.Controls.Button
        ''' <summary>
        ''' Cash in hand, bank balances and bills are declared just before
        ''' txtCashAndCashEquivalents. Adding such amounts as Decimal avoids the binary rounding of
        ''' Double: 0.1 + 0.2 gives 0.30000000000000004 as Double but exactly 0.3 as Decimal.
        ''' </summary>
        Friend WithEvents txtCashInHand As System.Windows.Controls.TextBox
        Friend WithEvents txtCreditBalancesOnBankAccounts As System.Windows.Controls.TextBox
        Friend WithEvents txtBillsExchangeCheques As System.Windows.Controls.TextBox
        Friend WithEvents txtCashAndCashEquivalents As System.Windows.Controls.TextBox
        Friend WithEvents txtAssetsCurrent As System.Windows.Controls.TextBox
        Friend WithEvents cmdBalansNaarGrondslagenTallano As System.Windows.Controls.Button
        Friend WithEvents txtAssets As System.Windows.Controls.TextBox
        Friend WithEvents cmdBalansPassivaTerugNaarTallano As System.Windows.Controls.Button
        Friend WithEvents cmdBalansNaarGrondslagenEigenVermogen As System.Windows.Controls.Button
        Friend WithEvents cmdBalansNaarToelichtingEigenVermogen As System.Windows.Controls.Button
        Friend WithEvents txtInfoShareCapital As System.Windows.Controls.TextBlock
        Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As System.Windows.Controls.Button
        Friend WithEvents txtShareCapital As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoEquityBusinessNaturalPersons As System.Windows.Controls.TextBlock
        Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As System.Windows.Controls.Button
        Friend WithEvents txtEquityBusinessNaturalPersons As System.Windows.Controls.TextBox
        ''' <summary>
        ''' The seven fields from txtSharePremium to txtRetainedEarnings are separate TextBoxes.
        ''' Negative amounts are common in this part. With its default styles, Decimal.Parse accepts
        ''' a leading minus sign but not parentheses, so "-500" parses while "(500)" throws.
        ''' </summary>
        Friend WithEvents txtSharePremium As System.Windows.Controls.TextBox
        Friend WithEvents txtRevaluationReserve As System.Windows.Controls.TextBox
        Friend WithEvents txtStatutoryReserves As System.Windows.Controls.TextBox
        Friend WithEvents txtLegalReserves As System.Windows.Controls.TextBox
        Friend WithEvents txtReinvestmentReserve As System.Windows.Controls.TextBox
        Friend WithEvents txtReservesOther As System.Windows.Controls.TextBox
        Friend WithEvents txtRetainedEarnings As System.Windows.Controls.TextBox
        Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button
        Friend WithEvents txtResultForTheYear As System.Windows.Controls.TextBox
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
        ''' <summary>
        ''' Each of the eight Noncurrent payables fields from here to txtPayablesOtherNoncurrent has
        ''' a Current field with a parallel name further down, from txtSubordinatedLoansCurrent to
        ''' txtPayablesOtherCurrent. Adding or renaming a counterpart on one side leaves the other
        ''' side unmatched unless both are changed.
        ''' </summary>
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
        ''' txtAssets and txtEquityAndLiabilities are two unrelated TextBoxes. Whether the two
        ''' balance sides agree can be seen only by parsing and comparing them: 250000 against
        ''' 249999 leaves a difference of 1 that nothing in these fields reports.
        ''' </summary>
        Friend WithEvents txtEquityAndLiabilities As System.Windows.Controls.TextBox
        Friend WithEvents cmdBalansTerugNaarTallano As System.Windows.Controls.Button
        Friend WithEvents cmdBalansTerugNaarPassiva As System.Windows.Controls.Button
        ''' <summary>
        ''' RadioButtons like the pair on the balance tab. Within one group, at most one of
        ''' chkWenvHuidige and chkWenvVorige is checked.
        ''' </summary>
        Friend WithEvents chkWenvHuidige As System.Windows.Controls.RadioButton
        ''' <summary>
        ''' Switching between chkWenvHuidige and chkWenvVorige raises Unchecked on one button and
        ''' Checked on the other. A handler that listens to both events on both buttons therefore
        ''' runs twice for each switch, once per event.
        ''' </summary>
        Friend WithEvents chkWenvVorige As System.Windows.Controls.RadioButton
        Friend WithEvents txtInfoWenvFiscComm As System.Windows.Controls.TextBlock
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
        Friend WithEvents txtOperatingIncome As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As System.Windows.Controls.Button
        Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As System.Windows.Controls.Button
        Friend WithEvents txtCostsRawMaterialsConsumables As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As System.Windows.Controls.Button
        Friend WithEvents txtWagesSalariesSocialSecurityCharges As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As System.Windows.Controls.Button
        Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As System.Windows.Controls.Button
        Friend WithEvents txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As System.Windows.Controls.Button
        Friend WithEvents txtChangesInValueIntangibleAssetsPropertyPlantEquipment As System.Windows.Controls.TextBox
        Friend WithEvents txtImpairmentCurrentAssets As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As System.Windows.Controls.Button
        Friend WithEvents txtOperatingExpensesOther As System.Windows.Controls.TextBox
        Friend WithEvents txtOperatingExpenses As System.Windows.Controls.TextBox
        ''' <summary>
        ''' These result boxes carry no sign, so an expense can be typed as 500 or as -500. The code
        ''' that adds them up decides which convention applies. Mixing both conventions turns 1000
        ''' revenue less a 500 cost into 500 with one convention and 1500 with the other.
        ''' </summary>
        Friend WithEvents txtOperatingResult As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As System.Windows.Controls.Button
        Friend WithEvents txtIncomeReceivablesNoncurrentSecurities As System.Windows.Controls.TextBox
        Friend WithEvents txtInvestmentPropertiesRevaluations As System.Windows.Controls.TextBox
        Friend WithEvents txtRevaluationReserveRelease As System.Windows.Controls.TextBox
        Friend WithEvents txtGovernmentGrants As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvNaarToelichtingRentebaten As System.Windows.Controls.Button
        Friend WithEvents txtInterestIncomeRelatedIncome As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvNaarToelichtingRentelasten As System.Windows.Controls.Button
        Friend WithEvents txtInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox
        Friend WithEvents txtChangesValueFinancialAssetsSecurities As System.Windows.Controls.TextBox
        Friend WithEvents txtForeignCurrencyExchangeDifferences As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBlock
        Friend WithEvents txtResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoWenv1 As System.Windows.Controls.TextBlock
        Friend WithEvents cmdWenvNaarGrondslagenResultaat As System.Windows.Controls.Button
        Friend WithEvents cmdWenvNaarToelichtingResultaat As System.Windows.Controls.Button
        Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBlock
        Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBox
        Friend WithEvents txtShareInResultsPartners As System.Windows.Controls.TextBox
        Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As System.Windows.Controls.Button
        Friend WithEvents txtShareInResultsParticipatingInterests As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoResultAfterTax As System.Windows.Controls.TextBlock
        Friend WithEvents cmdWenvNaarToelichtingResultaatNaBelastingen As System.Windows.Controls.Button
        Friend WithEvents txtResultAfterTax As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoTotalResult As System.Windows.Controls.TextBlock
        Friend WithEvents txtTotalResult As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBlock
        Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As System.Windows.Controls.Button
        Friend WithEvents txtResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoNetResultAfterTax As System.Windows.Controls.TextBlock
        Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Collapsing an Expander only hides its content. The elements inside stay in the logical
        ''' tree and keep their values, so fields such as txtEquityDisclosure can still be read or
        ''' set from code while IsExpanded is False.
        ''' </summary>
        Friend WithEvents expToelichtingBalansPassiva As System.Windows.Controls.Expander
        ''' <summary>
        ''' Expanded and Collapsed are bubbling routed events. When an Expander sits inside another
        ''' one, a handler on the outer Expander also runs when the inner one opens or closes,
        ''' unless it checks that e.OriginalSource is its own Expander.
        ''' </summary>
        Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
        Friend WithEvents txtInfoEquityDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtEquityDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoToelichtingBalans1 As System.Windows.Controls.TextBlock
        Friend WithEvents cmdToelichtingBalansAandelenkapitaal As System.Windows.Controls.Button
        Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
        Friend WithEvents txtInfoEquityWithheldPartResult As System.Windows.Controls.TextBlock
        Friend WithEvents txtEquityWithheldPartResult As System.Windows.Controls.TextBox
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
        ''' <summary>
        ''' Six specification buttons for noncurrent payables follow, in the same order as the six
        ''' current-side buttons from cmdSubordinatedLoansCurrentSpecification to
        ''' cmdPayablesOtherCurrentSpecification.
        ''' </summary>
        Friend WithEvents cmdSubordinatedLoansNoncurrentSpecification As System.Windows.Controls.Button
        Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification As System.Windows.Controls.Button
        Friend WithEvents cmdPayablesGroupCompaniesNoncurrentSpecification As System.Windows.Controls.Button
        ''' <summary>
        ''' This name reads OtherParties where its current-side counterpart,
        ''' cmdPayablesOtherRelatedPartiesCurrentSpecification, reads OtherRelatedParties, so a text
        ''' search for one name does not find both.
        ''' </summary>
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
        ''' <summary>
        ''' This is a count, held as text. Integer.TryParse with its default style rejects a decimal
        ''' point, so "3.0" fails and yields 0 instead of 3. A count typed with decimals therefore
        ''' reads as 0 unless a different parse is used.
        ''' </summary>
        Friend WithEvents txtNumberOperatingLeaseContracts As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As System.Windows.Controls.Expander
        Friend WithEvents txtInfoContingentAssetsDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtContingentAssetsDisclosure As System.Windows.Controls.TextBox
        ''' <summary>
        ''' A StackPanel gives its children unlimited room along its stacking direction, so inside
        ''' this ScrollViewer the column of Expanders grows as they open, and the ScrollViewer
        ''' supplies the scroll bar. Without it, content reaching past the window edge would be cut
        ''' off.
        ''' </summary>
        Friend WithEvents scrToelichtingWenv As System.Windows.Controls.ScrollViewer
        ''' <summary>
        ''' Children of stpToelichtingWenv are drawn in the order of its Children collection.
        ''' Inserting or removing an element there from code changes at once the order the user
        ''' sees.
        ''' </summary>
        Friend WithEvents stpToelichtingWenv As System.Windows.Controls.StackPanel
        ''' <summary>
        ''' BringIntoView on an element within the ScrollViewer scrolls it into sight. An element
        ''' inside a collapsed Expander has no size on screen, though, so its Expander has to be
        ''' opened first for the scroll to land on it.
        ''' </summary>
        Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As System.Windows.Controls.Expander
        Friend WithEvents txtInfoOperatingIncomeDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtOperatingIncomeDisclosure As System.Windows.Controls.TextBox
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
        Friend WithEvents expToelichtingWenvResultaat As System.Windows.Controls.Expander
        Friend WithEvents txtInfoNetResultAfterTaxDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtNetResultAfterTaxDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoTotalResultDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtTotalResultDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents txtInfoResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBlock
        Friend WithEvents txtResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBox
        Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox
        ''' <summary>
        ''' The grdPopup Grids from here on are each declared before the TextBoxes of one breakdown,
        ''' which ends with a Totaal box. A Grid is an ordinary panel: Visibility.Hidden keeps its
        ''' layout space while Visibility.Collapsed releases it, and that choice decides whether the
        ''' surrounding content shifts when it is shown.
        ''' </summary>
        Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Grid
        Friend WithEvents txtOperationalProvisionsOther As System.Windows.Controls.TextBox
        Friend WithEvents txtNotOperationalProvisionsOther As System.Windows.Controls.TextBox
        ''' <summary>
        ''' A TextBox keeps whatever Text it was last given, so this total does not follow its two
        ''' parts on its own. With 300 in txtOperationalProvisionsOther and 200 in
        ''' txtNotOperationalProvisionsOther, it shows 500 only after code writes that sum into it.
        ''' </summary>
        Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As System.Windows.Controls.TextBox
        Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
        ''' <summary>
        ''' Four ageing boxes precede txtToelichtingBalansHandelscrediteurenTotaal. Summing 1000,
        ''' 500, 250 and 250 gives 2000 when all four parse. If the third box is empty,
        ''' Decimal.Parse throws, while TryParse gives 0 for it and the sum becomes 1750.
        ''' </summary>
        Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
        Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
        Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
        Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
        Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
        Friend WithEvents grdPopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Grid
        ''' <summary>
        ''' Four counterpart groups follow, each with a short-term part, a current account and a
        ''' numbered Totaal box: 1 for shareholders and participating interests, 2 for group
        ''' companies, 3 for other related parties and 4 for credit institutions. Among these
        ''' declarations, the number is the only link between a total and its group.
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
        Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid
        Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox
        Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox
        Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox
        Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox
        Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid
        Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox
        Friend WithEvents txtExternalCostOther As System.Windows.Controls.TextBox
        Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox
        Friend WithEvents grdPopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Grid
        Friend WithEvents txtWagesSalaries As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Amount fields in the popups are TextBoxes as well, so an empty box has to be handled
        ''' before it is used in any total.
        ''' </summary>
        Friend WithEvents txtSocialSecurityContributions As System.Windows.Controls.TextBox
        Friend WithEvents txtPensionCosts As System.Windows.Controls.TextBox
        Friend WithEvents txtWagesSalariesSocialSecurityChargesOther As System.Windows.Controls.TextBox
        ''' <summary>
        ''' txtToelichtingWenvPersoneelskostenTotaal1 is declared after four cost boxes, and Totaal2
        ''' after two further boxes for directors and employees. The numeric suffix, not the
        ''' position in the window, is what tells the two totals apart in code.
        ''' </summary>
        Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal1 As System.Windows.Controls.TextBox
        Friend WithEvents txtSalariesAndBenefitsManagingSupervisoryDirectors As System.Windows.Controls.TextBox
        Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
        Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal2 As System.Windows.Controls.TextBox
        Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
        ''' <summary>
        ''' The depreciation popup declares five parts, the amortisation of intangible assets and
        ''' four tangible-asset lines, followed by txtDepreciationPropertyPlantEquipment and the
        ''' Totaal box. Which of these boxes a total includes is set by the code that fills it, not
        ''' by these declarations.
        ''' </summary>
        Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
        Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
        Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
        Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
        Friend WithEvents txtTangibleAssetsOtherDepreciation As System.Windows.Controls.TextBox
        Friend WithEvents txtDepreciationPropertyPlantEquipment As System.Windows.Controls.TextBox
        Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
        Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
        ''' <summary>
        ''' Constructor code that reads txtImpairmentIntangibleAssets, or any other control field
        ''' here, has to run after InitializeComponent. An access before that call throws a
        ''' NullReferenceException, because the field has not been assigned yet.
        ''' </summary>
        Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox

    End Class

End Namespace
