' Declares the controls of a window as Friend WithEvents fields in two tab groups and a popup, so
' that code in this partial class can read and set them and handle their events with Handles
' clauses. Most entries pair a read-only TextBlock with an editable TextBox. The class derives
' from Window and declares INotifyPropertyChanged, so it can serve as a binding source. No field
' is assigned here, so each holds Nothing until something sets it, and reading a member through it
' before then throws a NullReferenceException.
Imports System.Windows
Imports System.ComponentModel

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
  Inherits Window
  Implements INotifyPropertyChanged

#Region "Windows"
  ''' <summary>
  ''' Because these fields are WithEvents, assigning a new control to one moves every Handles-bound
  ''' handler from the old instance to the new one, and assigning Nothing detaches them all.
  ''' </summary>
  Friend WithEvents tabOverigeGegevens As System.Windows.Controls.TabItem
  Friend WithEvents scrOverigeGegevens As System.Windows.Controls.ScrollViewer
  Friend WithEvents grdOverigeGegevens As System.Windows.Controls.Grid
  ''' <summary>
  ''' The txt prefix covers both kinds of control, so check the type before treating a field as
  ''' editable: each txtInfo field is a TextBlock that only displays text, and the field with the
  ''' same name minus Info is the TextBox that takes input.
  ''' </summary>
  Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBlock
  Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoResultsAppropriation As System.Windows.Controls.TextBlock
  Friend WithEvents txtResultsAppropriation As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoResultsAppropriationProposal As System.Windows.Controls.TextBlock
  Friend WithEvents txtResultsAppropriationProposal As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoSubsequentEvents As System.Windows.Controls.TextBlock
  Friend WithEvents txtSubsequentEvents As System.Windows.Controls.TextBox
  ''' <summary>
  ''' This ComboBox is the only selection control on the OverigeGegevens tab, and its choice is kept
  ''' apart from the text in the nearby report TextBox.
  ''' </summary>
  Friend WithEvents cmbIntermediaryReportType As System.Windows.Controls.ComboBox
  Friend WithEvents txtInfoIntermediaryReport As System.Windows.Controls.TextBlock
  Friend WithEvents txtIntermediaryReport As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoSupervisoryBoardReport As System.Windows.Controls.TextBlock
  Friend WithEvents txtSupervisoryBoardReport As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBlock
  Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoProfitCertificatesSimilarRights As System.Windows.Controls.TextBlock
  Friend WithEvents txtProfitCertificatesSimilarRights As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoBranchOffices As System.Windows.Controls.TextBlock
  Friend WithEvents txtBranchOffices As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoInformationOther As System.Windows.Controls.TextBlock
  Friend WithEvents txtInformationOther As System.Windows.Controls.TextBox
  ''' <summary>
  ''' The second tab repeats the first tab's structure: a TabItem, a ScrollViewer and a Grid, all
  ''' with the OverigeToelichtingen suffix.
  ''' </summary>
  Friend WithEvents tabOverigeToelichtingen As System.Windows.Controls.TabItem
  Friend WithEvents scrOverigeToelichtingen As System.Windows.Controls.ScrollViewer
  Friend WithEvents grdOverigeToelichtingen As System.Windows.Controls.Grid
  Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBlock
  Friend WithEvents txtAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBox
  ''' <summary>
  ''' The three employee-count fields are TextBox controls with no TextBlock of their own, so they
  ''' hold strings, and any arithmetic on them needs parsing that copes with empty or non-numeric
  ''' text.
  ''' </summary>
  Friend WithEvents txtAverageNumberEmployees As System.Windows.Controls.TextBox
  Friend WithEvents txtAverageNumberEmployeesNetherlands As System.Windows.Controls.TextBox
  Friend WithEvents txtAverageNumberEmployeesAbroad As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBlock
  Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoOverigeToelichtingen1 As System.Windows.Controls.TextBlock
  Friend WithEvents txtInfoNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBlock
  ''' <summary>
  ''' The specification buttons raise Click, which a handler can catch through WithEvents without
  ''' wiring it up by hand.
  ''' </summary>
  Friend WithEvents cmdManagingSupervisoryDirectorsSpecification As System.Windows.Controls.Button
  Friend WithEvents txtNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBox
  ''' <summary>
  ''' The supervisory-director count has no TextBlock of its own and follows the managing-director
  ''' one under txtInfoNumberOfManagingDirectorsInFTEs.
  ''' </summary>
  Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBlock
  Friend WithEvents cmdBusinessPartnersSpecification As System.Windows.Controls.Button
  Friend WithEvents txtNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoRemunerationManagingDirectorsFormerManagingDirectors As System.Windows.Controls.TextBlock
  Friend WithEvents txtRemunerationManagingDirectorsFormerManagingDirectors As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As System.Windows.Controls.TextBlock
  Friend WithEvents txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBlock
  Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBlock
  Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As System.Windows.Controls.TextBlock
  ''' <summary>
  ''' The amounts, repayments and interest rate are all plain text, so for example "4,5" and "4.5"
  ''' parse differently depending on the culture used.
  ''' </summary>
  Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As System.Windows.Controls.TextBlock
  Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As System.Windows.Controls.TextBox
  Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As System.Windows.Controls.TextBlock
  Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As System.Windows.Controls.TextBox
  ''' <summary>
  ''' A Popup shows its content only while IsOpen is True, so these three controls stay hidden until
  ''' that happens.
  ''' </summary>
  Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
  ''' <summary>
  ''' IsChecked on a CheckBox is Nullable(Of Boolean), so code that reads it must handle Nothing as
  ''' well as True and False.
  ''' </summary>
  Friend WithEvents chkPopupBestaand As System.Windows.Controls.CheckBox
  Friend WithEvents txtInfoPopupNieuwKlant As System.Windows.Controls.TextBlock
  Friend WithEvents cmbPopupNieuwKlantGrondslagType As System.Windows.Controls.ComboBox
#End Region

End Class
End Namespace
