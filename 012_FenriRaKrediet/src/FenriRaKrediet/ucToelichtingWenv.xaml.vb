Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    
    ''' <summary>
    ''' Each control sits in a WithEvents field, so a Handles clause naming the field binds to
    ''' whatever instance it holds. Assigning another control moves those handlers to it, and
    ''' assigning Nothing unhooks them.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesSixtyDays As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' The receivables fields hold TextBox instances, so their values arrive as strings in the Text
    ''' property. Reading one as a number needs a conversion, and that conversion can fail on empty
    ''' text or non-numeric input.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesNinetyDays As System.Windows.Controls.TextBox
    
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls directly. Renaming or
    ''' retyping a field breaks those references as well as every Handles clause that names it.
    ''' </summary>
    Friend WithEvents expToelichtingBalansUitsplitsingVerplichtingen As System.Windows.Controls.Expander
    
    ''' <summary>
    ''' Button fields raise Click. A handler that names one of these fields in a Handles clause gets
    ''' the event only from the button the field refers to at that moment, not from one it held
    ''' earlier.
    ''' </summary>
    Friend WithEvents cmdLongTermPayablesShareholdersParticipantsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdLongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification As System.Windows.Controls.Button
    
    ''' <summary>
    ''' The credit institution, private loan and participant buttons are separate fields. Each one
    ''' needs its own Handles clause, or a shared handler that lists several fields, to react to
    ''' clicks.
    ''' </summary>
    Friend WithEvents cmdLongTermPayablesCreditInstitutionSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdLongTermPayablesPrivateLoansSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdShortTermPayablesShareholdersParticipantsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdShortTermPartLongTermPayablesShareholersParticipantsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdShortTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification As System.Windows.Controls.Button
    
    ''' <summary>
    ''' Short-term and short-term-part buttons for credit institutions sit in separate fields. A
    ''' handler wired to one does not fire for the other.
    ''' </summary>
    Friend WithEvents cmdShortTermPayablesCreditInstitutionsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdShortTermPartLongTermPayablesCreditInstitutionSpecification As System.Windows.Controls.Button
    
    Friend WithEvents cmdShortTermPayablesPrivateLoansSpecification As System.Windows.Controls.Button
    
    ''' <summary>
    ''' The order in which these fields are declared has no effect on screen order or tab order.
    ''' Both are set where the controls are placed in the layout.
    ''' </summary>
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' The payables boxes hold text in the same way as the receivables boxes above. Any total built
    ''' from them has to convert each Text value on its own.
    ''' </summary>
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' The ScrollViewer lets its content scroll when that content is larger than the visible area.
    ''' Code can move the view through this field, for example with its ScrollToTop method.
    ''' </summary>
    Friend WithEvents scrToelichtingWenv As System.Windows.Controls.ScrollViewer
    
    ''' <summary>
    ''' The StackPanel places its children one after another, vertically unless Orientation is
    ''' changed. Each child is given its desired size along that direction.
    ''' </summary>
    Friend WithEvents stpToelichtingWenv As System.Windows.Controls.StackPanel
    
    ''' <summary>
    ''' An Expander exposes IsExpanded and raises Expanded and Collapsed. While it is collapsed, its
    ''' content still exists as objects, so the controls inside it stay reachable through these
    ''' fields.
    ''' </summary>
    Friend WithEvents expToelichtingWenvBrutobedrijfsresultaat As System.Windows.Controls.Expander
    
    ''' <summary>
    ''' The TextBlock fields are display-only and, unlike the TextBox next to them, offer no
    ''' editing. Text that code writes into them cannot be changed by the user.
    ''' </summary>
    Friend WithEvents txtInfoGrossMarginDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtGrossMarginDisclosures As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' This field is a SortableWPFGridView.SortableListView rather than a plain ListView. A Handles
    ''' clause on it can only name events that this type exposes.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As SortableWPFGridView.SortableListView
    
    ''' <summary>
    ''' The ratio is held as text like the other boxes. Dividing values taken from it needs a
    ''' conversion and a guard against a zero denominator.
    ''' </summary>
    Friend WithEvents txtRevenueRelatedPreviousYearRatio As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' This Expander raises its own Expanded and Collapsed events, separate from the other
    ''' expanders. A handler on one does not react to another.
    ''' </summary>
    Friend WithEvents expToelichtingWenvSomDerKosten As System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoTotalBusinessCostsDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtTotalBusinessCostsDisclosures As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoWagesAndSalariesDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtWagesAndSalariesDisclosures As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoSocialSecurityCostsDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtSocialSecurityCostsDisclosures As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoPensionCostsFiscal As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtPensionCostsFiscal As System.Windows.Controls.TextBox
    
    Friend WithEvents txtOtherSocialSecurityCosts As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoTotalDepreciationsDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtTotalDepreciationsDisclosures As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoValuationChangeTangibleAndIntangibleFixedAssetsDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtValuationChangeTangibleAndIntangibleFixedAssetsDisclosures As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' The intangible and tangible boxes each hold their own text. Nothing in these declarations
    ''' links them to the combined valuation-change box.
    ''' </summary>
    Friend WithEvents txtValuationChangeIntangibleAssets As System.Windows.Controls.TextBox
    
    Friend WithEvents txtValuationChangeTangibleAssets As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoSpecialValuationCurrentAssetsDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtSpecialValuationCurrentAssetsDisclosures As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoOtherBusinessCostsDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOtherBusinessCostsDisclosures As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' Opening or closing this Expander changes only IsExpanded. The text held in the boxes inside
    ''' it stays the same.
    ''' </summary>
    Friend WithEvents expToelichtingWenvOpbrengstenVorderingen As System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoRevenuesReceivablesDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtRevenuesReceivablesDisclosures As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRevenuesInterestOnBankCreditsFiscal As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRevenuesOtherReceivablesFiscal As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRevenuesOtherInvestmentsRelatedToSubsidiaries As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' This Expander raises events on its own, in the same way as the others.
    ''' </summary>
    Friend WithEvents expToelichtingWenvAndereRentebaten As System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoTotalInterestSimilarIncomeDisclosures As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtTotalInterestSimilarIncomeDisclosures As System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' Until this field is assigned, it holds Nothing. Touching it, or any field here, before the
    ''' controls are set up throws NullReferenceException.
    ''' </summary>
    Friend WithEvents txtInterestIncomeRelatedToSubsidiaries As System.Windows.Controls.TextBox
    
End Class
End Namespace
