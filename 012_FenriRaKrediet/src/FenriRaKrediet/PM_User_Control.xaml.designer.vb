Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window
    
    Friend WithEvents txtInfoSubsequentEvents As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtSubsequentEvents As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdSubsequentEventsPresentation As System.Windows.Controls.Button
    
    Friend WithEvents chkOverigeGegevensVerklaring As System.Windows.Controls.CheckBox
    
    Friend WithEvents txtInfoOverigeGegevensVerklaring As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdOverigeGegevensVerklaring As System.Windows.Controls.Button
    
    Friend WithEvents txtInfoAuditorsReportReasonNoReport As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtAuditorsReportReasonNoReport As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoAuditorsReport_N As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtAuditorsReport_N As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdProvisionsArticlesAssociationSpecialGoverningControlStructurePresentation As System.Windows.Controls.Button
    
    Friend WithEvents cmdProvisionsArticlesAssociationSpecialGoverningControlStructureNaturalPersonPresentation As System.Windows.Controls.Button
    
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtProfitCertificatesSimilarRights As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdProfitCertificatesSimilarRightsPresentation As System.Windows.Controls.Button
    
    Friend WithEvents txtInfoBranchOffices As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtBranchOffices As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdBranchOfficesPresentation As System.Windows.Controls.Button
    
    Friend WithEvents txtInfoOtherInformation As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOtherInformation As System.Windows.Controls.TextBox
    
    Friend WithEvents tabOverigeToelichtingen As System.Windows.Controls.TabItem
    
    Friend WithEvents scrOverigeToelichtingen As System.Windows.Controls.ScrollViewer
    
    Friend WithEvents grdOverigeToelichtingen As System.Windows.Controls.Grid
    
    Friend WithEvents txtAverageNumberEmployees As System.Windows.Controls.TextBox
    
    Friend WithEvents txtAverageNumberEmployeesNetherlands As System.Windows.Controls.TextBox
    
    Friend WithEvents txtAverageNumberEmployeesAbroad As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoOverigeToelichtingen1 As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtInfoNumberOfDirectorsInFTEs As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdManagingDirectorsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents txtNumberOfDirectorsInFTEs As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoNumberOfPartnersInFTEs As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdPartnersSpecification As System.Windows.Controls.Button
    
    Friend WithEvents txtNumberOfPartnersInFTEs As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoSupervisoryDirectorsSpecification As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdSupervisoryDirectorsSpecification As System.Windows.Controls.Button
    
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemption As System.Windows.Controls.TextBlock
    
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemption As System.Windows.Controls.TextBox
    
    Friend WithEvents PopupKlantGegevens As System.Windows.Controls.Primitives.Popup
    
    Friend WithEvents txtKlantNaam As System.Windows.Controls.TextBlock
    
    Friend WithEvents imgExport4 As System.Windows.Controls.Image
    
    Friend WithEvents txtKlantInfo As System.Windows.Controls.TextBox
    
    Friend WithEvents txtRelatieID1 As System.Windows.Controls.TextBlock
    
    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
    
    Friend WithEvents txtInfoPopupNieuwKlantKiesKlant As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmbPopupNieuwKlant As System.Windows.Controls.ComboBox
    
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As System.Windows.Controls.ComboBox
    
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As System.Windows.Controls.ComboBox
    
    Friend WithEvents txtInfoPopupNieuwKlantVorig As System.Windows.Controls.TextBlock
    
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As System.Windows.Controls.ComboBox
    
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As System.Windows.Controls.ComboBox
    
    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button
    
    Friend WithEvents PopupAlgemeenJaarverslag As System.Windows.Controls.Primitives.Popup
End Class
End Namespace
