Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtBalansRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtBalans As virtualPMdtBalansDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IntangibleAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.IntangibleAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IntangibleAssets' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.IntangibleAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BusinessPremises() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.BusinessPremisesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BusinessPremises' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.BusinessPremisesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Land() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LandColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Land' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LandAndBuildings() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LandAndBuildingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LandAndBuildings' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LandAndBuildingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LesseesInvestments() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.LesseesInvestmentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LesseesInvestments' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.LesseesInvestmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AircraftsBalanceSheetValue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AircraftsBalanceSheetValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AircraftsBalanceSheetValue' in table 'virtualPMdtBalans' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AircraftsBalanceSheetValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShipsBalanceSheetValue() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShipsBalanceSheetValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipsBalanceSheetValue' in table 'virtualPMdtBalans' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShipsBalanceSheetValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Machinery() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.MachineryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Machinery' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.MachineryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FixturesAndFittings() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.FixturesAndFittingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FixturesAndFittings' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.FixturesAndFittingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CarsAndOtherTransportMeans() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.CarsAndOtherTransportMeansColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CarsAndOtherTransportMeans' in table 'virtualPMdtBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.CarsAndOtherTransportMeansColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ConstructionInProgressFairValueWhenCostPrice() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ConstructionInProgressFairValueWhenCostPriceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConstructionInProgressFairValueWhenCostPrice' in table 'virtua"& _ 
                            "lPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ConstructionInProgressFairValueWhenCostPriceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrepaymentsTangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.PrepaymentsTangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrepaymentsTangibleFixedAssets' in table 'virtualPMdtBalans' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.PrepaymentsTangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PropertyPlantEquipmentNotUsedOperations() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.PropertyPlantEquipmentNotUsedOperationsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PropertyPlantEquipmentNotUsedOperations' in table 'virtualPMdtBa"& _ 
                            "lans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.PropertyPlantEquipmentNotUsedOperationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherTangibleFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherTangibleFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherTangibleFixedAssets' in table 'virtualPMdtBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherTangibleFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PropertyPlantEquipment() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.PropertyPlantEquipmentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PropertyPlantEquipment' in table 'virtualPMdtBalans' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.PropertyPlantEquipmentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesShareholdersParticipatingInterestsNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ReceivablesShareholdersParticipatingInterestsNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesShareholdersParticipatingInterestsNonCurrent' in tab"& _ 
                            "le 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ReceivablesShareholdersParticipatingInterestsNonCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesGroupCompaniesNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ReceivablesGroupCompaniesNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesGroupCompaniesNonCurrent' in table 'virtualPMdtBalans'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ReceivablesGroupCompaniesNonCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ParticipatingInterests() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ParticipatingInterestsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterests' in table 'virtualPMdtBalans' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ParticipatingInterestsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherSecurities() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherSecuritiesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherSecurities' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherSecuritiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFinancialFixedAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherFinancialFixedAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFinancialFixedAssets' in table 'virtualPMdtBalans' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherFinancialFixedAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialAssets() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.FinancialAssetsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinancialAssets' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.FinancialAssetsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AssetsNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AssetsNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssetsNonCurrent' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AssetsNonCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesShareholdersParticipatingInterestsCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ReceivablesShareholdersParticipatingInterestsCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesShareholdersParticipatingInterestsCurrent' in table '"& _ 
                            "virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ReceivablesShareholdersParticipatingInterestsCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.TradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivables' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.TradeReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesGroupCompaniesCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ReceivablesGroupCompaniesCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesGroupCompaniesCurrent' in table 'virtualPMdtBalans' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ReceivablesGroupCompaniesCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermReceivablesGroupCompanies() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesGroupCompaniesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermReceivablesGroupCompanies' in table 'virtua"& _ 
                            "lPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesGroupCompaniesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShortTermPartLongTermReceivablesParticipatingInterestsNonCurren"& _ 
                            "t' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccruedIncome() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.AccruedIncomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccruedIncome' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.AccruedIncomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReceivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.OtherReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReceivables' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.OtherReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TaxesReceivable() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.TaxesReceivableColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxesReceivable' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.TaxesReceivableColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Receivables() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.ReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Receivables' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.ReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WorkInProgress() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.WorkInProgressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WorkInProgress' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.WorkInProgressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RawMaterials() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.RawMaterialsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RawMaterials' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.RawMaterialsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinishedGoods() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtBalans.FinishedGoodsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FinishedGoods' in table 'virtualPMdtBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtBalans.FinishedGoodsColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
