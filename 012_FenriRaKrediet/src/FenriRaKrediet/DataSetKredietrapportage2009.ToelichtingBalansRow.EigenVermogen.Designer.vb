Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtToelichtingBalans As virtualPMdtToelichtingBalansDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.EquityDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityDisclosures' in table 'virtualPMdtToelichtingBalans' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.EquityDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPersonsDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.EquityBusinessNaturalPersonsDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPersonsDisclosures' in table 'virtualP"& _ 
                            "MdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.EquityBusinessNaturalPersonsDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IssuedCapitalDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.IssuedCapitalDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IssuedCapitalDisclosures' in table 'virtualPMdtToelichtingBa"& _ 
                            "lans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.IssuedCapitalDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareCapitalPriorityShares() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ShareCapitalPrioritySharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareCapitalPriorityShares' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ShareCapitalPrioritySharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AmountOfShareCapitalForClassOfOrdinaryShareCapital() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfShareCapitalForClassOfOrdinaryShareCapitalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmountOfShareCapitalForClassOfOrdinaryShareCapital' in table"& _ 
                            " 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfShareCapitalForClassOfOrdinaryShareCapitalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AmountOfShareCapitalForClassOfPreferenceShareCapital() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfShareCapitalForClassOfPreferenceShareCapitalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmountOfShareCapitalForClassOfPreferenceShareCapital' in tab"& _ 
                            "le 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.AmountOfShareCapitalForClassOfPreferenceShareCapitalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PurchaseSaleOfTreasurySharesTreasuryShares() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.PurchaseSaleOfTreasurySharesTreasurySharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseSaleOfTreasurySharesTreasuryShares' in table 'virtual"& _ 
                            "PMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.PurchaseSaleOfTreasurySharesTreasurySharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PurchaseSaleOfTreasurySharesDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.PurchaseSaleOfTreasurySharesDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseSaleOfTreasurySharesDisclosures' in table 'virtualPMd"& _ 
                            "tToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.PurchaseSaleOfTreasurySharesDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SubscribedCapitalDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.SubscribedCapitalDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SubscribedCapitalDisclosures' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.SubscribedCapitalDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesInShareCapitalOrdinaryShares() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ChangesInShareCapitalOrdinarySharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesInShareCapitalOrdinaryShares' in table 'virtualPMdtTo"& _ 
                            "elichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ChangesInShareCapitalOrdinarySharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesInShareCapitalPreferenceShares() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ChangesInShareCapitalPreferenceSharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesInShareCapitalPreferenceShares' in table 'virtualPMdt"& _ 
                            "ToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ChangesInShareCapitalPreferenceSharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareCapitalPrioritySharesChangesTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ShareCapitalPrioritySharesChangesTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareCapitalPrioritySharesChangesTotal' in table 'virtualPMdtT"& _ 
                            "oelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ShareCapitalPrioritySharesChangesTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IssuanceKindDividendsEquityParent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.IssuanceKindDividendsEquityParentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IssuanceKindDividendsEquityParent' in table 'virtualPMdtToeli"& _ 
                            "chtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.IssuanceKindDividendsEquityParentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SharePremiumDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.SharePremiumDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SharePremiumDisclosures' in table 'virtualPMdtToelichtingBala"& _ 
                            "ns' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.SharePremiumDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryReservesDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.StatutoryReservesDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryReservesDisclosures' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.StatutoryReservesDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherLegalStatutoryDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherLegalStatutoryDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherLegalStatutoryDisclosures' in table 'virtualPMdtToelicht"& _ 
                            "ingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherLegalStatutoryDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TransactionCostsIssuanceSharesOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TransactionCostsIssuanceSharesOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransactionCostsIssuanceSharesOtherLegalReserves' in table 'v"& _ 
                            "irtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TransactionCostsIssuanceSharesOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContributionKindOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ContributionKindOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContributionKindOtherLegalReserves' in table 'virtualPMdtToeli"& _ 
                            "chtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ContributionKindOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.NotDeclaredResultsSubsidiariesAssociatesOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves' i"& _ 
                            "n table 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.NotDeclaredResultsSubsidiariesAssociatesOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResearchDevelopmentOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ResearchDevelopmentOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResearchDevelopmentOtherLegalReserves' in table 'virtualPMdtT"& _ 
                            "oelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ResearchDevelopmentOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOth"& _ 
                            "erLegalReserves' in table 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExchangeDifferenceEquityEuroOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ExchangeDifferenceEquityEuroOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExchangeDifferenceEquityEuroOtherLegalReserves' in table 'virt"& _ 
                            "ualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ExchangeDifferenceEquityEuroOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.NegativeReverseExchangeDifferenceEquityEuroOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves"& _ 
                            "' in table 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.NegativeReverseExchangeDifferenceEquityEuroOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TranslationDifferenceForeignSubsidiariesOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TranslationDifferenceForeignSubsidiariesOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TranslationDifferenceForeignSubsidiariesOtherLegalReserves' i"& _ 
                            "n table 'virtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.TranslationDifferenceForeignSubsidiariesOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LoansPurchasesTreasurySharesOtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.LoansPurchasesTreasurySharesOtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LoansPurchasesTreasurySharesOtherLegalReserves' in table 'vir"& _ 
                            "tualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.LoansPurchasesTreasurySharesOtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property bank_OtherLegalReserves() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.bank_OtherLegalReservesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bank_OtherLegalReserves' in table 'virtualPMdtToelichtingBal"& _ 
                            "ans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.bank_OtherLegalReservesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReservesDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherReservesDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReservesDisclosures' in table 'virtualPMdtToelichtingBal"& _ 
                            "ans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherReservesDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultForTheYearDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ResultForTheYearDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultForTheYearDisclosures' in table 'virtualPMdtToelichtingB"& _ 
                            "alans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ResultForTheYearDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReinvestmentReserveDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ReinvestmentReserveDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReinvestmentReserveDisclosures' in table 'virtualPMdtToelicht"& _ 
                            "ingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ReinvestmentReserveDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFiscalReservesDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherFiscalReservesDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFiscalReservesDisclosures' in table 'virtualPMdtToelicht"& _ 
                            "ingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherFiscalReservesDisclosuresColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
