Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtKredietRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtKrediet As virtualPMdtKredietDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetTordeLixPeriodeVorigNull()
            Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeVorigColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsAlgemeenKvknummerNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtKrediet.AlgemeenKvknummerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetAlgemeenKvknummerNull()
            Me(Me.tablevirtualPMdtKrediet.AlgemeenKvknummerColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class virtualPMdtAlgemeenRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtAlgemeen As virtualPMdtAlgemeenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtAlgemeen = CType(Me.Table,virtualPMdtAlgemeenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescriptionMostImportantActivitiesLegalEntity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DescriptionMostImportantActivitiesLegalEntityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionMostImportantActivitiesLegalEntity' in table 'vi"& _ 
                            "rtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DescriptionMostImportantActivitiesLegalEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameUltimateParentEntityOfGroup() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameUltimateParentEntityOfGroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameUltimateParentEntityOfGroup' in table 'virtualPMdtAlgemeen"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameUltimateParentEntityOfGroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UltimateParentGroupLocation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.UltimateParentGroupLocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UltimateParentGroupLocation' in table 'virtualPMdtAlgemeen' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.UltimateParentGroupLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MergersAcquisitionsDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.MergersAcquisitionsDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MergersAcquisitionsDisclosures' in table 'virtualPMdtAlgemeen"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.MergersAcquisitionsDisclosuresColumn) = value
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
        Public Property SBICode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.SBICodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SBICode' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.SBICodeColumn) = value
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
        Public Property AnnualReportLocation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.AnnualReportLocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AnnualReportLocation' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.AnnualReportLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialStatementType() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.FinancialStatementTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialStatementType' in table 'virtualPMdtAlgemeen' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.FinancialStatementTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatementByAuditor() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StatementByAuditorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatementByAuditor' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StatementByAuditorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherStatement() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.OtherStatementColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherStatement' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.OtherStatementColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StartDateForFinancialPeriod() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StartDateForFinancialPeriodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartDateForFinancialPeriod' in table 'virtualPMdtAlgemeen' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StartDateForFinancialPeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EndDateForFinancialPeriod() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.EndDateForFinancialPeriodColumn),String)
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
        Public Property DocumentCreationDate() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DocumentCreationDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DocumentCreationDate' in table 'virtualPMdtAlgemeen' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DocumentCreationDateColumn) = value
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryNameEntity' in table 'virtualPMdtAlgemeen' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StatutoryNameEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlaceBusiness() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PlaceBusinessColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceBusiness' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PlaceBusinessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DateEstablishmentLegalPerson() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DateEstablishmentLegalPersonColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateEstablishmentLegalPerson' in table 'virtualPMdtAlgemeen' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DateEstablishmentLegalPersonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DateChangeRegulationsLegalPerson() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DateChangeRegulationsLegalPersonColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateChangeRegulationsLegalPerson' in table 'virtualPMdtAlgemeen"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DateChangeRegulationsLegalPersonColumn) = value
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
        Public Property OptForVAT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.OptForVATColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OptForVAT' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.OptForVATColumn) = value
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
        Public Property NameRegion() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameRegionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameRegion' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameRegionColumn) = value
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property POBoxNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'POBoxNumber' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PostalCodeAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PostalCodeAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PostalCodeAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PostalCodeAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StreetNameAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StreetNameAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StreetNameAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StreetNameAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CountryNameISO() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CountryNameISOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryNameISO' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CountryNameISOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CountryCodeISO() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CountryCodeISOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryCodeISO' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CountryCodeISOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescriptionLocationNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationNL' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationNLColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
