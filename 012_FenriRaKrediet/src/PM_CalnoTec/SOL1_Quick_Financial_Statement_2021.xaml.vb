' Declares the control fields of a WPF window as one part of the partial class
' BalanceSheetNotesWindow3. The fields cover result lines of an income statement and a tab of
' accounting-policy texts. Most value inputs are TextBox fields, and many are paired with a
' TextBlock whose name inserts Info before the same suffix, with Button fields placed among them.
' Every field is Friend WithEvents, so other parts of the class in the same assembly can read the
' controls and attach handlers through Handles clauses. This part holds no methods and no state
' beyond these references.
Imports BRANODEX.Services
Imports BRANODEX.Controls.WPFToolkit.Controls
Imports BRANODEX.Domain
Imports System.Data.Entity
Imports BRANODEX.CompositeControls.WPF.Utils
Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3

    Inherits System.Windows.Window

    ''' <summary>
    ''' Because the field is WithEvents, assigning a different TextBlock to it moves any
    ''' Handles-bound handlers to the new object, and assigning Nothing detaches them. The same
    ''' holds for every control field below.
    ''' </summary>
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsPartners As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Field order here sets neither layout nor tab order, so moving a declaration changes nothing.
    ''' Renaming one breaks every Handles clause that names it.
    ''' </summary>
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
    ''' <summary>
    ''' No Info TextBlock is declared for this box or the next two, so the Info/value pairing is a
    ''' naming habit, not a rule that every TextBox here keeps.
    ''' </summary>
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
    ''' The tab, scroll viewer, grid and stack panel are only typed references, and these
    ''' declarations do not express any nesting their shared suffix suggests.
    ''' </summary>
    Friend WithEvents tabGrondslagen As System.Windows.Controls.TabItem
    Friend WithEvents scrGrondslagen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdGrondslagen As System.Windows.Controls.Grid
    Friend WithEvents stpGrondslagen As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Expander fields are WithEvents like the rest, so expand and collapse events can be bound
    ''' with Handles clauses on this name.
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
    Friend WithEvents expGrondslagenStelselwijzigingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoChangeAccountingPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPolicies As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This is the only field whose type is not from System.Windows.Controls, so its members and
    ''' events follow that library type rather than the standard WPF list controls.
    ''' </summary>
    Friend WithEvents lvwGrondslagenStelselwijzigingen As SortableWPFGridView.SortableListView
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

    ''' <summary>
    ''' The current-asset policy boxes continue the Info/value pairing used for the noncurrent ones
    ''' above. This part of the class ends with these fields and declares no members that fill or
    ''' read them.
    ''' </summary>
    Friend WithEvents txtInfoAssetsCurrentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsCurrentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInventoriesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoConstructionContractsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtConstructionContractsPolicy As System.Windows.Controls.TextBox

End Class
End Namespace
