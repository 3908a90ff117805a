' Declares the controls of the window's general section as Friend WithEvents fields of the partial
' CreditReportWindow class, which derives from the WPF Window. The fields hold no logic. They act
' as shared state for code of this class and, because they are Friend, for code elsewhere in the
' assembly. Because they are WithEvents, a handler declared with a Handles clause on a field
' follows that field: assigning a new control detaches the handler from the old instance and
' attaches it to the new one. Until a field is assigned it is Nothing, so any earlier access
' throws a NullReferenceException.
Namespace PM_CalnoTec
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' The cmb fields are ComboBox controls, whose SelectedItem is Nothing and SelectedIndex is -1
    ''' while nothing is chosen, so code reading them must handle that empty case.
    ''' </summary>
    Friend WithEvents cmbLegalEntityLegalForm As System.Windows.Controls.ComboBox

    Friend WithEvents cmbLegalSizeCriteriaClassification As System.Windows.Controls.ComboBox

    Friend WithEvents txtvenjbw2i_ChamberOfCommerceRegistrationNumber As System.Windows.Controls.TextBox

    ''' <summary>
    ''' CheckBox.IsChecked is a nullable Boolean, so a three-state box can yield Nothing besides
    ''' True and False, and tests on the chk fields must allow for that.
    ''' </summary>
    Friend WithEvents chkAlgemeenPostbusAdres As System.Windows.Controls.CheckBox

    Friend WithEvents chkAlgemeenBuitenlandsAdres As System.Windows.Controls.CheckBox

    ''' <summary>
    ''' The txtInfo fields are TextBlock, not TextBox, despite sharing the txt prefix: they only
    ''' show text set by code, and the user cannot type into them.
    ''' </summary>
    Friend WithEvents txtInfoAlgemeenGewoonAdres As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' From here down to the location description, each address part is declared twice, as an NL
    ''' TextBox and an Abroad TextBox, so adding or renaming a part means keeping both members of
    ''' the pair in step.
    ''' </summary>
    Friend WithEvents txtStreetNameNL As System.Windows.Controls.TextBox

    Friend WithEvents txtStreetNameAbroad As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberNL As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberAbroad As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberAdditionNL As System.Windows.Controls.TextBox

    Friend WithEvents txtHouseNumberAdditionAbroad As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoAlgemeenPostbusAdres As System.Windows.Controls.TextBlock

    Friend WithEvents txtPOBoxNumberNL As System.Windows.Controls.TextBox

    Friend WithEvents txtPOBoxNumberAbroad As System.Windows.Controls.TextBox

    Friend WithEvents txtPostalCodeNL As System.Windows.Controls.TextBox

    Friend WithEvents txtPostalCodeAbroad As System.Windows.Controls.TextBox

    Friend WithEvents txtPlaceOfResidenceNL As System.Windows.Controls.TextBox

    Friend WithEvents txtPlaceOfResidenceAbroad As System.Windows.Controls.TextBox

    Friend WithEvents txtNameRegionNL As System.Windows.Controls.TextBox

    Friend WithEvents txtNameRegionAbroad As System.Windows.Controls.TextBox

    Friend WithEvents txtCountryNameNL As System.Windows.Controls.TextBox

    Friend WithEvents txtCountryNameAbroad As System.Windows.Controls.TextBox

    ''' <summary>
    ''' The cmd fields are Buttons, and since they are WithEvents their Click events can be bound
    ''' with a Handles clause on the field.
    ''' </summary>
    Friend WithEvents cmdAlgemeenLandcode As System.Windows.Controls.Button

    Friend WithEvents txtInfoAlgemeenLocatieomschrijving As System.Windows.Controls.TextBlock

    Friend WithEvents txtDescriptionLocationNL As System.Windows.Controls.TextBox

    Friend WithEvents txtDescriptionLocationAbroad As System.Windows.Controls.TextBox

    Friend WithEvents cmbContactType As System.Windows.Controls.ComboBox

    Friend WithEvents txtnlcd2_FirstName As System.Windows.Controls.TextBox

    Friend WithEvents txtnlcd2_FamilyName As System.Windows.Controls.TextBox

    Friend WithEvents txtOrganisationName As System.Windows.Controls.TextBox

    Friend WithEvents txtTelephoneNumber As System.Windows.Controls.TextBox

    Friend WithEvents txtEmailAddressFull As System.Windows.Controls.TextBox

    Friend WithEvents txtNameIntermediary As System.Windows.Controls.TextBox

    Friend WithEvents txtDomicileIntermediary As System.Windows.Controls.TextBox

    Friend WithEvents txtQualificationIntermediary As System.Windows.Controls.TextBox

    Friend WithEvents txtNameCompiler As System.Windows.Controls.TextBox

    Friend WithEvents txtTelephoneNumberIntermediary As System.Windows.Controls.TextBox

    Friend WithEvents txtEmailAddressIntermediary As System.Windows.Controls.TextBox

    Friend WithEvents cmbDestinationBank As System.Windows.Controls.ComboBox

    ''' <summary>
    ''' Account number and bank name are plain TextBoxes, so the control enforces no format and any
    ''' check on their content has to be done in code.
    ''' </summary>
    Friend WithEvents txtAccountNumberBank As System.Windows.Controls.TextBox

    Friend WithEvents txtBankName As System.Windows.Controls.TextBox

    ''' <summary>
    ''' These counts and the business code are TextBox controls whose Text is a String, so
    ''' arithmetic on them must parse it and cope with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox

    Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox

    Friend WithEvents txtSbiBusinessCode As System.Windows.Controls.TextBox

    Friend WithEvents cmbAlgemeenGrondslagType As System.Windows.Controls.ComboBox

    Friend WithEvents cmbFinancialStatementType As System.Windows.Controls.ComboBox

    Friend WithEvents cmbReasonDelivery As System.Windows.Controls.ComboBox

    Friend WithEvents chkVorigePeriodeOpnemen As System.Windows.Controls.CheckBox

    Friend WithEvents cmdAlgemeenVorigePeriode As System.Windows.Controls.Button

    Friend WithEvents chkExclusiveVAT As System.Windows.Controls.CheckBox

    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As System.Windows.Controls.ComboBox

    Friend WithEvents chkFinancialReportingPeriodDifferentThanAnnualStatus As System.Windows.Controls.CheckBox

    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Button

    ''' <summary>
    ''' Despite the txt prefix, these date fields are BRANODEX.DatePicker, not TextBox. Members of
    ''' TextBox cannot be assumed on them, and swapping the type changes every caller that relies on
    ''' the picker.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker

    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker

    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker

    Friend WithEvents chkDocumentAdoptionStatus As System.Windows.Controls.CheckBox

    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker

    ''' <summary>
    ''' Each of the disclosures below is a TextBlock followed by a TextBox, the first showing text
    ''' and the second holding the entry. The final field stands alone as a TextBlock.
    ''' </summary>
    Friend WithEvents txtInfoDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtDiscontinuedOperationsDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoMergersAcquisitionsDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtMergersAcquisitionsDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoGoingConcernDisclosure As System.Windows.Controls.TextBlock

    Friend WithEvents txtGoingConcernDisclosure As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As System.Windows.Controls.TextBlock

End Class
End Namespace
