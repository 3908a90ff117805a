#Region "Imports"
Imports System.Data.OleDb
Imports System.Windows.Threading
Imports BRANODEX.CompositeControls.Transaction
Imports BRANODEX.CompositeControls
Imports BRANODEX.CompositeControls.Template
Imports BRANODEX.CompositeControls.Orders
Imports BRANODEX.CompositeControls.ErrorNote
Imports BRANODEX.CompositeControls.Reference
Imports BRANODEX.Controls
Imports BRANODEX.Controls.Charts
Imports BRANODEX.Controls.Templates
#End Region

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning another control to a field
    ''' moves every such handler to the new instance, and while a field is Nothing no handler fires.
    ''' </summary>
    Friend WithEvents cmdBalansTerugNaarPassiva As System.Windows.Controls.Button
    ''' <summary>
    ''' Despite the chk prefix these are RadioButton controls, so code must read IsChecked, which is
    ''' a nullable Boolean rather than a plain Boolean.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' A WPF RadioButton is cleared by another only when both share a GroupName, or sit in the same
    ''' parent panel with no GroupName set. When the selection moves between this pair, one button
    ''' raises Unchecked and the other raises Checked.
    ''' </summary>
    Friend WithEvents chkWenvVorige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' Fields with the txtInfo prefix are TextBlock, not TextBox. They show text but have no
    ''' editing members such as IsReadOnly or SelectionStart.
    ''' </summary>
    Friend WithEvents txtInfoWenvFiscComm As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A click on one of these buttons reaches its Handles method only after that Button instance
    ''' has been assigned to the field.
    ''' </summary>
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As System.Windows.Controls.Button
    ''' <summary>
    ''' A TextBox exposes its value only as a String, so amounts must be parsed. An empty or
    ''' non-numeric entry has to be handled before any total is computed from these fields.
    ''' </summary>
    Friend WithEvents txtNetRevenue As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Every field declared here is Nothing until it is assigned, so reading Text through a field
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents txtChangesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtCapitalisedProductionCosts As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As System.Windows.Controls.Button
    ''' <summary>
    ''' A TextBox raises TextChanged both when the user types and when code sets Text. A handler
    ''' that writes into another of these boxes therefore also triggers that box's own TextChanged
    ''' handler, if it has one.
    ''' </summary>
    Friend WithEvents txtOperatingIncomeOther As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As System.Windows.Controls.Button
    Friend WithEvents txtPrivateUseOwnBusiness As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or overwrite these controls. A value
    ''' shown in a box such as this one can therefore change from outside this class, as well as by
    ''' typing unless IsReadOnly is set.
    ''' </summary>
    Friend WithEvents txtOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtCostsRawMaterialsConsumables As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Setting IsEnabled to False on a button stops its Click from firing. This blocks one of these
    ''' actions without removing its handler.
    ''' </summary>
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As System.Windows.Controls.Button
    Friend WithEvents txtEmployeeBenefitsExpenses As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As System.Windows.Controls.Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtChangesInValueIntangibleTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentCurrentAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtOperatingExpensesOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Decimal.Parse throws FormatException on text that is not a number, while Decimal.TryParse
    ''' returns False and yields zero. Both use the current culture by default. For example,
    ''' "1.234,5" gives 1234.5 under a Dutch culture but fails under the invariant culture.
    ''' </summary>
    Friend WithEvents txtOperatingExpenses As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The default number style for Decimal parsing accepts a leading minus sign but not
    ''' parentheses. A negative amount typed as "-500" parses, while "(500)" fails unless
    ''' NumberStyles.AllowParentheses is passed.
    ''' </summary>
    Friend WithEvents txtOperatingResult As System.Windows.Controls.TextBox
    Friend WithEvents txtIncomeReceivablesNoncurrentSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentPropertyRevaluations As System.Windows.Controls.TextBox
    Friend WithEvents txtRevaluationReserveRelease As System.Windows.Controls.TextBox
    Friend WithEvents txtGovernmentGrants As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentebaten As System.Windows.Controls.Button
    Friend WithEvents txtInterestIncomeRelatedIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentelasten As System.Windows.Controls.Button
    Friend WithEvents txtInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesValueReceivablesNoncurrentSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtForeignCurrencyExchangeDifferences As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A TextBlock takes no keyboard focus and has no TextChanged event. Any code that must react
    ''' to a change in its content has to do so where its Text is set.
    ''' </summary>
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen As System.Windows.Controls.Button
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsPartners As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As System.Windows.Controls.Button
    Friend WithEvents txtShareInResultsParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As System.Windows.Controls.Button
    ''' <summary>
    ''' IsReadOnly on a TextBox blocks only user edits. Selection and copying still work, code can
    ''' still set Text, and TextChanged still fires for such assignments.
    ''' </summary>
    Friend WithEvents txtResultAfterTaxOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoonResultaat As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneBaten As System.Windows.Controls.Button
    Friend WithEvents txtExtraordinaryIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneLasten As System.Windows.Controls.Button
    ''' <summary>
    ''' The class is Partial, so these fields belong to the same class as its other parts and cannot
    ''' be declared again in another part. A Handles clause that names a field which no longer
    ''' exists fails to compile, so renaming a field here means renaming those clauses too.
    ''' </summary>
    Friend WithEvents txtExtraordinaryExpenses As System.Windows.Controls.TextBox

End Class
End Namespace
