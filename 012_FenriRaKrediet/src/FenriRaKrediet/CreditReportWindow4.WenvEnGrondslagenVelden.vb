' Declares WPF controls for the CreditReportWindow4 window as Friend WithEvents fields, and holds
' no logic of its own. Because the class is Partial, these fields belong to the same class as
' every other CreditReportWindow4 declaration, so any part can read them or handle their events.
' WithEvents lets methods in the class bind to a control's events with a Handles clause. Assigning
' a new control to the field moves those bindings to it. Each field is Nothing until something
' assigns it, so using a control before then raises a NullReferenceException.
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window


    ''' <summary>
    ''' Friend scope makes these controls reachable from any code in the same assembly. Renaming a
    ''' field or changing its type breaks every Handles clause and every reference that uses it.
    ''' </summary>
    Friend WithEvents txtImpairmentCurrentAssets As TextBox
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As Button
    Friend WithEvents txtOperatingExpenses As TextBox
    Friend WithEvents txtOperatingResult As TextBox
    Friend WithEvents txtIncomeReceivablesNonCurrentSecurities As TextBox
    Friend WithEvents txtInvestmentPropertyRevaluations As TextBox
    Friend WithEvents txtRevaluationReserveRelease As TextBox
    Friend WithEvents txtGovernmentGrants As TextBox
    Friend WithEvents cmdWenvSpecificatieRentebaten As Button
    Friend WithEvents cmdWenvSpecificatieRentelasten As Button
    Friend WithEvents txtRevaluationFinancialAssetsSecurities As TextBox
    ''' <summary>
    ''' Each txtInfo field is a TextBlock paired with a TextBox of the same name without the Info
    ''' prefix, so a rename has to be applied to both members of the pair.
    ''' </summary>
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen As Button
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As TextBlock
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As TextBox
    Friend WithEvents txtShareInResultsPartners As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As Button
    Friend WithEvents cmdWenvSpecificatieAandeelResultaatDeelnemingen As Button
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivities As TextBlock
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As Button
    Friend WithEvents txtResultAfterTaxOrdinaryActivities As TextBox
    Friend WithEvents txtInfoResultOrdinaryActivities As TextBlock
    Friend WithEvents txtResultOrdinaryActivities As TextBox
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoonResultaat As Button
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneBaten As Button
    Friend WithEvents txtExtraordinaryIncome As TextBox
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneLasten As Button
    Friend WithEvents txtExtraordinaryExpenses As TextBox
    Friend WithEvents txtInfoIncomeTaxExpenseExtraordinaryItems As TextBlock
    Friend WithEvents txtIncomeTaxExpenseExtraordinaryItems As TextBox
    Friend WithEvents txtResultAfterTaxExtraordinaryItems As TextBox
    Friend WithEvents txtResultExtraordinaryItems As TextBox
    Friend WithEvents cmdWenvNaarToelichtingResultaatAandeelDerden As Button
    Friend WithEvents txtResultAttributableNonControllingInterest As TextBox
    Friend WithEvents txtInfoNetResultAfterTax As TextBlock
    Friend WithEvents cmdWenvNaarGrondslagenResultaat As Button
    Friend WithEvents cmdWenvNaarToelichtingResultaat As Button
    Friend WithEvents txtNetResultAfterTax As TextBox
    Friend WithEvents txtInfoTotalResult As TextBlock
    Friend WithEvents txtTotalResult As TextBox
    ''' <summary>
    ''' From here on the fields are layout containers and Expanders rather than figure fields.
    ''' WithEvents lets the class handle an Expander's Expanded and Collapsed events by name.
    ''' </summary>
    Friend WithEvents tabGrondslagen As TabItem
    Friend WithEvents scrGrondslagen As ScrollViewer
    Friend WithEvents grdGrondslagen As Grid
    Friend WithEvents stpGrondslagen As StackPanel
    Friend WithEvents expGrondslagenAlgemeen As Expander
    Friend WithEvents txtInfoGeneralPolicies As TextBlock
    Friend WithEvents txtGeneralPolicies As TextBox
    Friend WithEvents txtInfoAccountingPoliciesBalanceSheet As TextBlock
    Friend WithEvents txtAccountingPoliciesBalanceSheet As TextBox
    Friend WithEvents txtInfoGeneralPoliciesGoingConcern As TextBlock
    Friend WithEvents txtGeneralPoliciesGoingConcern As TextBox
    Friend WithEvents txtInfoGeneralPoliciesLayoutOtherPresentationAspects As TextBlock
    Friend WithEvents txtGeneralPoliciesLayoutOtherPresentationAspects As TextBox
    Friend WithEvents txtInfoForeignCurrencyTranslationPolicy As TextBlock
    Friend WithEvents txtForeignCurrencyTranslationPolicy As TextBox
    Friend WithEvents expGrondslagenStelselwijzigingen As Expander
    Friend WithEvents txtInfoChangeAccountingPolicies As TextBlock
    Friend WithEvents txtChangeAccountingPolicies As TextBox
End Class
End Namespace
