Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtWenv As virtualPMdtWenvDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SubsidiesAndContributions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.SubsidiesAndContributionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SubsidiesAndContributions' in table 'virtualPMdtWenv' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.SubsidiesAndContributionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalRevenues() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.RentalRevenuesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalRevenues' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.RentalRevenuesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RawAncillaryMaterialsPurchasePriceSalesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.RawAncillaryMaterialsPurchasePriceSalesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RawAncillaryMaterialsPurchasePriceSalesFiscal' in table 'virtua"& _ 
                            "lPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.RawAncillaryMaterialsPurchasePriceSalesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OutsourcedWorkCostsAndOtherExternalCostsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OutsourcedWorkCostsAndOtherExternalCostsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OutsourcedWorkCostsAndOtherExternalCostsFiscal' in table 'virtu"& _ 
                            "alPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OutsourcedWorkCostsAndOtherExternalCostsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OutsourcedWorkCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OutsourcedWorkCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OutsourcedWorkCosts' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OutsourcedWorkCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherExternalCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OtherExternalCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherExternalCosts' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OtherExternalCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GrossMargin() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.GrossMarginColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrossMargin' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.GrossMarginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryItemsIncomeExpenseAfterTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ExtraordinaryItemsIncomeExpenseAfterTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryItemsIncomeExpenseAfterTax' in table 'virtualPMdtWe"& _ 
                            "nv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ExtraordinaryItemsIncomeExpenseAfterTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeTaxExpenseIncomeOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.IncomeTaxExpenseIncomeOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseIncomeOrdinaryActivities' in table 'virtualPMdtW"& _ 
                            "env' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.IncomeTaxExpenseIncomeOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestSimilarExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.InterestSimilarExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestSimilarExpenses' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.InterestSimilarExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestSimilarIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.InterestSimilarIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestSimilarIncome' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.InterestSimilarIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NetProfitLossOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.NetProfitLossOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetProfitLossOrdinaryActivities' in table 'virtualPMdtWenv' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.NetProfitLossOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NetResultAfterTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.NetResultAfterTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetResultAfterTax' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.NetResultAfterTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProfitLossBeforeTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ProfitLossBeforeTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProfitLossBeforeTax' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ProfitLossBeforeTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevenuesReveivablesTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.RevenuesReveivablesTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesReveivablesTotal' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.RevenuesReveivablesTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareResultsSubsidiariesTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ShareResultsSubsidiariesTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareResultsSubsidiariesTotal' in table 'virtualPMdtWenv' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ShareResultsSubsidiariesTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense' in"& _ 
                            " table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalBusinessCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.TotalBusinessCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalBusinessCosts' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.TotalBusinessCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesWagesByNature() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.SalariesWagesByNatureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesWagesByNature' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.SalariesWagesByNatureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesAndBenefitsDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.SalariesAndBenefitsDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesAndBenefitsDirectors' in table 'virtualPMdtWenv' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.SalariesAndBenefitsDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WagesAndSalariesEmployees() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.WagesAndSalariesEmployeesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesAndSalariesEmployees' in table 'virtualPMdtWenv' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.WagesAndSalariesEmployeesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SocialSecurityContributionsByNature() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.SocialSecurityContributionsByNatureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SocialSecurityContributionsByNature' in table 'virtualPMdtWenv'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.SocialSecurityContributionsByNatureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalDepreciations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.TotalDepreciationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalDepreciations' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.TotalDepreciationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesIntangibleAssets' in table 'virtualPMdtWen"& _ 
                            "v' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesTangibleAssets' in table 'virtualPMdtWenv'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesImmovableProperty() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesImmovablePropertyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesImmovableProperty' in table 'virtualPMdtWen"& _ 
                            "v' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesImmovablePropertyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesMachineriesAndFixturesAndFittings() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesMachineriesAndFixturesAndFittings' in tabl"& _ 
                            "e 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesTransportation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesTransportationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesTransportation' in table 'virtualPMdtWenv'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.DepreciationsExpensesTransportationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherDepreciationsTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OtherDepreciationsTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherDepreciationsTangibleAssets' in table 'virtualPMdtWenv' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OtherDepreciationsTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ValuationChangeTangibleAndIntangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ValuationChangeTangibleAndIntangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationChangeTangibleAndIntangibleFixedAssets' in table 'virtu"& _ 
                            "alPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ValuationChangeTangibleAndIntangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentNonCurrentAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.ImpairmentNonCurrentAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentNonCurrentAssets' in table 'virtualPMdtWenv' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.ImpairmentNonCurrentAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherBusinessCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenv.OtherBusinessCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherBusinessCosts' in table 'virtualPMdtWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenv.OtherBusinessCostsColumn) = value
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
    End Class
    
End Class
End Namespace
