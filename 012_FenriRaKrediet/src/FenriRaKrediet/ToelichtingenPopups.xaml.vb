Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls with Handles clauses.
    ''' Assigning another control to a field moves those handlers to it, and assigning Nothing
    ''' detaches them. Friend access exposes the controls to other code in the same assembly. A
    ''' Handles clause names its field, so renaming a field means renaming it in those clauses too.
    ''' </summary>
    Friend WithEvents txtResultsAppropriationProposal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The fields below mostly come in pairs: a TextBlock, whose text the user cannot edit, beside
    ''' a TextBox that has the same name without the Info part and holds editable text. No field
    ''' here has an initializer, so each is Nothing until something assigns it, and code that reads
    ''' one before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents txtInfoSubsequentEvents As System.Windows.Controls.TextBlock
    Friend WithEvents txtSubsequentEvents As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAuditorsReport As System.Windows.Controls.TextBlock
    Friend WithEvents txtAuditorsReport As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As System.Windows.Controls.TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRights As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoBranchOffices As System.Windows.Controls.TextBlock
    Friend WithEvents txtBranchOffices As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInformationOther As System.Windows.Controls.TextBlock
    Friend WithEvents txtInformationOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A TabItem shows its content only while it is the selected tab, and a ScrollViewer lets
    ''' content taller or wider than its area be scrolled instead of clipped.
    ''' </summary>
    Friend WithEvents tabOverigeToelichtingen As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeToelichtingen As System.Windows.Controls.ScrollViewer
    Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These three TextBoxes hold their values in a String Text property, so any arithmetic on
    ''' them, such as comparing a total with its two parts, needs parsing first, and that parsing
    ''' must handle empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlands As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOverigeToelichtingen1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoNumberOfDirectorsInFTEs As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Unlike the TextBox fields, the Button fields carry no value of their own; they matter to
    ''' this class through the Click event they raise.
    ''' </summary>
    Friend WithEvents cmdDirectorsSupervisoryDirectorsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtInfoNumberOfPartnersInFTEs As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsCurrentFormer As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsCurrentFormer As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemption As System.Windows.Controls.TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemption As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Popup shows its Child only while IsOpen is True. It renders in its own top-level window
    ''' above this one, placed relative to its PlacementTarget, so it can extend past this window's
    ''' edges.
    ''' </summary>
    Friend WithEvents PopupKlantGegevens As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtKlantNaam As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' An Image displays whatever its Source points to and draws nothing while Source is Nothing.
    ''' </summary>
    Friend WithEvents imgExport4 As System.Windows.Controls.Image
    Friend WithEvents txtKlantInfo As System.Windows.Controls.TextBox
    Friend WithEvents txtRelatieID1 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtInfoPopupNieuwKlantKiesKlant As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Each ComboBox reports SelectedIndex -1 and SelectedItem Nothing until an item is chosen, so
    ''' code that reads any of these five selections must handle the unchosen case before using the
    ''' value.
    ''' </summary>
    Friend WithEvents cmbPopupNieuwKlant As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoPopupNieuwKlantVorig As System.Windows.Controls.TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As System.Windows.Controls.ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' This button sits beside the combo boxes declared above and has no state linking it to them,
    ''' so any handler that reads them on Click has to check their selections itself.
    ''' </summary>
    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button
    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' A Grid lays out its children in rows and columns set by each child's attached Grid.Row and
    ''' Grid.Column values, which default to 0.
    ''' </summary>
    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Grid
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBox
End Class
End Namespace
