Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetTradePayablesNinetyDaysNull()
            Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradePayablesNinetyDaysColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsTradePayablesAboveNinetyDaysNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradePayablesAboveNinetyDaysColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetTradePayablesAboveNinetyDaysNull()
            Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradePayablesAboveNinetyDaysColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtToelichtingWenvVorigePeriode As virtualPMdtToelichtingWenvVorigePeriodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingWenvVorigePeriode = CType(Me.Table,virtualPMdtToelichtingWenvVorigePeriodeDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ChangesInventoriesFinishedGoodsWorkProgressDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ChangesInventoriesFinishedGoodsWorkProgressDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesInventoriesFinishedGoodsWorkProgressDisclosure' in tabl"& _ 
                            "e 'virtualPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ChangesInventoriesFinishedGoodsWorkProgressDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NetRevenueDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.NetRevenueDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetRevenueDisclosure' in table 'virtualPMdtToelichtingWenvVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.NetRevenueDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CapitalisedProductionCostsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.CapitalisedProductionCostsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CapitalisedProductionCostsDisclosure' in table 'virtualPMdtToel"& _ 
                            "ichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.CapitalisedProductionCostsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperatingIncomeDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherOperatingIncomeDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperatingIncomeDisclosure' in table 'virtualPMdtToelicht"& _ 
                            "ingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherOperatingIncomeDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevenuesConstructionContracts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RevenuesConstructionContractsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesConstructionContracts' in table 'virtualPMdtToelicht"& _ 
                            "ingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RevenuesConstructionContractsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalRevenues() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RentalRevenuesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalRevenues' in table 'virtualPMdtToelichtingWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RentalRevenuesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RemainingOperatingIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RemainingOperatingIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RemainingOperatingIncome' in table 'virtualPMdtToelichtingWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.RemainingOperatingIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrivateUseOwnBusinessDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.PrivateUseOwnBusinessDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateUseOwnBusinessDisclosure' in table 'virtualPMdtToelichti"& _ 
                            "ngWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.PrivateUseOwnBusinessDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingExpensesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OperatingExpensesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingExpensesDisclosure' in table 'virtualPMdtToelichtingWen"& _ 
                            "vVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OperatingExpensesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CostsRawMaterialsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.CostsRawMaterialsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CostsRawMaterialsDisclosure' in table 'virtualPMdtToelichtingWen"& _ 
                            "vVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.CostsRawMaterialsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OutsourcedWork() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OutsourcedWorkColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OutsourcedWork' in table 'virtualPMdtToelichtingWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OutsourcedWorkColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherExternalCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherExternalCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherExternalCosts' in table 'virtualPMdtToelichtingWenvVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherExternalCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WagesSalariesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.WagesSalariesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesSalariesDisclosure' in table 'virtualPMdtToelichtingWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.WagesSalariesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesAndBenefitsDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SalariesAndBenefitsDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesAndBenefitsDirectors' in table 'virtualPMdtToelichtingW"& _ 
                            "envVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SalariesAndBenefitsDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesAndBenefitsPartners() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SalariesAndBenefitsPartnersColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesAndBenefitsPartners' in table 'virtualPMdtToelichtingWen"& _ 
                            "vVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SalariesAndBenefitsPartnersColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WagesAndSalariesEmployees() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.WagesAndSalariesEmployeesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesAndSalariesEmployees' in table 'virtualPMdtToelichtingWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.WagesAndSalariesEmployeesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SocialSecurityContributionsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SocialSecurityContributionsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SocialSecurityContributionsDisclosure' in table 'virtualPMdtToe"& _ 
                            "lichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.SocialSecurityContributionsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PensionCostsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.PensionCostsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionCostsDisclosure' in table 'virtualPMdtToelichtingWenvVori"& _ 
                            "gePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.PensionCostsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosur"& _ 
                            "e' in table 'virtualPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AmortisationIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.AmortisationIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmortisationIntangibleAssets' in table 'virtualPMdtToelichtingWen"& _ 
                            "vVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.AmortisationIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesImmovableProperty() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationsExpensesImmovablePropertyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesImmovableProperty' in table 'virtualPMdtTo"& _ 
                            "elichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationsExpensesImmovablePropertyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesMachineriesAndFixturesAndFittings() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesMachineriesAndFixturesAndFittings' in table"& _ 
                            " 'virtualPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesTransportation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationsExpensesTransportationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesTransportation' in table 'virtualPMdtToeli"& _ 
                            "chtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationsExpensesTransportationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherDepreciationsTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherDepreciationsTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherDepreciationsTangibleAssets' in table 'virtualPMdtToelicht"& _ 
                            "ingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.OtherDepreciationsTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationTangibleAssets' in table 'virtualPMdtToelichtingWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.DepreciationTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentIntangibleAssetsTangibleAssetsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentIntangibleAssetsTangibleAssetsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssetsTangibleAssetsDisclosure' in table 'vi"& _ 
                            "rtualPMdtToelichtingWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentIntangibleAssetsTangibleAssetsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentIntangibleAssets' in table 'virtualPMdtToelichtingWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentTangibleAssets' in table 'virtualPMdtToelichtingWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingWenvVorigePeriode.ImpairmentTangibleAssetsColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
