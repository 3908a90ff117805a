Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector
    
    Friend WithEvents mnuKredietrapportage2011 As MenuItem

    Friend WithEvents mnuKredietrapportage2009 As MenuItem

    Friend WithEvents mnuTordeLix As MenuItem

    Friend WithEvents mnuSBRManager As MenuItem

    Friend WithEvents imgGeblokkeerd As Controls.Image

    Friend WithEvents imgVrij As Controls.Image

    Friend WithEvents lvwKlanten As Global.SortableWPFGridView.SortableListView

    Friend WithEvents chkToonAlle As Controls.RadioButton

    Friend WithEvents chkToonNietVerzonden As Controls.RadioButton

    Friend WithEvents chkToonVerzonden As Controls.RadioButton

    Friend WithEvents txtInfoRapportage As Controls.TextBlock

    Friend WithEvents txtInfoControleren As Controls.TextBlock

    Friend WithEvents cmdControleren As Controls.Button

    Friend WithEvents txtInfoVerzenden As Controls.TextBlock

    Friend WithEvents cmdVerzenden As Controls.Button

    Friend WithEvents txtInfoBedrijf As Controls.TextBlock

    Friend WithEvents chkVorigePeriodeOpnemen As Controls.CheckBox

    Friend WithEvents txtInfoVorigePeriodeOpnemen As Controls.TextBlock

    Friend WithEvents tbCtrl As Controls.TabControl

    Friend WithEvents tabAlgemeen As Controls.TabItem

    Friend WithEvents scrAlgemeen As Controls.ScrollViewer

    Friend WithEvents grdAlgemeen As Controls.Grid

    Friend WithEvents txtNamebusiness As Controls.TextBox

    Friend WithEvents txtStatutoryNameEntity As Controls.TextBox

    Friend WithEvents txtDateEstablishmentEntity As Global.BRANODEX.DatePicker

    Friend WithEvents txtDateChangeRegulationsEntity As Global.BRANODEX.DatePicker

    Friend WithEvents cmbLegalForm As Controls.ComboBox

    Friend WithEvents txtAlgemeenKvknummer As Controls.TextBox

    Friend WithEvents chkAlgemeenVestigingsAdres As Controls.RadioButton

    Friend WithEvents chkAlgemeenStatutairAdres As Controls.RadioButton

    Friend WithEvents txtInfoAlgemeenBuitenlandsAdres As Controls.TextBlock

    Friend WithEvents chkAlgemeenBuitenlandsAdres As Controls.CheckBox

    Friend WithEvents txtStreetNameNL_Stat As Controls.TextBox

    Friend WithEvents txtStreetNameNL As Controls.TextBox

    Friend WithEvents txtStreetNameAbroad As Controls.TextBox

    Friend WithEvents txtHouseNumberNL_Stat As Controls.TextBox

    Friend WithEvents txtHouseNumberNL As Controls.TextBox

    Friend WithEvents txtHouseNumberAbroad As Controls.TextBox

    Friend WithEvents txtHouseNumberAdditionNL_Stat As Controls.TextBox

    Friend WithEvents txtHouseNumberAdditionNL As Controls.TextBox

    Friend WithEvents txtHouseNumberAdditionAbroad As Controls.TextBox

    Friend WithEvents txtPostalCodeNL_Stat As Controls.TextBox

    Friend WithEvents txtPostalCodeNL As Controls.TextBox

    Friend WithEvents txtPostalCodeAbroad As Controls.TextBox

    Friend WithEvents txtPlaceOfResidenceNL_Stat As Controls.TextBox

    Friend WithEvents txtPlaceOfResidenceNL As Controls.TextBox

    Friend WithEvents txtPlaceOfResidenceAbroad As Controls.TextBox

    Friend WithEvents txtDescriptionLocationNL_Stat As Controls.TextBox

    Friend WithEvents txtDescriptionLocationNL As Controls.TextBox

    Friend WithEvents txtDescriptionLocationAbroad As Controls.TextBox

    Friend WithEvents txtPOBoxNumberNL_Stat As Controls.TextBox

    Friend WithEvents txtPOBoxNumberNL As Controls.TextBox

    Friend WithEvents txtPOBoxNumberAbroad As Controls.TextBox

    Friend WithEvents txtNameRegionNL_Stat As Controls.TextBox

    Friend WithEvents txtNameRegionNL As Controls.TextBox

    Friend WithEvents txtNameRegionAbroad As Controls.TextBox

    Friend WithEvents txtCountryNameISO_NL_Stat As Controls.TextBox

    Friend WithEvents txtCountryNameISO_NL As Controls.TextBox

    Friend WithEvents txtCountryNameISO_Abroad As Controls.TextBox

    Friend WithEvents cmdAlgemeenLandcode As Controls.Button

    Friend WithEvents txtNameIntermediary As Controls.TextBox

    Friend WithEvents txtDomicileIntermediary As Controls.TextBox

    Friend WithEvents txtQualificationIntermediary As Controls.TextBox

    Friend WithEvents txtTelephoneNumberIntermediary As Controls.TextBox

    Friend WithEvents txtNameCompiler As Controls.TextBox

    Friend WithEvents txtAccountNumberBank As Controls.TextBox

    Friend WithEvents txtCreditCode As Controls.TextBox

    Friend WithEvents cmbBankName As Controls.ComboBox

End Class
End Namespace
