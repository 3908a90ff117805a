Option Strict Off
Option Explicit On

' Completes the typed DataSet DataSetKredietrapportage2009: the members of the generator's shape (System.Data.Design.TypedDataSetGenerator)
' that none of its Designer fragments holds, taken from the tables' columns as the fragments declare them.

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet

    Private tablevirtualPMdtKrediet As virtualPMdtKredietDataTable

    Private tablevirtualPMdtAlgemeen As virtualPMdtAlgemeenDataTable

    Private tablevirtualPMdtBalans As virtualPMdtBalansDataTable

    Private tablevirtualPMdtBalansVorigePeriode As virtualPMdtBalansVorigePeriodeDataTable

    Private tablevirtualPMdtWenv As virtualPMdtWenvDataTable

    Private tablevirtualPMdtWenvVorigePeriode As virtualPMdtWenvVorigePeriodeDataTable

    Private tablevirtualPMdtGrondslagen As virtualPMdtGrondslagenDataTable

    Private tablevirtualPMdtGrondslagenMeervoudig As virtualPMdtGrondslagenMeervoudigDataTable

    Private tablevirtualPMdtToelichtingBalans As virtualPMdtToelichtingBalansDataTable

    Private tablevirtualPMdtToelichtingBalansMeervoudig As virtualPMdtToelichtingBalansMeervoudigDataTable

    Private tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable

    Private tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable

    Private tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable

    Private tablevirtualPMdtToelichtingWenv As virtualPMdtToelichtingWenvDataTable

    Private tablevirtualPMdtToelichtingWenvMeervoudig As virtualPMdtToelichtingWenvMeervoudigDataTable

    Private tablevirtualPMdtOverigeToelichtingen As virtualPMdtOverigeToelichtingenDataTable

    Private tablevirtualPMdtOverigeToelichtingenMeervoudig As virtualPMdtOverigeToelichtingenMeervoudigDataTable

    Private tablevirtualPMdtOverigeGegevens As virtualPMdtOverigeGegevensDataTable

    Private tablevirtualPMdtOverigeGegevensMeervoudig As virtualPMdtOverigeGegevensMeervoudigDataTable

    Private tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable

    Private tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable

    Private tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtKrediet() As virtualPMdtKredietDataTable
        Get
            Return Me.tablevirtualPMdtKrediet
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtAlgemeen() As virtualPMdtAlgemeenDataTable
        Get
            Return Me.tablevirtualPMdtAlgemeen
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtBalans() As virtualPMdtBalansDataTable
        Get
            Return Me.tablevirtualPMdtBalans
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtBalansVorigePeriode() As virtualPMdtBalansVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtBalansVorigePeriode
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtWenv() As virtualPMdtWenvDataTable
        Get
            Return Me.tablevirtualPMdtWenv
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtWenvVorigePeriode() As virtualPMdtWenvVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtWenvVorigePeriode
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtGrondslagen() As virtualPMdtGrondslagenDataTable
        Get
            Return Me.tablevirtualPMdtGrondslagen
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtGrondslagenMeervoudig() As virtualPMdtGrondslagenMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtGrondslagenMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalans() As virtualPMdtToelichtingBalansDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalans
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansMeervoudig() As virtualPMdtToelichtingBalansMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansBancairVorderingenMeervoudig() As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingWenv() As virtualPMdtToelichtingWenvDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingWenv
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingWenvMeervoudig() As virtualPMdtToelichtingWenvMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingWenvMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtOverigeToelichtingen() As virtualPMdtOverigeToelichtingenDataTable
        Get
            Return Me.tablevirtualPMdtOverigeToelichtingen
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtOverigeToelichtingenMeervoudig() As virtualPMdtOverigeToelichtingenMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtOverigeToelichtingenMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtOverigeGegevens() As virtualPMdtOverigeGegevensDataTable
        Get
            Return Me.tablevirtualPMdtOverigeGegevens
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtOverigeGegevensMeervoudig() As virtualPMdtOverigeGegevensMeervoudigDataTable
        Get
            Return Me.tablevirtualPMdtOverigeGegevensMeervoudig
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode() As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode
        End Get
    End Property

    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSetKredietrapportage2009 = CType(MyBase.Clone,DataSetKredietrapportage2009)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function

    Public Delegate Sub virtualPMdtKredietRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtKredietRowChangeEvent)

    Public Delegate Sub virtualPMdtAlgemeenRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtAlgemeenRowChangeEvent)

    Public Delegate Sub virtualPMdtBalansRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtBalansRowChangeEvent)

    Public Delegate Sub virtualPMdtBalansVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtBalansVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtWenvRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtWenvRowChangeEvent)

    Public Delegate Sub virtualPMdtWenvVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtWenvVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtGrondslagenRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtGrondslagenRowChangeEvent)

    Public Delegate Sub virtualPMdtGrondslagenMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtGrondslagenMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingWenvRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingWenvRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingWenvMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtOverigeToelichtingenRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtOverigeToelichtingenRowChangeEvent)

    Public Delegate Sub virtualPMdtOverigeToelichtingenMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtOverigeToelichtingenMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtOverigeGegevensRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtOverigeGegevensRowChangeEvent)

    Public Delegate Sub virtualPMdtOverigeGegevensMeervoudigRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtOverigeGegevensMeervoudigRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent)

    Partial Public Class virtualPMdtKredietDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtKredietRow)

        Private columnTordeLixPeriodeVorig As Global.System.Data.DataColumn

        Private columnAlgemeenKvknummer As Global.System.Data.DataColumn

        Private columnAlgemeenBuitenlandsAdres As Global.System.Data.DataColumn

        Private columnAlgemeenPostbusAdres As Global.System.Data.DataColumn

        Private columnAlgemeenPostbusAdres_Stat As Global.System.Data.DataColumn

        Private columnAlgemeenGrondslagType As Global.System.Data.DataColumn

        Private columnTordeLixJaar As Global.System.Data.DataColumn

        Private columnTordeLixPeriode As Global.System.Data.DataColumn

        Private columnTordeLixJaarVorig As Global.System.Data.DataColumn

        Private columnTordeLixGrondslagFiscaal As Global.System.Data.DataColumn

        Private columnKeuzesGewijzigdMaarVorigePeriodeNogNiet As Global.System.Data.DataColumn

        Private columnStartDateForFinancialPeriodVorigePeriode As Global.System.Data.DataColumn

        Private columnEndDateForFinancialPeriodVorigePeriode As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesVorigePeriode As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesNetherlandsVorigePeriode As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesAbroadVorigePeriode As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtKrediet"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property TordeLixPeriodeVorigColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTordeLixPeriodeVorig
            End Get
        End Property

        Public ReadOnly Property AlgemeenKvknummerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenKvknummer
            End Get
        End Property

        Public ReadOnly Property AlgemeenBuitenlandsAdresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenBuitenlandsAdres
            End Get
        End Property

        Public ReadOnly Property AlgemeenPostbusAdresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenPostbusAdres
            End Get
        End Property

        Public ReadOnly Property AlgemeenPostbusAdres_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenPostbusAdres_Stat
            End Get
        End Property

        Public ReadOnly Property AlgemeenGrondslagTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenGrondslagType
            End Get
        End Property

        Public ReadOnly Property TordeLixJaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTordeLixJaar
            End Get
        End Property

        Public ReadOnly Property TordeLixPeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTordeLixPeriode
            End Get
        End Property

        Public ReadOnly Property TordeLixJaarVorigColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTordeLixJaarVorig
            End Get
        End Property

        Public ReadOnly Property TordeLixGrondslagFiscaalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTordeLixGrondslagFiscaal
            End Get
        End Property

        Public ReadOnly Property KeuzesGewijzigdMaarVorigePeriodeNogNietColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet
            End Get
        End Property

        Public ReadOnly Property StartDateForFinancialPeriodVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartDateForFinancialPeriodVorigePeriode
            End Get
        End Property

        Public ReadOnly Property EndDateForFinancialPeriodVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndDateForFinancialPeriodVorigePeriode
            End Get
        End Property

        Public ReadOnly Property AverageNumberEmployeesVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAverageNumberEmployeesVorigePeriode
            End Get
        End Property

        Public ReadOnly Property AverageNumberEmployeesNetherlandsVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAverageNumberEmployeesNetherlandsVorigePeriode
            End Get
        End Property

        Public ReadOnly Property AverageNumberEmployeesAbroadVorigePeriodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAverageNumberEmployeesAbroadVorigePeriode
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtKredietRow
            Get
                Return CType(Me.Rows(index),virtualPMdtKredietRow)
            End Get
        End Property

        Public Event virtualPMdtKredietRowChanging As virtualPMdtKredietRowChangeEventHandler

        Public Event virtualPMdtKredietRowChanged As virtualPMdtKredietRowChangeEventHandler

        Public Event virtualPMdtKredietRowDeleting As virtualPMdtKredietRowChangeEventHandler

        Public Event virtualPMdtKredietRowDeleted As virtualPMdtKredietRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtKredietRow(ByVal row As virtualPMdtKredietRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtKredietRow(ByVal TordeLixPeriodeVorig As String, ByVal AlgemeenKvknummer As String, ByVal AlgemeenBuitenlandsAdres As Boolean, ByVal AlgemeenPostbusAdres As Boolean, ByVal AlgemeenPostbusAdres_Stat As Boolean, ByVal AlgemeenGrondslagType As String, ByVal TordeLixJaar As String, ByVal TordeLixPeriode As String, ByVal TordeLixJaarVorig As String, ByVal TordeLixGrondslagFiscaal As Boolean, ByVal KeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean, ByVal StartDateForFinancialPeriodVorigePeriode As Date, ByVal EndDateForFinancialPeriodVorigePeriode As Date, ByVal AverageNumberEmployeesVorigePeriode As String, ByVal AverageNumberEmployeesNetherlandsVorigePeriode As String, ByVal AverageNumberEmployeesAbroadVorigePeriode As String) As virtualPMdtKredietRow
            Dim rowvirtualPMdtKredietRow As virtualPMdtKredietRow = CType(Me.NewRow,virtualPMdtKredietRow)
            Dim columnValuesArray() As Object = New Object() {TordeLixPeriodeVorig, AlgemeenKvknummer, AlgemeenBuitenlandsAdres, AlgemeenPostbusAdres, AlgemeenPostbusAdres_Stat, AlgemeenGrondslagType, TordeLixJaar, TordeLixPeriode, TordeLixJaarVorig, TordeLixGrondslagFiscaal, KeuzesGewijzigdMaarVorigePeriodeNogNiet, StartDateForFinancialPeriodVorigePeriode, EndDateForFinancialPeriodVorigePeriode, AverageNumberEmployeesVorigePeriode, AverageNumberEmployeesNetherlandsVorigePeriode, AverageNumberEmployeesAbroadVorigePeriode}
            rowvirtualPMdtKredietRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtKredietRow)
            Return rowvirtualPMdtKredietRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtKredietDataTable = CType(MyBase.Clone,virtualPMdtKredietDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtKredietDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnTordeLixPeriodeVorig = MyBase.Columns("TordeLixPeriodeVorig")
            Me.columnAlgemeenKvknummer = MyBase.Columns("AlgemeenKvknummer")
            Me.columnAlgemeenBuitenlandsAdres = MyBase.Columns("AlgemeenBuitenlandsAdres")
            Me.columnAlgemeenPostbusAdres = MyBase.Columns("AlgemeenPostbusAdres")
            Me.columnAlgemeenPostbusAdres_Stat = MyBase.Columns("AlgemeenPostbusAdres_Stat")
            Me.columnAlgemeenGrondslagType = MyBase.Columns("AlgemeenGrondslagType")
            Me.columnTordeLixJaar = MyBase.Columns("TordeLixJaar")
            Me.columnTordeLixPeriode = MyBase.Columns("TordeLixPeriode")
            Me.columnTordeLixJaarVorig = MyBase.Columns("TordeLixJaarVorig")
            Me.columnTordeLixGrondslagFiscaal = MyBase.Columns("TordeLixGrondslagFiscaal")
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet = MyBase.Columns("KeuzesGewijzigdMaarVorigePeriodeNogNiet")
            Me.columnStartDateForFinancialPeriodVorigePeriode = MyBase.Columns("StartDateForFinancialPeriodVorigePeriode")
            Me.columnEndDateForFinancialPeriodVorigePeriode = MyBase.Columns("EndDateForFinancialPeriodVorigePeriode")
            Me.columnAverageNumberEmployeesVorigePeriode = MyBase.Columns("AverageNumberEmployeesVorigePeriode")
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode = MyBase.Columns("AverageNumberEmployeesNetherlandsVorigePeriode")
            Me.columnAverageNumberEmployeesAbroadVorigePeriode = MyBase.Columns("AverageNumberEmployeesAbroadVorigePeriode")
        End Sub

        Private Sub InitClass()
            Me.columnTordeLixPeriodeVorig = New Global.System.Data.DataColumn("TordeLixPeriodeVorig", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixPeriodeVorig)
            Me.columnAlgemeenKvknummer = New Global.System.Data.DataColumn("AlgemeenKvknummer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenKvknummer)
            Me.columnAlgemeenBuitenlandsAdres = New Global.System.Data.DataColumn("AlgemeenBuitenlandsAdres", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenBuitenlandsAdres)
            Me.columnAlgemeenPostbusAdres = New Global.System.Data.DataColumn("AlgemeenPostbusAdres", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenPostbusAdres)
            Me.columnAlgemeenPostbusAdres_Stat = New Global.System.Data.DataColumn("AlgemeenPostbusAdres_Stat", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenPostbusAdres_Stat)
            Me.columnAlgemeenGrondslagType = New Global.System.Data.DataColumn("AlgemeenGrondslagType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenGrondslagType)
            Me.columnTordeLixJaar = New Global.System.Data.DataColumn("TordeLixJaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixJaar)
            Me.columnTordeLixPeriode = New Global.System.Data.DataColumn("TordeLixPeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixPeriode)
            Me.columnTordeLixJaarVorig = New Global.System.Data.DataColumn("TordeLixJaarVorig", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixJaarVorig)
            Me.columnTordeLixGrondslagFiscaal = New Global.System.Data.DataColumn("TordeLixGrondslagFiscaal", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixGrondslagFiscaal)
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet = New Global.System.Data.DataColumn("KeuzesGewijzigdMaarVorigePeriodeNogNiet", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet)
            Me.columnStartDateForFinancialPeriodVorigePeriode = New Global.System.Data.DataColumn("StartDateForFinancialPeriodVorigePeriode", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDateForFinancialPeriodVorigePeriode)
            Me.columnEndDateForFinancialPeriodVorigePeriode = New Global.System.Data.DataColumn("EndDateForFinancialPeriodVorigePeriode", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDateForFinancialPeriodVorigePeriode)
            Me.columnAverageNumberEmployeesVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesVorigePeriode)
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesNetherlandsVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesNetherlandsVorigePeriode)
            Me.columnAverageNumberEmployeesAbroadVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesAbroadVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesAbroadVorigePeriode)
            Me.columnTordeLixPeriodeVorig.DefaultValue = "0"
            Me.columnAlgemeenBuitenlandsAdres.DefaultValue = false
            Me.columnAlgemeenPostbusAdres.DefaultValue = false
            Me.columnAlgemeenPostbusAdres_Stat.DefaultValue = false
            Me.columnTordeLixJaar.DefaultValue = "0"
            Me.columnTordeLixPeriode.DefaultValue = "0"
            Me.columnTordeLixJaarVorig.DefaultValue = "0"
            Me.columnTordeLixGrondslagFiscaal.DefaultValue = false
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet.DefaultValue = false
            Me.columnAverageNumberEmployeesVorigePeriode.DefaultValue = "0,00"
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode.DefaultValue = "0,00"
            Me.columnAverageNumberEmployeesAbroadVorigePeriode.DefaultValue = "0,00"
        End Sub

        Public Function NewvirtualPMdtKredietRow() As virtualPMdtKredietRow
            Return CType(Me.NewRow,virtualPMdtKredietRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtKredietRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtKredietRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtKredietRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowChanged(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtKredietRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowChanging(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtKredietRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowDeleted(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtKredietRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtKredietRowDeleting(Me, New virtualPMdtKredietRowChangeEvent(CType(e.Row,virtualPMdtKredietRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtKredietRow(ByVal row As virtualPMdtKredietRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtKredietRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtKrediet = CType(Me.Table,virtualPMdtKredietDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtKredietRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtKredietRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtKredietRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtKredietRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtAlgemeen"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property DescriptionMostImportantActivitiesLegalEntityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescriptionMostImportantActivitiesLegalEntity
            End Get
        End Property

        Public ReadOnly Property NameUltimateParentEntityOfGroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameUltimateParentEntityOfGroup
            End Get
        End Property

        Public ReadOnly Property UltimateParentGroupLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUltimateParentGroupLocation
            End Get
        End Property

        Public ReadOnly Property MergersAcquisitionsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMergersAcquisitionsDisclosures
            End Get
        End Property

        Public ReadOnly Property SquareMeterSalesSurfaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSquareMeterSalesSurface
            End Get
        End Property

        Public ReadOnly Property NumberLocationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberLocations
            End Get
        End Property

        Public ReadOnly Property SBICodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSBICode
            End Get
        End Property

        Public ReadOnly Property BalanceSheetBeforeAfterAppropriationResultsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetBeforeAfterAppropriationResults
            End Get
        End Property

        Public ReadOnly Property AnnualReportLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnnualReportLocation
            End Get
        End Property

        Public ReadOnly Property FinancialStatementTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialStatementType
            End Get
        End Property

        Public ReadOnly Property StatementByAuditorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatementByAuditor
            End Get
        End Property

        Public ReadOnly Property OtherStatementColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherStatement
            End Get
        End Property

        Public ReadOnly Property StartDateForFinancialPeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartDateForFinancialPeriod
            End Get
        End Property

        Public ReadOnly Property EndDateForFinancialPeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndDateForFinancialPeriod
            End Get
        End Property

        Public ReadOnly Property DocumentCreationDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocumentCreationDate
            End Get
        End Property

        Public ReadOnly Property NamebusinessColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNamebusiness
            End Get
        End Property

        Public ReadOnly Property StatutoryNameEntityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutoryNameEntity
            End Get
        End Property

        Public ReadOnly Property PlaceBusinessColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlaceBusiness
            End Get
        End Property

        Public ReadOnly Property DateEstablishmentLegalPersonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateEstablishmentLegalPerson
            End Get
        End Property

        Public ReadOnly Property DateChangeRegulationsLegalPersonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateChangeRegulationsLegalPerson
            End Get
        End Property

        Public ReadOnly Property LegalFormColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalForm
            End Get
        End Property

        Public ReadOnly Property OptForVATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOptForVAT
            End Get
        End Property

        Public ReadOnly Property DescriptionLocationAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescriptionLocationAbroad
            End Get
        End Property

        Public ReadOnly Property HouseNumberAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHouseNumberAbroad
            End Get
        End Property

        Public ReadOnly Property NameRegionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameRegion
            End Get
        End Property

        Public ReadOnly Property PlaceOfResidenceAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlaceOfResidenceAbroad
            End Get
        End Property

        Public ReadOnly Property POBoxNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPOBoxNumber
            End Get
        End Property

        Public ReadOnly Property PostalCodeAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostalCodeAbroad
            End Get
        End Property

        Public ReadOnly Property StreetNameAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStreetNameAbroad
            End Get
        End Property

        Public ReadOnly Property CountryNameISOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryNameISO
            End Get
        End Property

        Public ReadOnly Property CountryCodeISOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryCodeISO
            End Get
        End Property

        Public ReadOnly Property DescriptionLocationNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescriptionLocationNL
            End Get
        End Property

        Public ReadOnly Property HouseNumberAdditionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHouseNumberAddition
            End Get
        End Property

        Public ReadOnly Property HouseNumberNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHouseNumberNL
            End Get
        End Property

        Public ReadOnly Property PlaceOfResidenceNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlaceOfResidenceNL
            End Get
        End Property

        Public ReadOnly Property PostalCodeNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostalCodeNL
            End Get
        End Property

        Public ReadOnly Property StreetNameNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStreetNameNL
            End Get
        End Property

        Public ReadOnly Property NameIntermediaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameIntermediary
            End Get
        End Property

        Public ReadOnly Property DomicileIntermediaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDomicileIntermediary
            End Get
        End Property

        Public ReadOnly Property QualificationIntermediaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQualificationIntermediary
            End Get
        End Property

        Public ReadOnly Property TelephoneNumberIntermediaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelephoneNumberIntermediary
            End Get
        End Property

        Public ReadOnly Property NameCompilerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameCompiler
            End Get
        End Property

        Public ReadOnly Property AccountNumberBankColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccountNumberBank
            End Get
        End Property

        Public ReadOnly Property CreditCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreditCode
            End Get
        End Property

        Public ReadOnly Property BankNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBankName
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtAlgemeenRow
            Get
                Return CType(Me.Rows(index),virtualPMdtAlgemeenRow)
            End Get
        End Property

        Public Event virtualPMdtAlgemeenRowChanging As virtualPMdtAlgemeenRowChangeEventHandler

        Public Event virtualPMdtAlgemeenRowChanged As virtualPMdtAlgemeenRowChangeEventHandler

        Public Event virtualPMdtAlgemeenRowDeleting As virtualPMdtAlgemeenRowChangeEventHandler

        Public Event virtualPMdtAlgemeenRowDeleted As virtualPMdtAlgemeenRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtAlgemeenRow(ByVal row As virtualPMdtAlgemeenRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtAlgemeenRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtAlgemeenRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtAlgemeenRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtAlgemeenRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtBalans"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property GoodwillFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodwillFiscal
            End Get
        End Property

        Public ReadOnly Property CostsResearchAndDevelopmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsResearchAndDevelopment
            End Get
        End Property

        Public ReadOnly Property ConcessionsAndLicensesAndIntellectualPropertyFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConcessionsAndLicensesAndIntellectualPropertyFiscal
            End Get
        End Property

        Public ReadOnly Property IntangibleFixedAssetsPaidInAdvanceFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleFixedAssetsPaidInAdvanceFiscal
            End Get
        End Property

        Public ReadOnly Property ProductionRightsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductionRightsFiscal
            End Get
        End Property

        Public ReadOnly Property OtherIntangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherIntangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property IntangibleFixedAssetsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleFixedAssetsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property BusinessPremisesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessPremises
            End Get
        End Property

        Public ReadOnly Property BusinessPremisesWithSoilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessPremisesWithSoil
            End Get
        End Property

        Public ReadOnly Property SoilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoil
            End Get
        End Property

        Public ReadOnly Property LesseesInvestmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLesseesInvestments
            End Get
        End Property

        Public ReadOnly Property AircraftsBalanceSheetValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAircraftsBalanceSheetValue
            End Get
        End Property

        Public ReadOnly Property ShipsBalanceSheetValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipsBalanceSheetValue
            End Get
        End Property

        Public ReadOnly Property MachineryFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMachineryFiscal
            End Get
        End Property

        Public ReadOnly Property FixturesAndFittingsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixturesAndFittingsFiscal
            End Get
        End Property

        Public ReadOnly Property CarsAndOtherTransportMeansFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarsAndOtherTransportMeansFiscal
            End Get
        End Property

        Public ReadOnly Property FixedBusinessAssetsInDevelopmentFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixedBusinessAssetsInDevelopmentFiscal
            End Get
        End Property

        Public ReadOnly Property PrepaymentsTangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsTangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property OtherTangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherTangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property TotalTangibleFixedAssetsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalTangibleFixedAssetsFiscal
            End Get
        End Property

        Public ReadOnly Property LongTermReceivablesFromShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermReceivablesFromShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property LongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermReceivablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property LongTermReceivablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermReceivablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property InvestmentsListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property InvestmentsNotListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsNotListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property OtherFinancialFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFinancialFixedAssets
            End Get
        End Property

        Public ReadOnly Property FinancialFixedAssetsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialFixedAssetsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property AssetsNonCurrentTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNonCurrentTotal
            End Get
        End Property

        Public ReadOnly Property ShortTermReceivablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermReceivablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesNominalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesNominal
            End Get
        End Property

        Public ReadOnly Property IntercompanyTradeReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntercompanyTradeReceivables
            End Get
        End Property

        Public ReadOnly Property ProvisionsTradeReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsTradeReceivables
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesFiscal
            End Get
        End Property

        Public ReadOnly Property ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermReceivablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property ShortTermReceivablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermReceivablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property AccruedIncomeFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncomeFiscal
            End Get
        End Property

        Public ReadOnly Property OtherReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherReceivables
            End Get
        End Property

        Public ReadOnly Property TaxesReceivableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxesReceivable
            End Get
        End Property

        Public ReadOnly Property PrepaymentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepayments
            End Get
        End Property

        Public ReadOnly Property ReceivablesTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesTotalFiscal
            End Get
        End Property

        Public ReadOnly Property WorkInProgressFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorkInProgressFiscal
            End Get
        End Property

        Public ReadOnly Property DepositWorkInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepositWorkInProgress
            End Get
        End Property

        Public ReadOnly Property RawAndAncillaryMaterialsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRawAndAncillaryMaterialsFiscal
            End Get
        End Property

        Public ReadOnly Property FinishedProductsAndCommercialGoodsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinishedProductsAndCommercialGoodsFiscal
            End Get
        End Property

        Public ReadOnly Property OtherInventoriesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherInventories
            End Get
        End Property

        Public ReadOnly Property StockTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStockTotalFiscal
            End Get
        End Property

        Public ReadOnly Property SecuritiesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesFiscal
            End Get
        End Property

        Public ReadOnly Property BankCreditsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBankCreditsFiscal
            End Get
        End Property

        Public ReadOnly Property BalanceGBankAccountsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceGBankAccounts
            End Get
        End Property

        Public ReadOnly Property OtherLiquidAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLiquidAssets
            End Get
        End Property

        Public ReadOnly Property LiquidAssetsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiquidAssetsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property AssetsCurrentTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsCurrentTotal
            End Get
        End Property

        Public ReadOnly Property AssetsTotalAmountFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsTotalAmountFiscal
            End Get
        End Property

        Public ReadOnly Property PaidCalledUpCapitalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPaidCalledUpCapitalFiscal
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPersons
            End Get
        End Property

        Public ReadOnly Property SharePremiumFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSharePremiumFiscal
            End Get
        End Property

        Public ReadOnly Property RevaluationReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationReserve
            End Get
        End Property

        Public ReadOnly Property LegalStatutoryReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalStatutoryReserves
            End Get
        End Property

        Public ReadOnly Property StatutoryReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutoryReserves
            End Get
        End Property

        Public ReadOnly Property OtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property ReinvestmentReserveFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReinvestmentReserveFiscal
            End Get
        End Property

        Public ReadOnly Property OtherFiscalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFiscalReserves
            End Get
        End Property

        Public ReadOnly Property OtherReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherReserves
            End Get
        End Property

        Public ReadOnly Property ResultForTheYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultForTheYear
            End Get
        End Property

        Public ReadOnly Property EquityTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityTotal
            End Get
        End Property

        Public ReadOnly Property AnnuityReserveFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnnuityReserveFiscal
            End Get
        End Property

        Public ReadOnly Property PensionProvisionFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionProvisionFiscal
            End Get
        End Property

        Public ReadOnly Property OtherOperationalProvisonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperationalProvisons
            End Get
        End Property

        Public ReadOnly Property OtherNotOperationalProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherNotOperationalProvisions
            End Get
        End Property

        Public ReadOnly Property OtherProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherProvisions
            End Get
        End Property

        Public ReadOnly Property StandingRightProvisionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStandingRightProvision
            End Get
        End Property

        Public ReadOnly Property ProvisionsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property TradePayablesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesFiscal
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property PayablesValueAddedTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesValueAddedTax
            End Get
        End Property

        Public ReadOnly Property WageTaxAndSocialSecurityCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWageTaxAndSocialSecurityCosts
            End Get
        End Property

        Public ReadOnly Property TotalCorporationTaxThisYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalCorporationTaxThisYear
            End Get
        End Property

        Public ReadOnly Property EmployeeInsuranceContributionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeInsuranceContributions
            End Get
        End Property

        Public ReadOnly Property ReceivedAdvancePaymentsWorkInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivedAdvancePaymentsWorkInProgress
            End Get
        End Property

        Public ReadOnly Property DividendsPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDividendsPayables
            End Get
        End Property

        Public ReadOnly Property OtherPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherPayables
            End Get
        End Property

        Public ReadOnly Property AccrualsDeferredIncomeCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsDeferredIncomeCurrent
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesCreditInstitutionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesCreditInstitution
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property AccrualsDeferredIncomeNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsDeferredIncomeNonCurrent
            End Get
        End Property

        Public ReadOnly Property LiabilitiesTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesTotalFiscal
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtBalansRow
            Get
                Return CType(Me.Rows(index),virtualPMdtBalansRow)
            End Get
        End Property

        Public Event virtualPMdtBalansRowChanging As virtualPMdtBalansRowChangeEventHandler

        Public Event virtualPMdtBalansRowChanged As virtualPMdtBalansRowChangeEventHandler

        Public Event virtualPMdtBalansRowDeleting As virtualPMdtBalansRowChangeEventHandler

        Public Event virtualPMdtBalansRowDeleted As virtualPMdtBalansRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtBalansRow(ByVal row As virtualPMdtBalansRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtBalansRow(ByVal GoodwillFiscal As String, ByVal CostsResearchAndDevelopment As String, ByVal ConcessionsAndLicensesAndIntellectualPropertyFiscal As String, ByVal IntangibleFixedAssetsPaidInAdvanceFiscal As String, ByVal ProductionRightsFiscal As String, ByVal OtherIntangibleFixedAssets As String, ByVal IntangibleFixedAssetsTotalFiscal As String, ByVal BusinessPremises As String, ByVal BusinessPremisesWithSoil As String, ByVal Soil As String, ByVal LesseesInvestments As String, ByVal AircraftsBalanceSheetValue As String, ByVal ShipsBalanceSheetValue As String, ByVal MachineryFiscal As String, ByVal FixturesAndFittingsFiscal As String, ByVal CarsAndOtherTransportMeansFiscal As String, ByVal FixedBusinessAssetsInDevelopmentFiscal As String, ByVal PrepaymentsTangibleFixedAssets As String, ByVal OtherTangibleFixedAssets As String, ByVal TotalTangibleFixedAssetsFiscal As String, ByVal LongTermReceivablesFromShareholdersParticipants As String, ByVal LongTermReceivablesParticipatingInterestsAffiliatedCompanies As String, ByVal LongTermReceivablesPrivateLoans As String, ByVal ParticipatingInterests As String, ByVal InvestmentsListedOnStockMarket As String, ByVal InvestmentsNotListedOnStockMarket As String, ByVal OtherFinancialFixedAssets As String, ByVal FinancialFixedAssetsTotalFiscal As String, ByVal AssetsNonCurrentTotal As String, ByVal ShortTermReceivablesShareholdersParticipants As String, ByVal TradeReceivablesNominal As String, ByVal IntercompanyTradeReceivables As String, ByVal ProvisionsTradeReceivables As String, ByVal TradeReceivablesFiscal As String, ByVal ShortTermReceivablesParticipatingInterestsAffiliatedCompanies As String, ByVal ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies As String, ByVal ShortTermPartLongTermReceivablesShareholdersParticipants As String, ByVal ShortTermReceivablesPrivateLoans As String, ByVal AccruedIncomeFiscal As String, ByVal OtherReceivables As String, ByVal TaxesReceivable As String, ByVal Prepayments As String, ByVal ReceivablesTotalFiscal As String, ByVal WorkInProgressFiscal As String, ByVal DepositWorkInProgress As String, ByVal RawAndAncillaryMaterialsFiscal As String, ByVal FinishedProductsAndCommercialGoodsFiscal As String, ByVal OtherInventories As String, ByVal StockTotalFiscal As String, ByVal SecuritiesFiscal As String, ByVal BankCreditsFiscal As String, ByVal BalanceGBankAccounts As String, ByVal OtherLiquidAssets As String, ByVal LiquidAssetsTotalFiscal As String, ByVal AssetsCurrentTotal As String, ByVal AssetsTotalAmountFiscal As String, ByVal PaidCalledUpCapitalFiscal As String, ByVal EquityBusinessNaturalPersons As String, ByVal SharePremiumFiscal As String, ByVal RevaluationReserve As String, ByVal LegalStatutoryReserves As String, ByVal StatutoryReserves As String, ByVal OtherLegalReserves As String, ByVal ReinvestmentReserveFiscal As String, ByVal OtherFiscalReserves As String, ByVal OtherReserves As String, ByVal ResultForTheYear As String, ByVal EquityTotal As String, ByVal AnnuityReserveFiscal As String, ByVal PensionProvisionFiscal As String, ByVal OtherOperationalProvisons As String, ByVal OtherNotOperationalProvisions As String, ByVal OtherProvisions As String, ByVal StandingRightProvision As String, ByVal ProvisionsTotalFiscal As String, ByVal TradePayablesFiscal As String, ByVal ShortTermPayablesShareholdersParticipants As String, ByVal ShortTermPayablesParticipatingInterestsAffiliatedCompanies As String, ByVal ShortTermPartLongTermPayablesShareholdersParticipants As String, ByVal ShortTermPayablesCreditInstitutions As String, ByVal ShortTermPartLongTermPayablesCreditInstitutions As String, ByVal ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies As String, ByVal ShortTermPayablesPrivateLoans As String, ByVal PayablesValueAddedTax As String, ByVal WageTaxAndSocialSecurityCosts As String, ByVal TotalCorporationTaxThisYear As String, ByVal EmployeeInsuranceContributions As String, ByVal ReceivedAdvancePaymentsWorkInProgress As String, ByVal DividendsPayables As String, ByVal OtherPayables As String, ByVal AccrualsDeferredIncomeCurrent As String, ByVal LongTermPayablesShareholdersParticipants As String, ByVal LongTermPayablesParticipatingInterestsAffiliatedCompanies As String, ByVal LongTermPayablesCreditInstitution As String, ByVal LongTermPayablesPrivateLoans As String, ByVal AccrualsDeferredIncomeNonCurrent As String, ByVal LiabilitiesTotalFiscal As String) As virtualPMdtBalansRow
            Dim rowvirtualPMdtBalansRow As virtualPMdtBalansRow = CType(Me.NewRow,virtualPMdtBalansRow)
            Dim columnValuesArray() As Object = New Object() {GoodwillFiscal, CostsResearchAndDevelopment, ConcessionsAndLicensesAndIntellectualPropertyFiscal, IntangibleFixedAssetsPaidInAdvanceFiscal, ProductionRightsFiscal, OtherIntangibleFixedAssets, IntangibleFixedAssetsTotalFiscal, BusinessPremises, BusinessPremisesWithSoil, Soil, LesseesInvestments, AircraftsBalanceSheetValue, ShipsBalanceSheetValue, MachineryFiscal, FixturesAndFittingsFiscal, CarsAndOtherTransportMeansFiscal, FixedBusinessAssetsInDevelopmentFiscal, PrepaymentsTangibleFixedAssets, OtherTangibleFixedAssets, TotalTangibleFixedAssetsFiscal, LongTermReceivablesFromShareholdersParticipants, LongTermReceivablesParticipatingInterestsAffiliatedCompanies, LongTermReceivablesPrivateLoans, ParticipatingInterests, InvestmentsListedOnStockMarket, InvestmentsNotListedOnStockMarket, OtherFinancialFixedAssets, FinancialFixedAssetsTotalFiscal, AssetsNonCurrentTotal, ShortTermReceivablesShareholdersParticipants, TradeReceivablesNominal, IntercompanyTradeReceivables, ProvisionsTradeReceivables, TradeReceivablesFiscal, ShortTermReceivablesParticipatingInterestsAffiliatedCompanies, ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies, ShortTermPartLongTermReceivablesShareholdersParticipants, ShortTermReceivablesPrivateLoans, AccruedIncomeFiscal, OtherReceivables, TaxesReceivable, Prepayments, ReceivablesTotalFiscal, WorkInProgressFiscal, DepositWorkInProgress, RawAndAncillaryMaterialsFiscal, FinishedProductsAndCommercialGoodsFiscal, OtherInventories, StockTotalFiscal, SecuritiesFiscal, BankCreditsFiscal, BalanceGBankAccounts, OtherLiquidAssets, LiquidAssetsTotalFiscal, AssetsCurrentTotal, AssetsTotalAmountFiscal, PaidCalledUpCapitalFiscal, EquityBusinessNaturalPersons, SharePremiumFiscal, RevaluationReserve, LegalStatutoryReserves, StatutoryReserves, OtherLegalReserves, ReinvestmentReserveFiscal, OtherFiscalReserves, OtherReserves, ResultForTheYear, EquityTotal, AnnuityReserveFiscal, PensionProvisionFiscal, OtherOperationalProvisons, OtherNotOperationalProvisions, OtherProvisions, StandingRightProvision, ProvisionsTotalFiscal, TradePayablesFiscal, ShortTermPayablesShareholdersParticipants, ShortTermPayablesParticipatingInterestsAffiliatedCompanies, ShortTermPartLongTermPayablesShareholdersParticipants, ShortTermPayablesCreditInstitutions, ShortTermPartLongTermPayablesCreditInstitutions, ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies, ShortTermPayablesPrivateLoans, PayablesValueAddedTax, WageTaxAndSocialSecurityCosts, TotalCorporationTaxThisYear, EmployeeInsuranceContributions, ReceivedAdvancePaymentsWorkInProgress, DividendsPayables, OtherPayables, AccrualsDeferredIncomeCurrent, LongTermPayablesShareholdersParticipants, LongTermPayablesParticipatingInterestsAffiliatedCompanies, LongTermPayablesCreditInstitution, LongTermPayablesPrivateLoans, AccrualsDeferredIncomeNonCurrent, LiabilitiesTotalFiscal}
            rowvirtualPMdtBalansRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtBalansRow)
            Return rowvirtualPMdtBalansRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtBalansDataTable = CType(MyBase.Clone,virtualPMdtBalansDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtBalansDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtBalansRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtBalansRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtBalansRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansRowChanged(Me, New virtualPMdtBalansRowChangeEvent(CType(e.Row,virtualPMdtBalansRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtBalansRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansRowChanging(Me, New virtualPMdtBalansRowChangeEvent(CType(e.Row,virtualPMdtBalansRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtBalansRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansRowDeleted(Me, New virtualPMdtBalansRowChangeEvent(CType(e.Row,virtualPMdtBalansRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtBalansRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansRowDeleting(Me, New virtualPMdtBalansRowChangeEvent(CType(e.Row,virtualPMdtBalansRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtBalansRow(ByVal row As virtualPMdtBalansRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtBalansRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtBalans = CType(Me.Table,virtualPMdtBalansDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtBalansRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtBalansRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtBalansRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtBalansRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansVorigePeriodeRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtBalansVorigePeriode"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property GoodwillFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodwillFiscal
            End Get
        End Property

        Public ReadOnly Property CostsResearchAndDevelopmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsResearchAndDevelopment
            End Get
        End Property

        Public ReadOnly Property ConcessionsAndLicensesAndIntellectualPropertyFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConcessionsAndLicensesAndIntellectualPropertyFiscal
            End Get
        End Property

        Public ReadOnly Property IntangibleFixedAssetsPaidInAdvanceFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleFixedAssetsPaidInAdvanceFiscal
            End Get
        End Property

        Public ReadOnly Property ProductionRightsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductionRightsFiscal
            End Get
        End Property

        Public ReadOnly Property OtherIntangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherIntangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property IntangibleFixedAssetsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleFixedAssetsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property BusinessPremisesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessPremises
            End Get
        End Property

        Public ReadOnly Property BusinessPremisesWithSoilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessPremisesWithSoil
            End Get
        End Property

        Public ReadOnly Property SoilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoil
            End Get
        End Property

        Public ReadOnly Property LesseesInvestmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLesseesInvestments
            End Get
        End Property

        Public ReadOnly Property AircraftsBalanceSheetValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAircraftsBalanceSheetValue
            End Get
        End Property

        Public ReadOnly Property ShipsBalanceSheetValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipsBalanceSheetValue
            End Get
        End Property

        Public ReadOnly Property MachineryFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMachineryFiscal
            End Get
        End Property

        Public ReadOnly Property FixturesAndFittingsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixturesAndFittingsFiscal
            End Get
        End Property

        Public ReadOnly Property CarsAndOtherTransportMeansFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarsAndOtherTransportMeansFiscal
            End Get
        End Property

        Public ReadOnly Property FixedBusinessAssetsInDevelopmentFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixedBusinessAssetsInDevelopmentFiscal
            End Get
        End Property

        Public ReadOnly Property PrepaymentsTangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsTangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property OtherTangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherTangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property TotalTangibleFixedAssetsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalTangibleFixedAssetsFiscal
            End Get
        End Property

        Public ReadOnly Property LongTermReceivablesFromShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermReceivablesFromShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property LongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermReceivablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property LongTermReceivablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermReceivablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property InvestmentsListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property InvestmentsNotListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsNotListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property OtherFinancialFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFinancialFixedAssets
            End Get
        End Property

        Public ReadOnly Property FinancialFixedAssetsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialFixedAssetsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property AssetsNonCurrentTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNonCurrentTotal
            End Get
        End Property

        Public ReadOnly Property ShortTermReceivablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermReceivablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesNominalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesNominal
            End Get
        End Property

        Public ReadOnly Property IntercompanyTradeReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntercompanyTradeReceivables
            End Get
        End Property

        Public ReadOnly Property ProvisionsTradeReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsTradeReceivables
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesFiscal
            End Get
        End Property

        Public ReadOnly Property ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermReceivablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property ShortTermReceivablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermReceivablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property AccruedIncomeFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncomeFiscal
            End Get
        End Property

        Public ReadOnly Property OtherReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherReceivables
            End Get
        End Property

        Public ReadOnly Property TaxesReceivableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxesReceivable
            End Get
        End Property

        Public ReadOnly Property PrepaymentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepayments
            End Get
        End Property

        Public ReadOnly Property ReceivablesTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesTotalFiscal
            End Get
        End Property

        Public ReadOnly Property WorkInProgressFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorkInProgressFiscal
            End Get
        End Property

        Public ReadOnly Property DepositWorkInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepositWorkInProgress
            End Get
        End Property

        Public ReadOnly Property RawAndAncillaryMaterialsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRawAndAncillaryMaterialsFiscal
            End Get
        End Property

        Public ReadOnly Property FinishedProductsAndCommercialGoodsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinishedProductsAndCommercialGoodsFiscal
            End Get
        End Property

        Public ReadOnly Property OtherInventoriesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherInventories
            End Get
        End Property

        Public ReadOnly Property StockTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStockTotalFiscal
            End Get
        End Property

        Public ReadOnly Property SecuritiesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesFiscal
            End Get
        End Property

        Public ReadOnly Property BankCreditsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBankCreditsFiscal
            End Get
        End Property

        Public ReadOnly Property BalanceGBankAccountsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceGBankAccounts
            End Get
        End Property

        Public ReadOnly Property OtherLiquidAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLiquidAssets
            End Get
        End Property

        Public ReadOnly Property LiquidAssetsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiquidAssetsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property AssetsCurrentTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsCurrentTotal
            End Get
        End Property

        Public ReadOnly Property AssetsTotalAmountFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsTotalAmountFiscal
            End Get
        End Property

        Public ReadOnly Property PaidCalledUpCapitalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPaidCalledUpCapitalFiscal
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPersons
            End Get
        End Property

        Public ReadOnly Property SharePremiumFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSharePremiumFiscal
            End Get
        End Property

        Public ReadOnly Property RevaluationReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationReserve
            End Get
        End Property

        Public ReadOnly Property LegalStatutoryReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalStatutoryReserves
            End Get
        End Property

        Public ReadOnly Property StatutoryReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutoryReserves
            End Get
        End Property

        Public ReadOnly Property OtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property ReinvestmentReserveFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReinvestmentReserveFiscal
            End Get
        End Property

        Public ReadOnly Property OtherFiscalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFiscalReserves
            End Get
        End Property

        Public ReadOnly Property OtherReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherReserves
            End Get
        End Property

        Public ReadOnly Property ResultForTheYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultForTheYear
            End Get
        End Property

        Public ReadOnly Property EquityTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityTotal
            End Get
        End Property

        Public ReadOnly Property AnnuityReserveFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnnuityReserveFiscal
            End Get
        End Property

        Public ReadOnly Property PensionProvisionFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionProvisionFiscal
            End Get
        End Property

        Public ReadOnly Property OtherOperationalProvisonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperationalProvisons
            End Get
        End Property

        Public ReadOnly Property OtherNotOperationalProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherNotOperationalProvisions
            End Get
        End Property

        Public ReadOnly Property OtherProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherProvisions
            End Get
        End Property

        Public ReadOnly Property StandingRightProvisionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStandingRightProvision
            End Get
        End Property

        Public ReadOnly Property ProvisionsTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsTotalFiscal
            End Get
        End Property

        Public ReadOnly Property TradePayablesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesFiscal
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPayablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPayablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property PayablesValueAddedTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesValueAddedTax
            End Get
        End Property

        Public ReadOnly Property WageTaxAndSocialSecurityCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWageTaxAndSocialSecurityCosts
            End Get
        End Property

        Public ReadOnly Property TotalCorporationTaxThisYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalCorporationTaxThisYear
            End Get
        End Property

        Public ReadOnly Property EmployeeInsuranceContributionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeInsuranceContributions
            End Get
        End Property

        Public ReadOnly Property ReceivedAdvancePaymentsWorkInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivedAdvancePaymentsWorkInProgress
            End Get
        End Property

        Public ReadOnly Property DividendsPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDividendsPayables
            End Get
        End Property

        Public ReadOnly Property OtherPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherPayables
            End Get
        End Property

        Public ReadOnly Property AccrualsDeferredIncomeCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsDeferredIncomeCurrent
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesShareholdersParticipantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesShareholdersParticipants
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesParticipatingInterestsAffiliatedCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesParticipatingInterestsAffiliatedCompanies
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesCreditInstitutionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesCreditInstitution
            End Get
        End Property

        Public ReadOnly Property LongTermPayablesPrivateLoansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongTermPayablesPrivateLoans
            End Get
        End Property

        Public ReadOnly Property AccrualsDeferredIncomeNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsDeferredIncomeNonCurrent
            End Get
        End Property

        Public ReadOnly Property LiabilitiesTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesTotalFiscal
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtBalansVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtBalansVorigePeriodeRow)
            End Get
        End Property

        Public Event virtualPMdtBalansVorigePeriodeRowChanging As virtualPMdtBalansVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtBalansVorigePeriodeRowChanged As virtualPMdtBalansVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtBalansVorigePeriodeRowDeleting As virtualPMdtBalansVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtBalansVorigePeriodeRowDeleted As virtualPMdtBalansVorigePeriodeRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtBalansVorigePeriodeRow(ByVal row As virtualPMdtBalansVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtBalansVorigePeriodeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtBalansVorigePeriodeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtBalansVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansVorigePeriodeRowChanged(Me, New virtualPMdtBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtBalansVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtBalansVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansVorigePeriodeRowChanging(Me, New virtualPMdtBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtBalansVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtBalansVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansVorigePeriodeRowDeleted(Me, New virtualPMdtBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtBalansVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtBalansVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtBalansVorigePeriodeRowDeleting(Me, New virtualPMdtBalansVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtBalansVorigePeriodeRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtBalansVorigePeriodeRow(ByVal row As virtualPMdtBalansVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtBalansVorigePeriode = CType(Me.Table,virtualPMdtBalansVorigePeriodeDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtBalansVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtBalansVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtBalansVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtBalansVorigePeriodeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtWenv"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ExtraordinaryItemsIncomeExpenseBeforeTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryItemsIncomeExpenseBeforeTax
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryIncomeBusinessTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryIncomeBusinessTotalFiscal
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryExpenditureBusinessTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryExpenditureBusinessTotalFiscal
            End Get
        End Property

        Public ReadOnly Property TotalOperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalOperatingIncome
            End Get
        End Property

        Public ReadOnly Property TurnoverNetFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTurnoverNetFiscal
            End Get
        End Property

        Public ReadOnly Property StockAndWorkInProgressChangeFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStockAndWorkInProgressChangeFiscal
            End Get
        End Property

        Public ReadOnly Property CapitalizedProductionOwnBusinessFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalizedProductionOwnBusinessFiscal
            End Get
        End Property

        Public ReadOnly Property OtherOperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperatingIncome
            End Get
        End Property

        Public ReadOnly Property PrivateUseOwnBusinessColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateUseOwnBusiness
            End Get
        End Property

        Public ReadOnly Property PurchaseDiscountAndBonusesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseDiscountAndBonuses
            End Get
        End Property

        Public ReadOnly Property CompensationWorkPerformedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompensationWorkPerformed
            End Get
        End Property

        Public ReadOnly Property SubsidiesAndContributionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubsidiesAndContributions
            End Get
        End Property

        Public ReadOnly Property RentalRevenuesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalRevenues
            End Get
        End Property

        Public ReadOnly Property RawAncillaryMaterialsPurchasePriceSalesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRawAncillaryMaterialsPurchasePriceSalesFiscal
            End Get
        End Property

        Public ReadOnly Property OutsourcedWorkCostsAndOtherExternalCostsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutsourcedWorkCostsAndOtherExternalCostsFiscal
            End Get
        End Property

        Public ReadOnly Property OutsourcedWorkCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutsourcedWorkCosts
            End Get
        End Property

        Public ReadOnly Property OtherExternalCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherExternalCosts
            End Get
        End Property

        Public ReadOnly Property GrossMarginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossMargin
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryItemsIncomeExpenseAfterTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryItemsIncomeExpenseAfterTax
            End Get
        End Property

        Public ReadOnly Property IncomeTaxExpenseIncomeOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxExpenseIncomeOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property InterestSimilarExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestSimilarExpenses
            End Get
        End Property

        Public ReadOnly Property InterestSimilarIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestSimilarIncome
            End Get
        End Property

        Public ReadOnly Property NetProfitLossOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetProfitLossOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property NetResultAfterTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetResultAfterTax
            End Get
        End Property

        Public ReadOnly Property ProfitLossBeforeTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProfitLossBeforeTax
            End Get
        End Property

        Public ReadOnly Property RevenuesReveivablesTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesReveivablesTotal
            End Get
        End Property

        Public ReadOnly Property ShareResultsSubsidiariesTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareResultsSubsidiariesTotal
            End Get
        End Property

        Public ReadOnly Property TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense
            End Get
        End Property

        Public ReadOnly Property TotalBusinessCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalBusinessCosts
            End Get
        End Property

        Public ReadOnly Property SalariesWagesByNatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalariesWagesByNature
            End Get
        End Property

        Public ReadOnly Property SalariesAndBenefitsDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalariesAndBenefitsDirectors
            End Get
        End Property

        Public ReadOnly Property WagesAndSalariesEmployeesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesAndSalariesEmployees
            End Get
        End Property

        Public ReadOnly Property SocialSecurityContributionsByNatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSocialSecurityContributionsByNature
            End Get
        End Property

        Public ReadOnly Property TotalDepreciationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalDepreciations
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesTangibleAssets
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesImmovablePropertyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesImmovableProperty
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesTransportationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesTransportation
            End Get
        End Property

        Public ReadOnly Property OtherDepreciationsTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherDepreciationsTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ValuationChangeTangibleAndIntangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationChangeTangibleAndIntangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentNonCurrentAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentNonCurrentAssets
            End Get
        End Property

        Public ReadOnly Property OtherBusinessCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherBusinessCosts
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpenses
            End Get
        End Property

        Public ReadOnly Property CarAndTransportCostsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarAndTransportCostsFiscal
            End Get
        End Property

        Public ReadOnly Property AdministrationCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdministrationCosts
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtWenvRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtWenv = CType(Me.Table,virtualPMdtWenvDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtWenvRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtWenvRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtWenvRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtWenvRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvVorigePeriodeRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtWenvVorigePeriode"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ExtraordinaryItemsIncomeExpenseBeforeTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryItemsIncomeExpenseBeforeTax
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryIncomeBusinessTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryIncomeBusinessTotalFiscal
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryExpenditureBusinessTotalFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryExpenditureBusinessTotalFiscal
            End Get
        End Property

        Public ReadOnly Property TotalOperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalOperatingIncome
            End Get
        End Property

        Public ReadOnly Property TurnoverNetFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTurnoverNetFiscal
            End Get
        End Property

        Public ReadOnly Property StockAndWorkInProgressChangeFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStockAndWorkInProgressChangeFiscal
            End Get
        End Property

        Public ReadOnly Property CapitalizedProductionOwnBusinessFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalizedProductionOwnBusinessFiscal
            End Get
        End Property

        Public ReadOnly Property OtherOperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperatingIncome
            End Get
        End Property

        Public ReadOnly Property PrivateUseOwnBusinessColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateUseOwnBusiness
            End Get
        End Property

        Public ReadOnly Property PurchaseDiscountAndBonusesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseDiscountAndBonuses
            End Get
        End Property

        Public ReadOnly Property CompensationWorkPerformedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompensationWorkPerformed
            End Get
        End Property

        Public ReadOnly Property SubsidiesAndContributionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubsidiesAndContributions
            End Get
        End Property

        Public ReadOnly Property RentalRevenuesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalRevenues
            End Get
        End Property

        Public ReadOnly Property RawAncillaryMaterialsPurchasePriceSalesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRawAncillaryMaterialsPurchasePriceSalesFiscal
            End Get
        End Property

        Public ReadOnly Property OutsourcedWorkCostsAndOtherExternalCostsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutsourcedWorkCostsAndOtherExternalCostsFiscal
            End Get
        End Property

        Public ReadOnly Property OutsourcedWorkCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutsourcedWorkCosts
            End Get
        End Property

        Public ReadOnly Property OtherExternalCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherExternalCosts
            End Get
        End Property

        Public ReadOnly Property GrossMarginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossMargin
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryItemsIncomeExpenseAfterTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryItemsIncomeExpenseAfterTax
            End Get
        End Property

        Public ReadOnly Property IncomeTaxExpenseIncomeOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxExpenseIncomeOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property InterestSimilarExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestSimilarExpenses
            End Get
        End Property

        Public ReadOnly Property InterestSimilarIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestSimilarIncome
            End Get
        End Property

        Public ReadOnly Property NetProfitLossOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetProfitLossOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property NetResultAfterTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetResultAfterTax
            End Get
        End Property

        Public ReadOnly Property ProfitLossBeforeTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProfitLossBeforeTax
            End Get
        End Property

        Public ReadOnly Property RevenuesReveivablesTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesReveivablesTotal
            End Get
        End Property

        Public ReadOnly Property ShareResultsSubsidiariesTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareResultsSubsidiariesTotal
            End Get
        End Property

        Public ReadOnly Property TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense
            End Get
        End Property

        Public ReadOnly Property TotalBusinessCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalBusinessCosts
            End Get
        End Property

        Public ReadOnly Property SalariesWagesByNatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalariesWagesByNature
            End Get
        End Property

        Public ReadOnly Property SalariesAndBenefitsDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalariesAndBenefitsDirectors
            End Get
        End Property

        Public ReadOnly Property WagesAndSalariesEmployeesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesAndSalariesEmployees
            End Get
        End Property

        Public ReadOnly Property SocialSecurityContributionsByNatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSocialSecurityContributionsByNature
            End Get
        End Property

        Public ReadOnly Property TotalDepreciationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalDepreciations
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesTangibleAssets
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesImmovablePropertyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesImmovableProperty
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesMachineriesAndFixturesAndFittingsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesMachineriesAndFixturesAndFittings
            End Get
        End Property

        Public ReadOnly Property DepreciationsExpensesTransportationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationsExpensesTransportation
            End Get
        End Property

        Public ReadOnly Property OtherDepreciationsTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherDepreciationsTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ValuationChangeTangibleAndIntangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationChangeTangibleAndIntangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentNonCurrentAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentNonCurrentAssets
            End Get
        End Property

        Public ReadOnly Property OtherBusinessCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherBusinessCosts
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpenses
            End Get
        End Property

        Public ReadOnly Property CarAndTransportCostsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarAndTransportCostsFiscal
            End Get
        End Property

        Public ReadOnly Property AdministrationCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdministrationCosts
            End Get
        End Property

        Public ReadOnly Property RentalCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalCosts
            End Get
        End Property

        Public ReadOnly Property OperationalLeaseCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationalLeaseCosts
            End Get
        End Property

        Public ReadOnly Property OtherAccommodationCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherAccommodationCosts
            End Get
        End Property

        Public ReadOnly Property OtherEmployeeExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherEmployeeExpenses
            End Get
        End Property

        Public ReadOnly Property SalesCostsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalesCostsFiscal
            End Get
        End Property

        Public ReadOnly Property ManagementFeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManagementFee
            End Get
        End Property

        Public ReadOnly Property FranchiseFeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFranchiseFee
            End Get
        End Property

        Public ReadOnly Property OtherCostPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherCostPrice
            End Get
        End Property

        Public ReadOnly Property OtherCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherCosts
            End Get
        End Property

        Public ReadOnly Property ValuationReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationReceivables
            End Get
        End Property

        Public ReadOnly Property ReceivablesValuationDecreaseFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesValuationDecreaseFiscal
            End Get
        End Property

        Public ReadOnly Property SecuritiesValuationDecreaseFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesValuationDecreaseFiscal
            End Get
        End Property

        Public ReadOnly Property SecuritiesValuationIncreaseFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesValuationIncreaseFiscal
            End Get
        End Property

        Public ReadOnly Property ValuationIncreaseReceivablesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationIncreaseReceivablesFiscal
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtWenvVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtWenvVorigePeriodeRow)
            End Get
        End Property

        Public Event virtualPMdtWenvVorigePeriodeRowChanging As virtualPMdtWenvVorigePeriodeRowChangeEventHandler

    End Class

    Partial Public Class virtualPMdtWenvVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtWenvVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtWenvVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtWenvVorigePeriodeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtGrondslagenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtGrondslagen"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property GeneralPoliciesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneralPolicies
            End Get
        End Property

        Public ReadOnly Property GeneralPoliciesAnnualReportColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneralPoliciesAnnualReport
            End Get
        End Property

        Public ReadOnly Property BasisOfPresentationIfNotOnGoingConcernBasisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBasisOfPresentationIfNotOnGoingConcernBasis
            End Get
        End Property

        Public ReadOnly Property ForeignCurrencyTranslationPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForeignCurrencyTranslationPolicy
            End Get
        End Property

        Public ReadOnly Property AssetsPoliciesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsPolicies
            End Get
        End Property

        Public ReadOnly Property IntangibleAssetsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssetsPolicy
            End Get
        End Property

        Public ReadOnly Property AmortisationMethodsForIdentifiableIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmortisationMethodsForIdentifiableIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property AmortisationMethodPositiveGoodwillColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmortisationMethodPositiveGoodwill
            End Get
        End Property

        Public ReadOnly Property GoodwillAmortisizedMoreThanFiveYearsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodwillAmortisizedMoreThanFiveYears
            End Get
        End Property

        Public ReadOnly Property PropertyPlantAndEquipmentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantAndEquipmentPolicy
            End Get
        End Property

        Public ReadOnly Property MeasurementBasisForPropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasurementBasisForPropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property DepreciationMethodsForPropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationMethodsForPropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property RandomDepreciationInFinancialYearDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRandomDepreciationInFinancialYearDisclosures
            End Get
        End Property

        Public ReadOnly Property FinancialFixedAssetsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialFixedAssetsPolicy
            End Get
        End Property

        Public ReadOnly Property InventoriesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesPolicy
            End Get
        End Property

        Public ReadOnly Property ReceivablesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesPolicy
            End Get
        End Property

        Public ReadOnly Property SecuritiesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesPolicy
            End Get
        End Property

        Public ReadOnly Property CashAndCashEquivalentsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCashAndCashEquivalentsPolicy
            End Get
        End Property

        Public ReadOnly Property EquityAndLiabilitiesPoliciesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityAndLiabilitiesPolicies
            End Get
        End Property

        Public ReadOnly Property ProvisionsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsPolicy
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNonCurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNonCurrentPolicy
            End Get
        End Property

        Public ReadOnly Property AccrualsDeferredIncomeCurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsDeferredIncomeCurrentPolicy
            End Get
        End Property

        Public ReadOnly Property IncomeStatementPoliciesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeStatementPolicies
            End Get
        End Property

        Public ReadOnly Property RevenueRecognitionPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenueRecognitionPolicy
            End Get
        End Property

        Public ReadOnly Property GrossMarginPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossMarginPolicy
            End Get
        End Property

        Public ReadOnly Property OperatingSubsidiesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingSubsidiesPolicy
            End Get
        End Property

        Public ReadOnly Property SalariesWagesByNaturePolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalariesWagesByNaturePolicy
            End Get
        End Property

        Public ReadOnly Property ShareResultsSubsidiariesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareResultsSubsidiariesPolicy
            End Get
        End Property

        Public ReadOnly Property IncomeTaxesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxesPolicy
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryIncomeExpensePolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryIncomeExpensePolicy
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtGrondslagenRow
            Get
                Return CType(Me.Rows(index),virtualPMdtGrondslagenRow)
            End Get
        End Property

        Public Overloads Sub AddvirtualPMdtGrondslagenRow(ByVal row As virtualPMdtGrondslagenRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtGrondslagenRow(ByVal GeneralPolicies As String, ByVal GeneralPoliciesAnnualReport As String, ByVal BasisOfPresentationIfNotOnGoingConcernBasis As String, ByVal ForeignCurrencyTranslationPolicy As String, ByVal AssetsPolicies As String, ByVal IntangibleAssetsPolicy As String, ByVal AmortisationMethodsForIdentifiableIntangibleAssets As String, ByVal AmortisationMethodPositiveGoodwill As String, ByVal GoodwillAmortisizedMoreThanFiveYears As String, ByVal PropertyPlantAndEquipmentPolicy As String, ByVal MeasurementBasisForPropertyPlantAndEquipment As String, ByVal DepreciationMethodsForPropertyPlantAndEquipment As String, ByVal RandomDepreciationInFinancialYearDisclosures As String, ByVal FinancialFixedAssetsPolicy As String, ByVal InventoriesPolicy As String, ByVal ReceivablesPolicy As String, ByVal SecuritiesPolicy As String, ByVal CashAndCashEquivalentsPolicy As String, ByVal EquityAndLiabilitiesPolicies As String, ByVal ProvisionsPolicy As String, ByVal LiabilitiesNonCurrentPolicy As String, ByVal AccrualsDeferredIncomeCurrentPolicy As String, ByVal IncomeStatementPolicies As String, ByVal RevenueRecognitionPolicy As String, ByVal GrossMarginPolicy As String, ByVal OperatingSubsidiesPolicy As String, ByVal SalariesWagesByNaturePolicy As String, ByVal ShareResultsSubsidiariesPolicy As String, ByVal IncomeTaxesPolicy As String, ByVal ExtraordinaryIncomeExpensePolicy As String) As virtualPMdtGrondslagenRow
            Dim rowvirtualPMdtGrondslagenRow As virtualPMdtGrondslagenRow = CType(Me.NewRow,virtualPMdtGrondslagenRow)
            Dim columnValuesArray() As Object = New Object() {GeneralPolicies, GeneralPoliciesAnnualReport, BasisOfPresentationIfNotOnGoingConcernBasis, ForeignCurrencyTranslationPolicy, AssetsPolicies, IntangibleAssetsPolicy, AmortisationMethodsForIdentifiableIntangibleAssets, AmortisationMethodPositiveGoodwill, GoodwillAmortisizedMoreThanFiveYears, PropertyPlantAndEquipmentPolicy, MeasurementBasisForPropertyPlantAndEquipment, DepreciationMethodsForPropertyPlantAndEquipment, RandomDepreciationInFinancialYearDisclosures, FinancialFixedAssetsPolicy, InventoriesPolicy, ReceivablesPolicy, SecuritiesPolicy, CashAndCashEquivalentsPolicy, EquityAndLiabilitiesPolicies, ProvisionsPolicy, LiabilitiesNonCurrentPolicy, AccrualsDeferredIncomeCurrentPolicy, IncomeStatementPolicies, RevenueRecognitionPolicy, GrossMarginPolicy, OperatingSubsidiesPolicy, SalariesWagesByNaturePolicy, ShareResultsSubsidiariesPolicy, IncomeTaxesPolicy, ExtraordinaryIncomeExpensePolicy}
            rowvirtualPMdtGrondslagenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtGrondslagenRow)
            Return rowvirtualPMdtGrondslagenRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtGrondslagenDataTable = CType(MyBase.Clone,virtualPMdtGrondslagenDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtGrondslagenDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnGeneralPolicies = MyBase.Columns("GeneralPolicies")
            Me.columnGeneralPoliciesAnnualReport = MyBase.Columns("GeneralPoliciesAnnualReport")
            Me.columnBasisOfPresentationIfNotOnGoingConcernBasis = MyBase.Columns("BasisOfPresentationIfNotOnGoingConcernBasis")
            Me.columnForeignCurrencyTranslationPolicy = MyBase.Columns("ForeignCurrencyTranslationPolicy")
            Me.columnAssetsPolicies = MyBase.Columns("AssetsPolicies")
            Me.columnIntangibleAssetsPolicy = MyBase.Columns("IntangibleAssetsPolicy")
            Me.columnAmortisationMethodsForIdentifiableIntangibleAssets = MyBase.Columns("AmortisationMethodsForIdentifiableIntangibleAssets")
            Me.columnAmortisationMethodPositiveGoodwill = MyBase.Columns("AmortisationMethodPositiveGoodwill")
            Me.columnGoodwillAmortisizedMoreThanFiveYears = MyBase.Columns("GoodwillAmortisizedMoreThanFiveYears")
            Me.columnPropertyPlantAndEquipmentPolicy = MyBase.Columns("PropertyPlantAndEquipmentPolicy")
            Me.columnMeasurementBasisForPropertyPlantAndEquipment = MyBase.Columns("MeasurementBasisForPropertyPlantAndEquipment")
            Me.columnDepreciationMethodsForPropertyPlantAndEquipment = MyBase.Columns("DepreciationMethodsForPropertyPlantAndEquipment")
            Me.columnRandomDepreciationInFinancialYearDisclosures = MyBase.Columns("RandomDepreciationInFinancialYearDisclosures")
            Me.columnFinancialFixedAssetsPolicy = MyBase.Columns("FinancialFixedAssetsPolicy")
            Me.columnInventoriesPolicy = MyBase.Columns("InventoriesPolicy")
            Me.columnReceivablesPolicy = MyBase.Columns("ReceivablesPolicy")
            Me.columnSecuritiesPolicy = MyBase.Columns("SecuritiesPolicy")
            Me.columnCashAndCashEquivalentsPolicy = MyBase.Columns("CashAndCashEquivalentsPolicy")
            Me.columnEquityAndLiabilitiesPolicies = MyBase.Columns("EquityAndLiabilitiesPolicies")
            Me.columnProvisionsPolicy = MyBase.Columns("ProvisionsPolicy")
            Me.columnLiabilitiesNonCurrentPolicy = MyBase.Columns("LiabilitiesNonCurrentPolicy")
            Me.columnAccrualsDeferredIncomeCurrentPolicy = MyBase.Columns("AccrualsDeferredIncomeCurrentPolicy")
            Me.columnIncomeStatementPolicies = MyBase.Columns("IncomeStatementPolicies")
            Me.columnRevenueRecognitionPolicy = MyBase.Columns("RevenueRecognitionPolicy")
            Me.columnGrossMarginPolicy = MyBase.Columns("GrossMarginPolicy")
            Me.columnOperatingSubsidiesPolicy = MyBase.Columns("OperatingSubsidiesPolicy")
            Me.columnSalariesWagesByNaturePolicy = MyBase.Columns("SalariesWagesByNaturePolicy")
            Me.columnShareResultsSubsidiariesPolicy = MyBase.Columns("ShareResultsSubsidiariesPolicy")
            Me.columnIncomeTaxesPolicy = MyBase.Columns("IncomeTaxesPolicy")
            Me.columnExtraordinaryIncomeExpensePolicy = MyBase.Columns("ExtraordinaryIncomeExpensePolicy")
        End Sub

    End Class

    Partial Public Class virtualPMdtGrondslagenRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtGrondslagen As virtualPMdtGrondslagenDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtGrondslagen = CType(Me.Table,virtualPMdtGrondslagenDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtGrondslagenRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtGrondslagenRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtGrondslagenRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtGrondslagenRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtGrondslagenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtGrondslagenMeervoudigRow)

        Public Overloads Sub AddvirtualPMdtGrondslagenMeervoudigRow(ByVal row As virtualPMdtGrondslagenMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtGrondslagenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal ChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal As String, ByVal ChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal As String, ByVal ReasonForChangeInAccountingPolicy As String) As virtualPMdtGrondslagenMeervoudigRow
            Dim rowvirtualPMdtGrondslagenMeervoudigRow As virtualPMdtGrondslagenMeervoudigRow = CType(Me.NewRow,virtualPMdtGrondslagenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, ChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal, ChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal, ReasonForChangeInAccountingPolicy}
            rowvirtualPMdtGrondslagenMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtGrondslagenMeervoudigRow)
            Return rowvirtualPMdtGrondslagenMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtGrondslagenMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtGrondslagenMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtGrondslagenMeervoudigDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal = MyBase.Columns("ChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal")
            Me.columnChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal = MyBase.Columns("ChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal")
            Me.columnReasonForChangeInAccountingPolicy = MyBase.Columns("ReasonForChangeInAccountingPolicy")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal = New Global.System.Data.DataColumn("ChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal)
            Me.columnChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal = New Global.System.Data.DataColumn("ChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal)
            Me.columnReasonForChangeInAccountingPolicy = New Global.System.Data.DataColumn("ReasonForChangeInAccountingPolicy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReasonForChangeInAccountingPolicy)
        End Sub

        Public Function NewvirtualPMdtGrondslagenMeervoudigRow() As virtualPMdtGrondslagenMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtGrondslagenMeervoudigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtGrondslagenMeervoudigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtGrondslagenMeervoudigRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtGrondslagenMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenMeervoudigRowChanged(Me, New virtualPMdtGrondslagenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtGrondslagenMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenMeervoudigRowChanging(Me, New virtualPMdtGrondslagenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtGrondslagenMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenMeervoudigRowDeleted(Me, New virtualPMdtGrondslagenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtGrondslagenMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtGrondslagenMeervoudigRowDeleting(Me, New virtualPMdtGrondslagenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtGrondslagenMeervoudigRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtGrondslagenMeervoudigRow(ByVal row As virtualPMdtGrondslagenMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtGrondslagenMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtGrondslagenMeervoudig As virtualPMdtGrondslagenMeervoudigDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtGrondslagenMeervoudig = CType(Me.Table,virtualPMdtGrondslagenMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtGrondslagenMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtGrondslagenMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtGrondslagenMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtGrondslagenMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalans"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IntangibleAssetsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssetsDisclosures
            End Get
        End Property

        Public ReadOnly Property PropertyPlantAndEquipmentDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantAndEquipmentDisclosures
            End Get
        End Property

        Public ReadOnly Property BorrowingCostsCapitalisedPropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBorrowingCostsCapitalisedPropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property FinancialFixedAssetsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialFixedAssetsDisclosures
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestDisclosures
            End Get
        End Property

        Public ReadOnly Property DetailOfAssociatesNotAccountedForUsingEquityMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDetailOfAssociatesNotAccountedForUsingEquityMethod
            End Get
        End Property

        Public ReadOnly Property InventoriesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesDisclosures
            End Get
        End Property

        Public ReadOnly Property InventoriesYearlyAmountInterestCapitalisedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesYearlyAmountInterestCapitalised
            End Get
        End Property

        Public ReadOnly Property ReceivablesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesDisclosures
            End Get
        End Property

        Public ReadOnly Property AmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal
            End Get
        End Property

        Public ReadOnly Property SecuritiesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesDisclosures
            End Get
        End Property

        Public ReadOnly Property EquityDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityDisclosures
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPersonsDisclosures
            End Get
        End Property

        Public ReadOnly Property IssuedCapitalDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIssuedCapitalDisclosures
            End Get
        End Property

        Public ReadOnly Property ShareCapitalPrioritySharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareCapitalPriorityShares
            End Get
        End Property

        Public ReadOnly Property AmountOfShareCapitalForClassOfOrdinaryShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmountOfShareCapitalForClassOfOrdinaryShareCapital
            End Get
        End Property

        Public ReadOnly Property AmountOfShareCapitalForClassOfPreferenceShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmountOfShareCapitalForClassOfPreferenceShareCapital
            End Get
        End Property

        Public ReadOnly Property PurchaseSaleOfTreasurySharesTreasurySharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseSaleOfTreasurySharesTreasuryShares
            End Get
        End Property

        Public ReadOnly Property PurchaseSaleOfTreasurySharesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseSaleOfTreasurySharesDisclosures
            End Get
        End Property

        Public ReadOnly Property SubscribedCapitalDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubscribedCapitalDisclosures
            End Get
        End Property

        Public ReadOnly Property ChangesInShareCapitalOrdinarySharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesInShareCapitalOrdinaryShares
            End Get
        End Property

        Public ReadOnly Property ChangesInShareCapitalPreferenceSharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesInShareCapitalPreferenceShares
            End Get
        End Property

        Public ReadOnly Property ShareCapitalPrioritySharesChangesTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareCapitalPrioritySharesChangesTotal
            End Get
        End Property

        Public ReadOnly Property IssuanceKindDividendsEquityParentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIssuanceKindDividendsEquityParent
            End Get
        End Property

        Public ReadOnly Property SharePremiumDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSharePremiumDisclosures
            End Get
        End Property

        Public ReadOnly Property StatutoryReservesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutoryReservesDisclosures
            End Get
        End Property

        Public ReadOnly Property OtherLegalStatutoryDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLegalStatutoryDisclosures
            End Get
        End Property

        Public ReadOnly Property TransactionCostsIssuanceSharesOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransactionCostsIssuanceSharesOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property ContributionKindOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContributionKindOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property NotDeclaredResultsSubsidiariesAssociatesOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property ResearchDevelopmentOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResearchDevelopmentOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property ExchangeDifferenceEquityEuroOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExchangeDifferenceEquityEuroOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property NegativeReverseExchangeDifferenceEquityEuroOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property TranslationDifferenceForeignSubsidiariesOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTranslationDifferenceForeignSubsidiariesOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property LoansPurchasesTreasurySharesOtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansPurchasesTreasurySharesOtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property bank_OtherLegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbank_OtherLegalReserves
            End Get
        End Property

        Public ReadOnly Property OtherReservesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherReservesDisclosures
            End Get
        End Property

        Public ReadOnly Property ResultForTheYearDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultForTheYearDisclosures
            End Get
        End Property

        Public ReadOnly Property ReinvestmentReserveDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReinvestmentReserveDisclosures
            End Get
        End Property

        Public ReadOnly Property OtherFiscalReservesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFiscalReservesDisclosures
            End Get
        End Property

        Public ReadOnly Property ReportOfRetainedPartOfResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportOfRetainedPartOfResult
            End Get
        End Property

        Public ReadOnly Property CurrencyDifferencesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyDifferences
            End Get
        End Property

        Public ReadOnly Property DividendExceptParticipatingInterestDividendFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDividendExceptParticipatingInterestDividendFiscal
            End Get
        End Property

        Public ReadOnly Property PrivateIntakesAndDepositsNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateIntakesAndDepositsNaturalPersons
            End Get
        End Property

        Public ReadOnly Property ProvisionsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsDisclosures
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNonCurrentDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNonCurrentDisclosures
            End Get
        End Property

        Public ReadOnly Property CollateralLiabilitiesNonCurrentDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCollateralLiabilitiesNonCurrentDisclosures
            End Get
        End Property

        Public ReadOnly Property SecuritiesRegisterBoundGoodsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesRegisterBoundGoods
            End Get
        End Property

        Public ReadOnly Property AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear
            End Get
        End Property

        Public ReadOnly Property AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYearsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears
            End Get
        End Property

        Public ReadOnly Property InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear
            End Get
        End Property

        Public ReadOnly Property LiabilitiesCurrentDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesCurrentDisclosures
            End Get
        End Property

        Public ReadOnly Property CollateralLiabilitiesCurrentDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCollateralLiabilitiesCurrentDisclosures
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesDisclosures
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGroupDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGroupDisclosures
            End Get
        End Property

        Public ReadOnly Property RentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentContracts
            End Get
        End Property

        Public ReadOnly Property DeliveredWarrentiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeliveredWarrenties
            End Get
        End Property

        Public ReadOnly Property ContractsOperatingLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractsOperatingLease
            End Get
        End Property

        Public ReadOnly Property NumberOperatingLeaseContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberOperatingLeaseContracts
            End Get
        End Property

        Public ReadOnly Property CapitalCommitmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalCommitment
            End Get
        End Property

        Public ReadOnly Property OtherContingentLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherContingentLiabilities
            End Get
        End Property

        Public ReadOnly Property FinancialInstrumentsFairValueDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialInstrumentsFairValueDisclosures
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesThirtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesThirtyDays
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesSixtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesSixtyDays
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesNinetyDays
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesAboveNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivablesAboveNinetyDays
            End Get
        End Property

        Public ReadOnly Property TradePayablesThirtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesThirtyDays
            End Get
        End Property

        Public ReadOnly Property TradePayablesSixtyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesSixtyDays
            End Get
        End Property

        Public ReadOnly Property TradePayablesNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesNinetyDays
            End Get
        End Property

        Public ReadOnly Property TradePayablesAboveNinetyDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesAboveNinetyDays
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansRowChanging As virtualPMdtToelichtingBalansRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansRowChanged As virtualPMdtToelichtingBalansRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansRowDeleting As virtualPMdtToelichtingBalansRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansRowDeleted As virtualPMdtToelichtingBalansRowChangeEventHandler

        Public Sub AddvirtualPMdtToelichtingBalansRow(ByVal row As virtualPMdtToelichtingBalansRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalans = CType(Me.Table,virtualPMdtToelichtingBalansDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyFullyLiablePartnerName As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyFullyLiablePartnerLocation As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyFullyLiablePartnerValueEquity As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyFullyLiablePartnerNetResult As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult As Global.System.Data.DataColumn

        Private columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures As Global.System.Data.DataColumn

        Private columnEquityBusinessNaturalPerson As Global.System.Data.DataColumn

        Private columnbank_IdentificationNumberPartner As Global.System.Data.DataColumn

        Private columnObjectSecurities As Global.System.Data.DataColumn

        Private columnRankSecurities As Global.System.Data.DataColumn

        Private columnValueSecurities As Global.System.Data.DataColumn

        Private columnObjectIdentificationRentContracts As Global.System.Data.DataColumn

        Private columnMaturityInMonthsRentContracts As Global.System.Data.DataColumn

        Private columnClosingDateRentContracts As Global.System.Data.DataColumn

        Private columnRentCostsYearlyRentContracts As Global.System.Data.DataColumn

        Private columnNameCompany As Global.System.Data.DataColumn

        Private columnMaturityInMonthsContractsOperatingLease As Global.System.Data.DataColumn

        Private columnObligatoryLeaseContractYearly As Global.System.Data.DataColumn

        Private columnClosingDateContractsOperatingLease As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyFullyLiablePartnerNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyFullyLiablePartnerName
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyFullyLiablePartnerLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyFullyLiablePartnerLocation
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnershipColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyFullyLiablePartnerValueEquityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyFullyLiablePartnerValueEquity
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyFullyLiablePartnerNetResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyFullyLiablePartnerNetResult
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnershipColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPerson
            End Get
        End Property

        Public ReadOnly Property bank_IdentificationNumberPartnerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbank_IdentificationNumberPartner
            End Get
        End Property

        Public ReadOnly Property ObjectSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObjectSecurities
            End Get
        End Property

        Public ReadOnly Property RankSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRankSecurities
            End Get
        End Property

        Public ReadOnly Property ValueSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValueSecurities
            End Get
        End Property

        Public ReadOnly Property ObjectIdentificationRentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObjectIdentificationRentContracts
            End Get
        End Property

        Public ReadOnly Property MaturityInMonthsRentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaturityInMonthsRentContracts
            End Get
        End Property

        Public ReadOnly Property ClosingDateRentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClosingDateRentContracts
            End Get
        End Property

        Public ReadOnly Property RentCostsYearlyRentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentCostsYearlyRentContracts
            End Get
        End Property

        Public ReadOnly Property NameCompanyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameCompany
            End Get
        End Property

        Public ReadOnly Property MaturityInMonthsContractsOperatingLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaturityInMonthsContractsOperatingLease
            End Get
        End Property

        Public ReadOnly Property ObligatoryLeaseContractYearlyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObligatoryLeaseContractYearly
            End Get
        End Property

        Public ReadOnly Property ClosingDateContractsOperatingLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClosingDateContractsOperatingLease
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansMeervoudigRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansMeervoudigRowChanging As virtualPMdtToelichtingBalansMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansMeervoudigRowChanged As virtualPMdtToelichtingBalansMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansMeervoudigRowDeleting As virtualPMdtToelichtingBalansMeervoudigRowChangeEventHandler

    End Class

    Partial Public Class virtualPMdtToelichtingBalansMeervoudigRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansMeervoudig = CType(Me.Table,virtualPMdtToelichtingBalansMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnRegistryNumberRegisterBoundGood As Global.System.Data.DataColumn

        Private columnPurchaseValueRegisterBoundGood As Global.System.Data.DataColumn

        Private columnPurchaseYearRegisterBoundGood As Global.System.Data.DataColumn

        Private columnBalanceSheetValueRegisterBoundGood As Global.System.Data.DataColumn

        Private columnAmortisationMethodRegisterBoundGood As Global.System.Data.DataColumn

        Private columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn

        Private columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property RegistryNumberRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegistryNumberRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property PurchaseValueRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseValueRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property PurchaseYearRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseYearRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property BalanceSheetValueRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValueRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property AmortisationMethodRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmortisationMethodRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property ValuePurposesValuationOfImmovablePropertyActRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanging As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanged As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeleting As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeleted As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal RegistryNumberRegisterBoundGood As String, ByVal PurchaseValueRegisterBoundGood As String, ByVal PurchaseYearRegisterBoundGood As String, ByVal BalanceSheetValueRegisterBoundGood As String, ByVal AmortisationMethodRegisterBoundGood As String, ByVal ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As String, ByVal DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As String) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, RegistryNumberRegisterBoundGood, PurchaseValueRegisterBoundGood, PurchaseYearRegisterBoundGood, BalanceSheetValueRegisterBoundGood, AmortisationMethodRegisterBoundGood, ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood, DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood}
            rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            Return rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnRegistryNumberRegisterBoundGood = MyBase.Columns("RegistryNumberRegisterBoundGood")
            Me.columnPurchaseValueRegisterBoundGood = MyBase.Columns("PurchaseValueRegisterBoundGood")
            Me.columnPurchaseYearRegisterBoundGood = MyBase.Columns("PurchaseYearRegisterBoundGood")
            Me.columnBalanceSheetValueRegisterBoundGood = MyBase.Columns("BalanceSheetValueRegisterBoundGood")
            Me.columnAmortisationMethodRegisterBoundGood = MyBase.Columns("AmortisationMethodRegisterBoundGood")
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood")
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnRegistryNumberRegisterBoundGood = New Global.System.Data.DataColumn("RegistryNumberRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegistryNumberRegisterBoundGood)
            Me.columnPurchaseValueRegisterBoundGood = New Global.System.Data.DataColumn("PurchaseValueRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseValueRegisterBoundGood)
            Me.columnPurchaseYearRegisterBoundGood = New Global.System.Data.DataColumn("PurchaseYearRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseYearRegisterBoundGood)
            Me.columnBalanceSheetValueRegisterBoundGood = New Global.System.Data.DataColumn("BalanceSheetValueRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValueRegisterBoundGood)
            Me.columnAmortisationMethodRegisterBoundGood = New Global.System.Data.DataColumn("AmortisationMethodRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmortisationMethodRegisterBoundGood)
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = New Global.System.Data.DataColumn("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood)
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = New Global.System.Data.DataColumn("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood)
        End Sub

        Public Function NewvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig = CType(Me.Table,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnIdentificationNumberReceivables As Global.System.Data.DataColumn

        Private columnBalanceSheetValueReceivables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyReceivables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyReceivables As Global.System.Data.DataColumn

        Private columnIndicationSubordinationReceivables As Global.System.Data.DataColumn

        Private columnSecurityReceivables As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairVorderingenMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property IdentificationNumberReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberReceivables
            End Get
        End Property

        Public ReadOnly Property BalanceSheetValueReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValueReceivables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyReceivables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyReceivables
            End Get
        End Property

        Public ReadOnly Property IndicationSubordinationReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndicationSubordinationReceivables
            End Get
        End Property

        Public ReadOnly Property SecurityReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecurityReceivables
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChanging As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChanged As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowDeleting As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowDeleted As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberReceivables As String, ByVal BalanceSheetValueReceivables As String, ByVal RedemptionYearlyReceivables As String, ByVal InterestRateYearlyReceivables As String, ByVal IndicationSubordinationReceivables As Boolean, ByVal SecurityReceivables As Boolean) As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberReceivables, BalanceSheetValueReceivables, RedemptionYearlyReceivables, InterestRateYearlyReceivables, IndicationSubordinationReceivables, SecurityReceivables}
            rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
            Return rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnIdentificationNumberReceivables = MyBase.Columns("IdentificationNumberReceivables")
            Me.columnBalanceSheetValueReceivables = MyBase.Columns("BalanceSheetValueReceivables")
            Me.columnRedemptionYearlyReceivables = MyBase.Columns("RedemptionYearlyReceivables")
            Me.columnInterestRateYearlyReceivables = MyBase.Columns("InterestRateYearlyReceivables")
            Me.columnIndicationSubordinationReceivables = MyBase.Columns("IndicationSubordinationReceivables")
            Me.columnSecurityReceivables = MyBase.Columns("SecurityReceivables")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIdentificationNumberReceivables = New Global.System.Data.DataColumn("IdentificationNumberReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberReceivables)
            Me.columnBalanceSheetValueReceivables = New Global.System.Data.DataColumn("BalanceSheetValueReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValueReceivables)
            Me.columnRedemptionYearlyReceivables = New Global.System.Data.DataColumn("RedemptionYearlyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyReceivables)
            Me.columnInterestRateYearlyReceivables = New Global.System.Data.DataColumn("InterestRateYearlyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyReceivables)
            Me.columnIndicationSubordinationReceivables = New Global.System.Data.DataColumn("IndicationSubordinationReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndicationSubordinationReceivables)
            Me.columnSecurityReceivables = New Global.System.Data.DataColumn("SecurityReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityReceivables)
            Me.columnBalanceSheetValueReceivables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyReceivables.DefaultValue = CType("0",String)
            Me.columnInterestRateYearlyReceivables.DefaultValue = CType("0,00",String)
            Me.columnIndicationSubordinationReceivables.DefaultValue = CType(false,Boolean)
            Me.columnSecurityReceivables.DefaultValue = CType(false,Boolean)
        End Sub

        Public Function NewvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow() As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudig = CType(Me.Table,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnIdentificationNumberPayables As Global.System.Data.DataColumn

        Private columnParty As Global.System.Data.DataColumn

        Private columnBalanceSheetValuePayables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyPayables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyPayables As Global.System.Data.DataColumn

        Private columnIndicationSubordinationPayables As Global.System.Data.DataColumn

        Private columnSecurityPayables As Global.System.Data.DataColumn

        Private columnCapitalSumBorrowingArrangements As Global.System.Data.DataColumn

        Private columnOriginalMaturityInMonthsBorrowingArrangements As Global.System.Data.DataColumn

        Private columnNominalCreditLimit As Global.System.Data.DataColumn

        Private columnAdditionalCreditLimit As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property IdentificationNumberPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberPayables
            End Get
        End Property

        Public ReadOnly Property PartyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParty
            End Get
        End Property

        Public ReadOnly Property BalanceSheetValuePayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValuePayables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyPayables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyPayables
            End Get
        End Property

        Public ReadOnly Property IndicationSubordinationPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndicationSubordinationPayables
            End Get
        End Property

        Public ReadOnly Property SecurityPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecurityPayables
            End Get
        End Property

        Public ReadOnly Property CapitalSumBorrowingArrangementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalSumBorrowingArrangements
            End Get
        End Property

        Public ReadOnly Property OriginalMaturityInMonthsBorrowingArrangementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOriginalMaturityInMonthsBorrowingArrangements
            End Get
        End Property

        Public ReadOnly Property NominalCreditLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNominalCreditLimit
            End Get
        End Property

        Public ReadOnly Property AdditionalCreditLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdditionalCreditLimit
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChanging As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChanged As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeleting As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeleted As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberPayables As String, ByVal Party As String, ByVal BalanceSheetValuePayables As String, ByVal RedemptionYearlyPayables As String, ByVal InterestRateYearlyPayables As String, ByVal IndicationSubordinationPayables As Boolean, ByVal SecurityPayables As Boolean, ByVal CapitalSumBorrowingArrangements As String, ByVal OriginalMaturityInMonthsBorrowingArrangements As String, ByVal NominalCreditLimit As String, ByVal AdditionalCreditLimit As String) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberPayables, Party, BalanceSheetValuePayables, RedemptionYearlyPayables, InterestRateYearlyPayables, IndicationSubordinationPayables, SecurityPayables, CapitalSumBorrowingArrangements, OriginalMaturityInMonthsBorrowingArrangements, NominalCreditLimit, AdditionalCreditLimit}
            rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Return rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnIdentificationNumberPayables = MyBase.Columns("IdentificationNumberPayables")
            Me.columnParty = MyBase.Columns("Party")
            Me.columnBalanceSheetValuePayables = MyBase.Columns("BalanceSheetValuePayables")
            Me.columnRedemptionYearlyPayables = MyBase.Columns("RedemptionYearlyPayables")
            Me.columnInterestRateYearlyPayables = MyBase.Columns("InterestRateYearlyPayables")
            Me.columnIndicationSubordinationPayables = MyBase.Columns("IndicationSubordinationPayables")
            Me.columnSecurityPayables = MyBase.Columns("SecurityPayables")
            Me.columnCapitalSumBorrowingArrangements = MyBase.Columns("CapitalSumBorrowingArrangements")
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = MyBase.Columns("OriginalMaturityInMonthsBorrowingArrangements")
            Me.columnNominalCreditLimit = MyBase.Columns("NominalCreditLimit")
            Me.columnAdditionalCreditLimit = MyBase.Columns("AdditionalCreditLimit")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIdentificationNumberPayables = New Global.System.Data.DataColumn("IdentificationNumberPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberPayables)
            Me.columnParty = New Global.System.Data.DataColumn("Party", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParty)
            Me.columnBalanceSheetValuePayables = New Global.System.Data.DataColumn("BalanceSheetValuePayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValuePayables)
            Me.columnRedemptionYearlyPayables = New Global.System.Data.DataColumn("RedemptionYearlyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyPayables)
            Me.columnInterestRateYearlyPayables = New Global.System.Data.DataColumn("InterestRateYearlyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyPayables)
            Me.columnIndicationSubordinationPayables = New Global.System.Data.DataColumn("IndicationSubordinationPayables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndicationSubordinationPayables)
            Me.columnSecurityPayables = New Global.System.Data.DataColumn("SecurityPayables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityPayables)
            Me.columnCapitalSumBorrowingArrangements = New Global.System.Data.DataColumn("CapitalSumBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalSumBorrowingArrangements)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = New Global.System.Data.DataColumn("OriginalMaturityInMonthsBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOriginalMaturityInMonthsBorrowingArrangements)
            Me.columnNominalCreditLimit = New Global.System.Data.DataColumn("NominalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNominalCreditLimit)
            Me.columnAdditionalCreditLimit = New Global.System.Data.DataColumn("AdditionalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdditionalCreditLimit)
            Me.columnBalanceSheetValuePayables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyPayables.DefaultValue = CType("0",String)
            Me.columnSecurityPayables.DefaultValue = CType(false,Boolean)
            Me.columnCapitalSumBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnNominalCreditLimit.DefaultValue = CType("0",String)
            Me.columnAdditionalCreditLimit.DefaultValue = CType("0",String)
            Me.columnInterestRateYearlyPayables.DefaultValue = CType("0,00",String)
            Me.columnIndicationSubordinationPayables.DefaultValue = CType(false,Boolean)
        End Sub

        Public Function NewvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig = CType(Me.Table,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingWenvDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvRow)

        Private columnGrossMarginDisclosures As Global.System.Data.DataColumn

        Private columnRevenueRelatedPreviousYearRatio As Global.System.Data.DataColumn

        Private columnTotalBusinessCostsDisclosures As Global.System.Data.DataColumn

        Private columnWagesAndSalariesDisclosures As Global.System.Data.DataColumn

        Private columnSocialSecurityCostsDisclosures As Global.System.Data.DataColumn

        Private columnPensionCostsFiscal As Global.System.Data.DataColumn

        Private columnOtherSocialSecurityCosts As Global.System.Data.DataColumn

        Private columnTotalDepreciationsDisclosures As Global.System.Data.DataColumn

        Private columnValuationChangeTangibleAndIntangibleFixedAssetsDisclosures As Global.System.Data.DataColumn

        Private columnValuationChangeIntangibleAssets As Global.System.Data.DataColumn

        Private columnValuationChangeTangibleAssets As Global.System.Data.DataColumn

        Private columnSpecialValuationCurrentAssetsDisclosures As Global.System.Data.DataColumn

        Private columnOtherBusinessCostsDisclosures As Global.System.Data.DataColumn

        Private columnRevenuesReceivablesDisclosures As Global.System.Data.DataColumn

        Private columnRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal As Global.System.Data.DataColumn

        Private columnRevenuesInterestOnBankCreditsFiscal As Global.System.Data.DataColumn

        Private columnRevenuesOtherReceivablesFiscal As Global.System.Data.DataColumn

        Private columnRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal As Global.System.Data.DataColumn

        Private columnRevenuesOtherInvestmentsRelatedToSubsidiaries As Global.System.Data.DataColumn

        Private columnTotalInterestSimilarIncomeDisclosures As Global.System.Data.DataColumn

        Private columnInterestIncomeRelatedToSubsidiaries As Global.System.Data.DataColumn

        Private columnOtherInterestSimilarIncome As Global.System.Data.DataColumn

        Private columnValuationReceivablesDisclosures As Global.System.Data.DataColumn

        Private columnChangesFinancialFixedAssetsRelatedToSubsidiaries As Global.System.Data.DataColumn

        Private columnTotalInterestSimilarExpenseDisclosures As Global.System.Data.DataColumn

        Private columnParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal As Global.System.Data.DataColumn

        Private columnShareholdersAndParticipantsCostsDebtsFiscal As Global.System.Data.DataColumn

        Private columnInterestExpenditureEtcCostsDebtsFiscal As Global.System.Data.DataColumn

        Private columnInterestExpensesRelatedToSubsidiaries As Global.System.Data.DataColumn

        Private columnIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures As Global.System.Data.DataColumn

        Private columnShareResultSubsidiariesDisclosures As Global.System.Data.DataColumn

        Private columnResultsDomesticParticipatingInterestsFiscal As Global.System.Data.DataColumn

        Private columnResultsParticipatingInterestsAbroadFiscal As Global.System.Data.DataColumn

        Private columnResultAssociatesRelatedToSubsidiaries As Global.System.Data.DataColumn

        Private columnExtraordinaryResultAfterTaxDisclosures As Global.System.Data.DataColumn

        Private columnTotalExtraordinaryIncomeDisclosures As Global.System.Data.DataColumn

        Private columnTotalExtraordinaryExpenditureDisclosures As Global.System.Data.DataColumn

        Private columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures As Global.System.Data.DataColumn

        Private columnOtherChangesAsideFromResults As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingWenv"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property GrossMarginDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossMarginDisclosures
            End Get
        End Property

        Public ReadOnly Property RevenueRelatedPreviousYearRatioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenueRelatedPreviousYearRatio
            End Get
        End Property

        Public ReadOnly Property TotalBusinessCostsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalBusinessCostsDisclosures
            End Get
        End Property

        Public ReadOnly Property WagesAndSalariesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesAndSalariesDisclosures
            End Get
        End Property

        Public ReadOnly Property SocialSecurityCostsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSocialSecurityCostsDisclosures
            End Get
        End Property

        Public ReadOnly Property PensionCostsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionCostsFiscal
            End Get
        End Property

        Public ReadOnly Property OtherSocialSecurityCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherSocialSecurityCosts
            End Get
        End Property

        Public ReadOnly Property TotalDepreciationsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalDepreciationsDisclosures
            End Get
        End Property

        Public ReadOnly Property ValuationChangeTangibleAndIntangibleFixedAssetsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationChangeTangibleAndIntangibleFixedAssetsDisclosures
            End Get
        End Property

        Public ReadOnly Property ValuationChangeIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationChangeIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property ValuationChangeTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationChangeTangibleAssets
            End Get
        End Property

        Public ReadOnly Property SpecialValuationCurrentAssetsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecialValuationCurrentAssetsDisclosures
            End Get
        End Property

        Public ReadOnly Property OtherBusinessCostsDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherBusinessCostsDisclosures
            End Get
        End Property

        Public ReadOnly Property RevenuesReceivablesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesReceivablesDisclosures
            End Get
        End Property

        Public ReadOnly Property RevenuesReceivablesAgainstShareholdersAndParticipantsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal
            End Get
        End Property

        Public ReadOnly Property RevenuesInterestOnBankCreditsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesInterestOnBankCreditsFiscal
            End Get
        End Property

        Public ReadOnly Property RevenuesOtherReceivablesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesOtherReceivablesFiscal
            End Get
        End Property

        Public ReadOnly Property RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal
            End Get
        End Property

        Public ReadOnly Property RevenuesOtherInvestmentsRelatedToSubsidiariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesOtherInvestmentsRelatedToSubsidiaries
            End Get
        End Property

        Public ReadOnly Property TotalInterestSimilarIncomeDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalInterestSimilarIncomeDisclosures
            End Get
        End Property

        Public ReadOnly Property InterestIncomeRelatedToSubsidiariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestIncomeRelatedToSubsidiaries
            End Get
        End Property

        Public ReadOnly Property OtherInterestSimilarIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherInterestSimilarIncome
            End Get
        End Property

        Public ReadOnly Property ValuationReceivablesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuationReceivablesDisclosures
            End Get
        End Property

        Public ReadOnly Property ChangesFinancialFixedAssetsRelatedToSubsidiariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesFinancialFixedAssetsRelatedToSubsidiaries
            End Get
        End Property

        Public ReadOnly Property TotalInterestSimilarExpenseDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalInterestSimilarExpenseDisclosures
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal
            End Get
        End Property

        Public ReadOnly Property ShareholdersAndParticipantsCostsDebtsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareholdersAndParticipantsCostsDebtsFiscal
            End Get
        End Property

        Public ReadOnly Property InterestExpenditureEtcCostsDebtsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpenditureEtcCostsDebtsFiscal
            End Get
        End Property

        Public ReadOnly Property InterestExpensesRelatedToSubsidiariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedToSubsidiaries
            End Get
        End Property

        Public ReadOnly Property IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures
            End Get
        End Property

        Public ReadOnly Property ShareResultSubsidiariesDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareResultSubsidiariesDisclosures
            End Get
        End Property

        Public ReadOnly Property ResultsDomesticParticipatingInterestsFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultsDomesticParticipatingInterestsFiscal
            End Get
        End Property

        Public ReadOnly Property ResultsParticipatingInterestsAbroadFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultsParticipatingInterestsAbroadFiscal
            End Get
        End Property

        Public ReadOnly Property ResultAssociatesRelatedToSubsidiariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAssociatesRelatedToSubsidiaries
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryResultAfterTaxDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryResultAfterTaxDisclosures
            End Get
        End Property

        Public ReadOnly Property TotalExtraordinaryIncomeDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalExtraordinaryIncomeDisclosures
            End Get
        End Property

        Public ReadOnly Property TotalExtraordinaryExpenditureDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalExtraordinaryExpenditureDisclosures
            End Get
        End Property

        Public ReadOnly Property TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosuresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures
            End Get
        End Property

        Public ReadOnly Property OtherChangesAsideFromResultsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherChangesAsideFromResults
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingWenvRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingWenvRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingWenvRowChanging As virtualPMdtToelichtingWenvRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvRowChanged As virtualPMdtToelichtingWenvRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvRowDeleting As virtualPMdtToelichtingWenvRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvRowDeleted As virtualPMdtToelichtingWenvRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingWenvRow(ByVal row As virtualPMdtToelichtingWenvRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingWenvRow(ByVal GrossMarginDisclosures As String, ByVal RevenueRelatedPreviousYearRatio As String, ByVal TotalBusinessCostsDisclosures As String, ByVal WagesAndSalariesDisclosures As String, ByVal SocialSecurityCostsDisclosures As String, ByVal PensionCostsFiscal As String, ByVal OtherSocialSecurityCosts As String, ByVal TotalDepreciationsDisclosures As String, ByVal ValuationChangeTangibleAndIntangibleFixedAssetsDisclosures As String, ByVal ValuationChangeIntangibleAssets As String, ByVal ValuationChangeTangibleAssets As String, ByVal SpecialValuationCurrentAssetsDisclosures As String, ByVal OtherBusinessCostsDisclosures As String, ByVal RevenuesReceivablesDisclosures As String, ByVal RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal As String, ByVal RevenuesInterestOnBankCreditsFiscal As String, ByVal RevenuesOtherReceivablesFiscal As String, ByVal RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal As String, ByVal RevenuesOtherInvestmentsRelatedToSubsidiaries As String, ByVal TotalInterestSimilarIncomeDisclosures As String, ByVal InterestIncomeRelatedToSubsidiaries As String, ByVal OtherInterestSimilarIncome As String, ByVal ValuationReceivablesDisclosures As String, ByVal ChangesFinancialFixedAssetsRelatedToSubsidiaries As String, ByVal TotalInterestSimilarExpenseDisclosures As String, ByVal ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal As String, ByVal ShareholdersAndParticipantsCostsDebtsFiscal As String, ByVal InterestExpenditureEtcCostsDebtsFiscal As String, ByVal InterestExpensesRelatedToSubsidiaries As String, ByVal IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures As String, ByVal ShareResultSubsidiariesDisclosures As String, ByVal ResultsDomesticParticipatingInterestsFiscal As String, ByVal ResultsParticipatingInterestsAbroadFiscal As String, ByVal ResultAssociatesRelatedToSubsidiaries As String, ByVal ExtraordinaryResultAfterTaxDisclosures As String, ByVal TotalExtraordinaryIncomeDisclosures As String, ByVal TotalExtraordinaryExpenditureDisclosures As String, ByVal TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures As String, ByVal OtherChangesAsideFromResults As String) As virtualPMdtToelichtingWenvRow
            Dim rowvirtualPMdtToelichtingWenvRow As virtualPMdtToelichtingWenvRow = CType(Me.NewRow,virtualPMdtToelichtingWenvRow)
            Dim columnValuesArray() As Object = New Object() {GrossMarginDisclosures, RevenueRelatedPreviousYearRatio, TotalBusinessCostsDisclosures, WagesAndSalariesDisclosures, SocialSecurityCostsDisclosures, PensionCostsFiscal, OtherSocialSecurityCosts, TotalDepreciationsDisclosures, ValuationChangeTangibleAndIntangibleFixedAssetsDisclosures, ValuationChangeIntangibleAssets, ValuationChangeTangibleAssets, SpecialValuationCurrentAssetsDisclosures, OtherBusinessCostsDisclosures, RevenuesReceivablesDisclosures, RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal, RevenuesInterestOnBankCreditsFiscal, RevenuesOtherReceivablesFiscal, RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal, RevenuesOtherInvestmentsRelatedToSubsidiaries, TotalInterestSimilarIncomeDisclosures, InterestIncomeRelatedToSubsidiaries, OtherInterestSimilarIncome, ValuationReceivablesDisclosures, ChangesFinancialFixedAssetsRelatedToSubsidiaries, TotalInterestSimilarExpenseDisclosures, ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal, ShareholdersAndParticipantsCostsDebtsFiscal, InterestExpenditureEtcCostsDebtsFiscal, InterestExpensesRelatedToSubsidiaries, IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures, ShareResultSubsidiariesDisclosures, ResultsDomesticParticipatingInterestsFiscal, ResultsParticipatingInterestsAbroadFiscal, ResultAssociatesRelatedToSubsidiaries, ExtraordinaryResultAfterTaxDisclosures, TotalExtraordinaryIncomeDisclosures, TotalExtraordinaryExpenditureDisclosures, TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures, OtherChangesAsideFromResults}
            rowvirtualPMdtToelichtingWenvRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingWenvRow)
            Return rowvirtualPMdtToelichtingWenvRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingWenvDataTable = CType(MyBase.Clone,virtualPMdtToelichtingWenvDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingWenvDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnGrossMarginDisclosures = MyBase.Columns("GrossMarginDisclosures")
            Me.columnRevenueRelatedPreviousYearRatio = MyBase.Columns("RevenueRelatedPreviousYearRatio")
            Me.columnTotalBusinessCostsDisclosures = MyBase.Columns("TotalBusinessCostsDisclosures")
            Me.columnWagesAndSalariesDisclosures = MyBase.Columns("WagesAndSalariesDisclosures")
            Me.columnSocialSecurityCostsDisclosures = MyBase.Columns("SocialSecurityCostsDisclosures")
            Me.columnPensionCostsFiscal = MyBase.Columns("PensionCostsFiscal")
            Me.columnOtherSocialSecurityCosts = MyBase.Columns("OtherSocialSecurityCosts")
            Me.columnTotalDepreciationsDisclosures = MyBase.Columns("TotalDepreciationsDisclosures")
            Me.columnValuationChangeTangibleAndIntangibleFixedAssetsDisclosures = MyBase.Columns("ValuationChangeTangibleAndIntangibleFixedAssetsDisclosures")
            Me.columnValuationChangeIntangibleAssets = MyBase.Columns("ValuationChangeIntangibleAssets")
            Me.columnValuationChangeTangibleAssets = MyBase.Columns("ValuationChangeTangibleAssets")
            Me.columnSpecialValuationCurrentAssetsDisclosures = MyBase.Columns("SpecialValuationCurrentAssetsDisclosures")
            Me.columnOtherBusinessCostsDisclosures = MyBase.Columns("OtherBusinessCostsDisclosures")
            Me.columnRevenuesReceivablesDisclosures = MyBase.Columns("RevenuesReceivablesDisclosures")
            Me.columnRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal = MyBase.Columns("RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal")
            Me.columnRevenuesInterestOnBankCreditsFiscal = MyBase.Columns("RevenuesInterestOnBankCreditsFiscal")
            Me.columnRevenuesOtherReceivablesFiscal = MyBase.Columns("RevenuesOtherReceivablesFiscal")
            Me.columnRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal = MyBase.Columns("RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal")
            Me.columnRevenuesOtherInvestmentsRelatedToSubsidiaries = MyBase.Columns("RevenuesOtherInvestmentsRelatedToSubsidiaries")
            Me.columnTotalInterestSimilarIncomeDisclosures = MyBase.Columns("TotalInterestSimilarIncomeDisclosures")
            Me.columnInterestIncomeRelatedToSubsidiaries = MyBase.Columns("InterestIncomeRelatedToSubsidiaries")
            Me.columnOtherInterestSimilarIncome = MyBase.Columns("OtherInterestSimilarIncome")
            Me.columnValuationReceivablesDisclosures = MyBase.Columns("ValuationReceivablesDisclosures")
            Me.columnChangesFinancialFixedAssetsRelatedToSubsidiaries = MyBase.Columns("ChangesFinancialFixedAssetsRelatedToSubsidiaries")
            Me.columnTotalInterestSimilarExpenseDisclosures = MyBase.Columns("TotalInterestSimilarExpenseDisclosures")
            Me.columnParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal = MyBase.Columns("ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal")
            Me.columnShareholdersAndParticipantsCostsDebtsFiscal = MyBase.Columns("ShareholdersAndParticipantsCostsDebtsFiscal")
            Me.columnInterestExpenditureEtcCostsDebtsFiscal = MyBase.Columns("InterestExpenditureEtcCostsDebtsFiscal")
            Me.columnInterestExpensesRelatedToSubsidiaries = MyBase.Columns("InterestExpensesRelatedToSubsidiaries")
            Me.columnIncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures = MyBase.Columns("IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures")
            Me.columnShareResultSubsidiariesDisclosures = MyBase.Columns("ShareResultSubsidiariesDisclosures")
            Me.columnResultsDomesticParticipatingInterestsFiscal = MyBase.Columns("ResultsDomesticParticipatingInterestsFiscal")
            Me.columnResultsParticipatingInterestsAbroadFiscal = MyBase.Columns("ResultsParticipatingInterestsAbroadFiscal")
            Me.columnResultAssociatesRelatedToSubsidiaries = MyBase.Columns("ResultAssociatesRelatedToSubsidiaries")
            Me.columnExtraordinaryResultAfterTaxDisclosures = MyBase.Columns("ExtraordinaryResultAfterTaxDisclosures")
            Me.columnTotalExtraordinaryIncomeDisclosures = MyBase.Columns("TotalExtraordinaryIncomeDisclosures")
            Me.columnTotalExtraordinaryExpenditureDisclosures = MyBase.Columns("TotalExtraordinaryExpenditureDisclosures")
            Me.columnTaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures = MyBase.Columns("TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures")
            Me.columnOtherChangesAsideFromResults = MyBase.Columns("OtherChangesAsideFromResults")
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingWenvRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingWenv = CType(Me.Table,virtualPMdtToelichtingWenvDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingWenvRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingWenvRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingWenvRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingWenvRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingWenvMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvMeervoudigRow)

        Public Event virtualPMdtToelichtingWenvMeervoudigRowChanged As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvMeervoudigRowDeleting As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvMeervoudigRowDeleted As virtualPMdtToelichtingWenvMeervoudigRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingWenvMeervoudigRow(ByVal row As virtualPMdtToelichtingWenvMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingWenvMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal NameOperation As String, ByVal TurnoverOperation As String, ByVal CostPriceTurnoverOperation As String) As virtualPMdtToelichtingWenvMeervoudigRow
            Dim rowvirtualPMdtToelichtingWenvMeervoudigRow As virtualPMdtToelichtingWenvMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingWenvMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, NameOperation, TurnoverOperation, CostPriceTurnoverOperation}
            rowvirtualPMdtToelichtingWenvMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingWenvMeervoudigRow)
            Return rowvirtualPMdtToelichtingWenvMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingWenvMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingWenvMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingWenvMeervoudigDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnNameOperation = MyBase.Columns("NameOperation")
            Me.columnTurnoverOperation = MyBase.Columns("TurnoverOperation")
            Me.columnCostPriceTurnoverOperation = MyBase.Columns("CostPriceTurnoverOperation")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnNameOperation = New Global.System.Data.DataColumn("NameOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameOperation)
            Me.columnTurnoverOperation = New Global.System.Data.DataColumn("TurnoverOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTurnoverOperation)
            Me.columnCostPriceTurnoverOperation = New Global.System.Data.DataColumn("CostPriceTurnoverOperation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostPriceTurnoverOperation)
            Me.columnTurnoverOperation.DefaultValue = CType("0",String)
            Me.columnCostPriceTurnoverOperation.DefaultValue = CType("0",String)
        End Sub

        Public Function NewvirtualPMdtToelichtingWenvMeervoudigRow() As virtualPMdtToelichtingWenvMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingWenvMeervoudigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingWenvMeervoudigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingWenvMeervoudigRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowChanged(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowChanging(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowDeleted(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingWenvMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvMeervoudigRowDeleting(Me, New virtualPMdtToelichtingWenvMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvMeervoudigRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingWenvMeervoudigRow(ByVal row As virtualPMdtToelichtingWenvMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingWenvMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingWenvMeervoudig As virtualPMdtToelichtingWenvMeervoudigDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingWenvMeervoudig = CType(Me.Table,virtualPMdtToelichtingWenvMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingWenvMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingWenvMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingWenvMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingWenvMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtOverigeToelichtingenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtOverigeToelichtingenRow)

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesDisclosure As Global.System.Data.DataColumn

        Private columnAverageNumberEmployees As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesNetherlands As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesAbroad As Global.System.Data.DataColumn

        Private columnNumberOfManagingDirectorsInFTEs As Global.System.Data.DataColumn

        Private columnNumberOfSupervisoryDirectorsInFTEs As Global.System.Data.DataColumn

        Private columnNumberOfBusinessPartnersInFTEs As Global.System.Data.DataColumn

        Private columnDeviationsRegulationsBasedTrueAndFairViewDisclosure As Global.System.Data.DataColumn

        Private columnRemunerationManagingDirectorsCurrentFormer As Global.System.Data.DataColumn

        Private columnRemunerationSupervisoryDirectorsCurrentFormer As Global.System.Data.DataColumn

        Private columnRemunerationManagingSupervisoryDirectorsExemptionDescription As Global.System.Data.DataColumn

        Private columnDateOfAdoptionForIssueOfFinancialStatements As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtOverigeToelichtingen"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure
            End Get
        End Property

        Public ReadOnly Property AverageNumberEmployeesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAverageNumberEmployeesDisclosure
            End Get
        End Property

        Public ReadOnly Property AverageNumberEmployeesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAverageNumberEmployees
            End Get
        End Property

        Public ReadOnly Property AverageNumberEmployeesNetherlandsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAverageNumberEmployeesNetherlands
            End Get
        End Property

        Public ReadOnly Property AverageNumberEmployeesAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAverageNumberEmployeesAbroad
            End Get
        End Property

        Public ReadOnly Property NumberOfManagingDirectorsInFTEsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberOfManagingDirectorsInFTEs
            End Get
        End Property

        Public ReadOnly Property NumberOfSupervisoryDirectorsInFTEsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberOfSupervisoryDirectorsInFTEs
            End Get
        End Property

        Public ReadOnly Property NumberOfBusinessPartnersInFTEsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberOfBusinessPartnersInFTEs
            End Get
        End Property

        Public ReadOnly Property DeviationsRegulationsBasedTrueAndFairViewDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeviationsRegulationsBasedTrueAndFairViewDisclosure
            End Get
        End Property

        Public ReadOnly Property RemunerationManagingDirectorsCurrentFormerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemunerationManagingDirectorsCurrentFormer
            End Get
        End Property

        Public ReadOnly Property RemunerationSupervisoryDirectorsCurrentFormerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemunerationSupervisoryDirectorsCurrentFormer
            End Get
        End Property

        Public ReadOnly Property RemunerationManagingSupervisoryDirectorsExemptionDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemunerationManagingSupervisoryDirectorsExemptionDescription
            End Get
        End Property

        Public ReadOnly Property DateOfAdoptionForIssueOfFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfAdoptionForIssueOfFinancialStatements
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtOverigeToelichtingenRow
            Get
                Return CType(Me.Rows(index),virtualPMdtOverigeToelichtingenRow)
            End Get
        End Property

        Public Event virtualPMdtOverigeToelichtingenRowChanging As virtualPMdtOverigeToelichtingenRowChangeEventHandler

        Public Event virtualPMdtOverigeToelichtingenRowChanged As virtualPMdtOverigeToelichtingenRowChangeEventHandler

        Public Event virtualPMdtOverigeToelichtingenRowDeleting As virtualPMdtOverigeToelichtingenRowChangeEventHandler

        Public Event virtualPMdtOverigeToelichtingenRowDeleted As virtualPMdtOverigeToelichtingenRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtOverigeToelichtingenRow(ByVal row As virtualPMdtOverigeToelichtingenRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtOverigeToelichtingenRow(ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As String, ByVal AverageNumberEmployeesDisclosure As String, ByVal AverageNumberEmployees As String, ByVal AverageNumberEmployeesNetherlands As String, ByVal AverageNumberEmployeesAbroad As String, ByVal NumberOfManagingDirectorsInFTEs As String, ByVal NumberOfSupervisoryDirectorsInFTEs As String, ByVal NumberOfBusinessPartnersInFTEs As String, ByVal DeviationsRegulationsBasedTrueAndFairViewDisclosure As String, ByVal RemunerationManagingDirectorsCurrentFormer As String, ByVal RemunerationSupervisoryDirectorsCurrentFormer As String, ByVal RemunerationManagingSupervisoryDirectorsExemptionDescription As String, ByVal DateOfAdoptionForIssueOfFinancialStatements As String) As virtualPMdtOverigeToelichtingenRow
            Dim rowvirtualPMdtOverigeToelichtingenRow As virtualPMdtOverigeToelichtingenRow = CType(Me.NewRow,virtualPMdtOverigeToelichtingenRow)
            Dim columnValuesArray() As Object = New Object() {LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure, AverageNumberEmployeesDisclosure, AverageNumberEmployees, AverageNumberEmployeesNetherlands, AverageNumberEmployeesAbroad, NumberOfManagingDirectorsInFTEs, NumberOfSupervisoryDirectorsInFTEs, NumberOfBusinessPartnersInFTEs, DeviationsRegulationsBasedTrueAndFairViewDisclosure, RemunerationManagingDirectorsCurrentFormer, RemunerationSupervisoryDirectorsCurrentFormer, RemunerationManagingSupervisoryDirectorsExemptionDescription, DateOfAdoptionForIssueOfFinancialStatements}
            rowvirtualPMdtOverigeToelichtingenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtOverigeToelichtingenRow)
            Return rowvirtualPMdtOverigeToelichtingenRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtOverigeToelichtingenDataTable = CType(MyBase.Clone,virtualPMdtOverigeToelichtingenDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtOverigeToelichtingenDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure")
            Me.columnAverageNumberEmployeesDisclosure = MyBase.Columns("AverageNumberEmployeesDisclosure")
            Me.columnAverageNumberEmployees = MyBase.Columns("AverageNumberEmployees")
            Me.columnAverageNumberEmployeesNetherlands = MyBase.Columns("AverageNumberEmployeesNetherlands")
            Me.columnAverageNumberEmployeesAbroad = MyBase.Columns("AverageNumberEmployeesAbroad")
            Me.columnNumberOfManagingDirectorsInFTEs = MyBase.Columns("NumberOfManagingDirectorsInFTEs")
            Me.columnNumberOfSupervisoryDirectorsInFTEs = MyBase.Columns("NumberOfSupervisoryDirectorsInFTEs")
            Me.columnNumberOfBusinessPartnersInFTEs = MyBase.Columns("NumberOfBusinessPartnersInFTEs")
            Me.columnDeviationsRegulationsBasedTrueAndFairViewDisclosure = MyBase.Columns("DeviationsRegulationsBasedTrueAndFairViewDisclosure")
            Me.columnRemunerationManagingDirectorsCurrentFormer = MyBase.Columns("RemunerationManagingDirectorsCurrentFormer")
            Me.columnRemunerationSupervisoryDirectorsCurrentFormer = MyBase.Columns("RemunerationSupervisoryDirectorsCurrentFormer")
            Me.columnRemunerationManagingSupervisoryDirectorsExemptionDescription = MyBase.Columns("RemunerationManagingSupervisoryDirectorsExemptionDescription")
            Me.columnDateOfAdoptionForIssueOfFinancialStatements = MyBase.Columns("DateOfAdoptionForIssueOfFinancialStatements")
        End Sub

        Private Sub InitClass()
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure)
            Me.columnAverageNumberEmployeesDisclosure = New Global.System.Data.DataColumn("AverageNumberEmployeesDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesDisclosure)
            Me.columnAverageNumberEmployees = New Global.System.Data.DataColumn("AverageNumberEmployees", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployees)
            Me.columnAverageNumberEmployeesNetherlands = New Global.System.Data.DataColumn("AverageNumberEmployeesNetherlands", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesNetherlands)
            Me.columnAverageNumberEmployeesAbroad = New Global.System.Data.DataColumn("AverageNumberEmployeesAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesAbroad)
            Me.columnNumberOfManagingDirectorsInFTEs = New Global.System.Data.DataColumn("NumberOfManagingDirectorsInFTEs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOfManagingDirectorsInFTEs)
            Me.columnNumberOfSupervisoryDirectorsInFTEs = New Global.System.Data.DataColumn("NumberOfSupervisoryDirectorsInFTEs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOfSupervisoryDirectorsInFTEs)
            Me.columnNumberOfBusinessPartnersInFTEs = New Global.System.Data.DataColumn("NumberOfBusinessPartnersInFTEs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOfBusinessPartnersInFTEs)
            Me.columnDeviationsRegulationsBasedTrueAndFairViewDisclosure = New Global.System.Data.DataColumn("DeviationsRegulationsBasedTrueAndFairViewDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeviationsRegulationsBasedTrueAndFairViewDisclosure)
            Me.columnRemunerationManagingDirectorsCurrentFormer = New Global.System.Data.DataColumn("RemunerationManagingDirectorsCurrentFormer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemunerationManagingDirectorsCurrentFormer)
            Me.columnRemunerationSupervisoryDirectorsCurrentFormer = New Global.System.Data.DataColumn("RemunerationSupervisoryDirectorsCurrentFormer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemunerationSupervisoryDirectorsCurrentFormer)
            Me.columnRemunerationManagingSupervisoryDirectorsExemptionDescription = New Global.System.Data.DataColumn("RemunerationManagingSupervisoryDirectorsExemptionDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemunerationManagingSupervisoryDirectorsExemptionDescription)
            Me.columnDateOfAdoptionForIssueOfFinancialStatements = New Global.System.Data.DataColumn("DateOfAdoptionForIssueOfFinancialStatements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfAdoptionForIssueOfFinancialStatements)
        End Sub

        Public Function NewvirtualPMdtOverigeToelichtingenRow() As virtualPMdtOverigeToelichtingenRow
            Return CType(Me.NewRow,virtualPMdtOverigeToelichtingenRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtOverigeToelichtingenRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtOverigeToelichtingenRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenRowChanged(Me, New virtualPMdtOverigeToelichtingenRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenRowChanging(Me, New virtualPMdtOverigeToelichtingenRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenRowDeleted(Me, New virtualPMdtOverigeToelichtingenRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenRowDeleting(Me, New virtualPMdtOverigeToelichtingenRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtOverigeToelichtingenRow(ByVal row As virtualPMdtOverigeToelichtingenRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeToelichtingenRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtOverigeToelichtingen As virtualPMdtOverigeToelichtingenDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtOverigeToelichtingen = CType(Me.Table,virtualPMdtOverigeToelichtingenDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeToelichtingenRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtOverigeToelichtingenRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtOverigeToelichtingenRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtOverigeToelichtingenRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtOverigeToelichtingenMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtOverigeToelichtingenMeervoudigRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnNumberEmployeesAverageOverPeriodNameSegment As Global.System.Data.DataColumn

        Private columnNumberEmployeesAverageOverPeriodBySegment As Global.System.Data.DataColumn

        Private columnNameDirector As Global.System.Data.DataColumn

        Private columnIdentificationNumberDirector As Global.System.Data.DataColumn

        Private columnDateOfBirthDirector As Global.System.Data.DataColumn

        Private columnNamePartner As Global.System.Data.DataColumn

        Private columnIdentificationNumberPartner As Global.System.Data.DataColumn

        Private columnDateOfBirthPartner As Global.System.Data.DataColumn

        Private columnNameSupervisoryDirector As Global.System.Data.DataColumn

        Private columnDateOfBirthSupervisorDirector As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtOverigeToelichtingenMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property NumberEmployeesAverageOverPeriodNameSegmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberEmployeesAverageOverPeriodNameSegment
            End Get
        End Property

        Public ReadOnly Property NumberEmployeesAverageOverPeriodBySegmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberEmployeesAverageOverPeriodBySegment
            End Get
        End Property

        Public ReadOnly Property NameDirectorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameDirector
            End Get
        End Property

        Public ReadOnly Property IdentificationNumberDirectorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberDirector
            End Get
        End Property

        Public ReadOnly Property DateOfBirthDirectorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfBirthDirector
            End Get
        End Property

        Public ReadOnly Property NamePartnerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNamePartner
            End Get
        End Property

        Public ReadOnly Property IdentificationNumberPartnerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberPartner
            End Get
        End Property

        Public ReadOnly Property DateOfBirthPartnerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfBirthPartner
            End Get
        End Property

        Public ReadOnly Property NameSupervisoryDirectorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameSupervisoryDirector
            End Get
        End Property

        Public ReadOnly Property DateOfBirthSupervisorDirectorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfBirthSupervisorDirector
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtOverigeToelichtingenMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtOverigeToelichtingenMeervoudigRow)
            End Get
        End Property

        Public Event virtualPMdtOverigeToelichtingenMeervoudigRowChanging As virtualPMdtOverigeToelichtingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtOverigeToelichtingenMeervoudigRowChanged As virtualPMdtOverigeToelichtingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtOverigeToelichtingenMeervoudigRowDeleting As virtualPMdtOverigeToelichtingenMeervoudigRowChangeEventHandler

        Public Event virtualPMdtOverigeToelichtingenMeervoudigRowDeleted As virtualPMdtOverigeToelichtingenMeervoudigRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtOverigeToelichtingenMeervoudigRow(ByVal row As virtualPMdtOverigeToelichtingenMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtOverigeToelichtingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal NumberEmployeesAverageOverPeriodNameSegment As String, ByVal NumberEmployeesAverageOverPeriodBySegment As String, ByVal NameDirector As String, ByVal IdentificationNumberDirector As String, ByVal DateOfBirthDirector As Date, ByVal NamePartner As String, ByVal IdentificationNumberPartner As String, ByVal DateOfBirthPartner As Date, ByVal NameSupervisoryDirector As String, ByVal DateOfBirthSupervisorDirector As Date) As virtualPMdtOverigeToelichtingenMeervoudigRow
            Dim rowvirtualPMdtOverigeToelichtingenMeervoudigRow As virtualPMdtOverigeToelichtingenMeervoudigRow = CType(Me.NewRow,virtualPMdtOverigeToelichtingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, NumberEmployeesAverageOverPeriodNameSegment, NumberEmployeesAverageOverPeriodBySegment, NameDirector, IdentificationNumberDirector, DateOfBirthDirector, NamePartner, IdentificationNumberPartner, DateOfBirthPartner, NameSupervisoryDirector, DateOfBirthSupervisorDirector}
            rowvirtualPMdtOverigeToelichtingenMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtOverigeToelichtingenMeervoudigRow)
            Return rowvirtualPMdtOverigeToelichtingenMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtOverigeToelichtingenMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtOverigeToelichtingenMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtOverigeToelichtingenMeervoudigDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnNumberEmployeesAverageOverPeriodNameSegment = MyBase.Columns("NumberEmployeesAverageOverPeriodNameSegment")
            Me.columnNumberEmployeesAverageOverPeriodBySegment = MyBase.Columns("NumberEmployeesAverageOverPeriodBySegment")
            Me.columnNameDirector = MyBase.Columns("NameDirector")
            Me.columnIdentificationNumberDirector = MyBase.Columns("IdentificationNumberDirector")
            Me.columnDateOfBirthDirector = MyBase.Columns("DateOfBirthDirector")
            Me.columnNamePartner = MyBase.Columns("NamePartner")
            Me.columnIdentificationNumberPartner = MyBase.Columns("IdentificationNumberPartner")
            Me.columnDateOfBirthPartner = MyBase.Columns("DateOfBirthPartner")
            Me.columnNameSupervisoryDirector = MyBase.Columns("NameSupervisoryDirector")
            Me.columnDateOfBirthSupervisorDirector = MyBase.Columns("DateOfBirthSupervisorDirector")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnNumberEmployeesAverageOverPeriodNameSegment = New Global.System.Data.DataColumn("NumberEmployeesAverageOverPeriodNameSegment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberEmployeesAverageOverPeriodNameSegment)
            Me.columnNumberEmployeesAverageOverPeriodBySegment = New Global.System.Data.DataColumn("NumberEmployeesAverageOverPeriodBySegment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberEmployeesAverageOverPeriodBySegment)
            Me.columnNameDirector = New Global.System.Data.DataColumn("NameDirector", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameDirector)
            Me.columnIdentificationNumberDirector = New Global.System.Data.DataColumn("IdentificationNumberDirector", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberDirector)
            Me.columnDateOfBirthDirector = New Global.System.Data.DataColumn("DateOfBirthDirector", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfBirthDirector)
            Me.columnNamePartner = New Global.System.Data.DataColumn("NamePartner", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNamePartner)
            Me.columnIdentificationNumberPartner = New Global.System.Data.DataColumn("IdentificationNumberPartner", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberPartner)
            Me.columnDateOfBirthPartner = New Global.System.Data.DataColumn("DateOfBirthPartner", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfBirthPartner)
            Me.columnNameSupervisoryDirector = New Global.System.Data.DataColumn("NameSupervisoryDirector", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameSupervisoryDirector)
            Me.columnDateOfBirthSupervisorDirector = New Global.System.Data.DataColumn("DateOfBirthSupervisorDirector", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfBirthSupervisorDirector)
            Me.columnNumberEmployeesAverageOverPeriodBySegment.DefaultValue = CType("0,00",String)
        End Sub

        Public Function NewvirtualPMdtOverigeToelichtingenMeervoudigRow() As virtualPMdtOverigeToelichtingenMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtOverigeToelichtingenMeervoudigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtOverigeToelichtingenMeervoudigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtOverigeToelichtingenMeervoudigRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenMeervoudigRowChanged(Me, New virtualPMdtOverigeToelichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenMeervoudigRowChanging(Me, New virtualPMdtOverigeToelichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenMeervoudigRowDeleted(Me, New virtualPMdtOverigeToelichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtOverigeToelichtingenMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeToelichtingenMeervoudigRowDeleting(Me, New virtualPMdtOverigeToelichtingenMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeToelichtingenMeervoudigRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtOverigeToelichtingenMeervoudigRow(ByVal row As virtualPMdtOverigeToelichtingenMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeToelichtingenMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtOverigeToelichtingenMeervoudig As virtualPMdtOverigeToelichtingenMeervoudigDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtOverigeToelichtingenMeervoudig = CType(Me.Table,virtualPMdtOverigeToelichtingenMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeToelichtingenMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtOverigeToelichtingenMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtOverigeToelichtingenMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtOverigeToelichtingenMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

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

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtOverigeGegevens"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IntermediaryReportTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntermediaryReportType
            End Get
        End Property

        Public ReadOnly Property IntermediaryReportColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntermediaryReport
            End Get
        End Property

        Public ReadOnly Property SupervisoryBoardReportColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSupervisoryBoardReport
            End Get
        End Property

        Public ReadOnly Property ProvisionsArticlesAssociationProfitAppropriationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsArticlesAssociationProfitAppropriation
            End Get
        End Property

        Public ReadOnly Property ResultsAppropriationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultsAppropriation
            End Get
        End Property

        Public ReadOnly Property ResultsAppropriationProposalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultsAppropriationProposal
            End Get
        End Property

        Public ReadOnly Property SubsequentEventsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubsequentEvents
            End Get
        End Property

        Public ReadOnly Property ProvisionsArticlesAssociationSpecialGoverningControlStructureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsArticlesAssociationSpecialGoverningControlStructure
            End Get
        End Property

        Public ReadOnly Property ProfitCertificatesSimilarRightsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProfitCertificatesSimilarRights
            End Get
        End Property

        Public ReadOnly Property BranchOfficesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBranchOffices
            End Get
        End Property

        Public ReadOnly Property InformationOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInformationOther
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtOverigeGegevensRow
            Get
                Return CType(Me.Rows(index),virtualPMdtOverigeGegevensRow)
            End Get
        End Property

        Public Event virtualPMdtOverigeGegevensRowChanging As virtualPMdtOverigeGegevensRowChangeEventHandler

        Public Event virtualPMdtOverigeGegevensRowChanged As virtualPMdtOverigeGegevensRowChangeEventHandler

        Public Event virtualPMdtOverigeGegevensRowDeleting As virtualPMdtOverigeGegevensRowChangeEventHandler

        Public Event virtualPMdtOverigeGegevensRowDeleted As virtualPMdtOverigeGegevensRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtOverigeGegevensRow(ByVal row As virtualPMdtOverigeGegevensRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtOverigeGegevensRow(ByVal IntermediaryReportType As String, ByVal IntermediaryReport As String, ByVal SupervisoryBoardReport As String, ByVal ProvisionsArticlesAssociationProfitAppropriation As String, ByVal ResultsAppropriation As String, ByVal ResultsAppropriationProposal As String, ByVal SubsequentEvents As String, ByVal ProvisionsArticlesAssociationSpecialGoverningControlStructure As String, ByVal ProfitCertificatesSimilarRights As String, ByVal BranchOffices As String, ByVal InformationOther As String) As virtualPMdtOverigeGegevensRow
            Dim rowvirtualPMdtOverigeGegevensRow As virtualPMdtOverigeGegevensRow = CType(Me.NewRow,virtualPMdtOverigeGegevensRow)
            Dim columnValuesArray() As Object = New Object() {IntermediaryReportType, IntermediaryReport, SupervisoryBoardReport, ProvisionsArticlesAssociationProfitAppropriation, ResultsAppropriation, ResultsAppropriationProposal, SubsequentEvents, ProvisionsArticlesAssociationSpecialGoverningControlStructure, ProfitCertificatesSimilarRights, BranchOffices, InformationOther}
            rowvirtualPMdtOverigeGegevensRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtOverigeGegevensRow)
            Return rowvirtualPMdtOverigeGegevensRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtOverigeGegevensDataTable = CType(MyBase.Clone,virtualPMdtOverigeGegevensDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtOverigeGegevensDataTable()
        End Function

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

        Public Function NewvirtualPMdtOverigeGegevensRow() As virtualPMdtOverigeGegevensRow
            Return CType(Me.NewRow,virtualPMdtOverigeGegevensRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtOverigeGegevensRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtOverigeGegevensRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowChanged(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowChanging(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowDeleted(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtOverigeGegevensRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensRowDeleting(Me, New virtualPMdtOverigeGegevensRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtOverigeGegevensRow(ByVal row As virtualPMdtOverigeGegevensRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeGegevensRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtOverigeGegevens As virtualPMdtOverigeGegevensDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtOverigeGegevens = CType(Me.Table,virtualPMdtOverigeGegevensDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeGegevensRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtOverigeGegevensRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtOverigeGegevensRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtOverigeGegevensRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtOverigeGegevensMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtOverigeGegevensMeervoudigRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnSpecialProvisionsArticlesAssociationGoverningControlStructureName As Global.System.Data.DataColumn

        Private columnSpecialProvisionsArticlesAssociationGoverningControlStructureNature As Global.System.Data.DataColumn

        Private columnNameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied As Global.System.Data.DataColumn

        Private columnPercentageOfShares As Global.System.Data.DataColumn

        Private columnSubsidiariesTradeNameDifferent As Global.System.Data.DataColumn

        Private columnSubsidiariesCountry As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtOverigeGegevensMeervoudig"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property SpecialProvisionsArticlesAssociationGoverningControlStructureNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureName
            End Get
        End Property

        Public ReadOnly Property SpecialProvisionsArticlesAssociationGoverningControlStructureNatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureNature
            End Get
        End Property

        Public ReadOnly Property NameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodiedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied
            End Get
        End Property

        Public ReadOnly Property PercentageOfSharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentageOfShares
            End Get
        End Property

        Public ReadOnly Property SubsidiariesTradeNameDifferentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubsidiariesTradeNameDifferent
            End Get
        End Property

        Public ReadOnly Property SubsidiariesCountryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubsidiariesCountry
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtOverigeGegevensMeervoudigRow
            Get
                Return CType(Me.Rows(index),virtualPMdtOverigeGegevensMeervoudigRow)
            End Get
        End Property

        Public Event virtualPMdtOverigeGegevensMeervoudigRowChanging As virtualPMdtOverigeGegevensMeervoudigRowChangeEventHandler

        Public Event virtualPMdtOverigeGegevensMeervoudigRowChanged As virtualPMdtOverigeGegevensMeervoudigRowChangeEventHandler

        Public Event virtualPMdtOverigeGegevensMeervoudigRowDeleting As virtualPMdtOverigeGegevensMeervoudigRowChangeEventHandler

        Public Event virtualPMdtOverigeGegevensMeervoudigRowDeleted As virtualPMdtOverigeGegevensMeervoudigRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtOverigeGegevensMeervoudigRow(ByVal row As virtualPMdtOverigeGegevensMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtOverigeGegevensMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal SpecialProvisionsArticlesAssociationGoverningControlStructureName As String, ByVal SpecialProvisionsArticlesAssociationGoverningControlStructureNature As String, ByVal NameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied As String, ByVal PercentageOfShares As String, ByVal SubsidiariesTradeNameDifferent As String, ByVal SubsidiariesCountry As String) As virtualPMdtOverigeGegevensMeervoudigRow
            Dim rowvirtualPMdtOverigeGegevensMeervoudigRow As virtualPMdtOverigeGegevensMeervoudigRow = CType(Me.NewRow,virtualPMdtOverigeGegevensMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, SpecialProvisionsArticlesAssociationGoverningControlStructureName, SpecialProvisionsArticlesAssociationGoverningControlStructureNature, NameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied, PercentageOfShares, SubsidiariesTradeNameDifferent, SubsidiariesCountry}
            rowvirtualPMdtOverigeGegevensMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtOverigeGegevensMeervoudigRow)
            Return rowvirtualPMdtOverigeGegevensMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtOverigeGegevensMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtOverigeGegevensMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtOverigeGegevensMeervoudigDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureName = MyBase.Columns("SpecialProvisionsArticlesAssociationGoverningControlStructureName")
            Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureNature = MyBase.Columns("SpecialProvisionsArticlesAssociationGoverningControlStructureNature")
            Me.columnNameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied = MyBase.Columns("NameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied")
            Me.columnPercentageOfShares = MyBase.Columns("PercentageOfShares")
            Me.columnSubsidiariesTradeNameDifferent = MyBase.Columns("SubsidiariesTradeNameDifferent")
            Me.columnSubsidiariesCountry = MyBase.Columns("SubsidiariesCountry")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureName = New Global.System.Data.DataColumn("SpecialProvisionsArticlesAssociationGoverningControlStructureName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureName)
            Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureNature = New Global.System.Data.DataColumn("SpecialProvisionsArticlesAssociationGoverningControlStructureNature", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecialProvisionsArticlesAssociationGoverningControlStructureNature)
            Me.columnNameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied = New Global.System.Data.DataColumn("NameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied)
            Me.columnPercentageOfShares = New Global.System.Data.DataColumn("PercentageOfShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentageOfShares)
            Me.columnSubsidiariesTradeNameDifferent = New Global.System.Data.DataColumn("SubsidiariesTradeNameDifferent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubsidiariesTradeNameDifferent)
            Me.columnSubsidiariesCountry = New Global.System.Data.DataColumn("SubsidiariesCountry", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubsidiariesCountry)
            Me.columnPercentageOfShares.DefaultValue = CType("0,00",String)
        End Sub

        Public Function NewvirtualPMdtOverigeGegevensMeervoudigRow() As virtualPMdtOverigeGegevensMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtOverigeGegevensMeervoudigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtOverigeGegevensMeervoudigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtOverigeGegevensMeervoudigRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtOverigeGegevensMeervoudigRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensMeervoudigRowChanged(Me, New virtualPMdtOverigeGegevensMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtOverigeGegevensMeervoudigRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensMeervoudigRowChanging(Me, New virtualPMdtOverigeGegevensMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtOverigeGegevensMeervoudigRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensMeervoudigRowDeleted(Me, New virtualPMdtOverigeGegevensMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensMeervoudigRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtOverigeGegevensMeervoudigRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtOverigeGegevensMeervoudigRowDeleting(Me, New virtualPMdtOverigeGegevensMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtOverigeGegevensMeervoudigRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtOverigeGegevensMeervoudigRow(ByVal row As virtualPMdtOverigeGegevensMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeGegevensMeervoudigRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtOverigeGegevensMeervoudig As virtualPMdtOverigeGegevensMeervoudigDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtOverigeGegevensMeervoudig = CType(Me.Table,virtualPMdtOverigeGegevensMeervoudigDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtOverigeGegevensMeervoudigRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtOverigeGegevensMeervoudigRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtOverigeGegevensMeervoudigRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtOverigeGegevensMeervoudigRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnRegistryNumberRegisterBoundGood As Global.System.Data.DataColumn

        Private columnPurchaseValueRegisterBoundGood As Global.System.Data.DataColumn

        Private columnPurchaseYearRegisterBoundGood As Global.System.Data.DataColumn

        Private columnBalanceSheetValueRegisterBoundGood As Global.System.Data.DataColumn

        Private columnAmortisationMethodRegisterBoundGood As Global.System.Data.DataColumn

        Private columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn

        Private columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property RegistryNumberRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegistryNumberRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property PurchaseValueRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseValueRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property PurchaseYearRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPurchaseYearRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property BalanceSheetValueRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValueRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property AmortisationMethodRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmortisationMethodRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property ValuePurposesValuationOfImmovablePropertyActRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood
            End Get
        End Property

        Public ReadOnly Property DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChanging As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChanged As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleting As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(ByVal ID As String, ByVal GUID As String, ByVal RegistryNumberRegisterBoundGood As String, ByVal PurchaseValueRegisterBoundGood As String, ByVal PurchaseYearRegisterBoundGood As String, ByVal BalanceSheetValueRegisterBoundGood As String, ByVal AmortisationMethodRegisterBoundGood As String, ByVal ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As String, ByVal DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As String) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, RegistryNumberRegisterBoundGood, PurchaseValueRegisterBoundGood, PurchaseYearRegisterBoundGood, BalanceSheetValueRegisterBoundGood, AmortisationMethodRegisterBoundGood, ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood, DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood}
            rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnRegistryNumberRegisterBoundGood = MyBase.Columns("RegistryNumberRegisterBoundGood")
            Me.columnPurchaseValueRegisterBoundGood = MyBase.Columns("PurchaseValueRegisterBoundGood")
            Me.columnPurchaseYearRegisterBoundGood = MyBase.Columns("PurchaseYearRegisterBoundGood")
            Me.columnBalanceSheetValueRegisterBoundGood = MyBase.Columns("BalanceSheetValueRegisterBoundGood")
            Me.columnAmortisationMethodRegisterBoundGood = MyBase.Columns("AmortisationMethodRegisterBoundGood")
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood")
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnRegistryNumberRegisterBoundGood = New Global.System.Data.DataColumn("RegistryNumberRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegistryNumberRegisterBoundGood)
            Me.columnPurchaseValueRegisterBoundGood = New Global.System.Data.DataColumn("PurchaseValueRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseValueRegisterBoundGood)
            Me.columnPurchaseYearRegisterBoundGood = New Global.System.Data.DataColumn("PurchaseYearRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPurchaseYearRegisterBoundGood)
            Me.columnBalanceSheetValueRegisterBoundGood = New Global.System.Data.DataColumn("BalanceSheetValueRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValueRegisterBoundGood)
            Me.columnAmortisationMethodRegisterBoundGood = New Global.System.Data.DataColumn("AmortisationMethodRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmortisationMethodRegisterBoundGood)
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = New Global.System.Data.DataColumn("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood)
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = New Global.System.Data.DataColumn("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood)
            Me.columnPurchaseValueRegisterBoundGood.DefaultValue = CType("0",String)
            Me.columnBalanceSheetValueRegisterBoundGood.DefaultValue = CType("0",String)
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood.DefaultValue = CType("0",String)
        End Sub

        Public Function NewvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode = CType(Me.Table,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnIdentificationNumberReceivables As Global.System.Data.DataColumn

        Private columnBalanceSheetValueReceivables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyReceivables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyReceivables As Global.System.Data.DataColumn

        Private columnIndicationSubordinationReceivables As Global.System.Data.DataColumn

        Private columnSecurityReceivables As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property IdentificationNumberReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberReceivables
            End Get
        End Property

        Public ReadOnly Property BalanceSheetValueReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValueReceivables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyReceivables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyReceivables
            End Get
        End Property

        Public ReadOnly Property IndicationSubordinationReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndicationSubordinationReceivables
            End Get
        End Property

        Public ReadOnly Property SecurityReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecurityReceivables
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChanging As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChanged As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowDeleting As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberReceivables As String, ByVal BalanceSheetValueReceivables As String, ByVal RedemptionYearlyReceivables As String, ByVal InterestRateYearlyReceivables As String, ByVal IndicationSubordinationReceivables As Boolean, ByVal SecurityReceivables As Boolean) As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberReceivables, BalanceSheetValueReceivables, RedemptionYearlyReceivables, InterestRateYearlyReceivables, IndicationSubordinationReceivables, SecurityReceivables}
            rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnIdentificationNumberReceivables = MyBase.Columns("IdentificationNumberReceivables")
            Me.columnBalanceSheetValueReceivables = MyBase.Columns("BalanceSheetValueReceivables")
            Me.columnRedemptionYearlyReceivables = MyBase.Columns("RedemptionYearlyReceivables")
            Me.columnInterestRateYearlyReceivables = MyBase.Columns("InterestRateYearlyReceivables")
            Me.columnIndicationSubordinationReceivables = MyBase.Columns("IndicationSubordinationReceivables")
            Me.columnSecurityReceivables = MyBase.Columns("SecurityReceivables")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIdentificationNumberReceivables = New Global.System.Data.DataColumn("IdentificationNumberReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberReceivables)
            Me.columnBalanceSheetValueReceivables = New Global.System.Data.DataColumn("BalanceSheetValueReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValueReceivables)
            Me.columnRedemptionYearlyReceivables = New Global.System.Data.DataColumn("RedemptionYearlyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyReceivables)
            Me.columnInterestRateYearlyReceivables = New Global.System.Data.DataColumn("InterestRateYearlyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyReceivables)
            Me.columnIndicationSubordinationReceivables = New Global.System.Data.DataColumn("IndicationSubordinationReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndicationSubordinationReceivables)
            Me.columnSecurityReceivables = New Global.System.Data.DataColumn("SecurityReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityReceivables)
            Me.columnBalanceSheetValueReceivables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyReceivables.DefaultValue = CType("0",String)
            Me.columnInterestRateYearlyReceivables.DefaultValue = CType("0,00",String)
            Me.columnIndicationSubordinationReceivables.DefaultValue = CType(false,Boolean)
            Me.columnSecurityReceivables.DefaultValue = CType(false,Boolean)
        End Sub

        Public Function NewvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow() As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode = CType(Me.Table,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnIdentificationNumberPayables As Global.System.Data.DataColumn

        Private columnParty As Global.System.Data.DataColumn

        Private columnBalanceSheetValuePayables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyPayables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyPayables As Global.System.Data.DataColumn

        Private columnIndicationSubordinationPayables As Global.System.Data.DataColumn

        Private columnSecurityPayables As Global.System.Data.DataColumn

        Private columnCapitalSumBorrowingArrangements As Global.System.Data.DataColumn

        Private columnOriginalMaturityInMonthsBorrowingArrangements As Global.System.Data.DataColumn

        Private columnNominalCreditLimit As Global.System.Data.DataColumn

        Private columnAdditionalCreditLimit As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property GUIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGUID
            End Get
        End Property

        Public ReadOnly Property IdentificationNumberPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberPayables
            End Get
        End Property

        Public ReadOnly Property PartyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParty
            End Get
        End Property

        Public ReadOnly Property BalanceSheetValuePayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValuePayables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyPayables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyPayables
            End Get
        End Property

        Public ReadOnly Property IndicationSubordinationPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndicationSubordinationPayables
            End Get
        End Property

        Public ReadOnly Property SecurityPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecurityPayables
            End Get
        End Property

        Public ReadOnly Property CapitalSumBorrowingArrangementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalSumBorrowingArrangements
            End Get
        End Property

        Public ReadOnly Property OriginalMaturityInMonthsBorrowingArrangementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOriginalMaturityInMonthsBorrowingArrangements
            End Get
        End Property

        Public ReadOnly Property NominalCreditLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNominalCreditLimit
            End Get
        End Property

        Public ReadOnly Property AdditionalCreditLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdditionalCreditLimit
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChanging As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChanged As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleting As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleted As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberPayables As String, ByVal Party As String, ByVal BalanceSheetValuePayables As String, ByVal RedemptionYearlyPayables As String, ByVal InterestRateYearlyPayables As String, ByVal IndicationSubordinationPayables As Boolean, ByVal SecurityPayables As Boolean, ByVal CapitalSumBorrowingArrangements As String, ByVal OriginalMaturityInMonthsBorrowingArrangements As String, ByVal NominalCreditLimit As String, ByVal AdditionalCreditLimit As String) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberPayables, Party, BalanceSheetValuePayables, RedemptionYearlyPayables, InterestRateYearlyPayables, IndicationSubordinationPayables, SecurityPayables, CapitalSumBorrowingArrangements, OriginalMaturityInMonthsBorrowingArrangements, NominalCreditLimit, AdditionalCreditLimit}
            rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            Return rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnIdentificationNumberPayables = MyBase.Columns("IdentificationNumberPayables")
            Me.columnParty = MyBase.Columns("Party")
            Me.columnBalanceSheetValuePayables = MyBase.Columns("BalanceSheetValuePayables")
            Me.columnRedemptionYearlyPayables = MyBase.Columns("RedemptionYearlyPayables")
            Me.columnInterestRateYearlyPayables = MyBase.Columns("InterestRateYearlyPayables")
            Me.columnIndicationSubordinationPayables = MyBase.Columns("IndicationSubordinationPayables")
            Me.columnSecurityPayables = MyBase.Columns("SecurityPayables")
            Me.columnCapitalSumBorrowingArrangements = MyBase.Columns("CapitalSumBorrowingArrangements")
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = MyBase.Columns("OriginalMaturityInMonthsBorrowingArrangements")
            Me.columnNominalCreditLimit = MyBase.Columns("NominalCreditLimit")
            Me.columnAdditionalCreditLimit = MyBase.Columns("AdditionalCreditLimit")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIdentificationNumberPayables = New Global.System.Data.DataColumn("IdentificationNumberPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberPayables)
            Me.columnParty = New Global.System.Data.DataColumn("Party", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParty)
            Me.columnBalanceSheetValuePayables = New Global.System.Data.DataColumn("BalanceSheetValuePayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValuePayables)
            Me.columnRedemptionYearlyPayables = New Global.System.Data.DataColumn("RedemptionYearlyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyPayables)
            Me.columnInterestRateYearlyPayables = New Global.System.Data.DataColumn("InterestRateYearlyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyPayables)
            Me.columnIndicationSubordinationPayables = New Global.System.Data.DataColumn("IndicationSubordinationPayables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndicationSubordinationPayables)
            Me.columnSecurityPayables = New Global.System.Data.DataColumn("SecurityPayables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityPayables)
            Me.columnCapitalSumBorrowingArrangements = New Global.System.Data.DataColumn("CapitalSumBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapitalSumBorrowingArrangements)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = New Global.System.Data.DataColumn("OriginalMaturityInMonthsBorrowingArrangements", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOriginalMaturityInMonthsBorrowingArrangements)
            Me.columnNominalCreditLimit = New Global.System.Data.DataColumn("NominalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNominalCreditLimit)
            Me.columnAdditionalCreditLimit = New Global.System.Data.DataColumn("AdditionalCreditLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdditionalCreditLimit)
            Me.columnBalanceSheetValuePayables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyPayables.DefaultValue = CType("0",String)
            Me.columnSecurityPayables.DefaultValue = CType(false,Boolean)
            Me.columnCapitalSumBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnNominalCreditLimit.DefaultValue = CType("0",String)
            Me.columnAdditionalCreditLimit.DefaultValue = CType("0",String)
            Me.columnInterestRateYearlyPayables.DefaultValue = CType("0,00",String)
            Me.columnIndicationSubordinationPayables.DefaultValue = CType(false,Boolean)
        End Sub

        Public Function NewvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChanged(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChanging(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode = CType(Me.Table,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class
End Namespace
