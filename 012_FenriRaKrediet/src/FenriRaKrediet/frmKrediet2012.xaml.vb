' Holds the control references for four popups on a window. The first is a breakdown of eleven
' expense boxes followed by a total box. The second is a set of accounting-policy change boxes
' with an info text block. The third is a sortable list with two title blocks. The fourth holds
' prior-period dates and employee counts. Each field is WithEvents, so a method in any part of
' this partial class can bind to it with a Handles clause. Each is also Friend, so other code in
' the same assembly can read or replace it.
Namespace FenriRaKrediet
    Partial Public Class BalanceSheetNotesWindow3
        Inherits System.Windows.Window

        ''' <summary>
        ''' Assigning a new control to a WithEvents field moves every Handles-bound handler from the
        ''' old control to the new one, and assigning Nothing leaves those handlers attached to no
        ''' control.
        ''' </summary>
        Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox
        ''' <summary>
        ''' Each Popup field is followed by the field for its content: a Grid here and at the later
        ''' popups, and a list for the third popup.
        ''' </summary>
        Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Primitives.Popup
        Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Grid
        Friend WithEvents txtOperationalExpenses As System.Windows.Controls.TextBox
        Friend WithEvents txtExpensesResearchAndDevelopment As System.Windows.Controls.TextBox
        Friend WithEvents txtCarAndTransportCosts As System.Windows.Controls.TextBox
        Friend WithEvents txtOperationalLeaseCosts As System.Windows.Controls.TextBox
        Friend WithEvents txtAdministrationCosts As System.Windows.Controls.TextBox
        Friend WithEvents txtRentalCosts As System.Windows.Controls.TextBox
        Friend WithEvents txtAccommodationCostsOther As System.Windows.Controls.TextBox
        Friend WithEvents txtSalesRelatedExpenses As System.Windows.Controls.TextBox
        Friend WithEvents txtFranchiseFee As System.Windows.Controls.TextBox
        Friend WithEvents txtManagementFee As System.Windows.Controls.TextBox
        Friend WithEvents txtCostOther As System.Windows.Controls.TextBox
        Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As System.Windows.Controls.TextBox
        Friend WithEvents PopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Primitives.Popup
        Friend WithEvents grdPopupGrondslagenStelselwijzigingCommercieelFiscaal As System.Windows.Controls.Grid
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
        ''' This popup's content is the list type from the SortableWPFGridView namespace rather than
        ''' a Grid.
        ''' </summary>
        Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
        Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
        Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock
        Friend WithEvents PopupVorigePeriode As System.Windows.Controls.Primitives.Popup
        Friend WithEvents grdPopupVorigePeriode As System.Windows.Controls.Grid
        ''' <summary>
        ''' Both prior-period dates use the BRANODEX DatePicker rather than the WPF one, so any
        ''' Handles clause must name an event of that type.
        ''' </summary>
        Friend WithEvents txtStartDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
        Friend WithEvents txtEndDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
        Friend WithEvents txtAverageNumberEmployeesVorigePeriode As System.Windows.Controls.TextBox
        Friend WithEvents txtAverageNumberEmployeesNetherlandsVorigePeriode As System.Windows.Controls.TextBox
        Friend WithEvents txtAverageNumberEmployeesAbroadVorigePeriode As System.Windows.Controls.TextBox

    End Class
End Namespace
