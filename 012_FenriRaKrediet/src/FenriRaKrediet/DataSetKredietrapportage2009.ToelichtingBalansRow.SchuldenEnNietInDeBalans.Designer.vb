Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReportOfRetainedPartOfResult() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ReportOfRetainedPartOfResultColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportOfRetainedPartOfResult' in table 'virtualPMdtToelichtingB"& _ 
                            "alans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ReportOfRetainedPartOfResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CurrencyDifferences() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.CurrencyDifferencesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrencyDifferences' in table 'virtualPMdtToelichtingBalans' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.CurrencyDifferencesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DividendExceptParticipatingInterestDividendFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.DividendExceptParticipatingInterestDividendFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DividendExceptParticipatingInterestDividendFiscal' in table '"& _ 
                            "virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.DividendExceptParticipatingInterestDividendFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrivateIntakesAndDepositsNaturalPersons() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.PrivateIntakesAndDepositsNaturalPersonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateIntakesAndDepositsNaturalPersons' in table 'virtualPMdtT"& _ 
                            "oelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.PrivateIntakesAndDepositsNaturalPersonsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ProvisionsDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsDisclosures' in table 'virtualPMdtToelichtingBalans' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ProvisionsDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiabilitiesNonCurrentDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesNonCurrentDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiabilitiesNonCurrentDisclosures' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesNonCurrentDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CollateralLiabilitiesNonCurrentDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.CollateralLiabilitiesNonCurrentDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CollateralLiabilitiesNonCurrentDisclosures' in table 'virtualPMd"& _ 
                            "tToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.CollateralLiabilitiesNonCurrentDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesRegisterBoundGoods() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.SecuritiesRegisterBoundGoodsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesRegisterBoundGoods' in table 'virtualPMdtToelichtingBa"& _ 
                            "lans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.SecuritiesRegisterBoundGoodsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYearColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingF"& _ 
                            "romMoreThanOneYear' in table 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYearsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingF"& _ 
                            "romMoreThanFiveYears' in table 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYearsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYearColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestRateLiabilityExposedToContractualMaturitiesMaturingFrom"& _ 
                            "MoreThanOneYear' in table 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiabilitiesCurrentDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesCurrentDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiabilitiesCurrentDisclosures' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesCurrentDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CollateralLiabilitiesCurrentDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.CollateralLiabilitiesCurrentDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CollateralLiabilitiesCurrentDisclosures' in table 'virtualPMdtTo"& _ 
                            "elichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.CollateralLiabilitiesCurrentDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesDisclosures' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContingentLiabilitiesGroupDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGroupDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContingentLiabilitiesGroupDisclosures' in table 'virtualPMdtToel"& _ 
                            "ichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContingentLiabilitiesGroupDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.RentContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentContracts' in table 'virtualPMdtToelichtingBalans' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.RentContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeliveredWarrenties() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.DeliveredWarrentiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeliveredWarrenties' in table 'virtualPMdtToelichtingBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.DeliveredWarrentiesColumn) = value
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOperatingLeaseContracts' in table 'virtualPMdtToelichtin"& _ 
                            "gBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.NumberOperatingLeaseContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CapitalCommitment() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.CapitalCommitmentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CapitalCommitment' in table 'virtualPMdtToelichtingBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.CapitalCommitmentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherContingentLiabilities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherContingentLiabilitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherContingentLiabilities' in table 'virtualPMdtToelichtingBal"& _ 
                            "ans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherContingentLiabilitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialInstrumentsFairValueDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsFairValueDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialInstrumentsFairValueDisclosures' in table 'virtualPMdtT"& _ 
                            "oelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.FinancialInstrumentsFairValueDisclosuresColumn) = value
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesThirtyDays' in table 'virtualPMdtToelichtingBalans'"& _ 
                            " is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesSixtyDays' in table 'virtualPMdtToelichtingBalans' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesSixtyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesNinetyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesNinetyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesNinetyDays' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesNinetyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradePayablesAboveNinetyDays() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesAboveNinetyDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradePayablesAboveNinetyDays' in table 'virtualPMdtToelichtingBal"& _ 
                            "ans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TradePayablesAboveNinetyDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsIntangibleAssetsDisclosuresNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtToelichtingBalans.IntangibleAssetsDisclosuresColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetIntangibleAssetsDisclosuresNull()
            Me(Me.tablevirtualPMdtToelichtingBalans.IntangibleAssetsDisclosuresColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsPropertyPlantAndEquipmentDisclosuresNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtToelichtingBalans.PropertyPlantAndEquipmentDisclosuresColumn)
        End Function
        
    End Class
    
End Class
End Namespace
