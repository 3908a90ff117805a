Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.TradeReceivablesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesFiscal' in table 'virtualPMdtBalansVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.TradeReceivablesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermReceivablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermReceivablesParticipatingInterestsAffiliatedCompanie"& _ 
                            "s' in table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermReceivablesParticipatingInterestsAffilia"& _ 
                            "tedCompanies' in table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermReceivablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermReceivablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermReceivablesShareholdersParticipants' in"& _ 
                            " table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermReceivablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermReceivablesPrivateLoans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermReceivablesPrivateLoansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermReceivablesPrivateLoans' in table 'virtualPMdtBalan"& _ 
                            "sVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermReceivablesPrivateLoansColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccruedIncomeFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AccruedIncomeFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccruedIncomeFiscal' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AccruedIncomeFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReceivables' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxesReceivable() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.TaxesReceivableColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxesReceivable' in table 'virtualPMdtBalansVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.TaxesReceivableColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Prepayments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PrepaymentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Prepayments' in table 'virtualPMdtBalansVorigePeriode' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PrepaymentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ReceivablesTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesTotalFiscal' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ReceivablesTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WorkInProgressFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.WorkInProgressFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WorkInProgressFiscal' in table 'virtualPMdtBalansVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.WorkInProgressFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepositWorkInProgress() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.DepositWorkInProgressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepositWorkInProgress' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.DepositWorkInProgressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RawAndAncillaryMaterialsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.RawAndAncillaryMaterialsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RawAndAncillaryMaterialsFiscal' in table 'virtualPMdtBalansVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.RawAndAncillaryMaterialsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinishedProductsAndCommercialGoodsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.FinishedProductsAndCommercialGoodsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinishedProductsAndCommercialGoodsFiscal' in table 'virtualPMd"& _ 
                            "tBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.FinishedProductsAndCommercialGoodsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherInventories() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherInventoriesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherInventories' in table 'virtualPMdtBalansVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherInventoriesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StockTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.StockTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StockTotalFiscal' in table 'virtualPMdtBalansVorigePeriode' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.StockTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.SecuritiesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesFiscal' in table 'virtualPMdtBalansVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.SecuritiesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BankCreditsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.BankCreditsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BankCreditsFiscal' in table 'virtualPMdtBalansVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.BankCreditsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BalanceGBankAccounts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.BalanceGBankAccountsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BalanceGBankAccounts' in table 'virtualPMdtBalansVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.BalanceGBankAccountsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherLiquidAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherLiquidAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherLiquidAssets' in table 'virtualPMdtBalansVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherLiquidAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiquidAssetsTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LiquidAssetsTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiquidAssetsTotalFiscal' in table 'virtualPMdtBalansVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LiquidAssetsTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AssetsCurrentTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsCurrentTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssetsCurrentTotal' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsCurrentTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AssetsTotalAmountFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsTotalAmountFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssetsTotalAmountFiscal' in table 'virtualPMdtBalansVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsTotalAmountFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PaidCalledUpCapitalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PaidCalledUpCapitalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PaidCalledUpCapitalFiscal' in table 'virtualPMdtBalansVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PaidCalledUpCapitalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPersons() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityBusinessNaturalPersonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPersons' in table 'virtualPMdtBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityBusinessNaturalPersonsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SharePremiumFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.SharePremiumFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SharePremiumFiscal' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.SharePremiumFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationReserve() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.RevaluationReserveColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserve' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.RevaluationReserveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LegalStatutoryReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LegalStatutoryReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LegalStatutoryReserves' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LegalStatutoryReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.StatutoryReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryReserves' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.StatutoryReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherLegalReserves' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReinvestmentReserveFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ReinvestmentReserveFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReinvestmentReserveFiscal' in table 'virtualPMdtBalansVorigePe"& _ 
                            "riode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ReinvestmentReserveFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFiscalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherFiscalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFiscalReserves' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherFiscalReservesColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
