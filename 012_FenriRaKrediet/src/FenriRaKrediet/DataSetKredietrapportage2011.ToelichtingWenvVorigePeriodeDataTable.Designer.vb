Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvVorigePeriodeRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvVorigePeriodeRowDeleted As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingWenvVorigePeriodeRow(ByVal row As virtualPMdtToelichtingWenvVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingWenvVorigePeriodeRow( _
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
                    ByVal TotalResultDisclosure As String) As virtualPMdtToelichtingWenvVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingWenvVorigePeriodeRow As virtualPMdtToelichtingWenvVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingWenvVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {OperatingIncomeDisclosure, RevenuesConstructionContracts, RentalRevenues, RemainingOperatingIncome, PrivateUseOwnBusinessDisclosure, OperatingExpensesDisclosure, OutsourcedWork, OtherExternalCosts, SalariesAndBenefitsDirectors, WagesAndSalariesEmployees, AmortisationIntangibleAssets, DepreciationsExpensesImmovableProperty, DepreciationsExpensesMachineriesAndFixturesAndFittings, DepreciationsExpensesTransportation, OtherDepreciationsTangibleAssets, DepreciationTangibleAssets, ImpairmentIntangibleAssets, ImpairmentTangibleAssets, ImpairmentIntangibleAssetsReversal, ImpairmentTangibleAssetsReversal, OperationalExpenses, ExpensesResearchAndDevelopment, CarAndTransportCosts, OperationalLeaseCosts, AdministrationCosts, RentalCosts, OtherAccommodationCosts, SalesRelatedExpenses, FranchiseFee, ManagementFee, EmployeeBenefitsOther, OtherCosts, ResultBeforeTaxOrdinaryActivitiesDisclosure, ResultOrdinaryActivitiesDisclosure, InterestIncomeRelatedIncomeDisclosure, InterestIncomeRelatedIncomeGroupCompanies, OtherInterestSimilarIncome, InterestExpensesRelatedExpensesGroupCompanies, InterestExpensesRelatedExpensesShareholdersParticipatingInterests, OtherInterestExpensesRelatedExpenses, ShareInResultsGroupCompanies, ShareInResultsOtherParticipatingInterests, ShareInResultsOtherRelatedParties, ResultAfterTaxOrdinaryActivitiesDisclosure, ResultAfterTaxExtraordinaryItemsDisclosure, ResultAttributableNonControllingInterestDisclosure, NetResultAfterTaxDisclosure, TotalResultDisclosure}
            rowvirtualPMdtToelichtingWenvVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingWenvVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingWenvVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingWenvVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingWenvVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingWenvVorigePeriodeDataTable()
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnOperatingIncomeDisclosure = New Global.System.Data.DataColumn("OperatingIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingIncomeDisclosure)
            Me.columnRevenuesConstructionContracts = New Global.System.Data.DataColumn("RevenuesConstructionContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesConstructionContracts)
            Me.columnRentalRevenues = New Global.System.Data.DataColumn("RentalRevenues", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentalRevenues)
            Me.columnRemainingOperatingIncome = New Global.System.Data.DataColumn("RemainingOperatingIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemainingOperatingIncome)
            Me.columnPrivateUseOwnBusinessDisclosure = New Global.System.Data.DataColumn("PrivateUseOwnBusinessDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateUseOwnBusinessDisclosure)
            Me.columnOperatingExpensesDisclosure = New Global.System.Data.DataColumn("OperatingExpensesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpensesDisclosure)
            Me.columnOutsourcedWork = New Global.System.Data.DataColumn("OutsourcedWork", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOutsourcedWork)
            Me.columnOtherExternalCosts = New Global.System.Data.DataColumn("OtherExternalCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherExternalCosts)
            Me.columnSalariesAndBenefitsDirectors = New Global.System.Data.DataColumn("SalariesAndBenefitsDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalariesAndBenefitsDirectors)
            Me.columnWagesAndSalariesEmployees = New Global.System.Data.DataColumn("WagesAndSalariesEmployees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesAndSalariesEmployees)
            Me.columnAmortisationIntangibleAssets = New Global.System.Data.DataColumn("AmortisationIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmortisationIntangibleAssets)
            Me.columnDepreciationsExpensesImmovableProperty = New Global.System.Data.DataColumn("DepreciationsExpensesImmovableProperty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesImmovableProperty)
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings = New Global.System.Data.DataColumn("DepreciationsExpensesMachineriesAndFixturesAndFittings", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings)
            Me.columnDepreciationsExpensesTransportation = New Global.System.Data.DataColumn("DepreciationsExpensesTransportation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesTransportation)
            Me.columnOtherDepreciationsTangibleAssets = New Global.System.Data.DataColumn("OtherDepreciationsTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherDepreciationsTangibleAssets)
            Me.columnDepreciationTangibleAssets = New Global.System.Data.DataColumn("DepreciationTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationTangibleAssets)
            Me.columnImpairmentIntangibleAssets = New Global.System.Data.DataColumn("ImpairmentIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentIntangibleAssets)
            Me.columnImpairmentTangibleAssets = New Global.System.Data.DataColumn("ImpairmentTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentTangibleAssets)
            Me.columnImpairmentIntangibleAssetsReversal = New Global.System.Data.DataColumn("ImpairmentIntangibleAssetsReversal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentIntangibleAssetsReversal)
            Me.columnImpairmentTangibleAssetsReversal = New Global.System.Data.DataColumn("ImpairmentTangibleAssetsReversal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentTangibleAssetsReversal)
            Me.columnOperationalExpenses = New Global.System.Data.DataColumn("OperationalExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationalExpenses)
            Me.columnExpensesResearchAndDevelopment = New Global.System.Data.DataColumn("ExpensesResearchAndDevelopment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExpensesResearchAndDevelopment)
            Me.columnCarAndTransportCosts = New Global.System.Data.DataColumn("CarAndTransportCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCarAndTransportCosts)
            Me.columnOperationalLeaseCosts = New Global.System.Data.DataColumn("OperationalLeaseCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationalLeaseCosts)
            Me.columnAdministrationCosts = New Global.System.Data.DataColumn("AdministrationCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdministrationCosts)
            Me.columnRentalCosts = New Global.System.Data.DataColumn("RentalCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentalCosts)
            Me.columnOtherAccommodationCosts = New Global.System.Data.DataColumn("OtherAccommodationCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherAccommodationCosts)
            Me.columnSalesRelatedExpenses = New Global.System.Data.DataColumn("SalesRelatedExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesRelatedExpenses)
            Me.columnFranchiseFee = New Global.System.Data.DataColumn("FranchiseFee", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFranchiseFee)
            Me.columnManagementFee = New Global.System.Data.DataColumn("ManagementFee", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnManagementFee)
            Me.columnEmployeeBenefitsOther = New Global.System.Data.DataColumn("EmployeeBenefitsOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeBenefitsOther)
            Me.columnOtherCosts = New Global.System.Data.DataColumn("OtherCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherCosts)
            Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultBeforeTaxOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure)
            Me.columnResultOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultOrdinaryActivitiesDisclosure)
            Me.columnInterestIncomeRelatedIncomeDisclosure = New Global.System.Data.DataColumn("InterestIncomeRelatedIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestIncomeRelatedIncomeDisclosure)
            Me.columnInterestIncomeRelatedIncomeGroupCompanies = New Global.System.Data.DataColumn("InterestIncomeRelatedIncomeGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestIncomeRelatedIncomeGroupCompanies)
            Me.columnOtherInterestSimilarIncome = New Global.System.Data.DataColumn("OtherInterestSimilarIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherInterestSimilarIncome)
            Me.columnInterestExpensesRelatedExpensesGroupCompanies = New Global.System.Data.DataColumn("InterestExpensesRelatedExpensesGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedExpensesGroupCompanies)
            Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests = New Global.System.Data.DataColumn("InterestExpensesRelatedExpensesShareholdersParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests)
            Me.columnOtherInterestExpensesRelatedExpenses = New Global.System.Data.DataColumn("OtherInterestExpensesRelatedExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherInterestExpensesRelatedExpenses)
            Me.columnShareInResultsGroupCompanies = New Global.System.Data.DataColumn("ShareInResultsGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsGroupCompanies)
            Me.columnShareInResultsOtherParticipatingInterests = New Global.System.Data.DataColumn("ShareInResultsOtherParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsOtherParticipatingInterests)
            Me.columnShareInResultsOtherRelatedParties = New Global.System.Data.DataColumn("ShareInResultsOtherRelatedParties", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsOtherRelatedParties)
            Me.columnResultAfterTaxOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultAfterTaxOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTaxOrdinaryActivitiesDisclosure)
            Me.columnResultAfterTaxExtraordinaryItemsDisclosure = New Global.System.Data.DataColumn("ResultAfterTaxExtraordinaryItemsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTaxExtraordinaryItemsDisclosure)
            Me.columnResultAttributableNonControllingInterestDisclosure = New Global.System.Data.DataColumn("ResultAttributableNonControllingInterestDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAttributableNonControllingInterestDisclosure)
            Me.columnNetResultAfterTaxDisclosure = New Global.System.Data.DataColumn("NetResultAfterTaxDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetResultAfterTaxDisclosure)
            Me.columnTotalResultDisclosure = New Global.System.Data.DataColumn("TotalResultDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalResultDisclosure)
            Me.columnRevenuesConstructionContracts.DefaultValue = CType("0",String)
            Me.columnRentalRevenues.DefaultValue = CType("0",String)
            Me.columnRemainingOperatingIncome.DefaultValue = CType("0",String)
            Me.columnOutsourcedWork.DefaultValue = CType("0",String)
            Me.columnOtherExternalCosts.DefaultValue = CType("0",String)
            Me.columnSalariesAndBenefitsDirectors.DefaultValue = CType("0",String)
            Me.columnWagesAndSalariesEmployees.DefaultValue = CType("0",String)
            Me.columnAmortisationIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnDepreciationsExpensesImmovableProperty.DefaultValue = CType("0",String)
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings.DefaultValue = CType("0",String)
            Me.columnDepreciationsExpensesTransportation.DefaultValue = CType("0",String)
            Me.columnOtherDepreciationsTangibleAssets.DefaultValue = CType("0",String)
            Me.columnDepreciationTangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentIntangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentTangibleAssets.DefaultValue = CType("0",String)
            Me.columnImpairmentIntangibleAssetsReversal.DefaultValue = CType("0",String)
            Me.columnImpairmentTangibleAssetsReversal.DefaultValue = CType("0",String)
            Me.columnOperationalExpenses.DefaultValue = CType("0",String)
            Me.columnExpensesResearchAndDevelopment.DefaultValue = CType("0",String)
            Me.columnCarAndTransportCosts.DefaultValue = CType("0",String)
            Me.columnOperationalLeaseCosts.DefaultValue = CType("0",String)
            Me.columnAdministrationCosts.DefaultValue = CType("0",String)
            Me.columnRentalCosts.DefaultValue = CType("0",String)
            Me.columnOtherAccommodationCosts.DefaultValue = CType("0",String)
            Me.columnSalesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnFranchiseFee.DefaultValue = CType("0",String)
            Me.columnManagementFee.DefaultValue = CType("0",String)
            Me.columnEmployeeBenefitsOther.DefaultValue = CType("0",String)
            Me.columnOtherCosts.DefaultValue = CType("0",String)
            Me.columnInterestIncomeRelatedIncomeGroupCompanies.DefaultValue = CType("0",String)
            Me.columnOtherInterestSimilarIncome.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpensesGroupCompanies.DefaultValue = CType("0",String)
            Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnOtherInterestExpensesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnShareInResultsGroupCompanies.DefaultValue = CType("0",String)
            Me.columnShareInResultsOtherParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnShareInResultsOtherRelatedParties.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingWenvVorigePeriodeRow() As virtualPMdtToelichtingWenvVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingWenvVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingWenvVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingWenvVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingWenvVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingWenvVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
End Namespace
