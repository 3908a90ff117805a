Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtToelichtingBalansMeervoudig As virtualPMdtToelichtingBalansMeervoudigDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GUID() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.GUIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GUID' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.GUIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyFullyLiablePartnerName() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyFullyLiablePartnerName' in "& _ 
                            "table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyFullyLiablePartnerLocation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerLocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyFullyLiablePartnerLocation' "& _ 
                            "in table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyFullyLiablePartnerRegistrat"& _ 
                            "ionChamberOfCommerce' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnershipColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyFullyLiablePartnerPercentage"& _ 
                            "Ownership' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnershipColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerValueEquityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyFullyLiablePartnerValueEquit"& _ 
                            "y' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerValueEquityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyFullyLiablePartnerNetResult() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerNetResultColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyFullyLiablePartnerNetResult"& _ 
                            "' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerNetResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyFullyLiablePartnerAdditiona"& _ 
                            "lDisclosures' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterC"& _ 
                            "ompaniesOwnAccountMore20PercentOwnershipName' in table 'virtualPMdtToelichtingB"& _ 
                            "alansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterC"& _ 
                            "ompaniesOwnAccountMore20PercentOwnershipLocation' in table 'virtualPMdtToelic"& _ 
                            "htingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterC"& _ 
                            "ompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce' in table"& _ 
                            " 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnershipColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterC"& _ 
                            "ompaniesOwnAccountMore20PercentOwnershipPercentageOwnership' in table 'virtual"& _ 
                            "PMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnershipColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterC"& _ 
                            "ompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedN"& _ 
                            "etEquityValueEquity' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResultColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterC"& _ 
                            "ompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedN"& _ 
                            "etEquityValueNetResult' in table 'virtualPMdtToelichtingBalansMeervoudig' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterC"& _ 
                            "ompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures' in table 'virtu"& _ 
                            "alPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPerson() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EquityBusinessNaturalPersonColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPerson' in table 'virtualPMdtToelichtingBa"& _ 
                            "lansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EquityBusinessNaturalPersonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property bank_IdentificationNumberPartner() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.bank_IdentificationNumberPartnerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bank_IdentificationNumberPartner' in table 'virtualPMdtToelich"& _ 
                            "tingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.bank_IdentificationNumberPartnerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ObjectSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectSecurities' in table 'virtualPMdtToelichtingBalansMeervo"& _ 
                            "udig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RankSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RankSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RankSecurities' in table 'virtualPMdtToelichtingBalansMeervoud"& _ 
                            "ig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RankSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ValueSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ValueSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValueSecurities' in table 'virtualPMdtToelichtingBalansMeervoud"& _ 
                            "ig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ValueSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ObjectIdentificationRentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectIdentificationRentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectIdentificationRentContracts' in table 'virtualPMdtToelic"& _ 
                            "htingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectIdentificationRentContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaturityInMonthsRentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.MaturityInMonthsRentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaturityInMonthsRentContracts' in table 'virtualPMdtToelichtin"& _ 
                            "gBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.MaturityInMonthsRentContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ClosingDateRentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ClosingDateRentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClosingDateRentContracts' in table 'virtualPMdtToelichtingBal"& _ 
                            "ansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ClosingDateRentContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentCostsYearlyRentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RentCostsYearlyRentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentCostsYearlyRentContracts' in table 'virtualPMdtToelichting"& _ 
                            "BalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RentCostsYearlyRentContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameCompany() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.NameCompanyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameCompany' in table 'virtualPMdtToelichtingBalansMeervoudig"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.NameCompanyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaturityInMonthsContractsOperatingLease() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.MaturityInMonthsContractsOperatingLeaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaturityInMonthsContractsOperatingLease' in table 'virtualPMdt"& _ 
                            "ToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.MaturityInMonthsContractsOperatingLeaseColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
