' Declares the control fields of a partial WPF window class, so code in all parts of the class can
' reach its text boxes, text blocks, expanders, tab items, scroll viewers, grids, buttons and one
' date picker. Each field is Friend WithEvents, so Visual Basic wraps it in a property. Any method
' bound to one of its events by a Handles clause moves to the new instance whenever the field is
' reassigned. Every field is Nothing until assigned, so code that reads one must run after that.
' Many values come as a TextBlock named with Info paired with the TextBox of the same name.
Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls
Imports BRANODEX.Domain

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow4

    Inherits System.Windows.Window

#Region " Form Control "

    ''' <summary>
    ''' This TextBox stands before the first Expander and has no Info TextBlock, so it belongs to no
    ''' section that the names mark.
    ''' </summary>
    Friend WithEvents txtOtherInterestSimilarIncome As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Each Expander is declared ahead of the fields whose names relate to its section. Declaration
    ''' order carries no layout meaning, so the order here shows nothing about visual nesting.
    ''' </summary>
    Friend WithEvents expToelichtingWenvWijzigingenWaarde As System.Windows.Controls.Expander
    Friend WithEvents txtInfoValuationReceivablesDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtValuationReceivablesDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesFinancialFixedAssetsRelatedToSubsidiaries As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvRentelasten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoTotalInterestSimilarExpenseDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalInterestSimilarExpenseDisclosures As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These four TextBoxes, like the three at 31, have no Info partner and are matched to their
    ''' Expander by position in this list only.
    ''' </summary>
    Friend WithEvents txtParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtShareholdersAndParticipantsCostsDebtsFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtInterestExpenditureEtcCostsDebtsFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtInterestExpensesRelatedToSubsidiaries As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvBelastingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvAandeelResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoShareResultSubsidiariesDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtShareResultSubsidiariesDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtResultsDomesticParticipatingInterestsFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtResultsParticipatingInterestsAbroadFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtResultAssociatesRelatedToSubsidiaries As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvBuitengewoonResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoExtraordinaryResultAfterTaxDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtExtraordinaryResultAfterTaxDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalExtraordinaryIncomeDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalExtraordinaryIncomeDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalExtraordinaryExpenditureDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalExtraordinaryExpenditureDisclosures As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Being WithEvents, this field and its TextBlock partner can have handlers bound by Handles
    ''' clauses anywhere in the class, not just in this part.
    ''' </summary>
    Friend WithEvents txtInfoTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A lone TextBox with no Info partner closes the Expander fields before the first TabItem.
    ''' </summary>
    Friend WithEvents txtOtherChangesAsideFromResults As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A TabItem, ScrollViewer and Grid are declared as a triple for each of two tabs. The second
    ''' triple starts at the tabOverigeToelichtingen field.
    ''' </summary>
    Friend WithEvents tabOverigeGegevens As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeGegevens As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeGegevens As System.Windows.Controls.Grid
    Friend WithEvents txtInfoAuditorsReport As System.Windows.Controls.TextBlock
    Friend WithEvents txtAuditorsReport As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The three cmdZoom buttons each follow the TextBox they are named after. Their Click events
    ''' can be wired by Handles clauses because the fields are WithEvents.
    ''' </summary>
    Friend WithEvents cmdZoomAuditorsReport As System.Windows.Controls.Button
    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBox
    Friend WithEvents cmdZoomProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.Button
    Friend WithEvents txtInfoProfitAppropriationProposed As System.Windows.Controls.TextBlock
    Friend WithEvents txtProfitAppropriationProposed As System.Windows.Controls.TextBox
    Friend WithEvents cmdZoomProfitAppropriationProposed As System.Windows.Controls.Button
    Friend WithEvents cmdSpecialArticlesAssociationControlStructure As System.Windows.Controls.Button
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As System.Windows.Controls.TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRights As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Positional pairing breaks here: this Authority TextBlock is followed first by the Number
    ''' TextBox and then by the Authority TextBox, so match partners by name.
    ''' </summary>
    Friend WithEvents txtInfoProfitCertificatesSimilarRightsAuthority As System.Windows.Controls.TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRightsNumber As System.Windows.Controls.TextBox
    Friend WithEvents txtProfitCertificatesSimilarRightsAuthority As System.Windows.Controls.TextBox
    Friend WithEvents cmdReportSubsidiaries As System.Windows.Controls.Button
    Friend WithEvents tabOverigeToelichtingen As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeToelichtingen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeToelichtingen As System.Windows.Controls.Grid
    Friend WithEvents txtInfoLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Despite its txt prefix, this field is a BRANODEX.DatePicker rather than a TextBox, so
    ''' TextBox members cannot be assumed on it.
    ''' </summary>
    Friend WithEvents txtDateOfAdoptionForIssueOfFinancialStatements As BRANODEX.DatePicker
    ''' <summary>
    ''' Counts such as these are held in TextBoxes whose Text is a String, so an empty box or
    ''' non-digit input reaches any numeric use as text.
    ''' </summary>
    Friend WithEvents txtNumberOfEmployeesAverageOverPeriod As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberEmployeesWorkingTheNetherlands As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This button sits among the employee count fields, and its name matches the field at 73 apart
    ''' from the segment prefix.
    ''' </summary>
    Friend WithEvents cmdSegmentInformationNumberEmployeesAverageOverPeriod As System.Windows.Controls.Button
    Friend WithEvents txtNumberOfDirectorsInFTEs As System.Windows.Controls.TextBox

#End Region

End Class
End Namespace
