' Declares the controls of a WPF window as Friend WithEvents fields of a partial class that
' inherits Window: buttons, expanders, read-only text blocks and editable text boxes. Because the
' fields are Friend, other code in the same assembly can read or replace any control. Because they
' are WithEvents, methods in this class can attach to their events with Handles clauses. No method
' is declared here, so each field holds Nothing until something assigns it a control.
Imports BRANODEX.Controls
Imports BRANODEX.Services.VersionService
Imports BRANODEX.Services
Imports BRANODEX.Services.FileReaderService
Imports BRANODEX.Services.MapperService
Imports System.Data.Entity
Imports System.ServiceModel
Imports System.Windows.Threading
Imports BRANODEX.Configuration
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits Global.System.Windows.Window

    ''' <summary>
    ''' Assigning a new Button to a WithEvents field detaches every Handles-bound handler from the
    ''' old instance and attaches it to the new one, so replacing a control keeps its click wiring.
    ''' </summary>
    Friend WithEvents cmdParticipatingInterestsSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdToelichtingBalansOverigeEffecten As Global.System.Windows.Controls.Button

    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdReceivablesGroupCompaniesNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdReceivablesOtherRelatedPartiesNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdFinancialFixedAssetsOtherNoncurrentSpecification As Global.System.Windows.Controls.Button

    ''' <summary>
    ''' An Expander shows or hides a single content element when its header is toggled. The fields
    ''' after it are plain members of this class and stay reachable through these fields whether or
    ''' not that content is shown.
    ''' </summary>
    Friend WithEvents expToelichtingBalansVoorraden As Global.System.Windows.Controls.Expander

    ''' <summary>
    ''' A TextBlock displays text but cannot be edited, so assigning its Text property is the only
    ''' way its wording changes.
    ''' </summary>
    Friend WithEvents txtInfoInventoriesDisclosure As Global.System.Windows.Controls.TextBlock

    ''' <summary>
    ''' A TextBox exposes its contents through Text as a String, so a value typed here reaches code
    ''' as text and is not checked as a number.
    ''' </summary>
    Friend WithEvents txtInventoriesDisclosure As Global.System.Windows.Controls.TextBox

    ''' <summary>
    ''' The user can edit this text box freely, so any code that reads it as an amount must convert
    ''' the String and deal with input that is not a number.
    ''' </summary>
    Friend WithEvents txtProvisionUnmarketableInventories As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtInfoInventoriesInterestCapitalisedDuringPeriod As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtInventoriesInterestCapitalisedDuringPeriod As Global.System.Windows.Controls.TextBox

    Friend WithEvents expToelichtingBalansOnderhandenProjecten As Global.System.Windows.Controls.Expander

    Friend WithEvents txtInfoConstructionContractsDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtConstructionContractsDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents expToelichtingBalansVorderingen As Global.System.Windows.Controls.Expander

    Friend WithEvents txtInfoReceivablesDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtReceivablesDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtReceivablesMaturityExceedingOneYearDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAccruedIncomeDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtAccruedIncomeDisclosure As Global.System.Windows.Controls.TextBox

    ''' <summary>
    ''' The buttons declared from here on are Button controls. Code only sees their clicks through
    ''' Click handlers, either bound with Handles on these fields or added with AddHandler.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansHandelsvorderingen As Global.System.Windows.Controls.Button

    Friend WithEvents cmdReceivablesShareholdersParticipatingInterestsCurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdReceivablesGroupCompaniesCurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdReceivablesOtherRelatedPartiesCurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdReceivablesOtherCurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents expToelichtingBalansEffecten As Global.System.Windows.Controls.Expander

    Friend WithEvents txtInfoSecuritiesDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtSecuritiesDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents expToelichtingBalansLiquideMiddelen As Global.System.Windows.Controls.Expander

    Friend WithEvents txtInfoCashAndCashEquivalentsDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtCashAndCashEquivalentsDisclosure As Global.System.Windows.Controls.TextBox

    ''' <summary>
    ''' This Expander field is declared immediately before another Expander field. That order in the
    ''' class does not decide which control contains which on screen.
    ''' </summary>
    Friend WithEvents expToelichtingBalansPassiva As Global.System.Windows.Controls.Expander

    Friend WithEvents expToelichtingBalansEigenVermogen As Global.System.Windows.Controls.Expander

    Friend WithEvents txtInfoEquityDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtEquityDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtInfoToelichtingBalans1 As Global.System.Windows.Controls.TextBlock

    Friend WithEvents cmdToelichtingBalansAandelenkapitaal As Global.System.Windows.Controls.Button

    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents txtInfoEquityWithheldPartResult As Global.System.Windows.Controls.TextBlock

    ''' <summary>
    ''' The user can type anything into this editable TextBox, so code that treats the contents as a
    ''' number must parse Text first.
    ''' </summary>
    Friend WithEvents txtEquityWithheldPartResult As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtDividendExceptParticipatingInterestDividend As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtPrivateIntakesAndDepositsNaturalPersons As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtInfoNoncontrollingInterestDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtNoncontrollingInterestDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents txtInfoEquityGroupDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtEquityGroupDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents expToelichtingBalansVoorzieningen As Global.System.Windows.Controls.Expander

    Friend WithEvents txtInfoProvisionsDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtProvisionsDisclosure As Global.System.Windows.Controls.TextBox

    ''' <summary>
    ''' Like the other buttons, this one raises Click on the UI thread. Code that handles it and
    ''' touches other controls in this window needs no dispatcher call.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansOverigeVoorzieningen As Global.System.Windows.Controls.Button

    Friend WithEvents expToelichtingBalansLanglopendeSchulden As Global.System.Windows.Controls.Expander

    Friend WithEvents txtInfoLiabilitiesNoncurrentDisclosure As Global.System.Windows.Controls.TextBlock

    Friend WithEvents txtLiabilitiesNoncurrentDisclosure As Global.System.Windows.Controls.TextBox

    Friend WithEvents cmdSubordinatedLoansNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdPayablesGroupCompaniesNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdPayablesOtherPartiesNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdBankOverdraftsNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents cmdPayablesOtherNoncurrentSpecification As Global.System.Windows.Controls.Button

    Friend WithEvents expToelichtingBalansKortlopendeSchulden As Global.System.Windows.Controls.Expander

    ''' <summary>
    ''' This TextBlock is the last control field declared in this part of the class and, like the
    ''' others, stays Nothing until a control is assigned to it.
    ''' </summary>
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosure As Global.System.Windows.Controls.TextBlock

End Class
End Namespace
