Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvVorigePeriodeRow)
        
        Private columnChangesInventoriesFinishedGoodsWorkProgressDisclosure As Global.System.Data.DataColumn
        
        Private columnNetRevenueDisclosure As Global.System.Data.DataColumn
        
        Private columnCapitalisedProductionCostsDisclosure As Global.System.Data.DataColumn
        
        Private columnOtherOperatingIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnRevenuesConstructionContracts As Global.System.Data.DataColumn
        
        Private columnRentalRevenues As Global.System.Data.DataColumn
        
        Private columnRemainingOperatingIncome As Global.System.Data.DataColumn
        
        Private columnPrivateUseOwnBusinessDisclosure As Global.System.Data.DataColumn
        
        Private columnOperatingExpensesDisclosure As Global.System.Data.DataColumn
        
        Private columnCostsRawMaterialsDisclosure As Global.System.Data.DataColumn
        
        Private columnOutsourcedWork As Global.System.Data.DataColumn
        
        Private columnOtherExternalCosts As Global.System.Data.DataColumn
        
        Private columnWagesSalariesDisclosure As Global.System.Data.DataColumn
        
        Private columnSalariesAndBenefitsDirectors As Global.System.Data.DataColumn
        
        Private columnSalariesAndBenefitsPartners As Global.System.Data.DataColumn
        
        Private columnWagesAndSalariesEmployees As Global.System.Data.DataColumn
        
        Private columnSocialSecurityContributionsDisclosure As Global.System.Data.DataColumn
        
        Private columnPensionCostsDisclosure As Global.System.Data.DataColumn
        
        Private columnDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure As Global.System.Data.DataColumn
        
        Private columnAmortisationIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesImmovableProperty As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesMachineriesAndFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesTransportation As Global.System.Data.DataColumn
        
        Private columnOtherDepreciationsTangibleAssets As Global.System.Data.DataColumn
        
        Private columnDepreciationTangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssetsTangibleAssetsDisclosure As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentTangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssetsReversal As Global.System.Data.DataColumn
        
        Private columnImpairmentTangibleAssetsReversal As Global.System.Data.DataColumn
        
        Private columnImpairmentCurrentAssetsDisclosure As Global.System.Data.DataColumn
        
        Private columnOtherOperatingExpensesDisclosure As Global.System.Data.DataColumn
        
        Private columnOperationalExpenses As Global.System.Data.DataColumn
        
        Private columnResearchAndDevelopmentCosts As Global.System.Data.DataColumn
        
        Private columnCarAndTransportCosts As Global.System.Data.DataColumn
        
        Private columnOperationalLeaseCosts As Global.System.Data.DataColumn
        
        Private columnAdministrationCosts As Global.System.Data.DataColumn
        
        Private columnRentalCosts As Global.System.Data.DataColumn
        
        Private columnOtherAccommodationCosts As Global.System.Data.DataColumn
        
        Private columnSalesRelatedExpenses As Global.System.Data.DataColumn
        
        Private columnFranchiseFee As Global.System.Data.DataColumn
        
        Private columnManagementFee As Global.System.Data.DataColumn
        
        Private columnOtherEmployeeBenefits As Global.System.Data.DataColumn
        
        Private columnOtherCosts As Global.System.Data.DataColumn
        
        Private columnResultBeforeTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnResultOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnIncomeSecuritiesReceivablesNonCurrentDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestIncomeRelatedIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestIncomeRelatedIncomeGroupCompanies As Global.System.Data.DataColumn
        
        Private columnOtherInterestSimilarIncome As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpensesDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpensesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnOtherInterestExpensesRelatedExpenses As Global.System.Data.DataColumn
        
        Private columnRevaluationFinancialAssetsSecuritiesDisclosure As Global.System.Data.DataColumn
        
        Private columnShareInResultsSubsidiariesParticipatingInterestsDisclosure As Global.System.Data.DataColumn
        
        Private columnShareInResultsGroupCompanies As Global.System.Data.DataColumn
        
        Private columnShareInResultsOtherParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnShareInResultsOtherRelatedParties As Global.System.Data.DataColumn
        
        Private columnIncomeTaxExpenseOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnResultAfterTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnExtraordinaryIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnExtraordinaryExpensesDisclosure As Global.System.Data.DataColumn
        
        Private columnExtraordinaryResultAfterTaxDisclosures As Global.System.Data.DataColumn
        
        Private columnExtraordinaryResultDisclosure As Global.System.Data.DataColumn
        
        Private columnIncomeTaxExpenseExtraordinaryItemsDisclosure As Global.System.Data.DataColumn
        
        Private columnNetResultAfterTaxDisclosure As Global.System.Data.DataColumn
        
        Private columnTotalResultDisclosure As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NetResultAfterTaxDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetResultAfterTaxDisclosure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TotalResultDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalResultDisclosure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingWenvVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingWenvVorigePeriodeRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvVorigePeriodeRowChanging As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvVorigePeriodeRowChanged As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingWenvVorigePeriodeRowDeleting As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler
        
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
                    ByVal ChangesInventoriesFinishedGoodsWorkProgressDisclosure As String,  _
                    ByVal NetRevenueDisclosure As String,  _
                    ByVal CapitalisedProductionCostsDisclosure As String,  _
                    ByVal OtherOperatingIncomeDisclosure As String,  _
                    ByVal RevenuesConstructionContracts As String,  _
                    ByVal RentalRevenues As String,  _
                    ByVal RemainingOperatingIncome As String,  _
                    ByVal PrivateUseOwnBusinessDisclosure As String,  _
                    ByVal OperatingExpensesDisclosure As String,  _
                    ByVal CostsRawMaterialsDisclosure As String,  _
                    ByVal OutsourcedWork As String,  _
                    ByVal OtherExternalCosts As String,  _
                    ByVal WagesSalariesDisclosure As String,  _
                    ByVal SalariesAndBenefitsDirectors As String,  _
                    ByVal SalariesAndBenefitsPartners As String,  _
                    ByVal WagesAndSalariesEmployees As String,  _
                    ByVal SocialSecurityContributionsDisclosure As String,  _
                    ByVal PensionCostsDisclosure As String,  _
                    ByVal DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure As String,  _
                    ByVal AmortisationIntangibleAssets As String,  _
                    ByVal DepreciationsExpensesImmovableProperty As String,  _
                    ByVal DepreciationsExpensesMachineriesAndFixturesAndFittings As String,  _
                    ByVal DepreciationsExpensesTransportation As String,  _
                    ByVal OtherDepreciationsTangibleAssets As String,  _
                    ByVal DepreciationTangibleAssets As String,  _
                    ByVal ImpairmentIntangibleAssetsTangibleAssetsDisclosure As String,  _
                    ByVal ImpairmentIntangibleAssets As String,  _
                    ByVal ImpairmentTangibleAssets As String,  _
                    ByVal ImpairmentIntangibleAssetsReversal As String,  _
                    ByVal ImpairmentTangibleAssetsReversal As String,  _
                    ByVal ImpairmentCurrentAssetsDisclosure As String,  _
                    ByVal OtherOperatingExpensesDisclosure As String,  _
                    ByVal OperationalExpenses As String,  _
                    ByVal ResearchAndDevelopmentCosts As String,  _
                    ByVal CarAndTransportCosts As String,  _
                    ByVal OperationalLeaseCosts As String,  _
                    ByVal AdministrationCosts As String,  _
                    ByVal RentalCosts As String,  _
                    ByVal OtherAccommodationCosts As String,  _
                    ByVal SalesRelatedExpenses As String,  _
                    ByVal FranchiseFee As String,  _
                    ByVal ManagementFee As String,  _
                    ByVal OtherEmployeeBenefits As String,  _
                    ByVal OtherCosts As String,  _
                    ByVal ResultBeforeTaxOrdinaryActivitiesDisclosure As String,  _
                    ByVal ResultOrdinaryActivitiesDisclosure As String,  _
                    ByVal IncomeSecuritiesReceivablesNonCurrentDisclosure As String,  _
                    ByVal InterestIncomeRelatedIncomeDisclosure As String,  _
                    ByVal InterestIncomeRelatedIncomeGroupCompanies As String,  _
                    ByVal OtherInterestSimilarIncome As String,  _
                    ByVal InterestExpensesRelatedExpensesDisclosure As String,  _
                    ByVal InterestExpensesRelatedExpensesGroupCompanies As String,  _
                    ByVal InterestExpensesRelatedExpensesShareholdersParticipatingInterests As String,  _
                    ByVal OtherInterestExpensesRelatedExpenses As String,  _
                    ByVal RevaluationFinancialAssetsSecuritiesDisclosure As String,  _
                    ByVal ShareInResultsSubsidiariesParticipatingInterestsDisclosure As String,  _
                    ByVal ShareInResultsGroupCompanies As String,  _
                    ByVal ShareInResultsOtherParticipatingInterests As String,  _
                    ByVal ShareInResultsOtherRelatedParties As String,  _
                    ByVal IncomeTaxExpenseOrdinaryActivitiesDisclosure As String,  _
                    ByVal ResultAfterTaxOrdinaryActivitiesDisclosure As String,  _
                    ByVal ExtraordinaryIncomeDisclosure As String,  _
                    ByVal ExtraordinaryExpensesDisclosure As String,  _
                    ByVal ExtraordinaryResultAfterTaxDisclosures As String,  _
                    ByVal ExtraordinaryResultDisclosure As String,  _
                    ByVal IncomeTaxExpenseExtraordinaryItemsDisclosure As String,  _
                    ByVal NetResultAfterTaxDisclosure As String,  _
                    ByVal TotalResultDisclosure As String) As virtualPMdtToelichtingWenvVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingWenvVorigePeriodeRow As virtualPMdtToelichtingWenvVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingWenvVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ChangesInventoriesFinishedGoodsWorkProgressDisclosure, NetRevenueDisclosure, CapitalisedProductionCostsDisclosure, OtherOperatingIncomeDisclosure, RevenuesConstructionContracts, RentalRevenues, RemainingOperatingIncome, PrivateUseOwnBusinessDisclosure, OperatingExpensesDisclosure, CostsRawMaterialsDisclosure, OutsourcedWork, OtherExternalCosts, WagesSalariesDisclosure, SalariesAndBenefitsDirectors, SalariesAndBenefitsPartners, WagesAndSalariesEmployees, SocialSecurityContributionsDisclosure, PensionCostsDisclosure, DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure, AmortisationIntangibleAssets, DepreciationsExpensesImmovableProperty, DepreciationsExpensesMachineriesAndFixturesAndFittings, DepreciationsExpensesTransportation, OtherDepreciationsTangibleAssets, DepreciationTangibleAssets, ImpairmentIntangibleAssetsTangibleAssetsDisclosure, ImpairmentIntangibleAssets, ImpairmentTangibleAssets, ImpairmentIntangibleAssetsReversal, ImpairmentTangibleAssetsReversal, ImpairmentCurrentAssetsDisclosure, OtherOperatingExpensesDisclosure, OperationalExpenses, ResearchAndDevelopmentCosts, CarAndTransportCosts, OperationalLeaseCosts, AdministrationCosts, RentalCosts, OtherAccommodationCosts, SalesRelatedExpenses, FranchiseFee, ManagementFee, OtherEmployeeBenefits, OtherCosts, ResultBeforeTaxOrdinaryActivitiesDisclosure, ResultOrdinaryActivitiesDisclosure, IncomeSecuritiesReceivablesNonCurrentDisclosure, InterestIncomeRelatedIncomeDisclosure, InterestIncomeRelatedIncomeGroupCompanies, OtherInterestSimilarIncome, InterestExpensesRelatedExpensesDisclosure, InterestExpensesRelatedExpensesGroupCompanies, InterestExpensesRelatedExpensesShareholdersParticipatingInterests, OtherInterestExpensesRelatedExpenses, RevaluationFinancialAssetsSecuritiesDisclosure, ShareInResultsSubsidiariesParticipatingInterestsDisclosure, ShareInResultsGroupCompanies, ShareInResultsOtherParticipatingInterests, ShareInResultsOtherRelatedParties, IncomeTaxExpenseOrdinaryActivitiesDisclosure, ResultAfterTaxOrdinaryActivitiesDisclosure, ExtraordinaryIncomeDisclosure, ExtraordinaryExpensesDisclosure, ExtraordinaryResultAfterTaxDisclosures, ExtraordinaryResultDisclosure, IncomeTaxExpenseExtraordinaryItemsDisclosure, NetResultAfterTaxDisclosure, TotalResultDisclosure}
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
            Me.columnChangesInventoriesFinishedGoodsWorkProgressDisclosure = MyBase.Columns("ChangesInventoriesFinishedGoodsWorkProgressDisclosure")
            Me.columnNetRevenueDisclosure = MyBase.Columns("NetRevenueDisclosure")
            Me.columnCapitalisedProductionCostsDisclosure = MyBase.Columns("CapitalisedProductionCostsDisclosure")
            Me.columnOtherOperatingIncomeDisclosure = MyBase.Columns("OtherOperatingIncomeDisclosure")
            Me.columnRevenuesConstructionContracts = MyBase.Columns("RevenuesConstructionContracts")
            Me.columnRentalRevenues = MyBase.Columns("RentalRevenues")
            Me.columnRemainingOperatingIncome = MyBase.Columns("RemainingOperatingIncome")
            Me.columnPrivateUseOwnBusinessDisclosure = MyBase.Columns("PrivateUseOwnBusinessDisclosure")
            Me.columnOperatingExpensesDisclosure = MyBase.Columns("OperatingExpensesDisclosure")
            Me.columnCostsRawMaterialsDisclosure = MyBase.Columns("CostsRawMaterialsDisclosure")
            Me.columnOutsourcedWork = MyBase.Columns("OutsourcedWork")
            Me.columnOtherExternalCosts = MyBase.Columns("OtherExternalCosts")
            Me.columnWagesSalariesDisclosure = MyBase.Columns("WagesSalariesDisclosure")
            Me.columnSalariesAndBenefitsDirectors = MyBase.Columns("SalariesAndBenefitsDirectors")
            Me.columnSalariesAndBenefitsPartners = MyBase.Columns("SalariesAndBenefitsPartners")
            Me.columnWagesAndSalariesEmployees = MyBase.Columns("WagesAndSalariesEmployees")
            Me.columnSocialSecurityContributionsDisclosure = MyBase.Columns("SocialSecurityContributionsDisclosure")
            Me.columnPensionCostsDisclosure = MyBase.Columns("PensionCostsDisclosure")
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure = MyBase.Columns("DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure")
            Me.columnAmortisationIntangibleAssets = MyBase.Columns("AmortisationIntangibleAssets")
            Me.columnDepreciationsExpensesImmovableProperty = MyBase.Columns("DepreciationsExpensesImmovableProperty")
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings = MyBase.Columns("DepreciationsExpensesMachineriesAndFixturesAndFittings")
            Me.columnDepreciationsExpensesTransportation = MyBase.Columns("DepreciationsExpensesTransportation")
            Me.columnOtherDepreciationsTangibleAssets = MyBase.Columns("OtherDepreciationsTangibleAssets")
            Me.columnDepreciationTangibleAssets = MyBase.Columns("DepreciationTangibleAssets")
            Me.columnImpairmentIntangibleAssetsTangibleAssetsDisclosure = MyBase.Columns("ImpairmentIntangibleAssetsTangibleAssetsDisclosure")
            Me.columnImpairmentIntangibleAssets = MyBase.Columns("ImpairmentIntangibleAssets")
            Me.columnImpairmentTangibleAssets = MyBase.Columns("ImpairmentTangibleAssets")
            Me.columnImpairmentIntangibleAssetsReversal = MyBase.Columns("ImpairmentIntangibleAssetsReversal")
            Me.columnImpairmentTangibleAssetsReversal = MyBase.Columns("ImpairmentTangibleAssetsReversal")
            Me.columnImpairmentCurrentAssetsDisclosure = MyBase.Columns("ImpairmentCurrentAssetsDisclosure")
            Me.columnOtherOperatingExpensesDisclosure = MyBase.Columns("OtherOperatingExpensesDisclosure")
            Me.columnOperationalExpenses = MyBase.Columns("OperationalExpenses")
            Me.columnResearchAndDevelopmentCosts = MyBase.Columns("ResearchAndDevelopmentCosts")
            Me.columnCarAndTransportCosts = MyBase.Columns("CarAndTransportCosts")
            Me.columnOperationalLeaseCosts = MyBase.Columns("OperationalLeaseCosts")
            Me.columnAdministrationCosts = MyBase.Columns("AdministrationCosts")
            Me.columnRentalCosts = MyBase.Columns("RentalCosts")
            Me.columnOtherAccommodationCosts = MyBase.Columns("OtherAccommodationCosts")
            Me.columnSalesRelatedExpenses = MyBase.Columns("SalesRelatedExpenses")
            Me.columnFranchiseFee = MyBase.Columns("FranchiseFee")
            Me.columnManagementFee = MyBase.Columns("ManagementFee")
            Me.columnOtherEmployeeBenefits = MyBase.Columns("OtherEmployeeBenefits")
            Me.columnOtherCosts = MyBase.Columns("OtherCosts")
            Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure = MyBase.Columns("ResultBeforeTaxOrdinaryActivitiesDisclosure")
            Me.columnResultOrdinaryActivitiesDisclosure = MyBase.Columns("ResultOrdinaryActivitiesDisclosure")
            Me.columnIncomeSecuritiesReceivablesNonCurrentDisclosure = MyBase.Columns("IncomeSecuritiesReceivablesNonCurrentDisclosure")
            Me.columnInterestIncomeRelatedIncomeDisclosure = MyBase.Columns("InterestIncomeRelatedIncomeDisclosure")
            Me.columnInterestIncomeRelatedIncomeGroupCompanies = MyBase.Columns("InterestIncomeRelatedIncomeGroupCompanies")
            Me.columnOtherInterestSimilarIncome = MyBase.Columns("OtherInterestSimilarIncome")
            Me.columnInterestExpensesRelatedExpensesDisclosure = MyBase.Columns("InterestExpensesRelatedExpensesDisclosure")
            Me.columnInterestExpensesRelatedExpensesGroupCompanies = MyBase.Columns("InterestExpensesRelatedExpensesGroupCompanies")
            Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests = MyBase.Columns("InterestExpensesRelatedExpensesShareholdersParticipatingInterests")
            Me.columnOtherInterestExpensesRelatedExpenses = MyBase.Columns("OtherInterestExpensesRelatedExpenses")
            Me.columnRevaluationFinancialAssetsSecuritiesDisclosure = MyBase.Columns("RevaluationFinancialAssetsSecuritiesDisclosure")
            Me.columnShareInResultsSubsidiariesParticipatingInterestsDisclosure = MyBase.Columns("ShareInResultsSubsidiariesParticipatingInterestsDisclosure")
            Me.columnShareInResultsGroupCompanies = MyBase.Columns("ShareInResultsGroupCompanies")
            Me.columnShareInResultsOtherParticipatingInterests = MyBase.Columns("ShareInResultsOtherParticipatingInterests")
            Me.columnShareInResultsOtherRelatedParties = MyBase.Columns("ShareInResultsOtherRelatedParties")
            Me.columnIncomeTaxExpenseOrdinaryActivitiesDisclosure = MyBase.Columns("IncomeTaxExpenseOrdinaryActivitiesDisclosure")
            Me.columnResultAfterTaxOrdinaryActivitiesDisclosure = MyBase.Columns("ResultAfterTaxOrdinaryActivitiesDisclosure")
            Me.columnExtraordinaryIncomeDisclosure = MyBase.Columns("ExtraordinaryIncomeDisclosure")
            Me.columnExtraordinaryExpensesDisclosure = MyBase.Columns("ExtraordinaryExpensesDisclosure")
            Me.columnExtraordinaryResultAfterTaxDisclosures = MyBase.Columns("ExtraordinaryResultAfterTaxDisclosures")
            Me.columnExtraordinaryResultDisclosure = MyBase.Columns("ExtraordinaryResultDisclosure")
            Me.columnIncomeTaxExpenseExtraordinaryItemsDisclosure = MyBase.Columns("IncomeTaxExpenseExtraordinaryItemsDisclosure")
            Me.columnNetResultAfterTaxDisclosure = MyBase.Columns("NetResultAfterTaxDisclosure")
            Me.columnTotalResultDisclosure = MyBase.Columns("TotalResultDisclosure")
        End Sub
        
    End Class
    
End Class
End Namespace
