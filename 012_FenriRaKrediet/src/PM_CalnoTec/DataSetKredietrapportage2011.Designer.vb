Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Assets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Assets' in table 'virtualPMdtBalansVorigePeriode' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareCapital() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShareCapitalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareCapital' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShareCapitalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPersons() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityBusinessNaturalPersonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPersons' in table 'virtualPMdtBalans"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityBusinessNaturalPersonsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SharePremium() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.SharePremiumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SharePremium' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.SharePremiumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationReserve() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.RevaluationReserveColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserve' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.RevaluationReserveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.StatutoryReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryReserves' in table 'virtualPMdtBalansVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.StatutoryReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LegalReserves' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReinvestmentReserve() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ReinvestmentReserveColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReinvestmentReserve' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ReinvestmentReserveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProfitReserve() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProfitReserveColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProfitReserve' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProfitReserveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FiscalReservesOther() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.FiscalReservesOtherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FiscalReservesOther' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.FiscalReservesOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReservesOther() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ReservesOtherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReservesOther' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ReservesOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RetainedEarnings() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.RetainedEarningsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RetainedEarnings' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.RetainedEarningsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultForTheYear() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ResultForTheYearColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultForTheYear' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ResultForTheYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Equity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Equity' in table 'virtualPMdtBalansVorigePeriode' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NonControllingInterest() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.NonControllingInterestColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NonControllingInterest' in table 'virtualPMdtBalansVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.NonControllingInterestColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityGroup() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityGroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityGroup' in table 'virtualPMdtBalansVorigePeriode' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityGroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionPensionObligations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionPensionObligationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionPensionObligations' in table 'virtualPMdtBalansVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionPensionObligationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionTaxLiabilities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionTaxLiabilitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionTaxLiabilities' in table 'virtualPMdtBalansVorigePer"& _ 
                            "iode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionTaxLiabilitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsOther() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsOtherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsOther' in table 'virtualPMdtBalansVorigePeriode' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Provisions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Provisions' in table 'virtualPMdtBalansVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ConstructionContractsLiabilities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ConstructionContractsLiabilitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConstructionContractsLiabilities' in table 'virtualPMdtBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ConstructionContractsLiabilitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.TradePayablesCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesCurrent' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.TradePayablesCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SubordinatedLoansCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.SubordinatedLoansCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SubordinatedLoansCurrent' in table 'virtualPMdtBalansVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.SubordinatedLoansCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PayablesShareholdersParticipatingInterestsCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesShareholdersParticipatingInterestsCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PayablesShareholdersParticipatingInterestsCurrent' in tabl"& _ 
                            "e 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesShareholdersParticipatingInterestsCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PayablesGroupCompaniesCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesGroupCompaniesCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PayablesGroupCompaniesCurrent' in table 'virtualPMdtBalansV"& _ 
                            "origePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesGroupCompaniesCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PayablesOtherRelatedPartiesCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesOtherRelatedPartiesCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PayablesOtherRelatedPartiesCurrent' in table 'virtualPMdtBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesOtherRelatedPartiesCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesShareholdersParticipatingInter"& _ 
                            "estsNonCurrent' in table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PayablesCreditInstitutionsCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesCreditInstitutionsCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PayablesCreditInstitutionsCurrent' in table 'virtualPMdtBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesCreditInstitutionsCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesCreditInstitutions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesCreditInstitutionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesCreditInstitutions' in table 'vi"& _ 
                            "rtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesCreditInstitutionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesGroupCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesGroupCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesGroupCompanies' in table 'virtua"& _ 
                            "lPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesGroupCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent' "& _ 
                            "in table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensionPayablesCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PensionPayablesCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionPayablesCurrent' in table 'virtualPMdtBalansVorigePeri"& _ 
                            "ode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PensionPayablesCurrentColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
