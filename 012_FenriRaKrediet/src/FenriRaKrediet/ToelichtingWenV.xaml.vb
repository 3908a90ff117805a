Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents makes the field act as a property whose setter detaches Handles-clause handlers
    ''' from the old control and attaches them to the new one, so swapping the control keeps those
    ''' handlers wired. Until a value is assigned the field is Nothing, and touching it raises a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
    ''' <summary>
    ''' Friend makes these controls reachable from anywhere in the assembly, so renaming or retyping
    ''' one can break code outside this window.
    ''' </summary>
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The four ageing boxes are declared in rising order of days, and the Totaal box after them
    ''' closes the group that began with the Grid above.
    ''' </summary>
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Every field ending in Totaal is a TextBox, so it accepts typed input and can raise
    ''' TextChanged like the entry boxes in its group.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid
    ''' <summary>
    ''' The Info fields are TextBlocks, not TextBoxes. A TextBlock has no TextChanged event, so a
    ''' Handles clause for text input cannot target them. Only the TextBox beside each one raises
    ''' input events.
    ''' </summary>
    Friend WithEvents txtInfoOtherOperatingIncomeDisclosure As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Each Info TextBlock in this window sits directly before the TextBox whose name repeats it
    ''' without the Info prefix. That naming pairing is the only link the declarations show.
    ''' </summary>
    Friend WithEvents txtOtherOperatingIncomeDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox
    Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This group has no Info TextBlock, unlike the groups before and after it, so it declares only
    ''' entry boxes and a Totaal box.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid
    Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherExternalCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingWenVLonenEnSalarissen As System.Windows.Controls.Grid
    ''' <summary>
    ''' This group holds three Info and TextBox pairs, then the employees box, which has no Info
    ''' partner.
    ''' </summary>
    Friend WithEvents txtInfoWagesSalariesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtWagesSalariesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSalariesAndBenefitsDirectors As System.Windows.Controls.TextBlock
    Friend WithEvents txtSalariesAndBenefitsDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSalariesAndBenefitsPartners As System.Windows.Controls.TextBlock
    Friend WithEvents txtSalariesAndBenefitsPartners As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvLonenEnSalarissenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtInfoDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' After the disclosure pair, the intangible amortisation box comes first. The tangible
    ''' depreciation boxes follow in the order immovable property, machinery and fittings,
    ''' transportation, then other.
    ''' </summary>
    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherDepreciationsTangibleAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This box comes after the four specific tangible depreciation boxes rather than before them.
    ''' Any code that walks these fields in declaration order sees it last in its run.
    ''' </summary>
    Friend WithEvents txtDepreciationTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtInfoImpairmentIntangibleAssetsTangibleAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtImpairmentIntangibleAssetsTangibleAssetsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssets As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The two reversal boxes mirror the two impairment boxes above them, intangible first and
    ''' tangible second.
    ''' </summary>
    Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Grid
    ''' <summary>
    ''' This last group follows the same Grid, Info TextBlock and disclosure TextBox opening as the
    ''' groups above.
    ''' </summary>
    Friend WithEvents txtInfoOtherOperatingExpensesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOtherOperatingExpensesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Seven cost boxes follow the disclosure pair, ending with the other accommodation costs box,
    ''' which is the last control this part of the class declares.
    ''' </summary>
    Friend WithEvents txtOperationalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtCarAndTransportCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOperationalLeaseCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtAdministrationCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherAccommodationCosts As System.Windows.Controls.TextBox

End Class
End Namespace
