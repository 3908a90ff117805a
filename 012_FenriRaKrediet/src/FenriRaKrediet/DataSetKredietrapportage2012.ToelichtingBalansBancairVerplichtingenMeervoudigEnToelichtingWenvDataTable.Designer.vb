Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnGUID As Global.System.Data.DataColumn
        
        Private columnIsVorigePeriode As Global.System.Data.DataColumn
        
        Private columnIdentificationNumberPayables As Global.System.Data.DataColumn
        
        Private columnBalanceSheetValuePayables As Global.System.Data.DataColumn
        
        Private columnNameCounterpartyPayables As Global.System.Data.DataColumn
        
        Private columnRedemptionYearlyPayables As Global.System.Data.DataColumn
        
        Private columnInterestRatePayablesIndicator As Global.System.Data.DataColumn
        
        Private columnInterestRateYearlyPayablesPercentage As Global.System.Data.DataColumn
        
        Private columnSecurityPayables As Global.System.Data.DataColumn
        
        Private columnCapitalSumBorrowingArrangements As Global.System.Data.DataColumn
        
        Private columnFixedMaturityPayablesIndicator As Global.System.Data.DataColumn
        
        Private columnOriginalMaturityInMonthsBorrowingArrangements As Global.System.Data.DataColumn
        
        Private columnNominalCreditLimit As Global.System.Data.DataColumn
        
        Private columnAdditionalCreditLimit As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeleted As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow( _
                    ByVal ID As String,  _
                    ByVal GUID As String,  _
                    ByVal IsVorigePeriode As Boolean,  _
                    ByVal IdentificationNumberPayables As String,  _
                    ByVal BalanceSheetValuePayables As String,  _
                    ByVal NameCounterpartyPayables As String,  _
                    ByVal RedemptionYearlyPayables As String,  _
                    ByVal InterestRatePayablesIndicator As Boolean,  _
                    ByVal InterestRateYearlyPayablesPercentage As String,  _
                    ByVal SecurityPayables As Boolean,  _
                    ByVal CapitalSumBorrowingArrangements As String,  _
                    ByVal FixedMaturityPayablesIndicator As Boolean,  _
                    ByVal OriginalMaturityInMonthsBorrowingArrangements As String,  _
                    ByVal NominalCreditLimit As String,  _
                    ByVal AdditionalCreditLimit As String) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IsVorigePeriode, IdentificationNumberPayables, BalanceSheetValuePayables, NameCounterpartyPayables, RedemptionYearlyPayables, InterestRatePayablesIndicator, InterestRateYearlyPayablesPercentage, SecurityPayables, CapitalSumBorrowingArrangements, FixedMaturityPayablesIndicator, OriginalMaturityInMonthsBorrowingArrangements, NominalCreditLimit, AdditionalCreditLimit}
            rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Return rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnIsVorigePeriode = MyBase.Columns("IsVorigePeriode")
            Me.columnIdentificationNumberPayables = MyBase.Columns("IdentificationNumberPayables")
            Me.columnBalanceSheetValuePayables = MyBase.Columns("BalanceSheetValuePayables")
            Me.columnNameCounterpartyPayables = MyBase.Columns("NameCounterpartyPayables")
            Me.columnRedemptionYearlyPayables = MyBase.Columns("RedemptionYearlyPayables")
            Me.columnInterestRatePayablesIndicator = MyBase.Columns("InterestRatePayablesIndicator")
            Me.columnInterestRateYearlyPayablesPercentage = MyBase.Columns("InterestRateYearlyPayablesPercentage")
            Me.columnSecurityPayables = MyBase.Columns("SecurityPayables")
            Me.columnCapitalSumBorrowingArrangements = MyBase.Columns("CapitalSumBorrowingArrangements")
            Me.columnFixedMaturityPayablesIndicator = MyBase.Columns("FixedMaturityPayablesIndicator")
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = MyBase.Columns("OriginalMaturityInMonthsBorrowingArrangements")
            Me.columnNominalCreditLimit = MyBase.Columns("NominalCreditLimit")
            Me.columnAdditionalCreditLimit = MyBase.Columns("AdditionalCreditLimit")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIsVorigePeriode = New Global.System.Data.DataColumn("IsVorigePeriode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVorigePeriode)
            Me.columnIdentificationNumberPayables = New Global.System.Data.DataColumn("IdentificationNumberPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberPayables)
            Me.columnBalanceSheetValuePayables = New Global.System.Data.DataColumn("BalanceSheetValuePayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValuePayables)
            Me.columnNameCounterpartyPayables = New Global.System.Data.DataColumn("NameCounterpartyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameCounterpartyPayables)
            Me.columnRedemptionYearlyPayables = New Global.System.Data.DataColumn("RedemptionYearlyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyPayables)
            Me.columnInterestRatePayablesIndicator = New Global.System.Data.DataColumn("InterestRatePayablesIndicator", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRatePayablesIndicator)
            Me.columnInterestRateYearlyPayablesPercentage = New Global.System.Data.DataColumn("InterestRateYearlyPayablesPercentage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyPayablesPercentage)
            Me.columnSecurityPayables = New Global.System.Data.DataColumn("SecurityPayables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityPayables)
            Me.columnCapitalSumBorrowingArrangements = New Global.System.Data.DataColumn("CapitalSumBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalSumBorrowingArrangements)
            Me.columnFixedMaturityPayablesIndicator = New Global.System.Data.DataColumn("FixedMaturityPayablesIndicator", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFixedMaturityPayablesIndicator)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = New Global.System.Data.DataColumn("OriginalMaturityInMonthsBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOriginalMaturityInMonthsBorrowingArrangements)
            Me.columnNominalCreditLimit = New Global.System.Data.DataColumn("NominalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNominalCreditLimit)
            Me.columnAdditionalCreditLimit = New Global.System.Data.DataColumn("AdditionalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdditionalCreditLimit)
            Me.columnIsVorigePeriode.DefaultValue = CType(false,Boolean)
            Me.columnBalanceSheetValuePayables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyPayables.DefaultValue = CType("0",String)
            Me.columnInterestRatePayablesIndicator.DefaultValue = CType(true,Boolean)
            Me.columnInterestRateYearlyPayablesPercentage.DefaultValue = CType("0,00",String)
            Me.columnSecurityPayables.DefaultValue = CType(false,Boolean)
            Me.columnCapitalSumBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnFixedMaturityPayablesIndicator.DefaultValue = CType(true,Boolean)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnNominalCreditLimit.DefaultValue = CType("0",String)
            Me.columnAdditionalCreditLimit.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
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
            attribute2.FixedValue = "virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable"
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
    Partial Public Class virtualPMdtToelichtingWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvRow)
        
        Private columnOperatingIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnRevenuesConstructionContracts As Global.System.Data.DataColumn
        
        Private columnRentalRevenues As Global.System.Data.DataColumn
        
        Private columnRemainingOperatingIncome As Global.System.Data.DataColumn
        
        Private columnPrivateUseOwnBusinessDisclosure As Global.System.Data.DataColumn
        
        Private columnOperatingExpensesDisclosure As Global.System.Data.DataColumn
        
        Private columnOutsourcedWork As Global.System.Data.DataColumn
        
        Private columnExternalCostOther As Global.System.Data.DataColumn
        
        Private columnSalariesAndBenefitsDirectors As Global.System.Data.DataColumn
        
        Private columnWagesAndSalariesEmployees As Global.System.Data.DataColumn
        
        Private columnWagesSalaries As Global.System.Data.DataColumn
        
        Private columnSocialSecurityContributions As Global.System.Data.DataColumn
        
        Private columnPensionCosts As Global.System.Data.DataColumn
        
        Private columnEmployeeBenefitsExpensesOther As Global.System.Data.DataColumn
        
        Private columnAmortisationIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesImmovableProperty As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesMachineriesAndFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnDepreciationsExpensesTransportation As Global.System.Data.DataColumn
        
        Private columnTangibleAssetsOtherDepreciation As Global.System.Data.DataColumn
        
        Private columnDepreciationTangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentTangibleAssets As Global.System.Data.DataColumn
        
        Private columnImpairmentIntangibleAssetsReversal As Global.System.Data.DataColumn
        
        Private columnImpairmentTangibleAssetsReversal As Global.System.Data.DataColumn
        
        Private columnOperationalExpenses As Global.System.Data.DataColumn
        
        Private columnExpensesResearchAndDevelopment As Global.System.Data.DataColumn
        
        Private columnCarAndTransportCosts As Global.System.Data.DataColumn
        
        Private columnOperationalLeaseCosts As Global.System.Data.DataColumn
        
        Private columnAdministrationCosts As Global.System.Data.DataColumn
        
        Private columnRentalCosts As Global.System.Data.DataColumn
        
        Private columnAccommodationCostsOther As Global.System.Data.DataColumn
        
        Private columnSalesRelatedExpenses As Global.System.Data.DataColumn
        
        Private columnFranchiseFee As Global.System.Data.DataColumn
        
        Private columnManagementFee As Global.System.Data.DataColumn
        
        Private columnCostOther As Global.System.Data.DataColumn
        
        Private columnResultBeforeTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnResultOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestIncomeRelatedIncomeDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestExpensesRelatedExpensesDisclosure As Global.System.Data.DataColumn
        
        Private columnInterestExpensesInterestCapitalisedDuringPeriodDisclosure As Global.System.Data.DataColumn
        
        Private columnResultAfterTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn
        
        Private columnResultAfterTaxExtraordinaryItemsDisclosure As Global.System.Data.DataColumn
        
        Private columnResultAttributableNonControllingInterestDisclosure As Global.System.Data.DataColumn
        
        Private columnNetResultAfterTaxDisclosure As Global.System.Data.DataColumn
        
        Private columnTotalResultDisclosure As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingWenv"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OperatingIncomeDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingIncomeDisclosure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RevenuesConstructionContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesConstructionContracts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RentalRevenuesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalRevenues
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RemainingOperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemainingOperatingIncome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PrivateUseOwnBusinessDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateUseOwnBusinessDisclosure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OperatingExpensesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpensesDisclosure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property OutsourcedWorkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutsourcedWork
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ExternalCostOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExternalCostOther
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SalariesAndBenefitsDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalariesAndBenefitsDirectors
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WagesAndSalariesEmployeesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesAndSalariesEmployees
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WagesSalariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesSalaries
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SocialSecurityContributionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSocialSecurityContributions
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
