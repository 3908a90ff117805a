' Declares the controls of a window whose class is split over partial class files. The controls
' cover accounting-policy text and balance-sheet disclosures. They are grouped under expanders by
' topic, and each topic is a TextBlock and a TextBox named txtInfo plus a suffix and txt plus the
' same suffix. Every field is declared Friend WithEvents, so any part of the partial class can
' attach event handlers with Handles clauses, and other code in the same assembly can reach the
' controls.
Imports System.Windows
Imports System.Windows.Controls
Imports PM.PMTekst
Imports PM.PMTekst.Data
Imports BRANODEX.Windows
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

#Region "Properties"

    ''' <summary>
    ''' This Button has no paired text field; a click reaches code only through a handler bound to
    ''' this WithEvents field.
    ''' </summary>
    Friend WithEvents cmdGrondslagenStelselwijzigingCommercieelFiscaal As Button
    ''' <summary>
    ''' First of three policy expanders, followed by the asset-side topic pairs up to
    ''' expGrondslagenPassiva.
    ''' </summary>
    Friend WithEvents expGrondslagenTallano As Expander
    ''' <summary>
    ''' Pattern for every topic below: a TextBlock and a TextBox that share a suffix, so adding a
    ''' topic means declaring both fields.
    ''' </summary>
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
    ''' <summary>
    ''' Second policy expander, followed by the equity and liability topic pairs up to
    ''' expGrondslagenResultaat.
    ''' </summary>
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
    ''' <summary>
    ''' Third policy expander, followed by the income-statement topic pairs.
    ''' </summary>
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
    ''' Button declared after the last policy pair, apart from the tab-level controls below.
    ''' </summary>
    Friend WithEvents cmdGrondslagenVervers As Button
    ''' <summary>
    ''' Fields from here on belong to the ToelichtingBalans group: a button, then ScrollViewer, Grid
    ''' and StackPanel fields for layout, then the disclosure expanders.
    ''' </summary>
    Friend WithEvents tabToelichtingBalans As TabItem
    Friend WithEvents cmdToelichtingBalansVervers As Button
    Friend WithEvents scrToelichtingBalans As ScrollViewer
    Friend WithEvents grdToelichtingBalans As Grid
    Friend WithEvents stpToelichtingBalans As StackPanel
    ''' <summary>
    ''' Outer disclosure expander; the Iva and Mva expanders follow, each with one Disclosure
    ''' TextBlock and TextBox pair.
    ''' </summary>
    Friend WithEvents expToelichtingBalansTallano As Expander
    Friend WithEvents expToelichtingBalansIva As Expander
    Friend WithEvents txtInfoIntangibleAssetsDisclosure As TextBlock
    Friend WithEvents txtIntangibleAssetsDisclosure As TextBox
    Friend WithEvents expToelichtingBalansMva As Expander
    Friend WithEvents txtInfoPropertyPlantEquipmentDisclosure As TextBlock
    Friend WithEvents txtPropertyPlantEquipmentDisclosure As TextBox
    ''' <summary>
    ''' These four buttons have no paired text fields; their names are the only link to the content
    ''' they act on.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansVasteBedrijfsmiddelen As Button
    Friend WithEvents cmdBusinessPremisesWithSoilSpecification As Button
    Friend WithEvents cmdAircraftsSpecification As Button
    Friend WithEvents cmdShipsSpecification As Button


#End Region

End Class
End Namespace
