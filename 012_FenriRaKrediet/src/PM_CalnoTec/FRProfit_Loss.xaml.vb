' Declares the named controls of a WPF window that collects an entity's details, addresses,
' intermediary and bank data, reporting period and disclosure texts, next to a sortable list view
' with check and send buttons. Every field is Friend WithEvents, so handlers in the partial class
' can attach with Handles clauses, and other code in the assembly can read the inputs. Under the
' IComponentConnector contract, the XAML loader passes each named element to Connect, which stores
' it in its field. The fields therefore stay Nothing until InitializeComponent has run.
' IStyleConnector lets events declared inside styles or templates be connected the same way.
Namespace PM_CalnoTec
Partial Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector
    
    ''' <summary>
    ''' Keeping both images as fields lets code show, hide or swap them at run time instead of
    ''' leaving them fixed in the markup.
    ''' </summary>
    Friend WithEvents imgGeblokkeerd As Global.System.Windows.Controls.Image
    
    Friend WithEvents imgVrij As Global.System.Windows.Controls.Image
    
    ''' <summary>
    ''' The list's type comes from the SortableWPFGridView library rather than from WPF, so its
    ''' column and sorting API is that control's own.
    ''' </summary>
    Friend WithEvents lvwKlanten As Global.SortableWPFGridView.SortableListView
    
    ''' <summary>
    ''' These three are RadioButtons despite the chk prefix. Their IsChecked value is a nullable
    ''' Boolean, and when they share a group or parent, checking one clears the others.
    ''' </summary>
    Friend WithEvents chkToonAlle As Global.System.Windows.Controls.RadioButton
    
    Friend WithEvents chkToonNietVerzonden As Global.System.Windows.Controls.RadioButton
    
    Friend WithEvents chkToonVerzonden As Global.System.Windows.Controls.RadioButton
    
    Friend WithEvents txtInfoRapportage As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtInfoControleren As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdControleren As Global.System.Windows.Controls.Button
    
    Friend WithEvents txtInfoVerzenden As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents cmdVerzenden As Global.System.Windows.Controls.Button
    
    Friend WithEvents tbCtrl As Global.System.Windows.Controls.TabControl
    
    Friend WithEvents tabAlgemeen As Global.System.Windows.Controls.TabItem
    
    Friend WithEvents scrAlgemeen As Global.System.Windows.Controls.ScrollViewer
    
    Friend WithEvents grdAlgemeen As Global.System.Windows.Controls.Grid
    
    Friend WithEvents txtNamebusiness As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtStatutoryNameEntity As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtPlaceBusiness As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' This and the other date fields use BRANODEX.DatePicker, not the WPF DatePicker, so the
    ''' property holding the chosen date and its change events follow that library.
    ''' </summary>
    Friend WithEvents txtDateEstablishmentLegalPerson As Global.BRANODEX.DatePicker
    
    Friend WithEvents txtDateChangeRegulationsLegalPerson As Global.BRANODEX.DatePicker
    
    Friend WithEvents cmbLegalForm As Global.System.Windows.Controls.ComboBox
    
    Friend WithEvents txtAlgemeenKvknummer As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents chkOptForVAT As Global.System.Windows.Controls.CheckBox
    
    ''' <summary>
    ''' These two RadioButtons sit beside the NL and Abroad pairs of address fields below, and the
    ''' same grouping rule applies to them.
    ''' </summary>
    Friend WithEvents chkAlgemeenBinnenlandsAdres As Global.System.Windows.Controls.RadioButton
    
    Friend WithEvents chkAlgemeenBuitenlandsAdres As Global.System.Windows.Controls.RadioButton
    
    Friend WithEvents txtInfoAlgemeen1 As Global.System.Windows.Controls.TextBlock
    
    ''' <summary>
    ''' Each address part has separate NL and Abroad text boxes, so text typed into one box is never
    ''' visible through its counterpart.
    ''' </summary>
    Friend WithEvents txtStreetNameNL As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtStreetNameAbroad As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtHouseNumberNL As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtHouseNumberAbroad As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtHouseNumberAddition As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtPostalCodeNL As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtPostalCodeAbroad As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtPlaceOfResidenceNL As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtPlaceOfResidenceAbroad As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtDescriptionLocationNL As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtDescriptionLocationAbroad As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' The txtInfo fields are TextBlocks, which users cannot edit, so they only show text supplied
    ''' by the markup or by code.
    ''' </summary>
    Friend WithEvents txtInfoAlgemeen4 As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtPOBoxNumber As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoAlgemeen2 As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtNameRegion As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoAlgemeen3 As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtCountryCodeISO As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtCountryNameISO As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents cmdAlgemeenLandcode As Global.System.Windows.Controls.Button
    
    Friend WithEvents txtNameIntermediary As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtDomicileIntermediary As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtQualificationIntermediary As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtTelephoneNumberIntermediary As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtNameCompiler As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtAccountNumberBank As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtCreditCode As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' For ComboBoxes, the selected item and the typed Text can differ when editing is enabled, so
    ''' code reading a choice must pick one of the two.
    ''' </summary>
    Friend WithEvents cmbBankName As Global.System.Windows.Controls.ComboBox
    
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As Global.System.Windows.Controls.ComboBox
    
    Friend WithEvents txtAnnualReportLocation As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents cmbFinancialStatementType As Global.System.Windows.Controls.ComboBox
    
    ''' <summary>
    ''' The start, end and creation dates are three independent controls, and any relation between
    ''' their values has to be checked by the code that reads them.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As Global.BRANODEX.DatePicker
    
    Friend WithEvents txtEndDateForFinancialPeriod As Global.BRANODEX.DatePicker
    
    Friend WithEvents txtDocumentCreationDate As Global.BRANODEX.DatePicker
    
    Friend WithEvents txtInfoDescriptionMostImportantActivitiesLegalEntity As Global.System.Windows.Controls.TextBlock
    
    ''' <summary>
    ''' The long descriptive inputs from here on are TextBox fields, so their content comes back
    ''' through the Text property as plain strings.
    ''' </summary>
    Friend WithEvents txtDescriptionMostImportantActivitiesLegalEntity As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtNameUltimateParentEntityOfGroup As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtUltimateParentGroupLocation As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoMergersAcquisitionsDisclosures As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtMergersAcquisitionsDisclosures As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoStatementByAuditor As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtStatementByAuditor As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoOtherStatement As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOtherStatement As Global.System.Windows.Controls.TextBox
    
End Class
End Namespace
