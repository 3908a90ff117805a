Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.CompositeControls

Namespace PM_CalnoTec
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Each field stays Nothing until IComponentConnector.Connect assigns it while the window's
    ''' markup loads, so code that runs before then must not touch these controls.
    ''' </summary>
    Friend WithEvents expToelichtingBalansEffecten As System.Windows.Controls.Expander
    ''' <summary>
    ''' Each field name matches an x:Name in the window's markup, so a rename has to be made in both
    ''' places together.
    ''' </summary>
    Friend WithEvents txtInfoSecuritiesDisclosure As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Most input controls come as a pair: a TextBlock named txtInfoX declared just before a
    ''' TextBox named txtX. Code that reaches one field of a pair can usually name the other by
    ''' adding or dropping the Info prefix. Only the TextBox of each pair is a control the user can
    ''' type into, since a TextBlock only displays text.
    ''' </summary>
    Friend WithEvents txtSecuritiesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each Expander field is declared ahead of the TextBlock, TextBox and Button fields that
    ''' follow it, up to the next Expander. Reading the declarations in that order shows which
    ''' controls go with which Expander name.
    ''' </summary>
    Friend WithEvents expToelichtingBalansLiquideMiddelen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' expToelichtingBalansPassiva is followed straight by another Expander, with no TextBlock,
    ''' TextBox or Button declared between them. Every earlier Expander has controls of its own
    ''' after it.
    ''' </summary>
    Friend WithEvents expToelichtingBalansPassiva As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtInfoToelichtingBalans1 is a TextBlock with no txtToelichtingBalans1 TextBox declared, so
    ''' the Info-prefix pairing does not lead to a TextBox here.
    ''' </summary>
    Friend WithEvents txtInfoToelichtingBalans1 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' WithEvents is what lets Handles clauses bind to these buttons. Assigning another control to
    ''' the field moves those handlers to the new control, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As System.Windows.Controls.Button
    Friend WithEvents txtInfoEquityBusinessNaturalPersonsDisclosures As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Here a Button sits between the TextBlock and TextBox of one pair. The Button name uses the
    ''' singular NaturalPerson, while the TextBox name ends in Disclosures. The three names
    ''' therefore cannot all be produced from one shared stem.
    ''' </summary>
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
    Friend WithEvents txtEquityBusinessNaturalPersonsDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSharePremiumDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtSharePremiumDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRevaluationReserveDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtRevaluationReserveDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoStatutoryReservesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtStatutoryReservesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOtherLegalReservesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOtherLegalReservesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoReinvestmentReserveDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtReinvestmentReserveDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOtherFiscalReservesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOtherFiscalReservesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOtherReservesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOtherReservesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultForTheYearDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultForTheYearDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These three TextBoxes, unlike the disclosure boxes around them, have no matching txtInfo
    ''' TextBlock declared.
    ''' </summary>
    Friend WithEvents txtCurrencyDifferences As System.Windows.Controls.TextBox
    Friend WithEvents txtDividendExceptParticipatingInterestDividend As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateIntakesAndDepositsNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVoorzieningen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoProvisionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesNonCurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNonCurrentDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The five Specification buttons from here through cmdOtherLongTermPayablesSpecification have
    ''' no TextBox of their own. Four of them carry NonCurrent in their names, which sets them apart
    ''' from the buttons declared further down that share the same stems.
    ''' </summary>
    Friend WithEvents cmdSubordinatedLoansNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesGroupCompaniesNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdBankOverdraftsNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdOtherLongTermPayablesSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesCurrentDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccrualsCurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccrualsCurrentDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Six Buttons follow without TextBoxes of their own. Several mirror the non-current buttons
    ''' above, for example cmdSubordinatedLoansCurrentSpecification against
    ''' cmdSubordinatedLoansNonCurrentSpecification.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansHandelscrediteuren As System.Windows.Controls.Button
    Friend WithEvents cmdSubordinatedLoansCurrentSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' This name carries neither Current nor NonCurrent. Only that missing suffix tells it apart
    ''' from cmdPayablesShareholdersParticipatingInterestsNonCurrentSpecification, so a search for a
    ''' Current spelling will not find it.
    ''' </summary>
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdPayablesGroupCompaniesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdBankOverdraftsCurrentSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' The field is spelled Paybales, so a text search for Payables does not find it.
    ''' </summary>
    Friend WithEvents cmdOtherPaybalesCurrentSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' The Financial Instruments group is the last in the class. Besides its disclosure pair, it
    ''' holds the fair value TextBox declared without an Info TextBlock.
    ''' </summary>
    Friend WithEvents expToelichtingBalansFinancieleInstrumenten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoFinancialInstrumentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialInstrumentsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtFinancialInstrumentsFairValue likewise has no txtInfo TextBlock of its own. The TextBlock
    ''' that follows belongs to txtFinancialInstrumentsFairValueDisclosure.
    ''' </summary>
    Friend WithEvents txtFinancialInstrumentsFairValue As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialInstrumentsFairValueDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialInstrumentsFairValueDisclosure As System.Windows.Controls.TextBox
End Class
End Namespace
