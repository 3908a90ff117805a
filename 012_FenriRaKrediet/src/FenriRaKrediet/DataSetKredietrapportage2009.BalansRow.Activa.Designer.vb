Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtBalans As virtualPMdtBalansDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FixedBusinessAssetsInDevelopmentFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.FixedBusinessAssetsInDevelopmentFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FixedBusinessAssetsInDevelopmentFiscal' in table 'virtualP"& _ 
                            "MdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.FixedBusinessAssetsInDevelopmentFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrepaymentsTangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.PrepaymentsTangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrepaymentsTangibleFixedAssets' in table 'virtualPMdtBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.PrepaymentsTangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherTangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherTangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherTangibleFixedAssets' in table 'virtualPMdtBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherTangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalTangibleFixedAssetsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.TotalTangibleFixedAssetsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalTangibleFixedAssetsFiscal' in table 'virtualPMdtBalans'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.TotalTangibleFixedAssetsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermReceivablesFromShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LongTermReceivablesFromShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermReceivablesFromShareholdersParticipants' in table 'v"& _ 
                            "irtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LongTermReceivablesFromShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermReceivablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermReceivablesParticipatingInterestsAffiliatedCompanie"& _ 
                            "s' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermReceivablesPrivateLoans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LongTermReceivablesPrivateLoansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermReceivablesPrivateLoans' in table 'virtualPMdtBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LongTermReceivablesPrivateLoansColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterests' in table 'virtualPMdtBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ParticipatingInterestsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvestmentsListedOnStockMarket() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.InvestmentsListedOnStockMarketColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvestmentsListedOnStockMarket' in table 'virtualPMdtBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.InvestmentsListedOnStockMarketColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InvestmentsNotListedOnStockMarket() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.InvestmentsNotListedOnStockMarketColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvestmentsNotListedOnStockMarket' in table 'virtualPMdtBala"& _ 
                            "ns' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.InvestmentsNotListedOnStockMarketColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFinancialFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherFinancialFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFinancialFixedAssets' in table 'virtualPMdtBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherFinancialFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialFixedAssetsTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.FinancialFixedAssetsTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialFixedAssetsTotalFiscal' in table 'virtualPMdtBalans'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.FinancialFixedAssetsTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AssetsNonCurrentTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AssetsNonCurrentTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssetsNonCurrentTotal' in table 'virtualPMdtBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AssetsNonCurrentTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermReceivablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermReceivablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermReceivablesShareholdersParticipants' in table 'virtu"& _ 
                            "alPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermReceivablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesNominal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.TradeReceivablesNominalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesNominal' in table 'virtualPMdtBalans' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.TradeReceivablesNominalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IntercompanyTradeReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.IntercompanyTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IntercompanyTradeReceivables' in table 'virtualPMdtBalans' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.IntercompanyTradeReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsTradeReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ProvisionsTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsTradeReceivables' in table 'virtualPMdtBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ProvisionsTradeReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.TradeReceivablesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesFiscal' in table 'virtualPMdtBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.TradeReceivablesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermReceivablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermReceivablesParticipatingInterestsAffiliatedCompanie"& _ 
                            "s' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermReceivablesParticipatingInterestsAffilia"& _ 
                            "tedCompanies' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermReceivablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermReceivablesShareholdersParticipants' in t"& _ 
                            "able 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermReceivablesPrivateLoans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermReceivablesPrivateLoansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermReceivablesPrivateLoans' in table 'virtualPMdtBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermReceivablesPrivateLoansColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccruedIncomeFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AccruedIncomeFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccruedIncomeFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AccruedIncomeFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReceivables' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxesReceivable() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.TaxesReceivableColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxesReceivable' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.TaxesReceivableColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Prepayments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.PrepaymentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Prepayments' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.PrepaymentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ReceivablesTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesTotalFiscal' in table 'virtualPMdtBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ReceivablesTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WorkInProgressFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.WorkInProgressFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WorkInProgressFiscal' in table 'virtualPMdtBalans' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.WorkInProgressFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepositWorkInProgress() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.DepositWorkInProgressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepositWorkInProgress' in table 'virtualPMdtBalans' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.DepositWorkInProgressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RawAndAncillaryMaterialsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.RawAndAncillaryMaterialsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RawAndAncillaryMaterialsFiscal' in table 'virtualPMdtBalans' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.RawAndAncillaryMaterialsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinishedProductsAndCommercialGoodsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.FinishedProductsAndCommercialGoodsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinishedProductsAndCommercialGoodsFiscal' in table 'virtualPM"& _ 
                            "dtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.FinishedProductsAndCommercialGoodsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherInventories() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherInventoriesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherInventories' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherInventoriesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StockTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.StockTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StockTotalFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.StockTotalFiscalColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
