Imports Microsoft.Win32
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup
Imports BRANODEX.Services
Imports System.ServiceModel

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow

    Inherits Window

    ''' <summary>
    ''' Friend WithEvents lets any Handles clause on these controls follow the field, so assigning a
    ''' new instance moves those handlers to it and setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents tabWenv As TabItem
    ''' <summary>
    ''' These two are RadioButtons, not CheckBoxes: checking one clears the other when they share a
    ''' GroupName or, without one, the same parent panel.
    ''' </summary>
    Friend WithEvents chkWenvHuidige As RadioButton
    ''' <summary>
    ''' RadioButton.IsChecked is a nullable Boolean inherited from ToggleButton, so code that reads
    ''' it must compare with True or handle Nothing rather than use it directly as a Boolean.
    ''' </summary>
    Friend WithEvents chkWenvVorige As RadioButton
    ''' <summary>
    ''' The txtInfo fields are TextBlocks, so they only display text and take no input, unlike the
    ''' TextBox fields that hold the amounts.
    ''' </summary>
    Friend WithEvents txtInfoWenvFiscComm As TextBlock
    ''' <summary>
    ''' A ScrollViewer holds a single Content element, so everything it scrolls has to sit inside
    ''' one panel placed as that content.
    ''' </summary>
    Friend WithEvents scrWenv As ScrollViewer
    ''' <summary>
    ''' Controls in a Grid are placed by the Grid.Row and Grid.Column attached properties, so moving
    ''' or adding a control in code means setting those values and, where needed, adding
    ''' RowDefinitions.
    ''' </summary>
    Friend WithEvents grdWenv As Grid
    ''' <summary>
    ''' A Button raises Click both for a mouse click and for keyboard activation, and it raises none
    ''' while IsEnabled is False.
    ''' </summary>
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsopbrengsten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfsopbrengsten As Button
    ''' <summary>
    ''' TextBox.Text is always a String, so any amount read from these boxes has to be parsed to a
    ''' number before it can be added up, and that parse can fail on non-numeric text.
    ''' </summary>
    Friend WithEvents txtNetRevenue As TextBox
    Friend WithEvents txtChangesConstructionContracts As TextBox
    Friend WithEvents txtChangesInventoriesWorkInProgress As TextBox
    Friend WithEvents txtCapitalisedProductionCosts As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As Button
    Friend WithEvents txtOperatingIncomeOther As TextBox
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As Button
    Friend WithEvents txtPrivateUseOwnBusiness As TextBox
    Friend WithEvents txtOperatingIncome As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfskosten As Button
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As Button
    Friend WithEvents txtCostsRawMaterialsConsumables As TextBox
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As Button
    Friend WithEvents txtWagesSalariesSocialSecurityCharges As TextBox
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As Button
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As TextBox
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As Button
    Friend WithEvents txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As Button
    Friend WithEvents txtChangesInValueIntangibleAssetsPropertyPlantEquipment As TextBox
    Friend WithEvents txtImpairmentCurrentAssets As TextBox
    ''' <summary>
    ''' As with the other Button fields, this button and the TextBox after it are separate fields,
    ''' and nothing in the declarations ties one to the other.
    ''' </summary>
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As Button
    Friend WithEvents txtOperatingExpensesOther As TextBox
    Friend WithEvents txtOperatingExpenses As TextBox
    Friend WithEvents txtOperatingResult As TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As Button
    Friend WithEvents txtIncomeReceivablesNoncurrentSecurities As TextBox
    Friend WithEvents txtInvestmentPropertiesRevaluations As TextBox
    Friend WithEvents txtRevaluationReserveRelease As TextBox
    Friend WithEvents txtGovernmentGrants As TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentebaten As Button
    Friend WithEvents txtInterestIncomeRelatedIncome As TextBox
    Friend WithEvents cmdWenvNaarToelichtingRentelasten As Button
    Friend WithEvents txtInterestExpensesRelatedExpenses As TextBox
    Friend WithEvents txtChangesValueFinancialAssetsSecurities As TextBox
    Friend WithEvents txtForeignCurrencyExchangeDifferences As TextBox
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As TextBlock
    ''' <summary>
    ''' TextChanged fires for every edit, including a Text assignment made in code, so a handler
    ''' that writes into other boxes triggers their own TextChanged handlers in turn.
    ''' </summary>
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As TextBox
    Friend WithEvents txtInfoWenv1 As TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As Button
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As TextBox
    Friend WithEvents txtShareInResultsPartners As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As Button
    Friend WithEvents txtShareInResultsParticipatingInterests As TextBox
    Friend WithEvents txtInfoResultAfterTax As TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatNaBelastingen As Button
    Friend WithEvents txtResultAfterTax As TextBox
    Friend WithEvents txtInfoTotalResult As TextBlock
    ''' <summary>
    ''' Setting IsReadOnly on a TextBox blocks typing but still lets the user select and copy the
    ''' text, whereas IsEnabled False blocks both.
    ''' </summary>
    Friend WithEvents txtTotalResult As TextBox
    Friend WithEvents txtInfoResultAttributableNoncontrollingInterest As TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As Button
    Friend WithEvents txtResultAttributableNoncontrollingInterest As TextBox
    ''' <summary>
    ''' Being Friend, every field here can be read or replaced by any code in the same assembly, not
    ''' only by this window.
    ''' </summary>
    Friend WithEvents txtInfoNetResultAfterTax As TextBlock
End Class
End Namespace
