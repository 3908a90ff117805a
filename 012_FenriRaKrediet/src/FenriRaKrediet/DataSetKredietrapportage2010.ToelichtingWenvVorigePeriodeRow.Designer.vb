Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentIntangibleAssetsReversal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentIntangibleAssetsReversalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssetsReversal' in table 'virtualPMdtToel"& _ 
                            "ichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentIntangibleAssetsReversalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentTangibleAssetsReversal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentTangibleAssetsReversalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentTangibleAssetsReversal' in table 'virtualPMdtToeli"& _ 
                            "chtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentTangibleAssetsReversalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentCurrentAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentCurrentAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentCurrentAssetsDisclosure' in table 'virtualPMdtToelic"& _ 
                            "htingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentCurrentAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperatingExpensesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherOperatingExpensesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperatingExpensesDisclosure' in table 'virtualPMdtToelic"& _ 
                            "htingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherOperatingExpensesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperationalExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OperationalExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperationalExpenses' in table 'virtualPMdtToelichtingWenvVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OperationalExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResearchAndDevelopmentCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ResearchAndDevelopmentCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResearchAndDevelopmentCosts' in table 'virtualPMdtToelichting"& _ 
                            "WenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ResearchAndDevelopmentCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CarAndTransportCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.CarAndTransportCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CarAndTransportCosts' in table 'virtualPMdtToelichtingWenvVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.CarAndTransportCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperationalLeaseCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OperationalLeaseCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperationalLeaseCosts' in table 'virtualPMdtToelichtingWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OperationalLeaseCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AdministrationCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.AdministrationCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AdministrationCosts' in table 'virtualPMdtToelichtingWenvVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.AdministrationCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RentalCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalCosts' in table 'virtualPMdtToelichtingWenvVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RentalCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherAccommodationCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherAccommodationCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherAccommodationCosts' in table 'virtualPMdtToelichtingWenvV"& _ 
                            "origePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherAccommodationCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalesRelatedExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SalesRelatedExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalesRelatedExpenses' in table 'virtualPMdtToelichtingWenvVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SalesRelatedExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FranchiseFee() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.FranchiseFeeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FranchiseFee' in table 'virtualPMdtToelichtingWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.FranchiseFeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ManagementFee() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ManagementFeeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ManagementFee' in table 'virtualPMdtToelichtingWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ManagementFeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherEmployeeBenefits() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherEmployeeBenefitsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherEmployeeBenefits' in table 'virtualPMdtToelichtingWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherEmployeeBenefitsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherCosts' in table 'virtualPMdtToelichtingWenvVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultBeforeTaxOrdinaryActivitiesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ResultBeforeTaxOrdinaryActivitiesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultBeforeTaxOrdinaryActivitiesDisclosure' in table 'virtualP"& _ 
                            "MdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ResultBeforeTaxOrdinaryActivitiesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultOrdinaryActivitiesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ResultOrdinaryActivitiesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultOrdinaryActivitiesDisclosure' in table 'virtualPMdtToeli"& _ 
                            "chtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ResultOrdinaryActivitiesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeSecuritiesReceivablesNonCurrentDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.IncomeSecuritiesReceivablesNonCurrentDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeSecuritiesReceivablesNonCurrentDisclosure' in table 'vir"& _ 
                            "tualPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.IncomeSecuritiesReceivablesNonCurrentDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestIncomeRelatedIncomeDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestIncomeRelatedIncomeDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestIncomeRelatedIncomeDisclosure' in table 'virtualPMdtTo"& _ 
                            "elichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestIncomeRelatedIncomeDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestIncomeRelatedIncomeGroupCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestIncomeRelatedIncomeGroupCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestIncomeRelatedIncomeGroupCompanies' in table 'virtualPMd"& _ 
                            "tToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestIncomeRelatedIncomeGroupCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherInterestSimilarIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherInterestSimilarIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherInterestSimilarIncome' in table 'virtualPMdtToelichtingW"& _ 
                            "envVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherInterestSimilarIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestExpensesRelatedExpensesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestExpensesRelatedExpensesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpensesRelatedExpensesDisclosure' in table 'virtualPMd"& _ 
                            "tToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestExpensesRelatedExpensesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestExpensesRelatedExpensesGroupCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestExpensesRelatedExpensesGroupCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpensesRelatedExpensesGroupCompanies' in table 'virtua"& _ 
                            "lPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestExpensesRelatedExpensesGroupCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestExpensesRelatedExpensesShareholdersParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestExpensesRelatedExpensesShareholdersParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpensesRelatedExpensesShareholdersParticipatingIntere"& _ 
                            "sts' in table 'virtualPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.InterestExpensesRelatedExpensesShareholdersParticipatingInterestsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherInterestExpensesRelatedExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherInterestExpensesRelatedExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherInterestExpensesRelatedExpenses' in table 'virtualPMdtToel"& _ 
                            "ichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherInterestExpensesRelatedExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationFinancialAssetsSecuritiesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RevaluationFinancialAssetsSecuritiesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationFinancialAssetsSecuritiesDisclosure' in table 'virtu"& _ 
                            "alPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RevaluationFinancialAssetsSecuritiesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsSubsidiariesParticipatingInterestsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ShareInResultsSubsidiariesParticipatingInterestsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsSubsidiariesParticipatingInterestsDisclosure' in "& _ 
                            "table 'virtualPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ShareInResultsSubsidiariesParticipatingInterestsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsGroupCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ShareInResultsGroupCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsGroupCompanies' in table 'virtualPMdtToelichtin"& _ 
                            "gWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ShareInResultsGroupCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareInResultsOtherParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ShareInResultsOtherParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareInResultsOtherParticipatingInterests' in table 'virtualPMd"& _ 
                            "tToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ShareInResultsOtherParticipatingInterestsColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
