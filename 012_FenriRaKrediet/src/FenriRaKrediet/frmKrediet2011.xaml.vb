' Declares, as one part of the CreditReportWindow4 window class, Friend WithEvents fields for its
' text boxes, popups, grids, text blocks and a sortable list view. Code anywhere in the assembly
' can reach these controls, and handlers declared with Handles clauses can bind to their events.
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports SortableWPFGridView
Imports zR = BRANODEX.Services.DataProxyService
Imports Microsoft.Win32
Imports System.Runtime.CompilerServices
Imports System


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents means assigning a new control to one of these fields detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one, so a field left Nothing
    ''' raises no events.
    ''' </summary>
    Friend WithEvents txtInterestExpensesRelatedExpensesGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtInterestExpensesRelatedExpensesShareholdersParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvRentelastenTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Each Popup field is declared next to a Grid field, which keeps the popup and its layout grid
    ''' reachable as separate members.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVAandeelResultaatDeelnemingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAandeelResultaatDeelnemingen As System.Windows.Controls.Grid

    Friend WithEvents txtShareInResultsGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsOtherParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsOtherRelatedParties As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAandeelResultaatDeelnemingenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Grid
    ''' <summary>
    ''' A TextBlock only displays text, unlike the editable TextBox fields around it.
    ''' </summary>
    Friend WithEvents txtInfoChangeAccountingPoliciesTransitionCommercialFiscal As System.Windows.Controls.TextBlock
    Friend WithEvents txtChangeAccountingPoliciesTransitionCommercialFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesCommercialEquity As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesChangeValuationMethodParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesCommercialFiscalAdjustmentsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesTaxImpactAdjustments As System.Windows.Controls.TextBox
    Friend WithEvents txtChangeAccountingPoliciesFiscalEquity As System.Windows.Controls.TextBox

    Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' This list view is typed as SortableListView from the imported SortableWPFGridView library,
    ''' not as a plain WPF ListView.
    ''' </summary>
    Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' Two TextBlock fields belonging to the same popup group, declared after its list view.
    ''' </summary>
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock
End Class
End Namespace
