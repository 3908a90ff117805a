' Declares the named controls of a credit report window so that the rest of the partial class can
' read, fill and react to them. The window implements IComponentConnector and IStyleConnector.
' These are the interfaces through which WPF's XAML loading passes each named element, including
' elements inside styles or templates, to the window, which stores it in these fields. Each field
' is WithEvents, so handlers declared with Handles clauses anywhere in the class attach to
' whichever control the field currently holds.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Friend gives any code in the same assembly access to these controls, not just this window.
    ''' Replacing a field's control also moves its Handles-based handlers from the old control to
    ''' the new one.
    ''' </summary>
    Friend WithEvents txtNameRegionAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryNameISO_NL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryNameISO_NL As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryNameISO_Abroad As System.Windows.Controls.TextBox
    Friend WithEvents cmdAlgemeenLandcode As System.Windows.Controls.Button
    Friend WithEvents txtNameIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtDomicileIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtQualificationIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtNameCompiler As System.Windows.Controls.TextBox
    Friend WithEvents txtAccountNumberBank As System.Windows.Controls.TextBox
    Friend WithEvents txtCreditCode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike the other bank fields, this is a ComboBox, so code reads its selection or text rather
    ''' than a plain TextBox value.
    ''' </summary>
    Friend WithEvents cmbBankName As System.Windows.Controls.ComboBox
    Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox
    Friend WithEvents txtSbiBusinessCode As System.Windows.Controls.TextBox
    Friend WithEvents cmbFinancialStatementType As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' This is a TextBlock, not a TextBox, despite the txt prefix, and it takes no user input. The
    ''' same holds for the other txtInfo fields.
    ''' </summary>
    Friend WithEvents txtInfoDocumentInformation As System.Windows.Controls.TextBlock
    Friend WithEvents txtDocumentInformation As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A WPF CheckBox reports IsChecked as Nullable(Of Boolean), so code reading this or the other
    ''' chk CheckBoxes must cope with Nothing as well as True and False.
    ''' </summary>
    Friend WithEvents chkExclusiveVAT As System.Windows.Controls.CheckBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As System.Windows.Controls.ComboBox
    Friend WithEvents chkInterimReport As System.Windows.Controls.CheckBox
    Friend WithEvents chkFinancialPeriodDifferentThanAnnualStatus As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Like every cmd field, this is a plain Button whose behaviour comes only from handlers
    ''' attached to its events through this WithEvents field.
    ''' </summary>
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkend As System.Windows.Controls.Button
    ''' <summary>
    ''' This is typed as BRANODEX.DatePicker, not TextBox, despite the txt prefix. The same holds
    ''' for the other date fields, so code that treats every txt field as a TextBox cannot handle
    ''' them.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatus As System.Windows.Controls.CheckBox
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    Friend WithEvents txtInfoManagementReport As System.Windows.Controls.TextBlock
    Friend WithEvents txtManagementReport As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoFutureBusinessDevelopmentsInformation As System.Windows.Controls.TextBlock
    Friend WithEvents txtFutureBusinessDevelopmentsInformation As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    Friend WithEvents txtGroupStructureUltimateParentLocation As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMergersAcquisitions As System.Windows.Controls.TextBlock
    Friend WithEvents txtMergersAcquisitions As System.Windows.Controls.TextBox
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieVolledig As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieConsolidatieDeels As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde As System.Windows.Controls.Button
    Friend WithEvents cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent As System.Windows.Controls.Button
    ''' <summary>
    ''' This TabItem holds the balance sheet controls declared below it, from the period choice
    ''' through the asset lines.
    ''' </summary>
    Friend WithEvents tabBalans As System.Windows.Controls.TabItem
    Friend WithEvents stpBalansPeriode As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Despite the chk prefix, this and the next field are RadioButtons, not CheckBoxes. WPF
    ''' unchecks the other buttons in the same group when one is checked, so code need not clear
    ''' them by hand.
    ''' </summary>
    Friend WithEvents chkBalansHuidige As System.Windows.Controls.RadioButton
    Friend WithEvents chkBalansVorige As System.Windows.Controls.RadioButton
    Friend WithEvents scrBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdBalans As System.Windows.Controls.Grid
    Friend WithEvents cmdBalansTallanoNaarPassiva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarGrondslagenIva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingIva As System.Windows.Controls.Button
    ''' <summary>
    ''' The balance sheet amounts are plain TextBoxes, so any numeric parsing or validation of their
    ''' Text is up to code that reads them.
    ''' </summary>
    Friend WithEvents txtCostsIncorporationShareIssue As System.Windows.Controls.TextBox
    Friend WithEvents txtPatentsTrademarksOtherRights As System.Windows.Controls.TextBox
    Friend WithEvents txtResearchAndDevelopmentCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtGoodwill As System.Windows.Controls.TextBox
    Friend WithEvents txtPrepaymentsIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtOtherIntangibleFixedAssets As System.Windows.Controls.TextBox
    Friend WithEvents txtIntangibleAssets As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenMva As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingMva As System.Windows.Controls.Button
    Friend WithEvents txtBusinessPremises As System.Windows.Controls.TextBox
    Friend WithEvents txtLand As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieGebouwen As System.Windows.Controls.Button
    Friend WithEvents txtLandAndBuildings As System.Windows.Controls.TextBox
    Friend WithEvents txtLesseesInvestments As System.Windows.Controls.TextBox
    Friend WithEvents txtInvestmentProperty As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The last control declared for the balance tab is a Button of the same kind as the other
    ''' Specificatie buttons.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieVliegtuigen As System.Windows.Controls.Button

End Class
End Namespace
