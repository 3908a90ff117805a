Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtToelichtingBalansVorigePeriode As virtualPMdtToelichtingBalansVorigePeriodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccrualsCurrentDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.AccrualsCurrentDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccrualsCurrentDisclosure' in table 'virtualPMdtToelichtingBa"& _ 
                            "lansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.AccrualsCurrentDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialInstrumentsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.FinancialInstrumentsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialInstrumentsDisclosure' in table 'virtualPMdtToelichti"& _ 
                            "ngBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.FinancialInstrumentsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialInstrumentsFairValue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.FinancialInstrumentsFairValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialInstrumentsFairValue' in table 'virtualPMdtToelichti"& _ 
                            "ngBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.FinancialInstrumentsFairValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialInstrumentsFairValueDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.FinancialInstrumentsFairValueDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialInstrumentsFairValueDisclosure' in table 'virtualPMdtT"& _ 
                            "oelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.FinancialInstrumentsFairValueDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesDisclosure' in table 'virtualPMdtToelichti"& _ 
                            "ngBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuarantees() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuarantees' in table 'virtualPMdtToelicht"& _ 
                            "ingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuaranteesManagingDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesManagingDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuaranteesManagingDirectors' in table 'vir"& _ 
                            "tualPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesManagingDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuaranteesSupervisoryDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesSupervisoryDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuaranteesSupervisoryDirectors' in table '"& _ 
                            "virtualPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesSupervisoryDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuaranteesRelatedParties() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesRelatedPartiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuaranteesRelatedParties' in table 'virtua"& _ 
                            "lPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesGuaranteesRelatedPartiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesLiability() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesLiabilityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesLiability' in table 'virtualPMdtToelichti"& _ 
                            "ngBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesLiabilityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesLiabilityGroupCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesLiabilityGroupCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesLiabilityGroupCompanies' in table 'virtual"& _ 
                            "PMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesLiabilityGroupCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesNominalValueUltimateLiability() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesNominalValueUltimateLiabilityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesNominalValueUltimateLiability' in table 've"& _ 
                            "rtualPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesNominalValueUltimateLiabilityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesRisksDiscountedBillsExchangeCheques() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesRisksDiscountedBillsExchangeChequesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesRisksDiscountedBillsExchangeCheques' in tab"& _ 
                            "le 'virtualPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesRisksDiscountedBillsExchangeChequesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InventoriesPurchaseCommitments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.InventoriesPurchaseCommitmentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InventoriesPurchaseCommitments' in table 'virtualPMdtToelichtin"& _ 
                            "gBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.InventoriesPurchaseCommitmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ArrangementsNotCompleted() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ArrangementsNotCompletedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArrangementsNotCompleted' in table 'virtualPMdtToelichtingBalan"& _ 
                            "sVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ArrangementsNotCompletedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure' in "& _ 
                            "table 'virtualPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesPurchaseCommitments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesPurchaseCommitmentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesPurchaseCommitments' in table 'virtualPMdtT"& _ 
                            "oelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentLiabilitiesPurchaseCommitmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalObligationDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.RentalObligationDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalObligationDisclosure' in table 'virtualPMdtToelichtingBal"& _ 
                            "ansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.RentalObligationDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.RentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentContracts' in table 'virtualPMdtToelichtingBalansVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.RentContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingLeasesCommitmentsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OperatingLeasesCommitmentsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingLeasesCommitmentsDisclosure' in table 'virtualPMdtToeli"& _ 
                            "chtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OperatingLeasesCommitmentsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContractsOperatingLease() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContractsOperatingLeaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContractsOperatingLease' in table 'virtualPMdtToelichtingBalans"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContractsOperatingLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NumberOperatingLeaseContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.NumberOperatingLeaseContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOperatingLeaseContracts' in table 'virtualPMdtToelichtin"& _ 
                            "gBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.NumberOperatingLeaseContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherMultiannualFinancialLiabilities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherMultiannualFinancialLiabilitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherMultiannualFinancialLiabilities' in table 'virtualPMdtToeli"& _ 
                            "chtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherMultiannualFinancialLiabilitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentAssetsDisclosure' in table 'virtualPMdtToelichtingBal"& _ 
                            "ansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ContingentAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherContingentLiabilities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherContingentLiabilitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherContingentLiabilities' in table 'virtualPMdtToelichtingBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherContingentLiabilitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesThirtyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesThirtyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesThirtyDays' in table 'virtualPMdtToelichtingBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesThirtyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesSixtyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesSixtyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesSixtyDays' in table 'virtualPMdtToelichtingBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesSixtyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesNinetyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesNinetyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesNinetyDays' in table 'virtualPMdtToelichtingBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesNinetyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesAboveNinetyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesAboveNinetyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesAboveNinetyDays' in table 'virtualPMdtToelichtin"& _ 
                            "gBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesAboveNinetyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesThirtyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradePayablesThirtyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesThirtyDays' in table 'virtualPMdtToelichtingBalans"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradePayablesThirtyDaysColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
