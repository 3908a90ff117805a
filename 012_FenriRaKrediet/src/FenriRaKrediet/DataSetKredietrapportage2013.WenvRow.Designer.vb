Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2013
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtWenv As virtualPMdtWenvDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtWenv = CType(Me.Table,virtualPMdtWenvDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NetRevenue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.NetRevenueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetRevenue' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.NetRevenueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesConstructionContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ChangesConstructionContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesConstructionContracts' in table 'virtualPMdtWenv' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ChangesConstructionContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesInventoriesWorkInProgress() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ChangesInventoriesWorkInProgressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesInventoriesWorkInProgress' in table 'virtualPMdtWenv' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ChangesInventoriesWorkInProgressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CapitalisedProductionCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.CapitalisedProductionCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CapitalisedProductionCosts' in table 'virtualPMdtWenv' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.CapitalisedProductionCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingIncomeOther() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OperatingIncomeOtherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingIncomeOther' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OperatingIncomeOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrivateUseOwnBusiness() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.PrivateUseOwnBusinessColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateUseOwnBusiness' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.PrivateUseOwnBusinessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OperatingIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingIncome' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OperatingIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CostsRawMaterialsConsumables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.CostsRawMaterialsConsumablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CostsRawMaterialsConsumables' in table 'virtualPMdtWenv' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.CostsRawMaterialsConsumablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EmployeeBenefitsExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.EmployeeBenefitsExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmployeeBenefitsExpenses' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.EmployeeBenefitsExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CostsOutsourcedWorkOtherExternalExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.CostsOutsourcedWorkOtherExternalExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CostsOutsourcedWorkOtherExternalExpenses' in table 'virtualPMdtW"& _ 
                            "env' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.CostsOutsourcedWorkOtherExternalExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationTangibleAssetsAmortisationIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.DepreciationTangibleAssetsAmortisationIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationTangibleAssetsAmortisationIntangibleAssets' in tabl"& _ 
                            "e 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.DepreciationTangibleAssetsAmortisationIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesInValueIntangibleTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ChangesInValueIntangibleTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesInValueIntangibleTangibleAssets' in table 'virtualPMdtWen"& _ 
                            "v' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ChangesInValueIntangibleTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentCurrentAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ImpairmentCurrentAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentCurrentAssets' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ImpairmentCurrentAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingExpensesOther() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OperatingExpensesOtherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingExpensesOther' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OperatingExpensesOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OperatingExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingExpenses' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OperatingExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingResult() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OperatingResultColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingResult' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OperatingResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeReceivablesNonCurrentSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.IncomeReceivablesNonCurrentSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeReceivablesNoncurrentSecurities' in table 'virtualPMdtWenv"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.IncomeReceivablesNonCurrentSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvestmentPropertyRevaluations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.InvestmentPropertyRevaluationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvestmentPropertyRevaluations' in table 'virtualPMdtWenv' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.InvestmentPropertyRevaluationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationReserveRelease() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.RevaluationReserveReleaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserveRelease' in table 'virtualPMdtWenv' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.RevaluationReserveReleaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GovernmentGrants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.GovernmentGrantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GovernmentGrants' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.GovernmentGrantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestIncomeRelatedIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.InterestIncomeRelatedIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestIncomeRelatedIncome' in table 'virtualPMdtWenv' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.InterestIncomeRelatedIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestExpensesRelatedExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.InterestExpensesRelatedExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpensesRelatedExpenses' in table 'virtualPMdtWenv' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.InterestExpensesRelatedExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesValueReceivablesNoncurrentSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ChangesValueReceivablesNoncurrentSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesValueReceivablesNoncurrentSecurities' in table 'virtualPM"& _ 
                            "dtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ChangesValueReceivablesNoncurrentSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ForeignCurrencyExchangeDifferences() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ForeignCurrencyExchangeDifferencesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ForeignCurrencyExchangeDifferences' in table 'virtualPMdtWenv' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ForeignCurrencyExchangeDifferencesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultBeforeTaxOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ResultBeforeTaxOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultBeforeTaxOrdinaryActivities' in table 'virtualPMdtWenv' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ResultBeforeTaxOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeTaxExpenseOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.IncomeTaxExpenseOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseOrdinaryActivities' in table 'virtualPMdtWenv' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.IncomeTaxExpenseOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsPartners() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ShareInResultsPartnersColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsPartners' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ShareInResultsPartnersColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ShareInResultsParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsParticipatingInterests' in table 'virtualPMdtWenv"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ShareInResultsParticipatingInterestsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultAfterTaxOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ResultAfterTaxOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultAfterTaxOrdinaryActivities' in table 'virtualPMdtWenv' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ResultAfterTaxOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ResultOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultOrdinaryActivities' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ResultOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ExtraordinaryIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryIncome' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ExtraordinaryIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ExtraordinaryExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryExpenses' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ExtraordinaryExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeTaxExpenseExtraordinaryItems() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.IncomeTaxExpenseExtraordinaryItemsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseExtraordinaryItems' in table 'virtualPMdtWenv' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.IncomeTaxExpenseExtraordinaryItemsColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
