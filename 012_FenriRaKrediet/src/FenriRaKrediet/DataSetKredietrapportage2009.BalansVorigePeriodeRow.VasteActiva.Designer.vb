Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtBalansVorigePeriode As virtualPMdtBalansVorigePeriodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ConcessionsAndLicensesAndIntellectualPropertyFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ConcessionsAndLicensesAndIntellectualPropertyFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConcessionsAndLicensesAndIntellectualPropertyFiscal' in table"& _ 
                            " 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ConcessionsAndLicensesAndIntellectualPropertyFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IntangibleFixedAssetsPaidInAdvanceFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.IntangibleFixedAssetsPaidInAdvanceFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IntangibleFixedAssetsPaidInAdvanceFiscal' in table 'virtualPMdtBa"& _ 
                            "lansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.IntangibleFixedAssetsPaidInAdvanceFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProductionRightsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProductionRightsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductionRightsFiscal' in table 'virtualPMdtBalansVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProductionRightsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherIntangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherIntangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherIntangibleFixedAssets' in table 'virtualPMdtBalansVorigePe"& _ 
                            "riode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherIntangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IntangibleFixedAssetsTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.IntangibleFixedAssetsTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IntangibleFixedAssetsTotalFiscal' in table 'virtualPMdtBalansVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.IntangibleFixedAssetsTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BusinessPremises() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.BusinessPremisesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BusinessPremises' in table 'virtualPMdtBalansVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.BusinessPremisesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BusinessPremisesWithSoil() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.BusinessPremisesWithSoilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BusinessPremisesWithSoil' in table 'virtualPMdtBalansVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.BusinessPremisesWithSoilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Soil() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.SoilColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Soil' in table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.SoilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LesseesInvestments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LesseesInvestmentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LesseesInvestments' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LesseesInvestmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AircraftsBalanceSheetValue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AircraftsBalanceSheetValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AircraftsBalanceSheetValue' in table 'virtualPMdtBalansVorigePe"& _ 
                            "riode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AircraftsBalanceSheetValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShipsBalanceSheetValue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShipsBalanceSheetValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipsBalanceSheetValue' in table 'virtualPMdtBalansVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShipsBalanceSheetValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MachineryFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.MachineryFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MachineryFiscal' in table 'virtualPMdtBalansVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.MachineryFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FixturesAndFittingsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.FixturesAndFittingsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FixturesAndFittingsFiscal' in table 'virtualPMdtBalansVorigePer"& _ 
                            "iode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.FixturesAndFittingsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CarsAndOtherTransportMeansFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.CarsAndOtherTransportMeansFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CarsAndOtherTransportMeansFiscal' in table 'virtualPMdtBalansVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.CarsAndOtherTransportMeansFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FixedBusinessAssetsInDevelopmentFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.FixedBusinessAssetsInDevelopmentFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FixedBusinessAssetsInDevelopmentFiscal' in table 'virtualPMdtBa"& _ 
                            "lansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.FixedBusinessAssetsInDevelopmentFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrepaymentsTangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PrepaymentsTangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrepaymentsTangibleFixedAssets' in table 'virtualPMdtBalansVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PrepaymentsTangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherTangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherTangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherTangibleFixedAssets' in table 'virtualPMdtBalansVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherTangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalTangibleFixedAssetsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.TotalTangibleFixedAssetsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalTangibleFixedAssetsFiscal' in table 'virtualPMdtBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.TotalTangibleFixedAssetsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermReceivablesFromShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermReceivablesFromShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermReceivablesFromShareholdersParticipants' in table 'virtu"& _ 
                            "alPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermReceivablesFromShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermReceivablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermReceivablesParticipatingInterestsAffiliatedCompanies' i"& _ 
                            "n table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermReceivablesPrivateLoans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermReceivablesPrivateLoansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermReceivablesPrivateLoans' in table 'virtualPMdtBalansVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermReceivablesPrivateLoansColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterests' in table 'virtualPMdtBalansVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ParticipatingInterestsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvestmentsListedOnStockMarket() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.InvestmentsListedOnStockMarketColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvestmentsListedOnStockMarket' in table 'virtualPMdtBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.InvestmentsListedOnStockMarketColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvestmentsNotListedOnStockMarket() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.InvestmentsNotListedOnStockMarketColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvestmentsNotListedOnStockMarket' in table 'virtualPMdtBalansVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.InvestmentsNotListedOnStockMarketColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFinancialFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherFinancialFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFinancialFixedAssets' in table 'virtualPMdtBalansVorigePer"& _ 
                            "iode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherFinancialFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialFixedAssetsTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.FinancialFixedAssetsTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialFixedAssetsTotalFiscal' in table 'virtualPMdtBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.FinancialFixedAssetsTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AssetsNonCurrentTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsNonCurrentTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssetsNonCurrentTotal' in table 'virtualPMdtBalansVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsNonCurrentTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermReceivablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermReceivablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermReceivablesShareholdersParticipants' in table 'virtual"& _ 
                            "PMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermReceivablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesNominal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.TradeReceivablesNominalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesNominal' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.TradeReceivablesNominalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IntercompanyTradeReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.IntercompanyTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IntercompanyTradeReceivables' in table 'virtualPMdtBalansVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.IntercompanyTradeReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsTradeReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsTradeReceivables' in table 'virtualPMdtBalansVorigePe"& _ 
                            "riode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsTradeReceivablesColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
