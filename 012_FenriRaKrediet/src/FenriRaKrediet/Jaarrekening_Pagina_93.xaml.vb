' Declares the controls of a WPF window as fields, so code in other parts of this partial class
' can reach each control by name. Most fields come in pairs: a TextBlock whose name starts with
' txtInfo, followed by a TextBox with the same remaining name, which together form one disclosure
' row. The rows are grouped under Expander sections and two TabItems, each tab having its own
' ScrollViewer and Grid. Because every field is WithEvents, any handler declared with a Handles
' clause on one of these fields follows the field: assigning a different control to it detaches
' the handler from the old control and attaches it to the new one. The Imports line is what lets
' the five Button fields below use the short type name, while the other fields spell out the full
' System.Windows.Controls names for the same types.
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window


    ''' <summary>
    ''' These five buttons hold no state of their own here. Their WithEvents declaration is what
    ''' allows Click handlers elsewhere in the class to bind to them through Handles clauses.
    ''' </summary>
    Friend WithEvents cmdToelichtingWenvKostenUitbesteedWerk As Button
    Friend WithEvents cmdToelichtingWenvLonenEnSalarissen As Button
    Friend WithEvents cmdToelichtingWenvAfschrijvingenIvaMva As Button
    Friend WithEvents cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva As Button
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfskosten As Button
    ''' <summary>
    ''' This Expander heads a group of txtInfo/TextBox pairs. Collapsing it hides the pairs from
    ''' view but leaves their text in place, so code can still read those fields.
    ''' </summary>
    Friend WithEvents expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening As System.Windows.Controls.Expander
    ''' <summary>
    ''' From here on, each txtInfo TextBlock sits directly before the TextBox it belongs to. When
    ''' adding a row, declare both fields so the pairing stays consistent.
    ''' </summary>
    Friend WithEvents txtInfoInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInterestExpensesInterestCapitalisedDuringPeriodDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestExpensesInterestCapitalisedDuringPeriodDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultAfterTaxOrdinaryActivitiesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This Expander's group holds only one pair, the one declared directly below it.
    ''' </summary>
    Friend WithEvents expToelichtingWenvBuitengewoonResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoResultAfterTaxExtraordinaryItemsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultAfterTaxExtraordinaryItemsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvResultaat As System.Windows.Controls.Expander
    Friend WithEvents txtInfoNetResultAfterTaxDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtNetResultAfterTaxDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResultDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResultDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultAttributableNoncontrollingInterestDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This tab follows the TabItem, ScrollViewer, Grid pattern: the grid lays out the rows, and
    ''' the scroll viewer lets them exceed the window height.
    ''' </summary>
    Friend WithEvents tabOverigeGegevens As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeGegevens As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeGegevens As System.Windows.Controls.Grid
    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBlock
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultsAppropriation As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultsAppropriation As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultsAppropriationProposal As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultsAppropriationProposal As System.Windows.Controls.TextBox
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
    ''' This second tab repeats the same three-level structure as the first.
    ''' </summary>
    Friend WithEvents tabOverigeToelichtingen As System.Windows.Controls.TabItem
    Friend WithEvents scrOverigeToelichtingen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdOverigeToelichtingen As System.Windows.Controls.Grid
    ''' <summary>
    ''' The TextBlock here labels four TextBoxes rather than one: a disclosure text followed by
    ''' three separate boxes for the total, Netherlands and abroad figures.
    ''' </summary>
    Friend WithEvents txtInfoAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtAverageNumberEmployeesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlands As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDeviationsRegulationsBasedTrueAndFairViewDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These two TextBlocks have no TextBox partner declared in this class, so they break the
    ''' pairing rule used elsewhere.
    ''' </summary>
    Friend WithEvents txtInfoOverigeToelichtingen1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoNumberOfDirectorsInFTEs As System.Windows.Controls.TextBlock
End Class
End Namespace
