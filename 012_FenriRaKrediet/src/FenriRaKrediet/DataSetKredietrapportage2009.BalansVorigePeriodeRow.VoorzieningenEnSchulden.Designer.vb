Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReserves' in table 'virtualPMdtBalansVorigePeriode' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultForTheYear() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ResultForTheYearColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultForTheYear' in table 'virtualPMdtBalansVorigePeriode' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ResultForTheYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityTotal' in table 'virtualPMdtBalansVorigePeriode' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.EquityTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AnnuityReserveFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AnnuityReserveFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AnnuityReserveFiscal' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AnnuityReserveFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensionProvisionFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PensionProvisionFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionProvisionFiscal' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PensionProvisionFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperationalProvisons() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherOperationalProvisonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperationalProvisons' in table 'virtualPMdtBalansVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherOperationalProvisonsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherNotOperationalProvisions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherNotOperationalProvisionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherNotOperationalProvisions' in table 'virtualPMdtBalansVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherNotOperationalProvisionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherProvisions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherProvisionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherProvisions' in table 'virtualPMdtBalansVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherProvisionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StandingRightProvision() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.StandingRightProvisionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StandingRightProvision' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.StandingRightProvisionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsTotalFiscal' in table 'virtualPMdtBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ProvisionsTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.TradePayablesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesFiscal' in table 'virtualPMdtBalansVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.TradePayablesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesShareholdersParticipants' in table 'virtualP"& _ 
                            "MdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesParticipatingInterestsAffiliatedCompanies' i"& _ 
                            "n table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesShareholdersParticipants' in tabl"& _ 
                            "e 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesCreditInstitutions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesCreditInstitutionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesCreditInstitutions' in table 'virtualPMdtBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesCreditInstitutionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesCreditInstitutions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesCreditInstitutionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesCreditInstitutions' in table 'virt"& _ 
                            "ualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesCreditInstitutionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCom"& _ 
                            "panies' in table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPayablesPrivateLoans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesPrivateLoansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPayablesPrivateLoans' in table 'virtualPMdtBalansVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ShortTermPayablesPrivateLoansColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PayablesValueAddedTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesValueAddedTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PayablesValueAddedTax' in table 'virtualPMdtBalansVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.PayablesValueAddedTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WageTaxAndSocialSecurityCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.WageTaxAndSocialSecurityCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WageTaxAndSocialSecurityCosts' in table 'virtualPMdtBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.WageTaxAndSocialSecurityCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalCorporationTaxThisYear() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.TotalCorporationTaxThisYearColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalCorporationTaxThisYear' in table 'virtualPMdtBalansVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.TotalCorporationTaxThisYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EmployeeInsuranceContributions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.EmployeeInsuranceContributionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmployeeInsuranceContributions' in table 'virtualPMdtBalansVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.EmployeeInsuranceContributionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivedAdvancePaymentsWorkInProgress() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.ReceivedAdvancePaymentsWorkInProgressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivedAdvancePaymentsWorkInProgress' in table 'virtualPMdtBal"& _ 
                            "ansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.ReceivedAdvancePaymentsWorkInProgressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DividendsPayables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.DividendsPayablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DividendsPayables' in table 'virtualPMdtBalansVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.DividendsPayablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherPayables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherPayablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherPayables' in table 'virtualPMdtBalansVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.OtherPayablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccrualsDeferredIncomeCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AccrualsDeferredIncomeCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccrualsDeferredIncomeCurrent' in table 'virtualPMdtBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AccrualsDeferredIncomeCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermPayablesShareholdersParticipants() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesShareholdersParticipantsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermPayablesShareholdersParticipants' in table 'virtualPMd"& _ 
                            "tBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesShareholdersParticipantsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermPayablesParticipatingInterestsAffiliatedCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermPayablesParticipatingInterestsAffiliatedCompanies' in "& _ 
                            "table 'virtualPMdtBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermPayablesCreditInstitution() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesCreditInstitutionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermPayablesCreditInstitution' in table 'virtualPMdtBalans"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesCreditInstitutionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LongTermPayablesPrivateLoans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesPrivateLoansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LongTermPayablesPrivateLoans' in table 'virtualPMdtBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.LongTermPayablesPrivateLoansColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccrualsDeferredIncomeNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalansVorigePeriode.AccrualsDeferredIncomeNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccrualsDeferredIncomeNonCurrent' in table 'virtualPMdtBalansVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalansVorigePeriode.AccrualsDeferredIncomeNonCurrentColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
