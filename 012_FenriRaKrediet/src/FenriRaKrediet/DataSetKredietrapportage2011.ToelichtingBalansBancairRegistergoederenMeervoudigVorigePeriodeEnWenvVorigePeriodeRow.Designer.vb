Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode.DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodNull()
            Me(Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode.DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class virtualPMdtWenvVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtWenvVorigePeriode As virtualPMdtWenvVorigePeriodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtWenvVorigePeriode = CType(Me.Table,virtualPMdtWenvVorigePeriodeDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NetRevenue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.NetRevenueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetRevenue' in table 'virtualPMdtWenvVorigePeriode' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.NetRevenueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesInventoriesFinishedGoodsWorkProgress() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ChangesInventoriesFinishedGoodsWorkProgressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesInventoriesFinishedGoodsWorkProgress' in table 'virt"& _ 
                            "ualPMdtWenvVorigePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CapitalisedProductionCosts' in table 'virtualPMdtWenvVorig"& _ 
                            "ePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperatingIncome' in table 'virtualPMdtWenvVorigePerio"& _ 
                            "de' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateUseOwnBusiness' in table 'virtualPMdtWenvVorigePerio"& _ 
                            "de' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingIncome' in table 'virtualPMdtWenvVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CostsRawMaterialsConsumables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CostsRawMaterialsConsumablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CostsRawMaterialsConsumables' in table 'virtualPMdtWenvVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.CostsRawMaterialsConsumablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CostsOutsourcedWorkOtherExternalExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CostsOutsourcedWorkOtherExternalExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CostsOutsourcedWorkOtherExternalExpenses' in table 'virtualP"& _ 
                            "MdtWenvVorigePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesSalaries' in table 'virtualPMdtWenvVorigePeriode' is D"& _ 
                            "BNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SocialSecurityContributions' in table 'virtualPMdtWenvVorige"& _ 
                            "Periode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionCosts' in table 'virtualPMdtWenvVorigePeriode' is DB"& _ 
                            "Null.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationTangibleAssetsAmortisationIntangibleAssets' in t"& _ 
                            "able 'virtualPMdtWenvVorigePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssetsTangibleAssets' in table 'virtualPM"& _ 
                            "dtWenvVorigePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentCurrentAssets' in table 'virtualPMdtWenvVorigePer"& _ 
                            "iode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ImpairmentCurrentAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingExpensesOther() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingExpensesOtherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingExpensesOther' in table 'virtualPMdtWenvVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingExpensesOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingExpenses' in table 'virtualPMdtWenvVorigePeriode'"& _ 
                            " is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingResult' in table 'virtualPMdtWenvVorigePeriode' i"& _ 
                            "s DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrossMargin' in table 'virtualPMdtWenvVorigePeriode' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.GrossMarginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeReceivablesNonCurrentSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeReceivablesNonCurrentSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeReceivablesNonCurrentSecurities' in table 'virtualPMdt"& _ 
                            "WenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeReceivablesNonCurrentSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvestmentPropertyRevaluations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.InvestmentPropertyRevaluationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvestmentPropertyRevaluations' in table 'virtualPMdtWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserveRelease' in table 'virtualPMdtWenvVorige"& _ 
                            "Periode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GovernmentGrants' in table 'virtualPMdtWenvVorigePeriode' i"& _ 
                            "s DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestIncomeRelatedIncome' in table 'virtualPMdtWenvVorige"& _ 
                            "Periode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpensesRelatedExpenses' in table 'virtualPMdtWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationFinancialAssetsSecurities' in table 'virtualPMdt"& _ 
                            "WenvVorigePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultBeforeTaxOrdinaryActivities' in table 'virtualPMdtWenvV"& _ 
                            "origePeriode' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseOrdinaryActivities' in table 'virtualPMdtWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeTaxExpenseOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsPartners() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareInResultsPartnersColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsPartners' in table 'virtualPMdtWenvVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareInResultsPartnersColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareInResultsParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsParticipatingInterests' in table 'virtualPMdtW"& _ 
                            "envVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareInResultsParticipatingInterestsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultAfterTaxOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultAfterTaxOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultAfterTaxOrdinaryActivities' in table 'virtualPMdtWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ResultAfterTaxOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
