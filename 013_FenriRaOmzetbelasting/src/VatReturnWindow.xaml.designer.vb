Partial Public Class VatReturnWindow
    Inherits System.Windows.Window

    Friend WithEvents txtValueAddedTaxSuppliesServicesGeneralTariff As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving1b As System.Windows.Controls.TextBlock

    Friend WithEvents chkInvoerGereduceerdTariefVrij As System.Windows.Controls.CheckBox

    Friend WithEvents txtTaxedTurnoverSuppliesServicesReducedTariff As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxSuppliesServicesReducedTariff As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving1c As System.Windows.Controls.TextBlock

    Friend WithEvents txtTaxedTurnoverSuppliesServicesOtherRates As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxSuppliesServicesOtherRates As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving1d As System.Windows.Controls.TextBlock

    Friend WithEvents txtTaxedTurnoverPrivateUse As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxPrivateUse As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving1e As System.Windows.Controls.TextBlock

    Friend WithEvents txtSuppliesServicesNotTaxed As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving2 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoOmschrijving2a As System.Windows.Controls.TextBlock

    Friend WithEvents txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving3 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoOmschrijving3a As System.Windows.Controls.TextBlock

    Friend WithEvents txtSuppliesToCountriesOutsideTheEC As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving3b As System.Windows.Controls.TextBlock

    Friend WithEvents txtSuppliesToCountriesWithinTheEC As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving3c As System.Windows.Controls.TextBlock

    Friend WithEvents txtInstallationDistanceSalesWithinTheEC As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving4 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoOmschrijving4a As System.Windows.Controls.TextBlock

    Friend WithEvents txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving4b As System.Windows.Controls.TextBlock

    Friend WithEvents txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving5 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoOmschrijving5a As System.Windows.Controls.TextBlock

    Friend WithEvents txtValueAddedTaxOwed As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving5b As System.Windows.Controls.TextBlock

    Friend WithEvents txtValueAddedTaxOnInput As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving5c As System.Windows.Controls.TextBlock

    Friend WithEvents txtSubtotaal5c As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving5d As System.Windows.Controls.TextBlock

    Friend WithEvents txtSmallEntrepreneurProvisionReduction As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving5e As System.Windows.Controls.TextBlock

    Friend WithEvents txtEstimateFromPreviousReturns As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxAmountTotalNew As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving5f As System.Windows.Controls.TextBlock

    Friend WithEvents txtEstimateOnThisReturn As System.Windows.Controls.TextBox

    Friend WithEvents txtValueAddedTaxAmountTotalOld As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoOmschrijving5g As System.Windows.Controls.TextBlock

    Friend WithEvents txtValueAddedTaxOwedToBePaidBack As System.Windows.Controls.TextBox

    Friend WithEvents PopupNieuw As System.Windows.Controls.Primitives.Popup

    Friend WithEvents stpPopupNieuwAangifteperiode As System.Windows.Controls.StackPanel

    Friend WithEvents chkPopupNieuwMaand As System.Windows.Controls.RadioButton

    Friend WithEvents chkPopupNieuwKwartaal As System.Windows.Controls.RadioButton

    Friend WithEvents chkPopupNieuwJaar As System.Windows.Controls.RadioButton

    Friend WithEvents chkPopupNieuwBoekjaarKwartaal As System.Windows.Controls.RadioButton

    Friend WithEvents cmbPopupNieuwTijdvak As System.Windows.Controls.ComboBox

    Friend WithEvents txtPopupNieuwBegindatum As Global.BRANODEX.DatePicker

    Friend WithEvents txtPopupNieuwEinddatum As Global.BRANODEX.DatePicker

    Friend WithEvents chkPopupNieuwSuppletie As System.Windows.Controls.CheckBox

    Friend WithEvents chkPopupNieuwAllePeriodes As System.Windows.Controls.CheckBox

    Friend WithEvents cmdPopupNieuwBevestigen As System.Windows.Controls.Button

    Friend WithEvents PopupSBR As System.Windows.Controls.Primitives.Popup

    Friend WithEvents tabAlgemeneGegevens As System.Windows.Controls.TabItem

    Friend WithEvents txtAangifteOmzetbelastingnummer As System.Windows.Controls.TextBox

    Friend WithEvents txtAangifteBegindatum As Global.BRANODEX.DatePicker

End Class
