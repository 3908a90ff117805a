' Declares, as fields of the CreditReportWindow3 window, the controls for a set of financial
' explanation entries. Each group has text boxes for individual amounts, followed by a box whose
' name ends in Totaal, and most groups are preceded by a Popup and a Grid that share the group's
' name. The fields are Friend WithEvents, so any method of the class can attach to their events
' through a Handles clause. Assigning a different control to one of these fields moves those
' handlers to the new instance. The declarations run in a fixed layout per group: popup, grid,
' detail boxes, total box, with Balans groups first and WenV groups after.
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Services.DataContracts
Imports FenriRaKrediet.ViewModels
Imports BRANODEX.Domain

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3

    Inherits Window

    ''' <summary>
    ''' The three share-type boxes and their total box have no Popup or Grid declared ahead of them,
    ''' unlike every group that follows.
    ''' </summary>
    Friend WithEvents txtOrdinaryShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPriorityShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPreferentShares As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' From here each group follows the pattern Popup, Grid with the matching name, detail boxes,
    ''' then the Totaal box; keeping that order and naming when adding a group makes the pairing
    ''' clear at a glance.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtNotOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The KortlopendeSchulden group holds four pairs of boxes, a short-term part of long-term
    ''' payables and a current account, one pair per counterparty. The counterparties are
    ''' shareholders and participating interests, group companies, other related parties, and credit
    ''' institutions. Each pair is followed by its own numbered total box, Totaal1 to Totaal4, so
    ''' the suffix identifies the pair.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Grid
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountShareholdersParticipatingInterests As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountGroupCompanies As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal2 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountOtherRelatedParties As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal3 As System.Windows.Controls.TextBox
    Friend WithEvents txtShortTermPartLongTermPayablesCreditInstitutions As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountCreditInstitutions As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansKortlopendeSchuldenTotaal4 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The WenV groups begin here and keep the same Popup, Grid, detail and total layout as the
    ''' Balans groups above.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfsopbrengsten As System.Windows.Controls.Grid
    Friend WithEvents txtRevenuesConstructionContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtRentalRevenues As System.Windows.Controls.TextBox
    Friend WithEvents txtRemainingOperatingIncome As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfsopbrengstenTotaal As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVKostenUitbesteedWerk As System.Windows.Controls.Grid
    Friend WithEvents txtOutsourcedWork As System.Windows.Controls.TextBox
    Friend WithEvents txtExternalCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvKostenUitbesteedWerkTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The Personeelskosten group has two blocks with separate totals: four expense kinds ending at
    ''' Totaal1, then managing and supervisory directors versus employees ending at Totaal2.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Grid
    Friend WithEvents txtWagesSalaries As System.Windows.Controls.TextBox
    Friend WithEvents txtSocialSecurityContributions As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtEmployeeBenefitsExpensesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtSalariesAndBenefitsManagingSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This group has six detail boxes, one for intangible amortisation and five for kinds of
    ''' tangible depreciation, followed by a single total box.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOtherDepreciation As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationTangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The OverigeWaardeveranderingIvaMva popup is the only Popup with no Grid or text boxes
    ''' declared after it.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Primitives.Popup

End Class
End Namespace
