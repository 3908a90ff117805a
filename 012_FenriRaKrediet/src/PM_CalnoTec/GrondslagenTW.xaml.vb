' Declares, as one part of the AnnualReportWindow window class, the controls for
' extraordinary-items and result figures, and those of a tab of accounting-policy text fields
' grouped under expanders. Every field is WithEvents, so any handler written with a Handles clause
' for one of these fields binds to whatever control instance the field currently holds. Friend
' access lets other code in the same assembly reach the controls directly. Most text entries come
' as a TextBlock with a txtInfo prefix declared just before the TextBox that shares the rest of
' its name.
Option Explicit On
Imports BRANODEX.Services.SharedFunctions
Imports BRANODEX.Controls
Imports PM.MainApplication.FinancialProperties
Imports PM.MainApplication
Imports System.Windows.Threading
Imports BRANODEX.Services

Namespace PM_CalnoTec
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window


    ''' <summary>
    ''' The fields from here through txtTotalResult are the text boxes named for extraordinary items
    ''' and results, with Button fields interleaved; the buttons' Click events can be wired through
    ''' Handles clauses because the fields carry WithEvents.
    ''' </summary>
    Friend WithEvents txtExtraordinaryItemsIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoneLasten As System.Windows.Controls.Button
    Friend WithEvents txtExtraordinaryItemsExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIncomeTaxExpenseExtraordinaryItems As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoneBatenEnLastenBelastingen As System.Windows.Controls.Button
    Friend WithEvents txtIncomeTaxExpenseExtraordinaryItems As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoonResultaat As System.Windows.Controls.Button
    Friend WithEvents txtResultAfterTaxExtraordinaryItems As System.Windows.Controls.TextBox
    Friend WithEvents txtResultExtraordinaryItems As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNetResultAfterTax As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As System.Windows.Controls.Button
    Friend WithEvents txtNetResultAfterTax As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResult As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The field types fix only the kind of each control; which container holds which control is
    ''' not set by these declarations.
    ''' </summary>
    Friend WithEvents tabGrondslagen As System.Windows.Controls.TabItem
    Friend WithEvents scrGrondslagen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdGrondslagen As System.Windows.Controls.Grid
    Friend WithEvents stpGrondslagen As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Expander fields such as this one head each group of policy fields that follows, and their
    ''' Expanded and Collapsed events are open to Handles clauses like those of any other field
    ''' here.
    ''' </summary>
    Friend WithEvents expGrondslagenAlgemeen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoGeneralPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGeneralPoliciesGoingConcern As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPoliciesGoingConcern As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGeneralPoliciesMappingOtherPresentationPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeneralPoliciesMappingOtherPresentationPolicies As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As System.Windows.Controls.TextBox
    Friend WithEvents expGrondslagenStelselwijzigingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoChangeAccountingPolicies As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPolicies As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This is the only list-type control among the fields, and its type comes from the
    ''' SortableWPFGridView namespace, not System.Windows.Controls.
    ''' </summary>
    Friend WithEvents lvwGrondslagen As SortableWPFGridView.SortableListView
    Friend WithEvents expGrondslagenTallano As System.Windows.Controls.Expander
    Friend WithEvents txtInfoAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIntangibleAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIntangibleAssetsAmortisationMethods As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsAmortisationMethods As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoodwillAmortisationMethods As System.Windows.Controls.TextBlock
    Friend WithEvents txtGoodwillAmortisationMethods As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGoodwillAmortisationPeriodExceedingRebuttableAssumption As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoGrondslagen1 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A CheckBox is set between txtInfoGrondslagen1 and the goodwill amortisation period text box;
    ''' its Checked and Unchecked events can be bound with Handles clauses in the class.
    ''' </summary>
    Friend WithEvents chkGrondslagenGoodwillMeerDan5Jaar As System.Windows.Controls.CheckBox
    Friend WithEvents txtGoodwillAmortisationPeriodExceedingRebuttableAssumption As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoPropertyPlantEquipmentDepreciationMethods As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantEquipmentDepreciationMethods As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtInfoGrondslagen1 and txtInfoGrondslagen2 break the txtInfo pairing, since no TextBox
    ''' shares the rest of their names.
    ''' </summary>
    Friend WithEvents txtInfoGrondslagen2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoDepreciationTangibleAssetsAmortisationIntangibleAssetsRandomDisclosure As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Like the goodwill CheckBox, this one is declared between info TextBlocks and the TextBox
    ''' whose name matches the last of them.
    ''' </summary>
    Friend WithEvents chkGrondslagenMvaWilleKeurigeAfschrijving As System.Windows.Controls.CheckBox
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssetsRandomDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialAssetsPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialAssetsPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInventoriesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoReceivablesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAccruedIncomePolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtAccruedIncomePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSecuritiesPolicy As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' If a new control is assigned to this or any other WithEvents field at run time,
    ''' Handles-bound events detach from the old instance and attach to the new one.
    ''' </summary>
    Friend WithEvents txtSecuritiesPolicy As System.Windows.Controls.TextBox

End Class
End Namespace
