' Declares the controls of a WPF window as Friend WithEvents fields, so that Handles clauses can
' attach event handlers to them and other code in the same assembly can reach them. The controls
' fall into two tab pages, each built as a TabItem containing a ScrollViewer containing a Grid,
' followed by a Popup. Inside each tab, most inputs come as a pair: a txtInfo TextBlock label and
' a txt TextBox of the same suffix. Each field holds Nothing until a control is assigned to it, so
' members must not be used before the window's controls are set up.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Controls
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports PM_CalnoTec.CalnoTec.Domain
Imports System.Windows.Threading
Imports CalnoTec.ServiceBureau.DomainManagers
Imports Microsoft.Win32
Imports BRANODEX.Domain.DomainObjects
Imports BRANODEX.Domain.PMInvoice
Imports BRANODEX.Domain.ConfigTables
Imports System.Windows.Forms

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Every type is written in full as System.Windows.Controls because System.Windows.Forms is
    ''' also imported, and both namespaces define TabItem-style names such as TextBox, ComboBox,
    ''' Button and CheckBox; an unqualified name would be ambiguous and fail to compile.
    ''' </summary>
    Friend WithEvents tabOverigeGegevens As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeGegevens As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeGegevens As System.Windows.Controls.Grid
    ''' <summary>
    ''' From here the fields follow the pairing rule: the TextBlock named txtInfo plus a suffix
    ''' labels the TextBox with the same suffix. A new field added to this tab should keep that
    ''' pattern.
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
    ''' This ComboBox has no TextBlock of its own and sits beside the IntermediaryReport label and
    ''' TextBox pair that follows it.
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
    ''' Second tab, built with the same TabItem, ScrollViewer and Grid nesting as the first.
    ''' </summary>
    Friend WithEvents tabOverigeToelichtingen As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeToelichtingen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeToelichtingen As System.Windows.Controls.Grid
    Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These three TextBoxes have no txtInfo label of their own; the nearest label is the
    ''' Disclosure TextBlock declared just above them.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlands As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBlock has no TextBox with a matching suffix.
    ''' </summary>
    Friend WithEvents txtInfoOverigeToelichtingen1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' This Button sits between a label and its TextBox, and it breaks the label-and-TextBox
    ''' pattern.
    ''' </summary>
    Friend WithEvents cmdManagingSupervisoryDirectorsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBox has no label of its own and follows the ManagingDirectors TextBox under the
    ''' same txtInfo label.
    ''' </summary>
    Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' As with the Button above, this one sits between the BusinessPartners label and its TextBox.
    ''' </summary>
    Friend WithEvents cmdBusinessPartnersSpecification As System.Windows.Controls.Button
    Friend WithEvents txtNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingDirectorsFormerManagingDirectors As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsFormerManagingDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The four Loans fields form one Disclosure pair followed by three detail pairs:
    ''' OutstandingAmount, Repayments and InterestRate.
    ''' </summary>
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As System.Windows.Controls.TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The Popup type comes from System.Windows.Controls.Primitives, not System.Windows.Controls.
    ''' The CheckBox, TextBlock and ComboBox declared after it are its contents.
    ''' </summary>
    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
    Friend WithEvents chkPopupBestaand As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoPopupNieuwKlant As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantGrondslagType As System.Windows.Controls.ComboBox
End Class
End Namespace
