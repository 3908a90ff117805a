Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtGrondslagenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function AddvirtualPMdtGrondslagenRow( _
                    ByVal GeneralPolicies As String,  _
                    ByVal GeneralPoliciesLayoutOtherPresentationAspects As String,  _
                    ByVal ForeignCurrencyTranslationPolicy As String,  _
                    ByVal ChangeAccountingPolicies As String,  _
                    ByVal ChangeAccountingEstimates As String,  _
                    ByVal AccountingPoliciesBalanceSheet As String,  _
                    ByVal AssetsPolicy As String,  _
                    ByVal AssetsNoncurrentPolicy As String,  _
                    ByVal IntangibleAssetsPolicy As String,  _
                    ByVal PropertyPlantEquipmentPolicy As String,  _
                    ByVal FinancialAssetsPolicy As String,  _
                    ByVal AssetsCurrentPolicy As String,  _
                    ByVal ConstructionContractsPolicy As String,  _
                    ByVal InventoriesPolicy As String,  _
                    ByVal ReceivablesPolicy As String,  _
                    ByVal AccruedIncomePolicy As String,  _
                    ByVal SecuritiesPolicy As String,  _
                    ByVal CashAndCashEquivalentsPolicy As String,  _
                    ByVal EquityAndLiabilitiesPolicy As String,  _
                    ByVal EquityPolicy As String,  _
                    ByVal ProvisionsPolicy As String,  _
                    ByVal ProvisionPensionObligationsDescription As String,  _
                    ByVal ProvisionPensionObligationsValuationMethods As String,  _
                    ByVal ProvisionPensionObligationsActuarialAssumptions As String,  _
                    ByVal LiabilitiesNonCurrentPolicy As String,  _
                    ByVal LiabilitiesCurrentPolicy As String,  _
                    ByVal AccountingPoliciesIncomeStatement As String,  _
                    ByVal OperatingIncomePolicy As String,  _
                    ByVal OperatingExpensesPolicy As String,  _
                    ByVal ShareInResultsParticipatingInterestsPolicy As String,  _
                    ByVal ExtraordinaryIncomePolicy As String,  _
                    ByVal ExtraordinaryExpensesPolicy As String) As virtualPMdtGrondslagenRow
            Dim rowvirtualPMdtGrondslagenRow As virtualPMdtGrondslagenRow = CType(Me.NewRow,virtualPMdtGrondslagenRow)
            Dim columnValuesArray() As Object = New Object() {GeneralPolicies, GeneralPoliciesLayoutOtherPresentationAspects, ForeignCurrencyTranslationPolicy, ChangeAccountingPolicies, ChangeAccountingEstimates, AccountingPoliciesBalanceSheet, AssetsPolicy, AssetsNoncurrentPolicy, IntangibleAssetsPolicy, PropertyPlantEquipmentPolicy, FinancialAssetsPolicy, AssetsCurrentPolicy, ConstructionContractsPolicy, InventoriesPolicy, ReceivablesPolicy, AccruedIncomePolicy, SecuritiesPolicy, CashAndCashEquivalentsPolicy, EquityAndLiabilitiesPolicy, EquityPolicy, ProvisionsPolicy, ProvisionPensionObligationsDescription, ProvisionPensionObligationsValuationMethods, ProvisionPensionObligationsActuarialAssumptions, LiabilitiesNonCurrentPolicy, LiabilitiesCurrentPolicy, AccountingPoliciesIncomeStatement, OperatingIncomePolicy, OperatingExpensesPolicy, ShareInResultsParticipatingInterestsPolicy, ExtraordinaryIncomePolicy, ExtraordinaryExpensesPolicy}
            rowvirtualPMdtGrondslagenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtGrondslagenRow)
            Return rowvirtualPMdtGrondslagenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtGrondslagenDataTable = CType(MyBase.Clone,virtualPMdtGrondslagenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtGrondslagenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGeneralPolicies = MyBase.Columns("GeneralPolicies")
            Me.columnGeneralPoliciesLayoutOtherPresentationAspects = MyBase.Columns("GeneralPoliciesLayoutOtherPresentationAspects")
            Me.columnForeignCurrencyTranslationPolicy = MyBase.Columns("ForeignCurrencyTranslationPolicy")
            Me.columnChangeAccountingPolicies = MyBase.Columns("ChangeAccountingPolicies")
            Me.columnChangeAccountingEstimates = MyBase.Columns("ChangeAccountingEstimates")
            Me.columnAccountingPoliciesBalanceSheet = MyBase.Columns("AccountingPoliciesBalanceSheet")
            Me.columnAssetsPolicy = MyBase.Columns("AssetsPolicy")
            Me.columnAssetsNoncurrentPolicy = MyBase.Columns("AssetsNoncurrentPolicy")
            Me.columnIntangibleAssetsPolicy = MyBase.Columns("IntangibleAssetsPolicy")
            Me.columnPropertyPlantEquipmentPolicy = MyBase.Columns("PropertyPlantEquipmentPolicy")
            Me.columnFinancialAssetsPolicy = MyBase.Columns("FinancialAssetsPolicy")
            Me.columnAssetsCurrentPolicy = MyBase.Columns("AssetsCurrentPolicy")
            Me.columnConstructionContractsPolicy = MyBase.Columns("ConstructionContractsPolicy")
            Me.columnInventoriesPolicy = MyBase.Columns("InventoriesPolicy")
            Me.columnReceivablesPolicy = MyBase.Columns("ReceivablesPolicy")
            Me.columnAccruedIncomePolicy = MyBase.Columns("AccruedIncomePolicy")
            Me.columnSecuritiesPolicy = MyBase.Columns("SecuritiesPolicy")
            Me.columnCashAndCashEquivalentsPolicy = MyBase.Columns("CashAndCashEquivalentsPolicy")
            Me.columnEquityAndLiabilitiesPolicy = MyBase.Columns("EquityAndLiabilitiesPolicy")
            Me.columnEquityPolicy = MyBase.Columns("EquityPolicy")
            Me.columnProvisionsPolicy = MyBase.Columns("ProvisionsPolicy")
            Me.columnProvisionPensionObligationsDescription = MyBase.Columns("ProvisionPensionObligationsDescription")
            Me.columnProvisionPensionObligationsValuationMethods = MyBase.Columns("ProvisionPensionObligationsValuationMethods")
            Me.columnProvisionPensionObligationsActuarialAssumptions = MyBase.Columns("ProvisionPensionObligationsActuarialAssumptions")
            Me.columnLiabilitiesNonCurrentPolicy = MyBase.Columns("LiabilitiesNoncurrentPolicy")
            Me.columnLiabilitiesCurrentPolicy = MyBase.Columns("LiabilitiesCurrentPolicy")
            Me.columnAccountingPoliciesIncomeStatement = MyBase.Columns("AccountingPoliciesIncomeStatement")
            Me.columnOperatingIncomePolicy = MyBase.Columns("OperatingIncomePolicy")
            Me.columnOperatingExpensesPolicy = MyBase.Columns("OperatingExpensesPolicy")
            Me.columnShareInResultsParticipatingInterestsPolicy = MyBase.Columns("ShareInResultsParticipatingInterestsPolicy")
            Me.columnExtraordinaryIncomePolicy = MyBase.Columns("ExtraordinaryIncomePolicy")
            Me.columnExtraordinaryExpensesPolicy = MyBase.Columns("ExtraordinaryExpensesPolicy")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGeneralPolicies = New Global.System.Data.DataColumn("GeneralPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneralPolicies)
            Me.columnGeneralPoliciesLayoutOtherPresentationAspects = New Global.System.Data.DataColumn("GeneralPoliciesLayoutOtherPresentationAspects", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneralPoliciesLayoutOtherPresentationAspects)
            Me.columnForeignCurrencyTranslationPolicy = New Global.System.Data.DataColumn("ForeignCurrencyTranslationPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForeignCurrencyTranslationPolicy)
            Me.columnChangeAccountingPolicies = New Global.System.Data.DataColumn("ChangeAccountingPolicies", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPolicies)
            Me.columnChangeAccountingEstimates = New Global.System.Data.DataColumn("ChangeAccountingEstimates", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingEstimates)
            Me.columnAccountingPoliciesBalanceSheet = New Global.System.Data.DataColumn("AccountingPoliciesBalanceSheet", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountingPoliciesBalanceSheet)
            Me.columnAssetsPolicy = New Global.System.Data.DataColumn("AssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssetsPolicy)
            Me.columnAssetsNoncurrentPolicy = New Global.System.Data.DataColumn("AssetsNoncurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssetsNoncurrentPolicy)
            Me.columnIntangibleAssetsPolicy = New Global.System.Data.DataColumn("IntangibleAssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntangibleAssetsPolicy)
            Me.columnPropertyPlantEquipmentPolicy = New Global.System.Data.DataColumn("PropertyPlantEquipmentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPropertyPlantEquipmentPolicy)
            Me.columnFinancialAssetsPolicy = New Global.System.Data.DataColumn("FinancialAssetsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialAssetsPolicy)
            Me.columnAssetsCurrentPolicy = New Global.System.Data.DataColumn("AssetsCurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssetsCurrentPolicy)
            Me.columnConstructionContractsPolicy = New Global.System.Data.DataColumn("ConstructionContractsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConstructionContractsPolicy)
            Me.columnInventoriesPolicy = New Global.System.Data.DataColumn("InventoriesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoriesPolicy)
            Me.columnReceivablesPolicy = New Global.System.Data.DataColumn("ReceivablesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceivablesPolicy)
            Me.columnAccruedIncomePolicy = New Global.System.Data.DataColumn("AccruedIncomePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccruedIncomePolicy)
            Me.columnSecuritiesPolicy = New Global.System.Data.DataColumn("SecuritiesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesPolicy)
            Me.columnCashAndCashEquivalentsPolicy = New Global.System.Data.DataColumn("CashAndCashEquivalentsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCashAndCashEquivalentsPolicy)
            Me.columnEquityAndLiabilitiesPolicy = New Global.System.Data.DataColumn("EquityAndLiabilitiesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityAndLiabilitiesPolicy)
            Me.columnEquityPolicy = New Global.System.Data.DataColumn("EquityPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityPolicy)
            Me.columnProvisionsPolicy = New Global.System.Data.DataColumn("ProvisionsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsPolicy)
            Me.columnProvisionPensionObligationsDescription = New Global.System.Data.DataColumn("ProvisionPensionObligationsDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionPensionObligationsDescription)
            Me.columnProvisionPensionObligationsValuationMethods = New Global.System.Data.DataColumn("ProvisionPensionObligationsValuationMethods", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionPensionObligationsValuationMethods)
            Me.columnProvisionPensionObligationsActuarialAssumptions = New Global.System.Data.DataColumn("ProvisionPensionObligationsActuarialAssumptions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionPensionObligationsActuarialAssumptions)
            Me.columnLiabilitiesNonCurrentPolicy = New Global.System.Data.DataColumn("LiabilitiesNoncurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnLiabilitiesNonCurrentPolicy.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "LiabilitiesNonCurrentPolicy")
            Me.columnLiabilitiesNonCurrentPolicy.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "LiabilitiesNonCurrentPolicyColumn")
            Me.columnLiabilitiesNonCurrentPolicy.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnLiabilitiesNonCurrentPolicy")
            Me.columnLiabilitiesNonCurrentPolicy.ExtendedProperties.Add("Generator_UserColumnName", "LiabilitiesNoncurrentPolicy")
            MyBase.Columns.Add(Me.columnLiabilitiesNonCurrentPolicy)
            Me.columnLiabilitiesCurrentPolicy = New Global.System.Data.DataColumn("LiabilitiesCurrentPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLiabilitiesCurrentPolicy)
            Me.columnAccountingPoliciesIncomeStatement = New Global.System.Data.DataColumn("AccountingPoliciesIncomeStatement", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountingPoliciesIncomeStatement)
            Me.columnOperatingIncomePolicy = New Global.System.Data.DataColumn("OperatingIncomePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingIncomePolicy)
            Me.columnOperatingExpensesPolicy = New Global.System.Data.DataColumn("OperatingExpensesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatingExpensesPolicy)
            Me.columnShareInResultsParticipatingInterestsPolicy = New Global.System.Data.DataColumn("ShareInResultsParticipatingInterestsPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShareInResultsParticipatingInterestsPolicy)
            Me.columnExtraordinaryIncomePolicy = New Global.System.Data.DataColumn("ExtraordinaryIncomePolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryIncomePolicy)
            Me.columnExtraordinaryExpensesPolicy = New Global.System.Data.DataColumn("ExtraordinaryExpensesPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExtraordinaryExpensesPolicy)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtGrondslagenRow() As virtualPMdtGrondslagenRow
            Return CType(Me.NewRow,virtualPMdtGrondslagenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtGrondslagenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtGrondslagenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent virtualPMdtGrondslagenRowChanged(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent virtualPMdtGrondslagenRowChanging(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent virtualPMdtGrondslagenRowDeleted(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent virtualPMdtGrondslagenRowDeleting(Me, New virtualPMdtGrondslagenRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtGrondslagenRow(ByVal row As virtualPMdtGrondslagenRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2012 = New DataSetKredietrapportage2012()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "virtualPMdtGrondslagenDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)
        
        Private columnIntangibleAssetsDisclosure As Global.System.Data.DataColumn
        
        Private columnIntangibleAssetsLimitedOwnership As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentDisclosure As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentLimitedOwnership As Global.System.Data.DataColumn
        
        Private columnConstructionInProgress As Global.System.Data.DataColumn
        
        Private columnPrepaymentsOfPropertyPlantAndEquipment As Global.System.Data.DataColumn
        
        Private columnFinancialAssetsDisclosure As Global.System.Data.DataColumn
        
        Private columnParticipatingInterestsDisclosure As Global.System.Data.DataColumn
        
        Private columnSecuritiesOtherNotListedOnStockMarket As Global.System.Data.DataColumn
        
        Private columnSecuritiesOtherListedOnStockMarket As Global.System.Data.DataColumn
        
        Private columnConstructionContractsDisclosure As Global.System.Data.DataColumn
        
        Private columnInventoriesDisclosure As Global.System.Data.DataColumn
        
        Private columnProvisionUnmarketableInventories As Global.System.Data.DataColumn
        
        Private columnInventoriesInterestCapitalisedDuringPeriod As Global.System.Data.DataColumn
        
        Private columnReceivablesDisclosure As Global.System.Data.DataColumn
        
        Private columnReceivablesMaturityExceedingOneYearDisclosure As Global.System.Data.DataColumn
        
        Private columnAccruedIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesNominal As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesIntercompany As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesProvisionBadDebts As Global.System.Data.DataColumn
        
        Private columnSecuritiesDisclosure As Global.System.Data.DataColumn
        
        Private columnCashAndCashEquivalentsDisclosure As Global.System.Data.DataColumn
        
        Private columnEquityDisclosure As Global.System.Data.DataColumn
        
        Private columnEquityWithheldPartResult As Global.System.Data.DataColumn
        
        Private columnNonControllingInterestDisclosure As Global.System.Data.DataColumn
        
        Private columnEquityGroupDisclosure As Global.System.Data.DataColumn
        
        Private columnOrdinaryShares As Global.System.Data.DataColumn
        
        Private columnPriorityShares As Global.System.Data.DataColumn
        
        Private columnPreferentShares As Global.System.Data.DataColumn
        
        Private columnDividendExceptParticipatingInterestDividend As Global.System.Data.DataColumn
        
        Private columnPrivateIntakesAndDepositsNaturalPersons As Global.System.Data.DataColumn
        
        Private columnProvisionsDisclosure As Global.System.Data.DataColumn
        
        Private columnOperationalProvisionsOther As Global.System.Data.DataColumn
        
        Private columnNotOperationalProvisionsOther As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrentDisclosure As Global.System.Data.DataColumn
        
        Private columnLiabilitiesCurrentDisclosure As Global.System.Data.DataColumn
        
        Private columnFinancialInstrumentsDisclosure As Global.System.Data.DataColumn
        
        Private columnContingentLiabilitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnContingentLiabilitiesLiabilityClaim As Global.System.Data.DataColumn
        
        Private columnContingentLiabilitiesPurchaseCommitments As Global.System.Data.DataColumn
        
        Private columnContingentLiabilitiesGuarantees As Global.System.Data.DataColumn
        
        Private columnInventoriesPurchaseCommitments As Global.System.Data.DataColumn
        
        Private columnArrangementsNotCompletedDisclosure As Global.System.Data.DataColumn
        
        Private columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As Global.System.Data.DataColumn
        
        Private columnRentalObligationDisclosure As Global.System.Data.DataColumn
        
        Private columnRentContracts As Global.System.Data.DataColumn
        
        Private columnOperatingLeasesCommitmentsDisclosure As Global.System.Data.DataColumn
        
        Private columnContractsOperatingLease As Global.System.Data.DataColumn
        
        Private columnNumberOperatingLeaseContracts As Global.System.Data.DataColumn
        
        Private columnMultiannualFinancialLiabilitiesOtherDisclosure As Global.System.Data.DataColumn
        
        Private columnContingentAssetsDisclosure As Global.System.Data.DataColumn
        
        Private columnContingentLiabilitiesOther As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesThirtyDays As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesSixtyDays As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesNinetyDays As Global.System.Data.DataColumn
        
        Private columnTradeReceivablesAboveNinetyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesThirtyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesSixtyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesNinetyDays As Global.System.Data.DataColumn
        
        Private columnTradePayablesAboveNinetyDays As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalans"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowChanging As virtualPMdtToelichtingBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowChanged As virtualPMdtToelichtingBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowDeleting As virtualPMdtToelichtingBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansRowDeleted As virtualPMdtToelichtingBalansRowChangeEventHandler
    End Class
    
End Class
End Namespace
