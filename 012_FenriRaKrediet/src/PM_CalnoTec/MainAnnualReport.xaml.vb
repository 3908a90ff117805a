Namespace PM_CalnoTec
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window

#Region " Controls "

    ''' <summary>
    ''' Each field is Friend, so any code in the same assembly can read or replace these controls,
    ''' not only this window. Because each is also WithEvents, every method with a Handles clause on
    ''' a field follows whatever control the field holds. Assigning a different control detaches
    ''' those handlers from the old one and attaches them to the new one. Until a control is
    ''' assigned, the field is Nothing, and any access to it throws.
    ''' </summary>
    Friend WithEvents txtSalesRelatedExpenses As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Like the other TextBox fields, txtFranchiseFee raises TextChanged on every change to its
    ''' Text. That includes values assigned from code, not only typing, so a handler on it also runs
    ''' while the window fills itself in.
    ''' </summary>
    Friend WithEvents txtFranchiseFee As System.Windows.Controls.TextBox

    Friend WithEvents txtManagementFee As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherEmployeeBenefits As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherCosts As System.Windows.Controls.TextBox

    ''' <summary>
    ''' This total is declared as an editable TextBox, the same type as the entries above it, and
    ''' nothing in this declaration makes it read-only.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' A Popup field raises Opened and Closed, so handlers on it can react when the popup is shown
    ''' or hidden. The Grid field after it is a separate reference, so replacing one field leaves
    ''' the other holding its old control.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVRentebaten As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingWenVRentebaten As System.Windows.Controls.Grid

    ''' <summary>
    ''' This field is a TextBlock, which has no TextChanged event, so a Handles clause naming
    ''' TextChanged on it would not compile. Only the TextBox fields offer that event.
    ''' </summary>
    Friend WithEvents txtInfoInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtInterestIncomeRelatedIncomeGroupCompanies As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherInterestSimilarIncome As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingWenvRentebatenTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' This group has the same Popup, Grid, TextBlock and TextBox shape as the group before it.
    ''' Each group's fields are declared independently, so changing a type in one group does not
    ''' change the others.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVRentelasten As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingWenVRentelasten As System.Windows.Controls.Grid

    Friend WithEvents txtInfoInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtInterestExpensesRelatedExpensesGroupCompanies As System.Windows.Controls.TextBox

    Friend WithEvents txtInterestExpensesRelatedExpensesShareholdersParticipatingInterests As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingWenvRentelastenTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' This is the third Popup group. Its fields follow the same Popup, Grid, info TextBlock, entry
    ''' TextBox and total TextBox pattern as the two groups above.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVAandeelResultaatDeelnemingen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingWenVAandeelResultaatDeelnemingen As System.Windows.Controls.Grid

    Friend WithEvents txtInfoShareInResultsSubsidiariesParticipatingInterestsDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtShareInResultsSubsidiariesParticipatingInterestsDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtShareInResultsGroupCompanies As System.Windows.Controls.TextBox

    Friend WithEvents txtShareInResultsOtherParticipatingInterests As System.Windows.Controls.TextBox

    Friend WithEvents txtShareInResultsOtherRelatedParties As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingWenvAandeelResultaatDeelnemingenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup

    ''' <summary>
    ''' The field is declared as SortableWPFGridView.SortableListView, so a Handles clause on it can
    ''' name only events that type exposes. Changing the declared type breaks any handler that names
    ''' an event the new type lacks.
    ''' </summary>
    Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupOverigeGegevens As System.Windows.Controls.Primitives.Popup

    ''' <summary>
    ''' This field has the same declared type as lvwOverigeToelichtingen, so handlers written for
    ''' one can be attached to the other without type changes.
    ''' </summary>
    Friend WithEvents lvwOverigeGegevens As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupOverigeGegevensTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupOverigeGegevensTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupOverigeGegevensVerklaring As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupOverigeGegevensVerklaring As System.Windows.Controls.Grid

    Friend WithEvents txtInfoPopupOverigeGegevensVerklaringTitel2 As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' As a ComboBox, this field raises SelectionChanged whenever the selected item changes,
    ''' including when code sets SelectedIndex or SelectedItem.
    ''' </summary>
    Friend WithEvents cmbAuditorsReportType As System.Windows.Controls.ComboBox

    ''' <summary>
    ''' Fields prefixed txtInfo are TextBlocks, and each sits beside a TextBox with the same suffix.
    ''' The pairing rests on names alone, since no member here links the two controls.
    ''' </summary>
    Friend WithEvents txtInfoAuditorsReport_R As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReport_R As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportApplicableLegislation As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportApplicableLegislation As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportDirectorsResponsibility As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportDirectorsResponsibility As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportAuditorsResponsibility As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportAuditorsResponsibility As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportScope As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportScope As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportOpinion As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportOpinion As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportOpinionLimitations As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportOpinionLimitations As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportEmphasisOfMatter As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportEmphasisOfMatter As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAuditorsReportOpinionManagementReport As System.Windows.Controls.TextBlock

    Friend WithEvents txtAuditorsReportOpinionManagementReport As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Unlike the report sections above, the signature and signature location TextBoxes have no
    ''' txtInfo TextBlock field beside them.
    ''' </summary>
    Friend WithEvents txtAuditorsReportAuditorSignature As System.Windows.Controls.TextBox

    Friend WithEvents txtAuditorsReportAuditorSignatureLocation As System.Windows.Controls.TextBox

    ''' <summary>
    ''' This field is declared as PM.DatePicker, so a Handles clause on it can only name events that
    ''' PM.DatePicker exposes.
    ''' </summary>
    Friend WithEvents txtAuditorsReportAuditorSignatureDate As BRANODEX.DatePicker

#End Region

End Class
End Namespace
