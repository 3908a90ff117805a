Imports System.Windows
Imports System.Windows.Controls

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow3
    Inherits Window

    ''' <summary>
    ''' Every control field is WithEvents, so a method with a Handles clause for it is attached to
    ''' whatever object the field currently holds. Assigning another control detaches those handlers
    ''' from the old one and attaches them to the new one. While the field is Nothing, no such
    ''' handler runs.
    ''' </summary>
    Friend WithEvents expToelichtingBalansVorderingen As Expander
    ''' <summary>
    ''' Each txtInfo field is a TextBlock, which the user cannot edit. The matching field without
    ''' Info is a TextBox that takes input. Keep these types apart when adding a pair.
    ''' </summary>
    Friend WithEvents txtInfoReceivablesDisclosure As TextBlock
    ''' <summary>
    ''' Pairs with the txtInfo field declared just before it, because both share the name that
    ''' follows the txt or txtInfo prefix; keep that match when renaming either field so the pair
    ''' stays easy to find.
    ''' </summary>
    Friend WithEvents txtReceivablesDisclosure As TextBox
    ''' <summary>
    ''' Has no txtInfo field with a matching name anywhere in this class, so a TextBox does not
    ''' always have a TextBlock partner; check for one rather than assume it exists.
    ''' </summary>
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As TextBox
    Friend WithEvents txtInfoAccruedIncomeDisclosure As TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As TextBox
    ''' <summary>
    ''' The cmd fields are Buttons declared Friend, so any code in the same assembly can read or
    ''' replace one, and replacing it moves its Handles-bound handlers along with it.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As Button
    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As Button
    Friend WithEvents cmdReceivablesOtherCurrentSpecification As Button
    Friend WithEvents expToelichtingBalansEffecten As Expander
    Friend WithEvents txtInfoSecuritiesDisclosure As TextBlock
    Friend WithEvents txtSecuritiesDisclosure As TextBox
    Friend WithEvents expToelichtingBalansLiquideMiddelen As Expander
    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As TextBlock
    Friend WithEvents txtCashAndCashEquivalentsDisclosure As TextBox
    ''' <summary>
    ''' Declared directly before another Expander with no TextBox, TextBlock or Button field between
    ''' the two, unlike every other Expander field in this class.
    ''' </summary>
    Friend WithEvents expToelichtingBalansPassiva As Expander
    Friend WithEvents expToelichtingBalansEigenVermogen As Expander
    Friend WithEvents txtInfoEquityDisclosure As TextBlock
    Friend WithEvents txtEquityDisclosure As TextBox
    ''' <summary>
    ''' A TextBlock with no TextBox sharing its name after the prefix; the trailing number is part
    ''' of the name as it stands and has no counterpart field.
    ''' </summary>
    Friend WithEvents txtInfoToelichtingBalans1 As TextBlock
    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As Button
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As Button
    Friend WithEvents txtInfoEquityWithheldPartResult As TextBlock
    ''' <summary>
    ''' Only this first of four consecutive TextBoxes has a matching txtInfo field; the three on the
    ''' following lines stand without a TextBlock partner.
    ''' </summary>
    Friend WithEvents txtEquityWithheldPartResult As TextBox
    Friend WithEvents txtDividendExceptParticipatingInterestDividend As TextBox
    Friend WithEvents txtPrivateIntakesNaturalPersons As TextBox
    Friend WithEvents txtPrivateDepositesNaturalPersons As TextBox
    Friend WithEvents txtInfoNoncontrollingInterestDisclosure As TextBlock
    Friend WithEvents txtNoncontrollingInterestDisclosure As TextBox
    Friend WithEvents txtInfoEquityGroupDisclosure As TextBlock
    Friend WithEvents txtEquityGroupDisclosure As TextBox
    Friend WithEvents expToelichtingBalansVoorzieningen As Expander
    Friend WithEvents txtInfoProvisionsDisclosure As TextBlock
    Friend WithEvents txtProvisionsDisclosure As TextBox
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As Button
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As Expander
    Friend WithEvents txtInfoLiabilitiesNoncurrentDisclosure As TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentDisclosure As TextBox
    Friend WithEvents cmdSubordinatedLoansNoncurrentSpecification As Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification As Button
    Friend WithEvents cmdPayablesGroupCompaniesNoncurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherPartiesNoncurrentSpecification As Button
    Friend WithEvents cmdBankOverdraftsNoncurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherNoncurrentSpecification As Button
    ''' <summary>
    ''' The ten fields declared after this Expander begin with one txtInfo and TextBox pair, then
    ''' two Buttons with the ToelichtingBalans prefix before the Buttons ending in Specification.
    ''' </summary>
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As Expander
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosure As TextBlock
    Friend WithEvents txtLiabilitiesCurrentDisclosure As TextBox
    Friend WithEvents cmdToelichtingBalansKortlopendeSchulden As Button
    Friend WithEvents cmdToelichtingBalansHandelscrediteuren As Button
    Friend WithEvents cmdSubordinatedLoansCurrentSpecification As Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsCurrentSpecification As Button
    Friend WithEvents cmdPayablesGroupCompaniesCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesCurrentSpecification As Button
    Friend WithEvents cmdBankOverdraftsCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherCurrentSpecification As Button
    Friend WithEvents expToelichtingBalansFinancieleInstrumenten As Expander
    Friend WithEvents txtInfoFinancialInstrumentsDisclosure As TextBlock
    Friend WithEvents txtFinancialInstrumentsDisclosure As TextBox
    Friend WithEvents expToelichtingBalansZekerheden As Expander
    ''' <summary>
    ''' Like every field here, it holds Nothing until something assigns it, so reading one of its
    ''' members earlier raises a NullReferenceException; it is the only field declared after
    ''' expToelichtingBalansZekerheden.
    ''' </summary>
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As Button
End Class
End Namespace
