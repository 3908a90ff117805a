Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvRow)
        
        Private columnOperatingIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnRevenuesConstructionContracts As Global.System.Data.DataColumn
        
        Private columnRentalRevenues As Global.System.Data.DataColumn
        
        Private columnRemainingOperatingIncome As Global.System.Data.DataColumn
        
        Private columnPrivateUseOwnBusinessDisclosure As Global.System.Data.DataColumn
        
        Private columnOperatingExpensesDisclosure As Global.System.Data.DataColumn
        
        Private columnOutsourcedWork As Global.System.Data.DataColumn
        
        Private columnOtherExternalCosts As Global.System.Data.DataColumn
        
        Private columnSalariesAndBenefitsDirectors As Global.System.Data.DataColumn
        
        Private columnWagesAndSalariesEmployees As Global.System.Data.DataColumn
        
        Private columnAmortisationIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesImmovableProperty As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesMachineriesAndFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesTransportation As Global.System.Data.DataColumn
        
        Private columnOtherDepreciationsTangibleAssets As Global.System.Data.DataColumn
        
        Private columnDepreciationTangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentTangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssetsReversal As Global.System.Data.DataColumn
        
        Private columnImpairmentTangibleAssetsReversal As Global.System.Data.DataColumn
        
        Private columnOperationalExpenses As Global.System.Data.DataColumn
        
        Private columnExpensesResearchAndDevelopment As Global.System.Data.DataColumn
        
        Private columnCarAndTransportCosts As Global.System.Data.DataColumn
        
        Private columnOperationalLeaseCosts As Global.System.Data.DataColumn
        
        Private columnAdministrationCosts As Global.System.Data.DataColumn
        
        Private columnRentalCosts As Global.System.Data.DataColumn
        
        Private columnOtherAccommodationCosts As Global.System.Data.DataColumn
        
        Private columnSalesRelatedExpenses As Global.System.Data.DataColumn
        
        Private columnFranchiseFee As Global.System.Data.DataColumn
        
        Private columnManagementFee As Global.System.Data.DataColumn
        
        Private columnEmployeeBenefitsOther As Global.System.Data.DataColumn
        
        Private columnOtherCosts As Global.System.Data.DataColumn
        
        Private columnResultBeforeTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnResultOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestIncomeRelatedIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestIncomeRelatedIncomeGroupCompanies As Global.System.Data.DataColumn
        
        Private columnOtherInterestSimilarIncome As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpensesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnOtherInterestExpensesRelatedExpenses As Global.System.Data.DataColumn
        
        Private columnShareInResultsGroupCompanies As Global.System.Data.DataColumn
        
        Private columnShareInResultsOtherParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnShareInResultsOtherRelatedParties As Global.System.Data.DataColumn
        
        Private columnResultAfterTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnResultAfterTaxExtraordinaryItemsDisclosure As Global.System.Data.DataColumn
        
        Private columnResultAttributableNonControllingInterestDisclosure As Global.System.Data.DataColumn
        
        Private columnNetResultAfterTaxDisclosure As Global.System.Data.DataColumn
        
        Private columnTotalResultDisclosure As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvRowChanged As virtualPMdtToelichtingWenvRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvRowDeleting As virtualPMdtToelichtingWenvRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvRowDeleted As virtualPMdtToelichtingWenvRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingWenvRow(ByVal row As virtualPMdtToelichtingWenvRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingWenvRow( _
                    ByVal OperatingIncomeDisclosure As String,  _
                    ByVal RevenuesConstructionContracts As String,  _
                    ByVal RentalRevenues As String,  _
                    ByVal RemainingOperatingIncome As String,  _
                    ByVal PrivateUseOwnBusinessDisclosure As String,  _
                    ByVal OperatingExpensesDisclosure As String,  _
                    ByVal OutsourcedWork As String,  _
                    ByVal OtherExternalCosts As String,  _
                    ByVal SalariesAndBenefitsDirectors As String,  _
                    ByVal WagesAndSalariesEmployees As String,  _
                    ByVal AmortisationIntangibleAssets As String,  _
                    ByVal DepreciationsExpensesImmovableProperty As String,  _
                    ByVal DepreciationsExpensesMachineriesAndFixturesAndFittings As String,  _
                    ByVal DepreciationsExpensesTransportation As String,  _
                    ByVal OtherDepreciationsTangibleAssets As String,  _
                    ByVal DepreciationTangibleAssets As String,  _
                    ByVal ImpairmentIntangibleAssets As String,  _
                    ByVal ImpairmentTangibleAssets As String,  _
                    ByVal ImpairmentIntangibleAssetsReversal As String,  _
                    ByVal ImpairmentTangibleAssetsReversal As String,  _
                    ByVal OperationalExpenses As String,  _
                    ByVal ExpensesResearchAndDevelopment As String,  _
                    ByVal CarAndTransportCosts As String,  _
                    ByVal OperationalLeaseCosts As String,  _
                    ByVal AdministrationCosts As String,  _
                    ByVal RentalCosts As String,  _
                    ByVal OtherAccommodationCosts As String,  _
                    ByVal SalesRelatedExpenses As String,  _
                    ByVal FranchiseFee As String,  _
                    ByVal ManagementFee As String,  _
                    ByVal EmployeeBenefitsOther As String,  _
                    ByVal OtherCosts As String,  _
                    ByVal ResultBeforeTaxOrdinaryActivitiesDisclosure As String,  _
                    ByVal ResultOrdinaryActivitiesDisclosure As String,  _
                    ByVal InterestIncomeRelatedIncomeDisclosure As String,  _
                    ByVal InterestIncomeRelatedIncomeGroupCompanies As String,  _
                    ByVal OtherInterestSimilarIncome As String,  _
                    ByVal InterestExpensesRelatedExpensesGroupCompanies As String,  _
                    ByVal InterestExpensesRelatedExpensesShareholdersParticipatingInterests As String,  _
                    ByVal OtherInterestExpensesRelatedExpenses As String,  _
                    ByVal ShareInResultsGroupCompanies As String,  _
                    ByVal ShareInResultsOtherParticipatingInterests As String,  _
                    ByVal ShareInResultsOtherRelatedParties As String,  _
                    ByVal ResultAfterTaxOrdinaryActivitiesDisclosure As String,  _
                    ByVal ResultAfterTaxExtraordinaryItemsDisclosure As String,  _
                    ByVal ResultAttributableNonControllingInterestDisclosure As String,  _
                    ByVal NetResultAfterTaxDisclosure As String,  _
                    ByVal TotalResultDisclosure As String) As virtualPMdtToelichtingWenvRow
            Dim rowvirtualPMdtToelichtingWenvRow As virtualPMdtToelichtingWenvRow = CType(Me.NewRow,virtualPMdtToelichtingWenvRow)
            Dim columnValuesArray() As Object = New Object() {OperatingIncomeDisclosure, RevenuesConstructionContracts, RentalRevenues, RemainingOperatingIncome, PrivateUseOwnBusinessDisclosure, OperatingExpensesDisclosure, OutsourcedWork, OtherExternalCosts, SalariesAndBenefitsDirectors, WagesAndSalariesEmployees, AmortisationIntangibleAssets, DepreciationsExpensesImmovableProperty, DepreciationsExpensesMachineriesAndFixturesAndFittings, DepreciationsExpensesTransportation, OtherDepreciationsTangibleAssets, DepreciationTangibleAssets, ImpairmentIntangibleAssets, ImpairmentTangibleAssets, ImpairmentIntangibleAssetsReversal, ImpairmentTangibleAssetsReversal, OperationalExpenses, ExpensesResearchAndDevelopment, CarAndTransportCosts, OperationalLeaseCosts, AdministrationCosts, RentalCosts, OtherAccommodationCosts, SalesRelatedExpenses, FranchiseFee, ManagementFee, EmployeeBenefitsOther, OtherCosts, ResultBeforeTaxOrdinaryActivitiesDisclosure, ResultOrdinaryActivitiesDisclosure, InterestIncomeRelatedIncomeDisclosure, InterestIncomeRelatedIncomeGroupCompanies, OtherInterestSimilarIncome, InterestExpensesRelatedExpensesGroupCompanies, InterestExpensesRelatedExpensesShareholdersParticipatingInterests, OtherInterestExpensesRelatedExpenses, ShareInResultsGroupCompanies, ShareInResultsOtherParticipatingInterests, ShareInResultsOtherRelatedParties, ResultAfterTaxOrdinaryActivitiesDisclosure, ResultAfterTaxExtraordinaryItemsDisclosure, ResultAttributableNonControllingInterestDisclosure, NetResultAfterTaxDisclosure, TotalResultDisclosure}
            rowvirtualPMdtToelichtingWenvRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingWenvRow)
            Return rowvirtualPMdtToelichtingWenvRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingWenvDataTable = CType(MyBase.Clone,virtualPMdtToelichtingWenvDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingWenvDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnOperatingIncomeDisclosure = MyBase.Columns("OperatingIncomeDisclosure")
            Me.columnRevenuesConstructionContracts = MyBase.Columns("RevenuesConstructionContracts")
            Me.columnRentalRevenues = MyBase.Columns("RentalRevenues")
            Me.columnRemainingOperatingIncome = MyBase.Columns("RemainingOperatingIncome")
            Me.columnPrivateUseOwnBusinessDisclosure = MyBase.Columns("PrivateUseOwnBusinessDisclosure")
            Me.columnOperatingExpensesDisclosure = MyBase.Columns("OperatingExpensesDisclosure")
            Me.columnOutsourcedWork = MyBase.Columns("OutsourcedWork")
            Me.columnOtherExternalCosts = MyBase.Columns("OtherExternalCosts")
            Me.columnSalariesAndBenefitsDirectors = MyBase.Columns("SalariesAndBenefitsDirectors")
            Me.columnWagesAndSalariesEmployees = MyBase.Columns("WagesAndSalariesEmployees")
            Me.columnAmortisationIntangibleAssets = MyBase.Columns("AmortisationIntangibleAssets")
            Me.columnDepreciationsExpensesImmovableProperty = MyBase.Columns("DepreciationsExpensesImmovableProperty")
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings = MyBase.Columns("DepreciationsExpensesMachineriesAndFixturesAndFittings")
            Me.columnDepreciationsExpensesTransportation = MyBase.Columns("DepreciationsExpensesTransportation")
            Me.columnOtherDepreciationsTangibleAssets = MyBase.Columns("OtherDepreciationsTangibleAssets")
            Me.columnDepreciationTangibleAssets = MyBase.Columns("DepreciationTangibleAssets")
            Me.columnImpairmentIntangibleAssets = MyBase.Columns("ImpairmentIntangibleAssets")
            Me.columnImpairmentTangibleAssets = MyBase.Columns("ImpairmentTangibleAssets")
            Me.columnImpairmentIntangibleAssetsReversal = MyBase.Columns("ImpairmentIntangibleAssetsReversal")
            Me.columnImpairmentTangibleAssetsReversal = MyBase.Columns("ImpairmentTangibleAssetsReversal")
            Me.columnOperationalExpenses = MyBase.Columns("OperationalExpenses")
            Me.columnExpensesResearchAndDevelopment = MyBase.Columns("ExpensesResearchAndDevelopment")
            Me.columnCarAndTransportCosts = MyBase.Columns("CarAndTransportCosts")
            Me.columnOperationalLeaseCosts = MyBase.Columns("OperationalLeaseCosts")
            Me.columnAdministrationCosts = MyBase.Columns("AdministrationCosts")
            Me.columnRentalCosts = MyBase.Columns("RentalCosts")
            Me.columnOtherAccommodationCosts = MyBase.Columns("OtherAccommodationCosts")
            Me.columnSalesRelatedExpenses = MyBase.Columns("SalesRelatedExpenses")
            Me.columnFranchiseFee = MyBase.Columns("FranchiseFee")
            Me.columnManagementFee = MyBase.Columns("ManagementFee")
            Me.columnEmployeeBenefitsOther = MyBase.Columns("EmployeeBenefitsOther")
            Me.columnOtherCosts = MyBase.Columns("OtherCosts")
            Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure = MyBase.Columns("ResultBeforeTaxOrdinaryActivitiesDisclosure")
            Me.columnResultOrdinaryActivitiesDisclosure = MyBase.Columns("ResultOrdinaryActivitiesDisclosure")
            Me.columnInterestIncomeRelatedIncomeDisclosure = MyBase.Columns("InterestIncomeRelatedIncomeDisclosure")
            Me.columnInterestIncomeRelatedIncomeGroupCompanies = MyBase.Columns("InterestIncomeRelatedIncomeGroupCompanies")
            Me.columnOtherInterestSimilarIncome = MyBase.Columns("OtherInterestSimilarIncome")
            Me.columnInterestExpensesRelatedExpensesGroupCompanies = MyBase.Columns("InterestExpensesRelatedExpensesGroupCompanies")
            Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests = MyBase.Columns("InterestExpensesRelatedExpensesShareholdersParticipatingInterests")
            Me.columnOtherInterestExpensesRelatedExpenses = MyBase.Columns("OtherInterestExpensesRelatedExpenses")
            Me.columnShareInResultsGroupCompanies = MyBase.Columns("ShareInResultsGroupCompanies")
            Me.columnShareInResultsOtherParticipatingInterests = MyBase.Columns("ShareInResultsOtherParticipatingInterests")
            Me.columnShareInResultsOtherRelatedParties = MyBase.Columns("ShareInResultsOtherRelatedParties")
            Me.columnResultAfterTaxOrdinaryActivitiesDisclosure = MyBase.Columns("ResultAfterTaxOrdinaryActivitiesDisclosure")
            Me.columnResultAfterTaxExtraordinaryItemsDisclosure = MyBase.Columns("ResultAfterTaxExtraordinaryItemsDisclosure")
            Me.columnResultAttributableNonControllingInterestDisclosure = MyBase.Columns("ResultAttributableNonControllingInterestDisclosure")
            Me.columnNetResultAfterTaxDisclosure = MyBase.Columns("NetResultAfterTaxDisclosure")
            Me.columnTotalResultDisclosure = MyBase.Columns("TotalResultDisclosure")
        End Sub
        
    End Class
    
End Class
End Namespace
