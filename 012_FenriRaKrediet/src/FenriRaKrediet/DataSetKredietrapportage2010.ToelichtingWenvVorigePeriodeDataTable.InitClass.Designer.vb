Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvVorigePeriodeRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnChangesInventoriesFinishedGoodsWorkProgressDisclosure = New Global.System.Data.DataColumn("ChangesInventoriesFinishedGoodsWorkProgressDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangesInventoriesFinishedGoodsWorkProgressDisclosure)
            Me.columnNetRevenueDisclosure = New Global.System.Data.DataColumn("NetRevenueDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNetRevenueDisclosure)
            Me.columnCapitalisedProductionCostsDisclosure = New Global.System.Data.DataColumn("CapitalisedProductionCostsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalisedProductionCostsDisclosure)
            Me.columnOtherOperatingIncomeDisclosure = New Global.System.Data.DataColumn("OtherOperatingIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherOperatingIncomeDisclosure)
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
            Me.columnCostsRawMaterialsDisclosure = New Global.System.Data.DataColumn("CostsRawMaterialsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostsRawMaterialsDisclosure)
            Me.columnOutsourcedWork = New Global.System.Data.DataColumn("OutsourcedWork", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOutsourcedWork)
            Me.columnOtherExternalCosts = New Global.System.Data.DataColumn("OtherExternalCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherExternalCosts)
            Me.columnWagesSalariesDisclosure = New Global.System.Data.DataColumn("WagesSalariesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesSalariesDisclosure)
            Me.columnSalariesAndBenefitsDirectors = New Global.System.Data.DataColumn("SalariesAndBenefitsDirectors", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalariesAndBenefitsDirectors)
            Me.columnSalariesAndBenefitsPartners = New Global.System.Data.DataColumn("SalariesAndBenefitsPartners", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalariesAndBenefitsPartners)
            Me.columnWagesAndSalariesEmployees = New Global.System.Data.DataColumn("WagesAndSalariesEmployees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWagesAndSalariesEmployees)
            Me.columnSocialSecurityContributionsDisclosure = New Global.System.Data.DataColumn("SocialSecurityContributionsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSocialSecurityContributionsDisclosure)
            Me.columnPensionCostsDisclosure = New Global.System.Data.DataColumn("PensionCostsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPensionCostsDisclosure)
            Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure = New Global.System.Data.DataColumn("DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure)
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
            Me.columnImpairmentIntangibleAssetsTangibleAssetsDisclosure = New Global.System.Data.DataColumn("ImpairmentIntangibleAssetsTangibleAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentIntangibleAssetsTangibleAssetsDisclosure)
            Me.columnImpairmentIntangibleAssets = New Global.System.Data.DataColumn("ImpairmentIntangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentIntangibleAssets)
            Me.columnImpairmentTangibleAssets = New Global.System.Data.DataColumn("ImpairmentTangibleAssets", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentTangibleAssets)
            Me.columnImpairmentIntangibleAssetsReversal = New Global.System.Data.DataColumn("ImpairmentIntangibleAssetsReversal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentIntangibleAssetsReversal)
            Me.columnImpairmentTangibleAssetsReversal = New Global.System.Data.DataColumn("ImpairmentTangibleAssetsReversal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentTangibleAssetsReversal)
            Me.columnImpairmentCurrentAssetsDisclosure = New Global.System.Data.DataColumn("ImpairmentCurrentAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImpairmentCurrentAssetsDisclosure)
            Me.columnOtherOperatingExpensesDisclosure = New Global.System.Data.DataColumn("OtherOperatingExpensesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherOperatingExpensesDisclosure)
            Me.columnOperationalExpenses = New Global.System.Data.DataColumn("OperationalExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationalExpenses)
            Me.columnResearchAndDevelopmentCosts = New Global.System.Data.DataColumn("ResearchAndDevelopmentCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResearchAndDevelopmentCosts)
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
            Me.columnOtherEmployeeBenefits = New Global.System.Data.DataColumn("OtherEmployeeBenefits", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherEmployeeBenefits)
            Me.columnOtherCosts = New Global.System.Data.DataColumn("OtherCosts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherCosts)
            Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultBeforeTaxOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure)
            Me.columnResultOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultOrdinaryActivitiesDisclosure)
            Me.columnIncomeSecuritiesReceivablesNonCurrentDisclosure = New Global.System.Data.DataColumn("IncomeSecuritiesReceivablesNonCurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeSecuritiesReceivablesNonCurrentDisclosure)
            Me.columnInterestIncomeRelatedIncomeDisclosure = New Global.System.Data.DataColumn("InterestIncomeRelatedIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestIncomeRelatedIncomeDisclosure)
            Me.columnInterestIncomeRelatedIncomeGroupCompanies = New Global.System.Data.DataColumn("InterestIncomeRelatedIncomeGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestIncomeRelatedIncomeGroupCompanies)
            Me.columnOtherInterestSimilarIncome = New Global.System.Data.DataColumn("OtherInterestSimilarIncome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherInterestSimilarIncome)
            Me.columnInterestExpensesRelatedExpensesDisclosure = New Global.System.Data.DataColumn("InterestExpensesRelatedExpensesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedExpensesDisclosure)
            Me.columnInterestExpensesRelatedExpensesGroupCompanies = New Global.System.Data.DataColumn("InterestExpensesRelatedExpensesGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedExpensesGroupCompanies)
            Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests = New Global.System.Data.DataColumn("InterestExpensesRelatedExpensesShareholdersParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests)
            Me.columnOtherInterestExpensesRelatedExpenses = New Global.System.Data.DataColumn("OtherInterestExpensesRelatedExpenses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherInterestExpensesRelatedExpenses)
            Me.columnRevaluationFinancialAssetsSecuritiesDisclosure = New Global.System.Data.DataColumn("RevaluationFinancialAssetsSecuritiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevaluationFinancialAssetsSecuritiesDisclosure)
            Me.columnShareInResultsSubsidiariesParticipatingInterestsDisclosure = New Global.System.Data.DataColumn("ShareInResultsSubsidiariesParticipatingInterestsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsSubsidiariesParticipatingInterestsDisclosure)
            Me.columnShareInResultsGroupCompanies = New Global.System.Data.DataColumn("ShareInResultsGroupCompanies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsGroupCompanies)
            Me.columnShareInResultsOtherParticipatingInterests = New Global.System.Data.DataColumn("ShareInResultsOtherParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsOtherParticipatingInterests)
            Me.columnShareInResultsOtherRelatedParties = New Global.System.Data.DataColumn("ShareInResultsOtherRelatedParties", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsOtherRelatedParties)
            Me.columnIncomeTaxExpenseOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("IncomeTaxExpenseOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxExpenseOrdinaryActivitiesDisclosure)
            Me.columnResultAfterTaxOrdinaryActivitiesDisclosure = New Global.System.Data.DataColumn("ResultAfterTaxOrdinaryActivitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultAfterTaxOrdinaryActivitiesDisclosure)
            Me.columnExtraordinaryIncomeDisclosure = New Global.System.Data.DataColumn("ExtraordinaryIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryIncomeDisclosure)
            Me.columnExtraordinaryExpensesDisclosure = New Global.System.Data.DataColumn("ExtraordinaryExpensesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryExpensesDisclosure)
            Me.columnExtraordinaryResultAfterTaxDisclosures = New Global.System.Data.DataColumn("ExtraordinaryResultAfterTaxDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryResultAfterTaxDisclosures)
            Me.columnExtraordinaryResultDisclosure = New Global.System.Data.DataColumn("ExtraordinaryResultDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryResultDisclosure)
            Me.columnIncomeTaxExpenseExtraordinaryItemsDisclosure = New Global.System.Data.DataColumn("IncomeTaxExpenseExtraordinaryItemsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncomeTaxExpenseExtraordinaryItemsDisclosure)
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
            Me.columnSalariesAndBenefitsPartners.DefaultValue = CType("0",String)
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
            Me.columnResearchAndDevelopmentCosts.DefaultValue = CType("0",String)
            Me.columnCarAndTransportCosts.DefaultValue = CType("0",String)
            Me.columnOperationalLeaseCosts.DefaultValue = CType("0",String)
            Me.columnAdministrationCosts.DefaultValue = CType("0",String)
            Me.columnRentalCosts.DefaultValue = CType("0",String)
            Me.columnOtherAccommodationCosts.DefaultValue = CType("0",String)
            Me.columnSalesRelatedExpenses.DefaultValue = CType("0",String)
            Me.columnFranchiseFee.DefaultValue = CType("0",String)
            Me.columnManagementFee.DefaultValue = CType("0",String)
            Me.columnOtherEmployeeBenefits.DefaultValue = CType("0",String)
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingWenvVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingWenvVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingWenvVorigePeriodeRow(ByVal row As virtualPMdtToelichtingWenvVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2010 = New DataSetKredietrapportage2010()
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
            attribute2.FixedValue = "virtualPMdtToelichtingWenvVorigePeriodeDataTable"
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
    
End Class
End Namespace
