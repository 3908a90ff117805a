Namespace PM_CalnoTec
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window
    
    '''<summary>
    '''cmdWenvNaarToelichtingWijzigingVoorraad Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingWijzigingVoorraad As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtChangesInventoriesFinishedGoodsWorkProgress Name field
    '''</summary>
    Friend WithEvents txtChangesInventoriesFinishedGoodsWorkProgress As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingGeactiveerdeProductie Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingGeactiveerdeProductie As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtCapitalisedProductionCosts Name field
    '''</summary>
    Friend WithEvents txtCapitalisedProductionCosts As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvSpecificatieOverigeBedrijfsopbrengsten Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfsopbrengsten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtOtherOperatingIncome Name field
    '''</summary>
    Friend WithEvents txtOtherOperatingIncome As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingPriveGebruikEigenBedrijf Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingPriveGebruikEigenBedrijf As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtPrivateUseOwnBusiness Name field
    '''</summary>
    Friend WithEvents txtPrivateUseOwnBusiness As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtOperatingIncome Name field
    '''</summary>
    Friend WithEvents txtOperatingIncome As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingBedrijfskosten Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingBedrijfskosten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''cmdWenvNaarToelichtingKostenGrondstoffen Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingKostenGrondstoffen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtCostsRawMaterials Name field
    '''</summary>
    Friend WithEvents txtCostsRawMaterials As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvSpecificatieKostenUitbesteedWerk Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieKostenUitbesteedWerk As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtCostsOutsourcedWorkOtherExternalExpenses Name field
    '''</summary>
    Friend WithEvents txtCostsOutsourcedWorkOtherExternalExpenses As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarGrondslagenLonenEnSalarissen Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarGrondslagenLonenEnSalarissen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''cmdWenvSpecificatieLonenEnSalarissen Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieLonenEnSalarissen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtWagesSalaries Name field
    '''</summary>
    Friend WithEvents txtWagesSalaries As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingSocialeLasten Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingSocialeLasten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtSocialSecurityContributions Name field
    '''</summary>
    Friend WithEvents txtSocialSecurityContributions As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingPensioenlasten Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingPensioenlasten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtPensionCosts Name field
    '''</summary>
    Friend WithEvents txtPensionCosts As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvSpecificatieAfschrijvingenIvaMva Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieAfschrijvingenIvaMva As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtDepreciationTangibleAssetsAmortisationIntangibleAssets Name field
    '''</summary>
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssets As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvSpecificatieOverigeWaardeveranderingIvaMva Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieOverigeWaardeveranderingIvaMva As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtImpairmentIntangibleAssetsTangibleAssets Name field
    '''</summary>
    Friend WithEvents txtImpairmentIntangibleAssetsTangibleAssets As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingBijzondereWaardeverminderingVlottendeTallano Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingBijzondereWaardeverminderingVlottendeTallano As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtImpairmentCurrentAssets Name field
    '''</summary>
    Friend WithEvents txtImpairmentCurrentAssets As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvSpecificatieOverigeBedrijfskosten Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieOverigeBedrijfskosten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtOtherOperatingExpenses Name field
    '''</summary>
    Friend WithEvents txtOtherOperatingExpenses As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtOperatingExpenses Name field
    '''</summary>
    Friend WithEvents txtOperatingExpenses As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarGrondslagenBedrijfsresultaat Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarGrondslagenBedrijfsresultaat As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtOperatingResult Name field
    '''</summary>
    Friend WithEvents txtOperatingResult As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtGrossMargin Name field
    '''</summary>
    Friend WithEvents txtGrossMargin As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingOpbrengstenVorderingen Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingOpbrengstenVorderingen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtIncomeSecuritiesReceivablesNonCurrent Name field
    '''</summary>
    Friend WithEvents txtIncomeSecuritiesReceivablesNonCurrent As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtInvestmentPropertyRevaluations Name field
    '''</summary>
    Friend WithEvents txtInvestmentPropertyRevaluations As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtRevaluationReserveRelease Name field
    '''</summary>
    Friend WithEvents txtRevaluationReserveRelease As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtGovernmentGrants Name field
    '''</summary>
    Friend WithEvents txtGovernmentGrants As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvSpecificatieRentebaten Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieRentebaten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtInterestIncomeRelatedIncome Name field
    '''</summary>
    Friend WithEvents txtInterestIncomeRelatedIncome As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvSpecificatieRentelasten Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieRentelasten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtInterestExpensesRelatedExpenses Name field
    '''</summary>
    Friend WithEvents txtInterestExpensesRelatedExpenses As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingWaardeveranderingenFvaEnEffecten Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingWaardeveranderingenFvaEnEffecten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtRevaluationFinancialAssetsSecurities Name field
    '''</summary>
    Friend WithEvents txtRevaluationFinancialAssetsSecurities As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtInfoResultBeforeTaxOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivities As Global.System.Windows.Controls.TextBlock
    
    '''<summary>
    '''txtResultBeforeTaxOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtResultBeforeTaxOrdinaryActivities As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtInfoIncomeTaxExpenseOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtInfoIncomeTaxExpenseOrdinaryActivities As Global.System.Windows.Controls.TextBlock
    
    '''<summary>
    '''cmdWenvNaarToelichtingBelastingen Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingBelastingen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtIncomeTaxExpenseOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtIncomeTaxExpenseOrdinaryActivities As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarGrondslagenAandeelResultaatDeelnemingen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''cmdWenvSpecificatieAandeelResultaatDeelnemingen Name field
    '''</summary>
    Friend WithEvents cmdWenvSpecificatieAandeelResultaatDeelnemingen As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtShareInResultsSubsidiariesParticipatingInterests Name field
    '''</summary>
    Friend WithEvents txtShareInResultsSubsidiariesParticipatingInterests As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtInfoResultAfterTaxOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivities As Global.System.Windows.Controls.TextBlock
    
    '''<summary>
    '''cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefening As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''txtResultAfterTaxOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtResultAfterTaxOrdinaryActivities As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtInfoResultOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtInfoResultOrdinaryActivities As Global.System.Windows.Controls.TextBlock
    
    '''<summary>
    '''txtResultOrdinaryActivities Name field
    '''</summary>
    Friend WithEvents txtResultOrdinaryActivities As Global.System.Windows.Controls.TextBox
    
    '''<summary>
    '''cmdWenvNaarGrondslagenBuitengewoneBatenEnLasten Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarGrondslagenBuitengewoneBatenEnLasten As Global.System.Windows.Controls.Button
    
    '''<summary>
    '''cmdWenvNaarToelichtingBuitengewoneBaten Name field
    '''</summary>
    Friend WithEvents cmdWenvNaarToelichtingBuitengewoneBaten As Global.System.Windows.Controls.Button
    
End Class
End Namespace
