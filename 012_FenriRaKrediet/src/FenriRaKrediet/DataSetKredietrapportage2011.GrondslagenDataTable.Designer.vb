Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtGrondslagenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenRow)
        
        Private columnGeneralPolicies As Global.System.Data.DataColumn
        
        Private columnGeneralPoliciesLayoutOtherPresentationAspects As Global.System.Data.DataColumn
        
        Private columnGeneralPoliciesGoingConcern As Global.System.Data.DataColumn
        
        Private columnForeignCurrencyTranslationPolicy As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPolicies As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesTransitionCommercialFiscal As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesCommercialEquity As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesChangeValuationMethodParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesCommercialFiscalAdjustmentsOther As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesTaxImpactAdjustments As Global.System.Data.DataColumn
        
        Private columnChangeAccountingPoliciesFiscalEquity As Global.System.Data.DataColumn
        
        Private columnAccountingPoliciesBalanceSheet As Global.System.Data.DataColumn
        
        Private columnAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnIntangibleAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentPolicy As Global.System.Data.DataColumn
        
        Private columnFinancialAssetsPolicy As Global.System.Data.DataColumn
        
        Private columnConstructionContractsPolicy As Global.System.Data.DataColumn
        
        Private columnInventoriesPolicy As Global.System.Data.DataColumn
        
        Private columnReceivablesPolicy As Global.System.Data.DataColumn
        
        Private columnAccruedIncomePolicy As Global.System.Data.DataColumn
        
        Private columnSecuritiesPolicy As Global.System.Data.DataColumn
        
        Private columnCashAndCashEquivalentsPolicy As Global.System.Data.DataColumn
        
        Private columnEquityAndLiabilitiesPolicy As Global.System.Data.DataColumn
        
        Private columnEquityPolicy As Global.System.Data.DataColumn
        
        Private columnProvisionsPolicy As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnLiabilitiesCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnAccrualsCurrentPolicy As Global.System.Data.DataColumn
        
        Private columnAccountingPoliciesIncomeStatement As Global.System.Data.DataColumn
        
        Private columnOperatingIncomePolicy As Global.System.Data.DataColumn
        
        Private columnOperatingExpensesPolicy As Global.System.Data.DataColumn
        
        Private columnShareInResultsParticipatingInterestsPolicy As Global.System.Data.DataColumn
        
        Private columnExtraordinaryIncomePolicy As Global.System.Data.DataColumn
        
        Private columnExtraordinaryExpensesPolicy As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowChanging As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowChanged As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowDeleting As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtGrondslagenRowDeleted As virtualPMdtGrondslagenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtGrondslagenRow( _
                    ByVal GeneralPolicies As String,  _
                    ByVal GeneralPoliciesLayoutOtherPresentationAspects As String,  _
                    ByVal GeneralPoliciesGoingConcern As String,  _
                    ByVal ForeignCurrencyTranslationPolicy As String,  _
                    ByVal ChangeAccountingPolicies As String,  _
                    ByVal ChangeAccountingPoliciesTransitionCommercialFiscal As String,  _
                    ByVal ChangeAccountingPoliciesCommercialEquity As String,  _
                    ByVal ChangeAccountingPoliciesChangeValuationMethodParticipatingInterests As String,  _
                    ByVal ChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears As String,  _
                    ByVal ChangeAccountingPoliciesCommercialFiscalAdjustmentsOther As String,  _
                    ByVal ChangeAccountingPoliciesTaxImpactAdjustments As String,  _
                    ByVal ChangeAccountingPoliciesFiscalEquity As String,  _
                    ByVal AccountingPoliciesBalanceSheet As String,  _
                    ByVal AssetsPolicy As String,  _
                    ByVal IntangibleAssetsPolicy As String,  _
                    ByVal PropertyPlantEquipmentPolicy As String,  _
                    ByVal FinancialAssetsPolicy As String,  _
                    ByVal ConstructionContractsPolicy As String,  _
                    ByVal InventoriesPolicy As String,  _
                    ByVal ReceivablesPolicy As String,  _
                    ByVal AccruedIncomePolicy As String,  _
                    ByVal SecuritiesPolicy As String,  _
                    ByVal CashAndCashEquivalentsPolicy As String,  _
                    ByVal EquityAndLiabilitiesPolicy As String,  _
                    ByVal EquityPolicy As String,  _
                    ByVal ProvisionsPolicy As String,  _
                    ByVal LiabilitiesNonCurrentPolicy As String,  _
                    ByVal LiabilitiesCurrentPolicy As String,  _
                    ByVal AccrualsCurrentPolicy As String,  _
                    ByVal AccountingPoliciesIncomeStatement As String,  _
                    ByVal OperatingIncomePolicy As String,  _
                    ByVal OperatingExpensesPolicy As String,  _
                    ByVal ShareInResultsParticipatingInterestsPolicy As String,  _
                    ByVal ExtraordinaryIncomePolicy As String,  _
                    ByVal ExtraordinaryExpensesPolicy As String) As virtualPMdtGrondslagenRow
            Dim rowvirtualPMdtGrondslagenRow As virtualPMdtGrondslagenRow = CType(Me.NewRow,virtualPMdtGrondslagenRow)
            Dim columnValuesArray() As Object = New Object() {GeneralPolicies, GeneralPoliciesLayoutOtherPresentationAspects, GeneralPoliciesGoingConcern, ForeignCurrencyTranslationPolicy, ChangeAccountingPolicies, ChangeAccountingPoliciesTransitionCommercialFiscal, ChangeAccountingPoliciesCommercialEquity, ChangeAccountingPoliciesChangeValuationMethodParticipatingInterests, ChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears, ChangeAccountingPoliciesCommercialFiscalAdjustmentsOther, ChangeAccountingPoliciesTaxImpactAdjustments, ChangeAccountingPoliciesFiscalEquity, AccountingPoliciesBalanceSheet, AssetsPolicy, IntangibleAssetsPolicy, PropertyPlantEquipmentPolicy, FinancialAssetsPolicy, ConstructionContractsPolicy, InventoriesPolicy, ReceivablesPolicy, AccruedIncomePolicy, SecuritiesPolicy, CashAndCashEquivalentsPolicy, EquityAndLiabilitiesPolicy, EquityPolicy, ProvisionsPolicy, LiabilitiesNonCurrentPolicy, LiabilitiesCurrentPolicy, AccrualsCurrentPolicy, AccountingPoliciesIncomeStatement, OperatingIncomePolicy, OperatingExpensesPolicy, ShareInResultsParticipatingInterestsPolicy, ExtraordinaryIncomePolicy, ExtraordinaryExpensesPolicy}
            rowvirtualPMdtGrondslagenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtGrondslagenRow)
            Return rowvirtualPMdtGrondslagenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtGrondslagenDataTable = CType(MyBase.Clone,virtualPMdtGrondslagenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtGrondslagenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGeneralPolicies = MyBase.Columns("GeneralPolicies")
            Me.columnGeneralPoliciesLayoutOtherPresentationAspects = MyBase.Columns("GeneralPoliciesLayoutOtherPresentationAspects")
            Me.columnGeneralPoliciesGoingConcern = MyBase.Columns("GeneralPoliciesGoingConcern")
            Me.columnForeignCurrencyTranslationPolicy = MyBase.Columns("ForeignCurrencyTranslationPolicy")
            Me.columnChangeAccountingPolicies = MyBase.Columns("ChangeAccountingPolicies")
            Me.columnChangeAccountingPoliciesTransitionCommercialFiscal = MyBase.Columns("ChangeAccountingPoliciesTransitionCommercialFiscal")
            Me.columnChangeAccountingPoliciesCommercialEquity = MyBase.Columns("ChangeAccountingPoliciesCommercialEquity")
            Me.columnChangeAccountingPoliciesChangeValuationMethodParticipatingInterests = MyBase.Columns("ChangeAccountingPoliciesChangeValuationMethodParticipatingInterests")
            Me.columnChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears = MyBase.Columns("ChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears")
            Me.columnChangeAccountingPoliciesCommercialFiscalAdjustmentsOther = MyBase.Columns("ChangeAccountingPoliciesCommercialFiscalAdjustmentsOther")
            Me.columnChangeAccountingPoliciesTaxImpactAdjustments = MyBase.Columns("ChangeAccountingPoliciesTaxImpactAdjustments")
            Me.columnChangeAccountingPoliciesFiscalEquity = MyBase.Columns("ChangeAccountingPoliciesFiscalEquity")
            Me.columnAccountingPoliciesBalanceSheet = MyBase.Columns("AccountingPoliciesBalanceSheet")
            Me.columnAssetsPolicy = MyBase.Columns("AssetsPolicy")
            Me.columnIntangibleAssetsPolicy = MyBase.Columns("IntangibleAssetsPolicy")
            Me.columnPropertyPlantEquipmentPolicy = MyBase.Columns("PropertyPlantEquipmentPolicy")
            Me.columnFinancialAssetsPolicy = MyBase.Columns("FinancialAssetsPolicy")
            Me.columnConstructionContractsPolicy = MyBase.Columns("ConstructionContractsPolicy")
            Me.columnInventoriesPolicy = MyBase.Columns("InventoriesPolicy")
            Me.columnReceivablesPolicy = MyBase.Columns("ReceivablesPolicy")
            Me.columnAccruedIncomePolicy = MyBase.Columns("AccruedIncomePolicy")
            Me.columnSecuritiesPolicy = MyBase.Columns("SecuritiesPolicy")
            Me.columnCashAndCashEquivalentsPolicy = MyBase.Columns("CashAndCashEquivalentsPolicy")
            Me.columnEquityAndLiabilitiesPolicy = MyBase.Columns("EquityAndLiabilitiesPolicy")
            Me.columnEquityPolicy = MyBase.Columns("EquityPolicy")
            Me.columnProvisionsPolicy = MyBase.Columns("ProvisionsPolicy")
            Me.columnLiabilitiesNonCurrentPolicy = MyBase.Columns("LiabilitiesNonCurrentPolicy")
            Me.columnLiabilitiesCurrentPolicy = MyBase.Columns("LiabilitiesCurrentPolicy")
            Me.columnAccrualsCurrentPolicy = MyBase.Columns("AccrualsCurrentPolicy")
            Me.columnAccountingPoliciesIncomeStatement = MyBase.Columns("AccountingPoliciesIncomeStatement")
            Me.columnOperatingIncomePolicy = MyBase.Columns("OperatingIncomePolicy")
            Me.columnOperatingExpensesPolicy = MyBase.Columns("OperatingExpensesPolicy")
            Me.columnShareInResultsParticipatingInterestsPolicy = MyBase.Columns("ShareInResultsParticipatingInterestsPolicy")
            Me.columnExtraordinaryIncomePolicy = MyBase.Columns("ExtraordinaryIncomePolicy")
            Me.columnExtraordinaryExpensesPolicy = MyBase.Columns("ExtraordinaryExpensesPolicy")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGeneralPolicies = New Global.System.Data.DataColumn("GeneralPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneralPolicies)
            Me.columnGeneralPoliciesLayoutOtherPresentationAspects = New Global.System.Data.DataColumn("GeneralPoliciesLayoutOtherPresentationAspects", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneralPoliciesLayoutOtherPresentationAspects)
            Me.columnGeneralPoliciesGoingConcern = New Global.System.Data.DataColumn("GeneralPoliciesGoingConcern", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneralPoliciesGoingConcern)
            Me.columnForeignCurrencyTranslationPolicy = New Global.System.Data.DataColumn("ForeignCurrencyTranslationPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForeignCurrencyTranslationPolicy)
            Me.columnChangeAccountingPolicies = New Global.System.Data.DataColumn("ChangeAccountingPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPolicies)
            Me.columnChangeAccountingPoliciesTransitionCommercialFiscal = New Global.System.Data.DataColumn("ChangeAccountingPoliciesTransitionCommercialFiscal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesTransitionCommercialFiscal)
            Me.columnChangeAccountingPoliciesCommercialEquity = New Global.System.Data.DataColumn("ChangeAccountingPoliciesCommercialEquity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesCommercialEquity)
            Me.columnChangeAccountingPoliciesChangeValuationMethodParticipatingInterests = New Global.System.Data.DataColumn("ChangeAccountingPoliciesChangeValuationMethodParticipatingInterests", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesChangeValuationMethodParticipatingInterests)
            Me.columnChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears = New Global.System.Data.DataColumn("ChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears)
            Me.columnChangeAccountingPoliciesCommercialFiscalAdjustmentsOther = New Global.System.Data.DataColumn("ChangeAccountingPoliciesCommercialFiscalAdjustmentsOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesCommercialFiscalAdjustmentsOther)
            Me.columnChangeAccountingPoliciesTaxImpactAdjustments = New Global.System.Data.DataColumn("ChangeAccountingPoliciesTaxImpactAdjustments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesTaxImpactAdjustments)
            Me.columnChangeAccountingPoliciesFiscalEquity = New Global.System.Data.DataColumn("ChangeAccountingPoliciesFiscalEquity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesFiscalEquity)
            Me.columnAccountingPoliciesBalanceSheet = New Global.System.Data.DataColumn("AccountingPoliciesBalanceSheet", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountingPoliciesBalanceSheet)
            Me.columnAssetsPolicy = New Global.System.Data.DataColumn("AssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssetsPolicy)
            Me.columnIntangibleAssetsPolicy = New Global.System.Data.DataColumn("IntangibleAssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsPolicy)
            Me.columnPropertyPlantEquipmentPolicy = New Global.System.Data.DataColumn("PropertyPlantEquipmentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantEquipmentPolicy)
            Me.columnFinancialAssetsPolicy = New Global.System.Data.DataColumn("FinancialAssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialAssetsPolicy)
            Me.columnConstructionContractsPolicy = New Global.System.Data.DataColumn("ConstructionContractsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConstructionContractsPolicy)
            Me.columnInventoriesPolicy = New Global.System.Data.DataColumn("InventoriesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesPolicy)
            Me.columnReceivablesPolicy = New Global.System.Data.DataColumn("ReceivablesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesPolicy)
            Me.columnAccruedIncomePolicy = New Global.System.Data.DataColumn("AccruedIncomePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccruedIncomePolicy)
            Me.columnSecuritiesPolicy = New Global.System.Data.DataColumn("SecuritiesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesPolicy)
            Me.columnCashAndCashEquivalentsPolicy = New Global.System.Data.DataColumn("CashAndCashEquivalentsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCashAndCashEquivalentsPolicy)
            Me.columnEquityAndLiabilitiesPolicy = New Global.System.Data.DataColumn("EquityAndLiabilitiesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityAndLiabilitiesPolicy)
            Me.columnEquityPolicy = New Global.System.Data.DataColumn("EquityPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityPolicy)
            Me.columnProvisionsPolicy = New Global.System.Data.DataColumn("ProvisionsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsPolicy)
            Me.columnLiabilitiesNonCurrentPolicy = New Global.System.Data.DataColumn("LiabilitiesNonCurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesNonCurrentPolicy)
            Me.columnLiabilitiesCurrentPolicy = New Global.System.Data.DataColumn("LiabilitiesCurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesCurrentPolicy)
            Me.columnAccrualsCurrentPolicy = New Global.System.Data.DataColumn("AccrualsCurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccrualsCurrentPolicy)
            Me.columnAccountingPoliciesIncomeStatement = New Global.System.Data.DataColumn("AccountingPoliciesIncomeStatement", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountingPoliciesIncomeStatement)
            Me.columnOperatingIncomePolicy = New Global.System.Data.DataColumn("OperatingIncomePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingIncomePolicy)
            Me.columnOperatingExpensesPolicy = New Global.System.Data.DataColumn("OperatingExpensesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpensesPolicy)
            Me.columnShareInResultsParticipatingInterestsPolicy = New Global.System.Data.DataColumn("ShareInResultsParticipatingInterestsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsParticipatingInterestsPolicy)
            Me.columnExtraordinaryIncomePolicy = New Global.System.Data.DataColumn("ExtraordinaryIncomePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryIncomePolicy)
            Me.columnExtraordinaryExpensesPolicy = New Global.System.Data.DataColumn("ExtraordinaryExpensesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryExpensesPolicy)
            Me.columnChangeAccountingPoliciesCommercialEquity.DefaultValue = CType("0",String)
            Me.columnChangeAccountingPoliciesChangeValuationMethodParticipatingInterests.DefaultValue = CType("0",String)
            Me.columnChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears.DefaultValue = CType("0",String)
            Me.columnChangeAccountingPoliciesCommercialFiscalAdjustmentsOther.DefaultValue = CType("0",String)
            Me.columnChangeAccountingPoliciesTaxImpactAdjustments.DefaultValue = CType("0",String)
            Me.columnChangeAccountingPoliciesFiscalEquity.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtGrondslagenRow() As virtualPMdtGrondslagenRow
            Return CType(Me.NewRow,virtualPMdtGrondslagenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtGrondslagenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtGrondslagenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtGrondslagenRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowChanged(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtGrondslagenRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowChanging(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtGrondslagenRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowDeleted(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtGrondslagenRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenRowDeleting(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtGrondslagenRow(ByVal row As virtualPMdtGrondslagenRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2011 = New DataSetKredietrapportage2011()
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
            attribute2.FixedValue = "virtualPMdtGrondslagenDataTable"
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
