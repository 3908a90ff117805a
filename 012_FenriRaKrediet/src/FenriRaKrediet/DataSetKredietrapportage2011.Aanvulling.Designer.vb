Option Strict Off
Option Explicit On

' Completes the typed DataSet DataSetKredietrapportage2011: the members of the generator's shape (System.Data.Design.TypedDataSetGenerator)
' that none of its Designer fragments holds, taken from the tables' columns as the fragments declare them.

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet

    Private tablevirtualPMdtKrediet As virtualPMdtKredietDataTable

    Private tablevirtualPMdtAlgemeen As virtualPMdtAlgemeenDataTable

    Private tablevirtualPMdtBalans As virtualPMdtBalansDataTable

    Private tablevirtualPMdtWenv As virtualPMdtWenvDataTable

    Private tablevirtualPMdtGrondslagen As virtualPMdtGrondslagenDataTable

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

    Private tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable

    Private tablevirtualPMdtWenvVorigePeriode As virtualPMdtWenvVorigePeriodeDataTable

    Private tablevirtualPMdtBalansVorigePeriode As virtualPMdtBalansVorigePeriodeDataTable

    Private tablevirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable

    Private tablevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeDataTable

    Private tablevirtualPMdtToelichtingBalansVorigePeriode As virtualPMdtToelichtingBalansVorigePeriodeDataTable

    Private tablevirtualPMdtToelichtingWenvVorigePeriode As virtualPMdtToelichtingWenvVorigePeriodeDataTable

    Private tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable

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
    Public ReadOnly Property virtualPMdtWenv() As virtualPMdtWenvDataTable
        Get
            Return Me.tablevirtualPMdtWenv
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
    Public ReadOnly Property virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode() As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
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
    Public ReadOnly Property virtualPMdtBalansVorigePeriode() As virtualPMdtBalansVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtBalansVorigePeriode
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

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansVorigePeriode() As virtualPMdtToelichtingBalansVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansVorigePeriode
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingWenvVorigePeriode() As virtualPMdtToelichtingWenvVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingWenvVorigePeriode
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property virtualPMdtToelichtingBalansMeervoudigVorigePeriode() As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable
        Get
            Return Me.tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode
        End Get
    End Property

    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSetKredietrapportage2011 = CType(MyBase.Clone,DataSetKredietrapportage2011)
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

    Private Function ShouldSerializevirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingBalansVorigePeriode() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingWenvVorigePeriode() As Boolean
        Return false
    End Function

    Private Function ShouldSerializevirtualPMdtToelichtingBalansMeervoudigVorigePeriode() As Boolean
        Return false
    End Function

    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub

    Public Delegate Sub virtualPMdtKredietRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtKredietRowChangeEvent)

    Public Delegate Sub virtualPMdtAlgemeenRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtAlgemeenRowChangeEvent)

    Public Delegate Sub virtualPMdtBalansRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtBalansRowChangeEvent)

    Public Delegate Sub virtualPMdtWenvRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtWenvRowChangeEvent)

    Public Delegate Sub virtualPMdtGrondslagenRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtGrondslagenRowChangeEvent)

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

    Public Delegate Sub virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtWenvVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtWenvVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtBalansVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtBalansVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent)

    Public Delegate Sub virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEventHandler(ByVal sender As Object, ByVal e As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent)

    Partial Public Class virtualPMdtKredietDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtKredietRow)

        Private columnAlgemeenBuitenlandsAdres As Global.System.Data.DataColumn

        Private columnTordeLixJaar As Global.System.Data.DataColumn

        Private columnTordeLixPeriode As Global.System.Data.DataColumn

        Private columnAlgemeenPostbusAdres As Global.System.Data.DataColumn

        Private columnAlgemeenPostbusAdres_Stat As Global.System.Data.DataColumn

        Private columnAlgemeenGrondslagType As Global.System.Data.DataColumn

        Private columnTordeLixJaarVorig As Global.System.Data.DataColumn

        Private columnTordeLixPeriodeVorig As Global.System.Data.DataColumn

        Private columnTordeLixGrondslagFiscaal As Global.System.Data.DataColumn

        Private columnKeuzesGewijzigdMaarVorigePeriodeNogNiet As Global.System.Data.DataColumn

        Private columnStartDateForFinancialPeriodVorigePeriode As Global.System.Data.DataColumn

        Private columnEndDateForFinancialPeriodVorigePeriode As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesVorigePeriode As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesNetherlandsVorigePeriode As Global.System.Data.DataColumn

        Private columnAverageNumberEmployeesAbroadVorigePeriode As Global.System.Data.DataColumn

        Private columnAlgemeenKvknummer As Global.System.Data.DataColumn

        Private columnRechtsvormGewijzigdVorigePeriodeNogNiet As Global.System.Data.DataColumn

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

        Public ReadOnly Property AlgemeenBuitenlandsAdresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenBuitenlandsAdres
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

        Public ReadOnly Property TordeLixJaarVorigColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTordeLixJaarVorig
            End Get
        End Property

        Public ReadOnly Property TordeLixPeriodeVorigColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTordeLixPeriodeVorig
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

        Public ReadOnly Property AlgemeenKvknummerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlgemeenKvknummer
            End Get
        End Property

        Public ReadOnly Property RechtsvormGewijzigdVorigePeriodeNogNietColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRechtsvormGewijzigdVorigePeriodeNogNiet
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

        Public Overloads Function AddvirtualPMdtKredietRow(ByVal AlgemeenBuitenlandsAdres As Boolean, ByVal TordeLixJaar As String, ByVal TordeLixPeriode As String, ByVal AlgemeenPostbusAdres As Boolean, ByVal AlgemeenPostbusAdres_Stat As Boolean, ByVal AlgemeenGrondslagType As String, ByVal TordeLixJaarVorig As String, ByVal TordeLixPeriodeVorig As String, ByVal TordeLixGrondslagFiscaal As Boolean, ByVal KeuzesGewijzigdMaarVorigePeriodeNogNiet As Boolean, ByVal StartDateForFinancialPeriodVorigePeriode As Date, ByVal EndDateForFinancialPeriodVorigePeriode As Date, ByVal AverageNumberEmployeesVorigePeriode As String, ByVal AverageNumberEmployeesNetherlandsVorigePeriode As String, ByVal AverageNumberEmployeesAbroadVorigePeriode As String, ByVal AlgemeenKvknummer As String, ByVal RechtsvormGewijzigdVorigePeriodeNogNiet As Boolean) As virtualPMdtKredietRow
            Dim rowvirtualPMdtKredietRow As virtualPMdtKredietRow = CType(Me.NewRow,virtualPMdtKredietRow)
            Dim columnValuesArray() As Object = New Object() {AlgemeenBuitenlandsAdres, TordeLixJaar, TordeLixPeriode, AlgemeenPostbusAdres, AlgemeenPostbusAdres_Stat, AlgemeenGrondslagType, TordeLixJaarVorig, TordeLixPeriodeVorig, TordeLixGrondslagFiscaal, KeuzesGewijzigdMaarVorigePeriodeNogNiet, StartDateForFinancialPeriodVorigePeriode, EndDateForFinancialPeriodVorigePeriode, AverageNumberEmployeesVorigePeriode, AverageNumberEmployeesNetherlandsVorigePeriode, AverageNumberEmployeesAbroadVorigePeriode, AlgemeenKvknummer, RechtsvormGewijzigdVorigePeriodeNogNiet}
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
            Me.columnAlgemeenBuitenlandsAdres = MyBase.Columns("AlgemeenBuitenlandsAdres")
            Me.columnTordeLixJaar = MyBase.Columns("TordeLixJaar")
            Me.columnTordeLixPeriode = MyBase.Columns("TordeLixPeriode")
            Me.columnAlgemeenPostbusAdres = MyBase.Columns("AlgemeenPostbusAdres")
            Me.columnAlgemeenPostbusAdres_Stat = MyBase.Columns("AlgemeenPostbusAdres_Stat")
            Me.columnAlgemeenGrondslagType = MyBase.Columns("AlgemeenGrondslagType")
            Me.columnTordeLixJaarVorig = MyBase.Columns("TordeLixJaarVorig")
            Me.columnTordeLixPeriodeVorig = MyBase.Columns("TordeLixPeriodeVorig")
            Me.columnTordeLixGrondslagFiscaal = MyBase.Columns("TordeLixGrondslagFiscaal")
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet = MyBase.Columns("KeuzesGewijzigdMaarVorigePeriodeNogNiet")
            Me.columnStartDateForFinancialPeriodVorigePeriode = MyBase.Columns("StartDateForFinancialPeriodVorigePeriode")
            Me.columnEndDateForFinancialPeriodVorigePeriode = MyBase.Columns("EndDateForFinancialPeriodVorigePeriode")
            Me.columnAverageNumberEmployeesVorigePeriode = MyBase.Columns("AverageNumberEmployeesVorigePeriode")
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode = MyBase.Columns("AverageNumberEmployeesNetherlandsVorigePeriode")
            Me.columnAverageNumberEmployeesAbroadVorigePeriode = MyBase.Columns("AverageNumberEmployeesAbroadVorigePeriode")
            Me.columnAlgemeenKvknummer = MyBase.Columns("AlgemeenKvknummer")
            Me.columnRechtsvormGewijzigdVorigePeriodeNogNiet = MyBase.Columns("RechtsvormGewijzigdVorigePeriodeNogNiet")
        End Sub

        Private Sub InitClass()
            Me.columnAlgemeenBuitenlandsAdres = New Global.System.Data.DataColumn("AlgemeenBuitenlandsAdres", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenBuitenlandsAdres)
            Me.columnTordeLixJaar = New Global.System.Data.DataColumn("TordeLixJaar", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixJaar)
            Me.columnTordeLixPeriode = New Global.System.Data.DataColumn("TordeLixPeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTordeLixPeriode)
            Me.columnAlgemeenPostbusAdres = New Global.System.Data.DataColumn("AlgemeenPostbusAdres", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenPostbusAdres)
            Me.columnAlgemeenPostbusAdres_Stat = New Global.System.Data.DataColumn("AlgemeenPostbusAdres_Stat", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenPostbusAdres_Stat)
            Me.columnAlgemeenGrondslagType = New Global.System.Data.DataColumn("AlgemeenGrondslagType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenGrondslagType)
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
            Me.columnAverageNumberEmployeesVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesVorigePeriode)
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesNetherlandsVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesNetherlandsVorigePeriode)
            Me.columnAverageNumberEmployeesAbroadVorigePeriode = New Global.System.Data.DataColumn("AverageNumberEmployeesAbroadVorigePeriode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageNumberEmployeesAbroadVorigePeriode)
            Me.columnAlgemeenKvknummer = New Global.System.Data.DataColumn("AlgemeenKvknummer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlgemeenKvknummer)
            Me.columnRechtsvormGewijzigdVorigePeriodeNogNiet = New Global.System.Data.DataColumn("RechtsvormGewijzigdVorigePeriodeNogNiet", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRechtsvormGewijzigdVorigePeriodeNogNiet)
            Me.columnAlgemeenBuitenlandsAdres.DefaultValue = false
            Me.columnTordeLixJaar.DefaultValue = "0"
            Me.columnTordeLixPeriode.DefaultValue = "0"
            Me.columnAlgemeenPostbusAdres.DefaultValue = false
            Me.columnAlgemeenPostbusAdres_Stat.DefaultValue = false
            Me.columnTordeLixJaarVorig.DefaultValue = "0"
            Me.columnTordeLixPeriodeVorig.DefaultValue = "0"
            Me.columnTordeLixGrondslagFiscaal.DefaultValue = false
            Me.columnKeuzesGewijzigdMaarVorigePeriodeNogNiet.DefaultValue = false
            Me.columnAverageNumberEmployeesVorigePeriode.DefaultValue = "0,00"
            Me.columnAverageNumberEmployeesNetherlandsVorigePeriode.DefaultValue = "0,00"
            Me.columnAverageNumberEmployeesAbroadVorigePeriode.DefaultValue = "0,00"
            Me.columnRechtsvormGewijzigdVorigePeriodeNogNiet.DefaultValue = CType(false,Boolean)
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

        Public ReadOnly Property GroupStructureUltimateParentNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroupStructureUltimateParentName
            End Get
        End Property

        Public ReadOnly Property GroupStructureUltimateParentLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroupStructureUltimateParentLocation
            End Get
        End Property

        Public ReadOnly Property MergersAcquisitionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMergersAcquisitions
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

        Public ReadOnly Property SbiBusinessCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSbiBusinessCode
            End Get
        End Property

        Public ReadOnly Property BalanceSheetBeforeAfterAppropriationResultsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetBeforeAfterAppropriationResults
            End Get
        End Property

        Public ReadOnly Property FinancialStatementTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialStatementType
            End Get
        End Property

        Public ReadOnly Property InterimReportColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterimReport
            End Get
        End Property

        Public ReadOnly Property FinancialPeriodDifferentThanAnnualStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialPeriodDifferentThanAnnualStatus
            End Get
        End Property

        Public ReadOnly Property FinancialPeriodDifferentThanAnnualReasonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialPeriodDifferentThanAnnualReason
            End Get
        End Property

        Public ReadOnly Property FinancialPeriodDifferentThanAnnualImpactComparativesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialPeriodDifferentThanAnnualImpactComparatives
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

        Public ReadOnly Property DocumentAdoptionStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocumentAdoptionStatus
            End Get
        End Property

        Public ReadOnly Property DocumentAdoptionDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocumentAdoptionDate
            End Get
        End Property

        Public ReadOnly Property DocumentInformationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocumentInformation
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

        Public ReadOnly Property DateEstablishmentEntityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateEstablishmentEntity
            End Get
        End Property

        Public ReadOnly Property DateChangeRegulationsEntityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateChangeRegulationsEntity
            End Get
        End Property

        Public ReadOnly Property LegalFormColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalForm
            End Get
        End Property

        Public ReadOnly Property ExclusiveVATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExclusiveVAT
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

        Public ReadOnly Property HouseNumberAdditionAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHouseNumberAdditionAbroad
            End Get
        End Property

        Public ReadOnly Property NameRegionAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameRegionAbroad
            End Get
        End Property

        Public ReadOnly Property PlaceOfResidenceAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlaceOfResidenceAbroad
            End Get
        End Property

        Public ReadOnly Property POBoxNumberAbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPOBoxNumberAbroad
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

        Public ReadOnly Property CountryNameISO_AbroadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryNameISO_Abroad
            End Get
        End Property

        Public ReadOnly Property DescriptionLocationNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescriptionLocationNL
            End Get
        End Property

        Public ReadOnly Property HouseNumberAdditionNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHouseNumberAdditionNL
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

        Public ReadOnly Property POBoxNumberNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPOBoxNumberNL
            End Get
        End Property

        Public ReadOnly Property NameRegionNLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameRegionNL
            End Get
        End Property

        Public ReadOnly Property CountryNameISO_NLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryNameISO_NL
            End Get
        End Property

        Public ReadOnly Property DescriptionLocationNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescriptionLocationNL_Stat
            End Get
        End Property

        Public ReadOnly Property HouseNumberAdditionNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHouseNumberAdditionNL_Stat
            End Get
        End Property

        Public ReadOnly Property HouseNumberNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHouseNumberNL_Stat
            End Get
        End Property

        Public ReadOnly Property PlaceOfResidenceNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlaceOfResidenceNL_Stat
            End Get
        End Property

        Public ReadOnly Property PostalCodeNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostalCodeNL_Stat
            End Get
        End Property

        Public ReadOnly Property StreetNameNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStreetNameNL_Stat
            End Get
        End Property

        Public ReadOnly Property POBoxNumberNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPOBoxNumberNL_Stat
            End Get
        End Property

        Public ReadOnly Property NameRegionNL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameRegionNL_Stat
            End Get
        End Property

        Public ReadOnly Property CountryNameISO_NL_StatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryNameISO_NL_Stat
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

        Public ReadOnly Property ManagementReportColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManagementReport
            End Get
        End Property

        Public ReadOnly Property FutureBusinessDevelopmentsInformationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsInformation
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

    End Class

    Partial Public Class virtualPMdtAlgemeenRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtAlgemeen = CType(Me.Table,virtualPMdtAlgemeenDataTable)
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

        Public ReadOnly Property GoodwillColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodwill
            End Get
        End Property

        Public ReadOnly Property CostsIncorporationShareIssueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsIncorporationShareIssue
            End Get
        End Property

        Public ReadOnly Property ResearchAndDevelopmentCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResearchAndDevelopmentCosts
            End Get
        End Property

        Public ReadOnly Property PatentsTrademarksOtherRightsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPatentsTrademarksOtherRights
            End Get
        End Property

        Public ReadOnly Property PrepaymentsIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property OtherIntangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherIntangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property IntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property BusinessPremisesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessPremises
            End Get
        End Property

        Public ReadOnly Property LandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLand
            End Get
        End Property

        Public ReadOnly Property LandAndBuildingsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLandAndBuildings
            End Get
        End Property

        Public ReadOnly Property LesseesInvestmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLesseesInvestments
            End Get
        End Property

        Public ReadOnly Property InvestmentPropertyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentProperty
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

        Public ReadOnly Property MachineryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMachinery
            End Get
        End Property

        Public ReadOnly Property TangibleAssetsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTangibleAssetsOther
            End Get
        End Property

        Public ReadOnly Property FixturesAndFittingsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixturesAndFittings
            End Get
        End Property

        Public ReadOnly Property CarsAndOtherTransportMeansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarsAndOtherTransportMeans
            End Get
        End Property

        Public ReadOnly Property ConstructionInProgressPrepaymentsPropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionInProgressPrepaymentsPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property AssetsNotUsedInOperationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNotUsedInOperations
            End Get
        End Property

        Public ReadOnly Property OtherTangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherTangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property PropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesGroupCompaniesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesGroupCompaniesNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property InvestmentsGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsGroupCompanies
            End Get
        End Property

        Public ReadOnly Property SecuritiesOtherNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesOtherNonCurrent
            End Get
        End Property

        Public ReadOnly Property OtherFinancialFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFinancialFixedAssets
            End Get
        End Property

        Public ReadOnly Property FinancialAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialAssets
            End Get
        End Property

        Public ReadOnly Property AssetsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivables
            End Get
        End Property

        Public ReadOnly Property ReceivablesGroupCompaniesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesGroupCompaniesCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesOtherRelatedPartiesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesOtherRelatedPartiesCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property AccruedIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncome
            End Get
        End Property

        Public ReadOnly Property OtherReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherReceivables
            End Get
        End Property

        Public ReadOnly Property TaxReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxReceivables
            End Get
        End Property

        Public ReadOnly Property ReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivables
            End Get
        End Property

        Public ReadOnly Property WorkInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorkInProgress
            End Get
        End Property

        Public ReadOnly Property InventoryRawMaterialsConsumablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoryRawMaterialsConsumables
            End Get
        End Property

        Public ReadOnly Property InventoryFinishedTradeGoodsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoryFinishedTradeGoods
            End Get
        End Property

        Public ReadOnly Property PrepaymentsInventoriesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsInventories
            End Get
        End Property

        Public ReadOnly Property InventoriesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventories
            End Get
        End Property

        Public ReadOnly Property ConstructionContractsAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionContractsAssets
            End Get
        End Property

        Public ReadOnly Property SecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecurities
            End Get
        End Property

        Public ReadOnly Property BankCreditsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBankCredits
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

        Public ReadOnly Property CashAndCashEquivalentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCashAndCashEquivalents
            End Get
        End Property

        Public ReadOnly Property AssetsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsCurrent
            End Get
        End Property

        Public ReadOnly Property AssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssets
            End Get
        End Property

        Public ReadOnly Property ShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareCapital
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPersons
            End Get
        End Property

        Public ReadOnly Property SharePremiumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSharePremium
            End Get
        End Property

        Public ReadOnly Property RevaluationReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationReserve
            End Get
        End Property

        Public ReadOnly Property StatutoryReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutoryReserves
            End Get
        End Property

        Public ReadOnly Property LegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalReserves
            End Get
        End Property

        Public ReadOnly Property ReinvestmentReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReinvestmentReserve
            End Get
        End Property

        Public ReadOnly Property ProfitReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProfitReserve
            End Get
        End Property

        Public ReadOnly Property FiscalReservesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFiscalReservesOther
            End Get
        End Property

        Public ReadOnly Property ReservesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReservesOther
            End Get
        End Property

        Public ReadOnly Property RetainedEarningsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRetainedEarnings
            End Get
        End Property

        Public ReadOnly Property ResultForTheYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultForTheYear
            End Get
        End Property

        Public ReadOnly Property EquityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquity
            End Get
        End Property

        Public ReadOnly Property NonControllingInterestColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNonControllingInterest
            End Get
        End Property

        Public ReadOnly Property EquityGroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityGroup
            End Get
        End Property

        Public ReadOnly Property ProvisionPensionObligationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionPensionObligations
            End Get
        End Property

        Public ReadOnly Property ProvisionTaxLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionTaxLiabilities
            End Get
        End Property

        Public ReadOnly Property ProvisionsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsOther
            End Get
        End Property

        Public ReadOnly Property ProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisions
            End Get
        End Property

        Public ReadOnly Property ConstructionContractsLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionContractsLiabilities
            End Get
        End Property

        Public ReadOnly Property TradePayablesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesCurrent
            End Get
        End Property

        Public ReadOnly Property SubordinatedLoansCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubordinatedLoansCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesShareholdersParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesShareholdersParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesGroupCompaniesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesGroupCompaniesCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesOtherRelatedPartiesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesOtherRelatedPartiesCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesCreditInstitutionsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesCreditInstitutionsCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property PensionPayablesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionPayablesCurrent
            End Get
        End Property

        Public ReadOnly Property TaxesSocialSecurityContributionsPayableCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxesSocialSecurityContributionsPayableCurrent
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

        Public ReadOnly Property AccrualsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesOtherCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesOtherCurrent
            End Get
        End Property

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

        Public ReadOnly Property NetRevenueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetRevenue
            End Get
        End Property

        Public ReadOnly Property ChangesInventoriesFinishedGoodsWorkProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesInventoriesFinishedGoodsWorkProgress
            End Get
        End Property

        Public ReadOnly Property CapitalisedProductionCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalisedProductionCosts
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

        Public ReadOnly Property OperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingIncome
            End Get
        End Property

        Public ReadOnly Property CostsRawMaterialsConsumablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsRawMaterialsConsumables
            End Get
        End Property

        Public ReadOnly Property CostsOutsourcedWorkOtherExternalExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsOutsourcedWorkOtherExternalExpenses
            End Get
        End Property

        Public ReadOnly Property WagesSalariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesSalaries
            End Get
        End Property

        Public ReadOnly Property SocialSecurityContributionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSocialSecurityContributions
            End Get
        End Property

        Public ReadOnly Property PensionCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionCosts
            End Get
        End Property

        Public ReadOnly Property DepreciationTangibleAssetsAmortisationIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssetsTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentCurrentAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentCurrentAssets
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpensesOther
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpenses
            End Get
        End Property

        Public ReadOnly Property OperatingResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingResult
            End Get
        End Property

        Public ReadOnly Property GrossMarginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossMargin
            End Get
        End Property

        Public ReadOnly Property IncomeReceivablesNonCurrentSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeReceivablesNonCurrentSecurities
            End Get
        End Property

        Public ReadOnly Property InvestmentPropertyRevaluationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentPropertyRevaluations
            End Get
        End Property

        Public ReadOnly Property RevaluationReserveReleaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationReserveRelease
            End Get
        End Property

        Public ReadOnly Property GovernmentGrantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGovernmentGrants
            End Get
        End Property

        Public ReadOnly Property InterestIncomeRelatedIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestIncomeRelatedIncome
            End Get
        End Property

        Public ReadOnly Property InterestExpensesRelatedExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedExpenses
            End Get
        End Property

        Public ReadOnly Property RevaluationFinancialAssetsSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationFinancialAssetsSecurities
            End Get
        End Property

        Public ReadOnly Property ResultBeforeTaxOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultBeforeTaxOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property IncomeTaxExpenseOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxExpenseOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property ShareInResultsPartnersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsPartners
            End Get
        End Property

        Public ReadOnly Property ShareInResultsParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property ResultOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryIncome
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryExpenses
            End Get
        End Property

        Public ReadOnly Property IncomeTaxExpenseExtraordinaryItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxExpenseExtraordinaryItems
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxExtraordinaryItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxExtraordinaryItems
            End Get
        End Property

        Public ReadOnly Property ResultExtraordinaryItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultExtraordinaryItems
            End Get
        End Property

        Public ReadOnly Property ResultAttributableNonControllingInterestColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAttributableNonControllingInterest
            End Get
        End Property

        Public ReadOnly Property NetResultAfterTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetResultAfterTax
            End Get
        End Property

        Public ReadOnly Property TotalResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalResult
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtWenvRow
            Get
                Return CType(Me.Rows(index),virtualPMdtWenvRow)
            End Get
        End Property

        Public Event virtualPMdtWenvRowChanging As virtualPMdtWenvRowChangeEventHandler

        Public Event virtualPMdtWenvRowChanged As virtualPMdtWenvRowChangeEventHandler

    End Class

    Partial Public Class virtualPMdtWenvRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtWenv As virtualPMdtWenvDataTable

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

        Public ReadOnly Property GeneralPoliciesLayoutOtherPresentationAspectsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneralPoliciesLayoutOtherPresentationAspects
            End Get
        End Property

        Public ReadOnly Property GeneralPoliciesGoingConcernColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneralPoliciesGoingConcern
            End Get
        End Property

        Public ReadOnly Property ForeignCurrencyTranslationPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForeignCurrencyTranslationPolicy
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPolicies
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesTransitionCommercialFiscalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesTransitionCommercialFiscal
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesCommercialEquityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesCommercialEquity
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesChangeValuationMethodParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesChangeValuationMethodParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYearsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesReinvestmentReserveAppliedInPriorYears
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesCommercialFiscalAdjustmentsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesCommercialFiscalAdjustmentsOther
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesTaxImpactAdjustmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesTaxImpactAdjustments
            End Get
        End Property

        Public ReadOnly Property ChangeAccountingPoliciesFiscalEquityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeAccountingPoliciesFiscalEquity
            End Get
        End Property

        Public ReadOnly Property AccountingPoliciesBalanceSheetColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccountingPoliciesBalanceSheet
            End Get
        End Property

        Public ReadOnly Property AssetsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsPolicy
            End Get
        End Property

        Public ReadOnly Property IntangibleAssetsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssetsPolicy
            End Get
        End Property

        Public ReadOnly Property PropertyPlantEquipmentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantEquipmentPolicy
            End Get
        End Property

        Public ReadOnly Property FinancialAssetsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialAssetsPolicy
            End Get
        End Property

        Public ReadOnly Property ConstructionContractsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionContractsPolicy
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

        Public ReadOnly Property AccruedIncomePolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncomePolicy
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

        Public ReadOnly Property EquityAndLiabilitiesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityAndLiabilitiesPolicy
            End Get
        End Property

        Public ReadOnly Property EquityPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityPolicy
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

        Public ReadOnly Property LiabilitiesCurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesCurrentPolicy
            End Get
        End Property

        Public ReadOnly Property AccrualsCurrentPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsCurrentPolicy
            End Get
        End Property

        Public ReadOnly Property AccountingPoliciesIncomeStatementColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccountingPoliciesIncomeStatement
            End Get
        End Property

        Public ReadOnly Property OperatingIncomePolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingIncomePolicy
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpensesPolicy
            End Get
        End Property

        Public ReadOnly Property ShareInResultsParticipatingInterestsPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsParticipatingInterestsPolicy
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryIncomePolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryIncomePolicy
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryExpensesPolicyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryExpensesPolicy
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

    Partial Public Class virtualPMdtToelichtingBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansRow)

        Private columnIntangibleAssetsDisclosure As Global.System.Data.DataColumn

        Private columnPropertyPlantEquipmentDisclosure As Global.System.Data.DataColumn

        Private columnConstructionInProgress As Global.System.Data.DataColumn

        Private columnPrepaymentsOfPropertyPlantAndEquipment As Global.System.Data.DataColumn

        Private columnFinancialAssetsDisclosure As Global.System.Data.DataColumn

        Private columnParticipatingInterestsOverview As Global.System.Data.DataColumn

        Private columnReceivablesShareholdersNonCurrent As Global.System.Data.DataColumn

        Private columnReceivablesParticipatingInterestsNonCurrent As Global.System.Data.DataColumn

        Private columnOtherSecuritiesNotListedOnStockMarket As Global.System.Data.DataColumn

        Private columnOtherSecuritiesListedOnStockMarket As Global.System.Data.DataColumn

        Private columnConstructionContractsDisclosure As Global.System.Data.DataColumn

        Private columnInventoriesDisclosure As Global.System.Data.DataColumn

        Private columnInventoriesInterestCapitalisedDuringPeriodAmount As Global.System.Data.DataColumn

        Private columnReceivablesDisclosure As Global.System.Data.DataColumn

        Private columnReceivablesMaturityExceedingOneYearDisclosure As Global.System.Data.DataColumn

        Private columnReceivablesShareholdersCurrent As Global.System.Data.DataColumn

        Private columnReceivablesParticipatingInterestsCurrent As Global.System.Data.DataColumn

        Private columnAccruedIncomeDisclosure As Global.System.Data.DataColumn

        Private columnTradeReceivablesNominal As Global.System.Data.DataColumn

        Private columnIntercompanyTradeReceivables As Global.System.Data.DataColumn

        Private columnProvisionsTradeReceivables As Global.System.Data.DataColumn

        Private columnSecuritiesDisclosure As Global.System.Data.DataColumn

        Private columnCashAndCashEquivalentsDisclosure As Global.System.Data.DataColumn

        Private columnEquityDisclosure As Global.System.Data.DataColumn

        Private columnEquityWithheldPartResult As Global.System.Data.DataColumn

        Private columnNonControllingInterestDisclosure As Global.System.Data.DataColumn

        Private columnEquityGroupDisclosure As Global.System.Data.DataColumn

        Private columnOrdinaryShares As Global.System.Data.DataColumn

        Private columnPriorityShares As Global.System.Data.DataColumn

        Private columnPreferentShares As Global.System.Data.DataColumn

        Private columnCurrencyDifferences As Global.System.Data.DataColumn

        Private columnDividendExceptParticipatingInterestDividend As Global.System.Data.DataColumn

        Private columnPrivateIntakesAndDepositsNaturalPersons As Global.System.Data.DataColumn

        Private columnProvisionsDisclosure As Global.System.Data.DataColumn

        Private columnOtherOperationalProvisions As Global.System.Data.DataColumn

        Private columnOtherNotOperationalProvisions As Global.System.Data.DataColumn

        Private columnLiabilitiesNonCurrentDisclosure As Global.System.Data.DataColumn

        Private columnPayablesToReceivablesShareholdersNonCurrent As Global.System.Data.DataColumn

        Private columnPayablesParticipatingInterestsNonCurrent As Global.System.Data.DataColumn

        Private columnLiabilitiesCurrentDisclosure As Global.System.Data.DataColumn

        Private columnPayablesToReceivablesShareholdersCurrent As Global.System.Data.DataColumn

        Private columnPayablesParticipatingInterestsCurrent As Global.System.Data.DataColumn

        Private columnAccrualsCurrentDisclosure As Global.System.Data.DataColumn

        Private columnFinancialInstrumentsDisclosure As Global.System.Data.DataColumn

        Private columnFinancialInstrumentsFairValue As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesDisclosure As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuarantees As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuaranteesManagingDirectors As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuaranteesSupervisoryDirectors As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuaranteesRelatedParties As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesLiability As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesLiabilityGroupCompanies As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesNominalValueUltimateLiability As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesRisksDiscountedBillsExchangeCheques As Global.System.Data.DataColumn

        Private columnInventoriesPurchaseCommitments As Global.System.Data.DataColumn

        Private columnArrangementsNotCompletedDisclosure As Global.System.Data.DataColumn

        Private columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesPurchaseCommitments As Global.System.Data.DataColumn

        Private columnRentalObligationDisclosure As Global.System.Data.DataColumn

        Private columnRentContracts As Global.System.Data.DataColumn

        Private columnOperatingLeasesCommitmentsDisclosure As Global.System.Data.DataColumn

        Private columnContractsOperatingLease As Global.System.Data.DataColumn

        Private columnNumberOperatingLeaseContracts As Global.System.Data.DataColumn

        Private columnOtherMultiannualFinancialLiabilitiesDisclosure As Global.System.Data.DataColumn

        Private columnContingentAssetsDisclosure As Global.System.Data.DataColumn

        Private columnContingentAssetsInformationPracticallyNotFeasible As Global.System.Data.DataColumn

        Private columnOtherContingentLiabilities As Global.System.Data.DataColumn

        Private columnTradeReceivablesThirtyDays As Global.System.Data.DataColumn

        Private columnTradeReceivablesSixtyDays As Global.System.Data.DataColumn

        Private columnTradeReceivablesNinetyDays As Global.System.Data.DataColumn

        Private columnTradeReceivablesAboveNinetyDays As Global.System.Data.DataColumn

        Private columnTradePayablesThirtyDays As Global.System.Data.DataColumn

        Private columnTradePayablesSixtyDays As Global.System.Data.DataColumn

        Private columnTradePayablesNinetyDays As Global.System.Data.DataColumn

        Private columnTradePayablesAboveNinetyDays As Global.System.Data.DataColumn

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

        Public ReadOnly Property IntangibleAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssetsDisclosure
            End Get
        End Property

        Public ReadOnly Property PropertyPlantEquipmentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantEquipmentDisclosure
            End Get
        End Property

        Public ReadOnly Property ConstructionInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionInProgress
            End Get
        End Property

        Public ReadOnly Property PrepaymentsOfPropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsOfPropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property FinancialAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialAssetsDisclosure
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestsOverviewColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestsOverview
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property OtherSecuritiesNotListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherSecuritiesNotListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property OtherSecuritiesListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherSecuritiesListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property ConstructionContractsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionContractsDisclosure
            End Get
        End Property

        Public ReadOnly Property InventoriesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesDisclosure
            End Get
        End Property

        Public ReadOnly Property InventoriesInterestCapitalisedDuringPeriodAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesInterestCapitalisedDuringPeriodAmount
            End Get
        End Property

        Public ReadOnly Property ReceivablesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesDisclosure
            End Get
        End Property

        Public ReadOnly Property ReceivablesMaturityExceedingOneYearDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesMaturityExceedingOneYearDisclosure
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property AccruedIncomeDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncomeDisclosure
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

        Public ReadOnly Property SecuritiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesDisclosure
            End Get
        End Property

        Public ReadOnly Property CashAndCashEquivalentsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCashAndCashEquivalentsDisclosure
            End Get
        End Property

        Public ReadOnly Property EquityDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityDisclosure
            End Get
        End Property

        Public ReadOnly Property EquityWithheldPartResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityWithheldPartResult
            End Get
        End Property

        Public ReadOnly Property NonControllingInterestDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNonControllingInterestDisclosure
            End Get
        End Property

        Public ReadOnly Property EquityGroupDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityGroupDisclosure
            End Get
        End Property

        Public ReadOnly Property OrdinarySharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrdinaryShares
            End Get
        End Property

        Public ReadOnly Property PrioritySharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriorityShares
            End Get
        End Property

        Public ReadOnly Property PreferentSharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreferentShares
            End Get
        End Property

        Public ReadOnly Property CurrencyDifferencesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyDifferences
            End Get
        End Property

        Public ReadOnly Property DividendExceptParticipatingInterestDividendColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDividendExceptParticipatingInterestDividend
            End Get
        End Property

        Public ReadOnly Property PrivateIntakesAndDepositsNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateIntakesAndDepositsNaturalPersons
            End Get
        End Property

        Public ReadOnly Property ProvisionsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsDisclosure
            End Get
        End Property

        Public ReadOnly Property OtherOperationalProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperationalProvisions
            End Get
        End Property

        Public ReadOnly Property OtherNotOperationalProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherNotOperationalProvisions
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNonCurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNonCurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property PayablesToReceivablesShareholdersNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesToReceivablesShareholdersNonCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property LiabilitiesCurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesCurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property PayablesToReceivablesShareholdersCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesToReceivablesShareholdersCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property AccrualsCurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsCurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property FinancialInstrumentsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialInstrumentsDisclosure
            End Get
        End Property

        Public ReadOnly Property FinancialInstrumentsFairValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialInstrumentsFairValue
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuarantees
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesManagingDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuaranteesManagingDirectors
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesSupervisoryDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuaranteesSupervisoryDirectors
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesRelatedPartiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuaranteesRelatedParties
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesLiabilityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesLiability
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesLiabilityGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesLiabilityGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesNominalValueUltimateLiabilityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesNominalValueUltimateLiability
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesRisksDiscountedBillsExchangeChequesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesRisksDiscountedBillsExchangeCheques
            End Get
        End Property

        Public ReadOnly Property InventoriesPurchaseCommitmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesPurchaseCommitments
            End Get
        End Property

        Public ReadOnly Property ArrangementsNotCompletedDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArrangementsNotCompletedDisclosure
            End Get
        End Property

        Public ReadOnly Property DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesPurchaseCommitmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesPurchaseCommitments
            End Get
        End Property

        Public ReadOnly Property RentalObligationDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalObligationDisclosure
            End Get
        End Property

        Public ReadOnly Property RentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentContracts
            End Get
        End Property

        Public ReadOnly Property OperatingLeasesCommitmentsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingLeasesCommitmentsDisclosure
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

        Public ReadOnly Property OtherMultiannualFinancialLiabilitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherMultiannualFinancialLiabilitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentAssetsDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentAssetsInformationPracticallyNotFeasibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentAssetsInformationPracticallyNotFeasible
            End Get
        End Property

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

        Public ReadOnly Property EntityReasonConsolidationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonConsolidation
            End Get
        End Property

        Public ReadOnly Property EntityReasonUseDifferentAccountingPoliciesThanConsolidatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonUseDifferentAccountingPoliciesThanConsolidated
            End Get
        End Property

        Public ReadOnly Property EntityNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityName
            End Get
        End Property

        Public ReadOnly Property EntityLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityLocation
            End Get
        End Property

        Public ReadOnly Property RegistrationChamberOfCommerceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegistrationChamberOfCommerce
            End Get
        End Property

        Public ReadOnly Property EntityInterestInShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityInterestInShareCapital
            End Get
        End Property

        Public ReadOnly Property EntityInterestInVotingRightsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityInterestInVotingRights
            End Get
        End Property

        Public ReadOnly Property EntityDateLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityDateLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property EntityEquityLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityEquityLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property EntityResultsLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityResultsLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property EntityReasonNonConsolidationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonNonConsolidation
            End Get
        End Property

        Public ReadOnly Property EntityLiabilityDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityLiabilityDisclosure
            End Get
        End Property

        Public ReadOnly Property EntityAccumulatedLossesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityAccumulatedLosses
            End Get
        End Property

        Public ReadOnly Property EntityReasonDeviationNetAssetValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonDeviationNetAssetValue
            End Get
        End Property

        Public ReadOnly Property EntityDisclosureOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityDisclosureOther
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPerson
            End Get
        End Property

        Public ReadOnly Property nlcd_FamilyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnlcd_FamilyName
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

        Public ReadOnly Property SecuritiesDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesDescription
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

        Public Event virtualPMdtToelichtingBalansMeervoudigRowDeleted As virtualPMdtToelichtingBalansMeervoudigRowChangeEventHandler

        Public Overloads Sub AddvirtualPMdtToelichtingBalansMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddvirtualPMdtToelichtingBalansMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal EntityReasonConsolidation As String, ByVal EntityReasonUseDifferentAccountingPoliciesThanConsolidated As String, ByVal EntityName As String, ByVal EntityLocation As String, ByVal RegistrationChamberOfCommerce As String, ByVal EntityInterestInShareCapital As String, ByVal EntityInterestInVotingRights As String, ByVal EntityDateLastFinancialStatements As String, ByVal EntityEquityLastFinancialStatements As String, ByVal EntityResultsLastFinancialStatements As String, ByVal EntityReasonNonConsolidation As String, ByVal EntityLiabilityDisclosure As String, ByVal EntityAccumulatedLosses As String, ByVal EntityReasonDeviationNetAssetValue As String, ByVal EntityDisclosureOther As String, ByVal EquityBusinessNaturalPerson As String, ByVal nlcd_FamilyName As String, ByVal ObjectSecurities As String, ByVal RankSecurities As String, ByVal ValueSecurities As String, ByVal SecuritiesDescription As String, ByVal ObjectIdentificationRentContracts As String, ByVal MaturityInMonthsRentContracts As String, ByVal ClosingDateRentContracts As String, ByVal RentCostsYearlyRentContracts As String, ByVal NameCompany As String, ByVal MaturityInMonthsContractsOperatingLease As String, ByVal ObligatoryLeaseContractYearly As String, ByVal ClosingDateContractsOperatingLease As String) As virtualPMdtToelichtingBalansMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansMeervoudigRow As virtualPMdtToelichtingBalansMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, EntityReasonConsolidation, EntityReasonUseDifferentAccountingPoliciesThanConsolidated, EntityName, EntityLocation, RegistrationChamberOfCommerce, EntityInterestInShareCapital, EntityInterestInVotingRights, EntityDateLastFinancialStatements, EntityEquityLastFinancialStatements, EntityResultsLastFinancialStatements, EntityReasonNonConsolidation, EntityLiabilityDisclosure, EntityAccumulatedLosses, EntityReasonDeviationNetAssetValue, EntityDisclosureOther, EquityBusinessNaturalPerson, nlcd_FamilyName, ObjectSecurities, RankSecurities, ValueSecurities, SecuritiesDescription, ObjectIdentificationRentContracts, MaturityInMonthsRentContracts, ClosingDateRentContracts, RentCostsYearlyRentContracts, NameCompany, MaturityInMonthsContractsOperatingLease, ObligatoryLeaseContractYearly, ClosingDateContractsOperatingLease}
            rowvirtualPMdtToelichtingBalansMeervoudigRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtToelichtingBalansMeervoudigRow)
            Return rowvirtualPMdtToelichtingBalansMeervoudigRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansMeervoudigDataTable()
        End Function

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

        Private columnNameReceivables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyReceivables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyReceivablesPercentage As Global.System.Data.DataColumn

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

        Public ReadOnly Property NameReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameReceivables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyReceivables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyReceivablesPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyReceivablesPercentage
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

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberReceivables As String, ByVal BalanceSheetValueReceivables As String, ByVal NameReceivables As String, ByVal RedemptionYearlyReceivables As String, ByVal InterestRateYearlyReceivablesPercentage As String, ByVal IndicationSubordinationReceivables As Boolean, ByVal SecurityReceivables As Boolean) As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberReceivables, BalanceSheetValueReceivables, NameReceivables, RedemptionYearlyReceivables, InterestRateYearlyReceivablesPercentage, IndicationSubordinationReceivables, SecurityReceivables}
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
            Me.columnNameReceivables = MyBase.Columns("NameReceivables")
            Me.columnRedemptionYearlyReceivables = MyBase.Columns("RedemptionYearlyReceivables")
            Me.columnInterestRateYearlyReceivablesPercentage = MyBase.Columns("InterestRateYearlyReceivablesPercentage")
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
            Me.columnNameReceivables = New Global.System.Data.DataColumn("NameReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameReceivables)
            Me.columnRedemptionYearlyReceivables = New Global.System.Data.DataColumn("RedemptionYearlyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyReceivables)
            Me.columnInterestRateYearlyReceivablesPercentage = New Global.System.Data.DataColumn("InterestRateYearlyReceivablesPercentage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyReceivablesPercentage)
            Me.columnIndicationSubordinationReceivables = New Global.System.Data.DataColumn("IndicationSubordinationReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndicationSubordinationReceivables)
            Me.columnSecurityReceivables = New Global.System.Data.DataColumn("SecurityReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityReceivables)
            Me.columnBalanceSheetValueReceivables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyReceivables.DefaultValue = CType("0",String)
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

        Private columnBalanceSheetValuePayables As Global.System.Data.DataColumn

        Private columnNamePayables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyPayables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyPayablesPercentage As Global.System.Data.DataColumn

        Private columnSecurityPayables As Global.System.Data.DataColumn

        Private columnCapitalSumBorrowingArrangements As Global.System.Data.DataColumn

        Private columnOriginalMaturityInMonthsBorrowingArrangements As Global.System.Data.DataColumn

        Private columnNominalCreditLimit As Global.System.Data.DataColumn

        Private columnAdditionalCreditLimit As Global.System.Data.DataColumn

        Private columnIdentificationNumberBankOverdrafts As Global.System.Data.DataColumn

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

        Public ReadOnly Property BalanceSheetValuePayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValuePayables
            End Get
        End Property

        Public ReadOnly Property NamePayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNamePayables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyPayables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyPayablesPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyPayablesPercentage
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

        Public ReadOnly Property IdentificationNumberBankOverdraftsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberBankOverdrafts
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

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberPayables As String, ByVal BalanceSheetValuePayables As String, ByVal NamePayables As String, ByVal RedemptionYearlyPayables As String, ByVal InterestRateYearlyPayablesPercentage As String, ByVal SecurityPayables As Boolean, ByVal CapitalSumBorrowingArrangements As String, ByVal OriginalMaturityInMonthsBorrowingArrangements As String, ByVal NominalCreditLimit As String, ByVal AdditionalCreditLimit As String, ByVal IdentificationNumberBankOverdrafts As String) As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow
            Dim rowvirtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow As virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberPayables, BalanceSheetValuePayables, NamePayables, RedemptionYearlyPayables, InterestRateYearlyPayablesPercentage, SecurityPayables, CapitalSumBorrowingArrangements, OriginalMaturityInMonthsBorrowingArrangements, NominalCreditLimit, AdditionalCreditLimit, IdentificationNumberBankOverdrafts}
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
            Me.columnBalanceSheetValuePayables = MyBase.Columns("BalanceSheetValuePayables")
            Me.columnNamePayables = MyBase.Columns("NamePayables")
            Me.columnRedemptionYearlyPayables = MyBase.Columns("RedemptionYearlyPayables")
            Me.columnInterestRateYearlyPayablesPercentage = MyBase.Columns("InterestRateYearlyPayablesPercentage")
            Me.columnSecurityPayables = MyBase.Columns("SecurityPayables")
            Me.columnCapitalSumBorrowingArrangements = MyBase.Columns("CapitalSumBorrowingArrangements")
            Me.columnOriginalMaturityInMonthsBorrowingArrangements = MyBase.Columns("OriginalMaturityInMonthsBorrowingArrangements")
            Me.columnNominalCreditLimit = MyBase.Columns("NominalCreditLimit")
            Me.columnAdditionalCreditLimit = MyBase.Columns("AdditionalCreditLimit")
            Me.columnIdentificationNumberBankOverdrafts = MyBase.Columns("IdentificationNumberBankOverdrafts")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnIdentificationNumberPayables = New Global.System.Data.DataColumn("IdentificationNumberPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberPayables)
            Me.columnBalanceSheetValuePayables = New Global.System.Data.DataColumn("BalanceSheetValuePayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetValuePayables)
            Me.columnNamePayables = New Global.System.Data.DataColumn("NamePayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNamePayables)
            Me.columnRedemptionYearlyPayables = New Global.System.Data.DataColumn("RedemptionYearlyPayables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyPayables)
            Me.columnInterestRateYearlyPayablesPercentage = New Global.System.Data.DataColumn("InterestRateYearlyPayablesPercentage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyPayablesPercentage)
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
            Me.columnIdentificationNumberBankOverdrafts = New Global.System.Data.DataColumn("IdentificationNumberBankOverdrafts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIdentificationNumberBankOverdrafts)
            Me.columnBalanceSheetValuePayables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyPayables.DefaultValue = CType("0",String)
            Me.columnInterestRateYearlyPayablesPercentage.DefaultValue = CType("0,00",String)
            Me.columnSecurityPayables.DefaultValue = CType(false,Boolean)
            Me.columnCapitalSumBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnOriginalMaturityInMonthsBorrowingArrangements.DefaultValue = CType("0",String)
            Me.columnNominalCreditLimit.DefaultValue = CType("0",String)
            Me.columnAdditionalCreditLimit.DefaultValue = CType("0",String)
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

        Public ReadOnly Property OperatingIncomeDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingIncomeDisclosure
            End Get
        End Property

        Public ReadOnly Property RevenuesConstructionContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesConstructionContracts
            End Get
        End Property

        Public ReadOnly Property RentalRevenuesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalRevenues
            End Get
        End Property

        Public ReadOnly Property RemainingOperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemainingOperatingIncome
            End Get
        End Property

        Public ReadOnly Property PrivateUseOwnBusinessDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateUseOwnBusinessDisclosure
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpensesDisclosure
            End Get
        End Property

        Public ReadOnly Property OutsourcedWorkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutsourcedWork
            End Get
        End Property

        Public ReadOnly Property OtherExternalCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherExternalCosts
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

        Public ReadOnly Property AmortisationIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmortisationIntangibleAssets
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

        Public ReadOnly Property DepreciationTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsReversalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssetsReversal
            End Get
        End Property

        Public ReadOnly Property ImpairmentTangibleAssetsReversalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentTangibleAssetsReversal
            End Get
        End Property

        Public ReadOnly Property OperationalExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationalExpenses
            End Get
        End Property

        Public ReadOnly Property ExpensesResearchAndDevelopmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExpensesResearchAndDevelopment
            End Get
        End Property

        Public ReadOnly Property CarAndTransportCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarAndTransportCosts
            End Get
        End Property

        Public ReadOnly Property OperationalLeaseCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationalLeaseCosts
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

        Public ReadOnly Property OtherAccommodationCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherAccommodationCosts
            End Get
        End Property

        Public ReadOnly Property SalesRelatedExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalesRelatedExpenses
            End Get
        End Property

        Public ReadOnly Property FranchiseFeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFranchiseFee
            End Get
        End Property

        Public ReadOnly Property ManagementFeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManagementFee
            End Get
        End Property

        Public ReadOnly Property EmployeeBenefitsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeBenefitsOther
            End Get
        End Property

        Public ReadOnly Property OtherCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherCosts
            End Get
        End Property

        Public ReadOnly Property ResultBeforeTaxOrdinaryActivitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultOrdinaryActivitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultOrdinaryActivitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property InterestIncomeRelatedIncomeDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestIncomeRelatedIncomeDisclosure
            End Get
        End Property

        Public ReadOnly Property InterestIncomeRelatedIncomeGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestIncomeRelatedIncomeGroupCompanies
            End Get
        End Property

        Public ReadOnly Property OtherInterestSimilarIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherInterestSimilarIncome
            End Get
        End Property

        Public ReadOnly Property InterestExpensesRelatedExpensesGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedExpensesGroupCompanies
            End Get
        End Property

        Public ReadOnly Property InterestExpensesRelatedExpensesShareholdersParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property OtherInterestExpensesRelatedExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherInterestExpensesRelatedExpenses
            End Get
        End Property

        Public ReadOnly Property ShareInResultsGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ShareInResultsOtherParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsOtherParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property ShareInResultsOtherRelatedPartiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsOtherRelatedParties
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxOrdinaryActivitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxOrdinaryActivitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxExtraordinaryItemsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxExtraordinaryItemsDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultAttributableNonControllingInterestDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAttributableNonControllingInterestDisclosure
            End Get
        End Property

        Public ReadOnly Property NetResultAfterTaxDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetResultAfterTaxDisclosure
            End Get
        End Property

        Public ReadOnly Property TotalResultDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalResultDisclosure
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

        Public Overloads Function AddvirtualPMdtOverigeToelichtingenRow(ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure As String, ByVal AverageNumberEmployeesDisclosure As String, ByVal AverageNumberEmployees As String, ByVal AverageNumberEmployeesNetherlands As String, ByVal AverageNumberEmployeesAbroad As String, ByVal NumberOfManagingDirectorsInFTEs As String, ByVal NumberOfSupervisoryDirectorsInFTEs As String, ByVal NumberOfBusinessPartnersInFTEs As String, ByVal DeviationsRegulationsBasedTrueAndFairViewDisclosure As String, ByVal RemunerationManagingDirectorsCurrentFormer As String, ByVal RemunerationSupervisoryDirectorsCurrentFormer As String, ByVal RemunerationManagingSupervisoryDirectorsExemptionDescription As String) As virtualPMdtOverigeToelichtingenRow
            Dim rowvirtualPMdtOverigeToelichtingenRow As virtualPMdtOverigeToelichtingenRow = CType(Me.NewRow,virtualPMdtOverigeToelichtingenRow)
            Dim columnValuesArray() As Object = New Object() {LoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure, AverageNumberEmployeesDisclosure, AverageNumberEmployees, AverageNumberEmployeesNetherlands, AverageNumberEmployeesAbroad, NumberOfManagingDirectorsInFTEs, NumberOfSupervisoryDirectorsInFTEs, NumberOfBusinessPartnersInFTEs, DeviationsRegulationsBasedTrueAndFairViewDisclosure, RemunerationManagingDirectorsCurrentFormer, RemunerationSupervisoryDirectorsCurrentFormer, RemunerationManagingSupervisoryDirectorsExemptionDescription}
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

        Private columnFirstName As Global.System.Data.DataColumn

        Private columnFamilyName As Global.System.Data.DataColumn

        Private columnDateOfBirth As Global.System.Data.DataColumn

        Private columnDirectorsRegistrationChamberOfCommerce As Global.System.Data.DataColumn

        Private columnDirectorType As Global.System.Data.DataColumn

        Private columnIsCommissaris As Global.System.Data.DataColumn

        Private columnIsVoormaligBestuurderOfCommissaris As Global.System.Data.DataColumn

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector As Global.System.Data.DataColumn

        Private columnIsLening As Global.System.Data.DataColumn

        Private columnIsVoorschot As Global.System.Data.DataColumn

        Private columnIsGarantie As Global.System.Data.DataColumn

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsAmount As Global.System.Data.DataColumn

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As Global.System.Data.DataColumn

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As Global.System.Data.DataColumn

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As Global.System.Data.DataColumn

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsConditions As Global.System.Data.DataColumn

        Private columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee As Global.System.Data.DataColumn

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

        Public ReadOnly Property FirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirstName
            End Get
        End Property

        Public ReadOnly Property FamilyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFamilyName
            End Get
        End Property

        Public ReadOnly Property DateOfBirthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfBirth
            End Get
        End Property

        Public ReadOnly Property DirectorsRegistrationChamberOfCommerceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirectorsRegistrationChamberOfCommerce
            End Get
        End Property

        Public ReadOnly Property DirectorTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirectorType
            End Get
        End Property

        Public ReadOnly Property IsCommissarisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCommissaris
            End Get
        End Property

        Public ReadOnly Property IsVoormaligBestuurderOfCommissarisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsVoormaligBestuurderOfCommissaris
            End Get
        End Property

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirectorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector
            End Get
        End Property

        Public ReadOnly Property IsLeningColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsLening
            End Get
        End Property

        Public ReadOnly Property IsVoorschotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsVoorschot
            End Get
        End Property

        Public ReadOnly Property IsGarantieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsGarantie
            End Get
        End Property

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsAmount
            End Get
        End Property

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount
            End Get
        End Property

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsRepaymentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments
            End Get
        End Property

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate
            End Get
        End Property

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsConditionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsConditions
            End Get
        End Property

        Public ReadOnly Property LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuaranteeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee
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

        Public Overloads Function AddvirtualPMdtOverigeToelichtingenMeervoudigRow(ByVal ID As String, ByVal GUID As String, ByVal FirstName As String, ByVal FamilyName As String, ByVal DateOfBirth As Date, ByVal DirectorsRegistrationChamberOfCommerce As String, ByVal DirectorType As String, ByVal IsCommissaris As Boolean, ByVal IsVoormaligBestuurderOfCommissaris As Boolean, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector As String, ByVal IsLening As Boolean, ByVal IsVoorschot As Boolean, ByVal IsGarantie As Boolean, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsAmount As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions As String, ByVal LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee As String) As virtualPMdtOverigeToelichtingenMeervoudigRow
            Dim rowvirtualPMdtOverigeToelichtingenMeervoudigRow As virtualPMdtOverigeToelichtingenMeervoudigRow = CType(Me.NewRow,virtualPMdtOverigeToelichtingenMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, FirstName, FamilyName, DateOfBirth, DirectorsRegistrationChamberOfCommerce, DirectorType, IsCommissaris, IsVoormaligBestuurderOfCommissaris, LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector, IsLening, IsVoorschot, IsGarantie, LoansAdvancesGuaranteesOnBehalfOfDirectorsAmount, LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount, LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments, LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate, LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions, LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee}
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
            Me.columnFirstName = MyBase.Columns("FirstName")
            Me.columnFamilyName = MyBase.Columns("FamilyName")
            Me.columnDateOfBirth = MyBase.Columns("DateOfBirth")
            Me.columnDirectorsRegistrationChamberOfCommerce = MyBase.Columns("DirectorsRegistrationChamberOfCommerce")
            Me.columnDirectorType = MyBase.Columns("DirectorType")
            Me.columnIsCommissaris = MyBase.Columns("IsCommissaris")
            Me.columnIsVoormaligBestuurderOfCommissaris = MyBase.Columns("IsVoormaligBestuurderOfCommissaris")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector")
            Me.columnIsLening = MyBase.Columns("IsLening")
            Me.columnIsVoorschot = MyBase.Columns("IsVoorschot")
            Me.columnIsGarantie = MyBase.Columns("IsGarantie")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsAmount = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsAmount")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsConditions = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions")
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee = MyBase.Columns("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnFirstName = New Global.System.Data.DataColumn("FirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirstName)
            Me.columnFamilyName = New Global.System.Data.DataColumn("FamilyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFamilyName)
            Me.columnDateOfBirth = New Global.System.Data.DataColumn("DateOfBirth", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfBirth)
            Me.columnDirectorsRegistrationChamberOfCommerce = New Global.System.Data.DataColumn("DirectorsRegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirectorsRegistrationChamberOfCommerce)
            Me.columnDirectorType = New Global.System.Data.DataColumn("DirectorType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirectorType)
            Me.columnIsCommissaris = New Global.System.Data.DataColumn("IsCommissaris", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCommissaris)
            Me.columnIsVoormaligBestuurderOfCommissaris = New Global.System.Data.DataColumn("IsVoormaligBestuurderOfCommissaris", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVoormaligBestuurderOfCommissaris)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector)
            Me.columnIsLening = New Global.System.Data.DataColumn("IsLening", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsLening)
            Me.columnIsVoorschot = New Global.System.Data.DataColumn("IsVoorschot", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsVoorschot)
            Me.columnIsGarantie = New Global.System.Data.DataColumn("IsGarantie", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsGarantie)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsAmount = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsAmount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsAmount)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsConditions = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsConditions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsConditions)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee = New Global.System.Data.DataColumn("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee)
            Me.columnIsCommissaris.DefaultValue = CType(false,Boolean)
            Me.columnIsVoormaligBestuurderOfCommissaris.DefaultValue = CType(false,Boolean)
            Me.columnIsLening.DefaultValue = CType(false,Boolean)
            Me.columnIsVoorschot.DefaultValue = CType(false,Boolean)
            Me.columnIsGarantie.DefaultValue = CType(false,Boolean)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsAmount.DefaultValue = CType("0",String)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount.DefaultValue = CType("0",String)
            Me.columnLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments.DefaultValue = CType("0",String)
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

    Partial Public Class virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)

        Private columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnRegistryNumberRegisterBoundGood As Global.System.Data.DataColumn

        Private columnPurchaseValueRegisterBoundGood As Global.System.Data.DataColumn

        Private columnPurchaseYearRegisterBoundGood As Global.System.Data.DataColumn

        Private columnBalanceSheetValueRegisterBoundGood As Global.System.Data.DataColumn

        Private columnAmortisationMethodRegisterBoundGood As Global.System.Data.DataColumn

        Private columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As Global.System.Data.DataColumn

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

        Public ReadOnly Property DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGoodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood
            End Get
        End Property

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

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow(ByVal DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood As String, ByVal ID As String, ByVal GUID As String, ByVal RegistryNumberRegisterBoundGood As String, ByVal PurchaseValueRegisterBoundGood As String, ByVal PurchaseYearRegisterBoundGood As String, ByVal BalanceSheetValueRegisterBoundGood As String, ByVal AmortisationMethodRegisterBoundGood As String, ByVal ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood As String) As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood, ID, GUID, RegistryNumberRegisterBoundGood, PurchaseValueRegisterBoundGood, PurchaseYearRegisterBoundGood, BalanceSheetValueRegisterBoundGood, AmortisationMethodRegisterBoundGood, ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood}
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
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood")
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnRegistryNumberRegisterBoundGood = MyBase.Columns("RegistryNumberRegisterBoundGood")
            Me.columnPurchaseValueRegisterBoundGood = MyBase.Columns("PurchaseValueRegisterBoundGood")
            Me.columnPurchaseYearRegisterBoundGood = MyBase.Columns("PurchaseYearRegisterBoundGood")
            Me.columnBalanceSheetValueRegisterBoundGood = MyBase.Columns("BalanceSheetValueRegisterBoundGood")
            Me.columnAmortisationMethodRegisterBoundGood = MyBase.Columns("AmortisationMethodRegisterBoundGood")
            Me.columnValuePurposesValuationOfImmovablePropertyActRegisterBoundGood = MyBase.Columns("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood")
        End Sub

        Private Sub InitClass()
            Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood = New Global.System.Data.DataColumn("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood)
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

    Partial Public Class virtualPMdtWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtWenvVorigePeriodeRow)

        Private columnNetRevenue As Global.System.Data.DataColumn

        Private columnChangesInventoriesFinishedGoodsWorkProgress As Global.System.Data.DataColumn

        Private columnCapitalisedProductionCosts As Global.System.Data.DataColumn

        Private columnOtherOperatingIncome As Global.System.Data.DataColumn

        Private columnPrivateUseOwnBusiness As Global.System.Data.DataColumn

        Private columnOperatingIncome As Global.System.Data.DataColumn

        Private columnCostsRawMaterialsConsumables As Global.System.Data.DataColumn

        Private columnCostsOutsourcedWorkOtherExternalExpenses As Global.System.Data.DataColumn

        Private columnWagesSalaries As Global.System.Data.DataColumn

        Private columnSocialSecurityContributions As Global.System.Data.DataColumn

        Private columnPensionCosts As Global.System.Data.DataColumn

        Private columnDepreciationTangibleAssetsAmortisationIntangibleAssets As Global.System.Data.DataColumn

        Private columnImpairmentIntangibleAssetsTangibleAssets As Global.System.Data.DataColumn

        Private columnImpairmentCurrentAssets As Global.System.Data.DataColumn

        Private columnOperatingExpensesOther As Global.System.Data.DataColumn

        Private columnOperatingExpenses As Global.System.Data.DataColumn

        Private columnOperatingResult As Global.System.Data.DataColumn

        Private columnGrossMargin As Global.System.Data.DataColumn

        Private columnIncomeReceivablesNonCurrentSecurities As Global.System.Data.DataColumn

        Private columnInvestmentPropertyRevaluations As Global.System.Data.DataColumn

        Private columnRevaluationReserveRelease As Global.System.Data.DataColumn

        Private columnGovernmentGrants As Global.System.Data.DataColumn

        Private columnInterestIncomeRelatedIncome As Global.System.Data.DataColumn

        Private columnInterestExpensesRelatedExpenses As Global.System.Data.DataColumn

        Private columnRevaluationFinancialAssetsSecurities As Global.System.Data.DataColumn

        Private columnResultBeforeTaxOrdinaryActivities As Global.System.Data.DataColumn

        Private columnIncomeTaxExpenseOrdinaryActivities As Global.System.Data.DataColumn

        Private columnShareInResultsPartners As Global.System.Data.DataColumn

        Private columnShareInResultsParticipatingInterests As Global.System.Data.DataColumn

        Private columnResultAfterTaxOrdinaryActivities As Global.System.Data.DataColumn

        Private columnResultOrdinaryActivities As Global.System.Data.DataColumn

        Private columnExtraordinaryIncome As Global.System.Data.DataColumn

        Private columnExtraordinaryExpenses As Global.System.Data.DataColumn

        Private columnIncomeTaxExpenseExtraordinaryItems As Global.System.Data.DataColumn

        Private columnResultAfterTaxExtraordinaryItems As Global.System.Data.DataColumn

        Private columnResultExtraordinaryItems As Global.System.Data.DataColumn

        Private columnResultAttributableNonControllingInterest As Global.System.Data.DataColumn

        Private columnNetResultAfterTax As Global.System.Data.DataColumn

        Private columnTotalResult As Global.System.Data.DataColumn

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

        Public ReadOnly Property NetRevenueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetRevenue
            End Get
        End Property

        Public ReadOnly Property ChangesInventoriesFinishedGoodsWorkProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangesInventoriesFinishedGoodsWorkProgress
            End Get
        End Property

        Public ReadOnly Property CapitalisedProductionCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapitalisedProductionCosts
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

        Public ReadOnly Property OperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingIncome
            End Get
        End Property

        Public ReadOnly Property CostsRawMaterialsConsumablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsRawMaterialsConsumables
            End Get
        End Property

        Public ReadOnly Property CostsOutsourcedWorkOtherExternalExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsOutsourcedWorkOtherExternalExpenses
            End Get
        End Property

        Public ReadOnly Property WagesSalariesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWagesSalaries
            End Get
        End Property

        Public ReadOnly Property SocialSecurityContributionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSocialSecurityContributions
            End Get
        End Property

        Public ReadOnly Property PensionCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionCosts
            End Get
        End Property

        Public ReadOnly Property DepreciationTangibleAssetsAmortisationIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationTangibleAssetsAmortisationIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssetsTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentCurrentAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentCurrentAssets
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpensesOther
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpenses
            End Get
        End Property

        Public ReadOnly Property OperatingResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingResult
            End Get
        End Property

        Public ReadOnly Property GrossMarginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossMargin
            End Get
        End Property

        Public ReadOnly Property IncomeReceivablesNonCurrentSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeReceivablesNonCurrentSecurities
            End Get
        End Property

        Public ReadOnly Property InvestmentPropertyRevaluationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentPropertyRevaluations
            End Get
        End Property

        Public ReadOnly Property RevaluationReserveReleaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationReserveRelease
            End Get
        End Property

        Public ReadOnly Property GovernmentGrantsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGovernmentGrants
            End Get
        End Property

        Public ReadOnly Property InterestIncomeRelatedIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestIncomeRelatedIncome
            End Get
        End Property

        Public ReadOnly Property InterestExpensesRelatedExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedExpenses
            End Get
        End Property

        Public ReadOnly Property RevaluationFinancialAssetsSecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationFinancialAssetsSecurities
            End Get
        End Property

        Public ReadOnly Property ResultBeforeTaxOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultBeforeTaxOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property IncomeTaxExpenseOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxExpenseOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property ShareInResultsPartnersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsPartners
            End Get
        End Property

        Public ReadOnly Property ShareInResultsParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property ResultOrdinaryActivitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultOrdinaryActivities
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryIncome
            End Get
        End Property

        Public ReadOnly Property ExtraordinaryExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExtraordinaryExpenses
            End Get
        End Property

        Public ReadOnly Property IncomeTaxExpenseExtraordinaryItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIncomeTaxExpenseExtraordinaryItems
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxExtraordinaryItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxExtraordinaryItems
            End Get
        End Property

        Public ReadOnly Property ResultExtraordinaryItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultExtraordinaryItems
            End Get
        End Property

        Public ReadOnly Property ResultAttributableNonControllingInterestColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAttributableNonControllingInterest
            End Get
        End Property

        Public Function NewvirtualPMdtWenvVorigePeriodeRow() As virtualPMdtWenvVorigePeriodeRow
            Return CType(Me.NewRow,virtualPMdtWenvVorigePeriodeRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtWenvVorigePeriodeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtWenvVorigePeriodeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowChanged(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowChanging(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowDeleted(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtWenvVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtWenvVorigePeriodeRowDeleting(Me, New virtualPMdtWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtWenvVorigePeriodeRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtWenvVorigePeriodeRow(ByVal row As virtualPMdtWenvVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub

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

        Public ReadOnly Property GoodwillColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGoodwill
            End Get
        End Property

        Public ReadOnly Property CostsIncorporationShareIssueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostsIncorporationShareIssue
            End Get
        End Property

        Public ReadOnly Property ResearchAndDevelopmentCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResearchAndDevelopmentCosts
            End Get
        End Property

        Public ReadOnly Property PatentsTrademarksOtherRightsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPatentsTrademarksOtherRights
            End Get
        End Property

        Public ReadOnly Property PrepaymentsIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property OtherIntangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherIntangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property IntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property BusinessPremisesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessPremises
            End Get
        End Property

        Public ReadOnly Property LandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLand
            End Get
        End Property

        Public ReadOnly Property LandAndBuildingsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLandAndBuildings
            End Get
        End Property

        Public ReadOnly Property LesseesInvestmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLesseesInvestments
            End Get
        End Property

        Public ReadOnly Property InvestmentPropertyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentProperty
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

        Public ReadOnly Property MachineryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMachinery
            End Get
        End Property

        Public ReadOnly Property TangibleAssetsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTangibleAssetsOther
            End Get
        End Property

        Public ReadOnly Property FixturesAndFittingsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixturesAndFittings
            End Get
        End Property

        Public ReadOnly Property CarsAndOtherTransportMeansColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarsAndOtherTransportMeans
            End Get
        End Property

        Public ReadOnly Property ConstructionInProgressPrepaymentsPropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionInProgressPrepaymentsPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property AssetsNotUsedInOperationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNotUsedInOperations
            End Get
        End Property

        Public ReadOnly Property OtherTangibleFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherTangibleFixedAssets
            End Get
        End Property

        Public ReadOnly Property PropertyPlantEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantEquipment
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesGroupCompaniesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesGroupCompaniesNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property InvestmentsGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvestmentsGroupCompanies
            End Get
        End Property

        Public ReadOnly Property SecuritiesOtherNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesOtherNonCurrent
            End Get
        End Property

        Public ReadOnly Property OtherFinancialFixedAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFinancialFixedAssets
            End Get
        End Property

        Public ReadOnly Property FinancialAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialAssets
            End Get
        End Property

        Public ReadOnly Property AssetsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property TradeReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradeReceivables
            End Get
        End Property

        Public ReadOnly Property ReceivablesGroupCompaniesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesGroupCompaniesCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesOtherRelatedPartiesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesOtherRelatedPartiesCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermReceivablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property AccruedIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncome
            End Get
        End Property

        Public ReadOnly Property OtherReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherReceivables
            End Get
        End Property

        Public ReadOnly Property TaxReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxReceivables
            End Get
        End Property

        Public ReadOnly Property ReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivables
            End Get
        End Property

        Public ReadOnly Property WorkInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorkInProgress
            End Get
        End Property

        Public ReadOnly Property InventoryRawMaterialsConsumablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoryRawMaterialsConsumables
            End Get
        End Property

        Public ReadOnly Property InventoryFinishedTradeGoodsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoryFinishedTradeGoods
            End Get
        End Property

        Public ReadOnly Property PrepaymentsInventoriesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsInventories
            End Get
        End Property

        Public ReadOnly Property InventoriesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventories
            End Get
        End Property

        Public ReadOnly Property ConstructionContractsAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionContractsAssets
            End Get
        End Property

        Public ReadOnly Property SecuritiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecurities
            End Get
        End Property

        Public ReadOnly Property BankCreditsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBankCredits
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

        Public ReadOnly Property CashAndCashEquivalentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCashAndCashEquivalents
            End Get
        End Property

        Public ReadOnly Property AssetsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssetsCurrent
            End Get
        End Property

        Public ReadOnly Property AssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssets
            End Get
        End Property

        Public ReadOnly Property ShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareCapital
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPersons
            End Get
        End Property

        Public ReadOnly Property SharePremiumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSharePremium
            End Get
        End Property

        Public ReadOnly Property RevaluationReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevaluationReserve
            End Get
        End Property

        Public ReadOnly Property StatutoryReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatutoryReserves
            End Get
        End Property

        Public ReadOnly Property LegalReservesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLegalReserves
            End Get
        End Property

        Public ReadOnly Property ReinvestmentReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReinvestmentReserve
            End Get
        End Property

        Public ReadOnly Property ProfitReserveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProfitReserve
            End Get
        End Property

        Public ReadOnly Property FiscalReservesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFiscalReservesOther
            End Get
        End Property

        Public ReadOnly Property ReservesOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReservesOther
            End Get
        End Property

        Public ReadOnly Property RetainedEarningsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRetainedEarnings
            End Get
        End Property

        Public ReadOnly Property ResultForTheYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultForTheYear
            End Get
        End Property

        Public ReadOnly Property EquityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquity
            End Get
        End Property

        Public ReadOnly Property NonControllingInterestColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNonControllingInterest
            End Get
        End Property

        Public ReadOnly Property EquityGroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityGroup
            End Get
        End Property

        Public ReadOnly Property ProvisionPensionObligationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionPensionObligations
            End Get
        End Property

        Public ReadOnly Property ProvisionTaxLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionTaxLiabilities
            End Get
        End Property

        Public ReadOnly Property ProvisionsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsOther
            End Get
        End Property

        Public ReadOnly Property ProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisions
            End Get
        End Property

        Public ReadOnly Property ConstructionContractsLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionContractsLiabilities
            End Get
        End Property

        Public ReadOnly Property TradePayablesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTradePayablesCurrent
            End Get
        End Property

        Public ReadOnly Property SubordinatedLoansCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubordinatedLoansCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesShareholdersParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesShareholdersParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesGroupCompaniesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesGroupCompaniesCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesOtherRelatedPartiesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesOtherRelatedPartiesCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesCreditInstitutionsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesCreditInstitutionsCurrent
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesCreditInstitutionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesCreditInstitutions
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortTermPartLongTermPayablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property PensionPayablesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionPayablesCurrent
            End Get
        End Property

        Public ReadOnly Property TaxesSocialSecurityContributionsPayableCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxesSocialSecurityContributionsPayableCurrent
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

        Public ReadOnly Property AccrualsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesOtherCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesOtherCurrent
            End Get
        End Property

        Public ReadOnly Property LiabilitiesCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesCurrent
            End Get
        End Property

        Public ReadOnly Property SubordinatedLoansNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubordinatedLoansNonCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesShareholdersParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesShareholdersParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesGroupCompaniesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesGroupCompaniesNonCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesOtherRelatedPartiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesOtherRelatedPartiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property OtherLongTermPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherLongTermPayables
            End Get
        End Property

        Public ReadOnly Property PayablesCreditInstitutionsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesCreditInstitutionsNonCurrent
            End Get
        End Property

        Public ReadOnly Property PensionPayablesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPensionPayablesNonCurrent
            End Get
        End Property

        Public ReadOnly Property TaxesSocialSecurityContributionsPayableNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxesSocialSecurityContributionsPayableNonCurrent
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNonCurrent
            End Get
        End Property

        Public ReadOnly Property EquityAndLiabilitiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityAndLiabilities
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

    Partial Public Class virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnIdentificationNumberReceivables As Global.System.Data.DataColumn

        Private columnBalanceSheetValueReceivables As Global.System.Data.DataColumn

        Private columnNameReceivables As Global.System.Data.DataColumn

        Private columnRedemptionYearlyReceivables As Global.System.Data.DataColumn

        Private columnInterestRateYearlyReceivablesPercentage As Global.System.Data.DataColumn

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

        Public ReadOnly Property NameReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameReceivables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyReceivablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyReceivables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyReceivablesPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyReceivablesPercentage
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

        Public Overloads Function AddvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow(ByVal ID As String, ByVal GUID As String, ByVal IdentificationNumberReceivables As String, ByVal BalanceSheetValueReceivables As String, ByVal NameReceivables As String, ByVal RedemptionYearlyReceivables As String, ByVal InterestRateYearlyReceivablesPercentage As String, ByVal IndicationSubordinationReceivables As Boolean, ByVal SecurityReceivables As Boolean) As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow
            Dim rowvirtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow As virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow = CType(Me.NewRow,virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriodeRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, IdentificationNumberReceivables, BalanceSheetValueReceivables, NameReceivables, RedemptionYearlyReceivables, InterestRateYearlyReceivablesPercentage, IndicationSubordinationReceivables, SecurityReceivables}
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
            Me.columnNameReceivables = MyBase.Columns("NameReceivables")
            Me.columnRedemptionYearlyReceivables = MyBase.Columns("RedemptionYearlyReceivables")
            Me.columnInterestRateYearlyReceivablesPercentage = MyBase.Columns("InterestRateYearlyReceivablesPercentage")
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
            Me.columnNameReceivables = New Global.System.Data.DataColumn("NameReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameReceivables)
            Me.columnRedemptionYearlyReceivables = New Global.System.Data.DataColumn("RedemptionYearlyReceivables", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedemptionYearlyReceivables)
            Me.columnInterestRateYearlyReceivablesPercentage = New Global.System.Data.DataColumn("InterestRateYearlyReceivablesPercentage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInterestRateYearlyReceivablesPercentage)
            Me.columnIndicationSubordinationReceivables = New Global.System.Data.DataColumn("IndicationSubordinationReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndicationSubordinationReceivables)
            Me.columnSecurityReceivables = New Global.System.Data.DataColumn("SecurityReceivables", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecurityReceivables)
            Me.columnBalanceSheetValueReceivables.DefaultValue = CType("0",String)
            Me.columnRedemptionYearlyReceivables.DefaultValue = CType("0",String)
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

        Public ReadOnly Property BalanceSheetValuePayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheetValuePayables
            End Get
        End Property

        Public ReadOnly Property NamePayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNamePayables
            End Get
        End Property

        Public ReadOnly Property RedemptionYearlyPayablesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRedemptionYearlyPayables
            End Get
        End Property

        Public ReadOnly Property InterestRateYearlyPayablesPercentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestRateYearlyPayablesPercentage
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

        Public ReadOnly Property IdentificationNumberBankOverdraftsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentificationNumberBankOverdrafts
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

    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansVorigePeriodeRow)

        Private columnIntangibleAssetsDisclosure As Global.System.Data.DataColumn

        Private columnPropertyPlantEquipmentDisclosure As Global.System.Data.DataColumn

        Private columnConstructionInProgress As Global.System.Data.DataColumn

        Private columnPrepaymentsOfPropertyPlantAndEquipment As Global.System.Data.DataColumn

        Private columnFinancialAssetsDisclosure As Global.System.Data.DataColumn

        Private columnParticipatingInterestsOverview As Global.System.Data.DataColumn

        Private columnReceivablesShareholdersNonCurrent As Global.System.Data.DataColumn

        Private columnReceivablesParticipatingInterestsNonCurrent As Global.System.Data.DataColumn

        Private columnOtherSecuritiesNotListedOnStockMarket As Global.System.Data.DataColumn

        Private columnOtherSecuritiesListedOnStockMarket As Global.System.Data.DataColumn

        Private columnConstructionContractsDisclosure As Global.System.Data.DataColumn

        Private columnInventoriesDisclosure As Global.System.Data.DataColumn

        Private columnInventoriesInterestCapitalisedDuringPeriodAmount As Global.System.Data.DataColumn

        Private columnReceivablesDisclosure As Global.System.Data.DataColumn

        Private columnReceivablesMaturityExceedingOneYearDisclosure As Global.System.Data.DataColumn

        Private columnReceivablesShareholdersCurrent As Global.System.Data.DataColumn

        Private columnReceivablesParticipatingInterestsCurrent As Global.System.Data.DataColumn

        Private columnAccruedIncomeDisclosure As Global.System.Data.DataColumn

        Private columnTradeReceivablesNominal As Global.System.Data.DataColumn

        Private columnIntercompanyTradeReceivables As Global.System.Data.DataColumn

        Private columnProvisionsTradeReceivables As Global.System.Data.DataColumn

        Private columnSecuritiesDisclosure As Global.System.Data.DataColumn

        Private columnCashAndCashEquivalentsDisclosure As Global.System.Data.DataColumn

        Private columnEquityDisclosure As Global.System.Data.DataColumn

        Private columnEquityWithheldPartResult As Global.System.Data.DataColumn

        Private columnNonControllingInterestDisclosure As Global.System.Data.DataColumn

        Private columnEquityGroupDisclosure As Global.System.Data.DataColumn

        Private columnOrdinaryShares As Global.System.Data.DataColumn

        Private columnPriorityShares As Global.System.Data.DataColumn

        Private columnPreferentShares As Global.System.Data.DataColumn

        Private columnCurrencyDifferences As Global.System.Data.DataColumn

        Private columnDividendExceptParticipatingInterestDividend As Global.System.Data.DataColumn

        Private columnPrivateIntakesAndDepositsNaturalPersons As Global.System.Data.DataColumn

        Private columnProvisionsDisclosure As Global.System.Data.DataColumn

        Private columnOtherOperationalProvisions As Global.System.Data.DataColumn

        Private columnOtherNotOperationalProvisions As Global.System.Data.DataColumn

        Private columnLiabilitiesNonCurrentDisclosure As Global.System.Data.DataColumn

        Private columnPayablesToReceivablesShareholdersNonCurrent As Global.System.Data.DataColumn

        Private columnPayablesParticipatingInterestsNonCurrent As Global.System.Data.DataColumn

        Private columnLiabilitiesCurrentDisclosure As Global.System.Data.DataColumn

        Private columnPayablesToReceivablesShareholdersCurrent As Global.System.Data.DataColumn

        Private columnPayablesParticipatingInterestsCurrent As Global.System.Data.DataColumn

        Private columnAccrualsCurrentDisclosure As Global.System.Data.DataColumn

        Private columnFinancialInstrumentsDisclosure As Global.System.Data.DataColumn

        Private columnFinancialInstrumentsFairValue As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesDisclosure As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuarantees As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuaranteesManagingDirectors As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuaranteesSupervisoryDirectors As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesGuaranteesRelatedParties As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesLiability As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesLiabilityGroupCompanies As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesNominalValueUltimateLiability As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesRisksDiscountedBillsExchangeCheques As Global.System.Data.DataColumn

        Private columnInventoriesPurchaseCommitments As Global.System.Data.DataColumn

        Private columnArrangementsNotCompletedDisclosure As Global.System.Data.DataColumn

        Private columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As Global.System.Data.DataColumn

        Private columnContingentLiabilitiesPurchaseCommitments As Global.System.Data.DataColumn

        Private columnRentalObligationDisclosure As Global.System.Data.DataColumn

        Private columnRentContracts As Global.System.Data.DataColumn

        Private columnOperatingLeasesCommitmentsDisclosure As Global.System.Data.DataColumn

        Private columnContractsOperatingLease As Global.System.Data.DataColumn

        Private columnNumberOperatingLeaseContracts As Global.System.Data.DataColumn

        Private columnOtherMultiannualFinancialLiabilitiesDisclosure As Global.System.Data.DataColumn

        Private columnContingentAssetsDisclosure As Global.System.Data.DataColumn

        Private columnContingentAssetsInformationPracticallyNotFeasible As Global.System.Data.DataColumn

        Private columnOtherContingentLiabilities As Global.System.Data.DataColumn

        Private columnTradeReceivablesThirtyDays As Global.System.Data.DataColumn

        Private columnTradeReceivablesSixtyDays As Global.System.Data.DataColumn

        Private columnTradeReceivablesNinetyDays As Global.System.Data.DataColumn

        Private columnTradeReceivablesAboveNinetyDays As Global.System.Data.DataColumn

        Private columnTradePayablesThirtyDays As Global.System.Data.DataColumn

        Private columnTradePayablesSixtyDays As Global.System.Data.DataColumn

        Private columnTradePayablesNinetyDays As Global.System.Data.DataColumn

        Private columnTradePayablesAboveNinetyDays As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingBalansVorigePeriode"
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

        Public ReadOnly Property IntangibleAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntangibleAssetsDisclosure
            End Get
        End Property

        Public ReadOnly Property PropertyPlantEquipmentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPropertyPlantEquipmentDisclosure
            End Get
        End Property

        Public ReadOnly Property ConstructionInProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionInProgress
            End Get
        End Property

        Public ReadOnly Property PrepaymentsOfPropertyPlantAndEquipmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrepaymentsOfPropertyPlantAndEquipment
            End Get
        End Property

        Public ReadOnly Property FinancialAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialAssetsDisclosure
            End Get
        End Property

        Public ReadOnly Property ParticipatingInterestsOverviewColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParticipatingInterestsOverview
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersNonCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property OtherSecuritiesNotListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherSecuritiesNotListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property OtherSecuritiesListedOnStockMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherSecuritiesListedOnStockMarket
            End Get
        End Property

        Public ReadOnly Property ConstructionContractsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConstructionContractsDisclosure
            End Get
        End Property

        Public ReadOnly Property InventoriesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesDisclosure
            End Get
        End Property

        Public ReadOnly Property InventoriesInterestCapitalisedDuringPeriodAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesInterestCapitalisedDuringPeriodAmount
            End Get
        End Property

        Public ReadOnly Property ReceivablesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesDisclosure
            End Get
        End Property

        Public ReadOnly Property ReceivablesMaturityExceedingOneYearDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesMaturityExceedingOneYearDisclosure
            End Get
        End Property

        Public ReadOnly Property ReceivablesShareholdersCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesShareholdersCurrent
            End Get
        End Property

        Public ReadOnly Property ReceivablesParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceivablesParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property AccruedIncomeDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccruedIncomeDisclosure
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

        Public ReadOnly Property SecuritiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesDisclosure
            End Get
        End Property

        Public ReadOnly Property CashAndCashEquivalentsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCashAndCashEquivalentsDisclosure
            End Get
        End Property

        Public ReadOnly Property EquityDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityDisclosure
            End Get
        End Property

        Public ReadOnly Property EquityWithheldPartResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityWithheldPartResult
            End Get
        End Property

        Public ReadOnly Property NonControllingInterestDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNonControllingInterestDisclosure
            End Get
        End Property

        Public ReadOnly Property EquityGroupDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityGroupDisclosure
            End Get
        End Property

        Public ReadOnly Property OrdinarySharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrdinaryShares
            End Get
        End Property

        Public ReadOnly Property PrioritySharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriorityShares
            End Get
        End Property

        Public ReadOnly Property PreferentSharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreferentShares
            End Get
        End Property

        Public ReadOnly Property CurrencyDifferencesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyDifferences
            End Get
        End Property

        Public ReadOnly Property DividendExceptParticipatingInterestDividendColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDividendExceptParticipatingInterestDividend
            End Get
        End Property

        Public ReadOnly Property PrivateIntakesAndDepositsNaturalPersonsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateIntakesAndDepositsNaturalPersons
            End Get
        End Property

        Public ReadOnly Property ProvisionsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvisionsDisclosure
            End Get
        End Property

        Public ReadOnly Property OtherOperationalProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherOperationalProvisions
            End Get
        End Property

        Public ReadOnly Property OtherNotOperationalProvisionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherNotOperationalProvisions
            End Get
        End Property

        Public ReadOnly Property LiabilitiesNonCurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesNonCurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property PayablesToReceivablesShareholdersNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesToReceivablesShareholdersNonCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesParticipatingInterestsNonCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesParticipatingInterestsNonCurrent
            End Get
        End Property

        Public ReadOnly Property LiabilitiesCurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLiabilitiesCurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property PayablesToReceivablesShareholdersCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesToReceivablesShareholdersCurrent
            End Get
        End Property

        Public ReadOnly Property PayablesParticipatingInterestsCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPayablesParticipatingInterestsCurrent
            End Get
        End Property

        Public ReadOnly Property AccrualsCurrentDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccrualsCurrentDisclosure
            End Get
        End Property

        Public ReadOnly Property FinancialInstrumentsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialInstrumentsDisclosure
            End Get
        End Property

        Public ReadOnly Property FinancialInstrumentsFairValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFinancialInstrumentsFairValue
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuarantees
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesManagingDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuaranteesManagingDirectors
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesSupervisoryDirectorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuaranteesSupervisoryDirectors
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesGuaranteesRelatedPartiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesGuaranteesRelatedParties
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesLiabilityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesLiability
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesLiabilityGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesLiabilityGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesNominalValueUltimateLiabilityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesNominalValueUltimateLiability
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesRisksDiscountedBillsExchangeChequesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesRisksDiscountedBillsExchangeCheques
            End Get
        End Property

        Public ReadOnly Property InventoriesPurchaseCommitmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoriesPurchaseCommitments
            End Get
        End Property

        Public ReadOnly Property ArrangementsNotCompletedDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArrangementsNotCompletedDisclosure
            End Get
        End Property

        Public ReadOnly Property DeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentLiabilitiesPurchaseCommitmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentLiabilitiesPurchaseCommitments
            End Get
        End Property

        Public ReadOnly Property RentalObligationDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalObligationDisclosure
            End Get
        End Property

        Public ReadOnly Property RentContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentContracts
            End Get
        End Property

        Public ReadOnly Property OperatingLeasesCommitmentsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingLeasesCommitmentsDisclosure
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

        Public ReadOnly Property OtherMultiannualFinancialLiabilitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherMultiannualFinancialLiabilitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ContingentAssetsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContingentAssetsDisclosure
            End Get
        End Property

    End Class

    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansVorigePeriode = CType(Me.Table,virtualPMdtToelichtingBalansVorigePeriodeDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansVorigePeriodeRow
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

    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingWenvVorigePeriodeRow)

        Private columnOperatingIncomeDisclosure As Global.System.Data.DataColumn

        Private columnRevenuesConstructionContracts As Global.System.Data.DataColumn

        Private columnRentalRevenues As Global.System.Data.DataColumn

        Private columnRemainingOperatingIncome As Global.System.Data.DataColumn

        Private columnPrivateUseOwnBusinessDisclosure As Global.System.Data.DataColumn

        Private columnOperatingExpensesDisclosure As Global.System.Data.DataColumn

        Private columnOutsourcedWork As Global.System.Data.DataColumn

        Private columnOtherExternalCosts As Global.System.Data.DataColumn

        Private columnSalariesAndBenefitsDirectors As Global.System.Data.DataColumn

        Private columnWagesAndSalariesEmployees As Global.System.Data.DataColumn

        Private columnAmortisationIntangibleAssets As Global.System.Data.DataColumn

        Private columnDepreciationsExpensesImmovableProperty As Global.System.Data.DataColumn

        Private columnDepreciationsExpensesMachineriesAndFixturesAndFittings As Global.System.Data.DataColumn

        Private columnDepreciationsExpensesTransportation As Global.System.Data.DataColumn

        Private columnOtherDepreciationsTangibleAssets As Global.System.Data.DataColumn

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

        Private columnOtherAccommodationCosts As Global.System.Data.DataColumn

        Private columnSalesRelatedExpenses As Global.System.Data.DataColumn

        Private columnFranchiseFee As Global.System.Data.DataColumn

        Private columnManagementFee As Global.System.Data.DataColumn

        Private columnEmployeeBenefitsOther As Global.System.Data.DataColumn

        Private columnOtherCosts As Global.System.Data.DataColumn

        Private columnResultBeforeTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn

        Private columnResultOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn

        Private columnInterestIncomeRelatedIncomeDisclosure As Global.System.Data.DataColumn

        Private columnInterestIncomeRelatedIncomeGroupCompanies As Global.System.Data.DataColumn

        Private columnOtherInterestSimilarIncome As Global.System.Data.DataColumn

        Private columnInterestExpensesRelatedExpensesGroupCompanies As Global.System.Data.DataColumn

        Private columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests As Global.System.Data.DataColumn

        Private columnOtherInterestExpensesRelatedExpenses As Global.System.Data.DataColumn

        Private columnShareInResultsGroupCompanies As Global.System.Data.DataColumn

        Private columnShareInResultsOtherParticipatingInterests As Global.System.Data.DataColumn

        Private columnShareInResultsOtherRelatedParties As Global.System.Data.DataColumn

        Private columnResultAfterTaxOrdinaryActivitiesDisclosure As Global.System.Data.DataColumn

        Private columnResultAfterTaxExtraordinaryItemsDisclosure As Global.System.Data.DataColumn

        Private columnResultAttributableNonControllingInterestDisclosure As Global.System.Data.DataColumn

        Private columnNetResultAfterTaxDisclosure As Global.System.Data.DataColumn

        Private columnTotalResultDisclosure As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtToelichtingWenvVorigePeriode"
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

        Public ReadOnly Property OperatingIncomeDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingIncomeDisclosure
            End Get
        End Property

        Public ReadOnly Property RevenuesConstructionContractsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRevenuesConstructionContracts
            End Get
        End Property

        Public ReadOnly Property RentalRevenuesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRentalRevenues
            End Get
        End Property

        Public ReadOnly Property RemainingOperatingIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemainingOperatingIncome
            End Get
        End Property

        Public ReadOnly Property PrivateUseOwnBusinessDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateUseOwnBusinessDisclosure
            End Get
        End Property

        Public ReadOnly Property OperatingExpensesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatingExpensesDisclosure
            End Get
        End Property

        Public ReadOnly Property OutsourcedWorkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOutsourcedWork
            End Get
        End Property

        Public ReadOnly Property OtherExternalCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherExternalCosts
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

        Public ReadOnly Property AmortisationIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmortisationIntangibleAssets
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

        Public ReadOnly Property DepreciationTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepreciationTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentTangibleAssetsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentTangibleAssets
            End Get
        End Property

        Public ReadOnly Property ImpairmentIntangibleAssetsReversalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentIntangibleAssetsReversal
            End Get
        End Property

        Public ReadOnly Property ImpairmentTangibleAssetsReversalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImpairmentTangibleAssetsReversal
            End Get
        End Property

        Public ReadOnly Property OperationalExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationalExpenses
            End Get
        End Property

        Public ReadOnly Property ExpensesResearchAndDevelopmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExpensesResearchAndDevelopment
            End Get
        End Property

        Public ReadOnly Property CarAndTransportCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCarAndTransportCosts
            End Get
        End Property

        Public ReadOnly Property OperationalLeaseCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperationalLeaseCosts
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

        Public ReadOnly Property OtherAccommodationCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherAccommodationCosts
            End Get
        End Property

        Public ReadOnly Property SalesRelatedExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalesRelatedExpenses
            End Get
        End Property

        Public ReadOnly Property FranchiseFeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFranchiseFee
            End Get
        End Property

        Public ReadOnly Property ManagementFeeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManagementFee
            End Get
        End Property

        Public ReadOnly Property EmployeeBenefitsOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeBenefitsOther
            End Get
        End Property

        Public ReadOnly Property OtherCostsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherCosts
            End Get
        End Property

        Public ReadOnly Property ResultBeforeTaxOrdinaryActivitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultBeforeTaxOrdinaryActivitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultOrdinaryActivitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultOrdinaryActivitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property InterestIncomeRelatedIncomeDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestIncomeRelatedIncomeDisclosure
            End Get
        End Property

        Public ReadOnly Property InterestIncomeRelatedIncomeGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestIncomeRelatedIncomeGroupCompanies
            End Get
        End Property

        Public ReadOnly Property OtherInterestSimilarIncomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherInterestSimilarIncome
            End Get
        End Property

        Public ReadOnly Property InterestExpensesRelatedExpensesGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedExpensesGroupCompanies
            End Get
        End Property

        Public ReadOnly Property InterestExpensesRelatedExpensesShareholdersParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInterestExpensesRelatedExpensesShareholdersParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property OtherInterestExpensesRelatedExpensesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherInterestExpensesRelatedExpenses
            End Get
        End Property

        Public ReadOnly Property ShareInResultsGroupCompaniesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsGroupCompanies
            End Get
        End Property

        Public ReadOnly Property ShareInResultsOtherParticipatingInterestsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsOtherParticipatingInterests
            End Get
        End Property

        Public ReadOnly Property ShareInResultsOtherRelatedPartiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShareInResultsOtherRelatedParties
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxOrdinaryActivitiesDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxOrdinaryActivitiesDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultAfterTaxExtraordinaryItemsDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAfterTaxExtraordinaryItemsDisclosure
            End Get
        End Property

        Public ReadOnly Property ResultAttributableNonControllingInterestDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultAttributableNonControllingInterestDisclosure
            End Get
        End Property

        Public ReadOnly Property NetResultAfterTaxDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetResultAfterTaxDisclosure
            End Get
        End Property

        Public ReadOnly Property TotalResultDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalResultDisclosure
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingWenvVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingWenvVorigePeriodeRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingWenvVorigePeriodeRowChanging As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvVorigePeriodeRowChanged As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingWenvVorigePeriodeRowDeleting As virtualPMdtToelichtingWenvVorigePeriodeRowChangeEventHandler

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtToelichtingWenvVorigePeriodeRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvVorigePeriodeRowDeleted(Me, New virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvVorigePeriodeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtToelichtingWenvVorigePeriodeRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtToelichtingWenvVorigePeriodeRowDeleting(Me, New virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent(CType(e.Row,virtualPMdtToelichtingWenvVorigePeriodeRow), e.Action))
            End If
        End Sub

        Public Sub RemovevirtualPMdtToelichtingWenvVorigePeriodeRow(ByVal row As virtualPMdtToelichtingWenvVorigePeriodeRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingWenvVorigePeriode As virtualPMdtToelichtingWenvVorigePeriodeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingWenvVorigePeriode = CType(Me.Table,virtualPMdtToelichtingWenvVorigePeriodeDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingWenvVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingWenvVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingWenvVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingWenvVorigePeriodeRow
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

    Partial Public Class virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnGUID As Global.System.Data.DataColumn

        Private columnEntityReasonConsolidation As Global.System.Data.DataColumn

        Private columnEntityReasonUseDifferentAccountingPoliciesThanConsolidated As Global.System.Data.DataColumn

        Private columnEntityName As Global.System.Data.DataColumn

        Private columnEntityLocation As Global.System.Data.DataColumn

        Private columnRegistrationChamberOfCommerce As Global.System.Data.DataColumn

        Private columnEntityInterestInShareCapital As Global.System.Data.DataColumn

        Private columnEntityInterestInVotingRights As Global.System.Data.DataColumn

        Private columnEntityDateLastFinancialStatements As Global.System.Data.DataColumn

        Private columnEntityEquityLastFinancialStatements As Global.System.Data.DataColumn

        Private columnEntityResultsLastFinancialStatements As Global.System.Data.DataColumn

        Private columnEntityReasonNonConsolidation As Global.System.Data.DataColumn

        Private columnEntityLiabilityDisclosure As Global.System.Data.DataColumn

        Private columnEntityAccumulatedLosses As Global.System.Data.DataColumn

        Private columnEntityReasonDeviationNetAssetValue As Global.System.Data.DataColumn

        Private columnEntityDisclosureOther As Global.System.Data.DataColumn

        Private columnEquityBusinessNaturalPerson As Global.System.Data.DataColumn

        Private columnnlcd_FamilyName As Global.System.Data.DataColumn

        Private columnObjectSecurities As Global.System.Data.DataColumn

        Private columnRankSecurities As Global.System.Data.DataColumn

        Private columnValueSecurities As Global.System.Data.DataColumn

        Private columnSecuritiesDescription As Global.System.Data.DataColumn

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
            Me.TableName = "virtualPMdtToelichtingBalansMeervoudigVorigePeriode"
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

        Public ReadOnly Property EntityReasonConsolidationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonConsolidation
            End Get
        End Property

        Public ReadOnly Property EntityReasonUseDifferentAccountingPoliciesThanConsolidatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonUseDifferentAccountingPoliciesThanConsolidated
            End Get
        End Property

        Public ReadOnly Property EntityNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityName
            End Get
        End Property

        Public ReadOnly Property EntityLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityLocation
            End Get
        End Property

        Public ReadOnly Property RegistrationChamberOfCommerceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegistrationChamberOfCommerce
            End Get
        End Property

        Public ReadOnly Property EntityInterestInShareCapitalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityInterestInShareCapital
            End Get
        End Property

        Public ReadOnly Property EntityInterestInVotingRightsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityInterestInVotingRights
            End Get
        End Property

        Public ReadOnly Property EntityDateLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityDateLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property EntityEquityLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityEquityLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property EntityResultsLastFinancialStatementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityResultsLastFinancialStatements
            End Get
        End Property

        Public ReadOnly Property EntityReasonNonConsolidationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonNonConsolidation
            End Get
        End Property

        Public ReadOnly Property EntityLiabilityDisclosureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityLiabilityDisclosure
            End Get
        End Property

        Public ReadOnly Property EntityAccumulatedLossesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityAccumulatedLosses
            End Get
        End Property

        Public ReadOnly Property EntityReasonDeviationNetAssetValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityReasonDeviationNetAssetValue
            End Get
        End Property

        Public ReadOnly Property EntityDisclosureOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntityDisclosureOther
            End Get
        End Property

        Public ReadOnly Property EquityBusinessNaturalPersonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEquityBusinessNaturalPerson
            End Get
        End Property

        Public ReadOnly Property nlcd_FamilyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnlcd_FamilyName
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

        Public ReadOnly Property SecuritiesDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecuritiesDescription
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

        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow
            Get
                Return CType(Me.Rows(index),virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow)
            End Get
        End Property

        Public Event virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChanging As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChanged As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEventHandler

        Public Event virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowDeleting As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEventHandler

    End Class

    Partial Public Class virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevirtualPMdtToelichtingBalansMeervoudigVorigePeriode = CType(Me.Table,virtualPMdtToelichtingBalansMeervoudigVorigePeriodeDataTable)
        End Sub

    End Class

    Partial Public Class virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As virtualPMdtToelichtingBalansMeervoudigVorigePeriodeRow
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
