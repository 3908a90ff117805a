' Declares the controls of a WPF window as Friend WithEvents fields of a partial class, and
' contains no logic. The fields are grouped by the data they hold: the legal entity, its Dutch and
' foreign addresses, contact and intermediary details, bank details, business figures, reporting
' settings, dates and text disclosures. Because they are Friend, any code in the assembly can read
' them. Because they are WithEvents, methods of the class can handle their events with Handles
' clauses, and assigning a new control to a field moves those handlers from the old control to the
' new one.
Imports System.Windows
Imports System.Windows.Controls
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

#Region "Controls"

    Friend WithEvents cmbLegalEntityLegalForm As ComboBox
    Friend WithEvents cmbLegalSizeCriteriaClassification As ComboBox
    Friend WithEvents txtvenjbw2i_ChamberOfCommerceRegistrationNumber As TextBox
    ''' <summary>
    ''' From here on, each address element is declared twice, once with an NL suffix and once with
    ''' an Abroad suffix. The street, PO box and location groups each follow a TextBlock.
    ''' </summary>
    Friend WithEvents chkAlgemeenPostbusAdres As CheckBox
    Friend WithEvents chkAlgemeenBuitenlandsAdres As CheckBox
    ''' <summary>
    ''' Despite the txt prefix, txtInfo fields are TextBlocks, which only display text, unlike the
    ''' TextBox fields around them.
    ''' </summary>
    Friend WithEvents txtInfoAlgemeenGewoonAdres As TextBlock
    Friend WithEvents txtStreetNameNL As TextBox
    Friend WithEvents txtStreetNameAbroad As TextBox
    Friend WithEvents txtHouseNumberNL As TextBox
    Friend WithEvents txtHouseNumberAbroad As TextBox
    Friend WithEvents txtHouseNumberAdditionNL As TextBox
    Friend WithEvents txtHouseNumberAdditionAbroad As TextBox
    Friend WithEvents txtInfoAlgemeenPostbusAdres As TextBlock
    Friend WithEvents txtPOBoxNumberNL As TextBox
    Friend WithEvents txtPOBoxNumberAbroad As TextBox
    Friend WithEvents txtPostalCodeNL As TextBox
    Friend WithEvents txtPostalCodeAbroad As TextBox
    Friend WithEvents txtPlaceOfResidenceNL As TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As TextBox
    Friend WithEvents txtNameRegionNL As TextBox
    Friend WithEvents txtNameRegionAbroad As TextBox
    Friend WithEvents txtCountryNameNL As TextBox
    Friend WithEvents txtCountryNameAbroad As TextBox
    Friend WithEvents cmdAlgemeenLandcode As Button
    Friend WithEvents txtInfoAlgemeenLocatieomschrijving As TextBlock
    Friend WithEvents txtDescriptionLocationNL As TextBox
    Friend WithEvents txtDescriptionLocationAbroad As TextBox
    ''' <summary>
    ''' Contact person fields: a type chosen from a ComboBox, then the name, organisation, telephone
    ''' number and email address.
    ''' </summary>
    Friend WithEvents cmbContactType As ComboBox
    Friend WithEvents txtnlcd2_FirstName As TextBox
    Friend WithEvents txtnlcd2_FamilyName As TextBox
    Friend WithEvents txtOrganisationName As TextBox
    Friend WithEvents txtTelephoneNumber As TextBox
    Friend WithEvents txtEmailAddressFull As TextBox
    ''' <summary>
    ''' The intermediary block repeats the telephone and email fields of the contact block and adds
    ''' domicile, qualification and compiler name.
    ''' </summary>
    Friend WithEvents txtNameIntermediary As TextBox
    Friend WithEvents txtDomicileIntermediary As TextBox
    Friend WithEvents txtQualificationIntermediary As TextBox
    Friend WithEvents txtNameCompiler As TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As TextBox
    Friend WithEvents txtEmailAddressIntermediary As TextBox
    Friend WithEvents cmbDestinationBank As ComboBox
    Friend WithEvents txtAccountNumberBank As TextBox
    Friend WithEvents txtBankName As TextBox
    Friend WithEvents txtSquareMeterSalesSurface As TextBox
    Friend WithEvents txtNumberLocations As TextBox
    Friend WithEvents txtSbiBusinessCode As TextBox
    ''' <summary>
    ''' Statement settings are mostly ComboBox choices; the two check boxes toggle VAT exclusion and
    ''' a reporting period that differs, with a Button declared beside the latter.
    ''' </summary>
    Friend WithEvents cmbAlgemeenGrondslagType As ComboBox
    Friend WithEvents cmbFinancialStatementType As ComboBox
    Friend WithEvents cmbReasonDelivery As ComboBox
    Friend WithEvents cmdAlgemeenVorigePeriode As Button
    Friend WithEvents chkExclusiveVAT As CheckBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As ComboBox
    Friend WithEvents chkFinancialReportingPeriodDifferentThanAnnualStatus As CheckBox
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As Button
    ''' <summary>
    ''' These four dates use BRANODEX.DatePicker, not System.Windows.Controls.DatePicker, so their
    ''' members and events come from that type.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    ''' <summary>
    ''' The adoption status check box is declared between the creation date and the adoption date.
    ''' </summary>
    Friend WithEvents chkDocumentAdoptionStatus As CheckBox
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    ''' <summary>
    ''' Each disclosure is declared as a txtInfo TextBlock followed by the TextBox that holds its
    ''' text.
    ''' </summary>
    Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As TextBlock
    Friend WithEvents txtDiscontinuedOperationsDisclosure As TextBox
    Friend WithEvents txtInfoMergersAcquisitionsDisclosure As TextBlock
    Friend WithEvents txtMergersAcquisitionsDisclosure As TextBox
    Friend WithEvents txtInfoGoingConcernDisclosure As TextBlock
    Friend WithEvents txtGoingConcernDisclosure As TextBox
    Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As TextBlock
#End Region
End Class
End Namespace
