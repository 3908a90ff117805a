Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GUID' in table 'virtualPMdtToelichtingBalansMeervoudig' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.GUIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityReasonConsolidation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonConsolidationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonConsolidation' in table 'virtualPMdtToelichtingBal"& _ 
                            "ansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonConsolidationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityReasonUseDifferentAccountingPoliciesThanConsolidated() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonUseDifferentAccountingPoliciesThanConsolidatedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonUseDifferentAccountingPoliciesThanConsolidated' in"& _ 
                            " table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonUseDifferentAccountingPoliciesThanConsolidatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityName() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityName' in table 'virtualPMdtToelichtingBalansMeervoudig' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityLocation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityLocation' in table 'virtualPMdtToelichtingBalansMeervoudi"& _ 
                            "g' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RegistrationChamberOfCommerce() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RegistrationChamberOfCommerceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RegistrationChamberOfCommerce' in table 'virtualPMdtToelichting"& _ 
                            "BalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RegistrationChamberOfCommerceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityInterestInShareCapital() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInShareCapitalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityInterestInShareCapital' in table 'virtualPMdtToelichtingB"& _ 
                            "alansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInShareCapitalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityInterestInVotingRights() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInVotingRightsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityInterestInVotingRights' in table 'virtualPMdtToelichting"& _ 
                            "BalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInVotingRightsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityDateLastFinancialStatements() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityDateLastFinancialStatementsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityDateLastFinancialStatements' in table 'virtualPMdtToelichti"& _ 
                            "ngBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityDateLastFinancialStatementsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityEquityLastFinancialStatements() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityEquityLastFinancialStatementsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityEquityLastFinancialStatements' in table 'virtualPMdtToelic"& _ 
                            "htingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityEquityLastFinancialStatementsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityResultsLastFinancialStatements() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityResultsLastFinancialStatementsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityResultsLastFinancialStatements' in table 'virtualPMdtToeli"& _ 
                            "chtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityResultsLastFinancialStatementsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityReasonNonConsolidation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonNonConsolidationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonNonConsolidation' in table 'virtualPMdtToelichtingB"& _ 
                            "alansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonNonConsolidationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityLiabilityDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLiabilityDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityLiabilityDisclosure' in table 'virtualPMdtToelichtingBalan"& _ 
                            "sMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLiabilityDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityAccumulatedLosses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityAccumulatedLossesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityAccumulatedLosses' in table 'virtualPMdtToelichtingBalansM"& _ 
                            "eervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityAccumulatedLossesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityReasonDeviationNetAssetValue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonDeviationNetAssetValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonDeviationNetAssetValue' in table 'virtualPMdtToelich"& _ 
                            "tingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonDeviationNetAssetValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EntityDisclosureOther() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityDisclosureOtherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityDisclosureOther' in table 'virtualPMdtToelichtingBalansMee"& _ 
                            "rvoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityDisclosureOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPerson() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EquityBusinessNaturalPersonColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPerson' in table 'virtualPMdtToelichtingBal"& _ 
                            "ansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EquityBusinessNaturalPersonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property nlcd_FamilyName() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_FamilyNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'nlcd_FamilyName' in table 'virtualPMdtToelichtingBalansMeervoudi"& _ 
                            "g' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_FamilyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ObjectSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectSecurities' in table 'virtualPMdtToelichtingBalansMeervoud"& _ 
                            "ig' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RankSecurities' in table 'virtualPMdtToelichtingBalansMeervoudig"& _ 
                            "' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValueSecurities' in table 'virtualPMdtToelichtingBalansMeervoudi"& _ 
                            "g' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ValueSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.SecuritiesDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesDescription' in table 'virtualPMdtToelichtingBalansMee"& _ 
                            "rvoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.SecuritiesDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ObjectIdentificationRentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectIdentificationRentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectIdentificationRentContracts' in table 'virtualPMdtToelichti"& _ 
                            "ngBalansMeervoudig' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaturityInMonthsRentContracts' in table 'virtualPMdtToelichtingB"& _ 
                            "alansMeervoudig' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClosingDateRentContracts' in table 'virtualPMdtToelichtingBalans"& _ 
                            "Meervoudig' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentCostsYearlyRentContracts' in table 'virtualPMdtToelichtingBa"& _ 
                            "lansMeervoudig' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameCompany' in table 'virtualPMdtToelichtingBalansMeervoudig' i"& _ 
                            "s DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaturityInMonthsContractsOperatingLease' in table 'virtualPMdtToe"& _ 
                            "lichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.MaturityInMonthsContractsOperatingLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ObligatoryLeaseContractYearly() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObligatoryLeaseContractYearlyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObligatoryLeaseContractYearly' in table 'virtualPMdtToelichtingB"& _ 
                            "alansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObligatoryLeaseContractYearlyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ClosingDateContractsOperatingLease() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ClosingDateContractsOperatingLeaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClosingDateContractsOperatingLease' in table 'virtualPMdtToelicht"& _ 
                            "ingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ClosingDateContractsOperatingLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsIDNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetIDNull()
            Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsGUIDNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtToelichtingBalansMeervoudig.GUIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetGUIDNull()
            Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.GUIDColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
End Namespace
