' Declares the named controls of a window that collects detailed breakdowns of balance-sheet and
' profit-and-loss figures, each breakdown kept in a Popup with a Grid of text boxes. Most groups
' end with a total text box after their component boxes. Every control is a Friend WithEvents
' field, so handlers in another part of this partial class can bind to it through Handles clauses,
' and other code in the assembly can read or fill the boxes directly. Assigning a different
' control to one of these fields moves its Handles-bound handlers to the new control.
Imports System.Windows.Controls.Primitives

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Receivables come in two sets, each closed by its own total box: intercompany and bad-debt
    ''' provision before the first total, then ageing buckets of 30, 60, 90 and above 90 days before
    ''' the second.
    ''' </summary>
    Friend WithEvents txtTradeReceivablesIntercompany As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesProvisionBadDebts As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' From here each breakdown repeats one layout: a Popup, a Grid named after it, the component
    ''' boxes, then a total box, so a new breakdown added in the same order stays easy to match with
    ''' its group.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Grid
    Friend WithEvents txtOrdinaryShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPriorityShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPreferentShares As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Provisions are split into an operational and a non-operational part with one total.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtNotOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
    ''' <summary>
    ''' Payables use the same four ageing buckets as the receivables but have only one total box.
    ''' </summary>
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid
    ''' <summary>
    ''' Other operating income has three parts: construction-contract revenue, rental revenue and a
    ''' remaining-income box.
    ''' </summary>
    Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox
    Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid
    ''' <summary>
    ''' Outsourced work and other external costs share a single total.
    ''' </summary>
    Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox
    Friend WithEvents txtExternalCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Grid
    ''' <summary>
    ''' Personnel costs have two sets with separate totals: wages, social security, pension and
    ''' other benefits, then a split between directors and employees.
    ''' </summary>
    Friend WithEvents txtWagesSalaries As System.Windows.Controls.TextBox
    Friend WithEvents txtSocialSecurityContributions As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtEmployeeBenefitsExpensesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtSalariesAndBenefitsDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal2 As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
    ''' <summary>
    ''' Amortisation of intangible assets and depreciation of several tangible asset classes feed
    ''' one total box.
    ''' </summary>
    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOtherDepreciation As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
    ''' <summary>
    ''' This group lists impairments and their reversals for intangible and tangible assets, and no
    ''' total box is declared among its fields.
    ''' </summary>
    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentTangibleAssetsReversal As System.Windows.Controls.TextBox

End Class
End Namespace
