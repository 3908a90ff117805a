Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingWenvRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtToelichtingWenv As virtualPMdtToelichtingWenvDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WagesSalariesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.WagesSalariesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesSalariesDisclosure' in table 'virtualPMdtToelichtingWenv"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.WagesSalariesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesAndBenefitsDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.SalariesAndBenefitsDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesAndBenefitsDirectors' in table 'virtualPMdtToelichting"& _ 
                            "Wenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.SalariesAndBenefitsDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesAndBenefitsPartners() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.SalariesAndBenefitsPartnersColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesAndBenefitsPartners' in table 'virtualPMdtToelichtingW"& _ 
                            "env' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.SalariesAndBenefitsPartnersColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WagesAndSalariesEmployees() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.WagesAndSalariesEmployeesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesAndSalariesEmployees' in table 'virtualPMdtToelichtingWenv"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.WagesAndSalariesEmployeesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SocialSecurityContributionsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.SocialSecurityContributionsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SocialSecurityContributionsDisclosure' in table 'virtualPMdtTo"& _ 
                            "elichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.SocialSecurityContributionsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensionCostsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.PensionCostsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionCostsDisclosure' in table 'virtualPMdtToelichtingWenv'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.PensionCostsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosur"& _ 
                            "e' in table 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AmortisationIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.AmortisationIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmortisationIntangibleAssets' in table 'virtualPMdtToelichtingW"& _ 
                            "env' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.AmortisationIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesImmovableProperty() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationsExpensesImmovablePropertyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesImmovableProperty' in table 'virtualPMdtTo"& _ 
                            "elichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationsExpensesImmovablePropertyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesMachineriesAndFixturesAndFittings() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesMachineriesAndFixturesAndFittings' in tabl"& _ 
                            "e 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesTransportation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationsExpensesTransportationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesTransportation' in table 'virtualPMdtToeli"& _ 
                            "chtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationsExpensesTransportationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherDepreciationsTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherDepreciationsTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherDepreciationsTangibleAssets' in table 'virtualPMdtToelicht"& _ 
                            "ingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherDepreciationsTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationTangibleAssets' in table 'virtualPMdtToelichtingWen"& _ 
                            "v' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.DepreciationTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentIntangibleAssetsTangibleAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentIntangibleAssetsTangibleAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssetsTangibleAssetsDisclosure' in table 'vi"& _ 
                            "rtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentIntangibleAssetsTangibleAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssets' in table 'virtualPMdtToelichtingWen"& _ 
                            "v' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentTangibleAssets' in table 'virtualPMdtToelichtingWenv'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentIntangibleAssetsReversal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentIntangibleAssetsReversalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssetsReversal' in table 'virtualPMdtToelich"& _ 
                            "tingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentIntangibleAssetsReversalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentTangibleAssetsReversal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentTangibleAssetsReversalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentTangibleAssetsReversal' in table 'virtualPMdtToelichti"& _ 
                            "ngWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentTangibleAssetsReversalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentCurrentAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentCurrentAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentCurrentAssetsDisclosure' in table 'virtualPMdtToelicht"& _ 
                            "ingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ImpairmentCurrentAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperatingExpensesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherOperatingExpensesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperatingExpensesDisclosure' in table 'virtualPMdtToelicht"& _ 
                            "ingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherOperatingExpensesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperationalExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OperationalExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperationalExpenses' in table 'virtualPMdtToelichtingWenv' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.OperationalExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResearchAndDevelopmentCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ResearchAndDevelopmentCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResearchAndDevelopmentCosts' in table 'virtualPMdtToelichtingWe"& _ 
                            "nv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ResearchAndDevelopmentCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CarAndTransportCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.CarAndTransportCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CarAndTransportCosts' in table 'virtualPMdtToelichtingWenv' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.CarAndTransportCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperationalLeaseCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OperationalLeaseCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperationalLeaseCosts' in table 'virtualPMdtToelichtingWenv' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.OperationalLeaseCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AdministrationCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.AdministrationCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AdministrationCosts' in table 'virtualPMdtToelichtingWenv' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.AdministrationCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RentalCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalCosts' in table 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.RentalCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherAccommodationCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherAccommodationCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherAccommodationCosts' in table 'virtualPMdtToelichtingWenv' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherAccommodationCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalesRelatedExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.SalesRelatedExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalesRelatedExpenses' in table 'virtualPMdtToelichtingWenv' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.SalesRelatedExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FranchiseFee() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.FranchiseFeeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FranchiseFee' in table 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.FranchiseFeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ManagementFee() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ManagementFeeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ManagementFee' in table 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.ManagementFeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherEmployeeBenefits() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherEmployeeBenefitsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherEmployeeBenefits' in table 'virtualPMdtToelichtingWenv' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherEmployeeBenefitsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherCosts' in table 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherCostsColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
