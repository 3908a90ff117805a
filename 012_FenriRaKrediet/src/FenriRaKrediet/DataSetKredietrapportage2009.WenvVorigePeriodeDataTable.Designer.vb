Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvVorigePeriodeRow)
        
        Private columnExtraordinaryItemsIncomeExpenseBeforeTax As Global.System.Data.DataColumn
        
        Private columnExtraordinaryIncomeBusinessTotalFiscal As Global.System.Data.DataColumn
        
        Private columnExtraordinaryExpenditureBusinessTotalFiscal As Global.System.Data.DataColumn
        
        Private columnTotalOperatingIncome As Global.System.Data.DataColumn
        
        Private columnTurnoverNetFiscal As Global.System.Data.DataColumn
        
        Private columnStockAndWorkInProgressChangeFiscal As Global.System.Data.DataColumn
        
        Private columnCapitalizedProductionOwnBusinessFiscal As Global.System.Data.DataColumn
        
        Private columnOtherOperatingIncome As Global.System.Data.DataColumn
        
        Private columnPrivateUseOwnBusiness As Global.System.Data.DataColumn
        
        Private columnPurchaseDiscountAndBonuses As Global.System.Data.DataColumn
        
        Private columnCompensationWorkPerformed As Global.System.Data.DataColumn
        
        Private columnSubsidiesAndContributions As Global.System.Data.DataColumn
        
        Private columnRentalRevenues As Global.System.Data.DataColumn
        
        Private columnRawAncillaryMaterialsPurchasePriceSalesFiscal As Global.System.Data.DataColumn
        
        Private columnOutsourcedWorkCostsAndOtherExternalCostsFiscal As Global.System.Data.DataColumn
        
        Private columnOutsourcedWorkCosts As Global.System.Data.DataColumn
        
        Private columnOtherExternalCosts As Global.System.Data.DataColumn
        
        Private columnGrossMargin As Global.System.Data.DataColumn
        
        Private columnExtraordinaryItemsIncomeExpenseAfterTax As Global.System.Data.DataColumn
        
        Private columnIncomeTaxExpenseIncomeOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnInterestSimilarExpenses As Global.System.Data.DataColumn
        
        Private columnInterestSimilarIncome As Global.System.Data.DataColumn
        
        Private columnNetProfitLossOrdinaryActivities As Global.System.Data.DataColumn
        
        Private columnNetResultAfterTax As Global.System.Data.DataColumn
        
        Private columnProfitLossBeforeTax As Global.System.Data.DataColumn
        
        Private columnRevenuesReveivablesTotal As Global.System.Data.DataColumn
        
        Private columnShareResultsSubsidiariesTotal As Global.System.Data.DataColumn
        
        Private columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense As Global.System.Data.DataColumn
        
        Private columnTotalBusinessCosts As Global.System.Data.DataColumn
        
        Private columnSalariesWagesByNature As Global.System.Data.DataColumn
        
        Private columnSalariesAndBenefitsDirectors As Global.System.Data.DataColumn
        
        Private columnWagesAndSalariesEmployees As Global.System.Data.DataColumn
        
        Private columnSocialSecurityContributionsByNature As Global.System.Data.DataColumn
        
        Private columnTotalDepreciations As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesTangibleAssets As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesImmovableProperty As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesMachineriesAndFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesTransportation As Global.System.Data.DataColumn
        
        Private columnOtherDepreciationsTangibleAssets As Global.System.Data.DataColumn
        
        Private columnValuationChangeTangibleAndIntangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentNonCurrentAssets As Global.System.Data.DataColumn
        
        Private columnOtherBusinessCosts As Global.System.Data.DataColumn
        
        Private columnOperatingExpenses As Global.System.Data.DataColumn
        
        Private columnCarAndTransportCostsFiscal As Global.System.Data.DataColumn
        
        Private columnAdministrationCosts As Global.System.Data.DataColumn
        
        Private columnRentalCosts As Global.System.Data.DataColumn
        
        Private columnOperationalLeaseCosts As Global.System.Data.DataColumn
        
        Private columnOtherAccommodationCosts As Global.System.Data.DataColumn
        
        Private columnOtherEmployeeExpenses As Global.System.Data.DataColumn
        
        Private columnSalesCostsFiscal As Global.System.Data.DataColumn
        
        Private columnManagementFee As Global.System.Data.DataColumn
        
        Private columnFranchiseFee As Global.System.Data.DataColumn
        
        Private columnOtherCostPrice As Global.System.Data.DataColumn
        
        Private columnOtherCosts As Global.System.Data.DataColumn
        
        Private columnValuationReceivables As Global.System.Data.DataColumn
        
        Private columnReceivablesValuationDecreaseFiscal As Global.System.Data.DataColumn
        
        Private columnSecuritiesValuationDecreaseFiscal As Global.System.Data.DataColumn
        
        Private columnSecuritiesValuationIncreaseFiscal As Global.System.Data.DataColumn
        
        Private columnValuationIncreaseReceivablesFiscal As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvVorigePeriodeRowChanged As virtualPMdtWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvVorigePeriodeRowDeleting As virtualPMdtWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtWenvVorigePeriodeRowDeleted As virtualPMdtWenvVorigePeriodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtWenvVorigePeriodeRow(ByVal row As virtualPMdtWenvVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtWenvVorigePeriodeRow( _
                    ByVal ExtraordinaryItemsIncomeExpenseBeforeTax As String,  _
                    ByVal ExtraordinaryIncomeBusinessTotalFiscal As String,  _
                    ByVal ExtraordinaryExpenditureBusinessTotalFiscal As String,  _
                    ByVal TotalOperatingIncome As String,  _
                    ByVal TurnoverNetFiscal As String,  _
                    ByVal StockAndWorkInProgressChangeFiscal As String,  _
                    ByVal CapitalizedProductionOwnBusinessFiscal As String,  _
                    ByVal OtherOperatingIncome As String,  _
                    ByVal PrivateUseOwnBusiness As String,  _
                    ByVal PurchaseDiscountAndBonuses As String,  _
                    ByVal CompensationWorkPerformed As String,  _
                    ByVal SubsidiesAndContributions As String,  _
                    ByVal RentalRevenues As String,  _
                    ByVal RawAncillaryMaterialsPurchasePriceSalesFiscal As String,  _
                    ByVal OutsourcedWorkCostsAndOtherExternalCostsFiscal As String,  _
                    ByVal OutsourcedWorkCosts As String,  _
                    ByVal OtherExternalCosts As String,  _
                    ByVal GrossMargin As String,  _
                    ByVal ExtraordinaryItemsIncomeExpenseAfterTax As String,  _
                    ByVal IncomeTaxExpenseIncomeOrdinaryActivities As String,  _
                    ByVal InterestSimilarExpenses As String,  _
                    ByVal InterestSimilarIncome As String,  _
                    ByVal NetProfitLossOrdinaryActivities As String,  _
                    ByVal NetResultAfterTax As String,  _
                    ByVal ProfitLossBeforeTax As String,  _
                    ByVal RevenuesReveivablesTotal As String,  _
                    ByVal ShareResultsSubsidiariesTotal As String,  _
                    ByVal TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense As String,  _
                    ByVal TotalBusinessCosts As String,  _
                    ByVal SalariesWagesByNature As String,  _
                    ByVal SalariesAndBenefitsDirectors As String,  _
                    ByVal WagesAndSalariesEmployees As String,  _
                    ByVal SocialSecurityContributionsByNature As String,  _
                    ByVal TotalDepreciations As String,  _
                    ByVal DepreciationsExpensesIntangibleAssets As String,  _
                    ByVal DepreciationsExpensesTangibleAssets As String,  _
                    ByVal DepreciationsExpensesImmovableProperty As String,  _
                    ByVal DepreciationsExpensesMachineriesAndFixturesAndFittings As String,  _
                    ByVal DepreciationsExpensesTransportation As String,  _
                    ByVal OtherDepreciationsTangibleAssets As String,  _
                    ByVal ValuationChangeTangibleAndIntangibleFixedAssets As String,  _
                    ByVal ImpairmentNonCurrentAssets As String,  _
                    ByVal OtherBusinessCosts As String,  _
                    ByVal OperatingExpenses As String,  _
                    ByVal CarAndTransportCostsFiscal As String,  _
                    ByVal AdministrationCosts As String,  _
                    ByVal RentalCosts As String,  _
                    ByVal OperationalLeaseCosts As String,  _
                    ByVal OtherAccommodationCosts As String,  _
                    ByVal OtherEmployeeExpenses As String,  _
                    ByVal SalesCostsFiscal As String,  _
                    ByVal ManagementFee As String,  _
                    ByVal FranchiseFee As String,  _
                    ByVal OtherCostPrice As String,  _
                    ByVal OtherCosts As String,  _
                    ByVal ValuationReceivables As String,  _
                    ByVal ReceivablesValuationDecreaseFiscal As String,  _
                    ByVal SecuritiesValuationDecreaseFiscal As String,  _
                    ByVal SecuritiesValuationIncreaseFiscal As String,  _
                    ByVal ValuationIncreaseReceivablesFiscal As String) As virtualPMdtWenvVorigePeriodeRow
            Dim rowvirtualPMdtWenvVorigePeriodeRow As virtualPMdtWenvVorigePeriodeRow = CType(Me.NewRow,virtualPMdtWenvVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ExtraordinaryItemsIncomeExpenseBeforeTax, ExtraordinaryIncomeBusinessTotalFiscal, ExtraordinaryExpenditureBusinessTotalFiscal, TotalOperatingIncome, TurnoverNetFiscal, StockAndWorkInProgressChangeFiscal, CapitalizedProductionOwnBusinessFiscal, OtherOperatingIncome, PrivateUseOwnBusiness, PurchaseDiscountAndBonuses, CompensationWorkPerformed, SubsidiesAndContributions, RentalRevenues, RawAncillaryMaterialsPurchasePriceSalesFiscal, OutsourcedWorkCostsAndOtherExternalCostsFiscal, OutsourcedWorkCosts, OtherExternalCosts, GrossMargin, ExtraordinaryItemsIncomeExpenseAfterTax, IncomeTaxExpenseIncomeOrdinaryActivities, InterestSimilarExpenses, InterestSimilarIncome, NetProfitLossOrdinaryActivities, NetResultAfterTax, ProfitLossBeforeTax, RevenuesReveivablesTotal, ShareResultsSubsidiariesTotal, TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense, TotalBusinessCosts, SalariesWagesByNature, SalariesAndBenefitsDirectors, WagesAndSalariesEmployees, SocialSecurityContributionsByNature, TotalDepreciations, DepreciationsExpensesIntangibleAssets, DepreciationsExpensesTangibleAssets, DepreciationsExpensesImmovableProperty, DepreciationsExpensesMachineriesAndFixturesAndFittings, DepreciationsExpensesTransportation, OtherDepreciationsTangibleAssets, ValuationChangeTangibleAndIntangibleFixedAssets, ImpairmentNonCurrentAssets, OtherBusinessCosts, OperatingExpenses, CarAndTransportCostsFiscal, AdministrationCosts, RentalCosts, OperationalLeaseCosts, OtherAccommodationCosts, OtherEmployeeExpenses, SalesCostsFiscal, ManagementFee, FranchiseFee, OtherCostPrice, OtherCosts, ValuationReceivables, ReceivablesValuationDecreaseFiscal, SecuritiesValuationDecreaseFiscal, SecuritiesValuationIncreaseFiscal, ValuationIncreaseReceivablesFiscal}
            rowvirtualPMdtWenvVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtWenvVorigePeriodeRow)
            Return rowvirtualPMdtWenvVorigePeriodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtWenvVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtWenvVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtWenvVorigePeriodeDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnExtraordinaryItemsIncomeExpenseBeforeTax = MyBase.Columns("ExtraordinaryItemsIncomeExpenseBeforeTax")
            Me.columnExtraordinaryIncomeBusinessTotalFiscal = MyBase.Columns("ExtraordinaryIncomeBusinessTotalFiscal")
            Me.columnExtraordinaryExpenditureBusinessTotalFiscal = MyBase.Columns("ExtraordinaryExpenditureBusinessTotalFiscal")
            Me.columnTotalOperatingIncome = MyBase.Columns("TotalOperatingIncome")
            Me.columnTurnoverNetFiscal = MyBase.Columns("TurnoverNetFiscal")
            Me.columnStockAndWorkInProgressChangeFiscal = MyBase.Columns("StockAndWorkInProgressChangeFiscal")
            Me.columnCapitalizedProductionOwnBusinessFiscal = MyBase.Columns("CapitalizedProductionOwnBusinessFiscal")
            Me.columnOtherOperatingIncome = MyBase.Columns("OtherOperatingIncome")
            Me.columnPrivateUseOwnBusiness = MyBase.Columns("PrivateUseOwnBusiness")
            Me.columnPurchaseDiscountAndBonuses = MyBase.Columns("PurchaseDiscountAndBonuses")
            Me.columnCompensationWorkPerformed = MyBase.Columns("CompensationWorkPerformed")
            Me.columnSubsidiesAndContributions = MyBase.Columns("SubsidiesAndContributions")
            Me.columnRentalRevenues = MyBase.Columns("RentalRevenues")
            Me.columnRawAncillaryMaterialsPurchasePriceSalesFiscal = MyBase.Columns("RawAncillaryMaterialsPurchasePriceSalesFiscal")
            Me.columnOutsourcedWorkCostsAndOtherExternalCostsFiscal = MyBase.Columns("OutsourcedWorkCostsAndOtherExternalCostsFiscal")
            Me.columnOutsourcedWorkCosts = MyBase.Columns("OutsourcedWorkCosts")
            Me.columnOtherExternalCosts = MyBase.Columns("OtherExternalCosts")
            Me.columnGrossMargin = MyBase.Columns("GrossMargin")
            Me.columnExtraordinaryItemsIncomeExpenseAfterTax = MyBase.Columns("ExtraordinaryItemsIncomeExpenseAfterTax")
            Me.columnIncomeTaxExpenseIncomeOrdinaryActivities = MyBase.Columns("IncomeTaxExpenseIncomeOrdinaryActivities")
            Me.columnInterestSimilarExpenses = MyBase.Columns("InterestSimilarExpenses")
            Me.columnInterestSimilarIncome = MyBase.Columns("InterestSimilarIncome")
            Me.columnNetProfitLossOrdinaryActivities = MyBase.Columns("NetProfitLossOrdinaryActivities")
            Me.columnNetResultAfterTax = MyBase.Columns("NetResultAfterTax")
            Me.columnProfitLossBeforeTax = MyBase.Columns("ProfitLossBeforeTax")
            Me.columnRevenuesReveivablesTotal = MyBase.Columns("RevenuesReveivablesTotal")
            Me.columnShareResultsSubsidiariesTotal = MyBase.Columns("ShareResultsSubsidiariesTotal")
            Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense = MyBase.Columns("TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense")
            Me.columnTotalBusinessCosts = MyBase.Columns("TotalBusinessCosts")
            Me.columnSalariesWagesByNature = MyBase.Columns("SalariesWagesByNature")
            Me.columnSalariesAndBenefitsDirectors = MyBase.Columns("SalariesAndBenefitsDirectors")
            Me.columnWagesAndSalariesEmployees = MyBase.Columns("WagesAndSalariesEmployees")
            Me.columnSocialSecurityContributionsByNature = MyBase.Columns("SocialSecurityContributionsByNature")
            Me.columnTotalDepreciations = MyBase.Columns("TotalDepreciations")
            Me.columnDepreciationsExpensesIntangibleAssets = MyBase.Columns("DepreciationsExpensesIntangibleAssets")
            Me.columnDepreciationsExpensesTangibleAssets = MyBase.Columns("DepreciationsExpensesTangibleAssets")
            Me.columnDepreciationsExpensesImmovableProperty = MyBase.Columns("DepreciationsExpensesImmovableProperty")
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings = MyBase.Columns("DepreciationsExpensesMachineriesAndFixturesAndFittings")
            Me.columnDepreciationsExpensesTransportation = MyBase.Columns("DepreciationsExpensesTransportation")
            Me.columnOtherDepreciationsTangibleAssets = MyBase.Columns("OtherDepreciationsTangibleAssets")
            Me.columnValuationChangeTangibleAndIntangibleFixedAssets = MyBase.Columns("ValuationChangeTangibleAndIntangibleFixedAssets")
            Me.columnImpairmentNonCurrentAssets = MyBase.Columns("ImpairmentNonCurrentAssets")
            Me.columnOtherBusinessCosts = MyBase.Columns("OtherBusinessCosts")
            Me.columnOperatingExpenses = MyBase.Columns("OperatingExpenses")
            Me.columnCarAndTransportCostsFiscal = MyBase.Columns("CarAndTransportCostsFiscal")
            Me.columnAdministrationCosts = MyBase.Columns("AdministrationCosts")
            Me.columnRentalCosts = MyBase.Columns("RentalCosts")
            Me.columnOperationalLeaseCosts = MyBase.Columns("OperationalLeaseCosts")
            Me.columnOtherAccommodationCosts = MyBase.Columns("OtherAccommodationCosts")
            Me.columnOtherEmployeeExpenses = MyBase.Columns("OtherEmployeeExpenses")
            Me.columnSalesCostsFiscal = MyBase.Columns("SalesCostsFiscal")
            Me.columnManagementFee = MyBase.Columns("ManagementFee")
            Me.columnFranchiseFee = MyBase.Columns("FranchiseFee")
            Me.columnOtherCostPrice = MyBase.Columns("OtherCostPrice")
            Me.columnOtherCosts = MyBase.Columns("OtherCosts")
            Me.columnValuationReceivables = MyBase.Columns("ValuationReceivables")
            Me.columnReceivablesValuationDecreaseFiscal = MyBase.Columns("ReceivablesValuationDecreaseFiscal")
            Me.columnSecuritiesValuationDecreaseFiscal = MyBase.Columns("SecuritiesValuationDecreaseFiscal")
            Me.columnSecuritiesValuationIncreaseFiscal = MyBase.Columns("SecuritiesValuationIncreaseFiscal")
            Me.columnValuationIncreaseReceivablesFiscal = MyBase.Columns("ValuationIncreaseReceivablesFiscal")
        End Sub
        
    End Class
    
End Class
End Namespace
