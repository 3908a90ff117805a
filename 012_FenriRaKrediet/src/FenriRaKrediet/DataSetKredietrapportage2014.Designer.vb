Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2014
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtKredietDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtKredietRow)
        
        Private columnAlgemeenBuitenlandsAdres As Global.System.Data.DataColumn
        
        Private columnAlgemeenPostbusAdres As Global.System.Data.DataColumn
        
        Private columnAlgemeenGrondslagType As Global.System.Data.DataColumn
        
        Private columnTordeLixJaar As Global.System.Data.DataColumn
        
        Private columnTordeLixPeriode As Global.System.Data.DataColumn
        
        Private columnTordeLixJaarVorig As Global.System.Data.DataColumn
        
        Private columnTordeLixPeriodeVorig As Global.System.Data.DataColumn
        
        Private columnTordeLixGrondslagFiscaal As Global.System.Data.DataColumn
        
        Private columnKeuzesGewijzigdMaarVorigePeriodeNogNiet As Global.System.Data.DataColumn
        
        Private columnStartDateForFinancialPeriodVorigePeriode As Global.System.Data.DataColumn
        
        Private columnEndDateForFinancialPeriodVorigePeriode As Global.System.Data.DataColumn
        
        Private columnDocumentCreationDateVorigePeriode As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionStatusVorigePeriode As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionDateVorigePeriode As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesVorigePeriode As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesNetherlandsVorigePeriode As Global.System.Data.DataColumn
        
        Private columnAverageNumberEmployeesAbroadVorigePeriode As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtKredietRowChanged As virtualPMdtKredietRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtKredietRowDeleting As virtualPMdtKredietRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtKredietRowDeleted As virtualPMdtKredietRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtKredietRow(ByVal row As virtualPMdtKredietRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtKredietRow( _
                    ByVal AlgemeenBuitenlandsAdres As Boolean,  _
                    ByVal AlgemeenPostbusAdres As Boolean,  _
                    ByVal AlgemeenGrondslagType As String,  _
                    ByVal TordeLixJaar As String,  _
                    ByVal TordeLixPeriode As String,  _
                    ByVal TordeLixJaarVorig As String,  _
                    ByVal TordeLixPeriodeVorig As String,  _
                    ByVal TordeLixGrondslagFiscaal As Boolean,  _
                    ByVal KeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean,  _
                    ByVal StartDateForFinancialPeriodVorigePeriode As Date,  _
                    ByVal EndDateForFinancialPeriodVorigePeriode As Date,  _
                    ByVal DocumentCreationDateVorigePeriode As Date,  _
                    ByVal DocumentAdoptionStatusVorigePeriode As Boolean,  _
                    ByVal DocumentAdoptionDateVorigePeriode As Date,  _
                    ByVal AverageNumberEmployeesVorigePeriode As String,  _
                    ByVal AverageNumberEmployeesNetherlandsVorigePeriode As String,  _
                    ByVal AverageNumberEmployeesAbroadVorigePeriode As String) As virtualPMdtKredietRow
            Dim rowvirtualPMdtKredietRow As virtualPMdtKredietRow = CType(Me.NewRow,virtualPMdtKredietRow)
            Dim columnValuesArray() As Object = New Object() {AlgemeenBuitenlandsAdres, AlgemeenPostbusAdres, AlgemeenGrondslagType, TordeLixJaar, TordeLixPeriode, TordeLixJaarVorig, TordeLixPeriodeVorig, TordeLixGrondslagFiscaal, KeuzesGewijzigdMaarVorigePeriodeNogNiet, StartDateForFinancialPeriodVorigePeriode, EndDateForFinancialPeriodVorigePeriode, DocumentCreationDateVorigePeriode, DocumentAdoptionStatusVorigePeriode, DocumentAdoptionDateVorigePeriode, AverageNumberEmployeesVorigePeriode, AverageNumberEmployeesNetherlandsVorigePeriode, AverageNumberEmployeesAbroadVorigePeriode}
            rowvirtualPMdtKredietRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtKredietRow)
            Return rowvirtualPMdtKredietRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtKredietDataTable = CType(MyBase.Clone,virtualPMdtKredietDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtKredietDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnAlgemeenBuitenlandsAdres = MyBase.Columns("AlgemeenBuitenlandsAdres")
            Me.columnAlgemeenPostbusAdres = MyBase.Columns("AlgemeenPostbusAdres")
            Me.columnAlgemeenGrondslagType = MyBase.Columns("AlgemeenGrondslagType")
            Me.columnTordeLixJaar = MyBase.Columns("TordeLixJaar")
            Me.columnTordeLixPeriode = MyBase.Columns("TordeLixPeriode")
            Me.columnTordeLixJaarVorig = MyBase.Columns("TordeLixJaarVorig")
            Me.columnTordeLixPeriodeVorig = MyBase.Columns("TordeLixPeriodeVorig")
            Me.columnTordeLixGrondslagFiscaal = MyBase.Columns("TordeLixGrondslagFiscaal")
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet = MyBase.Columns("KeuzesGewijzigdMaarVorigePeriodeNogNiet")
            Me.columnStartDateForFinancialPeriodVorigePeriode = MyBase.Columns("StartDateForFinancialPeriodVorigePeriode")
            Me.columnEndDateForFinancialPeriodVorigePeriode = MyBase.Columns("EndDateForFinancialPeriodVorigePeriode")
            Me.columnDocumentCreationDateVorigePeriode = MyBase.Columns("DocumentCreationDateVorigePeriode")
            Me.columnDocumentAdoptionStatusVorigePeriode = MyBase.Columns("DocumentAdoptionStatusVorigePeriode")
            Me.columnDocumentAdoptionDateVorigePeriode = MyBase.Columns("DocumentAdoptionDateVorigePeriode")
            Me.columnAverageNumberEmployeesVorigePeriode = MyBase.Columns("AverageNumberEmployeesVorigePeriode")
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode = MyBase.Columns("AverageNumberEmployeesNetherlandsVorigePeriode")
            Me.columnAverageNumberEmployeesAbroadVorigePeriode = MyBase.Columns("AverageNumberEmployeesAbroadVorigePeriode")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnAlgemeenBuitenlandsAdres = New Global.System.Data.DataColumn("AlgemeenBuitenlandsAdres", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenBuitenlandsAdres)
            Me.columnAlgemeenPostbusAdres = New Global.System.Data.DataColumn("AlgemeenPostbusAdres", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenPostbusAdres)
            Me.columnAlgemeenGrondslagType = New Global.System.Data.DataColumn("AlgemeenGrondslagType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenGrondslagType)
            Me.columnTordeLixJaar = New Global.System.Data.DataColumn("TordeLixJaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixJaar)
            Me.columnTordeLixPeriode = New Global.System.Data.DataColumn("TordeLixPeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixPeriode)
            Me.columnTordeLixJaarVorig = New Global.System.Data.DataColumn("TordeLixJaarVorig", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixJaarVorig)
            Me.columnTordeLixPeriodeVorig = New Global.System.Data.DataColumn("TordeLixPeriodeVorig", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixPeriodeVorig)
            Me.columnTordeLixGrondslagFiscaal = New Global.System.Data.DataColumn("TordeLixGrondslagFiscaal", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixGrondslagFiscaal)
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet = New Global.System.Data.DataColumn("KeuzesGewijzigdMaarVorigePeriodeNogNiet", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet)
            Me.columnStartDateForFinancialPeriodVorigePeriode = New Global.System.Data.DataColumn("StartDateForFinancialPeriodVorigePeriode", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDateForFinancialPeriodVorigePeriode)
            Me.columnEndDateForFinancialPeriodVorigePeriode = New Global.System.Data.DataColumn("EndDateForFinancialPeriodVorigePeriode", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDateForFinancialPeriodVorigePeriode)
            Me.columnDocumentCreationDateVorigePeriode = New Global.System.Data.DataColumn("DocumentCreationDateVorigePeriode", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentCreationDateVorigePeriode)
            Me.columnDocumentAdoptionStatusVorigePeriode = New Global.System.Data.DataColumn("DocumentAdoptionStatusVorigePeriode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentAdoptionStatusVorigePeriode)
            Me.columnDocumentAdoptionDateVorigePeriode = New Global.System.Data.DataColumn("DocumentAdoptionDateVorigePeriode", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentAdoptionDateVorigePeriode)
            Me.columnAverageNumberEmployeesVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesVorigePeriode)
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesNetherlandsVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesNetherlandsVorigePeriode)
            Me.columnAverageNumberEmployeesAbroadVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesAbroadVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesAbroadVorigePeriode)
            Me.columnAlgemeenBuitenlandsAdres.DefaultValue = CType(false,Boolean)
            Me.columnAlgemeenPostbusAdres.DefaultValue = CType(false,Boolean)
            Me.columnTordeLixJaar.DefaultValue = CType("0",String)
            Me.columnTordeLixPeriode.DefaultValue = CType("0",String)
            Me.columnTordeLixJaarVorig.DefaultValue = CType("0",String)
            Me.columnTordeLixPeriodeVorig.DefaultValue = CType("0",String)
            Me.columnTordeLixGrondslagFiscaal.DefaultValue = CType(false,Boolean)
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet.DefaultValue = CType(false,Boolean)
            Me.columnDocumentAdoptionStatusVorigePeriode.DefaultValue = CType(false,Boolean)
            Me.columnAverageNumberEmployeesVorigePeriode.DefaultValue = CType("0,00",String)
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode.DefaultValue = CType("0,00",String)
            Me.columnAverageNumberEmployeesAbroadVorigePeriode.DefaultValue = CType("0,00",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtKredietRow() As virtualPMdtKredietRow
            Return CType(Me.NewRow,virtualPMdtKredietRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtKredietRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtKredietRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtKredietRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowChanged(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtKredietRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowChanging(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtKredietRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowDeleted(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtKredietRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowDeleting(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtKredietRow(ByVal row As virtualPMdtKredietRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2014 = New DataSetKredietrapportage2014()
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
            attribute2.FixedValue = "virtualPMdtKredietDataTable"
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
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
        Private columnGroupStructureUltimateParentName As Global.System.Data.DataColumn
        
        Private columnGroupStructureUltimateParentLocation As Global.System.Data.DataColumn
        
        Private columnGoingConcernDisclosure As Global.System.Data.DataColumn
        
        Private columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As Global.System.Data.DataColumn
        
        Private columnGoingConcernExplanationWhyEntiyNotRegardedGoingConcern As Global.System.Data.DataColumn
        
        Private columnGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As Global.System.Data.DataColumn
        
        Private columnGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As Global.System.Data.DataColumn
        
        Private columnDiscontinuedOperationsDisclosure As Global.System.Data.DataColumn
        
        Private columnMergersAcquisitionsDisclosure As Global.System.Data.DataColumn
        
        Private columnSquareMeterSalesSurface As Global.System.Data.DataColumn
        
        Private columnNumberLocations As Global.System.Data.DataColumn
        
        Private columnSbiBusinessCode As Global.System.Data.DataColumn
        
        Private columnBalanceSheetBeforeAfterAppropriationResults As Global.System.Data.DataColumn
        
        Private columnFinancialStatementType As Global.System.Data.DataColumn
        
        Private columnReasonDelivery As Global.System.Data.DataColumn
        
        Private columnFinancialPeriodDifferentThanAnnualStatus As Global.System.Data.DataColumn
        
        Private columnFinancialPeriodDifferentThanAnnualReason As Global.System.Data.DataColumn
        
        Private columnFinancialPeriodDifferentThanAnnualImpactComparatives As Global.System.Data.DataColumn
        
        Private columnStartDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnEndDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnDocumentCreationDate As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionStatus As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionDate As Global.System.Data.DataColumn
        
        Private columnbankcd_RegistrationChamberOfCommerce As Global.System.Data.DataColumn
        
        Private columnNamebusiness As Global.System.Data.DataColumn
        
        Private columnStatutoryNameEntity As Global.System.Data.DataColumn
        
        Private columnStatutoryPlaceOfResidence As Global.System.Data.DataColumn
        
        Private columnPostalCodeStatutoryPlaceOfResidence As Global.System.Data.DataColumn
        
        Private columnDateEstablishmentEntity As Global.System.Data.DataColumn
        
        Private columnDateChangeRegulationsEntity As Global.System.Data.DataColumn
        
        Private columnLegalForm As Global.System.Data.DataColumn
        
        Private columnAgriculturalActivities As Global.System.Data.DataColumn
        
        Private columnEmailAddressFull As Global.System.Data.DataColumn
        
        Private columnExclusiveVAT As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationAbroad As Global.System.Data.DataColumn
        
        Private columnHouseNumberAbroad As Global.System.Data.DataColumn
        
        Private columnHouseNumberAdditionAbroad As Global.System.Data.DataColumn
        
        Private columnNameRegionAbroad As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceAbroad As Global.System.Data.DataColumn
        
        Private columnPOBoxNumberAbroad As Global.System.Data.DataColumn
        
        Private columnPostalCodeAbroad As Global.System.Data.DataColumn
        
        Private columnStreetNameAbroad As Global.System.Data.DataColumn
        
        Private columnCountryName_Abroad As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationNL As Global.System.Data.DataColumn
        
        Private columnHouseNumberAdditionNL As Global.System.Data.DataColumn
        
        Private columnHouseNumberNL As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceNL As Global.System.Data.DataColumn
        
        Private columnPostalCodeNL As Global.System.Data.DataColumn
        
        Private columnStreetNameNL As Global.System.Data.DataColumn
        
        Private columnPOBoxNumberNL As Global.System.Data.DataColumn
        
        Private columnNameRegionNL As Global.System.Data.DataColumn
        
        Private columnCountryName_NL As Global.System.Data.DataColumn
        
        Private columnNameIntermediary As Global.System.Data.DataColumn
        
        Private columnDomicileIntermediary As Global.System.Data.DataColumn
        
        Private columnHTCovenantIntermediary As Global.System.Data.DataColumn
        
        Private columnQualificationIntermediary As Global.System.Data.DataColumn
        
        Private columnTelephoneNumberIntermediary As Global.System.Data.DataColumn
        
        Private columnEmailAddressIntermediary As Global.System.Data.DataColumn
        
        Private columnNameCompiler As Global.System.Data.DataColumn
        
        Private columnAccountNumberBank As Global.System.Data.DataColumn
        
        Private columnCreditCode As Global.System.Data.DataColumn
        
        Private columnBankName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtAlgemeen"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
    End Class
    
End Class
End Namespace
