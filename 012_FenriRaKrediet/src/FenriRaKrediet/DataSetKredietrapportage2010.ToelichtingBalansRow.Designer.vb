Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtToelichtingBalans As virtualPMdtToelichtingBalansDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccrualsCurrentDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.AccrualsCurrentDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccrualsCurrentDisclosure' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.AccrualsCurrentDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialInstrumentsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialInstrumentsDisclosure' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialInstrumentsFairValue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsFairValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialInstrumentsFairValue' in table 'virtualPMdtToelichtin"& _ 
                            "gBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsFairValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialInstrumentsFairValueDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsFairValueDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialInstrumentsFairValueDisclosure' in table 'virtualPMdtT"& _ 
                            "oelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsFairValueDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesDisclosure' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuarantees() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuarantees' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuaranteesManagingDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesManagingDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuaranteesManagingDirectors' in table 'virtu"& _ 
                            "alPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesManagingDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuaranteesSupervisoryDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesSupervisoryDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuaranteesSupervisoryDirectors' in table '"& _ 
                            "virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesSupervisoryDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGuaranteesRelatedParties() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesRelatedPartiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGuaranteesRelatedParties' in table 'virtual"& _ 
                            "PMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGuaranteesRelatedPartiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesLiability() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesLiabilityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesLiability' in table 'virtualPMdtToelichtin"& _ 
                            "gBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesLiabilityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesLiabilityGroupCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesLiabilityGroupCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesLiabilityGroupCompanies' in table 'virtualP"& _ 
                            "MdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesLiabilityGroupCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesNominalValueUltimateLiability() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesNominalValueUltimateLiabilityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesNominalValueUltimateLiability' in table 'vir"& _ 
                            "tualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesNominalValueUltimateLiabilityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesRisksDiscountedBillsExchangeCheques() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesRisksDiscountedBillsExchangeChequesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesRisksDiscountedBillsExchangeCheques' in tab"& _ 
                            "le 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesRisksDiscountedBillsExchangeChequesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InventoriesPurchaseCommitments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.InventoriesPurchaseCommitmentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InventoriesPurchaseCommitments' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.InventoriesPurchaseCommitmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ArrangementsNotCompleted() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ArrangementsNotCompletedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArrangementsNotCompleted' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ArrangementsNotCompletedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure' in t"& _ 
                            "able 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesPurchaseCommitments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesPurchaseCommitmentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesPurchaseCommitments' in table 'virtualPMdtT"& _ 
                            "oelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesPurchaseCommitmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalObligationDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.RentalObligationDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalObligationDisclosure' in table 'virtualPMdtToelichtingBal"& _ 
                            "ans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.RentalObligationDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.RentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentContracts' in table 'virtualPMdtToelichtingBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.RentContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingLeasesCommitmentsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OperatingLeasesCommitmentsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingLeasesCommitmentsDisclosure' in table 'virtualPMdtToel"& _ 
                            "ichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OperatingLeasesCommitmentsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContractsOperatingLease() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContractsOperatingLeaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContractsOperatingLease' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContractsOperatingLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NumberOperatingLeaseContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.NumberOperatingLeaseContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOperatingLeaseContracts' in table 'virtualPMdtToelichtingB"& _ 
                            "alans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.NumberOperatingLeaseContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherMultiannualFinancialLiabilities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherMultiannualFinancialLiabilitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherMultiannualFinancialLiabilities' in table 'virtualPMdtToeli"& _ 
                            "chtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherMultiannualFinancialLiabilitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentAssetsDisclosure' in table 'virtualPMdtToelichtingBala"& _ 
                            "ns' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherContingentLiabilities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherContingentLiabilitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherContingentLiabilities' in table 'virtualPMdtToelichtingBalan"& _ 
                            "s' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherContingentLiabilitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesThirtyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesThirtyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesThirtyDays' in table 'virtualPMdtToelichtingBala"& _ 
                            "ns' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesThirtyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesSixtyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesSixtyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesSixtyDays' in table 'virtualPMdtToelichtingBalan"& _ 
                            "s' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesSixtyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesNinetyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesNinetyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesNinetyDays' in table 'virtualPMdtToelichtingBala"& _ 
                            "ns' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesNinetyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesAboveNinetyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesAboveNinetyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesAboveNinetyDays' in table 'virtualPMdtToelichtin"& _ 
                            "gBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesAboveNinetyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesThirtyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesThirtyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesThirtyDays' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesThirtyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesSixtyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesSixtyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesSixtyDays' in table 'virtualPMdtToelichtingBalans' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesSixtyDaysColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
