Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.SecuritiesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.SecuritiesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BankCreditsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.BankCreditsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BankCreditsFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.BankCreditsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BalanceGBankAccounts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.BalanceGBankAccountsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BalanceGBankAccounts' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.BalanceGBankAccountsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherLiquidAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherLiquidAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherLiquidAssets' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherLiquidAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiquidAssetsTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LiquidAssetsTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiquidAssetsTotalFiscal' in table 'virtualPMdtBalans' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LiquidAssetsTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AssetsCurrentTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AssetsCurrentTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssetsCurrentTotal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AssetsCurrentTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AssetsTotalAmountFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AssetsTotalAmountFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssetsTotalAmountFiscal' in table 'virtualPMdtBalans' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AssetsTotalAmountFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PaidCalledUpCapitalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.PaidCalledUpCapitalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PaidCalledUpCapitalFiscal' in table 'virtualPMdtBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.PaidCalledUpCapitalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPersons() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.EquityBusinessNaturalPersonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPersons' in table 'virtualPMdtBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.EquityBusinessNaturalPersonsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SharePremiumFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.SharePremiumFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SharePremiumFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.SharePremiumFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationReserve() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.RevaluationReserveColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserve' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.RevaluationReserveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LegalStatutoryReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LegalStatutoryReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LegalStatutoryReserves' in table 'virtualPMdtBalans' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LegalStatutoryReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.StatutoryReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryReserves' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.StatutoryReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherLegalReserves' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReinvestmentReserveFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ReinvestmentReserveFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReinvestmentReserveFiscal' in table 'virtualPMdtBalans' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ReinvestmentReserveFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFiscalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherFiscalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFiscalReserves' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherFiscalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReserves' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultForTheYear() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ResultForTheYearColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultForTheYear' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ResultForTheYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.EquityTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityTotal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.EquityTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AnnuityReserveFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AnnuityReserveFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AnnuityReserveFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AnnuityReserveFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensionProvisionFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.PensionProvisionFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionProvisionFiscal' in table 'virtualPMdtBalans' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.PensionProvisionFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperationalProvisons() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherOperationalProvisonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperationalProvisons' in table 'virtualPMdtBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherOperationalProvisonsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherNotOperationalProvisions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherNotOperationalProvisionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherNotOperationalProvisions' in table 'virtualPMdtBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherNotOperationalProvisionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherProvisions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherProvisionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherProvisions' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherProvisionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StandingRightProvision() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.StandingRightProvisionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StandingRightProvision' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.StandingRightProvisionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ProvisionsTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsTotalFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ProvisionsTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.TradePayablesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesFiscal' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.TradePayablesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPayablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesShareholdersParticipants' in table 'virtualPMdt"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPayablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPayablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesParticipatingInterestsAffiliatedCompanies' in ta"& _ 
                            "ble 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPayablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermPayablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesShareholdersParticipants' in table '"& _ 
                            "virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermPayablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesCreditInstitutions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPayablesCreditInstitutionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesCreditInstitutions' in table 'virtualPMdtBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPayablesCreditInstitutionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesCreditInstitutions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermPayablesCreditInstitutionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesCreditInstitutions' in table 'virtua"& _ 
                            "lPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermPayablesCreditInstitutionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedComp"& _ 
                            "anies' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesPrivateLoans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPayablesPrivateLoansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesPrivateLoans' in table 'virtualPMdtBalans' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPayablesPrivateLoansColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
