' Declares, for one partial window class, the references to the controls of a single tab: two
' radio buttons, text boxes for entry, text blocks for display text, navigation buttons, a scroll
' viewer and a grid. Every field is Friend and WithEvents, so other code in the assembly can reach
' the controls, and any Handles clause naming a field binds to whichever instance that field
' holds. Implementing IComponentConnector and IStyleConnector is how the WPF XAML loader hands
' named elements and style events back to the class, so these fields stay Nothing until the
' window's markup has been loaded.
Imports System.ComponentModel
Imports System.Windows

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window
    Implements INotifyPropertyChanged
    Implements Markup.IComponentConnector, Markup.IStyleConnector

    ''' <summary>
    ''' Reassigning a WithEvents field detaches every handler declared with Handles from the old
    ''' control and attaches it to the new one, and assigning Nothing only detaches them, so
    ''' replacing a control at run time keeps its event wiring.
    ''' </summary>
    Friend WithEvents tabWenv As System.Windows.Controls.TabItem
    ''' <summary>
    ''' These are RadioButtons, so code reading them should test IsChecked, whose type is
    ''' Nullable(Of Boolean); a Nothing value has to be handled as well as True and False.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As System.Windows.Controls.RadioButton
    Friend WithEvents chkWenvVorige As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' TextBlocks such as this one only show text, unlike the TextBox fields, whose Text property
    ''' is a String that must be parsed before it can be used in any arithmetic.
    ''' </summary>
    Friend WithEvents txtInfoWenvFiscComm As System.Windows.Controls.TextBlock
    Friend WithEvents scrWenv As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdWenv As System.Windows.Controls.Grid
    ''' <summary>
    ''' Button fields raise Click; handlers attach with Handles followed by the field name, so
    ''' renaming a field means renaming it in every Handles clause too, or the handler silently
    ''' stops receiving the event.
    ''' </summary>
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtNetRevenue As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtCapitalisedProductionCosts As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtOperatingIncomeOther As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As System.Windows.Controls.Button
    Friend WithEvents txtPrivateUseOwnBusiness As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtCostsRawMaterialsConsumables As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As System.Windows.Controls.Button
    Friend WithEvents txtWagesSalariesSocialSecurityCharges As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As System.Windows.Controls.Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As System.Windows.Controls.Button
    Friend WithEvents txtChangesInValueIntangibleAssetsPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentCurrentAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As System.Windows.Controls.Button
    Friend WithEvents txtOperatingExpensesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtOperatingResult As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As System.Windows.Controls.Button
    Friend WithEvents txtIncomeReceivablesNoncurrentSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentPropertiesRevaluations As System.Windows.Controls.TextBox
    Friend WithEvents txtRevaluationReserveRelease As System.Windows.Controls.TextBox
    Friend WithEvents txtGovernmentGrants As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentebaten As System.Windows.Controls.Button
    Friend WithEvents txtInterestIncomeRelatedIncome As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentelasten As System.Windows.Controls.Button
    Friend WithEvents txtInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtChangesValueFinancialAssetsSecurities As System.Windows.Controls.TextBox
    Friend WithEvents txtForeignCurrencyExchangeDifferences As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Info TextBlocks are declared next to the TextBox with the same suffix, here
    ''' ResultBeforeTaxOrdinaryActivities, pairing a display text with its entry box.
    ''' </summary>
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoWenv1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As System.Windows.Controls.Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As System.Windows.Controls.Button
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As System.Windows.Controls.TextBox
    Friend WithEvents txtShareInResultsPartners As System.Windows.Controls.TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As System.Windows.Controls.Button
    Friend WithEvents txtShareInResultsParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAfterTax As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatNaBelastingen As System.Windows.Controls.Button
    Friend WithEvents txtResultAfterTax As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTotalResult As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotalResult As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As System.Windows.Controls.Button
    Friend WithEvents txtResultAttributableNoncontrollingInterest As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This final TextBlock has no TextBox with a matching suffix declared after it in this part of
    ''' the class.
    ''' </summary>
    Friend WithEvents txtInfoNetResultAfterTax As System.Windows.Controls.TextBlock

End Class
End Namespace
