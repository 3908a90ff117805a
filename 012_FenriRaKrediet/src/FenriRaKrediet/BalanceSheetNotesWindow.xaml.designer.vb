Imports System.ComponentModel


Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged
    Implements System.Windows.Markup.IComponentConnector
    Implements System.Windows.Markup.IStyleConnector

    Friend WithEvents cmbPopupNieuwKlantJaarHuidig As System.Windows.Controls.ComboBox

    Friend WithEvents cmbPopupNieuwKlantPeriodeHuidig As System.Windows.Controls.ComboBox

    Friend WithEvents txtInfoPopupNieuwKlantVorig As System.Windows.Controls.TextBlock

    Friend WithEvents cmbPopupNieuwKlantJaarVorig As System.Windows.Controls.ComboBox

    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As System.Windows.Controls.ComboBox

    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button

    Friend WithEvents PopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Grid

    Friend WithEvents txtInfoFinancialReportingPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBlock

    Friend WithEvents txtFinancialReportingPeriodDifferentThanAnnualReason As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoFinancialReportingPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBlock

    Friend WithEvents txtFinancialReportingPeriodDifferentThanAnnualImpactComparatives As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingBalans As System.Windows.Controls.Primitives.Popup



    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As System.Windows.Controls.Primitives.Popup



    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairVorderingen As System.Windows.Controls.Primitives.Popup



    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As System.Windows.Controls.Primitives.Popup



    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansVasteBedrijfsmiddelen As System.Windows.Controls.Grid

    Friend WithEvents txtConstructionInProgress As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsOfPropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansVasteBedrijfsmiddelenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingBalansInvesteringenMva As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansInvesteringenMva As System.Windows.Controls.Grid

    Friend WithEvents txtReplacementPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtExpansionPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtPurchasePropertyPlantAndEquipment As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansOverigeEffecten As System.Windows.Controls.Grid

    Friend WithEvents txtSecuritiesListed As System.Windows.Controls.TextBox
    Friend WithEvents txtSecuritiesNonListed As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansOverigeEffectenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansHandelsvorderingen As System.Windows.Controls.Grid

    Friend WithEvents txtTradeReceivablesNominal As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesIntercompany As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesProvisionBadDebts As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal1 As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal3 As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesThirtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesSixtyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtTradeReceivablesAboveNinetyDays As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingBalansHandelsvorderingenTotaal2 As System.Windows.Controls.TextBox
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Primitives.Popup

    Friend WithEvents grdPopupToelichtingBalansAandelenkapitaal As System.Windows.Controls.Grid

    Friend WithEvents txtOrdinaryShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPriorityShares As System.Windows.Controls.TextBox
    Friend WithEvents txtPreferentShares As System.Windows.Controls.TextBox

End Class
End Namespace
