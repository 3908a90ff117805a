Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtAlgemeen As virtualPMdtAlgemeenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasisColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoingConcernBasisForPreparationFinancialStatementsWhenNotGo"& _ 
                            "ingConcernBasis' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GoingConcernExplanationWhyEntiyNotRegardedGoingConcern() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.GoingConcernExplanationWhyEntiyNotRegardedGoingConcernColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoingConcernExplanationWhyEntiyNotRegardedGoingConcern' in ta"& _ 
                            "ble 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.GoingConcernExplanationWhyEntiyNotRegardedGoingConcernColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcernColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConce"& _ 
                            "rn' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcernColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GoingConcernEffectNotGoingConcernBasisOnEquityAndResults() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.GoingConcernEffectNotGoingConcernBasisOnEquityAndResultsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GoingConcernEffectNotGoingConcernBasisOnEquityAndResults' in t"& _ 
                            "able 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.GoingConcernEffectNotGoingConcernBasisOnEquityAndResultsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DiscontinuedOperationsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DiscontinuedOperationsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DiscontinuedOperationsDisclosure' in table 'virtualPMdtAlgemeen"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DiscontinuedOperationsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MergersAcquisitionsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.MergersAcquisitionsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MergersAcquisitionsDisclosure' in table 'virtualPMdtAlgemeen' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.MergersAcquisitionsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SquareMeterSalesSurface() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.SquareMeterSalesSurfaceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SquareMeterSalesSurface' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.SquareMeterSalesSurfaceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NumberLocations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NumberLocationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberLocations' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NumberLocationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SbiBusinessCode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.SbiBusinessCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SbiBusinessCode' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.SbiBusinessCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BalanceSheetBeforeAfterAppropriationResults() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.BalanceSheetBeforeAfterAppropriationResultsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BalanceSheetBeforeAfterAppropriationResults' in table 'virtual"& _ 
                            "PMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.BalanceSheetBeforeAfterAppropriationResultsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialStatementType() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.FinancialStatementTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialStatementType' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.FinancialStatementTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialPeriodDifferentThanAnnualStatus() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.FinancialPeriodDifferentThanAnnualStatusColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialPeriodDifferentThanAnnualStatus' in table 'virtualPMd"& _ 
                            "tAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.FinancialPeriodDifferentThanAnnualStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialPeriodDifferentThanAnnualReason() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.FinancialPeriodDifferentThanAnnualReasonColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialPeriodDifferentThanAnnualReason' in table 'virtualPMdt"& _ 
                            "Algemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.FinancialPeriodDifferentThanAnnualReasonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialPeriodDifferentThanAnnualImpactComparatives() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.FinancialPeriodDifferentThanAnnualImpactComparativesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialPeriodDifferentThanAnnualImpactComparatives' in table '"& _ 
                            "virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.FinancialPeriodDifferentThanAnnualImpactComparativesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StartDateForFinancialPeriod() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StartDateForFinancialPeriodColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartDateForFinancialPeriod' in table 'virtualPMdtAlgemeen' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StartDateForFinancialPeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EndDateForFinancialPeriod() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.EndDateForFinancialPeriodColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndDateForFinancialPeriod' in table 'virtualPMdtAlgemeen' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.EndDateForFinancialPeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DocumentCreationDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DocumentCreationDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DocumentCreationDate' in table 'virtualPMdtAlgemeen' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DocumentCreationDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DocumentAdoptionStatus() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DocumentAdoptionStatusColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DocumentAdoptionStatus' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DocumentAdoptionStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DocumentAdoptionDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DocumentAdoptionDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DocumentAdoptionDate' in table 'virtualPMdtAlgemeen' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DocumentAdoptionDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property bankcd_RegistrationChamberOfCommerce() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.bankcd_RegistrationChamberOfCommerceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bankcd_RegistrationChamberOfCommerce' in table 'virtualPMdtAlge"& _ 
                            "meen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.bankcd_RegistrationChamberOfCommerceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Namebusiness() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NamebusinessColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Namebusiness' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NamebusinessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryNameEntity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StatutoryNameEntityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryNameEntity' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StatutoryNameEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DateEstablishmentEntity() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DateEstablishmentEntityColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateEstablishmentEntity' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DateEstablishmentEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DateChangeRegulationsEntity() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DateChangeRegulationsEntityColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateChangeRegulationsEntity' in table 'virtualPMdtAlgemeen' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DateChangeRegulationsEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LegalForm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.LegalFormColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LegalForm' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.LegalFormColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EmailAddressFull() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.EmailAddressFullColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmailAddressFull' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.EmailAddressFullColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExclusiveVAT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.ExclusiveVATColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExclusiveVAT' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.ExclusiveVATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescriptionLocationAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationAbroad' in table 'virtualPMdtAlgemeen' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberAdditionAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAdditionAbroad' in table 'virtualPMdtAlgemeen' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameRegionAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameRegionAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameRegionAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameRegionAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlaceOfResidenceAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceOfResidenceAbroad' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceAbroadColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
