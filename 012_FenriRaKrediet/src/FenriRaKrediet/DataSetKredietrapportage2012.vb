' Keeps balance-sheet disclosure figures in one typed table inside a DataSet, and every column in
' it holds a String. InitClass builds sixty columns in a fixed order and gives twenty-eight of
' them a default of "0". InitVars finds the same columns again by name and stores them in the
' typed column fields, and Clone depends on that step. Both row factories start from NewRow, so
' the defaults are in place before any value is written. The add method fills every column by
' position and attaches the row, and the parameter order there must match the Columns.Add order in
' InitClass.
Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)
        
        ''' <summary>
        ''' Creates a row, fills it from the sixty arguments, attaches it to this table and returns
        ''' it, all in one call. Values reach columns only by position, so the k-th argument lands
        ''' in the column at ordinal k-1. For example, NonControllingInterestDisclosure is the 25th
        ''' argument, index 24 in the array, and it lands in the column named
        ''' "NoncontrollingInterestDisclosure". No argument is checked or converted, because every
        ''' column is a String. DebuggerNonUserCode makes the debugger step over this body by
        ''' default.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansRow( _
                    ByVal IntangibleAssetsDisclosure As String,  _
                    ByVal IntangibleAssetsLimitedOwnership As String,  _
                    ByVal PropertyPlantEquipmentDisclosure As String,  _
                    ByVal PropertyPlantEquipmentLimitedOwnership As String,  _
                    ByVal ConstructionInProgress As String,  _
                    ByVal PrepaymentsOfPropertyPlantAndEquipment As String,  _
                    ByVal FinancialAssetsDisclosure As String,  _
                    ByVal ParticipatingInterestsDisclosure As String,  _
                    ByVal SecuritiesOtherNotListedOnStockMarket As String,  _
                    ByVal SecuritiesOtherListedOnStockMarket As String,  _
                    ByVal ConstructionContractsDisclosure As String,  _
                    ByVal InventoriesDisclosure As String,  _
                    ByVal ProvisionUnmarketableInventories As String,  _
                    ByVal InventoriesInterestCapitalisedDuringPeriod As String,  _
                    ByVal ReceivablesDisclosure As String,  _
                    ByVal ReceivablesMaturityExceedingOneYearDisclosure As String,  _
                    ByVal AccruedIncomeDisclosure As String,  _
                    ByVal TradeReceivablesNominal As String,  _
                    ByVal TradeReceivablesIntercompany As String,  _
                    ByVal TradeReceivablesProvisionBadDebts As String,  _
                    ByVal SecuritiesDisclosure As String,  _
                    ByVal CashAndCashEquivalentsDisclosure As String,  _
                    ByVal EquityDisclosure As String,  _
                    ByVal EquityWithheldPartResult As String,  _
                    ByVal NonControllingInterestDisclosure As String,  _
                    ByVal EquityGroupDisclosure As String,  _
                    ByVal OrdinaryShares As String,  _
                    ByVal PriorityShares As String,  _
                    ByVal PreferentShares As String,  _
                    ByVal DividendExceptParticipatingInterestDividend As String,  _
                    ByVal PrivateIntakesAndDepositsNaturalPersons As String,  _
                    ByVal ProvisionsDisclosure As String,  _
                    ByVal OperationalProvisionsOther As String,  _
                    ByVal NotOperationalProvisionsOther As String,  _
                    ByVal LiabilitiesNonCurrentDisclosure As String,  _
                    ByVal LiabilitiesCurrentDisclosure As String,  _
                    ByVal FinancialInstrumentsDisclosure As String,  _
                    ByVal ContingentLiabilitiesDisclosure As String,  _
                    ByVal ContingentLiabilitiesLiabilityClaim As String,  _
                    ByVal ContingentLiabilitiesPurchaseCommitments As String,  _
                    ByVal ContingentLiabilitiesGuarantees As String,  _
                    ByVal InventoriesPurchaseCommitments As String,  _
                    ByVal ArrangementsNotCompletedDisclosure As String,  _
                    ByVal DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As String,  _
                    ByVal RentalObligationDisclosure As String,  _
                    ByVal RentContracts As String,  _
                    ByVal OperatingLeasesCommitmentsDisclosure As String,  _
                    ByVal ContractsOperatingLease As String,  _
                    ByVal NumberOperatingLeaseContracts As String,  _
                    ByVal MultiannualFinancialLiabilitiesOtherDisclosure As String,  _
                    ByVal ContingentAssetsDisclosure As String,  _
                    ByVal ContingentLiabilitiesOther As String,  _
                    ByVal TradeReceivablesThirtyDays As String,  _
                    ByVal TradeReceivablesSixtyDays As String,  _
                    ByVal TradeReceivablesNinetyDays As String,  _
                    ByVal TradeReceivablesAboveNinetyDays As String,  _
                    ByVal TradePayablesThirtyDays As String,  _
                    ByVal TradePayablesSixtyDays As String,  _
                    ByVal TradePayablesNinetyDays As String,  _
                    ByVal TradePayablesAboveNinetyDays As String) As virtualPMdtToelichtingBalansRow
            ' NewRow returns a detached row that already holds each column's DefaultValue: "0" for
            ' the twenty-eight columns set at the end of InitClass and DBNull for the others. The
            ' CType assumes this table creates rows of the typed row class; any other row type
            ' would make it throw InvalidCastException.
            Dim rowvirtualPMdtToelichtingBalansRow As virtualPMdtToelichtingBalansRow = CType(Me.NewRow,virtualPMdtToelichtingBalansRow)
            ' The array must list values in exactly the column order built in InitClass and must
            ' not be longer than the column count. Because every column is a String, moving a
            ' parameter without moving the matching Columns.Add call would not fail; the value
            ' would just be stored under the wrong column.
            Dim columnValuesArray() As Object = New Object() {IntangibleAssetsDisclosure, IntangibleAssetsLimitedOwnership, PropertyPlantEquipmentDisclosure, PropertyPlantEquipmentLimitedOwnership, ConstructionInProgress, PrepaymentsOfPropertyPlantAndEquipment, FinancialAssetsDisclosure, ParticipatingInterestsDisclosure, SecuritiesOtherNotListedOnStockMarket, SecuritiesOtherListedOnStockMarket, ConstructionContractsDisclosure, InventoriesDisclosure, ProvisionUnmarketableInventories, InventoriesInterestCapitalisedDuringPeriod, ReceivablesDisclosure, ReceivablesMaturityExceedingOneYearDisclosure, AccruedIncomeDisclosure, TradeReceivablesNominal, TradeReceivablesIntercompany, TradeReceivablesProvisionBadDebts, SecuritiesDisclosure, CashAndCashEquivalentsDisclosure, EquityDisclosure, EquityWithheldPartResult, NonControllingInterestDisclosure, EquityGroupDisclosure, OrdinaryShares, PriorityShares, PreferentShares, DividendExceptParticipatingInterestDividend, PrivateIntakesAndDepositsNaturalPersons, ProvisionsDisclosure, OperationalProvisionsOther, NotOperationalProvisionsOther, LiabilitiesNonCurrentDisclosure, LiabilitiesCurrentDisclosure, FinancialInstrumentsDisclosure, ContingentLiabilitiesDisclosure, ContingentLiabilitiesLiabilityClaim, ContingentLiabilitiesPurchaseCommitments, ContingentLiabilitiesGuarantees, InventoriesPurchaseCommitments, ArrangementsNotCompletedDisclosure, DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure, RentalObligationDisclosure, RentContracts, OperatingLeasesCommitmentsDisclosure, ContractsOperatingLease, NumberOperatingLeaseContracts, MultiannualFinancialLiabilitiesOtherDisclosure, ContingentAssetsDisclosure, ContingentLiabilitiesOther, TradeReceivablesThirtyDays, TradeReceivablesSixtyDays, TradeReceivablesNinetyDays, TradeReceivablesAboveNinetyDays, TradePayablesThirtyDays, TradePayablesSixtyDays, TradePayablesNinetyDays, TradePayablesAboveNinetyDays}
            ' A Nothing element counts as "no value given", so the row keeps whatever NewRow put
            ' there. Trace: if TradeReceivablesThirtyDays is "1500" and every other argument is
            ' Nothing, the row ends with "1500" in that column, "0" in ConstructionInProgress (a
            ' defaulted column) and DBNull in IntangibleAssetsDisclosure (no default). An
            ' exception raised here comes before Rows.Add, so the table is left unchanged.
            rowvirtualPMdtToelichtingBalansRow.ItemArray = columnValuesArray
            ' Adding the row gives it a RowState of Added and raises the table's RowChanging and
            ' RowChanged events, so handlers see a row that is already completely filled.
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansRow)
            ' The returned object is the same instance that now sits in Rows, so later assignments
            ' through it change the stored row.
            Return rowvirtualPMdtToelichtingBalansRow
        End Function
        
        ''' <summary>
        ''' Returns a copy of this table's schema without its rows, typed as this table class.
        ''' MyBase.Clone makes the empty copy through CreateInstance, which is why the CType to
        ''' virtualPMdtToelichtingBalansDataTable below succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The copy gets the same sixty columns with the same names, types and defaults, but
            ' those are new DataColumn objects that belong to the copy.
            Dim cln As virtualPMdtToelichtingBalansDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansDataTable)
            ' Rebinds the copy's typed column fields to the copy's own columns, looked up by name.
            ' Without this step, nothing here would set those fields to the copy's columns.
            cln.InitVars
            ' The override must return the base DataTable type, so a caller that wants the typed
            ' members casts the result back.
            Return cln
        End Function
        
        ''' <summary>
        ''' DataTable.Clone calls this to get a new empty table of the right type. Returning the
        ''' derived class instead of a plain DataTable is what keeps the CType in Clone from
        ''' throwing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansDataTable()
        End Function
        
        ''' <summary>
        ''' Points each typed column field at the column with the matching ColumnName in the current
        ''' Columns collection. It is Friend, so other code in the assembly can resync the fields
        ''' after columns were created outside InitClass; Clone is the caller shown here. The lookup
        ''' goes by the column's ColumnName, not by the field's spelling. DataColumnCollection
        ''' returns Nothing for a name it cannot find, so a missing column leaves its field as
        ''' Nothing instead of raising an error here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            ' Each assignment replaces the field whatever it held before, so calling InitVars
            ' twice gives the same result as calling it once.
            Me.columnIntangibleAssetsDisclosure = MyBase.Columns("IntangibleAssetsDisclosure")
            Me.columnIntangibleAssetsLimitedOwnership = MyBase.Columns("IntangibleAssetsLimitedOwnership")
            Me.columnPropertyPlantEquipmentDisclosure = MyBase.Columns("PropertyPlantEquipmentDisclosure")
            Me.columnPropertyPlantEquipmentLimitedOwnership = MyBase.Columns("PropertyPlantEquipmentLimitedOwnership")
            Me.columnConstructionInProgress = MyBase.Columns("ConstructionInProgress")
            Me.columnPrepaymentsOfPropertyPlantAndEquipment = MyBase.Columns("PrepaymentsOfPropertyPlantAndEquipment")
            Me.columnFinancialAssetsDisclosure = MyBase.Columns("FinancialAssetsDisclosure")
            Me.columnParticipatingInterestsDisclosure = MyBase.Columns("ParticipatingInterestsDisclosure")
            Me.columnSecuritiesOtherNotListedOnStockMarket = MyBase.Columns("SecuritiesOtherNotListedOnStockMarket")
            Me.columnSecuritiesOtherListedOnStockMarket = MyBase.Columns("SecuritiesOtherListedOnStockMarket")
            Me.columnConstructionContractsDisclosure = MyBase.Columns("ConstructionContractsDisclosure")
            Me.columnInventoriesDisclosure = MyBase.Columns("InventoriesDisclosure")
            Me.columnProvisionUnmarketableInventories = MyBase.Columns("ProvisionUnmarketableInventories")
            Me.columnInventoriesInterestCapitalisedDuringPeriod = MyBase.Columns("InventoriesInterestCapitalisedDuringPeriod")
            Me.columnReceivablesDisclosure = MyBase.Columns("ReceivablesDisclosure")
            Me.columnReceivablesMaturityExceedingOneYearDisclosure = MyBase.Columns("ReceivablesMaturityExceedingOneYearDisclosure")
            Me.columnAccruedIncomeDisclosure = MyBase.Columns("AccruedIncomeDisclosure")
            Me.columnTradeReceivablesNominal = MyBase.Columns("TradeReceivablesNominal")
            Me.columnTradeReceivablesIntercompany = MyBase.Columns("TradeReceivablesIntercompany")
            Me.columnTradeReceivablesProvisionBadDebts = MyBase.Columns("TradeReceivablesProvisionBadDebts")
            Me.columnSecuritiesDisclosure = MyBase.Columns("SecuritiesDisclosure")
            Me.columnCashAndCashEquivalentsDisclosure = MyBase.Columns("CashAndCashEquivalentsDisclosure")
            Me.columnEquityDisclosure = MyBase.Columns("EquityDisclosure")
            Me.columnEquityWithheldPartResult = MyBase.Columns("EquityWithheldPartResult")
            ' The lookup string is "NoncontrollingInterestDisclosure", the ColumnName given in
            ' InitClass, not the field's spelling. This string has to keep naming the column that
            ' InitClass creates.
            Me.columnNonControllingInterestDisclosure = MyBase.Columns("NoncontrollingInterestDisclosure")
            Me.columnEquityGroupDisclosure = MyBase.Columns("EquityGroupDisclosure")
            Me.columnOrdinaryShares = MyBase.Columns("OrdinaryShares")
            Me.columnPriorityShares = MyBase.Columns("PriorityShares")
            Me.columnPreferentShares = MyBase.Columns("PreferentShares")
            Me.columnDividendExceptParticipatingInterestDividend = MyBase.Columns("DividendExceptParticipatingInterestDividend")
            Me.columnPrivateIntakesAndDepositsNaturalPersons = MyBase.Columns("PrivateIntakesAndDepositsNaturalPersons")
            Me.columnProvisionsDisclosure = MyBase.Columns("ProvisionsDisclosure")
            Me.columnOperationalProvisionsOther = MyBase.Columns("OperationalProvisionsOther")
            Me.columnNotOperationalProvisionsOther = MyBase.Columns("NotOperationalProvisionsOther")
            ' The same rule applies here: the string follows the ColumnName
            ' "LiabilitiesNoncurrentDisclosure", not the field's spelling.
            Me.columnLiabilitiesNonCurrentDisclosure = MyBase.Columns("LiabilitiesNoncurrentDisclosure")
            Me.columnLiabilitiesCurrentDisclosure = MyBase.Columns("LiabilitiesCurrentDisclosure")
            Me.columnFinancialInstrumentsDisclosure = MyBase.Columns("FinancialInstrumentsDisclosure")
            Me.columnContingentLiabilitiesDisclosure = MyBase.Columns("ContingentLiabilitiesDisclosure")
            Me.columnContingentLiabilitiesLiabilityClaim = MyBase.Columns("ContingentLiabilitiesLiabilityClaim")
            Me.columnContingentLiabilitiesPurchaseCommitments = MyBase.Columns("ContingentLiabilitiesPurchaseCommitments")
            Me.columnContingentLiabilitiesGuarantees = MyBase.Columns("ContingentLiabilitiesGuarantees")
            Me.columnInventoriesPurchaseCommitments = MyBase.Columns("InventoriesPurchaseCommitments")
            Me.columnArrangementsNotCompletedDisclosure = MyBase.Columns("ArrangementsNotCompletedDisclosure")
            Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure = MyBase.Columns("DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure")
            Me.columnRentalObligationDisclosure = MyBase.Columns("RentalObligationDisclosure")
            Me.columnRentContracts = MyBase.Columns("RentContracts")
            Me.columnOperatingLeasesCommitmentsDisclosure = MyBase.Columns("OperatingLeasesCommitmentsDisclosure")
            Me.columnContractsOperatingLease = MyBase.Columns("ContractsOperatingLease")
            Me.columnNumberOperatingLeaseContracts = MyBase.Columns("NumberOperatingLeaseContracts")
            Me.columnMultiannualFinancialLiabilitiesOtherDisclosure = MyBase.Columns("MultiannualFinancialLiabilitiesOtherDisclosure")
            Me.columnContingentAssetsDisclosure = MyBase.Columns("ContingentAssetsDisclosure")
            Me.columnContingentLiabilitiesOther = MyBase.Columns("ContingentLiabilitiesOther")
            Me.columnTradeReceivablesThirtyDays = MyBase.Columns("TradeReceivablesThirtyDays")
            Me.columnTradeReceivablesSixtyDays = MyBase.Columns("TradeReceivablesSixtyDays")
            Me.columnTradeReceivablesNinetyDays = MyBase.Columns("TradeReceivablesNinetyDays")
            Me.columnTradeReceivablesAboveNinetyDays = MyBase.Columns("TradeReceivablesAboveNinetyDays")
            Me.columnTradePayablesThirtyDays = MyBase.Columns("TradePayablesThirtyDays")
            Me.columnTradePayablesSixtyDays = MyBase.Columns("TradePayablesSixtyDays")
            Me.columnTradePayablesNinetyDays = MyBase.Columns("TradePayablesNinetyDays")
            ' Unlike InitClass, the order of these lookups does not matter, because each one goes
            ' by name rather than by ordinal.
            Me.columnTradePayablesAboveNinetyDays = MyBase.Columns("TradePayablesAboveNinetyDays")
        End Sub
        
        ''' <summary>
        ''' Builds the table's schema: sixty String columns whose order sets their ordinals, then
        ''' default values for some of them. Each DataColumn gets no expression, so none of them is
        ''' computed. Each also gets MappingType.Element, so it is written and read as an XML
        ''' element named after its ColumnName when the table is serialized. The Columns.Add order
        ''' here defines the ItemArray order that AddvirtualPMdtToelichtingBalansRow relies on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            ' Each new column is also kept in a field, so other members of this class can use it
            ' directly instead of looking it up by name.
            Me.columnIntangibleAssetsDisclosure = New Global.System.Data.DataColumn("IntangibleAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            ' This first Add gives the column ordinal 0, and each following Add takes the next
            ' ordinal, ending at 59 for TradePayablesAboveNinetyDays.
            MyBase.Columns.Add(Me.columnIntangibleAssetsDisclosure)
            Me.columnIntangibleAssetsLimitedOwnership = New Global.System.Data.DataColumn("IntangibleAssetsLimitedOwnership", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsLimitedOwnership)
            Me.columnPropertyPlantEquipmentDisclosure = New Global.System.Data.DataColumn("PropertyPlantEquipmentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantEquipmentDisclosure)
            Me.columnPropertyPlantEquipmentLimitedOwnership = New Global.System.Data.DataColumn("PropertyPlantEquipmentLimitedOwnership", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantEquipmentLimitedOwnership)
            Me.columnConstructionInProgress = New Global.System.Data.DataColumn("ConstructionInProgress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConstructionInProgress)
            Me.columnPrepaymentsOfPropertyPlantAndEquipment = New Global.System.Data.DataColumn("PrepaymentsOfPropertyPlantAndEquipment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrepaymentsOfPropertyPlantAndEquipment)
            Me.columnFinancialAssetsDisclosure = New Global.System.Data.DataColumn("FinancialAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialAssetsDisclosure)
            Me.columnParticipatingInterestsDisclosure = New Global.System.Data.DataColumn("ParticipatingInterestsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestsDisclosure)
            Me.columnSecuritiesOtherNotListedOnStockMarket = New Global.System.Data.DataColumn("SecuritiesOtherNotListedOnStockMarket", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesOtherNotListedOnStockMarket)
            Me.columnSecuritiesOtherListedOnStockMarket = New Global.System.Data.DataColumn("SecuritiesOtherListedOnStockMarket", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesOtherListedOnStockMarket)
            Me.columnConstructionContractsDisclosure = New Global.System.Data.DataColumn("ConstructionContractsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConstructionContractsDisclosure)
            Me.columnInventoriesDisclosure = New Global.System.Data.DataColumn("InventoriesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesDisclosure)
            Me.columnProvisionUnmarketableInventories = New Global.System.Data.DataColumn("ProvisionUnmarketableInventories", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionUnmarketableInventories)
            Me.columnInventoriesInterestCapitalisedDuringPeriod = New Global.System.Data.DataColumn("InventoriesInterestCapitalisedDuringPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesInterestCapitalisedDuringPeriod)
            Me.columnReceivablesDisclosure = New Global.System.Data.DataColumn("ReceivablesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesDisclosure)
            Me.columnReceivablesMaturityExceedingOneYearDisclosure = New Global.System.Data.DataColumn("ReceivablesMaturityExceedingOneYearDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesMaturityExceedingOneYearDisclosure)
            Me.columnAccruedIncomeDisclosure = New Global.System.Data.DataColumn("AccruedIncomeDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccruedIncomeDisclosure)
            Me.columnTradeReceivablesNominal = New Global.System.Data.DataColumn("TradeReceivablesNominal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesNominal)
            Me.columnTradeReceivablesIntercompany = New Global.System.Data.DataColumn("TradeReceivablesIntercompany", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesIntercompany)
            Me.columnTradeReceivablesProvisionBadDebts = New Global.System.Data.DataColumn("TradeReceivablesProvisionBadDebts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesProvisionBadDebts)
            Me.columnSecuritiesDisclosure = New Global.System.Data.DataColumn("SecuritiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesDisclosure)
            Me.columnCashAndCashEquivalentsDisclosure = New Global.System.Data.DataColumn("CashAndCashEquivalentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCashAndCashEquivalentsDisclosure)
            Me.columnEquityDisclosure = New Global.System.Data.DataColumn("EquityDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityDisclosure)
            Me.columnEquityWithheldPartResult = New Global.System.Data.DataColumn("EquityWithheldPartResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityWithheldPartResult)
            ' The ColumnName differs from the field name only in the case of one letter
            ' ("Noncontrolling" against "NonControlling"). XML serialization and InitVars both use
            ' this exact ColumnName.
            Me.columnNonControllingInterestDisclosure = New Global.System.Data.DataColumn("NoncontrollingInterestDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            ' These four ExtendedProperties entries record the row property name, table property
            ' name and field name used for this column, plus the user-facing column name. They are
            ' data stored on the column, and System.Data does not use them when reading or writing
            ' values.
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "NonControllingInterestDisclosure")
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "NonControllingInterestDisclosureColumn")
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnNonControllingInterestDisclosure")
            Me.columnNonControllingInterestDisclosure.ExtendedProperties.Add("Generator_UserColumnName", "NoncontrollingInterestDisclosure")
            ' The column is added only after its extended properties are set. Its place between
            ' EquityWithheldPartResult and EquityGroupDisclosure keeps it at ordinal 24, matching
            ' the 25th argument of the add method.
            MyBase.Columns.Add(Me.columnNonControllingInterestDisclosure)
            Me.columnEquityGroupDisclosure = New Global.System.Data.DataColumn("EquityGroupDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityGroupDisclosure)
            Me.columnOrdinaryShares = New Global.System.Data.DataColumn("OrdinaryShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrdinaryShares)
            Me.columnPriorityShares = New Global.System.Data.DataColumn("PriorityShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriorityShares)
            Me.columnPreferentShares = New Global.System.Data.DataColumn("PreferentShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreferentShares)
            Me.columnDividendExceptParticipatingInterestDividend = New Global.System.Data.DataColumn("DividendExceptParticipatingInterestDividend", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDividendExceptParticipatingInterestDividend)
            Me.columnPrivateIntakesAndDepositsNaturalPersons = New Global.System.Data.DataColumn("PrivateIntakesAndDepositsNaturalPersons", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateIntakesAndDepositsNaturalPersons)
            Me.columnProvisionsDisclosure = New Global.System.Data.DataColumn("ProvisionsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsDisclosure)
            Me.columnOperationalProvisionsOther = New Global.System.Data.DataColumn("OperationalProvisionsOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationalProvisionsOther)
            Me.columnNotOperationalProvisionsOther = New Global.System.Data.DataColumn("NotOperationalProvisionsOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotOperationalProvisionsOther)
            ' The same case split as the non-controlling column applies: the column is named
            ' "LiabilitiesNoncurrentDisclosure" while the field and the row property use
            ' "NonCurrent".
            Me.columnLiabilitiesNonCurrentDisclosure = New Global.System.Data.DataColumn("LiabilitiesNoncurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "LiabilitiesNonCurrentDisclosure")
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "LiabilitiesNonCurrentDisclosureColumn")
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnLiabilitiesNonCurrentDisclosure")
            Me.columnLiabilitiesNonCurrentDisclosure.ExtendedProperties.Add("Generator_UserColumnName", "LiabilitiesNoncurrentDisclosure")
            ' This column takes ordinal 34, matching the 35th argument of the add method.
            MyBase.Columns.Add(Me.columnLiabilitiesNonCurrentDisclosure)
            Me.columnLiabilitiesCurrentDisclosure = New Global.System.Data.DataColumn("LiabilitiesCurrentDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesCurrentDisclosure)
            Me.columnFinancialInstrumentsDisclosure = New Global.System.Data.DataColumn("FinancialInstrumentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialInstrumentsDisclosure)
            Me.columnContingentLiabilitiesDisclosure = New Global.System.Data.DataColumn("ContingentLiabilitiesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesDisclosure)
            Me.columnContingentLiabilitiesLiabilityClaim = New Global.System.Data.DataColumn("ContingentLiabilitiesLiabilityClaim", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesLiabilityClaim)
            Me.columnContingentLiabilitiesPurchaseCommitments = New Global.System.Data.DataColumn("ContingentLiabilitiesPurchaseCommitments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesPurchaseCommitments)
            Me.columnContingentLiabilitiesGuarantees = New Global.System.Data.DataColumn("ContingentLiabilitiesGuarantees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesGuarantees)
            Me.columnInventoriesPurchaseCommitments = New Global.System.Data.DataColumn("InventoriesPurchaseCommitments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesPurchaseCommitments)
            Me.columnArrangementsNotCompletedDisclosure = New Global.System.Data.DataColumn("ArrangementsNotCompletedDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArrangementsNotCompletedDisclosure)
            Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure = New Global.System.Data.DataColumn("DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure)
            Me.columnRentalObligationDisclosure = New Global.System.Data.DataColumn("RentalObligationDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentalObligationDisclosure)
            Me.columnRentContracts = New Global.System.Data.DataColumn("RentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentContracts)
            Me.columnOperatingLeasesCommitmentsDisclosure = New Global.System.Data.DataColumn("OperatingLeasesCommitmentsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingLeasesCommitmentsDisclosure)
            Me.columnContractsOperatingLease = New Global.System.Data.DataColumn("ContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractsOperatingLease)
            Me.columnNumberOperatingLeaseContracts = New Global.System.Data.DataColumn("NumberOperatingLeaseContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOperatingLeaseContracts)
            Me.columnMultiannualFinancialLiabilitiesOtherDisclosure = New Global.System.Data.DataColumn("MultiannualFinancialLiabilitiesOtherDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMultiannualFinancialLiabilitiesOtherDisclosure)
            Me.columnContingentAssetsDisclosure = New Global.System.Data.DataColumn("ContingentAssetsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsDisclosure)
            Me.columnContingentLiabilitiesOther = New Global.System.Data.DataColumn("ContingentLiabilitiesOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentLiabilitiesOther)
            ' The eight columns from TradeReceivablesThirtyDays through
            ' TradePayablesAboveNinetyDays take the last ordinals, 52 to 59, and each of them gets
            ' a "0" default below.
            Me.columnTradeReceivablesThirtyDays = New Global.System.Data.DataColumn("TradeReceivablesThirtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesThirtyDays)
            Me.columnTradeReceivablesSixtyDays = New Global.System.Data.DataColumn("TradeReceivablesSixtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesSixtyDays)
            Me.columnTradeReceivablesNinetyDays = New Global.System.Data.DataColumn("TradeReceivablesNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesNinetyDays)
            Me.columnTradeReceivablesAboveNinetyDays = New Global.System.Data.DataColumn("TradeReceivablesAboveNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradeReceivablesAboveNinetyDays)
            Me.columnTradePayablesThirtyDays = New Global.System.Data.DataColumn("TradePayablesThirtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesThirtyDays)
            Me.columnTradePayablesSixtyDays = New Global.System.Data.DataColumn("TradePayablesSixtyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesSixtyDays)
            Me.columnTradePayablesNinetyDays = New Global.System.Data.DataColumn("TradePayablesNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesNinetyDays)
            Me.columnTradePayablesAboveNinetyDays = New Global.System.Data.DataColumn("TradePayablesAboveNinetyDays", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTradePayablesAboveNinetyDays)
            ' Defaults are assigned only after all columns exist. They apply to rows that NewRow
            ' creates from now on and do not rewrite rows already in the table. CType("0",String)
            ' leaves the literal unchanged, so the default is the text "0", not a number, and code
            ' that adds these values up has to parse them first.
            Me.columnConstructionInProgress.DefaultValue = CType("0",String)
            Me.columnPrepaymentsOfPropertyPlantAndEquipment.DefaultValue = CType("0",String)
            Me.columnSecuritiesOtherNotListedOnStockMarket.DefaultValue = CType("0",String)
            Me.columnSecuritiesOtherListedOnStockMarket.DefaultValue = CType("0",String)
            Me.columnProvisionUnmarketableInventories.DefaultValue = CType("0",String)
            ' This is the only ...Disclosure column that gets a default. A fresh row therefore
            ' reads "0" here but DBNull in ReceivablesDisclosure, and code that checks for missing
            ' values must handle both forms.
            Me.columnReceivablesMaturityExceedingOneYearDisclosure.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesNominal.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesIntercompany.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesProvisionBadDebts.DefaultValue = CType("0",String)
            ' The share columns start at "0" rather than DBNull. A test such as IsDBNull on a
            ' fresh row is false for them unless a caller stores DBNull explicitly.
            Me.columnOrdinaryShares.DefaultValue = CType("0",String)
            Me.columnPriorityShares.DefaultValue = CType("0",String)
            Me.columnPreferentShares.DefaultValue = CType("0",String)
            Me.columnDividendExceptParticipatingInterestDividend.DefaultValue = CType("0",String)
            Me.columnPrivateIntakesAndDepositsNaturalPersons.DefaultValue = CType("0",String)
            Me.columnOperationalProvisionsOther.DefaultValue = CType("0",String)
            Me.columnNotOperationalProvisionsOther.DefaultValue = CType("0",String)
            Me.columnRentContracts.DefaultValue = CType("0",String)
            Me.columnContractsOperatingLease.DefaultValue = CType("0",String)
            ' NumberOperatingLeaseContracts holds text like every other column, so its default is
            ' also the string "0".
            Me.columnNumberOperatingLeaseContracts.DefaultValue = CType("0",String)
            Me.columnContingentLiabilitiesOther.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesThirtyDays.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesSixtyDays.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesNinetyDays.DefaultValue = CType("0",String)
            Me.columnTradeReceivablesAboveNinetyDays.DefaultValue = CType("0",String)
            Me.columnTradePayablesThirtyDays.DefaultValue = CType("0",String)
            Me.columnTradePayablesSixtyDays.DefaultValue = CType("0",String)
            Me.columnTradePayablesNinetyDays.DefaultValue = CType("0",String)
            ' This is the last default; the 32 columns not listed from here up keep DBNull as
            ' their DefaultValue. A column added to InitClass needs its own line here if it should
            ' start at "0".
            Me.columnTradePayablesAboveNinetyDays.DefaultValue = CType("0",String)
        End Sub
        
        ''' <summary>
        ''' Returns a new row of this table's typed row class that already carries the defaults but
        ''' is not attached. It stays Detached until it is passed to Rows.Add and never appears in
        ''' the table otherwise. Unlike AddvirtualPMdtToelichtingBalansRow, this lets the caller set
        ''' columns one at a time and choose when to add the row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansRow() As virtualPMdtToelichtingBalansRow
            ' The CType has the same requirement as in the add method: NewRow must produce a row
            ' of the typed row class, or an InvalidCastException is thrown.
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansRow)
        End Function
        
    End Class
    
End Class
End Namespace
