' Declares one Friend WithEvents field per control for a WPF window class whose definition is
' split across partial declarations: expanders, display-only text blocks, editable text boxes and
' buttons. The fields are declared in runs, each opened by an Expander and followed by the
' controls listed after it. Most editable TextBox fields come right after a TextBlock whose name
' is the same but for an added "Info". Because every field is WithEvents, a method in any part of
' the class can bind to a control's events with a Handles clause, and that binding follows
' whichever instance the field holds. Each field is Nothing until assigned.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' Assigning a different Expander to this WithEvents field detaches Handles-bound handlers from
    ''' the old instance and attaches them to the new one, so replacing a control at run time keeps
    ''' its event wiring.
    ''' </summary>
    Friend WithEvents expToelichtingBalansFva As System.Windows.Controls.Expander
    ''' <summary>
    ''' The txtInfo prefix pairs this TextBlock with the TextBox on the next line, whose name is the
    ''' same without "Info".
    ''' </summary>
    Friend WithEvents txtInfoFinancialAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialAssetsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoParticipatingInterestsOverview As System.Windows.Controls.TextBlock
    Friend WithEvents txtParticipatingInterestsOverview As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A click on this or any other button field can be handled through a Handles clause on the
    ''' field or through AddHandler.
    ''' </summary>
    Friend WithEvents cmdParticipatingInterestsDisclosureSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' The trailing 1 sets this apart from the similarly named buttons ending in 2 and 3, declared
    ''' in the runs under expToelichtingBalansVorderingen and
    ''' expToelichtingBalansLanglopendeSchulden. Each is a separate field, so each needs its own
    ''' event binding.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansParticipantenEnMaatschappijen1 As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingBalansOverigeEffecten As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdOtherFinancialFixedAssetsNonCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansVoorraden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike its neighbours, this TextBox has no matching txtInfo TextBlock declared before it,
    ''' and the same holds for txtReceivablesMaturityExceedingOneYearDisclosure.
    ''' </summary>
    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriodAmount As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansOnderhandenProjecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoConstructionContractsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtConstructionContractsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVorderingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoReceivablesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansParticipantenEnMaatschappijen2 As System.Windows.Controls.Button
    Friend WithEvents txtInfoAccruedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomeDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents cmdOtherReceivablesCurrentSpecification As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansEffecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoSecuritiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansLiquideMiddelen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtCashAndCashEquivalentsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' No controls are declared between this Expander and the next one.
    ''' </summary>
    Friend WithEvents expToelichtingBalansPassiva As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBlock has a numbered suffix instead of a name taken from a TextBox, so it pairs
    ''' with no input field declared here.
    ''' </summary>
    Friend WithEvents txtInfoToelichtingBalans1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As System.Windows.Controls.Button
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
    Friend WithEvents txtInfoEquityWithheldPartResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityWithheldPartResult As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBox and the next two have no txtInfo TextBlock of their own. They follow the pair
    ''' ending at txtEquityWithheldPartResult.
    ''' </summary>
    Friend WithEvents txtCurrencyDifferences As System.Windows.Controls.TextBox
    Friend WithEvents txtDividendExceptParticipatingInterestDividend As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateIntakesAndDepositsNaturalPersons As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNonControllingInterestDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtNonControllingInterestDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityGroupDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityGroupDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVoorzieningen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoProvisionsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents expToelichtingBalansLanglopendeSchulden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoLiabilitiesNonCurrentDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLiabilitiesNonCurrentDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdToelichtingBalansParticipantenEnMaatschappijen3 As System.Windows.Controls.Button
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach this button and every other control
    ''' field directly, not only the window's own methods.
    ''' </summary>
    Friend WithEvents cmdSubordinatedLoansNonCurrentSpecification As System.Windows.Controls.Button

End Class
End Namespace
