Imports PM.PmClassesService.DataService.DataClassesSQLite

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' These fields are declared WithEvents so that Handles clauses can attach handlers to them. If
    ''' a new control is assigned to one of these fields, those handlers move to the new instance
    ''' and stop firing for the old one. Friend scope makes every control reachable from anywhere in
    ''' the assembly, not only from this window.
    ''' </summary>
    Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Like every control field here, it holds Nothing until a control instance is assigned to it,
    ''' so reading its Text before then raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Its Text property is a String, and nothing in this declaration limits which characters or
    ''' how many a user can type into it.
    ''' </summary>
    Friend WithEvents txtSBICode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A TabItem carries one Header and one Content element, and the controls below stay reachable
    ''' through these fields whichever tab is currently selected.
    ''' </summary>
    Friend WithEvents tabBalans As System.Windows.Controls.TabItem
    ''' <summary>
    ''' A StackPanel places its children in a single line, vertical unless Orientation is set to
    ''' Horizontal, and it never wraps or scrolls them.
    ''' </summary>
    Friend WithEvents stpBalansPeriode As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Despite the chk prefix, both period selectors are RadioButtons rather than CheckBoxes. WPF
    ''' treats radio buttons that share a parent panel or GroupName as one group, so checking one
    ''' unchecks the other.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' IsChecked is a Nullable(Of Boolean), and when it is used directly in a VB If condition, a
    ''' Nothing value counts as False.
    ''' </summary>
    Friend WithEvents chkBalansVorige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' A ScrollViewer hosts exactly one Content element, so several controls must first be wrapped
    ''' in a panel before they can be placed inside it.
    ''' </summary>
    Friend WithEvents scrBalans As System.Windows.Controls.ScrollViewer
    ''' <summary>
    ''' A Handles clause for this button's Click can only name this field from within this class,
    ''' because Handles binds to WithEvents fields the class itself declares or inherits.
    ''' </summary>
    Friend WithEvents cmdBalansTallanoNaarPassiva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingIva As System.Windows.Controls.Button
    ''' <summary>
    ''' These TextBoxes accept free text and do no arithmetic, so a typed amount reaches any other
    ''' box only through code that reads and parses Text.
    ''' </summary>
    Friend WithEvents txtGoodwillFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtCostsResearchAndDevelopment As System.Windows.Controls.TextBox
    Friend WithEvents txtConcessionsAndLicensesAndIntellectualPropertyFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleFixedAssetsPaidInAdvanceFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtProductionRightsFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherIntangibleFixedAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A total box like this one shows whatever string was last assigned to its Text, and it stays
    ''' unchanged when the boxes above it are edited unless a handler rewrites it.
    ''' </summary>
    Friend WithEvents txtIntangibleFixedAssetsTotalFiscal As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingMva As System.Windows.Controls.Button
    Friend WithEvents txtBusinessPremises As System.Windows.Controls.TextBox
    Friend WithEvents txtSoil As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Button raises Click on mouse release and also on keyboard activation while it has focus,
    ''' so its handler cannot assume a pointer position.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieGebouwen As System.Windows.Controls.Button
    Friend WithEvents txtBusinessPremisesWithSoil As System.Windows.Controls.TextBox
    Friend WithEvents txtLesseesInvestments As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As System.Windows.Controls.Button
    Friend WithEvents txtAircraftsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieSchepen As System.Windows.Controls.Button
    Friend WithEvents txtShipsBalanceSheetValue As System.Windows.Controls.TextBox
    Friend WithEvents txtMachineryFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtFixturesAndFittingsFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtCarsAndOtherTransportMeansFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtFixedBusinessAssetsInDevelopmentFiscal As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsTangibleFixedAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherTangibleFixedAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtTotalTangibleFixedAssetsFiscal As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingFva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenAP As System.Windows.Controls.Button
    Friend WithEvents txtLongTermReceivablesFromShareholdersParticipants As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenDB As System.Windows.Controls.Button
    Friend WithEvents txtLongTermReceivablesParticipatingInterestsAffiliatedCompanies As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeVorderingenOL As System.Windows.Controls.Button
    Friend WithEvents txtLongTermReceivablesPrivateLoans As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarToelichtingDeelnemingen As System.Windows.Controls.Button
    Friend WithEvents txtParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentsNotListedOnStockMarket As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherFinancialFixedAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtFinancialFixedAssetsTotalFiscal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Assigning Text on this or any TextBox raises its TextChanged event, so a handler that writes
    ''' back into a box it also listens to re-enters itself.
    ''' </summary>
    Friend WithEvents txtAssetsNonCurrentTotal As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenVorderingen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingVorderingen As System.Windows.Controls.Button
    Friend WithEvents txtTradeReceivablesNominal As System.Windows.Controls.TextBox
    Friend WithEvents txtIntercompanyTradeReceivables As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Parsing these boxes without an explicit culture uses the current one, so the same text can
    ''' yield different amounts on machines that use a comma as the decimal separator.
    ''' </summary>
    Friend WithEvents txtProvisionsTradeReceivables As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarToelichtingHandelsVorderingen As System.Windows.Controls.Button
    Friend WithEvents txtTradeReceivablesFiscal As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenAP As System.Windows.Controls.Button
    Friend WithEvents txtShortTermReceivablesShareholdersParticipants As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenDB As System.Windows.Controls.Button
    Friend WithEvents txtShortTermReceivablesParticipatingInterestsAffiliatedCompanies As System.Windows.Controls.TextBox
    ''' <summary>
    ''' WPF controls belong to the thread that created them, so code running on another thread has
    ''' to go through the Dispatcher before it touches this or any other control field.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieKortlopendeVorderingenOL As System.Windows.Controls.Button

#Region "Calculated properties"

#End Region

#Region "Public methods"

#End Region

#Region "Private methods"

#End Region

#Region "Event handlers"

#End Region

End Class
End Namespace
