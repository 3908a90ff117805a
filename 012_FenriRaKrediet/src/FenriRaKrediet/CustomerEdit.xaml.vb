' Declares the control fields of the CreditReportWindow partial class, a WPF Window that also
' implements INotifyPropertyChanged, for two tabs and a popup. Every field is Friend WithEvents,
' so any method in the class with a Handles clause on one of these fields receives that control's
' events. Assigning a different control to the field moves those handlers to the new control. Most
' free-text entries come as a pair: a TextBlock whose name carries "Info" and the TextBox that
' holds the text. Each tab declares its TabItem, ScrollViewer and Grid before its entry controls.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.ComponentModel
Imports BRANODEX.Domain
Imports BRANODEX.Domain.CProgress
Imports BRANODEX.Domain.DataBinding
Imports BRANODEX.Domain.DomeinGroepType
Imports BRANODEX.Domain.CLookup


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow

    Inherits Window
    Implements INotifyPropertyChanged

#Region "overige gegevens"
    '---------------------------------------- OVERIGE GEGEVENS ----------------------------------------------

    ' controls
    '---------
    Friend WithEvents tabOverigeGegevens              As TabItem
    Friend WithEvents scrOverigeGegevens              As ScrollViewer
    Friend WithEvents grdOverigeGegevens              As Grid

    ' statutaire bepalingen maastschappelijk
    ' vrij tekst veld
    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As TextBlock
    ''' <summary>
    ''' Only the "Info" prefix differs between this box's name and its TextBlock's name, and every
    ''' other free-text pair in this region uses the same naming.
    ''' </summary>
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As TextBox

    ' resultaatbestemming veld
    Friend WithEvents txtInfoResultsAppropriation As TextBlock
    Friend WithEvents txtResultsAppropriation As TextBox

    ' resultaatbestemming voorstel
    Friend WithEvents txtInfoResultsAppropriationProposal As TextBlock
    ''' <summary>
    ''' Holds the proposal apart from the appropriation box declared above it, so the two texts are
    ''' read and changed independently.
    ''' </summary>
    Friend WithEvents txtResultsAppropriationProposal As TextBox

    ' verwerking tov verslagjaar tot aan de vaststelling
    ' vrij tekst veld
    Friend WithEvents txtInfoSubsequentEvents         As TextBlock
    Friend WithEvents txtSubsequentEvents             As TextBox

    ' aard tussentijdse verslaglegging
    ' combo met vast aanbod
    Friend WithEvents cmbIntermediaryReportType  As ComboBox

    ' vrij tekst veld
    Friend WithEvents txtInfoIntermediaryReport       As TextBlock
    ''' <summary>
    ''' The combo above has no Info TextBlock of its own, while this free-text box has one, although
    ''' both concern the interim report.
    ''' </summary>
    Friend WithEvents txtIntermediaryReport           As TextBox

    ' raad van commisarissen
    ' vrij tekst veld
    Friend WithEvents txtInfoSupervisoryBoardReport   As TextBlock
    Friend WithEvents txtSupervisoryBoardReport       As TextBox

    ' statutaire bepalingen maastschappelijk
    ' vrij tekst veld
    Friend WithEvents txtInfoProvisionsArticlesAssociationSpecialGoverningControlStructure As TextBlock
    ''' <summary>
    ''' Shares its leading comment with the profit-appropriation pair at the top of the region, but
    ''' it is a separate pair of controls with its own names.
    ''' </summary>
    Friend WithEvents txtProvisionsArticlesAssociationSpecialGoverningControlStructure As TextBox

    ' winstbewijzen en soortgelijke rechten
    ' vrij tekst veld
    Friend WithEvents txtInfoProfitCertificatesSimilarRights As TextBlock
    Friend WithEvents txtProfitCertificatesSimilarRights As TextBox

    ' vestiging
    ' vrij tekst veld
    Friend WithEvents txtInfoBranchOffices            As TextBlock
    Friend WithEvents txtBranchOffices                As TextBox

    ' overige gegevens
    ' vrij tekst veld
    Friend WithEvents txtInfoInformationOther         As TextBlock
    Friend WithEvents txtInformationOther             As TextBox
#End Region

#Region "overige toelichtingen"
    '------------------------------------- OVERIGE TOELICHTINGEN ---------------------------------------------

    ' controls
    '---------
    Friend WithEvents tabOverigeToelichtingen                         As TabItem
    Friend WithEvents scrOverigeToelichtingen                         As ScrollViewer
    Friend WithEvents grdOverigeToelichtingen                         As Grid

    ' Average number of employees in FTEs
    Friend WithEvents txtInfoAverageNumberEmployeesDisclosure         As TextBlock
    Friend WithEvents txtAverageNumberEmployeesDisclosure             As TextBox

    ''' <summary>
    ''' This box and the two below it have no Info TextBlock of their own, unlike the disclosure box
    ''' above.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployees                       As TextBox

    ''' <summary>
    ''' The Netherlands and abroad counts are TextBox fields, so their values exist only as the
    ''' controls' Text strings.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesNetherlands            As TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroad                 As TextBox

    ' Deviations from regulations based on True and Fair view
    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure   As TextBlock
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure       As TextBox

    ''' <summary>
    ''' A lone TextBlock with a numbered name and no TextBox partner in this region.
    ''' </summary>
    Friend WithEvents txtInfoOverigeToelichtingen1 As TextBlock

    Friend WithEvents txtInfoNumberOfManagingDirectorsInFTEs          As TextBlock
    ''' <summary>
    ''' As a WithEvents Button, its Click event reaches any method declared with Handles
    ''' cmdManagingSupervisoryDirectorsSpecification.Click.
    ''' </summary>
    Friend WithEvents cmdManagingSupervisoryDirectorsSpecification    As Button
    ''' <summary>
    ''' The managing and supervisory FTE counts share one Info TextBlock and one specification
    ''' Button but keep separate boxes.
    ''' </summary>
    Friend WithEvents txtNumberOfManagingDirectorsInFTEs        As TextBox
    Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs           As TextBox

    Friend WithEvents txtInfoNumberOfBusinessPartnersInFTEs           As TextBlock
    ''' <summary>
    ''' Business partners follow the same layout as the directors above, with an Info TextBlock, a
    ''' specification Button and a count box, but have only one count.
    ''' </summary>
    Friend WithEvents cmdBusinessPartnersSpecification                As Button
    Friend WithEvents txtNumberOfBusinessPartnersInFTEs               As TextBox

    ' Remuneration of managing directors former managing directors
    Friend WithEvents txtInfoRemunerationManagingDirectorsFormerManagingDirectors             As TextBlock
    Friend WithEvents txtRemunerationManagingDirectorsFormerManagingDirectors                 As TextBox

    ' Remuneration of supervisory directors former supervisory directors
    Friend WithEvents txtInfoRemunerationSupervisoryDirectorsFormerSupervisoryDirectors       As TextBlock
    Friend WithEvents txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors           As TextBox

    ' Remuneration of managing and supervisory directors Exemption description
    Friend WithEvents txtInfoRemunerationManagingSupervisoryDirectorsExemptionDescription     As TextBlock
    Friend WithEvents txtRemunerationManagingSupervisoryDirectorsExemptionDescription         As TextBox

    ''' <summary>
    ''' Starts four Info/TextBox pairs on loans, advances and guarantees for directors: disclosure,
    ''' outstanding amount, repayments and interest rate.
    ''' </summary>
    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure             As TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure                 As TextBox

    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount      As TextBlock
    ''' <summary>
    ''' The amount, the repayments and the rate below are held as TextBox text, so any arithmetic on
    ''' them first needs a parse of that string.
    ''' </summary>
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount          As TextBox

    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments             As TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments                 As TextBox

    Friend WithEvents txtInfoLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate           As TextBlock
    Friend WithEvents txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate               As TextBox
#End Region

#Region "popup nieuwe klant"
    '---------------------------------------- POPUP NIEUWE KLANT ------------------------------------------------
    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' Popup lives in System.Windows.Controls.Primitives, which is not imported, so it needs its
    ''' full name. The CheckBox, TextBlock and ComboBox are also fully qualified, though the import
    ''' above would resolve their short names too.
    ''' </summary>
    Friend WithEvents chkPopupBestaand As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoPopupNieuwKlant As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The ComboBox for the new client's basis type sits in the popup next to the CheckBox and the
    ''' info TextBlock. Reassigning any of these fields reattaches its Handles methods to the new
    ''' control.
    ''' </summary>
    Friend WithEvents cmbPopupNieuwKlantGrondslagType As System.Windows.Controls.ComboBox
#End Region


End Class
End Namespace
