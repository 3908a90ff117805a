Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvVorigePeriodeRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnExtraordinaryItemsIncomeExpenseBeforeTax = New Global.System.Data.DataColumn("ExtraordinaryItemsIncomeExpenseBeforeTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryItemsIncomeExpenseBeforeTax)
            Me.columnExtraordinaryIncomeBusinessTotalFiscal = New Global.System.Data.DataColumn("ExtraordinaryIncomeBusinessTotalFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryIncomeBusinessTotalFiscal)
            Me.columnExtraordinaryExpenditureBusinessTotalFiscal = New Global.System.Data.DataColumn("ExtraordinaryExpenditureBusinessTotalFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryExpenditureBusinessTotalFiscal)
            Me.columnTotalOperatingIncome = New Global.System.Data.DataColumn("TotalOperatingIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalOperatingIncome)
            Me.columnTurnoverNetFiscal = New Global.System.Data.DataColumn("TurnoverNetFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTurnoverNetFiscal)
            Me.columnStockAndWorkInProgressChangeFiscal = New Global.System.Data.DataColumn("StockAndWorkInProgressChangeFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStockAndWorkInProgressChangeFiscal)
            Me.columnCapitalizedProductionOwnBusinessFiscal = New Global.System.Data.DataColumn("CapitalizedProductionOwnBusinessFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalizedProductionOwnBusinessFiscal)
            Me.columnOtherOperatingIncome = New Global.System.Data.DataColumn("OtherOperatingIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherOperatingIncome)
            Me.columnPrivateUseOwnBusiness = New Global.System.Data.DataColumn("PrivateUseOwnBusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateUseOwnBusiness)
            Me.columnPurchaseDiscountAndBonuses = New Global.System.Data.DataColumn("PurchaseDiscountAndBonuses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseDiscountAndBonuses)
            Me.columnCompensationWorkPerformed = New Global.System.Data.DataColumn("CompensationWorkPerformed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompensationWorkPerformed)
            Me.columnSubsidiesAndContributions = New Global.System.Data.DataColumn("SubsidiesAndContributions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubsidiesAndContributions)
            Me.columnRentalRevenues = New Global.System.Data.DataColumn("RentalRevenues", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentalRevenues)
            Me.columnRawAncillaryMaterialsPurchasePriceSalesFiscal = New Global.System.Data.DataColumn("RawAncillaryMaterialsPurchasePriceSalesFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRawAncillaryMaterialsPurchasePriceSalesFiscal)
            Me.columnOutsourcedWorkCostsAndOtherExternalCostsFiscal = New Global.System.Data.DataColumn("OutsourcedWorkCostsAndOtherExternalCostsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOutsourcedWorkCostsAndOtherExternalCostsFiscal)
            Me.columnOutsourcedWorkCosts = New Global.System.Data.DataColumn("OutsourcedWorkCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOutsourcedWorkCosts)
            Me.columnOtherExternalCosts = New Global.System.Data.DataColumn("OtherExternalCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherExternalCosts)
            Me.columnGrossMargin = New Global.System.Data.DataColumn("GrossMargin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrossMargin)
            Me.columnExtraordinaryItemsIncomeExpenseAfterTax = New Global.System.Data.DataColumn("ExtraordinaryItemsIncomeExpenseAfterTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryItemsIncomeExpenseAfterTax)
            Me.columnIncomeTaxExpenseIncomeOrdinaryActivities = New Global.System.Data.DataColumn("IncomeTaxExpenseIncomeOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxExpenseIncomeOrdinaryActivities)
            Me.columnInterestSimilarExpenses = New Global.System.Data.DataColumn("InterestSimilarExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestSimilarExpenses)
            Me.columnInterestSimilarIncome = New Global.System.Data.DataColumn("InterestSimilarIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestSimilarIncome)
            Me.columnNetProfitLossOrdinaryActivities = New Global.System.Data.DataColumn("NetProfitLossOrdinaryActivities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetProfitLossOrdinaryActivities)
            Me.columnNetResultAfterTax = New Global.System.Data.DataColumn("NetResultAfterTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetResultAfterTax)
            Me.columnProfitLossBeforeTax = New Global.System.Data.DataColumn("ProfitLossBeforeTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProfitLossBeforeTax)
            Me.columnRevenuesReveivablesTotal = New Global.System.Data.DataColumn("RevenuesReveivablesTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevenuesReveivablesTotal)
            Me.columnShareResultsSubsidiariesTotal = New Global.System.Data.DataColumn("ShareResultsSubsidiariesTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareResultsSubsidiariesTotal)
            Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense = New Global.System.Data.DataColumn("TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense)
            Me.columnTotalBusinessCosts = New Global.System.Data.DataColumn("TotalBusinessCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalBusinessCosts)
            Me.columnSalariesWagesByNature = New Global.System.Data.DataColumn("SalariesWagesByNature", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalariesWagesByNature)
            Me.columnSalariesAndBenefitsDirectors = New Global.System.Data.DataColumn("SalariesAndBenefitsDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalariesAndBenefitsDirectors)
            Me.columnWagesAndSalariesEmployees = New Global.System.Data.DataColumn("WagesAndSalariesEmployees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesAndSalariesEmployees)
            Me.columnSocialSecurityContributionsByNature = New Global.System.Data.DataColumn("SocialSecurityContributionsByNature", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSocialSecurityContributionsByNature)
            Me.columnTotalDepreciations = New Global.System.Data.DataColumn("TotalDepreciations", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalDepreciations)
            Me.columnDepreciationsExpensesIntangibleAssets = New Global.System.Data.DataColumn("DepreciationsExpensesIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesIntangibleAssets)
            Me.columnDepreciationsExpensesTangibleAssets = New Global.System.Data.DataColumn("DepreciationsExpensesTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesTangibleAssets)
            Me.columnDepreciationsExpensesImmovableProperty = New Global.System.Data.DataColumn("DepreciationsExpensesImmovableProperty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesImmovableProperty)
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings = New Global.System.Data.DataColumn("DepreciationsExpensesMachineriesAndFixturesAndFittings", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings)
            Me.columnDepreciationsExpensesTransportation = New Global.System.Data.DataColumn("DepreciationsExpensesTransportation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationsExpensesTransportation)
            Me.columnOtherDepreciationsTangibleAssets = New Global.System.Data.DataColumn("OtherDepreciationsTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherDepreciationsTangibleAssets)
            Me.columnValuationChangeTangibleAndIntangibleFixedAssets = New Global.System.Data.DataColumn("ValuationChangeTangibleAndIntangibleFixedAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuationChangeTangibleAndIntangibleFixedAssets)
            Me.columnImpairmentNonCurrentAssets = New Global.System.Data.DataColumn("ImpairmentNonCurrentAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentNonCurrentAssets)
            Me.columnOtherBusinessCosts = New Global.System.Data.DataColumn("OtherBusinessCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherBusinessCosts)
            Me.columnOperatingExpenses = New Global.System.Data.DataColumn("OperatingExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpenses)
            Me.columnCarAndTransportCostsFiscal = New Global.System.Data.DataColumn("CarAndTransportCostsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCarAndTransportCostsFiscal)
            Me.columnAdministrationCosts = New Global.System.Data.DataColumn("AdministrationCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdministrationCosts)
            Me.columnRentalCosts = New Global.System.Data.DataColumn("RentalCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentalCosts)
            Me.columnOperationalLeaseCosts = New Global.System.Data.DataColumn("OperationalLeaseCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationalLeaseCosts)
            Me.columnOtherAccommodationCosts = New Global.System.Data.DataColumn("OtherAccommodationCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherAccommodationCosts)
            Me.columnOtherEmployeeExpenses = New Global.System.Data.DataColumn("OtherEmployeeExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherEmployeeExpenses)
            Me.columnSalesCostsFiscal = New Global.System.Data.DataColumn("SalesCostsFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalesCostsFiscal)
            Me.columnManagementFee = New Global.System.Data.DataColumn("ManagementFee", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnManagementFee)
            Me.columnFranchiseFee = New Global.System.Data.DataColumn("FranchiseFee", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFranchiseFee)
            Me.columnOtherCostPrice = New Global.System.Data.DataColumn("OtherCostPrice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherCostPrice)
            Me.columnOtherCosts = New Global.System.Data.DataColumn("OtherCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherCosts)
            Me.columnValuationReceivables = New Global.System.Data.DataColumn("ValuationReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuationReceivables)
            Me.columnReceivablesValuationDecreaseFiscal = New Global.System.Data.DataColumn("ReceivablesValuationDecreaseFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesValuationDecreaseFiscal)
            Me.columnSecuritiesValuationDecreaseFiscal = New Global.System.Data.DataColumn("SecuritiesValuationDecreaseFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesValuationDecreaseFiscal)
            Me.columnSecuritiesValuationIncreaseFiscal = New Global.System.Data.DataColumn("SecuritiesValuationIncreaseFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesValuationIncreaseFiscal)
            Me.columnValuationIncreaseReceivablesFiscal = New Global.System.Data.DataColumn("ValuationIncreaseReceivablesFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuationIncreaseReceivablesFiscal)
            Me.columnExtraordinaryItemsIncomeExpenseBeforeTax.DefaultValue = CType("0", String)
            Me.columnExtraordinaryIncomeBusinessTotalFiscal.DefaultValue = CType("0", String)
            Me.columnExtraordinaryExpenditureBusinessTotalFiscal.DefaultValue = CType("0", String)
            Me.columnTotalOperatingIncome.DefaultValue = CType("0", String)
            Me.columnTurnoverNetFiscal.DefaultValue = CType("0", String)
            Me.columnStockAndWorkInProgressChangeFiscal.DefaultValue = CType("0", String)
            Me.columnCapitalizedProductionOwnBusinessFiscal.DefaultValue = CType("0", String)
            Me.columnOtherOperatingIncome.DefaultValue = CType("0", String)
            Me.columnPrivateUseOwnBusiness.DefaultValue = CType("0", String)
            Me.columnPurchaseDiscountAndBonuses.DefaultValue = CType("0", String)
            Me.columnCompensationWorkPerformed.DefaultValue = CType("0", String)
            Me.columnSubsidiesAndContributions.DefaultValue = CType("0", String)
            Me.columnRentalRevenues.DefaultValue = CType("0", String)
            Me.columnRawAncillaryMaterialsPurchasePriceSalesFiscal.DefaultValue = CType("0", String)
            Me.columnOutsourcedWorkCostsAndOtherExternalCostsFiscal.DefaultValue = CType("0", String)
            Me.columnOutsourcedWorkCosts.DefaultValue = CType("0", String)
            Me.columnOtherExternalCosts.DefaultValue = CType("0", String)
            Me.columnGrossMargin.DefaultValue = CType("0", String)
            Me.columnExtraordinaryItemsIncomeExpenseAfterTax.DefaultValue = CType("0", String)
            Me.columnIncomeTaxExpenseIncomeOrdinaryActivities.DefaultValue = CType("0", String)
            Me.columnInterestSimilarExpenses.DefaultValue = CType("0", String)
            Me.columnInterestSimilarIncome.DefaultValue = CType("0", String)
            Me.columnNetProfitLossOrdinaryActivities.DefaultValue = CType("0", String)
            Me.columnNetResultAfterTax.DefaultValue = CType("0", String)
            Me.columnProfitLossBeforeTax.DefaultValue = CType("0", String)
            Me.columnRevenuesReveivablesTotal.DefaultValue = CType("0", String)
            Me.columnShareResultsSubsidiariesTotal.DefaultValue = CType("0", String)
            Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense.DefaultValue = CType("0", String)
            Me.columnTotalBusinessCosts.DefaultValue = CType("0", String)
            Me.columnSalariesWagesByNature.DefaultValue = CType("0", String)
            Me.columnSalariesAndBenefitsDirectors.DefaultValue = CType("0", String)
            Me.columnWagesAndSalariesEmployees.DefaultValue = CType("0", String)
            Me.columnSocialSecurityContributionsByNature.DefaultValue = CType("0", String)
            Me.columnTotalDepreciations.DefaultValue = CType("0", String)
            Me.columnDepreciationsExpensesIntangibleAssets.DefaultValue = CType("0", String)
            Me.columnDepreciationsExpensesTangibleAssets.DefaultValue = CType("0", String)
            Me.columnDepreciationsExpensesImmovableProperty.DefaultValue = CType("0", String)
            Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings.DefaultValue = CType("0", String)
            Me.columnDepreciationsExpensesTransportation.DefaultValue = CType("0", String)
            Me.columnOtherDepreciationsTangibleAssets.DefaultValue = CType("0", String)
            Me.columnValuationChangeTangibleAndIntangibleFixedAssets.DefaultValue = CType("0", String)
            Me.columnImpairmentNonCurrentAssets.DefaultValue = CType("0", String)
            Me.columnOtherBusinessCosts.DefaultValue = CType("0", String)
            Me.columnOperatingExpenses.DefaultValue = CType("0", String)
            Me.columnCarAndTransportCostsFiscal.DefaultValue = CType("0", String)
            Me.columnAdministrationCosts.DefaultValue = CType("0", String)
            Me.columnRentalCosts.DefaultValue = CType("0", String)
            Me.columnOperationalLeaseCosts.DefaultValue = CType("0", String)
            Me.columnOtherAccommodationCosts.DefaultValue = CType("0", String)
            Me.columnOtherEmployeeExpenses.DefaultValue = CType("0", String)
            Me.columnSalesCostsFiscal.DefaultValue = CType("0", String)
            Me.columnManagementFee.DefaultValue = CType("0", String)
            Me.columnFranchiseFee.DefaultValue = CType("0", String)
            Me.columnOtherCostPrice.DefaultValue = CType("0", String)
            Me.columnOtherCosts.DefaultValue = CType("0", String)
            Me.columnValuationReceivables.DefaultValue = CType("0", String)
            Me.columnReceivablesValuationDecreaseFiscal.DefaultValue = CType("0", String)
            Me.columnSecuritiesValuationDecreaseFiscal.DefaultValue = CType("0", String)
            Me.columnSecuritiesValuationIncreaseFiscal.DefaultValue = CType("0", String)
            Me.columnValuationIncreaseReceivablesFiscal.DefaultValue = CType("0", String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtWenvVorigePeriodeRow() As virtualPMdtWenvVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtWenvVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtWenvVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtWenvVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowChanged(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowChanging(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowDeleted(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowDeleting(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtWenvVorigePeriodeRow(ByVal row As virtualPMdtWenvVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2009 = New DataSetKredietrapportage2009()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "virtualPMdtWenvVorigePeriodeDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class virtualPMdtGrondslagenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenRow)
        
        Private columnGeneralPolicies As Global.System.Data.DataColumn
        
        Private columnGeneralPoliciesAnnualReport As Global.System.Data.DataColumn
        
        Private columnBasisOfPresentationIfNotOnGoingConcernBasis As Global.System.Data.DataColumn
        
        Private columnForeignCurrencyTranslationPolicy As Global.System.Data.DataColumn
        
        Private columnAssetsPolicies As Global.System.Data.DataColumn
        
        Private columnIntangibleAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnAmortisationMethodsForIdentifiableIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnAmortisationMethodPositiveGoodwill As Global.System.Data.DataColumn
        
        Private columnGoodwillAmortisizedMoreThanFiveYears As Global.System.Data.DataColumn
        
        Private columnPropertyPlantAndEquipmentPolicy As Global.System.Data.DataColumn
        
        Private columnMeasurementBasisForPropertyPlantAndEquipment As Global.System.Data.DataColumn
        
        Private columnDepreciationMethodsForPropertyPlantAndEquipment As Global.System.Data.DataColumn
        
        Private columnRandomDepreciationInFinancialYearDisclosures As Global.System.Data.DataColumn
        
        Private columnFinancialFixedAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnInventoriesPolicy As Global.System.Data.DataColumn
        
        Private columnReceivablesPolicy As Global.System.Data.DataColumn
        
        Private columnSecuritiesPolicy As Global.System.Data.DataColumn
        
        Private columnCashAndCashEquivalentsPolicy As Global.System.Data.DataColumn
        
        Private columnEquityAndLiabilitiesPolicies As Global.System.Data.DataColumn
        
        Private columnProvisionsPolicy As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnAccrualsDeferredIncomeCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnIncomeStatementPolicies As Global.System.Data.DataColumn
        
        Private columnRevenueRecognitionPolicy As Global.System.Data.DataColumn
        
        Private columnGrossMarginPolicy As Global.System.Data.DataColumn
        
        Private columnOperatingSubsidiesPolicy As Global.System.Data.DataColumn
        
        Private columnSalariesWagesByNaturePolicy As Global.System.Data.DataColumn
        
        Private columnShareResultsSubsidiariesPolicy As Global.System.Data.DataColumn
        
        Private columnIncomeTaxesPolicy As Global.System.Data.DataColumn
        
        Private columnExtraordinaryIncomeExpensePolicy As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowChanging As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowChanged As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowDeleting As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowDeleted As virtualPMdtGrondslagenRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
