' Declares the buttons and text boxes of a WPF window as fields of this partial class, so that
' other code in the class and assembly can reach the named elements of the window's markup. The
' class implements IComponentConnector and IStyleConnector, the WPF interfaces through which
' loaded XAML hands named elements, including those inside styles or templates, to the object. The
' fields come in groups: one or two buttons, then the text boxes for related figures. No field is
' assigned here, so each stays Nothing until the window's content is connected.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window
    Implements IComponentConnector, IStyleConnector

    ''' <summary>
    ''' Friend makes each control reachable from any code in the assembly. WithEvents means any
    ''' handler declared with Handles on one of these fields is detached from the old control and
    ''' attached to the new one whenever the field is assigned.
    ''' </summary>
    Friend WithEvents cmdWenvNaarToelichtingLonenEnSalarissen As Button
    ''' <summary>
    ''' A text box exposes its content only as a String through Text, so a figure read from any of
    ''' these boxes must be parsed before arithmetic and formatted back before display.
    ''' </summary>
    Friend WithEvents txtSalariesAndBenefitsDirectors As TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As TextBox
    Friend WithEvents txtSalariesWagesByNature As TextBox
    Friend WithEvents cmdWenvNaarToelichtingSocialeLasten As Button
    Friend WithEvents txtSocialSecurityContributionsByNature As TextBox
    Friend WithEvents cmdWenvNaarToelichtingAfschrijvingenIvaMva As Button
    Friend WithEvents cmdWenvNaarGrondslagenAfschrijvingenIva As Button
    ''' <summary>
    ''' Code that touches these fields before the markup has been connected, such as in a
    ''' constructor before loading, meets Nothing and fails with a NullReferenceException.
    ''' </summary>
    Friend WithEvents txtDepreciationsExpensesIntangibleAssets As TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As TextBox
    Friend WithEvents txtOtherDepreciationsTangibleAssets As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAfschrijvingenMva As Button
    Friend WithEvents txtDepreciationsExpensesTangibleAssets As TextBox
    Friend WithEvents txtTotalDepreciations As TextBox
    Friend WithEvents cmdWenvNaarToelichtingOverigeWaardeveranderingIvaMva As Button
    Friend WithEvents txtValuationChangeTangibleAndIntangibleFixedAssets As TextBox
    Friend WithEvents cmdWenvNaarToelichtingBijzondereWaardeverminderingVlottendeTallano As Button
    Friend WithEvents txtImpairmentNonCurrentAssets As TextBox
    Friend WithEvents cmdWenvNaarToelichtingOverigeBedrijfskosten As Button
    Friend WithEvents txtOperatingExpenses As TextBox
    Friend WithEvents txtCarAndTransportCostsFiscal As TextBox
    Friend WithEvents txtAdministrationCosts As TextBox
    Friend WithEvents txtRentalCosts As TextBox
    Friend WithEvents txtOperationalLeaseCosts As TextBox
    Friend WithEvents txtOtherAccommodationCosts As TextBox
    Friend WithEvents txtOtherEmployeeExpenses As TextBox
    Friend WithEvents txtSalesCostsFiscal As TextBox
    Friend WithEvents txtManagementFee As TextBox
    Friend WithEvents txtFranchiseFee As TextBox
    Friend WithEvents txtOtherCostPrice As TextBox
    Friend WithEvents txtOtherCosts As TextBox
    Friend WithEvents txtOtherBusinessCosts As TextBox
    Friend WithEvents cmdWenvNaarToelichtingSomDerKosten As Button
    Friend WithEvents txtTotalBusinessCosts As TextBox
    Friend WithEvents cmdWenvNaarToelichtingWaardeveranderingenVorderingen As Button
    Friend WithEvents txtReceivablesValuationDecreaseFiscal As TextBox
    Friend WithEvents txtSecuritiesValuationDecreaseFiscal As TextBox
    Friend WithEvents txtSecuritiesValuationIncreaseFiscal As TextBox
    Friend WithEvents txtValuationIncreaseReceivablesFiscal As TextBox
    Friend WithEvents txtValuationReceivables As TextBox
    Friend WithEvents cmdWenvNaarToelichtingOpbrengstenVorderingen As Button
    Friend WithEvents txtRevenuesReveivablesTotal As TextBox
    Friend WithEvents cmdWenvNaarToelichtingAndereRentebaten As Button
    Friend WithEvents txtInterestSimilarIncome As TextBox
    Friend WithEvents cmdWenvNaarToelichtingAndereRentelasten As Button
    Friend WithEvents txtInterestSimilarExpenses As TextBox
    ''' <summary>
    ''' Renaming any of these fields must keep it matching the element name in the markup, or the
    ''' connection step has no field to fill.
    ''' </summary>
    Friend WithEvents txtProfitLossBeforeTax As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBelastingen As Button
    Friend WithEvents cmdWenvNaarToelichtingBelastingen As Button
    Friend WithEvents txtIncomeTaxExpenseIncomeOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As Button
    Friend WithEvents cmdWenvNaarToelichtingAandeelResultaatDeelnemingen As Button
    Friend WithEvents txtShareResultsSubsidiariesTotal As TextBox
    Friend WithEvents txtNetProfitLossOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneBatenEnLasten As Button
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoneBatenEnLasten As Button
    Friend WithEvents txtExtraordinaryIncomeBusinessTotalFiscal As TextBox
    Friend WithEvents txtExtraordinaryExpenditureBusinessTotalFiscal As TextBox
    Friend WithEvents txtExtraordinaryItemsIncomeExpenseBeforeTax As TextBox
    ''' <summary>
    ''' The last field of the class, at the end of the last group.
    ''' </summary>
    Friend WithEvents txtTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense As TextBox
End Class
End Namespace
