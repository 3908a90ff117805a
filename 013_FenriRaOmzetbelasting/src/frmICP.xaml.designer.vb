Partial Public Class IcpDeclarationWindow
    Inherits System.Windows.Window

    Friend WithEvents txtOpgaafOmzetbelastingnummerFiscaleEenheid As System.Windows.Controls.TextBox

    Friend WithEvents tabVerzender As System.Windows.Controls.TabItem

    Friend WithEvents chkOpgaafConsulent As System.Windows.Controls.RadioButton

    Friend WithEvents chkOpgaafDeclarant As System.Windows.Controls.RadioButton

    Friend WithEvents txtTaxConsultantNumber As System.Windows.Controls.TextBox

    Friend WithEvents txtNameContactSupplierDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtNameContactSupplierConsultant As System.Windows.Controls.TextBox

    Friend WithEvents txtTelephoneNumberContactSupplierDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtTelephoneNumberContactSupplierConsultant As System.Windows.Controls.TextBox

    Friend WithEvents txtStreetNameNLDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberNLDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberAdditionDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtStreetNameNLConsultant As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberNLConsultant As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberAdditionConsultant As System.Windows.Controls.TextBox

    Friend WithEvents txtPostalCodeNLDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtPlaceOfResidenceNLDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtPostalCodeNLConsultant As System.Windows.Controls.TextBox

    Friend WithEvents txtPlaceOfResidenceNLConsultant As System.Windows.Controls.TextBox

    Friend WithEvents txtContactInitials As System.Windows.Controls.TextBox

    Friend WithEvents txtContactPrefix As System.Windows.Controls.TextBox

    Friend WithEvents txtContactSurname As System.Windows.Controls.TextBox

    Friend WithEvents txtContactTelephoneNumber As System.Windows.Controls.TextBox

    Friend WithEvents txtContactStreetNameNL As System.Windows.Controls.TextBox

    Friend WithEvents txtContactHouseNumberNL As System.Windows.Controls.TextBox

    Friend WithEvents txtContactHouseNumberAddition As System.Windows.Controls.TextBox

    Friend WithEvents txtContactPostalCodeNL As System.Windows.Controls.TextBox

    Friend WithEvents txtContactPlaceOfResidenceNL As System.Windows.Controls.TextBox

    Friend WithEvents cmdControleren As System.Windows.Controls.Button

    Friend WithEvents cmdVerzenden As System.Windows.Controls.Button

    Friend WithEvents PopupKopieer As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwKopieerICP As SortableWPFGridView.SortableListView

    Friend WithEvents cmdPopupKopieerMark As System.Windows.Controls.Button

    Friend WithEvents cmdPopupKopieerDeMark As System.Windows.Controls.Button

    Friend WithEvents cmdPopupKopieerBevestigen As System.Windows.Controls.Button

    Private _contentLoaded As Boolean

End Class
