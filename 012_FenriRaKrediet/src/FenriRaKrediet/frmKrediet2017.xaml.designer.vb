Namespace FenriRaKrediet
    Partial Public Class BalanceSheetNotesWindow
        Inherits System.Windows.Window
        Implements System.ComponentModel.INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector
        
        Friend WithEvents txtImpairmentPropertyPlantEquipment As System.Windows.Controls.TextBox
        
        Friend WithEvents txtImpairmentIntangibleAssetsReversal As System.Windows.Controls.TextBox
        
        Friend WithEvents txtImpairmentPropertyPlantEquipmentReversal As System.Windows.Controls.TextBox
        
        Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox
        
        Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Primitives.Popup
        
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
        
        Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup
        
        Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
        
        Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
        
        Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock
        
        Friend WithEvents PopupVorigePeriode As System.Windows.Controls.Primitives.Popup
        
        Friend WithEvents grdPopupVorigePeriode As System.Windows.Controls.Grid
        
        Friend WithEvents chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode As System.Windows.Controls.CheckBox
        
        Friend WithEvents cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode As System.Windows.Controls.Button
        
        Friend WithEvents txtStartDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
        
        Friend WithEvents txtEndDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
        
        Friend WithEvents txtDocumentCreationDateVorigePeriode As BRANODEX.DatePicker
        
        Friend WithEvents chkDocumentAdoptionStatusVorigePeriode As System.Windows.Controls.CheckBox
        
        Friend WithEvents txtDocumentAdoptionDateVorigePeriode As BRANODEX.DatePicker
        
        Friend WithEvents txtDividendExceptParticipatingInterestDividendVorigePeriode As System.Windows.Controls.TextBox
        
        Friend WithEvents txtPrivateIntakesNaturalPersonsVorigePeriode As System.Windows.Controls.TextBox
        
        Friend WithEvents txtPrivateDepositesNaturalPersonsVorigePeriode As System.Windows.Controls.TextBox
        
        Friend WithEvents lvwToelichtingWenvActiviteitenVorigePeriode As SortableWPFGridView.SortableListView
        
        Friend WithEvents txtAverageNumberEmployeesVorigePeriode As System.Windows.Controls.TextBox
        
        Friend WithEvents txtAverageNumberEmployeesNetherlandsVorigePeriode As System.Windows.Controls.TextBox
        
        Friend WithEvents txtAverageNumberEmployeesAbroadVorigePeriode As System.Windows.Controls.TextBox
        
        Private _contentLoaded As Boolean
        
        '''<summary>
        '''InitializeComponent
        '''</summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
        Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
            If _contentLoaded Then
                Return
            End If
            _contentLoaded = true
            Dim resourceLocater As System.Uri = New System.Uri("/BRANODEX-CalnoTec;component/frmkrediet2017.xaml", System.UriKind.Relative)
            
            System.Windows.Application.LoadComponent(Me, resourceLocater)
        End Sub
    End Class
End Namespace
