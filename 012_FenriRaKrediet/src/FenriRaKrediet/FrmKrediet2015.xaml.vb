' Declares, as one part of a partial WPF window class, the fields through which the window's code
' reaches its controls: text boxes, grids, popups, check boxes, a button, date pickers and a
' sortable list view. Every field is WithEvents, so a method of the class that names one in a
' Handles clause is attached to whatever control that field currently holds. Each field is Nothing
' until it is assigned, so any code that reads one must run after that assignment.
Imports BRANODEX
Imports BRANODEX.Common
Imports BRANODEX.ContentTypes.Providers
Imports System.ComponentModel
Imports BRANODEX.Common.General
Imports BRANODEX.Win32
Imports BRANODEX.Domain
Imports BRANODEX.Common.Home
Imports BRANODEX.Services
Imports SortableWPFGridView
Imports BRANODEX.DatabaseServiceProvider
Imports System.IO.Compression

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged
    ''' <summary>
    ''' These amount fields are plain TextBox controls, so their values arrive as strings, and any
    ''' code that uses them as numbers must convert the text and cope with blank input.
    ''' </summary>
    Friend WithEvents txtImpairmentPropertyPlantEquipment As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox
    Friend WithEvents txtImpairmentPropertyPlantEquipmentReversal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Nothing in these declarations ties this total to the boxes above it; it is an independent
    ''' TextBox whose text is only what some code sets.
    ''' </summary>
    Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox
    Friend WithEvents grdPopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Grid
    Friend WithEvents txtPersonnelRelatedOtherExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtAccommodationCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtSalesRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtCarAndTransportCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOperationalLeaseCosts As System.Windows.Controls.TextBox
    Friend WithEvents txtOfficeRelatedExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtGeneralExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtOperationalExpenses As System.Windows.Controls.TextBox
    Friend WithEvents txtForeignCurrencyExchangeRateResults As System.Windows.Controls.TextBox
    Friend WithEvents txtExpensesResearchAndDevelopment As System.Windows.Controls.TextBox
    Friend WithEvents txtFranchiseFee As System.Windows.Controls.TextBox
    Friend WithEvents txtManagementFee As System.Windows.Controls.TextBox
    Friend WithEvents txtCostOther As System.Windows.Controls.TextBox
    Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Popup draws its content only while its IsOpen property is True.
    ''' </summary>
    Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' The declared type is SortableListView from SortableWPFGridView, so members that type adds
    ''' are reachable only through this field's own type.
    ''' </summary>
    Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' These are TextBlock controls, so they only display text and offer no editing.
    ''' </summary>
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupVorigePeriode As System.Windows.Controls.Primitives.Popup
    Friend WithEvents grdPopupVorigePeriode As System.Windows.Controls.Grid
    ''' <summary>
    ''' CheckBox.IsChecked is a Nullable(Of Boolean), so code that reads it must handle Nothing as
    ''' well as True and False.
    ''' </summary>
    Friend WithEvents chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode As System.Windows.Controls.CheckBox
    Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode As System.Windows.Controls.Button
    ''' <summary>
    ''' The date fields use BRANODEX.DatePicker, not the WPF DatePicker, so code that sets or reads
    ''' them must use that type.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDateVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatusVorigePeriode As System.Windows.Controls.CheckBox
    Friend WithEvents txtDocumentAdoptionDateVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtDividendExceptParticipatingInterestDividendVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateIntakesNaturalPersonsVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtPrivateDepositesNaturalPersonsVorigePeriode As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Employee counts are also held as text, so a blank or non-numeric entry needs handling
    ''' wherever the value is read.
    ''' </summary>
    Friend WithEvents txtAverageNumberEmployeesVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesNetherlandsVorigePeriode As System.Windows.Controls.TextBox
    Friend WithEvents txtAverageNumberEmployeesAbroadVorigePeriode As System.Windows.Controls.TextBox
End Class
End Namespace
