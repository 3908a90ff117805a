' Declares the controls of a WPF window for one part of a partial class: popups, grids and text
' boxes, grouped by line item. Most groups end in a separate total box. The fields hold no values
' and run no logic of their own. Each is Friend WithEvents, so other parts of the class can attach
' handlers through Handles clauses, and code in the same assembly can read or replace them. A
' field stays Nothing until it is assigned, and assigning a new control moves any Handles-bound
' handlers over to it.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' This grid holds four trade-payables boxes, split into 30, 60, 90 and above 90 days, followed
    ''' by a total box. The total is a separate control, and nothing in these declarations keeps it
    ''' equal to the sum of the four bands.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid

    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' The Popup type comes from System.Windows.Controls.Primitives, unlike the grids and text
    ''' boxes, which come from System.Windows.Controls.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid

    ''' <summary>
    ''' Construction-contract revenue, rental revenue and remaining operating income are declared
    ''' ahead of their own total box.
    ''' </summary>
    Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox

    Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox

    Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid

    Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherExternalCosts As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingWenVLonenEnSalarissen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingWenVLonenEnSalarissen As System.Windows.Controls.Grid

    Friend WithEvents txtSalariesAndBenefitsDirectors As System.Windows.Controls.TextBox

    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingWenvLonenEnSalarissenTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Six amortisation and depreciation boxes, covering intangible assets, property, machinery,
    ''' transport and other tangible assets, are followed by one total box.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid

    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox

    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox

    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox

    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherDepreciationsTangibleAssets As System.Windows.Controls.TextBox

    Friend WithEvents txtDepreciationTangibleAssets As System.Windows.Controls.TextBox

    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' The impairment group has four boxes, one charge and one reversal each for intangible and
    ''' tangible assets. Unlike the groups above, no total box is declared for it.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid

    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox

    Friend WithEvents txtImpairmentTangibleAssets As System.Windows.Controls.TextBox

    Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox

    Friend WithEvents txtImpairmentTangibleAssetsReversal As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Twelve boxes cover other operating cost categories, and this group also has no total box.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Grid

    Friend WithEvents txtOperationalExpenses As System.Windows.Controls.TextBox

    Friend WithEvents txtExpensesResearchAndDevelopment As System.Windows.Controls.TextBox

    Friend WithEvents txtCarAndTransportCosts As System.Windows.Controls.TextBox

    Friend WithEvents txtOperationalLeaseCosts As System.Windows.Controls.TextBox

    Friend WithEvents txtAdministrationCosts As System.Windows.Controls.TextBox

    Friend WithEvents txtRentalCosts As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherAccommodationCosts As System.Windows.Controls.TextBox

    Friend WithEvents txtSalesRelatedExpenses As System.Windows.Controls.TextBox

    Friend WithEvents txtFranchiseFee As System.Windows.Controls.TextBox

    Friend WithEvents txtManagementFee As System.Windows.Controls.TextBox

    Friend WithEvents txtEmployeeBenefitsOther As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherCosts As System.Windows.Controls.TextBox

    Friend WithEvents grdPopupToelichtingWenVRentebaten As System.Windows.Controls.Grid

    ''' <summary>
    ''' This one is a TextBlock rather than a TextBox, so it shows text the user cannot edit. It is
    ''' declared together with the interest-income boxes that follow.
    ''' </summary>
    Friend WithEvents txtInfoInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtInterestIncomeRelatedIncomeGroupCompanies As System.Windows.Controls.TextBox

    Friend WithEvents txtOtherInterestSimilarIncome As System.Windows.Controls.TextBox

    ''' <summary>
    ''' No text boxes are declared after this last grid.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingWenVRentelasten As System.Windows.Controls.Grid

End Class
End Namespace
