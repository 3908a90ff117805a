Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtWenvRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetValuationIncreaseReceivablesFiscalNull()
            Me(Me.tablevirtualPMdtWenv.ValuationIncreaseReceivablesFiscalColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class virtualPMdtWenvVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtWenvVorigePeriode As virtualPMdtWenvVorigePeriodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtWenvVorigePeriode = CType(Me.Table,virtualPMdtWenvVorigePeriodeDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryItemsIncomeExpenseBeforeTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeExpenseBeforeTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryItemsIncomeExpenseBeforeTax' in table 'virtualPMdtWenv"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeExpenseBeforeTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryIncomeBusinessTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryIncomeBusinessTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryIncomeBusinessTotalFiscal' in table 'virtualPMdtWen"& _ 
                            "vVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryIncomeBusinessTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryExpenditureBusinessTotalFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryExpenditureBusinessTotalFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryExpenditureBusinessTotalFiscal' in table 'virtualPM"& _ 
                            "dtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryExpenditureBusinessTotalFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalOperatingIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.TotalOperatingIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalOperatingIncome' in table 'virtualPMdtWenvVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.TotalOperatingIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TurnoverNetFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.TurnoverNetFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TurnoverNetFiscal' in table 'virtualPMdtWenvVorigePeriode' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.TurnoverNetFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StockAndWorkInProgressChangeFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.StockAndWorkInProgressChangeFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StockAndWorkInProgressChangeFiscal' in table 'virtualPMdtWenvVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.StockAndWorkInProgressChangeFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CapitalizedProductionOwnBusinessFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CapitalizedProductionOwnBusinessFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CapitalizedProductionOwnBusinessFiscal' in table 'virtualPMdtWen"& _ 
                            "vVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.CapitalizedProductionOwnBusinessFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherOperatingIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherOperatingIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherOperatingIncome' in table 'virtualPMdtWenvVorigePeriode' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherOperatingIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrivateUseOwnBusiness() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.PrivateUseOwnBusinessColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateUseOwnBusiness' in table 'virtualPMdtWenvVorigePeriode' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.PrivateUseOwnBusinessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PurchaseDiscountAndBonuses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.PurchaseDiscountAndBonusesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseDiscountAndBonuses' in table 'virtualPMdtWenvVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.PurchaseDiscountAndBonusesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CompensationWorkPerformed() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.CompensationWorkPerformedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompensationWorkPerformed' in table 'virtualPMdtWenvVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.CompensationWorkPerformedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SubsidiesAndContributions() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SubsidiesAndContributionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SubsidiesAndContributions' in table 'virtualPMdtWenvVorigePerio"& _ 
                            "de' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SubsidiesAndContributionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RentalRevenues() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.RentalRevenuesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RentalRevenues' in table 'virtualPMdtWenvVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.RentalRevenuesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RawAncillaryMaterialsPurchasePriceSalesFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.RawAncillaryMaterialsPurchasePriceSalesFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RawAncillaryMaterialsPurchasePriceSalesFiscal' in table 'virtual"& _ 
                            "PMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.RawAncillaryMaterialsPurchasePriceSalesFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OutsourcedWorkCostsAndOtherExternalCostsFiscal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OutsourcedWorkCostsAndOtherExternalCostsFiscalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OutsourcedWorkCostsAndOtherExternalCostsFiscal' in table 'virtua"& _ 
                            "lPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OutsourcedWorkCostsAndOtherExternalCostsFiscalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OutsourcedWorkCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OutsourcedWorkCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OutsourcedWorkCosts' in table 'virtualPMdtWenvVorigePeriode' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OutsourcedWorkCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherExternalCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherExternalCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherExternalCosts' in table 'virtualPMdtWenvVorigePeriode' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.OtherExternalCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GrossMargin() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.GrossMarginColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrossMargin' in table 'virtualPMdtWenvVorigePeriode' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.GrossMarginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraordinaryItemsIncomeExpenseAfterTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeExpenseAfterTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraordinaryItemsIncomeExpenseAfterTax' in table 'virtualPMdtWe"& _ 
                            "nvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ExtraordinaryItemsIncomeExpenseAfterTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IncomeTaxExpenseIncomeOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeTaxExpenseIncomeOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseIncomeOrdinaryActivities' in table 'virtualPMdtWe"& _ 
                            "nvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.IncomeTaxExpenseIncomeOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestSimilarExpenses() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestSimilarExpensesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestSimilarExpenses' in table 'virtualPMdtWenvVorigePeriode"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestSimilarExpensesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InterestSimilarIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestSimilarIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestSimilarIncome' in table 'virtualPMdtWenvVorigePeriode' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.InterestSimilarIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NetProfitLossOrdinaryActivities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.NetProfitLossOrdinaryActivitiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetProfitLossOrdinaryActivities' in table 'virtualPMdtWenvVorige"& _ 
                            "Periode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.NetProfitLossOrdinaryActivitiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NetResultAfterTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.NetResultAfterTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetResultAfterTax' in table 'virtualPMdtWenvVorigePeriode' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.NetResultAfterTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProfitLossBeforeTax() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ProfitLossBeforeTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProfitLossBeforeTax' in table 'virtualPMdtWenvVorigePeriode' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ProfitLossBeforeTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevenuesReveivablesTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.RevenuesReveivablesTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesReveivablesTotal' in table 'virtualPMdtWenvVorigePeriod"& _ 
                            "e' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.RevenuesReveivablesTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareResultsSubsidiariesTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareResultsSubsidiariesTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareResultsSubsidiariesTotal' in table 'virtualPMdtWenvVorigePe"& _ 
                            "riode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.ShareResultsSubsidiariesTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense' in"& _ 
                            " table 'virtualPMdtWenvVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TotalBusinessCosts() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.TotalBusinessCostsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalBusinessCosts' in table 'virtualPMdtWenvVorigePeriode' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.TotalBusinessCostsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SalariesWagesByNature() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtWenvVorigePeriode.SalariesWagesByNatureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SalariesWagesByNature' in table 'virtualPMdtWenvVorigePeriode' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtWenvVorigePeriode.SalariesWagesByNatureColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
