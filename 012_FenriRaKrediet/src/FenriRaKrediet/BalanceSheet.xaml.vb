' Declares, as fields of a WPF window, the controls for a set of accounting-policy notes: one
' net-result text box, a tab with its scroll viewer, grid and stack panel, five expanders, and
' many pairs of a TextBlock and a TextBox. No logic lives here. Every field is Friend WithEvents,
' so code in the same assembly can reach it, and any method of this class can handle its events
' with a Handles clause. Because the class is Partial, these declarations join with the rest of
' the class when it is compiled.
Imports BRANODEX.Services
Imports BRANODEX.Domain
Imports BRANODEX.Domain.Enums
Imports BRANODEX.Services.Security
Imports System.Data.Entity
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

    ''' <summary>
    ''' The only field declared outside the tab group. Because it is WithEvents, events such as
    ''' TextChanged can be bound with a Handles clause instead of adding handlers by hand.
    ''' </summary>
    Friend WithEvents txtNetResultAfterTax As TextBox

    ''' <summary>
    ''' These four container fields are declared in sequence, but field order does not set the
    ''' visual nesting. Only the element tree assigned to them decides that.
    ''' </summary>
    Friend WithEvents tabGrondslagen As TabItem
    Friend WithEvents scrGrondslagen As ScrollViewer
    Friend WithEvents grdGrondslagen As Grid
    Friend WithEvents stpGrondslagen As StackPanel
    ''' <summary>
    ''' In declaration order, the TextBlock and TextBox pairs that follow each expander belong to
    ''' its group, up to the next expander field.
    ''' </summary>
    Friend WithEvents expGrondslagenAlgemeen As Expander

    ''' <summary>
    ''' Each txtInfo TextBlock sits directly above the TextBox with the same name minus "Info".
    ''' Nothing in the code links the two, so rename both together.
    ''' </summary>
    Friend WithEvents txtInfoGeneralPolicies As TextBlock
    Friend WithEvents txtGeneralPolicies As TextBox

    Friend WithEvents txtInfoAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As TextBlock
    Friend WithEvents txtAccountingPrinciplesForTheValuationOfAssetsAndEquityAndLiabilities As TextBox

    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As TextBox

    Friend WithEvents txtInfoChangeAccountingEstimates As TextBlock
    Friend WithEvents txtChangeAccountingEstimates As TextBox

    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As TextBox
    ''' <summary>
    ''' This expander is declared after the foreign-currency pair, so it starts a new group rather
    ''' than closing the previous one.
    ''' </summary>
    Friend WithEvents expGrondslagenStelselwijzigingen As Expander

    Friend WithEvents txtInfoChangeAccountingPolicies As TextBlock
    Friend WithEvents txtChangeAccountingPolicies As TextBox

    Friend WithEvents txtInfoChangeAccountingPoliciesDescription As TextBlock
    Friend WithEvents txtChangeAccountingPoliciesDescription As TextBox
    Friend WithEvents expGrondslagenTallano As Expander

    Friend WithEvents txtInfoAssetsPolicy As TextBlock
    Friend WithEvents txtAssetsPolicy As TextBox

    Friend WithEvents txtInfoAssetsNoncurrentPolicy As TextBlock
    Friend WithEvents txtAssetsNoncurrentPolicy As TextBox

    Friend WithEvents txtInfoIntangibleAssetsPolicy As TextBlock
    Friend WithEvents txtIntangibleAssetsPolicy As TextBox

    Friend WithEvents txtInfoPropertyPlantEquipmentPolicy As TextBlock
    Friend WithEvents txtPropertyPlantEquipmentPolicy As TextBox

    Friend WithEvents txtInfoFinancialAssetsPolicy As TextBlock
    Friend WithEvents txtFinancialAssetsPolicy As TextBox

    Friend WithEvents txtInfoAssetsCurrentPolicy As TextBlock
    Friend WithEvents txtAssetsCurrentPolicy As TextBox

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

    Friend WithEvents txtInfoProvisionPensionObligationsDescription As TextBlock
    Friend WithEvents txtProvisionPensionObligationsDescription As TextBox

    Friend WithEvents txtInfoProvisionPensionObligationsValuationMethods As TextBlock
    Friend WithEvents txtProvisionPensionObligationsValuationMethods As TextBox

    Friend WithEvents txtInfoProvisionPensionObligationsActuarialAssumptions As TextBlock
    Friend WithEvents txtProvisionPensionObligationsActuarialAssumptions As TextBox

    Friend WithEvents txtInfoLiabilitiesNoncurrentPolicy As TextBlock
    Friend WithEvents txtLiabilitiesNoncurrentPolicy As TextBox

    Friend WithEvents txtInfoLiabilitiesCurrentPolicy As TextBlock
    Friend WithEvents txtLiabilitiesCurrentPolicy As TextBox
    ''' <summary>
    ''' This is the last field in the class, and no TextBlock or TextBox pairs are declared after
    ''' it.
    ''' </summary>
    Friend WithEvents expGrondslagenResultaat As Expander

End Class
End Namespace
