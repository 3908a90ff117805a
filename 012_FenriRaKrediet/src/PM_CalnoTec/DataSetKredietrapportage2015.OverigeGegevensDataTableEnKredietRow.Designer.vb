Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2015
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtOverigeGegevensDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtOverigeGegevensRow)
        
        Private columnIntermediaryReportType As Global.System.Data.DataColumn
        
        Private columnIntermediaryReport As Global.System.Data.DataColumn
        
        Private columnSupervisoryBoardReport As Global.System.Data.DataColumn
        
        Private columnProvisionsArticlesAssociationProfitAppropriation As Global.System.Data.DataColumn
        
        Private columnResultsAppropriation As Global.System.Data.DataColumn
        
        Private columnResultsAppropriationProposal As Global.System.Data.DataColumn
        
        Private columnSubsequentEvents As Global.System.Data.DataColumn
        
        Private columnProvisionsArticlesAssociationSpecialGoverningControlStructure As Global.System.Data.DataColumn
        
        Private columnProfitCertificatesSimilarRights As Global.System.Data.DataColumn
        
        Private columnBranchOffices As Global.System.Data.DataColumn
        
        Private columnInformationOther As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtOverigeGegevensRowDeleting As virtualPMdtOverigeGegevensRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtOverigeGegevensRowDeleted As virtualPMdtOverigeGegevensRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtOverigeGegevensRow(ByVal row As virtualPMdtOverigeGegevensRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtOverigeGegevensRow(ByVal IntermediaryReportType As String, ByVal IntermediaryReport As String, ByVal SupervisoryBoardReport As String, ByVal ProvisionsArticlesAssociationProfitAppropriation As String, ByVal ResultsAppropriation As String, ByVal ResultsAppropriationProposal As String, ByVal SubsequentEvents As String, ByVal ProvisionsArticlesAssociationSpecialGoverningControlStructure As String, ByVal ProfitCertificatesSimilarRights As String, ByVal BranchOffices As String, ByVal InformationOther As String) As virtualPMdtOverigeGegevensRow
            Dim rowvirtualPMdtOverigeGegevensRow As virtualPMdtOverigeGegevensRow = CType(Me.NewRow,virtualPMdtOverigeGegevensRow)
            Dim columnValuesArray() As Object = New Object() {IntermediaryReportType, IntermediaryReport, SupervisoryBoardReport, ProvisionsArticlesAssociationProfitAppropriation, ResultsAppropriation, ResultsAppropriationProposal, SubsequentEvents, ProvisionsArticlesAssociationSpecialGoverningControlStructure, ProfitCertificatesSimilarRights, BranchOffices, InformationOther}
            rowvirtualPMdtOverigeGegevensRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtOverigeGegevensRow)
            Return rowvirtualPMdtOverigeGegevensRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtOverigeGegevensDataTable = CType(MyBase.Clone,virtualPMdtOverigeGegevensDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtOverigeGegevensDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnIntermediaryReportType = MyBase.Columns("IntermediaryReportType")
            Me.columnIntermediaryReport = MyBase.Columns("IntermediaryReport")
            Me.columnSupervisoryBoardReport = MyBase.Columns("SupervisoryBoardReport")
            Me.columnProvisionsArticlesAssociationProfitAppropriation = MyBase.Columns("ProvisionsArticlesAssociationProfitAppropriation")
            Me.columnResultsAppropriation = MyBase.Columns("ResultsAppropriation")
            Me.columnResultsAppropriationProposal = MyBase.Columns("ResultsAppropriationProposal")
            Me.columnSubsequentEvents = MyBase.Columns("SubsequentEvents")
            Me.columnProvisionsArticlesAssociationSpecialGoverningControlStructure = MyBase.Columns("ProvisionsArticlesAssociationSpecialGoverningControlStructure")
            Me.columnProfitCertificatesSimilarRights = MyBase.Columns("ProfitCertificatesSimilarRights")
            Me.columnBranchOffices = MyBase.Columns("BranchOffices")
            Me.columnInformationOther = MyBase.Columns("InformationOther")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnIntermediaryReportType = New Global.System.Data.DataColumn("IntermediaryReportType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntermediaryReportType)
            Me.columnIntermediaryReport = New Global.System.Data.DataColumn("IntermediaryReport", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntermediaryReport)
            Me.columnSupervisoryBoardReport = New Global.System.Data.DataColumn("SupervisoryBoardReport", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSupervisoryBoardReport)
            Me.columnProvisionsArticlesAssociationProfitAppropriation = New Global.System.Data.DataColumn("ProvisionsArticlesAssociationProfitAppropriation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsArticlesAssociationProfitAppropriation)
            Me.columnResultsAppropriation = New Global.System.Data.DataColumn("ResultsAppropriation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultsAppropriation)
            Me.columnResultsAppropriationProposal = New Global.System.Data.DataColumn("ResultsAppropriationProposal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultsAppropriationProposal)
            Me.columnSubsequentEvents = New Global.System.Data.DataColumn("SubsequentEvents", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubsequentEvents)
            Me.columnProvisionsArticlesAssociationSpecialGoverningControlStructure = New Global.System.Data.DataColumn("ProvisionsArticlesAssociationSpecialGoverningControlStructure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvisionsArticlesAssociationSpecialGoverningControlStructure)
            Me.columnProfitCertificatesSimilarRights = New Global.System.Data.DataColumn("ProfitCertificatesSimilarRights", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProfitCertificatesSimilarRights)
            Me.columnBranchOffices = New Global.System.Data.DataColumn("BranchOffices", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBranchOffices)
            Me.columnInformationOther = New Global.System.Data.DataColumn("InformationOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInformationOther)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtOverigeGegevensRow() As virtualPMdtOverigeGegevensRow
            Return CType(Me.NewRow,virtualPMdtOverigeGegevensRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtOverigeGegevensRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtOverigeGegevensRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowChanged(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowChanging(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowDeleted(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowDeleting(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtOverigeGegevensRow(ByVal row As virtualPMdtOverigeGegevensRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2015 = New DataSetKredietrapportage2015()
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
            attribute2.FixedValue = "virtualPMdtOverigeGegevensDataTable"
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlgemeenBuitenlandsAdres' in table 'virtualPMdtKrediet' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.AlgemeenBuitenlandsAdresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlgemeenPostbusAdres() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.AlgemeenPostbusAdresColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlgemeenPostbusAdres' in table 'virtualPMdtKrediet' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.AlgemeenPostbusAdresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AlgemeenGrondslagType() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.AlgemeenGrondslagTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AlgemeenGrondslagType' in table 'virtualPMdtKrediet' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.AlgemeenGrondslagTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixJaar() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixJaarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixJaar' in table 'virtualPMdtKrediet' is DBNull.",e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixPeriode' in table 'virtualPMdtKrediet' is DBNull.",e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixJaarVorig' in table 'virtualPMdtKrediet' is DBNull.",e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixPeriodeVorig' in table 'virtualPMdtKrediet' is " &
                            "DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixPeriodeVorigColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TordeLixGrondslagFiscaal() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.TordeLixGrondslagFiscaalColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TordeLixGrondslagFiscaal' in table 'virtualPMdtKrediet' is" &
                            " DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.TordeLixGrondslagFiscaalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KeuzesGewijzigdMaarVorigePeriodeNogNiet() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.KeuzesGewijzigdMaarVorigePeriodeNogNietColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KeuzesGewijzigdMaarVorigePeriodeNogNiet' in table 'virtualPMdt"& _ 
                            "Krediet' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.KeuzesGewijzigdMaarVorigePeriodeNogNietColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode() As Boolean
            Get
                Return CType(Me(Me.tablevirtualPMdtKrediet.FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriodeColumn),Boolean)
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StartDateForFinancialPeriodVorigePeriode() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.StartDateForFinancialPeriodVorigePeriodeColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartDateForFinancialPeriodVorigePeriode' in table 'virtualPMd"& _ 
                            "tKrediet' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.StartDateForFinancialPeriodVorigePeriodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EndDateForFinancialPeriodVorigePeriode() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtKrediet.EndDateForFinancialPeriodVorigePeriodeColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndDateForFinancialPeriodVorigePeriode' in table 'virtualPMdtKre"& _ 
                            "diet' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtKrediet.EndDateForFinancialPeriodVorigePeriodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
