Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnEntityName = MyBase.Columns("EntityName")
            Me.columnEntityLocation = MyBase.Columns("EntityLocation")
            Me.columnRegistrationChamberOfCommerce = MyBase.Columns("RegistrationChamberOfCommerce")
            Me.columnEntityInterestInShareCapital = MyBase.Columns("EntityInterestInShareCapital")
            Me.columnEntityLiabilityDisclosure = MyBase.Columns("EntityLiabilityDisclosure")
            Me.columnEntityReasonNonConsolidation = MyBase.Columns("EntityReasonNonConsolidation")
            Me.columnEntityAdditionalDisclosure = MyBase.Columns("EntityAdditionalDisclosure")
            Me.columnEntityAccumulatedLosses = MyBase.Columns("EntityAccumulatedLosses")
            Me.columnEntityReasonDeviationNetAssetValueMethod = MyBase.Columns("EntityReasonDeviationNetAssetValueMethod")
            Me.columnEquityBusinessNaturalPerson = MyBase.Columns("EquityBusinessNaturalPerson")
            Me.columnbank_PartnerName = MyBase.Columns("bank_PartnerName")
            Me.columnObjectSecurities = MyBase.Columns("ObjectSecurities")
            Me.columnRankSecurities = MyBase.Columns("RankSecurities")
            Me.columnValueSecurities = MyBase.Columns("ValueSecurities")
            Me.columnSecuritiesDescription = MyBase.Columns("SecuritiesDescription")
            Me.columnObjectIdentificationRentContracts = MyBase.Columns("ObjectIdentificationRentContracts")
            Me.columnMaturityInMonthsRentContracts = MyBase.Columns("MaturityInMonthsRentContracts")
            Me.columnClosingDateRentContracts = MyBase.Columns("ClosingDateRentContracts")
            Me.columnRentCostsYearlyRentContracts = MyBase.Columns("RentCostsYearlyRentContracts")
            Me.columnNameCompany = MyBase.Columns("NameCompany")
            Me.columnMaturityInMonthsContractsOperatingLease = MyBase.Columns("MaturityInMonthsContractsOperatingLease")
            Me.columnObligatoryLeaseContractYearly = MyBase.Columns("ObligatoryLeaseContractYearly")
            Me.columnClosingDateContractsOperatingLease = MyBase.Columns("ClosingDateContractsOperatingLease")
            Me.columnContingentAssetsNature = MyBase.Columns("ContingentAssetsNature")
            Me.columnContingentAssetsFinancialImpact = MyBase.Columns("ContingentAssetsFinancialImpact")
            Me.columnContingentAssetsInformationPracticallyNotFeasible = MyBase.Columns("ContingentAssetsInformationPracticallyNotFeasible")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnEntityName = New Global.System.Data.DataColumn("EntityName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityName)
            Me.columnEntityLocation = New Global.System.Data.DataColumn("EntityLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityLocation)
            Me.columnRegistrationChamberOfCommerce = New Global.System.Data.DataColumn("RegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegistrationChamberOfCommerce)
            Me.columnEntityInterestInShareCapital = New Global.System.Data.DataColumn("EntityInterestInShareCapital", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityInterestInShareCapital)
            Me.columnEntityLiabilityDisclosure = New Global.System.Data.DataColumn("EntityLiabilityDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityLiabilityDisclosure)
            Me.columnEntityReasonNonConsolidation = New Global.System.Data.DataColumn("EntityReasonNonConsolidation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonNonConsolidation)
            Me.columnEntityAdditionalDisclosure = New Global.System.Data.DataColumn("EntityAdditionalDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityAdditionalDisclosure)
            Me.columnEntityAccumulatedLosses = New Global.System.Data.DataColumn("EntityAccumulatedLosses", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityAccumulatedLosses)
            Me.columnEntityReasonDeviationNetAssetValueMethod = New Global.System.Data.DataColumn("EntityReasonDeviationNetAssetValueMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntityReasonDeviationNetAssetValueMethod)
            Me.columnEquityBusinessNaturalPerson = New Global.System.Data.DataColumn("EquityBusinessNaturalPerson", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityBusinessNaturalPerson)
            Me.columnbank_PartnerName = New Global.System.Data.DataColumn("bank_PartnerName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbank_PartnerName)
            Me.columnObjectSecurities = New Global.System.Data.DataColumn("ObjectSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectSecurities)
            Me.columnRankSecurities = New Global.System.Data.DataColumn("RankSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRankSecurities)
            Me.columnValueSecurities = New Global.System.Data.DataColumn("ValueSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValueSecurities)
            Me.columnSecuritiesDescription = New Global.System.Data.DataColumn("SecuritiesDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecuritiesDescription)
            Me.columnObjectIdentificationRentContracts = New Global.System.Data.DataColumn("ObjectIdentificationRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectIdentificationRentContracts)
            Me.columnMaturityInMonthsRentContracts = New Global.System.Data.DataColumn("MaturityInMonthsRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsRentContracts)
            Me.columnClosingDateRentContracts = New Global.System.Data.DataColumn("ClosingDateRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateRentContracts)
            Me.columnRentCostsYearlyRentContracts = New Global.System.Data.DataColumn("RentCostsYearlyRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentCostsYearlyRentContracts)
            Me.columnNameCompany = New Global.System.Data.DataColumn("NameCompany", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameCompany)
            Me.columnMaturityInMonthsContractsOperatingLease = New Global.System.Data.DataColumn("MaturityInMonthsContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsContractsOperatingLease)
            Me.columnObligatoryLeaseContractYearly = New Global.System.Data.DataColumn("ObligatoryLeaseContractYearly", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObligatoryLeaseContractYearly)
            Me.columnClosingDateContractsOperatingLease = New Global.System.Data.DataColumn("ClosingDateContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateContractsOperatingLease)
            Me.columnContingentAssetsNature = New Global.System.Data.DataColumn("ContingentAssetsNature", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsNature)
            Me.columnContingentAssetsFinancialImpact = New Global.System.Data.DataColumn("ContingentAssetsFinancialImpact", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsFinancialImpact)
            Me.columnContingentAssetsInformationPracticallyNotFeasible = New Global.System.Data.DataColumn("ContingentAssetsInformationPracticallyNotFeasible", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContingentAssetsInformationPracticallyNotFeasible)
            Me.columnEntityInterestInShareCapital.DefaultValue = CType("0",String)
            Me.columnEntityAccumulatedLosses.DefaultValue = CType("0",String)
            Me.columnEquityBusinessNaturalPerson.DefaultValue = CType("0",String)
            Me.columnRankSecurities.DefaultValue = CType("0",String)
            Me.columnValueSecurities.DefaultValue = CType("0",String)
            Me.columnMaturityInMonthsRentContracts.DefaultValue = CType("0",String)
            Me.columnRentCostsYearlyRentContracts.DefaultValue = CType("0",String)
            Me.columnMaturityInMonthsContractsOperatingLease.DefaultValue = CType("0",String)
            Me.columnObligatoryLeaseContractYearly.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow() As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2010 = New DataSetKredietrapportage2010()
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
            attribute2.FixedValue = "virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class virtualPMdtKredietRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtKrediet As virtualPMdtKredietDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtKrediet = CType(Me.Table,virtualPMdtKredietDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlgemeenBuitenlandsAdres() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.AlgemeenBuitenlandsAdresColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlgemeenBuitenlandsAdres' in table 'virtualPMdtKrediet' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.AlgemeenBuitenlandsAdresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GrondslagenGoodwillMeerDan5Jaar() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.GrondslagenGoodwillMeerDan5JaarColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrondslagenGoodwillMeerDan5Jaar' in table 'virtualPMdtKredie"& _ 
                            "t' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.GrondslagenGoodwillMeerDan5JaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GrondslagenMvaWilleKeurigeAfschrijving() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.GrondslagenMvaWilleKeurigeAfschrijvingColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrondslagenMvaWilleKeurigeAfschrijving' in table 'virtualPMdtK"& _ 
                            "rediet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.GrondslagenMvaWilleKeurigeAfschrijvingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OverigeGegevensVerklaring() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.OverigeGegevensVerklaringColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OverigeGegevensVerklaring' in table 'virtualPMdtKrediet' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.OverigeGegevensVerklaringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixJaar() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixJaarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixJaar' in table 'virtualPMdtKrediet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixJaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixPeriode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixPeriode' in table 'virtualPMdtKrediet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixJaarVorig() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixJaarVorigColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixJaarVorig' in table 'virtualPMdtKrediet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixJaarVorigColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixPeriodeVorig() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeVorigColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixPeriodeVorig' in table 'virtualPMdtKrediet' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeVorigColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlgemeenKvknummer() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.AlgemeenKvknummerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlgemeenKvknummer' in table 'virtualPMdtKrediet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.AlgemeenKvknummerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RechtsvormGewijzigdVorigePeriodeNogNiet() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.RechtsvormGewijzigdVorigePeriodeNogNietColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RechtsvormGewijzigdVorigePeriodeNogNiet' in table 'virtualPMdt"& _ 
                            "Krediet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.RechtsvormGewijzigdVorigePeriodeNogNietColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsAlgemeenBuitenlandsAdresNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtKrediet.AlgemeenBuitenlandsAdresColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetAlgemeenBuitenlandsAdresNull()
            Me(Me.tablevirtualPMdtKrediet.AlgemeenBuitenlandsAdresColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsGrondslagenGoodwillMeerDan5JaarNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtKrediet.GrondslagenGoodwillMeerDan5JaarColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetGrondslagenGoodwillMeerDan5JaarNull()
            Me(Me.tablevirtualPMdtKrediet.GrondslagenGoodwillMeerDan5JaarColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsGrondslagenMvaWilleKeurigeAfschrijvingNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtKrediet.GrondslagenMvaWilleKeurigeAfschrijvingColumn)
        End Function
        
    End Class
    
End Class
End Namespace
