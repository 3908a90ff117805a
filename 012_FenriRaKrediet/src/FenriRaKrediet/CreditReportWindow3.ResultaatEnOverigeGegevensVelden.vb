Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Domain.Model.Organization
Imports BRANODEX.Domain.Model.ValueObjects
Imports BRANODEX.Domain.Model
Imports BRANODEX.Domain.Model.Finance.NRGI
Imports BRANODEX.Domain.Model.SystemManagement

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window
	''' <summary>
	''' Each disclosure is declared as a pair: a txtInfo TextBlock label followed by the TextBox it
	''' describes. Keep the two names matched when adding or renaming a field.
	''' </summary>
	Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivitiesDisclosure As TextBlock
	''' <summary>
	''' These are Friend WithEvents fields, so a Handles clause in any part of CreditReportWindow3
	''' that names one follows the field: assigning a different control to it detaches the handlers
	''' from the old control and attaches them to the new one.
	''' </summary>
	Friend WithEvents txtResultBeforeTaxOrdinaryActivitiesDisclosure As TextBox
	Friend WithEvents txtInfoResultOrdinaryActivitiesDisclosure As TextBlock
	Friend WithEvents txtResultOrdinaryActivitiesDisclosure As TextBox
	Friend WithEvents txtInfoResultAfterTaxOrdinaryActivitiesDisclosure As TextBlock
	Friend WithEvents txtResultAfterTaxOrdinaryActivitiesDisclosure As TextBox
	''' <summary>
	''' Expanders are not part of the label and box pairing; each is declared just before the
	''' disclosure pair that follows it, and it has no txtInfo label of its own.
	''' </summary>
	Friend WithEvents expToelichtingWenvBuitengewoonResultaat As Expander
	Friend WithEvents txtInfoResultAfterTaxExtraordinaryItemsDisclosure As TextBlock
	Friend WithEvents txtResultAfterTaxExtraordinaryItemsDisclosure As TextBox
	''' <summary>
	''' This second expander stands ahead of the net result pair, and the total result and
	''' noncontrolling interest pairs continue after it.
	''' </summary>
	Friend WithEvents expToelichtingWenvResultaat As Expander
	Friend WithEvents txtInfoNetResultAfterTaxDisclosure As TextBlock
	Friend WithEvents txtNetResultAfterTaxDisclosure As TextBox
	Friend WithEvents txtInfoTotalResultDisclosure As TextBlock
	Friend WithEvents txtTotalResultDisclosure As TextBox
	Friend WithEvents txtInfoResultAttributableNoncontrollingInterestDisclosure As TextBlock
	Friend WithEvents txtResultAttributableNoncontrollingInterestDisclosure As TextBox
	''' <summary>
	''' The TabItem, ScrollViewer and Grid are declared in that order for this tab. The label and
	''' box pairs listed after them, up to the next such group, come after this tab in declaration
	''' order.
	''' </summary>
	Friend WithEvents tabOverigeGegevens As TabItem
	Friend WithEvents scrOverigeGegevens As ScrollViewer
	Friend WithEvents grdOverigeGegevens As Grid
	Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As TextBlock
	Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As TextBox
	Friend WithEvents txtInfoResultsAppropriation As TextBlock
	Friend WithEvents txtResultsAppropriation As TextBox
	Friend WithEvents txtInfoResultsAppropriationProposal As TextBlock
	Friend WithEvents txtResultsAppropriationProposal As TextBox
	Friend WithEvents txtInfoSubsequentEvents As TextBlock
	Friend WithEvents txtSubsequentEvents As TextBox
	Friend WithEvents txtInfoIntermediaryReport As TextBlock
	Friend WithEvents txtIntermediaryReport As TextBox
	Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As TextBlock
	Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As TextBox
	Friend WithEvents txtInfoProfitCertificatesSimilarRights As TextBlock
	Friend WithEvents txtProfitCertificatesSimilarRights As TextBox
	Friend WithEvents txtInfoBranchOffices As TextBlock
	Friend WithEvents txtBranchOffices As TextBox
	Friend WithEvents txtInfoInformationOther As TextBlock
	Friend WithEvents txtInformationOther As TextBox
	''' <summary>
	''' This is the second tab group, in the same TabItem, ScrollViewer and Grid order as
	''' tabOverigeGegevens. The employee, director and remuneration fields are declared after it.
	''' </summary>
	Friend WithEvents tabOverigeToelichtingen As TabItem
	Friend WithEvents scrOverigeToelichtingen As ScrollViewer
	Friend WithEvents grdOverigeToelichtingen As Grid
	Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As TextBlock
	''' <summary>
	''' The disclosure text box is followed by three count boxes: the total, the Netherlands figure
	''' and the abroad figure. The three count boxes have no label of their own and share
	''' txtInfoAverageNumberEmployeesDisclosure.
	''' </summary>
	Friend WithEvents txtAverageNumberEmployeesDisclosure As TextBox
	''' <summary>
	''' This is the total count box, declared before the Netherlands and abroad boxes. Nothing in
	''' these declarations links the total to the other two values.
	''' </summary>
	Friend WithEvents txtAverageNumberEmployees As TextBox
	Friend WithEvents txtAverageNumberEmployeesNetherlands As TextBox
	Friend WithEvents txtAverageNumberEmployeesAbroad As TextBox
	Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As TextBlock
	Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As TextBox
	''' <summary>
	''' This label is declared on its own, with no TextBox directly after it, so it is an exception
	''' to the pairing rule at the top of the class.
	''' </summary>
	Friend WithEvents txtInfoOverigeToelichtingen1 As TextBlock
	Friend WithEvents txtInfoNumberOfManagingDirectorsInFTEs As TextBlock
	''' <summary>
	''' The specification button sits between its label and the FTE boxes. Managing and supervisory
	''' director FTEs share this one label and one button.
	''' </summary>
	Friend WithEvents cmdManagingSupervisoryDirectorsSpecification As Button
	''' <summary>
	''' Managing director FTEs are declared first and supervisory director FTEs second. Both come
	''' after the shared label and specification button.
	''' </summary>
	Friend WithEvents txtNumberOfManagingDirectorsInFTEs As TextBox
	Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs As TextBox
	Friend WithEvents txtInfoNumberOfBusinessPartnersInFTEs As TextBlock
	''' <summary>
	''' This follows the same label, button and box order as the managing and supervisory director
	''' group, but with a single FTE box.
	''' </summary>
	Friend WithEvents cmdBusinessPartnersSpecification As Button
	Friend WithEvents txtNumberOfBusinessPartnersInFTEs As TextBox
	Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As TextBlock
	''' <summary>
	''' As with the FTE groups, the specification button sits between the disclosure label and its
	''' TextBox.
	''' </summary>
	Friend WithEvents cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification As Button
	Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As TextBox
	Friend WithEvents txtInfoRemunerationManagingDirectorsCurrentFormer As TextBlock
	Friend WithEvents txtRemunerationManagingDirectorsCurrentFormer As TextBox
	''' <summary>
	''' This is the label for supervisory director remuneration and the last field declared in this
	''' part of the class.
	''' </summary>
	Friend WithEvents txtInfoRemunerationSupervisoryDirectorsCurrentFormer As TextBlock
End Class
End Namespace
