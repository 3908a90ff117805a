' Holds references to the controls of a WPF window: a standalone text box and then a series of
' popups, each followed by a grid with a matching name and a run of text boxes. Every field is
' declared WithEvents, so any method in this class with a Handles clause naming one of them is
' attached to whatever control that field currently refers to. Because the fields are Friend,
' other code in the same assembly can read or replace these controls. The class also declares that
' it implements INotifyPropertyChanged, IComponentConnector and IStyleConnector.
Imports PM_CalnoTec.Domain
Imports PM_CalnoTec.Classes.Klant
Imports BRANODEX.CompositeControls.Popup.Tekst

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' This is the only text box here that is not preceded by its own popup and grid fields, so it
    ''' sits outside the grouped layout below.
    ''' </summary>
    Friend WithEvents txtToelichtingBalansAandelenkapitaalTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Starts the first popup group. Most groups follow the same order: a Popup, a Grid with the
    ''' same name plus a grd prefix, the detail text boxes, and then a text box whose name ends in
    ''' Totaal.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' Because the field is WithEvents, assigning a different Grid moves any Handles-bound handlers
    ''' from the old object to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents grdPopupToelichtingBalansOverigeVoorzieningen As System.Windows.Controls.Grid
    Friend WithEvents txtOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtNotOperationalProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeVoorzieningenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' In this group the four detail boxes come before the Totaal box, so new boxes for the group
    ''' belong before that last field to keep the pattern.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansHandelscrediteuren As System.Windows.Controls.Grid
    Friend WithEvents txtTradePayablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradePayablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelscrediteurenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike the single-total groups, this group repeats its pattern four times.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingBalansKortlopendeSchulden As System.Windows.Controls.Grid
    Friend WithEvents txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtCurrentAccountShareholdersParticipatingInterests As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The text boxes come in threes: two detail boxes and then a numbered Totaal box. That gives
    ''' Totaal1 through Totaal4 rather than one total for the whole popup.
    ''' </summary>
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
    ''' From here the groups use WenV in their names, but they follow the same Popup, Grid and text
    ''' box order as the groups above.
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
    ''' This group has two subtotals instead of one.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVPersoneelskosten As System.Windows.Controls.Grid
    Friend WithEvents txtWagesSalaries As System.Windows.Controls.TextBox
    Friend WithEvents txtSocialSecurityContributions As System.Windows.Controls.TextBox
    Friend WithEvents txtPensionCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesSalariesSocialSecurityChargesOther As System.Windows.Controls.TextBox
    ''' <summary>
    ''' First of the two Totaal boxes, placed after four detail boxes. Totaal2 closes the two boxes
    ''' that follow it.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtSalariesAndBenefitsManagingSupervisoryDirectors As System.Windows.Controls.TextBox
    Friend WithEvents txtWagesAndSalariesEmployees As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvPersoneelskostenTotaal2 As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This group has six detail boxes before its single Totaal box, the longest run of detail
    ''' fields before a total in this class.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Grid
    Friend WithEvents txtAmortisationIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesImmovableProperty As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesMachineriesAndFixturesAndFittings As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationsExpensesTransportation As System.Windows.Controls.TextBox
    Friend WithEvents txtTangibleAssetsOtherDepreciation As System.Windows.Controls.TextBox
    Friend WithEvents txtDepreciationPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvAfschrijvingenIvaMvaTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The last popup group. Its grid is declared like the others, but it is followed by only one
    ''' text box.
    ''' </summary>
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Grid
    ''' <summary>
    ''' The last group ends with this single text box and has no field whose name ends in Totaal.
    ''' </summary>
    Friend WithEvents txtImpairmentIntangibleAssets As System.Windows.Controls.TextBox

End Class
End Namespace
