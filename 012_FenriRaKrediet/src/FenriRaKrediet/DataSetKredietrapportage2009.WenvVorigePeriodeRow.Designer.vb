Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesAndBenefitsDirectors() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SalariesAndBenefitsDirectorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesAndBenefitsDirectors' in table 'virtualPMdtWenvVorigePer"& _ 
                            "iode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SalariesAndBenefitsDirectorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WagesAndSalariesEmployees() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.WagesAndSalariesEmployeesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesAndSalariesEmployees' in table 'virtualPMdtWenvVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.WagesAndSalariesEmployeesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SocialSecurityContributionsByNature() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SocialSecurityContributionsByNatureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SocialSecurityContributionsByNature' in table 'virtualPMdtWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SocialSecurityContributionsByNatureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalDepreciations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.TotalDepreciationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalDepreciations' in table 'virtualPMdtWenvVorigePeriode' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.TotalDepreciationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesIntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesIntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesIntangibleAssets' in table 'virtualPMdtWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesIntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesTangibleAssets' in table 'virtualPMdtWenvVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesImmovableProperty() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesImmovablePropertyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesImmovableProperty' in table 'virtualPMdtWen"& _ 
                            "vVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesImmovablePropertyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesMachineriesAndFixturesAndFittings() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesMachineriesAndFixturesAndFittings' in table "& _ 
                            "'virtualPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DepreciationsExpensesTransportation() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesTransportationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DepreciationsExpensesTransportation' in table 'virtualPMdtWenvVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.DepreciationsExpensesTransportationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherDepreciationsTangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherDepreciationsTangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherDepreciationsTangibleAssets' in table 'virtualPMdtWenvVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherDepreciationsTangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ValuationChangeTangibleAndIntangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ValuationChangeTangibleAndIntangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationChangeTangibleAndIntangibleFixedAssets' in table 'virtual"& _ 
                            "PMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ValuationChangeTangibleAndIntangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ImpairmentNonCurrentAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ImpairmentNonCurrentAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImpairmentNonCurrentAssets' in table 'virtualPMdtWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ImpairmentNonCurrentAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherBusinessCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherBusinessCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherBusinessCosts' in table 'virtualPMdtWenvVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherBusinessCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatingExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatingExpenses' in table 'virtualPMdtWenvVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OperatingExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CarAndTransportCostsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CarAndTransportCostsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CarAndTransportCostsFiscal' in table 'virtualPMdtWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.CarAndTransportCostsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AdministrationCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.AdministrationCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AdministrationCosts' in table 'virtualPMdtWenvVorigePeriode' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.AdministrationCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.RentalCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalCosts' in table 'virtualPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.RentalCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperationalLeaseCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OperationalLeaseCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperationalLeaseCosts' in table 'virtualPMdtWenvVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OperationalLeaseCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherAccommodationCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherAccommodationCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherAccommodationCosts' in table 'virtualPMdtWenvVorigePeriode'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherAccommodationCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherEmployeeExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherEmployeeExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherEmployeeExpenses' in table 'virtualPMdtWenvVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherEmployeeExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalesCostsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SalesCostsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalesCostsFiscal' in table 'virtualPMdtWenvVorigePeriode' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SalesCostsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ManagementFee() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ManagementFeeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ManagementFee' in table 'virtualPMdtWenvVorigePeriode' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ManagementFeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FranchiseFee() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.FranchiseFeeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FranchiseFee' in table 'virtualPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.FranchiseFeeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherCostPrice() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherCostPriceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherCostPrice' in table 'virtualPMdtWenvVorigePeriode' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherCostPriceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherCosts' in table 'virtualPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ValuationReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ValuationReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationReceivables' in table 'virtualPMdtWenvVorigePeriode' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ValuationReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesValuationDecreaseFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ReceivablesValuationDecreaseFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesValuationDecreaseFiscal' in table 'virtualPMdtWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ReceivablesValuationDecreaseFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesValuationDecreaseFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SecuritiesValuationDecreaseFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesValuationDecreaseFiscal' in table 'virtualPMdtWenvVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SecuritiesValuationDecreaseFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesValuationIncreaseFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SecuritiesValuationIncreaseFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesValuationIncreaseFiscal' in table 'virtualPMdtWenvVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SecuritiesValuationIncreaseFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ValuationIncreaseReceivablesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ValuationIncreaseReceivablesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationIncreaseReceivablesFiscal' in table 'virtualPMdtWenvVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ValuationIncreaseReceivablesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsExtraordinaryItemsIncomeExpenseBeforeTaxNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeExpenseBeforeTaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetExtraordinaryItemsIncomeExpenseBeforeTaxNull()
            Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeExpenseBeforeTaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsExtraordinaryIncomeBusinessTotalFiscalNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryIncomeBusinessTotalFiscalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetExtraordinaryIncomeBusinessTotalFiscalNull()
            Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryIncomeBusinessTotalFiscalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsExtraordinaryExpenditureBusinessTotalFiscalNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryExpenditureBusinessTotalFiscalColumn)
        End Function
        
    End Class
    
End Class
End Namespace
