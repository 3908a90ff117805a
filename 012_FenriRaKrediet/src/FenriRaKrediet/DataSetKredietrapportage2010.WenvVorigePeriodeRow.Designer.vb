Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtWenvVorigePeriode As virtualPMdtWenvVorigePeriodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesInventoriesFinishedGoodsWorkProgress() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ChangesInventoriesFinishedGoodsWorkProgressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesInventoriesFinishedGoodsWorkProgress' in table 'virtualP"& _ 
                            "MdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ChangesInventoriesFinishedGoodsWorkProgressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CapitalisedProductionCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CapitalisedProductionCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CapitalisedProductionCosts' in table 'virtualPMdtWenvVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.CapitalisedProductionCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperatingIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherOperatingIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperatingIncome' in table 'virtualPMdtWenvVorigePeriode' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherOperatingIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrivateUseOwnBusiness() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.PrivateUseOwnBusinessColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateUseOwnBusiness' in table 'virtualPMdtWenvVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.PrivateUseOwnBusinessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingIncome' in table 'virtualPMdtWenvVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CostsRawMaterials() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CostsRawMaterialsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CostsRawMaterials' in table 'virtualPMdtWenvVorigePeriode' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.CostsRawMaterialsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CostsOutsourcedWorkOtherExternalExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CostsOutsourcedWorkOtherExternalExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CostsOutsourcedWorkOtherExternalExpenses' in table 'virtualPMdt"& _ 
                            "WenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.CostsOutsourcedWorkOtherExternalExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WagesSalaries() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.WagesSalariesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesSalaries' in table 'virtualPMdtWenvVorigePeriode' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.WagesSalariesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SocialSecurityContributions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SocialSecurityContributionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SocialSecurityContributions' in table 'virtualPMdtWenvVorigePe"& _ 
                            "riode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SocialSecurityContributionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensionCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.PensionCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionCosts' in table 'virtualPMdtWenvVorigePeriode' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.PensionCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationTangibleAssetsAmortisationIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationTangibleAssetsAmortisationIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationTangibleAssetsAmortisationIntangibleAssets' in tabl"& _ 
                            "e 'virtualPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationTangibleAssetsAmortisationIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentIntangibleAssetsTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ImpairmentIntangibleAssetsTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssetsTangibleAssets' in table 'virtualPMdtW"& _ 
                            "envVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ImpairmentIntangibleAssetsTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentCurrentAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ImpairmentCurrentAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentCurrentAssets' in table 'virtualPMdtWenvVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ImpairmentCurrentAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperatingExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherOperatingExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperatingExpenses' in table 'virtualPMdtWenvVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherOperatingExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingExpenses' in table 'virtualPMdtWenvVorigePeriode' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingResult() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingResultColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingResult' in table 'virtualPMdtWenvVorigePeriode' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GrossMargin() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.GrossMarginColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrossMargin' in table 'virtualPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.GrossMarginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeSecuritiesReceivablesNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeSecuritiesReceivablesNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeSecuritiesReceivablesNonCurrent' in table 'virtualPMdtWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeSecuritiesReceivablesNonCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvestmentPropertyRevaluations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.InvestmentPropertyRevaluationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvestmentPropertyRevaluations' in table 'virtualPMdtWenvVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.InvestmentPropertyRevaluationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationReserveRelease() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.RevaluationReserveReleaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserveRelease' in table 'virtualPMdtWenvVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.RevaluationReserveReleaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GovernmentGrants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.GovernmentGrantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GovernmentGrants' in table 'virtualPMdtWenvVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.GovernmentGrantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestIncomeRelatedIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestIncomeRelatedIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestIncomeRelatedIncome' in table 'virtualPMdtWenvVorigePer"& _ 
                            "iode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestIncomeRelatedIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestExpensesRelatedExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestExpensesRelatedExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpensesRelatedExpenses' in table 'virtualPMdtWenvVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestExpensesRelatedExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationFinancialAssetsSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.RevaluationFinancialAssetsSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationFinancialAssetsSecurities' in table 'virtualPMdtWenvV"& _ 
                            "origePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.RevaluationFinancialAssetsSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultBeforeTaxOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultBeforeTaxOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultBeforeTaxOrdinaryActivities' in table 'virtualPMdtWenvVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultBeforeTaxOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeTaxExpenseOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeTaxExpenseOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseOrdinaryActivities' in table 'virtualPMdtWenvVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeTaxExpenseOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsSubsidiariesParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareInResultsSubsidiariesParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsSubsidiariesParticipatingInterests' in table 'virtu"& _ 
                            "alPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareInResultsSubsidiariesParticipatingInterestsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultAfterTaxOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultAfterTaxOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultAfterTaxOrdinaryActivities' in table 'virtualPMdtWenvVorige"& _ 
                            "Periode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultAfterTaxOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultOrdinaryActivities' in table 'virtualPMdtWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryItemsIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryItemsIncome' in table 'virtualPMdtWenvVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryItemsExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryItemsExpenses' in table 'virtualPMdtWenvVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeTaxExpenseExtraordinaryItems() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeTaxExpenseExtraordinaryItemsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseExtraordinaryItems' in table 'virtualPMdtWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeTaxExpenseExtraordinaryItemsColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
