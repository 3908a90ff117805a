Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansMeervoudig As virtualPMdtToelichtingBalansMeervoudigDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansMeervoudig = CType(Me.Table, virtualPMdtToelichtingBalansMeervoudigDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ID() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID' in table 'virtualPMdtToelichtingBalansMeervoudig' is DBN" & _
                            "ull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property GUID() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.GUIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GUID' in table 'virtualPMdtToelichtingBalansMeervoudig' is DB" & _
                            "Null.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.GUIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property IsVorigePeriode() As Boolean
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IsVorigePeriodeColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsVorigePeriode' in table 'virtualPMdtToelichtingBalansMeervou" & _
                            "dig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IsVorigePeriodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityReasonConsolidation() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonConsolidationColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonConsolidation' in table 'virtualPMdtToelichtingBa" & _
                            "lansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonConsolidationColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityReasonUseDifferentAccountingPoliciesThanConsolidated() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonUseDifferentAccountingPoliciesThanConsolidatedColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonUseDifferentAccountingPoliciesThanConsolidated' in" & _
                            " table 'virtualPMdtToelichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonUseDifferentAccountingPoliciesThanConsolidatedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityName() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityName' in table 'virtualPMdtToelichtingBalansMeervoudig' i" & _
                            "s DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityLocation() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLocationColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityLocation' in table 'virtualPMdtToelichtingBalansMeervoud" & _
                            "ig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLocationColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RegistrationChamberOfCommerce() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RegistrationChamberOfCommerceColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RegistrationChamberOfCommerce' in table 'virtualPMdtToelichtin" & _
                            "gBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RegistrationChamberOfCommerceColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityInterestInShareCapital() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInShareCapitalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityInterestInShareCapital' in table 'virtualPMdtToelichting" & _
                            "BalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInShareCapitalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityInterestInVotingRights() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInVotingRightsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityInterestInVotingRights' in table 'virtualPMdtToelichtingB" & _
                            "alansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityInterestInVotingRightsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityDateLastFinancialStatements() As Date
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityDateLastFinancialStatementsColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityDateLastFinancialStatements' in table 'virtualPMdtToelich" & _
                            "tingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityDateLastFinancialStatementsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityEquityLastFinancialStatements() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityEquityLastFinancialStatementsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityEquityLastFinancialStatements' in table 'virtualPMdtToeli" & _
                            "chtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityEquityLastFinancialStatementsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityResultsLastFinancialStatements() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityResultsLastFinancialStatementsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityResultsLastFinancialStatements' in table 'virtualPMdtToel" & _
                            "ichtingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityResultsLastFinancialStatementsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityReasonNonConsolidation() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonNonConsolidationColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonNonConsolidation' in table 'virtualPMdtToelichting" & _
                            "BalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonNonConsolidationColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityLiabilityDisclosure() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLiabilityDisclosureColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityLiabilityDisclosure' in table 'virtualPMdtToelichtingBala" & _
                            "nsMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityLiabilityDisclosureColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityAccumulatedLosses() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityAccumulatedLossesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityAccumulatedLosses' in table 'virtualPMdtToelichtingBalans" & _
                            "Meervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityAccumulatedLossesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EntityReasonDeviationNetAssetValue() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonDeviationNetAssetValueColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntityReasonDeviationNetAssetValue' in table 'virtualPMdtToelich" & _
                            "tingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EntityReasonDeviationNetAssetValueColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property EquityBusinessNaturalPerson() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EquityBusinessNaturalPersonColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPerson' in table 'virtualPMdtToelichtingBal" & _
                            "ansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.EquityBusinessNaturalPersonColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property nlcd_FirstName() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_FirstNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'nlcd_FirstName' in table 'virtualPMdtToelichtingBalansMeervoudig" & _
                            "' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_FirstNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property nlcd_FamilyName() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_FamilyNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'nlcd_FamilyName' in table 'virtualPMdtToelichtingBalansMeervoud" & _
                            "ig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_FamilyNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property nlcd_DateOfBirth() As Date
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_DateOfBirthColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'nlcd_DateOfBirth' in table 'virtualPMdtToelichtingBalansMeervou" & _
                            "dig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.nlcd_DateOfBirthColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ObjectSecurities() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectSecuritiesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectSecurities' in table 'virtualPMdtToelichtingBalansMeervo" & _
                            "udig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectSecuritiesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RankSecurities() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RankSecuritiesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RankSecurities' in table 'virtualPMdtToelichtingBalansMeervoudi" & _
                            "g' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RankSecuritiesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ValueSecurities() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ValueSecuritiesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValueSecurities' in table 'virtualPMdtToelichtingBalansMeervoud" & _
                            "ig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ValueSecuritiesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property SecuritiesDescription() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.SecuritiesDescriptionColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesDescription' in table 'virtualPMdtToelichtingBalansMe" & _
                            "ervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.SecuritiesDescriptionColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ObjectIdentificationRentContracts() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectIdentificationRentContractsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObjectIdentificationRentContracts' in table 'virtualPMdtToelich" & _
                            "tingBalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ObjectIdentificationRentContractsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RentCostsYearlyRentContracts() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RentCostsYearlyRentContractsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentCostsYearlyRentContracts' in table 'virtualPMdtToelichting" & _
                            "BalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.RentCostsYearlyRentContractsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property FixedMaturityRentContracts() As Boolean
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.FixedMaturityRentContractsColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FixedMaturityRentContracts' in table 'virtualPMdtToelichtingBal" & _
                            "ansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.FixedMaturityRentContractsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property MaturityInMonthsRentContracts() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.MaturityInMonthsRentContractsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaturityInMonthsRentContracts' in table 'virtualPMdtToelichting" & _
                            "BalansMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.MaturityInMonthsRentContractsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ClosingDateRentContracts() As Date
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ClosingDateRentContractsColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClosingDateRentContracts' in table 'virtualPMdtToelichtingBalan" & _
                            "sMeervoudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.ClosingDateRentContractsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property IdentificationNumber() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IdentificationNumberColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IdentificationNumber' in table 'virtualPMdtToelichtingBalansMeer" & _
                            "voudig' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tablevirtualPMdtToelichtingBalansMeervoudig.IdentificationNumberColumn) = value
            End Set
        End Property

    End Class

End Class
End Namespace
